Option Strict Off
Option Explicit On

Partial Public Class frmPropD_QC

    ' A changed elbow case (index 0) changes the duct capacity, so the duct-count lists are redone.
    Private Sub EL_Change(ByVal Index As Short)
        If Index = 0 Then Call DU_Change(0)
    End Sub

End Class
