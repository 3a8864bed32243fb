' Declares the designer-side part of the main form. The constructor builds the controls through
' InitializeComponent, and Dispose releases the component container. The fields hold the form's
' buttons, picture boxes, labels, list and combo boxes and C1FlexGrid grids. Most controls are
' declared WithEvents so that event handlers in other parts of the class can attach to them with
' Handles clauses. The arrays near the end group numbered controls so code can reach them by
' index.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports VBPlantBS.PlantBS_Common
Imports VBEFanPlanCom.PlantBS_Common.clsCommon
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Friend Partial Class frmMain
	Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        ' The base Form must be constructed before InitializeComponent creates child controls and
        ' adds them to it.
        MyBase.New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call; during finalization
        ' Disposing is False and they are left alone.
        If Disposing Then
            ' The container stays Nothing when no designer component required one, so it is
            ' checked before use.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs whether or not Disposing is set, so the base form always releases its own
        ' resources.
        MyBase.Dispose(Disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Public WithEvents controls are reachable from other modules and still raise events to this
    ''' form's handlers.
    ''' </summary>
    Public WithEvents cmdMode_2 As System.Windows.Forms.Button
    Public WithEvents cmdMode_1 As System.Windows.Forms.Button
    Public WithEvents cmdMode_0 As System.Windows.Forms.Button
    Public WithEvents picPQ_1 As System.Windows.Forms.PictureBox
    Public WithEvents picPQ_0 As System.Windows.Forms.PictureBox
    Public WithEvents lblSw As System.Windows.Forms.Label
    Public WithEvents lblSyori As System.Windows.Forms.Label
    Public WithEvents fraSyori As System.Windows.Forms.GroupBox
    Friend WithEvents lblP1 As System.Windows.Forms.Label
    Friend WithEvents picPQ As System.Windows.Forms.PictureBox
    Friend WithEvents flexPoint As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexConn As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalc As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdNoti_9 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_8 As System.Windows.Forms.Button
    Friend WithEvents lstNotchOnOff As System.Windows.Forms.ListBox
    Friend WithEvents flexRoomCalc As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexDuctC As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexDuctSN As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexBuzaiYuatu As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalcArea_6 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalcArea_5 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalcArea_4 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalcArea_3 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalcArea_2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalcArea_1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexSystem As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lstNotch10 As System.Windows.Forms.ListBox
    Friend WithEvents cboNotchKAll As System.Windows.Forms.ComboBox
    Friend WithEvents flexBuzaiVHS As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexBuzaiKitchen As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexRA99 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexBuzaiQhi24 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdNoti_15 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_14 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_13 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_12 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_11 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_10 As System.Windows.Forms.Button

    '根切選択枠の色変更制御に使用する
    Private mintRoomChangeFlg As Short

#Region "ボタン×設定"
    ''' <summary>
    ''' VB upper bounds are inclusive, so cmdMode(3) holds indices 0 to 3 and cmdMode_0 to cmdMode_2
    ''' can sit at matching indices.
    ''' </summary>
    Dim cmdMode(3) As Button
    ''' <summary>
    ''' Holds indices 0 to 16, so suffixes such as cmdNoti_8 to cmdNoti_15 can match their slot
    ''' numbers.
    ''' </summary>
    Public cmdNoti(16) As Button
#End Region

    Public mlngRoomID As Integer    '選択されたID
    Public optRASA(2) As RadioButton
    ''' <summary>
    ''' Holds indices 0 to 6, leaving slots 1 to 6 for flexAreaCalcArea_1 to flexAreaCalcArea_6.
    ''' </summary>
    Public flexAreaCalcArea(6) As C1.Win.C1FlexGrid.C1FlexGrid
End Class
