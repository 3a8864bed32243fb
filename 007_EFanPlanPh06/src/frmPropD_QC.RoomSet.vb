Option Strict Off
Option Explicit On
Partial Public Class frmPropD_QC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 部屋一覧（cboRoom と lstRoomIDNew）を作り直す: 個別 rooms, or those of the shared area (all areas for a
    ''' 局所/循環/空調 unit), on the floor chosen — the room list the other property dialogs share.
    ''' </summary>
    Private Sub Room_Set()
        If cboKobetu.Text = "局所" Or cboKobetu.Text = "循環" Or cboKobetu.Text = "空調" Then
            SetRoomCombo(cboRoom, lstRoomIDNew, 0, 0, cboFloor.Text)
        Else
            SetRoomCombo(cboRoom, lstRoomIDNew, MintKobetu, mintAreaNo, cboFloor.Text)
        End If
        txtRoom.Enabled = (MintKobetu = 0)
    End Sub

End Class
