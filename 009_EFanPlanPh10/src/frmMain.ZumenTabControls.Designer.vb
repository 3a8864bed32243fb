Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents panEco As System.Windows.Forms.Panel
    Friend WithEvents stbMain As System.Windows.Forms.StatusStrip
    Friend WithEvents stbMainLabel_0 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents leadMain_0 As AxTalsaZa.AxLEAD
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents leadMain_1 As AxTalsaZa.AxLEAD
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents leadMain_2 As AxTalsaZa.AxLEAD
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Public WithEvents leadMain_3 As AxTalsaZa.AxLEAD
    Friend WithEvents flexZumen As System.Windows.Forms.DataGridView
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents flexSelect As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexOther As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents cmdLabelPaste_2 As System.Windows.Forms.Button
    Public WithEvents cmdFileOpen_0 As System.Windows.Forms.Button
    Public WithEvents txtRatio As System.Windows.Forms.TextBox
    Public WithEvents cmdLabelPaste_1 As System.Windows.Forms.Button
    Public WithEvents picContainer_0 As System.Windows.Forms.Panel
    Public WithEvents leadPicturePaste_0 As AxTalsaZa.AxLEAD
    Public WithEvents cmdMoveZukeiAll_1 As System.Windows.Forms.Button
    Public WithEvents picContainer_2 As System.Windows.Forms.Panel
    Public WithEvents leadPicturePaste_2 As AxTalsaZa.AxLEAD
    Public WithEvents cmdMoveZukeiAll_0 As System.Windows.Forms.Button
    Public WithEvents picContainer_1 As System.Windows.Forms.Panel
    Public WithEvents leadPicturePaste_1 As AxTalsaZa.AxLEAD
    Public WithEvents txtLabelBoxCaption As System.Windows.Forms.TextBox
    Public WithEvents cmdCopyZukeiAll As System.Windows.Forms.Button
    Public WithEvents cmdDeleteZukeiAll_1 As System.Windows.Forms.Button
    Public WithEvents cmdPreviewEdit_1 As System.Windows.Forms.Button

    Public WithEvents lblStatic8_3 As System.Windows.Forms.Label

    Public WithEvents lblStatic8_2 As System.Windows.Forms.Label
    Public WithEvents lblStatic8_1 As System.Windows.Forms.Label
    Public WithEvents lblHelp_1 As System.Windows.Forms.Label
    Public WithEvents lblStatic8_0 As System.Windows.Forms.Label
    Friend WithEvents flexRoomEdit2 As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents picLogo As System.Windows.Forms.PictureBox
    Public WithEvents picCaution As System.Windows.Forms.PictureBox
    Public WithEvents leadSub As AxTalsaZa.AxLEAD
    Public WithEvents txtFileName As System.Windows.Forms.TextBox
    Public WithEvents Undo As System.Windows.Forms.ToolStripButton
End Class
