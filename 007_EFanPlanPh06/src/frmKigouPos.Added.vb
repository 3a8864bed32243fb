Option Strict Off
Option Explicit On

Partial Public Class frmKigouPos

    ' True while the preview is in select mode (mode 2), when the move keys act on the mark.
    Private Function gintCurrentModeIsSelect() As Boolean
        Return mintCurrentMode = 2
    End Function

End Class
