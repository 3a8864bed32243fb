' Designer-generated half of the main form class: it declares the form's controls as WithEvents
' fields, arrays that group buttons, check boxes, radio buttons and grids for indexed access, and
' a few state fields. The constructor runs InitializeComponent, and Dispose releases the component
' container before the base form. The read-only optVentChk_1 property derives a radio button's
' checked state from L_W.VentChk on every read.
Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the component container throws.
        Try
            ' Components are released only on explicit disposal (disposing True), and the Nothing
            ' check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs last, so the base form releases its own resources after the component
            ' container.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cboNotch As System.Windows.Forms.ComboBox
    Friend WithEvents lstNotchOnOff As System.Windows.Forms.ListBox
    Friend WithEvents flexSystem2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexBuzai As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexDuctA As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexDuctB As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lstRoom2 As System.Windows.Forms.ListBox
    Friend WithEvents lstFloor As System.Windows.Forms.ListBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdPreview_7 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblMes As System.Windows.Forms.Label
    Friend WithEvents flexAreaCalc_6 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalc_4 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalc_5 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalc_3 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalc_2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalc_1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lstNotch10 As System.Windows.Forms.ListBox
    Friend WithEvents cboNotchKAll As System.Windows.Forms.ComboBox
    Friend WithEvents lblHandIn As System.Windows.Forms.Label
    Friend WithEvents lblMituLog As System.Windows.Forms.Label
    Friend WithEvents cmdPreview_8 As System.Windows.Forms.Button
    Friend WithEvents picSankou As System.Windows.Forms.PictureBox
    Friend WithEvents flexDuctSyuList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdPreview_9 As System.Windows.Forms.Button
    Friend WithEvents flexKouseiPAC As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexKousei As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdPlanTitle As System.Windows.Forms.Button
    Friend WithEvents fraENE As System.Windows.Forms.GroupBox
    Friend WithEvents lblENE As System.Windows.Forms.Label

    ''' <summary>
    ''' Short flag whose value 1 is described in the trailing note; no other values are defined
    ''' here.
    ''' </summary>
    Private mintRoomChangeFlg As Short  '1:室情報から帳票選択画面へ変更あり

    ''' <summary>
    ''' VB array bounds are upper indexes, so optTax(2) holds three slots (0 to 2) and
    ''' cmdPreview(10) holds eleven; every slot stays Nothing until assigned.
    ''' </summary>
    Dim optTax(2) As System.Windows.Forms.RadioButton
    Dim cmdPreview(10) As System.Windows.Forms.Button
    Dim cmdPrint(7) As System.Windows.Forms.Button
    Dim cmdExcel(5) As System.Windows.Forms.Button
    Dim cmdJpeg(2) As System.Windows.Forms.Button
    Dim chkSyu(10) As System.Windows.Forms.CheckBox    '帳票種類選択　画面部品[0:面積表,1:電気暖房表,2:機器表,3:機器詳細表]
    Public chkZumen(4) As System.Windows.Forms.CheckBox    '図面選択　画面部品[0:個別エアコン配置図,1:中央配置図,2:平面図ｼｽﾃﾑ,3:系統図]
    Public chkZumenA(4) As System.Windows.Forms.CheckBox    '図面選択　画面部品[0:面積算定図,1:平面図,2:ダクト求積図,3:ダクト求積省略図]

    ''' <summary>
    ''' Seven slots, indexes 0 to 6.
    ''' </summary>
    Public flexAreaCalcArea(6) As C1.Win.C1FlexGrid.C1FlexGrid
    Public mintType As Short
    Dim mintA3 As Short '1.A3印刷あり　0:A3印刷なし
    Dim mOutChkTbl As String
    ''' <summary>
    ''' Two slots, indexes 0 and 1.
    ''' </summary>
    Dim mOutENEONE_Tbl(1) As Short
    Public mlngRoomID As Integer
    ''' <summary>
    ''' 005's 換気回数 choice, read by PrintRoomList; here it follows the VentChk handed over in the link file.
    ''' </summary>
    Friend ReadOnly Property optVentChk_1 As System.Windows.Forms.RadioButton
        Get
            ' Each read builds a new RadioButton that is never added to the form, so Checked is
            ' True only when VentChk is 1 (for example 0 or 2 gives False), and setting Checked on
            ' the result changes nothing later reads see.
            Return New System.Windows.Forms.RadioButton With {.Checked = (L_W.VentChk = 1)}
        End Get
    End Property

    ''' <summary>
    ''' InitializeComponent runs before any other code touches the declared controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
