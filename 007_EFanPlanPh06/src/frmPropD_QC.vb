' Declares one part of a Windows Forms dialog class, holding the column indices for flexSetuzoku,
' a fan-type code set, the designer's Dispose override, its WithEvents child controls and the
' form's state fields. The constructor builds the controls before anything else runs, and Dispose
' releases the designer container before the base form. With Option Strict Off, implicit narrowing
' conversions and late binding compile in this code.
Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPropD_QC
    Inherits System.Windows.Forms.Form
    ' frmMain.mintFanType の値。0（なし）だけがコードから分かり、ほかは当てたもの
    Public Enum FanType As Short
        [Nothing] = 0
        [Default] = 1
        Ran1 = 2
    End Enum
    ' flexSetuzoku の列（frmPropKKan と同じ並び）
    Public Enum SetuzokuIndex As Integer
        ''' <summary>
        ''' Numbering starts at 0 and each later member adds one, so AiteID is 11, X is 14 and Y is
        ''' 15, giving 16 indices from 0 to 15.
        ''' </summary>
        RASA = 0
        SubNo
        Dsize
        DsizeW
        DsizeH
        AiteDsize
        AiteDsizeW
        AiteDsizeH
        Kaizyo
        NonUse
        BuzaiSubNo
        AiteID
        AiteSubNo
        AiteKigou
        X
        Y
    End Enum

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the container throws, and
        ' components can be Nothing, which is why it is checked first.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents panZukei As System.Windows.Forms.Panel
    Friend WithEvents picZukei As System.Windows.Forms.PictureBox
    Friend WithEvents cboNotch As System.Windows.Forms.ComboBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lblErrMsg As System.Windows.Forms.Label
    Friend WithEvents lblSetuzokuOff As System.Windows.Forms.Label
    Friend WithEvents lblSetuzokuON As System.Windows.Forms.Label
    Friend WithEvents lstRoomIDNew As System.Windows.Forms.ListBox
    Friend WithEvents cboSW As System.Windows.Forms.ComboBox
    Friend WithEvents lblSW As System.Windows.Forms.Label
    Friend WithEvents txtKeitou As System.Windows.Forms.TextBox
    Friend WithEvents lblKeitou As System.Windows.Forms.Label
    Friend WithEvents cboNotchAll_L As System.Windows.Forms.ComboBox
    Friend WithEvents lstNotch_L As System.Windows.Forms.ListBox
    Friend WithEvents cboNotch_L As System.Windows.Forms.ComboBox
    Friend WithEvents lblNotch_L As System.Windows.Forms.Label
    Friend WithEvents chkLocal As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' An upper bound of 1 gives each of these two arrays two slots, indices 0 and 1.
    ''' </summary>
    Private mAiteID(1) As Short
    Private mAiteSubNo(1) As Short

    Public mstrHinban As String
    Private mstrHinmei As String
    Private mintKikiFlg As Short
    Public MintKikiType As Short
    Public MintDsize As Short
    Private MstrKigou As String
    Private dintBuzaiID As Short
    Private mintSizeD As Short
    Private mintSizeW As Short
    ''' <summary>
    ''' An upper bound of 20 gives 21 entries, indices 0 to 20.
    ''' </summary>
    Private ConPointWork(20) As basZumen.POINTPROP
    Private mintFaceCnt_R As Short
    Private mintFaceCnt_L As Short
    Private mintFaceCnt_U As Short
    Private mintFaceCnt_D As Short
    Private mintFaceCnt_C As Short
    Private MstrColor As String                     '初期色
    Private mintInfoWindowSw As Short = 0
    Private MintKobetu As Short
    Private mintBathSizeD As Short
    Private mintBathSizeW As Short
    'Add Start 2017/02/21 AXL→C# エントランス移植
    Private mintTen_BM As Short
    Private mintTen_Interval As Short
    Private mintTen_Size As Short
    'Add End  2017/02/21
    Public mintKikiFlg_N As Integer 'Add 2017/09/14
    Private mintShapeType As Integer 'Add 2020/01/06

    ''' <summary>
    ''' These control arrays have 11, 5 and 4 slots, and each slot is Nothing until code assigns a
    ''' control to it.
    ''' </summary>
    Public leadPic(10) As AxTalsaZa.AxLEAD
    Public cmbDU(4) As System.Windows.Forms.ComboBox
    Public cmbEL(3) As System.Windows.Forms.ComboBox
    Private mintFloorChg As Integer
    Private mintAreaNo As Short = 0
    Private mintApplyKbn As Short = 0
    Private mstrSWHinban As String = ""
    Private mintKobetu_Cancel As Short = 0              'Add 2016/09/22

    ''' <summary>
    ''' InitializeComponent must run first so the WithEvents controls exist before other members use
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
