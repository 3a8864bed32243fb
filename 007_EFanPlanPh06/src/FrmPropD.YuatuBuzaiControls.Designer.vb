Partial Class frmPropD
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboZumenMove As System.Windows.Forms.ComboBox

    Friend WithEvents panYuatuBuzai As System.Windows.Forms.Panel
    Friend WithEvents cmdBuzai4 As System.Windows.Forms.Button
    Friend WithEvents panBuzai4 As System.Windows.Forms.Panel
    Friend WithEvents lblBuzai4 As System.Windows.Forms.Label
    Friend WithEvents optBuzai4_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optBuzai4_0 As System.Windows.Forms.RadioButton
    Friend WithEvents cmdBuzai3 As System.Windows.Forms.Button
    Friend WithEvents panBuzai3 As System.Windows.Forms.Panel
    Friend WithEvents lblBuzai3 As System.Windows.Forms.Label
    Friend WithEvents optBuzai3_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optBuzai3_0 As System.Windows.Forms.RadioButton
    Friend WithEvents cmdBuzai2 As System.Windows.Forms.Button
    Friend WithEvents panBuzai2 As System.Windows.Forms.Panel
    Friend WithEvents lblBuzai2 As System.Windows.Forms.Label
    Friend WithEvents optBuzai2_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optBuzai2_0 As System.Windows.Forms.RadioButton
    Friend WithEvents cmdBuzai1 As System.Windows.Forms.Button
    Friend WithEvents panBuzai1 As System.Windows.Forms.Panel
    Friend WithEvents lblBuzai1 As System.Windows.Forms.Label
    Friend WithEvents optBuzai1_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optBuzai1_0 As System.Windows.Forms.RadioButton
    Friend WithEvents lblBuzaiT4 As System.Windows.Forms.Label
    Friend WithEvents lblBuzaiT3 As System.Windows.Forms.Label
    Friend WithEvents lblBuzaiT2 As System.Windows.Forms.Label
    Friend WithEvents lblBuzaiT1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents panLine_0 As System.Windows.Forms.Panel
    Public WithEvents cmdLouver As System.Windows.Forms.Button
    Friend WithEvents lblHinbanL As System.Windows.Forms.Label
    Friend WithEvents lstNotch10 As System.Windows.Forms.ListBox
    Friend WithEvents cboNotch_L As System.Windows.Forms.ComboBox
    Friend WithEvents lblNotch_L As System.Windows.Forms.Label
    Friend WithEvents chkLocal As System.Windows.Forms.CheckBox
    Friend WithEvents lblKeitou As System.Windows.Forms.Label
    Friend WithEvents lstNotch_L As System.Windows.Forms.ListBox
    Friend WithEvents cboNotchAll_L As System.Windows.Forms.ComboBox


    Friend WithEvents txtKeitou As System.Windows.Forms.TextBox
    Friend WithEvents txtZeta As System.Windows.Forms.TextBox
    Friend WithEvents lblP_T As System.Windows.Forms.Label
    Friend WithEvents lblP As System.Windows.Forms.Label
    Friend WithEvents panYuatuGF As System.Windows.Forms.Panel
    Friend WithEvents lblGF_Flg As System.Windows.Forms.Label
    Friend WithEvents panGF As System.Windows.Forms.Panel
    Friend WithEvents optGF_0 As System.Windows.Forms.RadioButton
    Friend WithEvents optGF_1 As System.Windows.Forms.RadioButton
End Class
