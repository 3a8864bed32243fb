' Sets only the window title and adds no controls or values for a caller.
Option Strict Off
Option Explicit On
''' <summary>
''' 区切り（呼び出し側が使うメンバーだけの最も簡単なフォーム）
''' </summary>
Friend Class frmKugiri
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        Me.Text = "区切り"
    End Sub

End Class
