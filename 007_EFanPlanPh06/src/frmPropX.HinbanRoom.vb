Option Strict Off
Option Explicit On

Partial Public Class frmPropX

    ' Outline of the box (length × width) in the preview.
    Private Sub DispImage(ByVal intSW As Short)
        DrawBoxPreview(picZukei, mintLength, mintWidth)
    End Sub

    Private Sub Room_Set()
        SetRoomCombo(cboRoom, lstRoomIDNew, MintKobetu, mintAreaNo, cboFloor.Text)
    End Sub

    ' Where the box may go (tbl_grille_VHS youto_Tenjo / youto_Kabe); 3 = placement to choose, 0 = unknown part.
    Private Function getShape(ByVal strHinban As String, ByRef intTenjo As Short, ByRef intYuka As Short, ByRef intKabe As Short) As Short
        getShape = 0
        intTenjo = 0
        intYuka = 0
        intKabe = 0
        gcmdMst.CommandText = "select * from tbl_grille_VHS WHERE Hinban=?"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Hinban", strHinban)
        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.Read() Then
            intTenjo = CIntSafty(gdbRDMst("youto_Tenjo").ToString)
            intKabe = CIntSafty(gdbRDMst("youto_Kabe").ToString)
            getShape = 3
        End If
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
    End Function

    ' ζ of the box for the side (0 exhaust, else supply) from tbl_grille_VHS.
    Private Function GetZeta(ByVal strHinban As String, ByVal intSA As Short) As Single
        GetZeta = 0
        gcmdMst.CommandText = "select * from tbl_grille_VHS WHERE Hinban=?"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Hinban", strHinban)
        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.Read() Then GetZeta = CSngSafty(gdbRDMst(IIf(intSA = 0, "zetaRA", "zetaSA")).ToString)
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
    End Function

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    ' 階: the rooms of the floor are listed again; a room already chosen is cleared.
    Private Sub cboFloor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFloor.SelectedIndexChanged
        If Me.Tag <> "" Then Exit Sub
        If CIntSafty(lbl6.Tag) Then
            txtRoom.Text = ""
            cboRoom.Text = ""
            cboRoom.SelectedIndex = -1
            lbl6.Tag = ""
        End If
        mintFloorChg = 1
        Call Room_Set()
        mintFloorChg = 0
    End Sub

    ' 給気/排気: ζ of the box for the side (GetZeta: 0 exhaust, 1 supply).
    Private Sub cboInOut_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboInOut.SelectedIndexChanged
        If Me.Tag <> "" Then Exit Sub
        lblP.Text = CStr(GetZeta(mstrHinban, IIf(cboInOut.Text = "給気", 1, 0)))
    End Sub

    ' 換気対応区分: index 0 個別 (ApplyKbn 2), index n 共用n (ApplyKbn 50 + n); 個別 needs 個別 rooms, else the
    ' area is put back (mintKobetu_Cancel: the put-back changes nothing else).
    Private Sub cboKobetu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboKobetu.SelectedIndexChanged
        If Me.Tag <> "" Then Exit Sub
        If mintKobetu_Cancel = 1 Then mintKobetu_Cancel = 0 : Exit Sub
        If cboKobetu.SelectedIndex = 0 And frmMain.lstRoom1.Items.Count = 0 Then
            MsgBox("個別換気の部屋がありません。" & vbCrLf & "部屋設定画面で個別換気の部屋を設定してください。", MsgBoxStyle.OkOnly, "部屋一覧")
            mintKobetu_Cancel = 1
            cboKobetu.SelectedIndex = mintAreaNo
            Exit Sub
        End If
        Call KobetuChosen(cboKobetu.SelectedIndex, MintKobetu, mintAreaNo, mintApplyKbn)
        mintFloorChg = 1
        Call Room_Set()
        mintFloorChg = 0
        cboRoom.SelectedIndex = -1
        cboRoom.Text = ""
        txtRoom.Text = ""
        lbl6.Tag = ""
        OK_Button.Focus()
    End Sub

    Private Sub cboRoom_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRoom.DropDown
        If MintKobetu = 1 And cboRoom.Items.Count = 0 Then
            MsgBox("個別換気の部屋がありません。" & vbCrLf & "部屋設定画面で個別換気の部屋を設定してください。", MsgBoxStyle.OkOnly, "部屋一覧")
            OK_Button.Focus()
        End If
    End Sub

    Private Sub cboRoom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRoom.SelectedIndexChanged
        If Me.Tag <> "" Or cboRoom.SelectedIndex = -1 Then Exit Sub
        RoomComboChosen(cboRoom, lstRoomIDNew, txtRoom, lbl6, MintKobetu)
    End Sub

    Private Sub cboRoom_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRoom.Validated
        RoomComboTyped(cboRoom, txtRoom, MintKobetu)
    End Sub

    ' 設置: 0 天井(床), 1 壁 (OK keeps it as the symbol position).
    Private Sub cboSetti_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSetti.SelectedIndexChanged
        If Me.Tag <> "" Then Exit Sub
        mintSetti = cboSetti.SelectedIndex
    End Sub

    ' 品番変更: the box's part chosen again in 品番決定 (as frmPropK's); its sizes and ζ from tbl_grille_VHS, kept by OK.
    Private Sub cmdHinban_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHinban.Click
        Dim objZukei As New Zukei
        If frmHinSelect.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
            frmHinSelect.Dispose()
            Exit Sub
        End If
        MintKikiType = frmHinSelect.MintKikiType
        MintDsize = frmHinSelect.MintDsize
        MstrKigou = frmHinSelect.MstrKigou
        mstrHinban = frmHinSelect.MstrHinban
        frmHinSelect.Dispose()
        lblSetuzoku(0).Text = mstrHinban & vbNewLine & "    " & cboInOut.Text
        ConPointSetVHS(0, mstrHinban, mintLength, mintWidth, mintF, msngzeta, objZukei.intFaceCnt_R, objZukei.intFaceCnt_L, objZukei.intFaceCnt_D, objZukei.intFaceCnt_U, objZukei.ConPointWork, objZukei)
        txtSizeW.Text = CStr(mintWidth)
        txtSizeL.Text = CStr(mintLength)
        ' 自動設定: the chamber box follows the part (its size plus 50, as Activated sets it).
        If optAuto_0.Checked Then
            txtSizeBoxW.Text = CStr(mintWidth + 50)
            txtSizeBoxL.Text = CStr(mintLength + 50)
        End If
        lblP.Text = CStr(GetZeta(mstrHinban, IIf(cboInOut.Text = "給気", 1, 0)))
        DispImage(2)
        OK_Button.Focus()
    End Sub

    ' 接続なし: a duct still connected is released too (接続解除 ticked), as frmPropA's.
    Private Sub chkNonUse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNonUse.CheckedChanged
        If Me.Tag <> "" Then Exit Sub
        If chkNonUse.Checked = True And chkSetuzoku_1.Visible = True Then
            MsgBox("既にダクトが接続されているため、ダクト接続も解除します。", MsgBoxStyle.Information, "ダクト接続未使用")
            chkSetuzoku_1.Checked = True
        End If
    End Sub

End Class
