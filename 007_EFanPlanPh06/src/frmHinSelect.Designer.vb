Partial Class frmHinSelect
	Inherits System.Windows.Forms.Form

    Public WithEvents chkSeisanFlg As System.Windows.Forms.CheckBox
    Public WithEvents chkSeisanFlg2 As System.Windows.Forms.CheckBox
    Public WithEvents chkKikiListPes As System.Windows.Forms.CheckBox
    Friend WithEvents txtHinban As System.Windows.Forms.TextBox
	Friend WithEvents lblStatic_11 As System.Windows.Forms.Label
	Friend WithEvents panKensaku As System.Windows.Forms.Panel
    Friend WithEvents cmdKaizyoD As System.Windows.Forms.Button
    Friend WithEvents cmdKensakuD As System.Windows.Forms.Button
	Friend WithEvents panMes As System.Windows.Forms.Panel
	Friend WithEvents lblMess As System.Windows.Forms.Label
	Friend WithEvents panMes_PAC As System.Windows.Forms.Panel
	Friend WithEvents lblMess_PAC As System.Windows.Forms.Label
End Class
