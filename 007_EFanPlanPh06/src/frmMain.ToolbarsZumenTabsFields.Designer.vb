Partial Class frmMain
    Inherits System.Windows.Forms.Form


    Public WithEvents tlsMenu As System.Windows.Forms.ToolStrip
    Public WithEvents tlsMenuBtn1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents tlsMenuBtn2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents tlsMenuBtn3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsMenuBtn4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsMenuBtn5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsMenuBtn6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsMenuBtn7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsMenuBtn8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsMenuSpr As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsMenuProgBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents stbMain As System.Windows.Forms.StatusStrip
    Friend WithEvents stbMainLabel_0 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents leadSub As AxTalsaZa.AxLEAD
    Public WithEvents tlbMain As System.Windows.Forms.ToolStrip
    Public WithEvents AlignSource As System.Windows.Forms.ToolStripButton
    Public WithEvents AlignAll As System.Windows.Forms.ToolStripButton
    Public WithEvents tlbMain_Button4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents SelectNow As System.Windows.Forms.ToolStripButton
    Public WithEvents Zoom As System.Windows.Forms.ToolStripButton
    Public WithEvents tlbMain_Button7 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents SelectNext As System.Windows.Forms.ToolStripButton
    Public WithEvents Delete As System.Windows.Forms.ToolStripButton
    Public WithEvents Undo As System.Windows.Forms.ToolStripButton
    Public WithEvents RotateL As System.Windows.Forms.ToolStripButton
    Public WithEvents RotateR As System.Windows.Forms.ToolStripButton
    Public WithEvents tlbMain_Button15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel_0 As System.Windows.Forms.Panel
    Public WithEvents lblStatic3 As System.Windows.Forms.Label
    Public WithEvents cboDispBackground As System.Windows.Forms.ComboBox
    Friend WithEvents cmdNext_0 As System.Windows.Forms.Button
    Friend WithEvents cmdExit_0 As System.Windows.Forms.Button
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents LayoutZumen As System.Windows.Forms.FlowLayoutPanel
    Public WithEvents LEAD1 As AxTalsaZa.AxLEAD
    Public WithEvents LEAD2 As AxTalsaZa.AxLEAD
    Public WithEvents LEAD3 As AxTalsaZa.AxLEAD
    Public WithEvents LEAD4 As AxTalsaZa.AxLEAD
    Public WithEvents leadMain_0 As AxTalsaZa.AxLEAD
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents leadMain_1 As AxTalsaZa.AxLEAD
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
End Class
