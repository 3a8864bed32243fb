Partial Class frmHinban
    Inherits System.Windows.Forms.Form

    Public WithEvents cboUse As System.Windows.Forms.ComboBox
    Public WithEvents lblHantei As System.Windows.Forms.Label
    Friend WithEvents lblLVMainPN As System.Windows.Forms.Label
    Friend WithEvents lblCRName As System.Windows.Forms.Label
    Friend WithEvents lblHinbanPN As System.Windows.Forms.Label
    Friend WithEvents lstKikiType As System.Windows.Forms.ListBox
    Public WithEvents cmdColor As System.Windows.Forms.Button
    Public WithEvents lblColor As System.Windows.Forms.Label
    Friend WithEvents lstKikiFlg_N As System.Windows.Forms.ListBox
    Friend WithEvents lblCRType As System.Windows.Forms.Label
    Friend WithEvents lblDuctNotchType As System.Windows.Forms.Label
    Friend WithEvents lblDuctSelectNotch As System.Windows.Forms.Label
    Public WithEvents cmdDuctSyu As System.Windows.Forms.Button
    Public WithEvents cmdDuctExten As System.Windows.Forms.Button
    Public WithEvents cboFYVB As System.Windows.Forms.ComboBox
    Public WithEvents lblFYVB As System.Windows.Forms.Label
    Friend WithEvents lstHoodCtrl As System.Windows.Forms.ListBox
    Public WithEvents chkKikiListPes As System.Windows.Forms.CheckBox
    Public WithEvents cboZaisitu As System.Windows.Forms.ComboBox
    Friend WithEvents lstUseCode As System.Windows.Forms.ListBox
    Friend WithEvents gboxAmi As System.Windows.Forms.GroupBox
    Friend WithEvents optAmi_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optAmi_0 As System.Windows.Forms.RadioButton
    Public WithEvents lblAmi As System.Windows.Forms.Label
    Friend WithEvents gboxGarari As System.Windows.Forms.GroupBox
    Friend WithEvents optGarari_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optGarari_0 As System.Windows.Forms.RadioButton
    Public WithEvents lblGarari As System.Windows.Forms.Label
    Friend WithEvents lstShapeCode As System.Windows.Forms.ListBox
    Friend WithEvents lstZaiCode As System.Windows.Forms.ListBox
    Friend WithEvents lstSW_ONOFF As System.Windows.Forms.ListBox
    Public WithEvents chkKikiListPesHood As System.Windows.Forms.CheckBox
    Friend WithEvents lstKikiFlg_N_All As System.Windows.Forms.ListBox
    Friend WithEvents lstRecNo_All As System.Windows.Forms.ListBox
    Friend WithEvents lblHinbanL As System.Windows.Forms.Label
    Public WithEvents chkSeisanFlg2 As System.Windows.Forms.CheckBox
    Public WithEvents chkSeisanFlg As System.Windows.Forms.CheckBox
End Class
