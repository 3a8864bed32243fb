Partial Class frmDuctMitu
    Inherits System.Windows.Forms.Form

    Public WithEvents lstN34_0 As System.Windows.Forms.ListBox
    Public WithEvents lstN34_1 As System.Windows.Forms.ListBox
    Public WithEvents lstN34_2 As System.Windows.Forms.ListBox
    Public WithEvents lstN34_3 As System.Windows.Forms.ListBox
    Public WithEvents lstN34_4 As System.Windows.Forms.ListBox
    Public WithEvents lstN34_5 As System.Windows.Forms.ListBox
    Public WithEvents lstN34_6 As System.Windows.Forms.ListBox
    Public WithEvents lstN34_7 As System.Windows.Forms.ListBox
    Public WithEvents lstN35_0 As System.Windows.Forms.ListBox
    Public WithEvents lstN35_1 As System.Windows.Forms.ListBox
    Public WithEvents lstN35_2 As System.Windows.Forms.ListBox
    Public WithEvents lstN35_ID_0 As System.Windows.Forms.ListBox
End Class
