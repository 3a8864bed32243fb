Option Strict Off
Option Explicit On

Partial Public Class frmPropD

    ' Control arrays over the designer's numbered controls.
    Private Sub InitiailizeControl()
        Me.KeyPreview = True
        ' 接続先: only its two caption rows (as its twins start theirs); Activated adds one row a port below them.
        flexSetuzoku.Rows.Count = 2
        cmdBuzai(1) = cmdBuzai1
        cmdBuzai(2) = cmdBuzai2
        cmdBuzai(3) = cmdBuzai3
        cmdBuzai(4) = cmdBuzai4
        lblBuzai(1) = lblBuzai1
        lblBuzai(2) = lblBuzai2
        lblBuzai(3) = lblBuzai3
        lblBuzai(4) = lblBuzai4
        ' フィルタ種類 / NOxフィルタ: the kinds of the code table (as frmPropJ lists them); none listed, none offered.
        SetCodeFigureforCombo("filter", "Name", cboFilter)
        SetCodeFigureforCombo("NoxFilter", "Name", cboNOxFilter)
        SetCodeFigureforList("filter", "Code2", lstFilter)
        SetCodeFigureforList("NoxFilter", "Code2", lstNOxFilter)
        cboFilter.Visible = (cboFilter.Items.Count > 0)
        lblFilter1.Visible = cboFilter.Visible
        cboNOxFilter.Visible = (cboNOxFilter.Items.Count > 0)
        lblFilter2.Visible = cboNOxFilter.Visible
        If cboNOxFilter.Visible Then cboNOxFilter.SelectedIndex = 0
        ' 系統区分: index 0 個別, index n 共用n (as the other property dialogs list it).
        Dim iLoop As Short
        With cboKobetu
            .Items.Add("個別")
            .Items.Add("共用1")
            For iLoop = 2 To gintMaxAreaNo
                .Items.Add("共用" & iLoop)
            Next iLoop
        End With
        ' 階数: index 0 is Floor_1.
        With cboFloor
            .Items.Add(L_W.Floor_1)
            .Items.Add(L_W.Floor_2)
            .Items.Add(L_W.Floor_3)
            .Items.Add(L_W.Floor_4)
            .Items.Add(L_W.Floor_5)
            .Items.Add(L_W.Floor_6)
            .Items.Add(L_W.Floor_7)
            .Items.Add(L_W.Floor_8)
            .Items.Add(L_W.Floor_9)
        End With
        ' 図面の移動 of the hood: the drawings of the project (as frmPropConn lists them).
        Dim strZumen() As String = {"図面１", "図面２", "図面３", "図面４"}
        For iLoop = 0 To 3
            If iLoop = 0 Or iLoop < L_W.ZumenCnt Then cboZumenMove.Items.Add(strZumen(iLoop))
        Next iLoop
    End Sub

    ' The rooms the unit may be set to: 個別 rooms or those of its shared area, on its floor.
    Private Sub Room_Set()
        SetRoomCombo(cboRoom, lstRoomIDNew, MintKobetu, mintAreaNo, cboFloor.Text)
    End Sub

    ' The louvre button and the unit's louvre (else the grille row's own, as frmPropA does) are shown only for a part
    ' whose grille row names a louvre (tbl_grille_V) and whose louvre OK keeps (tblBuzaiD.LVHinban: IsSizen_Ten units).
    Private Sub SetLouverDisp()
        Dim strLVMainPN As String = ""
        Dim blnKept As Boolean = (IsSizen_Ten(GetKikiFlg_N(mstrHinban)) = 1)
        gcmdMst.CommandText = "select * from tbl_grille_V WHERE MainPN_GR=? Order by MainPN_GR"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@MainPN_GR", GetMainPN(mstrHinban))
        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.Read() And blnKept Then strLVMainPN = Trim(gdbRDMst.Item("LVMainPN").ToString)
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
        cmdLouver.Visible = (strLVMainPN <> "")
        lblHinbanL.Visible = (strLVMainPN <> "")
        If strLVMainPN <> "" And mstrLVHinban = "" Then mstrLVHinban = strLVMainPN
        lblHinbanL.Text = IIf(strLVMainPN = "", "", " [ " & mstrLVHinban & " ]")
    End Sub

    ' Connection limits of the unit (frmMain.mintRA/SA/... and mintFanType); 浴室接続 ticks the unit's bathroom ports as
    ' kept (flexSystem BR1/BR2, read into mstrBR1/mstrBR2 before this), which OK writes back.
    Private Sub SetSetuzokuIni(ByVal strHinban As String)
        Dim i As Short
        Call frmMain.SetConectMinMax(strHinban)
        For i = 0 To lstBR.Items.Count - 1
            lstBR.SetItemChecked(i, CStr(lstBR.Items(i)) = mstrBR1 Or CStr(lstBR.Items(i)) = mstrBR2)
        Next i
    End Sub

    ' Parts whose pressure loss is typed in (the same codes as the grille dialog).
    Private Sub chkZetaHand(ByVal strHinban As String)
        Select Case GetKikiFlg_N(strHinban)
            Case 130900, 140390 To 140399, 143400, 151000
                mintZetaHand = 1
                lblP.Visible = False
                txtZeta.Visible = True
            Case Else
                mintZetaHand = 0
                lblP.Visible = True
                txtZeta.Visible = False
        End Select
    End Sub

    ' ζ of the part: the typed value kept in flexBuzai (zetaRA/zetaSA) when it is typed in, else 99.
    Private Function GetZeta(ByVal strHinban As String, ByVal intSA As Short, ByVal intBuzaiID As Short) As Single
        Dim intRow As Integer
        GetZeta = 99
        If mintZetaHand <> 1 Then Exit Function
        intRow = frmMain.flexBuzai.FindRow(CStr(intBuzaiID), 1, BuzaiIndex.BuzaiID, False, True, False)
        If intRow = -1 Then Exit Function
        If intSA = 0 Then
            GetZeta = CSngSafty(CStr(frmMain.flexBuzai.Item(intRow, BuzaiIndex.zetaRA) & ""))
        Else
            GetZeta = CSngSafty(CStr(frmMain.flexBuzai.Item(intRow, BuzaiIndex.zetaSA) & ""))
        End If
        If GetZeta = 0 Then GetZeta = 99
    End Function

    ' OK check of the connection grid: each port kind within the unit's limits (frmMain.mintRA...).
    Private Function chkConect() As Boolean
        Dim i As Short
        Dim intRA As Short = 0
        Dim intSA As Short = 0
        For i = 1 To flexSetuzoku.Rows.Count - 1
            Select Case Trim(CStr(flexSetuzoku.Item(i, SetuzokuIndex.RASA) & ""))
                Case "RA"
                    intRA = intRA + 1
                Case "SA"
                    intSA = intSA + 1
            End Select
        Next i
        If frmMain.mintRA.MaxCnt > 0 And intRA > frmMain.mintRA.MaxCnt Or frmMain.mintSA.MaxCnt > 0 And intSA > frmMain.mintSA.MaxCnt Then
            MsgBox("接続数が上限を超えています。", MsgBoxStyle.Exclamation, "接続チェック")
            Return False
        End If
        Return True
    End Function

    ' The notch combo of the second side (L) with the same notches as the first, keyed by strNotch.
    Private Sub setCombo_L12(ByVal cboTarget As System.Windows.Forms.ComboBox, ByVal lstSource As System.Windows.Forms.ListBox, ByVal strNotch As String)
        Dim i As Short
        cboTarget.Items.Clear()
        For i = 0 To lstSource.Items.Count - 1
            cboTarget.Items.Add(lstSource.Items.Item(i))
        Next i
        If cboTarget.Items.Count > 0 Then
            i = cboTarget.FindStringExact(strNotch)
            cboTarget.SelectedIndex = IIf(i < 0, 0, i)
        End If
    End Sub

    ' Whether the part is a ceiling unit (tbl_Hontai.ceiling).
    Private Function getPaipe9_ceiling(ByVal strHinban As String) As Boolean
        getPaipe9_ceiling = False
        gcmdMst.CommandText = "select ceiling from tbl_Hontai WHERE MainPN=?"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@MainPN", GetMainPN(Trim(strHinban)))
        gdbRDMst = gcmdMst.ExecuteReader()
        If gdbRDMst.Read() Then
            If Not IsDBNull(gdbRDMst(0)) Then getPaipe9_ceiling = CBool(gdbRDMst(0))
        End If
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
    End Function

    ' 換気対応区分: index 0 個別 (area 0, apply 2), index n 共用n (area n, apply n + 50); the room list follows it.
    Private Sub cboKobetu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboKobetu.SelectedIndexChanged
        If Me.Tag <> "" Then Exit Sub
        Call KobetuChosen(cboKobetu.SelectedIndex, MintKobetu, mintAreaNo, mintApplyKbn)
        If mintKobetu_Cancel = 0 Then
            mintFloorChg = 1
            Room_Set()
            mintFloorChg = 0
            cboRoom.SelectedIndex = -1
            cboRoom.Text = ""
            txtRoom.Text = ""
            lbl6.Tag = 0
        End If
        mintKobetu_Cancel = 0
    End Sub

    ' 部屋名: the room chosen and its ID (lstRoomIDNew in step with the list).
    Private Sub cboRoom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRoom.SelectedIndexChanged
        If Me.Tag <> "" Or cboRoom.SelectedIndex < 0 Then Exit Sub
        txtRoom.Text = Mid(cboRoom.Text, InStr(cboRoom.Text, " ") + 1)
        lbl6.Tag = lstRoomIDNew.Items(cboRoom.SelectedIndex)
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
    ' ﾙｰﾊﾞｰ品番変更: the louvre of the unit chosen in frmLouver (as the grille dialog frmPropA does); kept on cancel.
    Private Sub cmdLouver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLouver.Click
        frmLouver.lblHinban.Text = "品番：" & mstrHinban
        frmLouver.MstrHinbanD = mstrHinban
        frmLouver.MstrLVHinban = mstrLVHinban
        frmLouver.MintMode = 1
        If frmLouver.ShowDialog = System.Windows.Forms.DialogResult.OK Then mstrLVHinban = frmLouver.MstrLVHinban
        frmLouver.Dispose()
        Call SetLouverDisp()
    End Sub

    ' 階数: the room list follows the floor (as frmPropD_QD's); a room chosen on the old floor is cleared.
    Private Sub cboFloor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFloor.SelectedIndexChanged
        OK_Button.Focus()
        If Me.Tag <> "" Then Exit Sub
        If CIntSafty(lbl6.Tag) Then
            txtRoom.Text = ""
            cboRoom.Text = ""
            cboRoom.SelectedIndex = -1
            lbl6.Tag = ""
        End If
        mintFloorChg = 1
        Room_Set()
        mintFloorChg = 0
        If MintKobetu = 1 Then
            txtRoom.Text = ""
            cboRoom.Text = ""
            cboRoom.SelectedIndex = -1
            lbl6.Tag = ""
        End If
    End Sub

    ' ノッチ / フィルタ / NOxフィルタ: OK reads the combos themselves (as frmPropD_QD's and frmPropS's).
    Private Sub cboNotch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNotch.SelectedIndexChanged, cboFilter.SelectedIndexChanged, cboNOxFilter.SelectedIndexChanged
        OK_Button.Focus()
    End Sub

    Private Sub cboRoom_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRoom.DropDown
        If MintKobetu = 1 And cboRoom.Items.Count = 0 Then
            MsgBox("個別換気の部屋がありません。" & vbCrLf & "部屋設定画面で個別換気の部屋を設定してください。", MsgBoxStyle.OkOnly, "部屋一覧")
            OK_Button.Focus()
        End If
    End Sub

    Private Sub cboRoom_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRoom.Validated
        RoomComboTyped(cboRoom, txtRoom, MintKobetu)
    End Sub

    ' スイッチ: the part chosen (OK writes it to the unit's row).
    Private Sub cboSW_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSW.SelectedIndexChanged
        If Me.Tag = "" And cboSW.SelectedIndex >= 0 Then mstrSWHinban = cboSW.Items.Item(cboSW.SelectedIndex)
    End Sub

    ' 局所換気兼用: its notch is chosen only while the unit is used locally.
    Private Sub chkLocal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLocal.CheckedChanged
        If Me.Tag <> "" Then Exit Sub
        cboNotch_L.Enabled = chkLocal.Checked
    End Sub

    ' 部屋名適用: the sibling dialogs' handler is empty (frmPropD_QD.SetuzokuDispImage.vb:53, frmPropD_QC.SetuzokuDispImage.vb:56).
    Private Sub cmdRoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRoom.Click
    End Sub

    ' 未使用 (column NonUse) of a port, in eco mode or for type 9 units: the flow box is closed only for a type 1 unit
    ' with the port unused (as frmPropD_QC's).
    Private Sub flexSetuzoku_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexSetuzoku.AfterEdit
        If e.Col <> SetuzokuIndex.NonUse Or frmMain.mintFanType <= 0 Then Exit Sub
        If gIni.intEcoMode = 1 Or MintKikiType = 9 Then
            txtFanQ.Enabled = Not (flexSetuzoku.Item(e.Row, e.Col) = True And MintKikiType = 1)
        End If
    End Sub

    ' フード選択 (hidden): the hood chosen in frmHood and the unit's flow with it (as frmPropD_QC's).
    Private Sub cmdHood_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHood.Click
        Dim tmpHinban As String = lblHoodHinban.Text
        Dim dblFlow1 As Single = 0
        Dim dblFanQ As Single = 0
        Dim dblFlow3 As Single = 0
        Dim strParts As String = ""
        Dim GenValue As Short = 1
        frmHood.flexHinban.Tag = Trim(lblHoodHinban.Text)
        frmHood.MintYuatuBuzaiFlg = 0
        If frmHood.ShowDialog = System.Windows.Forms.DialogResult.Cancel Or frmHood.MstrHinbanH = tmpHinban Then
            frmHood.Dispose()
            Exit Sub
        End If
        lblHoodHinban.Text = frmHood.MstrHinbanH
        frmHood.Dispose()
        Call GetNotch_Calc_Setting(mstrHinban, 0, GenValue)
        gintHinbanSw = 0
        Call GetNonDuctQ(mstrHinban, lblHoodHinban.Text, dblFanQ, dblFlow1, dblFlow3, 1, GenValue, strParts)
        txtFanQ.Text = Format(dblFanQ, IIf(dblFanQ = 0, "0", "0.00"))
        lblFanQOrg.Text = Format(dblFanQ, IIf(dblFanQ = 0, "---", "0.00"))
    End Sub

    ' 品番選択 1-4 (網, シャッター・ガラリ, フィルターボックス, 保護ガード on panYuatuBuzai, hidden): the slot's part is chosen in
    ' the part list (frmHood in its accessory mode, MintYuatuBuzaiFlg = the slot) among the parts whose loss curve calcYuatu
    ' reads for a slot (tbl_fan_pq_M by MainPN_D); the slot is then あり with it, as OK keeps it in flexBuzaiYuatu.
    Private Sub cmdBuzai1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBuzai1.Click, cmdBuzai2.Click, cmdBuzai3.Click, cmdBuzai4.Click
        Dim i As Integer = Array.IndexOf(New Object() {cmdBuzai1, cmdBuzai2, cmdBuzai3, cmdBuzai4}, sender)
        Dim lbl() As System.Windows.Forms.Label = {lblBuzai1, lblBuzai2, lblBuzai3, lblBuzai4}
        Dim opt() As System.Windows.Forms.RadioButton = {optBuzai1_1, optBuzai2_1, optBuzai3_1, optBuzai4_1}
        Dim cmd As New OleDb.OleDbCommand("select Hinban from MstHin0New WHERE MainPN_D IN (select PN from tbl_fan_pq_M) order by Hinban", gcnMstDatabase)
        Dim rd As OleDb.OleDbDataReader
        frmHood.MintYuatuBuzaiFlg = i + 1
        frmHood.Text = "品番選択"
        frmHood.flexHinban.Tag = Trim(lbl(i).Text)
        frmHood.flexHinban.Cols.Count = 2
        frmHood.flexHinban.Rows.Count = 1
        rd = cmd.ExecuteReader
        Do While rd.Read
            frmHood.flexHinban.Rows.Count = frmHood.flexHinban.Rows.Count + 1
            frmHood.flexHinban(frmHood.flexHinban.Rows.Count - 1, 1) = rd("Hinban").ToString
        Loop
        rd.Close()
        If frmHood.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK AndAlso Trim(frmHood.MstrHinbanH & "") <> "" Then
            lbl(i).Text = frmHood.MstrHinbanH
            opt(i).Checked = True
        End If
        frmHood.Dispose()
    End Sub

    ' なし/あり of a slot: its part and 品番選択 are in use only while the slot is あり (OK and calcYuatu take the part only then).
    Private Sub optBuzai1_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBuzai1_0.CheckedChanged, optBuzai1_1.CheckedChanged, _
            optBuzai2_0.CheckedChanged, optBuzai2_1.CheckedChanged, optBuzai3_0.CheckedChanged, optBuzai3_1.CheckedChanged, optBuzai4_0.CheckedChanged, optBuzai4_1.CheckedChanged
        lblBuzai1.Enabled = optBuzai1_1.Checked : cmdBuzai1.Enabled = optBuzai1_1.Checked
        lblBuzai2.Enabled = optBuzai2_1.Checked : cmdBuzai2.Enabled = optBuzai2_1.Checked
        lblBuzai3.Enabled = optBuzai3_1.Checked : cmdBuzai3.Enabled = optBuzai3_1.Checked
        lblBuzai4.Enabled = optBuzai4_1.Checked : cmdBuzai4.Enabled = optBuzai4_1.Checked
    End Sub

    Private Sub txtKeitou_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKeitou.KeyDown
        If e.KeyCode = Keys.Enter Then cboFloor.Focus()
    End Sub

    ' ζ typed in: digits, backspace and one dot not first (as frmPropA's).
    Private Sub txtZeta_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtZeta.KeyPress
        If e.KeyChar = "."c Then
            If txtZeta.Text.IndexOf(".") >= 0 Or txtZeta.Text.Length = 0 Then e.Handled = True
        ElseIf (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ChrW(8) Then
            e.Handled = True
        End If
    End Sub

End Class
