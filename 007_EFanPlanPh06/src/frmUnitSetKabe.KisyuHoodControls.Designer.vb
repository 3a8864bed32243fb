Partial Class frmUnitSetKabe
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboDuct_Hood As System.Windows.Forms.ComboBox
    Friend WithEvents cboKisyu As System.Windows.Forms.ComboBox
    Friend WithEvents cmdHoodAll As System.Windows.Forms.Button
    Public WithEvents chkKikiListPes As System.Windows.Forms.CheckBox
    Friend WithEvents cmdHontaiAll As System.Windows.Forms.Button
End Class
