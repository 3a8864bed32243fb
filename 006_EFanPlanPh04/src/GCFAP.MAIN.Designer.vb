Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdSWFlg As System.Windows.Forms.Button
    Friend WithEvents lblSW As System.Windows.Forms.Label
    Friend WithEvents lblSWC As System.Windows.Forms.Label
    Friend WithEvents cboSW As System.Windows.Forms.ComboBox
    Friend WithEvents cboSWC As System.Windows.Forms.ComboBox
    Friend WithEvents lstSWC As System.Windows.Forms.ListBox
    Friend WithEvents lstSW As System.Windows.Forms.ListBox
End Class
