' Defines the designer-generated half of a dialog form: the constructor builds the controls,
' Dispose releases the designer's component container, and the fields hold the controls and
' several Short state values. The controls include grids, buttons, radio options, check boxes,
' labels, a file dialog and an ActiveX picture control. Because each control field is declared
' WithEvents, handlers declared with Handles clauses are attached when InitializeComponent assigns
' the field.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports EFanCADPh09Base
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSymbolLabelDuct
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first: until it assigns them, every control field is Nothing,
    ''' and any access to one would throw a NullReferenceException.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call, so managed components are released
        ' then and not during finalization.
        If Disposing Then
            ' components stays Nothing when the designer added no container-owned components, so
            ' this check prevents a null dereference.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs whether Disposing is True or False, so the form's own window
        ' resources are always released.
        MyBase.Dispose(Disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Reassigning a WithEvents field detaches its handlers from the old control and attaches them
    ''' to the new one.
    ''' </summary>
    Public WithEvents txtFileName As System.Windows.Forms.TextBox
    Public WithEvents leadPicturePaste As AxTalsaZa.AxLEAD
    Public WithEvents picContainer_0 As System.Windows.Forms.Panel
    Public WithEvents lblLabel As System.Windows.Forms.Label
    Public WithEvents fraLabel As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Names suffixed _0 and _1 are separate fields, not an array, so code must address each
    ''' control by its own name.
    ''' </summary>
    Public WithEvents cmdUpDown_1 As System.Windows.Forms.Button
    Public WithEvents cmdUpDown_0 As System.Windows.Forms.Button
    Public WithEvents cmdCreate As System.Windows.Forms.Button
    Public WithEvents optKakaku_1 As System.Windows.Forms.RadioButton
    Public WithEvents optKakaku_0 As System.Windows.Forms.RadioButton
    Public WithEvents lblStatic8_1 As System.Windows.Forms.Label
    Public WithEvents fraMode As System.Windows.Forms.GroupBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCansel As System.Windows.Forms.Button
    Public WithEvents lblMess_3 As System.Windows.Forms.Label
    Public WithEvents lblMess_2 As System.Windows.Forms.Label
    Public WithEvents lblMess_1 As System.Windows.Forms.Label
    Public WithEvents lblMess_0 As System.Windows.Forms.Label
    Public WithEvents lblStatic8_0 As System.Windows.Forms.Label
    ''' <summary>
    ''' Fields declared Friend, unlike the Public fields above, are reachable only from code in this
    ''' assembly.
    ''' </summary>
    Friend WithEvents flexMojiMode As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexKikiList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblDummy As System.Windows.Forms.Label
    Friend WithEvents lblKikiType As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents lblMes0 As System.Windows.Forms.Label
    Friend WithEvents lblMes1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdKigou As System.Windows.Forms.Button
    Friend WithEvents lblKokei As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents cmdSort As System.Windows.Forms.Button
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents chkNotch As System.Windows.Forms.CheckBox
    Friend WithEvents chkHanreiBunri As System.Windows.Forms.CheckBox
    Friend WithEvents cmdDown As System.Windows.Forms.Button
    Friend WithEvents cmdUp As System.Windows.Forms.Button
    Friend WithEvents lblMove As System.Windows.Forms.Label
    Friend WithEvents chkHDColor As System.Windows.Forms.CheckBox
    Friend WithEvents lblCommenHD As System.Windows.Forms.Label

#Region "プライベート変数"
    '-- 強制表示
    Private mintDai As Short

    '-- 強制再表示(0=再表示なし/1=強制再表示/2=再表示準備)
    Private mintPictStatus As Short

    '-- 集計モード処理中(0=未/1=中)
    Private mintKikiSet As Short
    '-- 再表示(0=再表示なし/1=再表示)
    Private mintNotchKigouSw As Short

    '-- ＨＤドーア@ノッチボックス
    '-- Legend_Notch_D 編集用変数
    Private Legend_Notch_D_Bak As Short
    '-- チェックボックス
    '-- ＨＤドーア@判例分離    '-- 編集用変数
    Private HanreiBunri_Bak As Short
    '-- チェックボックス
    '-- ＨＤドーア@判例分離    '-- 編集用変数
    Private Legend_HoodCLR_D_Bak As Short
#End Region
End Class
