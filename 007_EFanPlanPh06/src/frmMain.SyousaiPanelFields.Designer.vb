Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public WithEvents leadMain_2 As AxTalsaZa.AxLEAD
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Public WithEvents leadMain_3 As AxTalsaZa.AxLEAD
    Public WithEvents imlForToolbar As System.Windows.Forms.ImageList
    Public WithEvents txtRatio As System.Windows.Forms.TextBox
    Public WithEvents lblStatic4 As System.Windows.Forms.Label
    Public WithEvents cmdMoveZukeiAll_0 As System.Windows.Forms.Button
    Public WithEvents cmdMoveZukeiAll_1 As System.Windows.Forms.Button
    Friend WithEvents FlexZumen As System.Windows.Forms.DataGridView
    Friend WithEvents lblDummy As System.Windows.Forms.Label
    Public WithEvents imlForPlanning As System.Windows.Forms.ImageList
    Public WithEvents lsvZukei_1 As System.Windows.Forms.ListView
    Friend WithEvents cmdDraw As System.Windows.Forms.Button
    Friend WithEvents SubMenu1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuLotate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuProperty As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuLotateLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuLotateRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents flexBuzai As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexPoint As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdCheck As System.Windows.Forms.Button
    Friend WithEvents cmdSyousai_0 As System.Windows.Forms.Button
    Friend WithEvents Panel_1 As System.Windows.Forms.Panel
    Friend WithEvents cmdSyousai_1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents flexSystem2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblStaticScale2 As System.Windows.Forms.Label
    Friend WithEvents lblScalePlanning2 As System.Windows.Forms.Label
    Friend WithEvents cmdNext_1 As System.Windows.Forms.Button
    Friend WithEvents cmdExit_1 As System.Windows.Forms.Button
    Friend WithEvents PanelSyousai As System.Windows.Forms.Panel
    Friend WithEvents flexRA As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents PanelPQ As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblP1 As System.Windows.Forms.Label
    Friend WithEvents lblQ1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdNoti_7 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_6 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_5 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_4 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_3 As System.Windows.Forms.Button

End Class
