Partial Class diaKiki
    Inherits System.Windows.Forms.Form

    Public WithEvents lblVB_OA_1 As System.Windows.Forms.Label
    Friend WithEvents cboAmi_OA_1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboZai_OA_1 As System.Windows.Forms.ComboBox

    Public WithEvents lblAmi_OA_1 As System.Windows.Forms.Label
    Friend WithEvents cboFD_OA_1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboGarari_OA_1 As System.Windows.Forms.ComboBox

    Friend WithEvents lblZai_OA_1 As System.Windows.Forms.Label
    Public WithEvents lblGarari_OA_1 As System.Windows.Forms.Label
    Friend WithEvents cboShape_OA_1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboUse_OA_1 As System.Windows.Forms.ComboBox

    Friend WithEvents lblMsgHood_OA_1 As System.Windows.Forms.Label
    Friend WithEvents lblUse_OA_1 As System.Windows.Forms.Label
    Friend WithEvents lblFD_OA_1 As System.Windows.Forms.Label
    Friend WithEvents lblShape_OA_1 As System.Windows.Forms.Label
    Friend WithEvents pan_HoodEA_0 As System.Windows.Forms.Panel
    Friend WithEvents lblEA_0 As System.Windows.Forms.Label
    Friend WithEvents cboIro_EA_0 As System.Windows.Forms.ComboBox
    Public WithEvents lblIro_EA_0 As System.Windows.Forms.Label
    Friend WithEvents cboVB_EA_0 As System.Windows.Forms.ComboBox
    Public WithEvents lblVB_EA_0 As System.Windows.Forms.Label
    Friend WithEvents cboAmi_EA_0 As System.Windows.Forms.ComboBox
    Friend WithEvents cboZai_EA_0 As System.Windows.Forms.ComboBox

    Public WithEvents lblAmi_EA_0 As System.Windows.Forms.Label
    Friend WithEvents cboFD_EA_0 As System.Windows.Forms.ComboBox
    Friend WithEvents cboGarari_EA_0 As System.Windows.Forms.ComboBox

    Friend WithEvents lblZai_EA_0 As System.Windows.Forms.Label
    Public WithEvents lblGarari_EA_0 As System.Windows.Forms.Label
    Friend WithEvents cboShape_EA_0 As System.Windows.Forms.ComboBox
    Friend WithEvents cboUse_EA_0 As System.Windows.Forms.ComboBox

    Friend WithEvents lblMsgHood_EA_0 As System.Windows.Forms.Label
    Friend WithEvents lblUse_EA_0 As System.Windows.Forms.Label
    Friend WithEvents lblFD_EA_0 As System.Windows.Forms.Label
    Friend WithEvents lblShape_EA_0 As System.Windows.Forms.Label
    Friend WithEvents pan_HoodOA_0 As System.Windows.Forms.Panel
    Friend WithEvents lblOA_0 As System.Windows.Forms.Label
    Friend WithEvents cboIro_OA_0 As System.Windows.Forms.ComboBox
    Public WithEvents lblIro_OA_0 As System.Windows.Forms.Label
    Friend WithEvents cboVB_OA_0 As System.Windows.Forms.ComboBox
    Public WithEvents lblVB_OA_0 As System.Windows.Forms.Label
    Friend WithEvents cboAmi_OA_0 As System.Windows.Forms.ComboBox
End Class
