Option Strict Off
Option Explicit On

Module basConPointSet

    ''' <summary>
    ''' サブ画面を前回の位置に出す。intMode 0 は情報画面の位置（L_W.InfoLeft/InfoTop）、1 はエリア画面の位置
    ''' （L_W.InfoAreaLeft/InfoAreaTop）。各画面が閉じるときに L_W へ書いた位置。
    ''' </summary>
    Public Sub SetSubWindowPos(ByVal frm As System.Windows.Forms.Form, ByVal intMode As Short)
        If intMode = 1 Then
            frm.Location = New System.Drawing.Point(L_W.InfoAreaLeft, L_W.InfoAreaTop)
        Else
            frm.Location = New System.Drawing.Point(L_W.InfoLeft, L_W.InfoTop)
        End If
    End Sub

End Module
