' Holds the designer-generated part of a partial form class: its control fields (a file-name text
' box, an AxLEAD control in a panel, a label group, OK and cancel buttons, and message labels), a
' constructor that builds the controls, a Dispose override that releases the components container,
' and a set of Short-valued private state fields.
Option Strict Off
Option Explicit On

Imports EFanMake
Imports VB = Microsoft.VisualBasic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSymbolLabelDuct
#Region "Windows フォーム デザイナで必要です。"
    Inherits System.Windows.Forms.Form
    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtFileName As System.Windows.Forms.TextBox
	Public WithEvents leadPicturePaste As AxTalsaZa.AxLEAD
	Public WithEvents picContainer_0 As System.Windows.Forms.Panel
	Public WithEvents lblLabel As System.Windows.Forms.Label
	Public WithEvents fraLabel As System.Windows.Forms.GroupBox
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdCansel As System.Windows.Forms.Button
	Public WithEvents lblMess_3 As System.Windows.Forms.Label
	Public WithEvents lblMess_2 As System.Windows.Forms.Label
	Public WithEvents lblMess_1 As System.Windows.Forms.Label
	Public WithEvents lblMess_0 As System.Windows.Forms.Label
	Public WithEvents lblStatic8_0 As System.Windows.Forms.Label
'注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
'Windows フォーム デザイナを使用して変更できます。
'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The base Form is constructed before InitializeComponent runs, so the WithEvents control
        ' fields are Nothing until that call returns.
        MyBase.New()
        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub
    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' The components container is released only on an explicit dispose (Disposing True), never
        ' during finalization, while the base Dispose runs in both cases.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
#End Region

    ''' <summary>
    ''' Dim at class level makes this field Private, like the Short fields that follow it.
    ''' </summary>
    Dim mintDai As Short
    Private mintPictStatus As Short
    Private mintKikiSet As Short
    Private mintNotchKigouSw As Short
    Private Legend_Notch_D_Bak As Short
    Private HanreiBunri_Bak As Short
    Private Legend_HoodCLR_D_Bak As Short

End Class
