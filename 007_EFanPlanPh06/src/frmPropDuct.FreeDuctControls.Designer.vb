Partial Class frmPropDuct
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblLength As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lstDuctSyu As System.Windows.Forms.ListBox
    Friend WithEvents chkSetuzoku_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSetuzoku_0 As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents panFree As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSize_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSize_1 As System.Windows.Forms.TextBox
    Friend WithEvents txtSize_0 As System.Windows.Forms.TextBox
    Friend WithEvents lblSize_2 As System.Windows.Forms.Label
    Friend WithEvents lblSize_1 As System.Windows.Forms.Label
    Friend WithEvents lblSize_0 As System.Windows.Forms.Label
    Friend WithEvents optKei_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optKei_0 As System.Windows.Forms.RadioButton
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents lbl9 As System.Windows.Forms.Label
End Class
