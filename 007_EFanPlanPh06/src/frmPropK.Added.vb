Option Strict Off
Option Explicit On

Partial Public Class frmPropK

    ' Outline of the hood (length × width) in the preview.
    Private Sub DispImage(ByVal intSW As Short)
        DrawBoxPreview(picZukei, mintLength, mintWidth)
    End Sub

End Class
