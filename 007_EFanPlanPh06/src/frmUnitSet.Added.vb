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
                        flexGril.Item(r, 13) = .Item(i, BuzaiIndex.AreaNo)
                    Case "R"
                        flexDuct.Rows.Add()
                        r = flexDuct.Rows.Count - 1
                        flexDuct.Item(r, 0) = r
                        flexDuct.Item(r, DuctIndex.Dsize) = .Item(i, BuzaiIndex.Dsize)
                        flexDuct.Item(r, 2) = .Item(i, BuzaiIndex.Hinban)
                        flexDuct.Item(r, DuctIndex.ZumenID) = .Item(i, BuzaiIndex.Floor)
                        flexDuct.Item(r, DuctIndex.BuzaiID) = .Item(i, BuzaiIndex.BuzaiID)
                        flexDuct.Item(r, 5) = 0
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
        ' 局所, 循環, 空調 and PAC units (UpdateUnitData: "cboKobetu.Enabled").
        strKigou = Me.Tag
        Me.Tag = "SetBuzaiDisp"
        MintKobetu = CIntSafty(CStr(frmMain.flexSystem.Item(intSysRow, HontaiIndex.Kobetu) & ""))
        mintAreaNo = CIntSafty(CStr(frmMain.flexSystem.Item(intSysRow, HontaiIndex.AreaNo) & ""))
        mintApplyKbn = CIntSafty(CStr(frmMain.flexSystem.Item(intSysRow, HontaiIndex.ApplyKbn) & ""))
        cboKobetu.SelectedIndex = IIf(MintKobetu = 1, 0, IIf(mintAreaNo >= 1 And mintAreaNo < cboKobetu.Items.Count, mintAreaNo, -1))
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
        Select Case Trim(CStr(frmMain.flexSystem.Item(intSysRow, HontaiIndex.Syu) & ""))
            Case "局所", "循環", "空調", "PAC"
                cboKobetu.Enabled = False
            Case Else
                cboKobetu.Enabled = True
        End Select
        cboRoom.Enabled = True
        cboFloor.Enabled = True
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
