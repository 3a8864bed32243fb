Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public WithEvents leadMain_1 As AxTalsaZa.AxLEAD
    Public WithEvents lblLead_1 As System.Windows.Forms.Label
    Public WithEvents leadMain_2 As AxTalsaZa.AxLEAD
    Public WithEvents lblLead_2 As System.Windows.Forms.Label
    Public WithEvents leadMain_3 As AxTalsaZa.AxLEAD
    Public WithEvents lblLead_3 As System.Windows.Forms.Label
    Public WithEvents cmdDelete_0 As System.Windows.Forms.Button
    Public WithEvents cmdDelete_1 As System.Windows.Forms.Button
    Public WithEvents cmdDelete_2 As System.Windows.Forms.Button
    Public WithEvents cmdDelete_3 As System.Windows.Forms.Button
    Friend WithEvents tlsMenuBtn52 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsMenuBtn51 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsMenuBtn53 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator51 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator52 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator53 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents flexSystem As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1FlexGrid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexBuzai As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexConn As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexPoint As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexSystem2 As C1.Win.C1FlexGrid.C1FlexGrid

    Public WithEvents leadSub As AxTalsaZa.AxLEAD
    Public WithEvents cmdRev_0 As System.Windows.Forms.Button
    Public WithEvents cmdRev_1 As System.Windows.Forms.Button
    Public WithEvents cmdRev_2 As System.Windows.Forms.Button
    Public WithEvents cmdRev_3 As System.Windows.Forms.Button
    Public WithEvents lblStatic4_13 As System.Windows.Forms.Label
    Public WithEvents lblStatic4_12 As System.Windows.Forms.Label
    Public WithEvents lblStatic4_11 As System.Windows.Forms.Label
    Public WithEvents lblStatic4_10 As System.Windows.Forms.Label
    Public WithEvents lblStatic4_1 As System.Windows.Forms.Label
    Friend WithEvents flexBuzaiYuatu As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents LeadSub2 As AxTalsaZa.AxLEAD
    Friend WithEvents flexBuzaiKitchen As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexBuzaiVHS As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents cmdEdit_0 As System.Windows.Forms.Button
    Public WithEvents cmdEdit_1 As System.Windows.Forms.Button
    Public WithEvents cmdEdit_2 As System.Windows.Forms.Button
    Public WithEvents cmdEdit_3 As System.Windows.Forms.Button
    Friend WithEvents flexBuzaiPAC As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexKouseiPAC As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexKousei As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexBuzaiQhi24 As C1.Win.C1FlexGrid.C1FlexGrid
End Class
