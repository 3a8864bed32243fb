' Fills the print screen from the database and writes the screen's choices back.
' ProcessPageInPrint reads the OutChkTbl string into the chkSyu boxes, ticks one chkZumenA box per
' drawing, and then builds the room grids. UpdateOutChkTbl turns the same boxes back into that
' string, and cmdSave_Click calls it before the save dialog. ReadKikiData adds up the devices per
' part number in flexKiki. All queries share gcmd and gdbRD, so each reader is closed before the
' command is reused.
Option Strict Off
Option Explicit On

''' <summary>
''' 帳票印刷画面: the members the other frmMain files call (ProcessPageInPrint, UpdateOutChkTbl,
''' ReadKikiData) and the handlers of chkEst, chkKyokuPrn, cmdDuctHin and cmdSave.
''' </summary>
Partial Public Class frmMain

    Private mstrMsg As String

    '********************************************************************************
    '印刷画面の表示 (intPage: 1/7/11/13, see frmMain_Activated)
    '	物件表示と出力指定(tblMituSitei.OutChkTbl)を画面へ
    '********************************************************************************
    Function ProcessPageInPrint(ByVal intPage As Short) As Boolean
        Dim strOutChk As String
        Dim i As Short

        ' The result becomes True only when every step, ending with ReadRoomList, finishes without
        ' throwing.
        ProcessPageInPrint = False
        lblKanriNo.Text = Trim(L_W.KanriNo)
        lblKenmei.Text = Trim(L_W.Kenmei)

        strOutChk = ""
        gcmd.CommandText = "SELECT * FROM tblMituSitei"
        gdbRD = gcmd.ExecuteReader
        ' Only the first row is read. With no row, strOutChk stays empty and no chkSyu box is
        ' changed.
        If gdbRD.Read() Then strOutChk = Trim(gdbRD.Item("OutChkTbl").ToString)
        gdbRD.Close()

        ' One character per chkSyu_0..9: "1" checked, anything else unchecked.
        For i = 0 To 9
            ' The length check leaves boxes past the end of the string as they were. For example,
            ' "101" checks chkSyu 0 and 2, unchecks 1, and leaves 3 to 9 untouched.
            If Len(strOutChk) > i Then
                chkSyu(i).CheckState = IIf(Mid(strOutChk, i + 1, 1) = "1", CheckState.Checked, CheckState.Unchecked)
            End If
        Next i

        ' The plan outputs take the project's drawings (図面1..ZumenCnt); frmChkZumen narrows them.
        For i = 0 To 3
            ' For example, ZumenCnt 2 checks boxes 0 and 1 and unchecks 2 and 3. A count of 0
            ' unchecks all four.
            chkZumenA(i).Checked = (i < L_W.ZumenCnt)
        Next i

        ' 客先用プラン図を作成しない (tblPhase.mcintPhaseEdit2 9, as 008 and cmdPlanDel_Click leave it): its outputs stay off.
        If gtblPhaseFlg(PhaseCode.mcintPhaseEdit2) = 9 Then
            cmdPrint(3).Enabled = False
            cmdPreview(3).Enabled = False
            cmdJpeg(1).Enabled = False
            chkSyu_3.Enabled = False
            chkSyu_3.Checked = False
            cmdPlanDel.Enabled = False
        End If

        ' 部屋設定一覧表 (PrintRoomList): the rooms and the area sheets of each 共用 area, as 005 keeps them.
        Call ReadRoomList()
        ProcessPageInPrint = True
    End Function

    '********************************************************************************
    '部屋設定一覧表の部屋 (flexRoom) と区画の計算書 (flexAreaCalcArea) を tblRoom から作る
    '	(007/018 と同じ手順)。005 の一覧表 (RoomList_Print) は 005 の部屋グリッドの列を読む:
    '	ReadRoomData の列 (flexRoomTextMatrixIndex) の一つ右なので、計算の後に先頭へ 1 列足す。
    '********************************************************************************
    Sub ReadRoomList()
        Dim j As Short

        Call SetMathMethod()
        flexRoom.Cols.Count = 31
        Call ReadRoomData(flexRoom, 0)
        ' The seven calculation grids are put into the array so that the loop below can size each
        ' one by index.
        flexAreaCalcArea(0) = flexAreaCalc
        flexAreaCalcArea(1) = flexAreaCalc_1
        flexAreaCalcArea(2) = flexAreaCalc_2
        flexAreaCalcArea(3) = flexAreaCalc_3
        flexAreaCalcArea(4) = flexAreaCalc_4
        flexAreaCalcArea(5) = flexAreaCalc_5
        flexAreaCalcArea(6) = flexAreaCalc_6
        For j = 0 To 6
            With flexAreaCalcArea(j)
                ' Each grid gets one fixed header row and one fixed header column, which leaves 11
                ' × 10 editable cells. The size is set before CalcFloor fills the grids.
                .Rows.Count = 12
                .Cols.Count = 11
                .Rows.Fixed = 1
                .Cols.Fixed = 1
            End With
        Next j
        Call CalcFloor()
        ' If this column were inserted before CalcFloor, the calculation would read every room
        ' column one place to the right of where it expects it.
        flexRoom.Cols.Insert(0)
    End Sub

    '********************************************************************************
    '出力指定(chkSyu_0..9)を tblMituSitei.OutChkTbl へ保存
    '********************************************************************************
    Sub UpdateOutChkTbl()
        Dim strOutChk As String = ""
        Dim i As Short
        Dim bln As Boolean

        ' Without an open connection the method returns quietly and nothing is saved.
        If gcnDatabase Is Nothing OrElse gcnDatabase.State <> ConnectionState.Open Then Exit Sub
        For i = 0 To 9
            ' The string is always ten characters of "0" or "1", one for each position that
            ' ProcessPageInPrint reads.
            strOutChk = strOutChk & IIf(chkSyu(i).CheckState = CheckState.Checked, "1", "0")
        Next i

        gcmd.CommandText = "SELECT * FROM tblMituSitei"
        gdbRD = gcmd.ExecuteReader
        ' Whether a row exists decides between UPDATE and INSERT. The UPDATE has no WHERE clause,
        ' so it changes every row.
        bln = gdbRD.HasRows
        gdbRD.Close()
        ' OLE DB binds "?" markers by position, so leftover parameters on the shared gcmd would
        ' bind in place of strOutChk.
        gcmd.Parameters.Clear()
        If bln Then
            gcmd.CommandText = "UPDATE tblMituSitei SET OutChkTbl = ?"
        Else
            gcmd.CommandText = "INSERT INTO tblMituSitei (OutChkTbl) VALUES (?)"
        End If
        gcmd.Parameters.AddWithValue("OutChkTbl", strOutChk)
        gcmd.ExecuteNonQuery()
        gcmd.Parameters.Clear()
    End Sub

    '********************************************************************************
    '機器一覧 (flexKiki) を tblHinban / tblHinbanK (一台一行、名は KikiName) から作る: 品番ごとの台数と単価
    '	VB品番は VIKbn 1 (２枚目のシート)
    '********************************************************************************
    Sub ReadKikiData()
        Dim r As Integer
        Dim strHinban As String

        With flexKiki
            .Rows.Count = 1
            ' The column count is raised only as far as needed for the Tani index to be valid. A
            ' wider grid is left as it is.
            If .Cols.Count <= KikiIndex.Tani Then .Cols.Count = KikiIndex.Tani + 1
            ' tblHinban has a Daisu column. tblHinbanK has one row per unit, so the query supplies
            ' a Daisu of 1 and adding up the rows gives the count.
            If L_W.PlanNo < 50 Then
                gcmd.CommandText = "SELECT Hinban, HinName, KikiType, Tanka, Daisu FROM tblHinban ORDER BY Hinban"
            Else
                gcmd.CommandText = "SELECT Hinban, KikiName AS HinName, KikiType, Tanka, 1 AS Daisu FROM tblHinbanK ORDER BY Hinban"
            End If
            gdbRD = gcmd.ExecuteReader
            Do While gdbRD.Read()
                strHinban = Trim(gdbRD.Item("Hinban").ToString)
                If strHinban <> "" Then
                    ' The search for the part number starts at row 1 in the KikiSymbol column,
                    ' ignores case and needs a full match. A result below 1 means no row exists
                    ' yet.
                    r = .FindRow(strHinban, 1, KikiIndex.KikiSymbol, False, True, False)
                    If r < 1 Then
                        .Rows.Count = .Rows.Count + 1
                        r = .Rows.Count - 1
                        .Item(r, KikiIndex.KikiSymbol) = strHinban
                        .Item(r, KikiIndex.KikiName) = Trim(gdbRD.Item("HinName").ToString)
                        .Item(r, KikiIndex.Tani) = "台"
                        .Item(r, KikiIndex.Tanka) = CLngSafty(gdbRD.Item("Tanka").ToString)
                        .Item(r, KikiIndex.MaxSyo) = CIntSafty(gdbRD.Item("KikiType").ToString)
                        ' A part number starting with "VB", in any case, gets VIKbn 1.
                        .Item(r, KikiIndex.VIKbn) = IIf(UCase(Mid(strHinban, 1, 2)) = "VB", 1, 0)
                        .Item(r, KikiIndex.Honsuu) = 0
                    End If
                    ' Name, price and type come from the first row for each part number. Only the
                    ' count builds up: three tblHinbanK rows give 0 + 1 + 1 + 1 = 3.
                    .Item(r, KikiIndex.Honsuu) = CIntSafty(.Item(r, KikiIndex.Honsuu)) + CIntSafty(gdbRD.Item("Daisu").ToString)
                End If
            Loop
            gdbRD.Close()
        End With
    End Sub

    '旧価格で印字
    Private Sub chkEst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEst.Click
        ' The checkbox state is stored in L_W as a 1/0 flag.
        L_W.PriceSw = IIf(chkEst.CheckState = CheckState.Checked, 1, 0)
    End Sub

    '局所PQ計算書も印刷
    Private Sub chkKyokuPrn_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkKyokuPrn.CheckStateChanged
        L_W.Kyoku_PQ = IIf(chkKyokuPrn.CheckState = CheckState.Checked, 1, 0)
    End Sub

    '品番取得＆ダクト品番設定
    Private Sub cmdDuctHin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDuctHin.Click
        Cursor = Cursors.WaitCursor
        Call ProcessPageInCalcDuct()
        Cursor = Cursors.Default
    End Sub

    '保存
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim strKanriNo As String

        ' The output choices are saved before the dialog opens, so they are kept even if the save
        ' is cancelled.
        Call UpdateOutChkTbl()
        strKanriNo = Trim(L_W.KanriNo)
        ' A result of 2 is DialogResult.Cancel. The page is shown again only when the dialog was
        ' not cancelled and the management number changed.
        If frmSave.ShowDialog() <> 2 Then
            If strKanriNo <> Trim(L_W.KanriNo) Then Call DisplayPage()
        End If
        frmSave.Dispose()
    End Sub
End Class
