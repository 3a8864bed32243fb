Option Strict Off
Option Explicit On

Partial Public Class frmPropD_PAC

    ' Colour options as an array, with the colour names the shapes draw by (Orange_0 .. Orange_14).
    Private Sub InitiailizeControl()
        Dim i As Short
        Me.KeyPreview = True
        optColorCode(0) = optColorCode_0
        optColorCode(1) = optColorCode_1
        optColorCode(2) = optColorCode_2
        optColorCode(3) = optColorCode_3
        optColorCode(4) = optColorCode_4
        optColorCode(5) = optColorCode_5
        optColorCode(6) = optColorCode_6
        optColorCode(7) = optColorCode_7
        optColorCode(8) = optColorCode_8
        optColorCode(9) = optColorCode_9
        optColorCode(10) = optColorCode_10
        optColorCode(11) = optColorCode_11
        optColorCode(12) = optColorCode_12
        optColorCode(13) = optColorCode_13
        optColorCode(14) = optColorCode_14
        For i = 0 To 14
            strColorName(i) = "Orange_" & i
        Next i
        ' Shading faces 1 to 3 have check boxes; face 0 has none on the form (kept hidden).
        chkSya(0) = New System.Windows.Forms.CheckBox
        chkSya(1) = chkSya_1
        chkSya(2) = chkSya_2
        chkSya(3) = chkSya_3
    End Sub

    Private Sub Room_Set()
        SetRoomCombo(cboRoom, lstRoomIDNew, MintKobetu, mintAreaNo, cboFloor.Text)
    End Sub

    ' 室外機設定 is offered for package air conditioners.
    Private Sub Chk_Situgai(ByVal strHinban As String)
        cmdSitugai.Visible = (IsPAC(GetKikiFlg_N(strHinban)) = 1)
    End Sub

    ' 必須部材変更 is offered when the unit has required parts to choose (kitchen units, kind 51).
    Private Sub Chk_Hitu51(ByVal strHinban As String)
        cmdHitu51.Visible = False
        If gintKisyuNo = 51 Then
            If getRACBuzai_Hitu(strHinban) > 0 Then cmdHitu51.Visible = True
        End If
    End Sub

    ' The composition row clicked: its shading faces (column 13, one "1"/"0" per face) are shown.
    Private Sub flexKousei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flexKousei.Click
        Dim strFlg As String
        Dim i As Short
        If flexKousei.Row < flexKousei.Rows.Fixed Then Exit Sub
        strFlg = CStr(flexKousei.Item(flexKousei.Row, 13) & "")
        For i = 0 To 3
            chkSya(i).Checked = (Mid(strFlg, i + 1, 1) = "1")
        Next i
    End Sub

End Class
