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
        chkSya(0) = chkSya_0
        chkSya(1) = chkSya_1
        chkSya(2) = chkSya_2
        chkSya(3) = chkSya_3
        ' 未接続 boxes of the ports, at their designer places (no other places are given for the shapes).
        chkNonUse(0) = chkNonUse_0
        chkNonUse(1) = chkNonUse_1
        chkNonUse(2) = chkNonUse_2
        chkNonUse(3) = chkNonUse_3
        For i = 0 To 3
            mintNonUse_L(i) = chkNonUse(i).Left
            mintNonUse_T(i) = chkNonUse(i).Top
            mintNonUse_L2(i) = chkNonUse(i).Left
            mintNonUse_T2(i) = chkNonUse(i).Top
        Next i
        ' The connection grid starts header-only (Activated adds a row per port, as frmPropK's starts).
        flexSetuzoku.Rows.Count = 1
        ' The composition grid likewise (its row 1 is the first part, frmPropD_PAC.OkButton.vb:150), with the KouseiIndex columns
        ' Activated fills; 5 on are kept out of sight.
        flexKousei.Rows.Count = 1
        flexKousei.Cols.Count = KouseiIndex.strLine13Rev + 1
        For i = KouseiIndex.BuzaiID To KouseiIndex.strLine13Rev
            flexKousei.Cols(i).Visible = False
        Next i
        ' 換気対応区分: index 0 個別, index n 共用n; 階数: index 0 is Floor_1 (as the other property dialogs list them).
        cboKobetu.Items.Add("個別")
        cboKobetu.Items.Add("共用1")
        For i = 2 To gintMaxAreaNo
            cboKobetu.Items.Add("共用" & i)
        Next i
        cboFloor.Items.AddRange(New Object() {L_W.Floor_1, L_W.Floor_2, L_W.Floor_3, L_W.Floor_4, L_W.Floor_5, L_W.Floor_6, L_W.Floor_7, L_W.Floor_8, L_W.Floor_9})
    End Sub

    Private Sub Room_Set()
        SetRoomCombo(cboRoom, lstRoomIDNew, MintKobetu, mintAreaNo, cboFloor.Text)
    End Sub

    ' 室外機設定 is offered for package air conditioners.
    Private Sub Chk_Situgai(ByVal strHinban As String)
        cmdSitugai.Visible = (IsPAC(GetKikiFlg_N(strHinban)) = 1)
    End Sub

    ' 室外機設定: the outdoor unit's kind (外機フラグ mintGaikiFlg: 1 標準, 2 耐塩害, 3 耐重塩害, which OK keeps in the unit's
    ' Rotation column) chosen from a menu under the button. The label shows it as Activated does, and a set's parts in the
    ' composition (its "*" rows) become those of that kind (Get_Kousei, listed as Activated lists them).
    Private Sub cmdSitugai_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSitugai.Click
        Dim mnu As New System.Windows.Forms.ContextMenuStrip
        Dim strKind() As String = {"標準室外", "耐塩害室外", "耐重塩害室外"}
        Dim itm As System.Windows.Forms.ToolStripMenuItem
        Dim i As Short
        For i = 1 To 3
            itm = New System.Windows.Forms.ToolStripMenuItem(strKind(i - 1))
            itm.Tag = i
            itm.Checked = (i = Math.Max(mintGaikiFlg, 1))
            AddHandler itm.Click, AddressOf mnuSitugai_Click
            mnu.Items.Add(itm)
        Next i
        mnu.Show(cmdSitugai, 0, cmdSitugai.Height)
    End Sub

    Private Sub mnuSitugai_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim r As Integer
        Dim strBuzai As String
        mintGaikiFlg = CShort(sender.Tag)
        lblTokusyu.Visible = (mintGaikiFlg >= 2)
        If mintGaikiFlg = 2 Then lblTokusyu.Text = "耐塩害室外"
        If mintGaikiFlg = 3 Then lblTokusyu.Text = "耐重塩害室外"
        If PAC_Kousei.SW <> 1 Then Exit Sub
        For r = 1 To flexKousei.Rows.Count - 1
            If CStr(flexKousei.Item(r, 0) & "") = "*" Then
                flexKousei.Rows.Count = r
                Exit For
            End If
        Next r
        Call Get_Kousei(frmMain.flexKousei, mstrHinban, mintGaikiFlg, 1)
        For r = 1 To frmMain.flexKousei.Rows.Count - 1
            If CStr(frmMain.flexKousei.Item(r, 0) & "") = "部材" Then
                strBuzai = CStr(frmMain.flexKousei.Item(r, 1) & "")
                flexKousei.Rows.Count = flexKousei.Rows.Count + 1
                flexKousei.Item(flexKousei.Rows.Count - 1, 0) = "*"
                flexKousei.Item(flexKousei.Rows.Count - 1, 1) = "部材"
                flexKousei.Item(flexKousei.Rows.Count - 1, 2) = strBuzai
                flexKousei.Item(flexKousei.Rows.Count - 1, 3) = SetHinmei(strBuzai)
                flexKousei.Item(flexKousei.Rows.Count - 1, 4) = ""
                flexKousei.Item(flexKousei.Rows.Count - 1, 6) = 3
                flexKousei.Item(flexKousei.Rows.Count - 1, 9) = strBuzai
                flexKousei.Item(flexKousei.Rows.Count - 1, 10) = 0
            End If
        Next r
    End Sub

    ' 必須部材変更 is offered when the unit has required parts to choose (kitchen units, kind 51); flexBuzai_Hitu2 is filled
    ' anew (getRACBuzai_Hitu appends), as 品番変更 fills it.
    Private Sub Chk_Hitu51(ByVal strHinban As String)
        cmdHitu51.Visible = False
        If gintKisyuNo = 51 Then
            frmMain.flexBuzai_Hitu2.Rows.Count = 1
            If getRACBuzai_Hitu(strHinban) > 0 Then cmdHitu51.Visible = True : cmdHitu51.Text = "必須部材変更" : cmdHitu51.Tag = "Multi_Off"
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

    ' The shading faces ticked go back into the composition row chosen (column 13, one "1"/"0" per face).
    Private Sub chkSya_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSya_1.CheckedChanged, chkSya_2.CheckedChanged, chkSya_3.CheckedChanged
        Dim strFlg As String = ""
        Dim i As Short
        If Me.Tag <> "" Or flexKousei.Row < flexKousei.Rows.Fixed Then Exit Sub
        For i = 0 To 3
            strFlg = strFlg & IIf(chkSya(i).Checked, "1", "0")
        Next i
        flexKousei.Item(flexKousei.Row, 13) = strFlg
    End Sub

    ' 部材追加・編集: the automatic adds of OK (1 しゃ風材, 2 吹出口丸合フランジ) go into the selected parts;
    ' otherwise the parts dialog.
    Private Sub cmdBuzai_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBuzai.Click
        Dim strHinban As String
        Dim intNum As Short = 1
        Dim r As Integer
        Select Case frmPACBuzai.mintAutoMode
            Case 1
                strHinban = mstrHinban_A9
                intNum = mintDaisu_A9
            Case 2
                strHinban = mstrHinban_Oa
            Case Else
                frmPACBuzai.ShowDialog(Me)
                frmPACBuzai.Dispose()
                Exit Sub
        End Select
        frmPACBuzai.mintAutoMode = 0
        With flexSelectBuzai
            .Rows.Count = .Rows.Count + 1
            r = .Rows.Count - 1
            .Item(r, 0) = r
            .Item(r, 1) = r
            .Item(r, 4) = strHinban
            .Item(r, 5) = SetHinmei(strHinban)
            .Item(r, 6) = intNum
        End With
    End Sub

    ' 必須部材変更 (設置場所変更 when Tag is Multi_On): frmSelectBuzaiHitu asked again as 品番変更 asks it; the required part
    ' chosen is ticked in place of the other choices and the ticked required parts (31) are listed again.
    Private Sub cmdHitu51_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHitu51.Click
        Dim i As Integer
        Dim r As Integer
        frmSelectBuzaiHitu.mintMultiSw = IIf(CStr(cmdHitu51.Tag) = "Multi_On", 1, 2)
        If frmSelectBuzaiHitu.ShowDialog(Me) = DialogResult.OK And frmSelectBuzaiHitu.mintMultiSw = 2 And frmSelectBuzaiHitu.lstTokuHitu2.SelectedIndex >= 0 Then
            With frmMain.flexBuzai_Hitu2
                For i = 1 To .Rows.Count - 1
                    If CIntSafty(.Item(i, flexBuzai_Index.Bu_Flg)) = 1 And AnsiLenB(CStr(.Item(i, flexBuzai_Index.SyuCode2) & "")) = 4 Then
                        .Item(i, flexBuzai_Index.SelectSw) = (.Item(i, flexBuzai_Index.SyuCode2) = frmSelectBuzaiHitu.lstSyuCode2.Items(frmSelectBuzaiHitu.lstTokuHitu2.SelectedIndex))
                    End If
                Next i
                For r = flexSelectBuzai.Rows.Count - 1 To 1 Step -1
                    If CIntSafty(flexSelectBuzai.Item(r, 3)) = 31 Then flexSelectBuzai.Rows.Remove(r)
                Next r
                For i = 1 To .Rows.Count - 1
                    If CBool(.Item(i, flexBuzai_Index.SelectSw)) Then
                        flexSelectBuzai.Rows.Count = flexSelectBuzai.Rows.Count + 1
                        r = flexSelectBuzai.Rows.Count - 1
                        flexSelectBuzai.Item(r, 0) = r : flexSelectBuzai.Item(r, 1) = r : flexSelectBuzai.Item(r, 2) = "必須" : flexSelectBuzai.Item(r, 3) = 31
                        flexSelectBuzai.Item(r, 4) = .Item(i, flexBuzai_Index.Bu_Hinban)
                        flexSelectBuzai.Item(r, 5) = SetHinmei(.Item(i, flexBuzai_Index.Bu_Hinban))
                        flexSelectBuzai.Item(r, 6) = CIntSafty(.Item(i, flexBuzai_Index.Bu_Num))
                    End If
                Next i
            End With
        End If
        frmSelectBuzaiHitu.Dispose()
    End Sub

    Private Sub cboRoom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRoom.SelectedIndexChanged
        If Me.Tag <> "" Or cboRoom.SelectedIndex = -1 Then Exit Sub
        RoomComboChosen(cboRoom, lstRoomIDNew, txtRoom, lbl6, MintKobetu)
    End Sub

    Private Sub cboRoom_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRoom.Validated
        RoomComboTyped(cboRoom, txtRoom, MintKobetu)
    End Sub

    Private Sub txtKeitou_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKeitou.KeyDown
        If e.KeyCode = Keys.Enter Then cboFloor.Focus()
    End Sub

    ' 塗色: the preview is drawn again with the colour ticked (20 the stored points, 21 the new part's), as frmPropB's.
    Private Sub optColorCode_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optColorCode_0.CheckedChanged, optColorCode_1.CheckedChanged, optColorCode_2.CheckedChanged, optColorCode_3.CheckedChanged, optColorCode_4.CheckedChanged, optColorCode_5.CheckedChanged, optColorCode_6.CheckedChanged, optColorCode_7.CheckedChanged, optColorCode_8.CheckedChanged, optColorCode_9.CheckedChanged, optColorCode_10.CheckedChanged, optColorCode_11.CheckedChanged, optColorCode_12.CheckedChanged, optColorCode_13.CheckedChanged, optColorCode_14.CheckedChanged
        Dim intRow As Short
        Dim intRowFC As Short = 0
        If Me.Tag <> "" Then Exit Sub
        For intRow = 2 To flexSetuzoku.Rows.Count - 1
            intRowFC = intRowFC + 1
        Next intRow
        If mstrHinban <> lblHinban.Tag Then
            Call DispImage(21, intRowFC, 0, 0, 0, 0)
        Else
            Call DispImage(20, intRowFC, 0, 0, 0, 0)
        End If
    End Sub

    ' 構成品番一覧: only the drawing (column 4) of an indoor/outdoor row is chosen, among the names OK reads (図面1-4).
    Private Sub flexKousei_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexKousei.BeforeEdit
        Dim i As Short
        Dim strList As String = "図面1"
        Select Case CIntSafty(flexKousei.Item(e.Row, KouseiIndex.Kubun))
            Case 1, 2
            Case Else
                e.Cancel = True : Exit Sub
        End Select
        If e.Col <> KouseiIndex.Zumen Then e.Cancel = True : Exit Sub
        For i = 2 To IIf(frmMain.TabControl.TabPages.Count < 4, frmMain.TabControl.TabPages.Count, 4)
            strList = strList & "|図面" & i
        Next i
        flexKousei.Cols(KouseiIndex.Zumen).ComboList = strList
    End Sub

    ' The row edited is marked (column 10, RevSW) so OK moves the part to the drawing chosen.
    Private Sub flexKousei_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexKousei.AfterEdit
        flexKousei.Item(e.Row, KouseiIndex.RevSW) = 1
    End Sub

End Class
