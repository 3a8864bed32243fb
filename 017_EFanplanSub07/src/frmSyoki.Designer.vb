Partial Class frmSyoki
    Inherits System.Windows.Forms.Form

    Public WithEvents cmdEdit As System.Windows.Forms.Button
    Public WithEvents cboPtn As System.Windows.Forms.ComboBox
    Public WithEvents D_In_15 As System.Windows.Forms.TextBox
    Public WithEvents D_In_14 As System.Windows.Forms.TextBox
    Public WithEvents D_In_13 As System.Windows.Forms.TextBox
    Public WithEvents D_In_12 As System.Windows.Forms.TextBox
    Public WithEvents D_In_11 As System.Windows.Forms.TextBox
    Public WithEvents D_In_10 As System.Windows.Forms.TextBox
    Public WithEvents D_In_9 As System.Windows.Forms.TextBox
    Public WithEvents D_In_7 As System.Windows.Forms.TextBox
    Public WithEvents D_In_8 As System.Windows.Forms.TextBox
    Public WithEvents lblHelpS As System.Windows.Forms.Label
    Public WithEvents lblStatic_4 As System.Windows.Forms.Label
    Public WithEvents picPanel_4 As System.Windows.Forms.Panel
    Public WithEvents picPanel_5 As System.Windows.Forms.Panel
    Public WithEvents lblInfo As System.Windows.Forms.Label
End Class
