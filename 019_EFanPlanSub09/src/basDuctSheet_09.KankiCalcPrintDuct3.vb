' Summarises the duct layout held in the flexRA grid for one system row of flexSystem2 by
' appending one row per selected duct to flexDuctSN. The grid is walked from the bottom up, keyed
' on the marker in column 1 (D, R, RT, t), with each block's data at fixed row offsets from its
' marker row. Pass two labels R/RT rows in column 0 and writes a part number found in tblDuctHin
' one row below each marker. A short scan of the lowest t row then picks where pass three starts.
' Pass three copies N- and S-series ducts together with their neighbouring blocks' data, and
' snapshots of both grids are saved to the work folder as .xls files along the way.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid

Partial Module basDuctSheet_09
    ''' <summary>
    ''' strHinban is replaced at once from flexSystem2 row intH, so the caller's value is never
    ''' read; intH selects the system row (columns 1, 7, 8 and 21 are read) and intHcnt only feeds
    ''' the title string built below.
    ''' </summary>
    Public Sub KankiCalcPrintDuct3_09(ByVal strHinban As String, ByVal intH As Short, ByVal intHcnt As Short)
        '*** 流用 2001/04/24（3次白ダクト集計）
        Dim WB As String

        ' Reused later as the row where pass three starts.
        Dim intRowCount As Short
        Dim Row As Short
        Dim Col As Short
        Dim intCol As Short
        Dim c As Short
        Dim i As Short
        Dim intColHani As Short
        Dim intMaxRow As Short
        Dim intRowMin As Short
        Dim intTmp As Short
        Dim intPrevNo As Short
        Dim strMojiretu As String

        Dim intDm As Short
        Dim intDd As Short
        Dim intMaxCols As Short
        Dim intBuRow As Short
        Dim intKeito As Short
        Dim intBuKeito As Short
        Dim flgFind As Short

        Dim strKoushiNo As String
        Dim strKoushiName As String
        Dim strSingo As String
        Dim strKigou As String
        Dim strDuctKind As String

        Dim strSyu As String
        Dim strSyuCode As String
        Dim intSyuCol As Short
        Dim intFindCol As Short

        ' Holds a size read from the grid; pass two multiplies it by 1000 to form the Code used in
        ' the tblDuctHin lookup.
        Dim snnd As Single
        Dim strTitle As String
        Dim strTitleKeito As String
        Dim Syudan As String

        Dim pipeFlg As Integer
        Dim Chr As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        Dim gcnMstHinAutoMode As String = ""
        Dim strModePES As String
        Dim flgPlanULWR As String
        Dim strPlanCol As String
        Dim intRetry As Short
        Dim TitleRA As String
        Dim TpipBui As String
        Dim strTpipRow As String
        Dim flgT As Short

        ' Index of the flexDuctSN row just appended in pass three.
        Dim iRASA As Short
        Dim strFlg As String
        Dim G3char As String
        Dim ColR As Short
        Dim pColR As Short
        Dim strErrMsg As String

        On Error GoTo ErrHandle
        ' With no fixed rows or columns, Item(row, col) addresses raw grid cells from zero, and
        ' every row and column offset below is counted from those raw cells.
        frmMain.flexRA.Rows.Fixed = 0
        frmMain.flexRA.Cols.Fixed = 0

        intMaxRow = frmMain.flexRA.Rows.Count
        intRowCount = frmMain.flexRA.Rows.Count
        intColHani = frmMain.flexRA.Cols.Count
        intMaxCols = intColHani - 3
        intRowMin = 1
        ' intDm starts at 4 so intDm - 3 and intDm - 1 in the pipe check address columns 1 and 3;
        ' it drops to 3 before pass two and keeps addressing the same columns.
        intDm = 4

        '20130823 If文追加
        If intMaxRow = 1 Or SelectRASA = -1 Then
            Exit Sub
        End If

        ' Snapshot of flexRA before pass two rewrites column 0 and the cells below markers; a
        ' stale file is deleted first and a failed save is ignored under On Error Resume Next.
        WB = gIni.strWorkFolder & "\UndoRA01.xls"
        If System.IO.File.Exists(WB) Then System.IO.File.Delete(WB)
        On Error Resume Next
        frmMain.flexRA.SaveExcel(WB, "RA", CType(51, FileFlags))
        ' On Error GoTo 0 clears every handler in the procedure, so ErrHandle covers only the
        ' statements before this point and later run-time errors leave the Sub to the caller.
        On Error GoTo 0
        TitleRA = "RA"
        ' Product number is column 1 of the system row with column 21 appended when non-blank;
        ' this combined value is what goes into flexDuctSN column 1.
        strHinban = Trim(frmMain.flexSystem2.Item(intH, 1))
        If (Trim(frmMain.flexSystem2.Item(intH, 21)) <> "") Then
            strHinban = strHinban & Trim(frmMain.flexSystem2.Item(intH, 21))
        End If
        TpipBui = ""
        strTpipRow = ""

        ' Takes columns 12 and 13 of the first flexBuzai row whose column 2 equals the system
        ' row's column 8; a column-13 value of "0" counts as blank, and with no match both stay
        ' blank.
        For intBuRow = 1 To frmMain.flexBuzai.Rows.Count - 1
            If frmMain.flexBuzai.Item(intBuRow, 2) = frmMain.flexSystem2.Item(intH, 8) Then
                TpipBui = Trim(frmMain.flexBuzai.Item(intBuRow, 12))
                strTpipRow = Trim(frmMain.flexBuzai.Item(intBuRow, 13))
                If strTpipRow = "0" Then
                    strTpipRow = ""
                End If
                Exit For
            End If
        Next intBuRow
        Syudan = ""
        '給気系統制御 rev 2002/1/29
        If SelectRASA = 0 Then '排気
            Syudan = "排気"
        ElseIf SelectRASA = 1 Then '給気
            Syudan = "給気"
        End If
        ' For example product X, exhaust, intHcnt 2 and part B give "X排気2-B".
        strTitleKeito = strHinban & Syudan & CStr(intHcnt) & "-" & TpipBui
        '給気系統制御 end 2002/1/29

        intTmp = 1
        strKoushiNo = ""
        strKoushiName = ""
        strSyu = ""
        strDuctKind = ""
        flgT = 0
        pipeFlg = 0
        strKigou = ""
        ' IsPaipe_9 returning 1 sets i to 9, which enables the check below; i ends as 0, 9 or 91,
        ' and only 91 changes what pass two does.
        pipeFlg = GetKikiFlg_N(strHinban)
        i = 0
        If IsPaipe_9(pipeFlg) = 1 Then
            i = 9
        End If

        If i = 9 Then
            ' Looks at the first row marked R from the top; if the value ten rows below it in
            ' column 3 is zero, i becomes 91, which suppresses the 次ダクト numbering in pass two.
            ' Later R rows are not examined.
            For Row = intRowMin To intMaxRow - 5
                Select Case frmMain.flexRA.Item(Row, intDm - 3)
                    Case "R"
                        snnd = CSngSafty(frmMain.flexRA.Item(Row + 10, intDm - 1))
                        If snnd = 0 Then
                            i = 91
                        End If
                        Exit For
                End Select
            Next
        End If

        ' Rows.Count becomes the last row index so the bottom-up loops start on a real row.
        intMaxRow = intMaxRow - 1
        ' After this the marker column is 1 and the first data column is 3. The check above reads
        ' those same columns.
        intDm = intDm - 1

        '第2パス ダクト名称、追い番手入力、流量計算
        For Row = intMaxRow To intRowMin Step -1
            ' Walking bottom-up means numbering starts at the lowest block; D rows are passed over
            ' here, and blank or other markers jump to label 210, the loop's Next.
            Select Case Trim(frmMain.flexRA.Item(Row, intDm - 2))
                Case "D"
                Case "R", "RT"
                    ' An RT row is labelled 立上がり and sets flgT; the next R row above it steps
                    ' intTmp back by one and so repeats the number below the rise. Example: R
                    ' (1次ダクト), RT, R gives 1次ダクト again for the upper R, and the next R after that
                    ' gets 2次ダクト.
                    If frmMain.flexRA.Item(Row, intDm - 2) = "RT" Then
                        strKoushiNo = "立上がり"
                        frmMain.flexRA.Item(Row, 0) = strKoushiNo
                        flgT = 1
                    Else
                        If flgT = 1 Then
                            intTmp = intTmp - 1
                            flgT = 0
                        End If
                        ' When the number one row below in column 3 exceeds 5000, or i is 91, the
                        ' row gets no label and intTmp is not advanced; column 0 keeps whatever it
                        ' held, and pass three copies that as the section name.
                        If CIntSafty(frmMain.flexRA.Item(Row + 1, intDm)) > 5000 Then
                        Else
                            If i = 91 Then
                            Else
                                strKoushiNo = CStr(intTmp) & "次ダクト"
                                frmMain.flexRA.Item(Row, 0) = strKoushiNo
                                intTmp = intTmp + 1
                            End If
                        End If
                    End If

                    ' The duct type normally sits in column 3; if that is blank, the first
                    ' non-blank cell to its right is used and its column kept in intSyuCol, which
                    ' is then greater than intDm (0 if none is found).
                    strSyu = frmMain.flexRA.Item(Row, intDm)
                    intSyuCol = 0
                    If strSyu = "" Then
                        intFindCol = 0
                        For intFindCol = intDm To intColHani - 1
                            strSyu = frmMain.flexRA.Item(Row, intFindCol)
                            If strSyu <> "" Then
                                intSyuCol = intFindCol
                                Exit For
                            End If
                        Next
                    End If
                    strSyuCode = ""
                    ' Both display names and short codes map to a short code; anything else goes
                    ' through SetCodeFiguretoCode2, DuctSyu_S before DuctSyu, and stays blank if
                    ' neither knows it, which skips the product lookup.
                    Select Case strSyu
                        Case "D0", "断熱(FY)"
                            strSyuCode = "D0"
                        Case "D1", "断熱(VB)"
                            strSyuCode = "D1"
                        Case "N0", "不燃(FY)"
                            strSyuCode = "N0"
                        Case "N1", "不燃(VB)"
                            strSyuCode = "N1"
                        Case "H1", "高断熱"
                            strSyuCode = "H1"
                        Case "F0", "フレキ(FY)"
                            strSyuCode = "F0"
                        Case "F1", "フレキ(VB)"
                            strSyuCode = "F1"
                        Case "S0", "消音(FY)"
                            strSyuCode = "S0"
                        Case "S1", "消音(VB)"
                            strSyuCode = "S1"
                        Case "D2", "抗菌・消臭断熱(VB)"
                            strSyuCode = "D2"
                        Case "D3", "換気保湿(AD)", "換気保湿ダクト(AD)"
                            strSyuCode = "D3"
                        Case "D4", "気調QQ(AD)", "気調QQダクト(AD)"
                            strSyuCode = "D4"
                        Case "N2", "不燃チューブ・径小タイプ(VB)", "高断熱消音(AD)"
                            strSyuCode = "N2"
                        Case "N3", "消音断熱(AD)", "消音断熱ダクト(AD)"
                            strSyuCode = "N3"
                        Case "N4", "高断熱耐湿(AD)", "高断熱耐湿ダクト(AD)"
                            strSyuCode = "N4"
                        Case "F2", "非断熱換気(AD)", "非断熱換気ダクト(AD)"
                            strSyuCode = "F2"
                        Case "F3", "アルミラミネート(AD)", "アルミラミネートダクト(AD)"
                            strSyuCode = "F3"
                        Case Else
                            strSyuCode = SetCodeFiguretoCode2("DuctSyu_S", strSyu)
                            If strSyuCode = "" Then
                                strSyuCode = SetCodeFiguretoCode2("DuctSyu", strSyu)
                            End If
                    End Select

                    ' Size is read five rows below the marker, in whichever column supplied the
                    ' duct type.
                    snnd = CSngSafty(frmMain.flexRA.Item(Row + 5, intDm))
                    If intSyuCol > intDm Then
                        snnd = CSngSafty(frmMain.flexRA.Item(Row + 5, intSyuCol))
                    End If
                    flgPlanULWR = ""
                    strModePES = ""
                    strPlanCol = ""
                    intRetry = 0
                    ' DuctFlg of group 1 in the PES database names the default tblDuctHin column
                    ' to filter on; only the first row returned is used, and no rows leaves it
                    ' blank.
                    gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
                    gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate  WHERE GroupNo=1 ORDER BY GroupNo"
                    gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader

                    If Not gdbRDMstHinAuto.HasRows Then
                    Else
                        Do While gdbRDMstHinAuto.Read
                            strModePES = gdbRDMstHinAuto.Item("DuctFlg").ToString
                            Exit Do
                        Loop
                    End If

                    ' The reader is closed before the shared command object runs its next query.
                    gdbRDMstHinAuto.Close()

                    ' For another plan group its own DuctFlg comes from the SP database; a blank
                    ' result falls back to the group-1 value.
                    If L_W.PlanGroupNo = 1 Then
                        flgPlanULWR = strModePES
                    Else
                        gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
                        gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate  WHERE GroupNo=" & L_W.PlanGroupNo & " ORDER BY GroupNo"
                        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
                        If Not gdbRDMstHinAuto.HasRows Then
                        Else
                            Do While gdbRDMstHinAuto.Read
                                flgPlanULWR = gdbRDMstHinAuto.Item("DuctFlg").ToString
                                Exit Do
                            Loop
                        End If
                        gdbRDMstHinAuto.Close()
                    End If

                    strPlanCol = flgPlanULWR
                    If strPlanCol = "" Then strPlanCol = strModePES
                    intRetry = 0
                    If strSyuCode <> "" Then
Tuika01:
                        ' Matches by type code, Code = size × 1000 (a size of 0.1 gives Code 100)
                        ' and a 1 in the plan column, taking the first row by Dlen then ID;
                        ' strPlanCol is placed in the SQL text as a column name, so it has to name
                        ' a real column of tblDuctHin.
                        gcmdMst.CommandText = "select * from tblDuctHin WHERE Syu=?" & " AND Code=" & snnd * 1000 & " AND " & strPlanCol & "=1 ORDER BY Dlen,ID"
                        gcmdMst.Parameters.Clear()
                        gcmdMst.Parameters.AddWithValue("@Syu", strSyuCode)
                        gdbRDMst = gcmdMst.ExecuteReader
                        gcmdMst.Parameters.Clear()
                        ' With no match for a plan group other than 1, the query is retried once
                        ' (intRetry) against the group-1 column; for group 1, or after a second
                        ' miss, no product is taken.
                        If Not gdbRDMst.HasRows Then
                            If L_W.PlanGroupNo <> 1 Then
                                If intRetry = 0 Then
                                    strPlanCol = strModePES
                                    gdbRDMst.Close()
                                    intRetry = 1
                                    GoTo Tuika01
                                Else

                                End If
                            Else
                            End If
                        Else
                            Do While gdbRDMst.Read
                                strSyu = gdbRDMst.Item("Hinban").ToString
                                Exit Do
                            Loop
                        End If
                        gdbRDMst.Close()
                    End If
                    ' Writes the found Hinban, or the unchanged duct type text when nothing
                    ' matched, one row below the marker in column 1.
                    frmMain.flexRA.Item(Row + 1, 1) = strSyu
                Case ""
                    GoTo 210
                Case Else
                    GoTo 210
            End Select
210:
        Next Row

        ' Second snapshot, taken after pass two has filled the labels and part numbers.
        WB = gIni.strWorkFolder & "\UndoRA02.xls"
        If System.IO.File.Exists(WB) Then System.IO.File.Delete(WB)
        On Error Resume Next
        frmMain.flexRA.SaveExcel(WB, "RA", CType(51, FileFlags))
        On Error GoTo 0

        '常圧ダクトシートへコピー 系統が同じで、かつＤでない行のみ
        '常圧ダクト用最終POS.= KoushiName取得

        intRowCount = intMaxRow        '初期化

        ' System number of this row, compared with flexBuzai column 1 to decide where pass three
        ' starts.
        intKeito = CShort(frmMain.flexSystem2.Item(intH, 7))

        intCol = 0
        c = 0
        intBuKeito = 0
        flgFind = 0

        ' Finds the lowest row marked t and reads the part number one row below it in column 3; if
        ' flexBuzai lists that part (column 2, whole-cell match) under another system, pass three
        ' starts at that t row instead of the bottom. The scan stops after this first t row and
        ' its inner loop reads only column 3.
        For Row = intRowCount To intRowMin Step -1
            Select Case Trim(frmMain.flexRA.Item(Row, intDm - 2))
                Case "t"
                    For intCol = intDm To frmMain.flexRA.Cols.Count - 1
                        c = frmMain.flexRA.Item(Row + 1, intCol)
                        intBuRow = frmMain.flexBuzai.FindRow(CStr(c), 1, 2, False, True, False)
                        If intBuRow <> -1 Then
                            intBuKeito = frmMain.flexBuzai.Item(intBuRow, 1)
                            If intKeito <> intBuKeito Then
                                intRowCount = Row
                            ElseIf intKeito = intBuKeito Then
                            End If
                        End If
                        flgFind = 1
                        Exit For
                    Next
            End Select
            If flgFind = 1 Then
                Exit For
            End If
        Next


        ' Pass three also walks bottom-up; a D row sets intDd so the next R or RT row above it
        ' reads the blocks below with 2 extra rows of offset.
        Col = 0
        intDd = 0
        For Row = intRowCount To intRowMin Step -1
            Select Case Trim(frmMain.flexRA.Item(Row, intDm - 2))
                Case "D"
                    intDd = 1
                Case "R", "RT"
                    ' The column-0 label from pass two is the section name; strSingo is the marker
                    ' of the block 15 (or 17 after a D) rows below and strTitle that of the block
                    ' 13 rows above, both from column 1.
                    strKoushiNo = ""
                    strKoushiNo = CStr(frmMain.flexRA.Item(Row, 0))   '2001/04/22
                    strSingo = ""
                    strTitle = ""
                    If intDd = 1 Then
                        strSingo = CStr(frmMain.flexRA.Item(Row + 15 + 2, 1))
                        strTitle = CStr(frmMain.flexRA.Item(Row - 13, 1))
                    Else
                        strSingo = CStr(frmMain.flexRA.Item(Row + 15, 1))
                        strTitle = CStr(frmMain.flexRA.Item(Row - 13, 1))
                    End If
                    intPrevNo = 0
                    ' Each column from 3 on is one duct; intPrevNo restarts at 0 for each row so
                    ' adjacent columns sharing a number below the marker give a single output row.
                    For Col = intDm To frmMain.flexRA.Cols.Count - 1
                        strSyu = frmMain.flexRA.Item(Row, Col)
                        ' Only N- and S-series codes are kept: the fixed names map directly, and a
                        ' looked-up code survives only if it is in the N0–N50 or S0–S30 lists
                        ' below; anything else leaves strMojiretu blank and the column is skipped.
                        strMojiretu = ""
                        '201226011
                        Select Case strSyu
                            Case "N0", "不燃(FY)"
                                strMojiretu = "N0"
                            Case "N1", "不燃(VB)"
                                strMojiretu = "N1"
                            Case "S0", "消音(FY)"
                                strMojiretu = "S0"
                            Case "S1", "消音(VB)"
                                strMojiretu = "S1"
                            Case "N2", "不燃チューブ・径小タイプ(VB)", "高断熱消音(AD)"
                                strMojiretu = "N2"
                            Case "N3", "消音断熱(AD)", "消音断熱ダクト(AD)"
                                strMojiretu = "N3"
                            Case "N4", "高断熱耐湿(AD)", "高断熱耐湿ダクト(AD)"
                                strMojiretu = "N4"
                            Case Else
                                strMojiretu = SetCodeFiguretoCode2("DuctSyu_S", strSyu)
                                If strMojiretu = "" Then
                                    strMojiretu = SetCodeFiguretoCode2("DuctSyu", strSyu)
                                End If

                                Select Case strMojiretu
                                    Case "N5", "N6", "N7", "N8", "N9", "N10", "N11", "N12", "N13", "N14", "N15"
                                    Case "N0", "N1", "S0", "S1", "N2", "N3", "N4"
                                    Case "S2", "S3", "S4", "S5", "S6", "S7", "S8", "S9", "S10", "S11", "S12", "S13", "S14", "S15"
                                    Case "N16", "N17", "N18", "N19", "N20", "N21", "N22", "N23", "N24", "N25", "N26", "N27", "N28", "N29", "N30"
                                    Case "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", "N39", "N40", "N41", "N42", "N43", "N44", "N45", "N46", "N47", "N48", "N49", "N50"
                                    Case "S16", "S17", "S18", "S19", "S20", "S21", "S22", "S23", "S24", "S25", "S26", "S27", "S28", "S29", "S30"
                                    Case Else
                                        strMojiretu = ""
                                End Select
                                Exit Select
                        End Select

                        If strMojiretu = "" Then
                            GoTo NextCol
                        End If

                        ' A column whose number below the marker equals the last kept column's
                        ' number is treated as the same duct and skipped.
                        If frmMain.flexRA.Item(Row + 1, Col) = intPrevNo Then
                            GoTo NextCol
                        End If

                        ' Appends a row to flexDuctSN; columns 0 to 4 carry system number,
                        ' product, SelectRASA, section name and duct number.
                        With frmMain.flexDuctSN.Rows
                            .Count += 1
                        End With

                        iRASA = frmMain.flexDuctSN.Rows.Count - 1
                        strFlg = ""
                        G3char = ""
                        pColR = 0
                        ColR = 0

                        frmMain.flexDuctSN.Item(iRASA, 0) = Trim(frmMain.flexSystem2.Item(intH, 7))
                        frmMain.flexDuctSN.Item(iRASA, 1) = strHinban
                        frmMain.flexDuctSN.Item(iRASA, 2) = SelectRASA
                        frmMain.flexDuctSN.Item(iRASA, 3) = strKoushiNo
                        frmMain.flexDuctSN.Item(iRASA, 4) = frmMain.flexRA.Item(Row + 1, Col)

                        ' After a D row the lower neighbour's data sits 2 rows further down (name
                        ' Row + 17, value Row + 18, flag Row + 19), while the upper neighbour
                        ' stays at name Row - 13, value Row - 12 and flag Row - 11.
                        If intDd = 1 Then
                            frmMain.flexDuctSN.Item(iRASA, 5) = frmMain.flexRA.Item(Row + 15 + 1 + 2, Col)
                            frmMain.flexDuctSN.Item(iRASA, 6) = frmMain.flexRA.Item(Row - 13 + 1, Col)

                            strFlg = frmMain.flexRA.Item(Row + 15 + 2 + 2, Col)
                            G3char = frmMain.flexRA.Item(Row - 13 + 2, Col)
                            frmMain.flexDuctSN.Item(iRASA, 7) = strFlg
                            frmMain.flexDuctSN.Item(iRASA, 8) = G3char
                            frmMain.flexDuctSN.Item(iRASA, 9) = frmMain.flexRA.Item(Row + 15 + 2, 0)
                            frmMain.flexDuctSN.Item(iRASA, 10) = frmMain.flexRA.Item(Row - 13, 0)

                            Debug.Print(frmMain.flexRA.Item(Row + 15 + 1 + 2, Col))
                            Debug.Print(frmMain.flexRA.Item(Row - 13 + 1, Col))

                            Debug.Print(frmMain.flexRA.Item(Row + 15 + 2, 0))
                            Debug.Print(frmMain.flexRA.Item(Row - 13, 0))

                            '露出で自動Dを入れる制御 rev 2002/1/29
                            If strFlg = "" And strSingo = "D" Then
                                ' A blank lower flag under a D marker takes its value from column
                                ' 3 instead and the flag becomes D.
                                frmMain.flexDuctSN.Item(iRASA, 5) = frmMain.flexRA.Item(Row + 15 + 1 + 2, intDm)
                                strFlg = "D"
                                frmMain.flexDuctSN.Item(iRASA, 7) = strFlg
                            ElseIf strFlg = "" Then
                                ' Searches down from Row + 15 for the first marked row whose flag
                                ' (marker + 2) in this column is non-blank and records its value
                                ' (marker + 1) and name; if none is found the blanks stay.
                                For ColR = Row + 15 To intMaxRow
                                    If Trim(frmMain.flexRA.Item(ColR, intDm - 2)) <> "" Then
                                        strFlg = frmMain.flexRA.Item(ColR + 2, Col)
                                        If strFlg <> "" Then
                                            frmMain.flexDuctSN.Item(iRASA, 5) = frmMain.flexRA.Item(ColR + 1, Col)
                                            frmMain.flexDuctSN.Item(iRASA, 7) = strFlg
                                            frmMain.flexDuctSN.Item(iRASA, 9) = frmMain.flexRA.Item(ColR, 0)
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                            If G3char = "" And strTitle = "D" Then
                                ' The upper side mirrors this: a D title takes column 3's value
                                ' with flag D, otherwise the search runs upward from Row - 13 to
                                ' the first row.
                                frmMain.flexDuctSN.Item(iRASA, 6) = frmMain.flexRA.Item(Row - 13 + 1, intDm)
                                G3char = "D"
                                frmMain.flexDuctSN.Item(iRASA, 8) = G3char
                            ElseIf G3char = "" Then
                                For ColR = Row - 13 To intRowMin Step -1
                                    If Trim(frmMain.flexRA.Item(ColR, intDm - 2)) <> "" Then
                                        G3char = frmMain.flexRA.Item(ColR + 2, Col)
                                        If G3char <> "" Then
                                            frmMain.flexDuctSN.Item(iRASA, 6) = frmMain.flexRA.Item(ColR + 1, Col)
                                            frmMain.flexDuctSN.Item(iRASA, 8) = G3char
                                            frmMain.flexDuctSN.Item(iRASA, 10) = frmMain.flexRA.Item(ColR, 0)
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                        Else
                            ' Without a D row the lower neighbour is read at Row + 15 (name), + 16
                            ' (value) and + 17 (flag), the upper one at Row - 13, - 12 and - 11.
                            frmMain.flexDuctSN.Item(iRASA, 5) = frmMain.flexRA.Item(Row + 15 + 1, Col)
                            frmMain.flexDuctSN.Item(iRASA, 6) = frmMain.flexRA.Item(Row - 13 + 1, Col)
                            strFlg = frmMain.flexRA.Item(Row + 15 + 2, Col)
                            G3char = frmMain.flexRA.Item(Row - 13 + 2, Col)
                            frmMain.flexDuctSN.Item(iRASA, 7) = strFlg
                            frmMain.flexDuctSN.Item(iRASA, 8) = G3char
                            frmMain.flexDuctSN.Item(iRASA, 9) = frmMain.flexRA.Item(Row + 15, 0)
                            frmMain.flexDuctSN.Item(iRASA, 10) = frmMain.flexRA.Item(Row - 13, 0)

                            ' Same fallbacks as the D branch, with the lower offsets 2 rows
                            ' smaller.
                            If strFlg = "" And strSingo = "D" Then
                                frmMain.flexDuctSN.Item(iRASA, 5) = frmMain.flexRA.Item(Row + 15 + 1, intDm)
                                strFlg = "D"
                                frmMain.flexDuctSN.Item(iRASA, 7) = strFlg
                            ElseIf strFlg = "" Then
                                For ColR = Row + 15 To intMaxRow
                                    If Trim(frmMain.flexRA.Item(ColR, intDm - 2)) <> "" Then
                                        strFlg = frmMain.flexRA.Item(ColR + 2, Col)
                                        If strFlg <> "" Then
                                            frmMain.flexDuctSN.Item(iRASA, 5) = frmMain.flexRA.Item(ColR + 1, Col)
                                            frmMain.flexDuctSN.Item(iRASA, 7) = strFlg
                                            frmMain.flexDuctSN.Item(iRASA, 9) = frmMain.flexRA.Item(ColR, 0)
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If

                            If G3char = "" And strTitle = "D" Then
                                frmMain.flexDuctSN.Item(iRASA, 6) = frmMain.flexRA.Item(Row - 13 + 1, intDm)
                                G3char = "D"
                                frmMain.flexDuctSN.Item(iRASA, 8) = G3char
                            ElseIf G3char = "" Then
                                For ColR = Row - 13 To intRowMin Step -1
                                    If Trim(frmMain.flexRA.Item(ColR, intDm - 2)) <> "" Then
                                        G3char = frmMain.flexRA.Item(ColR + 2, Col)
                                        If G3char <> "" Then
                                            frmMain.flexDuctSN.Item(iRASA, 6) = frmMain.flexRA.Item(ColR + 1, Col)
                                            frmMain.flexDuctSN.Item(iRASA, 8) = G3char
                                            frmMain.flexDuctSN.Item(iRASA, 10) = frmMain.flexRA.Item(ColR, 0)
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                        End If

                        ' Column 11 gets the N/S code, 12 the size five rows below the marker and
                        ' 13 the value ten rows below, both from this duct's column.
                        frmMain.flexDuctSN.Item(iRASA, 11) = strMojiretu
                        frmMain.flexDuctSN.Item(iRASA, 12) = frmMain.flexRA.Item(Row + 5, Col)
                        frmMain.flexDuctSN.Item(iRASA, 13) = frmMain.flexRA.Item(Row + 10, Col)

                        ' Columns 14 and 15 end blank whatever the flag value.
                        If strFlg = "H" Or strFlg = "A" Or strFlg = "G" Or strFlg = "h" Then
                            frmMain.flexDuctSN.Item(iRASA, 14) = ""
                            frmMain.flexDuctSN.Item(iRASA, 15) = ""
                        Else
                            frmMain.flexDuctSN.Item(iRASA, 14) = ""
                            frmMain.flexDuctSN.Item(iRASA, 15) = ""
                        End If
                        ' Remembers this duct's number for the duplicate test on the next column.
                        intPrevNo = frmMain.flexRA.Item(Row + 1, Col)

                        ' The flexDuctSN snapshot is rewritten after every appended row, so the
                        ' file holds the latest state; save errors are ignored.
                        WB = gIni.strWorkFolder & "\UndoDuW.xls"
                        If System.IO.File.Exists(WB) Then System.IO.File.Delete(WB)
                        On Error Resume Next
                        frmMain.flexDuctSN.SaveExcel(WB, "RA", CType(51, FileFlags))
                        On Error GoTo 0
NextCol:
                    Next

                    ' Clears the D offset so it applies only to the first R or RT row above the D
                    ' row.
                    intDd = 0

                Case ""
                    GoTo nextRow
                Case Else
                    GoTo nextRow
            End Select
nextRow:
        Next Row

        Exit Sub
ErrHandle:
        ' Shows the error number and text; Resume Next then continues with the statement after the
        ' failing one.
        strErrMsg = ""
        strErrMsg = "KankiCalcPrintDuct3_09 ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strErrMsg, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error GoTo 0
        Resume Next
    End Sub

End Module
