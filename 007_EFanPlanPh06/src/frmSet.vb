' An empty form titled 設定中; its constructor adds no controls or handlers.
Option Strict Off
Option Explicit On
''' <summary>
''' 設定中（呼び出し側が使うメンバーだけの最も簡単なフォーム）
''' </summary>
Friend Class frmSet
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        Me.Text = "設定中"
    End Sub

End Class
