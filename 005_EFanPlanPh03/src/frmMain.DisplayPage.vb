' Rebuilds the window title from L_W fields, adding Hz only in eco mode, then sets the status text
' and focuses flexRoom.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub DisplayPage()

        Me.Text = "V-upⅢ いい換気プラン - 部屋設定"

        Me.Text = Me.Text & " - (" & L_W.KanriNo & ")"

        ' Space-only names add nothing to the title.
        If Trim$(L_W.Kenmei) <> "" Then
            Me.Text = Me.Text & " - " & L_W.Kenmei
        End If

        If gIni.intEcoMode = 1 Then
            Me.Text = Me.Text & " - " & L_W.Hz & "Hz"

        End If

        Me.stbMain.Items(0).Text = "【部屋設定】　部屋を設定します。"
        Me.flexRoom.Focus()

    End Sub

End Class
