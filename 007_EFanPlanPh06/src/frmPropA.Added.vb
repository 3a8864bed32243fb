Option Strict Off
Option Explicit On

Partial Public Class frmPropA

    ' Control arrays over the designer's numbered controls.
    Private Sub InitiailizeControl()
        Me.KeyPreview = True
        lblSetuzoku(0) = lblSetuzoku_0
        lblSetuzoku(1) = lblSetuzoku_1
        chkSetuzoku(0) = New System.Windows.Forms.CheckBox   ' no numbered box 0 on the form
        chkSetuzoku(1) = chkSetuzoku_1
    End Sub

End Class
