Option Strict Off
Option Explicit On

Partial Public Class frmUnitSet

    Private Sub InitiailizeControl()
        Dim i As Short
        Me.KeyPreview = True
        ' The unit's floor and 個別/共用 choices, as frmUnitSetKabe lists them (lstFloor, lstKobetu).
        cboFloor.Items.AddRange(New Object() {L_W.Floor_1, L_W.Floor_2, L_W.Floor_3, L_W.Floor_4, L_W.Floor_5, L_W.Floor_6, L_W.Floor_7, L_W.Floor_8, L_W.Floor_9})
        cboKobetu.Items.Add("個別")
        cboKobetu.Items.Add("共用1")
        For i = 2 To gintMaxAreaNo
            cboKobetu.Items.Add("共用" & CStr(i))
        Next i
        ' 機種選択's kinds (frmUnitSetKabe's words), in the order of the Activated lists: All, 0 (共用/個別), 1 (局所, 空調, 循環 of 全熱).
        cboSyuSet.Items.AddRange(New Object() {"常時/局所/循環", "常時", "局所/循環"})
        cboSyuSet.SelectedIndex = 0
        ' The plan's duct kinds (names / codes), as frmPropDuct fills its ダクト種類; their names are the duct grid's kind list.
        Call setDuctSyurui(frmMain.mintSelectPlanGroupNo, cboSyurui, lstSyurui)
        For i = 0 To cboSyurui.Items.Count - 1
            mstrDuct_Syurui = mstrDuct_Syurui & IIf(i = 0, "", "|") & cboSyurui.Items(i)
        Next i
    End Sub

    ' All rooms of the shared areas (the unit's own are chosen after it is picked).
    Private Sub RoomNameSet()
        SetRoomCombo(cboRoom, lstRoomIDNew, MintKobetu, mintAreaNo, "")
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ' 適用: the shown unit's changed rows written to the plan (UpdateUnitData), with the check a change of unit makes first.
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If mintRevSw = 1 And cboSW.Visible = True And cboSW.SelectedIndex < 0 Then
            MsgBox("スイッチが未選択です。", MsgBoxStyle.Information, "確認")
            Exit Sub
        End If
        If mintRevSw = 1 Then UpdateUnitData()
        mintRevSw = 0
        frmMain.mintDuctCalc = 0
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ' リングプレート 全てなし (cmdRing_0) / 全てあり (cmdRing_1): the RP check (column 5) of every grille row, marked changed (11).
    Private Sub cmdRing_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRing_0.Click, cmdRing_1.Click
        Dim i As Integer
        For i = flexGril.Rows.Fixed To flexGril.Rows.Count - 1
            flexGril.Item(i, 5) = sender Is cmdRing_1
            flexGril.Item(i, 11) = 1
        Next i
        mintRevSw = 1
    End Sub

    ' Part numbers offered in the hood grid (column 3): the hoods of the master.
    Private Sub setHoodList()
        flexHood.Cols(3).ComboList = MasterList("select Hinban_H from tbl_hood order by Hinban_H")
    End Sub

    ' Part numbers offered in the grille grid (column 3): the grilles of the master.
    Private Sub setGrilList()
        flexGril.Cols(3).ComboList = MasterList("select Hinban_GR from tbl_grille_V order by Hinban_GR")
    End Sub

    Private Function MasterList(ByVal strSQL As String) As String
        Dim strList As String = ""
        gcmdMst.CommandText = strSQL
        gdbRDMst = gcmdMst.ExecuteReader()
        Do While gdbRDMst.Read()
            If Trim(gdbRDMst(0).ToString) <> "" Then strList = strList & IIf(strList = "", "", "|") & Trim(gdbRDMst(0).ToString)
        Loop
        gdbRDMst.Close()
        Return strList
    End Function

    ''' <summary>
    ''' The parts of the chosen unit (mintNowBuzaiID, its system row's HontID) in the three grids:
    ''' hoods (H, F, E), grilles (A, G, a) and ducts (R), one row each with the columns the OK writes
    ''' back from (part ID, part number, size, drawing, room).
    ''' </summary>
    Private Sub SetBuzaiDisp()
        Dim intSysRow As Integer
        Dim intHontID As Short
        Dim i As Integer
        Dim r As Integer
        Dim strKigou As String

        flexHood.Rows.Count = flexHood.Rows.Fixed
        flexGril.Rows.Count = flexGril.Rows.Fixed
        flexDuct.Rows.Count = flexDuct.Rows.Fixed
        intSysRow = frmMain.flexSystem.FindRow(CStr(mintNowBuzaiID), 1, HontaiIndex.BuzaiID, False, True, False)
        If intSysRow = -1 Then Exit Sub
        intHontID = CIntSafty(CStr(frmMain.flexSystem.Item(intSysRow, HontaiIndex.HontID) & ""))

        With frmMain.flexBuzai
            For i = 1 To .Rows.Count - 1
                If CIntSafty(CStr(.Item(i, BuzaiIndex.HontID) & "")) <> intHontID Then Continue For
                If CIntSafty(CStr(.Item(i, BuzaiIndex.BuzaiID) & "")) = mintNowBuzaiID Then Continue For
                strKigou = Trim(CStr(.Item(i, BuzaiIndex.Kigou) & ""))
                Select Case strKigou
                    Case "H", "F", "E"
                        flexHood.Rows.Add()
                        r = flexHood.Rows.Count - 1
                        flexHood.Item(r, 0) = r
                        flexHood.Item(r, 1) = .Item(i, BuzaiIndex.Name)
                        flexHood.Item(r, HoodIndex.Dsize) = .Item(i, BuzaiIndex.Dsize)
                        flexHood.Item(r, 3) = .Item(i, BuzaiIndex.Hinban)
                        flexHood.Item(r, 5) = .Item(i, BuzaiIndex.Floor)
                        flexHood.Item(r, 6) = .Item(i, BuzaiIndex.BuzaiID)
                        flexHood.Item(r, 7) = 0
                        flexHood.Item(r, HoodIndex.KankiID) = .Item(i, BuzaiIndex.ApplyKbn)
                    Case "A", "G", "a"
                        flexGril.Rows.Add()
                        r = flexGril.Rows.Count - 1
                        flexGril.Item(r, 0) = r
                        flexGril.Item(r, 1) = IIf(Trim(CStr(.Item(i, BuzaiIndex.Syu) & "")) = "SA", "給気用", "排気用")
                        flexGril.Item(r, GrilIndex.Dsize) = .Item(i, BuzaiIndex.Dsize)
                        flexGril.Item(r, 3) = .Item(i, BuzaiIndex.Hinban)
                        flexGril.Item(r, 7) = .Item(i, BuzaiIndex.RoomName)
                        flexGril.Item(r, GrilIndex.BuzaiID) = .Item(i, BuzaiIndex.BuzaiID)
                        flexGril.Item(r, 11) = 0
                        flexGril.Item(r, GrilIndex.ZumenID) = .Item(i, BuzaiIndex.Floor)
                        flexGril.Item(r, 13) = .Item(i, BuzaiIndex.RoomID)
                        ' What UpdateUnitData writes back from an edited row: floor (6), apply kind (9), ring plate (5: 1 あり, 2 なし).
                        flexGril.Item(r, 6) = .Item(i, BuzaiIndex.FloorName)
                        flexGril.Item(r, GrilIndex.KankiID) = .Item(i, BuzaiIndex.ApplyKbn)
                        flexGril.Item(r, 5) = IIf(CIntSafty(CStr(.Item(i, BuzaiIndex.Ring_Sw) & "")) = 1, True, IIf(CIntSafty(CStr(.Item(i, BuzaiIndex.Ring_Sw) & "")) = 2, False, ""))
                    Case "R"
                        flexDuct.Rows.Add()
                        r = flexDuct.Rows.Count - 1
                        flexDuct.Item(r, 0) = r
                        flexDuct.Item(r, DuctIndex.Dsize) = .Item(i, BuzaiIndex.Dsize)
                        ' The kind's name (2; also 7, offered with the list when the plan's kinds lack it: SyuruiChk 1) and code (8).
                        flexDuct.Item(r, 2) = SetCodeFiguretoName("DuctSyu", CStr(.Item(i, BuzaiIndex.Hinban) & ""))
                        flexDuct.Item(r, 7) = flexDuct.Item(r, 2)
                        flexDuct.Item(r, 8) = .Item(i, BuzaiIndex.Hinban)
                        flexDuct.Item(r, DuctIndex.SyuruiChk) = IIf(lstSyurui.Items.IndexOf(CStr(.Item(i, BuzaiIndex.Hinban) & "")) < 0, 1, 0)
                        flexDuct.Item(r, DuctIndex.ZumenID) = .Item(i, BuzaiIndex.Floor)
                        flexDuct.Item(r, DuctIndex.BuzaiID) = .Item(i, BuzaiIndex.BuzaiID)
                        flexDuct.Item(r, DuctIndex.RevSw) = 0
                End Select
            Next i
        End With

        ' The unit's switch list, filled as the unit's own dialog fills it (frmPropD): shown when the unit has a
        ' switch, the unit's stored switch (column 26) chosen, else the default one.
        strKigou = getSWHinban_INI(GetMainPN(mstrNowHinban))
        lblSW.Visible = (strKigou <> "")
        cboSW.Visible = lblSW.Visible
        If cboSW.Visible Then
            Call setSWHinban_List(mstrNowHinban, cboSW)
            r = frmMain.flexBuzai.FindRow(CStr(mintNowBuzaiID), 1, BuzaiIndex.BuzaiID, False, True, False)
            If r > 0 Then cboSW.SelectedIndex = cboSW.Items.IndexOf(Trim(CStr(frmMain.flexBuzai.Item(r, BuzaiIndex.SWHinban) & "")))
            If cboSW.SelectedIndex < 0 Then cboSW.SelectedIndex = cboSW.Items.IndexOf(strKigou)
        End If
        lblSW.Enabled = True
        cboSW.Enabled = True

        ' The unit's 個別/共用, room and floor (UpdateUnitData writes them back when changed); 個別/共用 is kept for
        ' 局所, 循環, 空調 and PAC units, whose kind is shown as an item of its own (UpdateUnitData: "cboKobetu.Text").
        strKigou = Me.Tag
        Me.Tag = "SetBuzaiDisp"
        ' The kind item added for the last unit shown is not offered to this one.
        Select Case cboKobetu.Text
            Case "局所", "循環", "空調", "PAC"
                cboKobetu.Items.Remove(cboKobetu.Text)
        End Select
        MintKobetu = CIntSafty(CStr(frmMain.flexSystem.Item(intSysRow, HontaiIndex.Kobetu) & ""))
        ' The apply kind is read from the unit's part row, as frmPropD reads it (the system list's columns 5/7 are not loaded
        ' from the plan); 共用N gives area N and 50 + N (KobetuChosen), so UpdateUnitData writes "共用N", never "共用-50".
        r = frmMain.flexBuzai.FindRow(CStr(mintNowBuzaiID), 1, BuzaiIndex.BuzaiID, False, True, False)
        If r > 0 Then mintApplyKbn = CIntSafty(CStr(frmMain.flexBuzai.Item(r, BuzaiIndex.ApplyKbn) & ""))
        cboKobetu.SelectedIndex = IIf(MintKobetu = 1, 0, IIf(mintApplyKbn > 50 And mintApplyKbn - 50 < cboKobetu.Items.Count, mintApplyKbn - 50, 1))
        Call KobetuChosen(cboKobetu.SelectedIndex, MintKobetu, mintAreaNo, mintApplyKbn)
        Call RoomNameSet()
        strRoomNameBak = Trim(CStr(frmMain.flexSystem.Item(intSysRow, HontaiIndex.RoomName) & ""))
        txtRoomName.Text = strRoomNameBak
        cboRoom.SelectedIndex = -1
        For i = 0 To cboRoom.Items.Count - 1
            If Mid(cboRoom.Items(i).ToString, InStr(cboRoom.Items(i).ToString, " ") + 1) = strRoomNameBak Then cboRoom.SelectedIndex = i
        Next i
        r = frmMain.flexBuzai.FindRow(CStr(mintNowBuzaiID), 1, BuzaiIndex.BuzaiID, False, True, False)
        If r > 0 Then cboFloor.Text = Trim(CStr(frmMain.flexBuzai.Item(r, BuzaiIndex.FloorName) & ""))
        cboFloor.Tag = cboFloor.Text
        ' The unit's room ID, which 適用 (UpdateUnitData) writes back with its room whether or not the room was changed.
        lbl6.Tag = 0
        If r > 0 Then lbl6.Tag = CIntSafty(CStr(frmMain.flexBuzai.Item(r, BuzaiIndex.RoomID) & ""))
        Select Case Trim(CStr(frmMain.flexSystem.Item(intSysRow, HontaiIndex.Syu) & ""))
            Case "局所", "循環", "空調", "PAC"
                cboKobetu.Enabled = False
                ' The kind shown as an added item, as frmPropD shows it.
                cboKobetu.SelectedIndex = cboKobetu.Items.Add(Trim(CStr(frmMain.flexSystem.Item(intSysRow, HontaiIndex.Syu) & "")))
            Case Else
                cboKobetu.Enabled = True
        End Select
        cboRoom.Enabled = True
        cboFloor.Enabled = True
        ' The grids cboKisyu disabled while the unit was read.
        flexHood.Enabled = True
        flexGril.Enabled = True
        flexDuct.Enabled = True
        Me.Tag = strKigou
    End Sub

    ' 個別 (index 0) or 共用N: the unit's area and apply kind, and the rooms offered for it.
    Private Sub cboKobetu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboKobetu.SelectedIndexChanged
        If Me.Tag <> "" Or cboKobetu.SelectedIndex < 0 Then Exit Sub
        Call KobetuChosen(cboKobetu.SelectedIndex, MintKobetu, mintAreaNo, mintApplyKbn)
        Call RoomNameSet()
        mintRevSw = 1
    End Sub

    Private Sub cboRoom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRoom.SelectedIndexChanged
        If Me.Tag <> "" Or cboRoom.SelectedIndex = -1 Then Exit Sub
        RoomComboChosen(cboRoom, lstRoomIDNew, txtRoomName, lbl6, MintKobetu)
        mintRevSw = 1
    End Sub

    Private Sub cboFloor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFloor.SelectedIndexChanged
        If Me.Tag <> "" Then Exit Sub
        mintRevSw = 1
    End Sub

    Private Sub cboRoom_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRoom.DropDown
        If MintKobetu = 1 And cboRoom.Items.Count = 0 Then
            MsgBox("個別換気の部屋がありません。" & vbCrLf & "部屋設定画面で個別換気の部屋を設定してください。", MsgBoxStyle.OkOnly, "部屋一覧")
            OK_Button.Focus()
        End If
    End Sub

    Private Sub cboRoom_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRoom.Validated
        If Me.Tag <> "" Then Exit Sub
        RoomComboTyped(cboRoom, txtRoomName, MintKobetu)
    End Sub

    ' Leaving the room box (a drop-down list here): the room is taken when chosen (SelectedIndexChanged) and a typed name
    ' on Validated, which follows this event; nothing is left for Leave.
    Private Sub cboRoom_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRoom.Leave
    End Sub

    ' 機種選択: the units of the chosen kind in 機種 (lists filled in Activated); the shown unit stays chosen when listed.
    Private Sub cboSyuSet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSyuSet.SelectedIndexChanged
        Dim lstH As System.Windows.Forms.ListBox = lstHinbanAll
        Dim lstB As System.Windows.Forms.ListBox = lstBuzaiIDAll
        Dim lstR As System.Windows.Forms.ListBox = lstHontaiRowAll
        Dim i As Integer
        If Me.Tag <> "" Or cboSyuSet.SelectedIndex = mintNowSyuSet Then Exit Sub
        mintNowSyuSet = cboSyuSet.SelectedIndex
        If mintNowSyuSet = 1 Then lstH = lstHinban0 : lstB = lstBuzaiID0 : lstR = lstHontaiRow0
        If mintNowSyuSet = 2 Then lstH = lstHinban1 : lstB = lstBuzaiID1 : lstR = lstHontaiRow1
        Me.Tag = "SyuSet"
        cboKisyu.Items.Clear()
        lstBuzaiID.Items.Clear()
        lstHontaiRow.Items.Clear()
        mintNowIndex = -1
        For i = 0 To lstH.Items.Count - 1
            cboKisyu.Items.Add(lstH.Items(i))
            lstBuzaiID.Items.Add(lstB.Items(i))
            lstHontaiRow.Items.Add(lstR.Items(i))
            If CIntSafty(CStr(lstB.Items(i))) = mintNowBuzaiID Then mintNowIndex = i
        Next i
        cboKisyu.SelectedIndex = mintNowIndex
        If mintNowIndex = -1 Then
            ' The shown unit is not of this kind: nothing is shown or applied.
            flexHood.Rows.Count = flexHood.Rows.Fixed
            flexGril.Rows.Count = flexGril.Rows.Fixed
            flexDuct.Rows.Count = flexDuct.Rows.Fixed
            cboKobetu.Enabled = False
            cboRoom.Enabled = False
            cboFloor.Enabled = False
            mintNowBuzaiID = -1
            mintRevSw = 0
        End If
        Me.Tag = ""
    End Sub

    ' グリル: a cell's value kept before the edit (as flexDuct's); columns 2-7 as flexGril_Click opens them.
    Private Sub flexGril_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexGril.BeforeEdit
        If Me.Tag <> "" Then Exit Sub
        Select Case e.Col
            Case 2, 3, 5, 6, 7
                sender.Tag = sender(e.Row, e.Col)
            Case 4
                If CIntSafty(CStr(flexGril(e.Row, 14) & "")) = 0 Then e.Cancel = True Else sender.Tag = sender(e.Row, e.Col)
            Case Else
                e.Cancel = True
        End Select
    End Sub

    ' A changed grille cell marks its row (column 11) for UpdateUnitData.
    Private Sub flexGril_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexGril.AfterEdit
        If Me.Tag <> "" Then Exit Sub
        If CStr(sender.Tag & "") <> CStr(sender(e.Row, e.Col) & "") Then
            mintRevSw = 1
            sender(e.Row, 11) = 1
        End If
    End Sub

    ' フード: the row's part picked on the plan (as flexGril_Click); ダクト径 (2) and 品番 (3) edited.
    Private Sub flexHood_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexHood.Click
        Dim intBuzaiID As Short
        If sender.Row < 1 Or sender.Rows.Count < 2 Then Exit Sub
        If frmMain.TabControl.SelectedIndex <> sender(sender.Row, 5) - 1 Then frmMain.TabControl.SelectedIndex = sender(sender.Row, 5) - 1
        intBuzaiID = sender(sender.Row, 6)
        ZukeiSelectMode(intBuzaiID)
        Select Case CShort(sender.Col)
            Case 2, 3
                sender.Tag = sender(sender.Row, sender.Col)
                sender.StartEditing()
        End Select
    End Sub

    Private Sub flexHood_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexHood.BeforeEdit
        If Me.Tag <> "" Then Exit Sub
        Select Case e.Col
            Case 2, 3
                sender.Tag = sender(e.Row, e.Col)
            Case Else
                e.Cancel = True
        End Select
    End Sub

    ' A changed hood cell marks its row (column 7) for UpdateUnitData.
    Private Sub flexHood_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexHood.AfterEdit
        If Me.Tag <> "" Then Exit Sub
        If CStr(sender.Tag & "") <> CStr(sender(e.Row, e.Col) & "") Then
            mintRevSw = 1
            sender(e.Row, 7) = 1
        End If
    End Sub

    ' 番号 double-clicked: as flexGril_DoubleClick (the part picked, the dialog closed for its 情報ウィンドウ).
    Private Sub flexHood_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexHood.DoubleClick
        Dim strErrMsg As String
        Dim intBuzaiID As Short
        If sender.Col <> 0 Or sender.Row < 1 Then Exit Sub
        strErrMsg = "情報ウィンドウを表示するには この画面を閉じる必要があります。" & vbCrLf & "情報ウィンドウを表示しますか？"
        If MsgBox(strErrMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "情報ウィンドウの表示") = vbNo Then Exit Sub
        If mintRevSw = 1 Then
            strErrMsg = "現在表示されている内容は変更されたものです。" & vbCrLf & "変更を適用しますか？"
            MsgBox(strErrMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "情報ウィンドウの表示")
        End If
        intBuzaiID = sender(sender.Row, 6)
        ZukeiSelectMode(intBuzaiID)
        mintZyouhou = 1
        Close()
    End Sub

    ' Leaving a grid: a pending cell edit is already in the grid (the grid commits an edit when its
    ' editor loses focus), so the callers read the grid right after.
    Private Sub flexHood_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flexHood.LostFocus
    End Sub

    Private Sub flexGril_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flexGril.LostFocus
    End Sub

    Private Sub flexDuct_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flexDuct.LostFocus
    End Sub

    ' The louvre part of a grille (tbl_grille_V LVMainPN of its main part number), "" when it has none.
    Private Function SetLouverHinban(ByVal strHinban As String, ByVal strSW As String) As String
        SetLouverHinban = ""
        gcmdMst.CommandText = "select LVMainPN from tbl_grille_V WHERE MainPN_GR=?"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@MainPN_GR", GetMainPN(strHinban))
        gdbRDMst = gcmdMst.ExecuteReader()
        If gdbRDMst.Read() Then SetLouverHinban = Trim(gdbRDMst(0).ToString)
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
    End Function

End Class
