Partial Class frmDuctMitu
    Inherits System.Windows.Forms.Form

    Public WithEvents lstN35_1 As System.Windows.Forms.ListBox
    Public WithEvents lstN35_2 As System.Windows.Forms.ListBox
    Public WithEvents lstN35_ID_0 As System.Windows.Forms.ListBox
End Class
