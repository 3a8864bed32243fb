<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents flexSelect As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexOther As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents flexSystem2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexRoom As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexDuctB As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexDuctA As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexBuzai As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboNotch As System.Windows.Forms.ComboBox
    Friend WithEvents lstRoom2 As System.Windows.Forms.ListBox
    Friend WithEvents lstFloor As System.Windows.Forms.ListBox
    Friend WithEvents PanelSyousai As System.Windows.Forms.Panel
    Friend WithEvents lblDuct As System.Windows.Forms.Label
    Friend WithEvents flexRA1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexRA0 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents PanelPQ As System.Windows.Forms.Panel
    Friend WithEvents txtCalQ As System.Windows.Forms.TextBox
    Friend WithEvents PanelKanki As System.Windows.Forms.Panel
    Friend WithEvents C1FlexGrid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents C1FlexGrid2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1FlexGrid3 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblQ0 As System.Windows.Forms.Label
    Friend WithEvents lblHinban As System.Windows.Forms.Label
    Friend WithEvents flexPQPoint As System.Windows.Forms.DataGridView
    Friend WithEvents cmbFlex As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdNoti_7 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_6 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_5 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_4 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_3 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_2 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_1 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_0 As System.Windows.Forms.Button
    Friend WithEvents cmdSA As System.Windows.Forms.Button
    Friend WithEvents cmdRA As System.Windows.Forms.Button
    Friend WithEvents flexRA As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblQ1 As System.Windows.Forms.Label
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
    Friend WithEvents flexDuctConnect As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexZumen As System.Windows.Forms.DataGridView
    Friend WithEvents flexS15 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexRA99 As C1.Win.C1FlexGrid.C1FlexGrid
    Private mintRoomChangeFlg As Short
    Public mlngRoomID As Integer
#End Region
End Class
