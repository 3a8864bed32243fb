' Computes air flow and pressure loss along the duct paths laid out in the frmMain.flexRA grid,
' writes the per-cell results back into that grid, and returns the largest column total through
' sngP1 and the lblP1 label. It first works out terminal flows from the selected flexSystem2 row,
' tblPointD, tblBuzaiD and tblBathToiletQ. It then picks one of three walking schemes from a
' flexSystem2 column. The grid is read as stacked row blocks: a row with a kind in column 1 is
' followed by rows, at fixed offsets, for group number, part code, flow, length, size,
' coefficients and loss. A row labelled D splits the grid into an upper and a lower section, and
' the loss rows met during the walk are summed per column into subtotals and totals. The module
' fields mintBR1Col and mintBR2Col and the globals gsngPr1Max and gintDuctCalc_ColPos are written
' here for other code to read.
Option Strict Off
Option Explicit On

Partial Module basPqPrintSpline
    ''' <summary>
    ''' intMode = -1 writes raw numbers into the grid and skips most subtotal and total cells; any
    ''' other value writes strings formatted "0.##" and fills those cells. intRASA = 0 selects
    ''' flexSystem2 column 22 for the layout and turns on the WC and BR flow lookups; a nonzero
    ''' value uses column 23 and leaves sngWC_Q at 0. sngQ0 is the main flow to be shared between
    ''' terminals, strHinban keys the table lookups, and sngP1 receives the largest per-column
    ''' total.
    ''' </summary>
    Public Sub CalcDuct(ByRef intMode As Short, ByRef strHinban As String, ByRef intRASA As Short, ByVal sngQ0 As Single, ByRef sngP1 As Single)
        Dim intHontaiKen, intHontaiP As Short
        Dim sngPuPA, sngPuL, sngPuPB, sngAC As Single
        Dim intIdx, intBR_Flg, intHontaiColNo, BR_Cnt, intTmpColNo, intWCIdx As Short
        Dim intBR1Q_Cnt, intBR1_Flg, intBR2_Flg, intColA, intData, intCol, intColEnd, intColStart As Short
        Dim intRSBS, intWCDev, intEndRow, intBuzaiID, intCntU As Short
        Dim intKIKI_TYPE As Integer
        Dim intMaxCol, intCntD, intTopRow, intRow, intWind_Flg, intWC_DEVQ_Flg, intWC_Count, intCount0, intKitchenB As Short
        Dim sngSize, sngKeisu, sngPs, sngPv, sngPvWork As Single
        Dim sngRowU(), sngRowD() As Single
        Dim sngQ, sngL, sngFusoku_Wind As Single
        Dim sngWorkP1(), sngWorkP1a() As Single
        Dim sngP1Max As Single
        Dim sngWorkP1Du() As Single
        Dim sngP1aMax, sngSize_o, sngTotalL, sngP1Bu, sngQ2_Q, sngP1_KeisanBase, sngWC_Q As Single
        Dim strHontaiKigou, strKigou, strKiki As String
        Dim sngQ1xx, sngQ2Max As Single
        Dim intDevNo As Short
        Dim intBRCol() As Short
        Dim intInnerCount, intEndRowD, intRowNo, intRowS, intRowD, intDir, intWCCnt As Short
        Dim intWCCol() As Short
        Dim sngP1a0 As Single
        Dim intBRCnt, intKen_PU As Short
        Dim strKeyS As String
        Dim intRowK, intSRow, intRowSearch, intStartColNo, intColK, intStartCol1, intStartCol2, intRowSearch2 As Short
        Dim strBuzai As String
        Dim sngWL_H, sngWL_W As Single
        Dim intColSum As Short
        Dim sngQSum As Single
        Dim intRowH, intRowP As Short
        Dim intBRCol_SA() As Short
        Dim intInnerCount_SA, intColS, intColE, intEndRowSA, intRowEnd, intRowStart, intSRowSA, intRowSearch3, intDirSA, intWCCnt_SA As Short
        Dim intWCCol_SA() As Short
        Dim sngQWork As Single
        Dim sngTanmatuQ() As Single
        Dim strBuzaiUp As String
        Dim intBRCntSA, intColSum2 As Short
        Dim sngCalcWork As Single
        Dim intHontaiCd, intHontaiPos As Short
        Dim sngTanmatuQ_o() As Single
        Dim strBuzaiSA As String
        Dim intNowNo, intPreNo, intStartColNoSA, intColK2, intStartCol1SA, intStartCol2SA As Short
        Dim sngQTotal, sngWL_H2, sngWL_W2 As Single
        Dim intRowH2, intStartColNo3, intColK3, intStartCol1_3, intStartCol2_3, intDevCnt, intColK4, intFindRow, intBuzaiRow As Short

        ' sngRowU and sngRowD collect, for the upper and lower sections, the grid rows whose loss
        ' cells are summed after the walk; in Case 3 they hold the loss values themselves. Each
        ' holds gintTanmatuMax + 1 entries, indexed by the running counters intCntU and intCntD.
        ReDim sngRowU(basSetDuctSheet.gintTanmatuMax)
        ReDim sngRowD(basSetDuctSheet.gintTanmatuMax)
        strKiki = ""
        intBR_Flg = 0
        sngSize_o = 0
        sngTotalL = 0
        intHontaiColNo = 0
        intCntU = 0
        intCntD = 0
        intWind_Flg = 0
        sngWC_Q = 0
        strHontaiKigou = ""
        intKIKI_TYPE = 0
        sngP1_KeisanBase = 0
        intKitchenB = 0
        ' With the kitchen flag set, every row reference written as 2 + intKitchenB moves down by
        ' 13 rows, so the top of the upper section, the first flow row and the stopping limits of
        ' the upward searches all shift together.
        If basSetDuctSheet.gintKitchenFlg = 1 Then
            intKitchenB = 13
        End If
        intTmpColNo = 0
        ' From here a runtime error jumps to CalcDuct_Err. The Case branches below switch to On
        ' Error Resume Next, so inside them a failing statement is skipped and the walk goes on
        ' with the next one.
        On Error GoTo CalcDuct_Err
        ' A grid holding only its header row has no layout. The method returns at once, so the
        ' caller's sngP1 and both labels keep their previous values.
        If frmMain.flexRA.Rows.Count = 1 Then
            Exit Sub
        End If
        ' intEndRow is the first row whose column 1 is exactly D. It separates the upper section
        ' from the lower one and is handed to GetBuzaiMasT. FindRow gives -1 when nothing matches,
        ' as the check near the end of the method shows.
        intEndRow = frmMain.flexRA.FindRow("D", 1, 1, False, True, False)
        intWC_DEVQ_Flg = 0
        ' Data columns start at grid column 3, so Cols.Count - 3 is their number; a 10-column grid
        ' has 7. This is the value intHontaiColNo keeps when the top row is D.
        intHontaiColNo = frmMain.flexRA.Cols.Count - 3
        intTopRow = 0
        ' intTopRow + 1 is the row read below for group numbers: row 16 when the top kind is GF or
        ' Box, row 3 otherwise.
        If frmMain.flexRA(2, 1) = "GF" Or frmMain.flexRA(2, 1) = "Box" Then
            intTopRow = 15
        Else
            intTopRow = 2
        End If

        ' When the top row is not D, intHontaiColNo counts how often the group number changes
        ' while moving right along row intTopRow + 1, counting only changes to a positive value.
        ' For 1, 1, 2, 2, 0, 3 in columns 3 to 8 the count is 3: the change to 0 resets intData
        ' but adds nothing. With no positive value the count falls back to all data columns.
        If frmMain.flexRA(2, 1) <> "D" Then
            intHontaiColNo = 0
            intData = 0
            For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                If CIntSafty(frmMain.flexRA(intTopRow + 1, intCol)) <> intData Then
                    intData = CIntSafty(frmMain.flexRA(intTopRow + 1, intCol))
                    If intData > 0 Then
                        intHontaiColNo = intHontaiColNo + 1
                    End If
                End If
            Next
            If intHontaiColNo = 0 Then
                intHontaiColNo = frmMain.flexRA.Cols.Count - 3
            End If
        End If
        ' BR_Cnt keeps this count so that Case 1, 2 can restore intHontaiColNo after its walk.
        BR_Cnt = intHontaiColNo
        intTmpColNo = frmMain.flexRA.Cols.Count - 3
        ' intTmpColNo becomes the right-most column whose group number on row intTopRow + 1 is
        ' nonzero, found by scanning leftwards from the last column. Flows and losses to its right
        ' are blanked in the upper section later. With a D top row, or no nonzero value, it is
        ' Cols.Count - 3.
        If frmMain.flexRA(2, 1) <> "D" Then
            intTmpColNo = 0
            intData = 0
            For intCol = frmMain.flexRA.Cols.Count - 1 To 3 Step -1
                If CIntSafty(frmMain.flexRA(intTopRow + 1, intCol)) <> 0 Then
                    intData = CIntSafty(frmMain.flexRA(intTopRow + 1, intCol))
                    intTmpColNo = intCol
                    Exit For
                End If
            Next
            If intTmpColNo = 0 Then
                intTmpColNo = frmMain.flexRA.Cols.Count - 3
            End If
        End If
        intCount0 = 0
        ' intCount0 counts the tblPointD rows of type WC, excluding AiteBuzaiID 9999, for the
        ' BuzaiID in flexSystem2 column 8 of the selected row. Only the count is used: it is
        ' multiplied by the WC flow and taken off sngQ0 when the remaining flow is shared.
        intData = CShort(frmMain.flexSystem2(frmMain.flexSystem2.Row, 8))
        gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intData & " AND SR='WC' AND AiteBuzaiID<>9999 Order by SubNo"
        gdbRD = gcmd.ExecuteReader
        While gdbRD.Read
            intCount0 = intCount0 + 1
        End While
        gdbRD.Close()
        ' A last column headed 本体吸込み sets intWind_Flg. That adds one share to the upper-section
        ' split and, at the top row, makes the column show sngP1_KeisanBase as its flow.
        If frmMain.flexRA(1, frmMain.flexRA.Cols.Count - 1) = "本体吸込み" Then
            intWind_Flg = 1
        End If
        ' intKIKI_TYPE, from flexSystem2 column 29, feeds the IsKityou_51New, IsKityou_51NewT,
        ' IsTen and IsBath_All tests that switch several rules below.
        intKIKI_TYPE = CInt(frmMain.flexSystem2(frmMain.flexSystem2.Row, 29))
        sngWC_Q = 0
        intWC_Count = 0
        intBR1Q_Cnt = 0
        intBR1_Flg = 0
        intBR2_Flg = 0
        ' The WC and BR flows are looked up only when intRASA = 0. Otherwise sngWC_Q, intWC_Count
        ' and intBR1Q_Cnt stay 0, and every later WC and BR adjustment is skipped.
        If intRASA = 0 Then
            For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                If basSetDuctSheet.gstrWC_BR(intCol) = "WC" Then intWC_Count = intWC_Count + 1
            Next
            ' mintBR1Col and mintBR2Col are module fields. They are cleared here and set to the
            ' first and second BR columns by the BR scan in Case 0 or Case 1, 2.
            mintBR1Col = 0
            mintBR2Col = 0
            ' Each non-blank flexSystem2 column 26 or 27 adds one BR terminal. Its last byte, read
            ' through AnsiRightB and converted with CShort, is kept as intBR1_Flg or intBR2_Flg
            ' and matched against flexRA1 headers later.
            If Trim(frmMain.flexSystem2(frmMain.flexSystem2.Row, 26)) <> "" Then
                intBR1Q_Cnt = intBR1Q_Cnt + 1
                intBR1_Flg = CShort(AnsiRightB(frmMain.flexSystem2(frmMain.flexSystem2.Row, 26), 1))
            End If
            If Trim(frmMain.flexSystem2(frmMain.flexSystem2.Row, 27)) <> "" Then
                intBR1Q_Cnt = intBR1Q_Cnt + 1
                intBR2_Flg = CShort(AnsiRightB(frmMain.flexSystem2(frmMain.flexSystem2.Row, 27), 1))
            End If
            ' sngWC_Q is the flow given to one WC terminal. gintWC_Hantei = 1 fixes it at 30.
            ' Otherwise it comes from SetToiletDevQ for IsKityou_51New types, or from
            ' tblBathToiletQ for the rest.
            If intWC_Count > 0 Then
                If IsKityou_51New(intKIKI_TYPE) = 1 Then
                    If gintWC_Hantei = 1 Then
                        sngWC_Q = 30
                    Else
                        strHontaiKigou = "A"
                        ' intData is again the BuzaiID from column 8. intRSBS counts its tblPointD
                        ' rows of type SA, and that count goes to SetToiletDevQ as intWCDev.
                        intData = CShort(frmMain.flexSystem2(frmMain.flexSystem2.Row, 8))
                        intRSBS = 0
                        gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intData & " AND SR='SA' AND AiteBuzaiID<>9999 Order by SubNo"
                        gdbRD = gcmd.ExecuteReader
                        While gdbRD.Read
                            intRSBS = intRSBS + 1
                        End While
                        gdbRD.Close()
                        intWCDev = intRSBS
                        sngQ1xx = 0
                        sngQ2Max = 0
                        SetToiletDevQ(sngQ0, sngQ1xx, sngQ2Max, strHinban, intCount0, intWCDev)
                        ' SetToiletDevQ reports through sngQ1xx. A result of 0 leaves sngWC_Q at
                        ' 0. A result of 9999 sets intWC_DEVQ_Flg with a zero WC flow, which later
                        ' makes empty WC cells show the sum of the columns to their left. Any
                        ' other value becomes the WC flow.
                        If sngQ1xx <> 0 Then
                            If sngQ1xx = 9999 Then
                                sngWC_Q = 0
                                intWC_DEVQ_Flg = 1
                            Else
                                sngWC_Q = sngQ1xx
                            End If
                        End If
                    End If
                Else
                    If gintWC_Hantei = 1 Then
                        sngWC_Q = 30
                    Else
                        strHontaiKigou = "A"
                        intBuzaiID = CShort(frmMain.flexSystem2(frmMain.flexSystem2.Row, 7))
                        intRSBS = 0
                        ' intRSBS counts the tblBuzaiD rows with Kigou A for the HontID in
                        ' flexSystem2 column 7; each row read adds one. That count is the SubNo
                        ' used to select the tblBathToiletQ row for this Hinban and L_W.Hz.
                        gcmd.CommandText = "select * from tblBuzaiD WHERE HontID=" & intBuzaiID & " AND Kigou='" & strHontaiKigou & "' Order by HontID,Kigou"
                        gdbRD = gcmd.ExecuteReader
                        While gdbRD.Read
                            If (frmMain.flexSystem2(frmMain.flexSystem2.Row, 10) = 52 Or frmMain.flexSystem2(frmMain.flexSystem2.Row, 10) = 58) And SelectRASA = 0 Then
                                intRSBS = intRSBS + 1
                            Else
                                intRSBS = intRSBS + 1
                            End If
                        End While
                        gdbRD.Close()
                        intWCDev = intRSBS
                        ' Only the first matching tblBathToiletQ row is read (Exit While).
                        ' SelectNoti from 1 to 16 picks column a1 to a16 of that row, and any
                        ' other value gives 20. When no row matches, sngWC_Q stays 0.
                        gcmdMst.CommandText = "select * from tblBathToiletQ WHERE Hinban=? AND SubNo=" & intRSBS & " AND Hz=" & L_W.Hz & " Order by Hinban,SubNo"
                        gcmdMst.Parameters.Clear()
                        gcmdMst.Parameters.AddWithValue("@Hinban", If(strHinban, ""))
                        gdbRDMst = gcmdMst.ExecuteReader
                        While gdbRDMst.Read
                            Select Case SelectNoti
                                Case 1 To 16
                                    sngWC_Q = gdbRDMst("a" & SelectNoti)
                                Case Else
                                    sngWC_Q = 20
                            End Select
                            Exit While
                        End While
                        gdbRDMst.Close()
                        gcmdMst.Parameters.Clear()
                        ' A zero result, from a missing row or a zero cell, triggers a second
                        ' lookup with SubNo 0.
                        If sngWC_Q = 0 Then
                            intRSBS = 0
                            gcmdMst.CommandText = "select * from tblBathToiletQ WHERE Hinban=? AND SubNo=" & intRSBS & " AND Hz=" & L_W.Hz & " Order by Hinban,SubNo"
                            gcmdMst.Parameters.Clear()
                            gcmdMst.Parameters.AddWithValue("@Hinban", If(strHinban, ""))
                            gdbRDMst = gcmdMst.ExecuteReader
                            While gdbRDMst.Read
                                Select Case SelectNoti
                                    Case 1 To 16
                                        sngWC_Q = gdbRDMst("a" & SelectNoti)
                                    Case Else
                                        sngWC_Q = 20
                                End Select
                                Exit While
                            End While
                            gdbRDMst.Close()
                            gcmdMst.Parameters.Clear()
                        End If
                    End If
                End If
            End If
            ' With BR terminals the WC flow starts at 20. It is then replaced by the SubNo 0 row
            ' of tblBathToiletQ when one exists, so this value supersedes anything found in the WC
            ' branch above.
            If intBR1Q_Cnt > 0 Then
                intRSBS = 0
                sngWC_Q = 20
                gcmdMst.CommandText = "select * from tblBathToiletQ WHERE Hinban=? AND SubNo=" & intRSBS & " AND Hz=" & L_W.Hz & " Order by Hinban,SubNo"
                gcmdMst.Parameters.Clear()
                gcmdMst.Parameters.AddWithValue("@Hinban", If(strHinban, ""))
                gdbRDMst = gcmdMst.ExecuteReader
                While gdbRDMst.Read
                    Select Case SelectNoti
                        Case 1 To 16
                            sngWC_Q = gdbRDMst("a" & SelectNoti)
                        Case Else
                            sngWC_Q = 20
                    End Select
                    Exit While
                End While
                gdbRDMst.Close()
                gcmdMst.Parameters.Clear()
            End If
        End If
        ' For these types SetQ_DevQ_51 fills mdevDEV51 from strHinban and the device number in
        ' column 3 of the row below D. For all other types the switch and its three ratios are
        ' zeroed, which keeps the ratio override in Case 0 off.
        If IsTen(intKIKI_TYPE) = 1 Or IsBath_All(intKIKI_TYPE) = 1 Then 'ベントキャップの条件をdevDEV51にて設定2007.4.15
            intDevNo = CShort(frmMain.flexRA(intEndRow + 1, 3))
            SetQ_DevQ_51(strHinban, intDevNo)
        Else
            mdevDEV51.SW = 0
            mdevDEV51.R_QD = 0
            mdevDEV51.R_QK1 = 0
            mdevDEV51.R_QK2 = 0
        End If
        ' These are per-column accumulators indexed by column - 3. sngWorkP1 holds the column
        ' total, sngWorkP1a the upper-section subtotal and sngWorkP1Du the lower-section subtotal.
        ReDim sngWorkP1(basSetDuctSheet.gintTanmatuMax)
        ReDim sngWorkP1a(basSetDuctSheet.gintTanmatuMax)
        ReDim sngWorkP1Du(basSetDuctSheet.gintTanmatuMax)
        ' intColA selects the scheme. 0 walks up from the D row and then down from it. 1 and 2
        ' walk top-down and carry terminal flows from block to block. 3 walks each column on its
        ' own.
        If intRASA = 0 Then
            intColA = CShort(frmMain.flexSystem2(frmMain.flexSystem2.Row, 22))
        Else
            intColA = CShort(frmMain.flexSystem2(frmMain.flexSystem2.Row, 23))
        End If
        ' gintDuctToatu = 1 forces scheme 1 whatever flexSystem2 holds.
        If basSetDuctSheet.gintDuctToatu = 1 Then intColA = 1

        Select Case intColA
            Case 0
                On Error Resume Next '2007.3.12 スタートからの距離の計算でエラーが発生した場合の対応
                ' intWCCol lists the WC columns in the order found, and intBRCol holds up to three
                ' BR columns.
                ReDim intWCCol(basSetDuctSheet.gintTanmatuMax)
                intWCCnt = 0
                intInnerCount = 0
                ReDim intBRCol(2)
                For intIdx = 0 To basSetDuctSheet.gintTanmatuMax
                    intWCCol(intIdx) = 0
                Next
                For intIdx = 0 To 1
                    intBRCol(intIdx) = 0
                Next
                ' intEndRowD repeats the D row search. The upper pass runs from it up to 2 +
                ' intKitchenB, and the lower pass from it down to Rows.Count - 2.
                intEndRowD = frmMain.flexRA.FindRow("D", 1, 1, False, True, False)
                If intBR1Q_Cnt > 0 Then
                    intBRCnt = 3
                    ' flexRA1 row 1 is read at columns 3, 6, 9 and so on. Each D found takes the
                    ' next number counting from 3. When the cell left of that D holds intBR1_Flg +
                    ' 1 or intBR2_Flg + 1, the number is stored in intBRCol(0) or intBRCol(1); a
                    ' flag of 2 matches a header of 3.
                    If frmMain.flexRA1.Rows.Count > 2 Then
                        For intRow = 1 To 1
                            For intCol = 3 To frmMain.flexRA1.Cols.Count - 1 Step 3
                                If frmMain.flexRA1(intRow, intCol) = "D" Then
                                    If intBR1_Flg = frmMain.flexRA1(intRow, intCol - 1) - 1 Then
                                        intBRCol(0) = intBRCnt
                                    End If
                                    If intBR2_Flg = frmMain.flexRA1(intRow, intCol - 1) - 1 Then
                                        intBRCol(1) = intBRCnt
                                    End If
                                    intBRCnt = intBRCnt + 1
                                End If
                            Next
                        Next
                    End If
                    ' The BR columns named in gstrWC_BR then fill intBRCol from index 0 and record
                    ' the first two as mintBR1Col and mintBR2Col. In the top flow row (2 +
                    ' intKitchenB + 3) BR columns are set to sngWC_Q and all other columns to 0.
                    intBRCnt = 0
                    For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                        If basSetDuctSheet.gstrWC_BR(intCol) = "BR" Then
                            frmMain.flexRA(2 + intKitchenB + 3, intCol) = sngWC_Q
                            intBRCol(intBRCnt) = intCol
                            If intBRCnt = 0 Then
                                mintBR1Col = intCol
                            Else
                                mintBR2Col = intCol
                            End If
                            intBRCnt = intBRCnt + 1
                        Else
                            frmMain.flexRA(2 + intKitchenB + 3, intCol) = 0
                        End If
                    Next
                Else
                    ' Without BR terminals, WC columns get sngWC_Q as their top flow and are
                    ' listed in intWCCol; the other columns keep their cells.
                    For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                        If basSetDuctSheet.gstrWC_BR(intCol) = "WC" Then
                            frmMain.flexRA(2 + intKitchenB + 3, intCol) = sngWC_Q
                            intWCCol(intWCCnt) = intCol
                            intWCCnt = intWCCnt + 1
                        End If
                    Next
                    ' A 本体吸込み column then receives what is left of sngQ0 after intCount0 WC
                    ' terminals, when that remainder is positive: sngQ0 = 150, sngWC_Q = 30 and
                    ' intCount0 = 2 give 90. For IsKityou_51NewT types the last column gets the
                    ' same remainder unless it is a WC column.
                    If intCount0 > 0 And sngQ0 > 0 Then
                        For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                            If frmMain.flexRA(1, intCol) = "本体吸込み" And sngQ0 - sngWC_Q * intCount0 > 0 Then
                                sngTotalL = sngQ0 - sngWC_Q * intCount0
                                frmMain.flexRA(2 + intKitchenB + 3, intCol) = sngTotalL
                            End If
                        Next
                        If IsKityou_51NewT(intKIKI_TYPE) = 1 Then
                            intCol = frmMain.flexRA.Cols.Count - 1
                            If basSetDuctSheet.gstrWC_BR(intCol) <> "WC" And sngQ0 - sngWC_Q * intCount0 > 0 Then '200903
                                sngTotalL = sngQ0 - sngWC_Q * intCount0
                                frmMain.flexRA(2 + intKitchenB + 3, intCol) = sngTotalL
                            End If
                        End If
                    End If
                End If

                ' The upper pass uses intDir = -1, starting at the D row and ending at the top
                ' row. When the For finishes, the block at the end of the Do switches to the lower
                ' pass with intDir = 1. intBR_Flg tells every branch which pass is running.
                intCntU = 0
                intCntD = 0
                sngQ2_Q = sngQ0
                sngTotalL = sngQ2_Q
                intBR_Flg = 0
                intRowS = intEndRowD
                intRowNo = 2 + intKitchenB
                intDir = -1
                Do
                    ' Several branches change intRow inside the body. The For loop uses the
                    ' changed value for its next step, so these edits skip the rows of a block
                    ' already handled.
                    For intRow = intRowS To intRowNo Step intDir
                        strKiki = CStr(frmMain.flexRA(intRow, 1))
                        strKigou = CStr(frmMain.flexRA(intRow, 3))
                        ' The D row takes its Kigou from lblHinban when column 3 is blank. Other
                        ' rows with a kind but a blank column 3 use the first non-blank cell from
                        ' column 4 on. Rows whose Kigou stays blank are passed over.
                        If strKiki = "D" And strKigou = "" Then
                            strKigou = frmMain.lblHinban.Text
                        End If
                        If strKiki <> "" And strKigou = "" Then
                            For intCol = 4 To frmMain.flexRA.Cols.Count - 1
                                strKigou = CStr(frmMain.flexRA(intRow, intCol))
                                If strKigou <> "" Then Exit For '名称
                            Next
                        End If
                        If Trim(strKigou) = "" Then
                        ElseIf strKiki = "D" Then
                            ' In the upper pass the D row is remembered in intRowD and the index
                            ' moves up two rows. The neighbouring block is then located relative
                            ' to that index, and the loop resumes three rows above D.
                            If intBR_Flg = 0 Then
                                intRowD = intRow
                                intRow = intRow - 2
                            End If
                            sngQ2_Q = sngQ0
                            sngTotalL = sngQ2_Q
                            ' intRow + intDir * 15 is the kind row of the block 15 rows away. If
                            ' it lies above row 2 + intKitchenB - 1, the upper pass ends here.
                            If intBR_Flg = 0 Then
                                If intRow + intDir * 15 < 2 + intKitchenB - 1 Then
                                    Exit For
                                End If
                                strKiki = CStr(frmMain.flexRA(intRow + intDir * 15, 1))
                            Else
                                ' In the lower pass the D block itself is evaluated in column 3.
                                ' sngQ0 is written to +3, the size comes from +5, the length from
                                ' +8 and the coefficient from +11; a zero length with a positive
                                ' size is replaced by SetBaseQ(size).
                                If intRow + intDir > frmMain.flexRA.Rows.Count - 2 Then
                                    Exit For
                                End If
                                frmMain.flexRA(intRow + 3, 3) = sngTotalL
                                sngQ = CSngSafty(frmMain.flexRA(intRow + 3, 3))
                                sngSize = CSngSafty(frmMain.flexRA(intRow + 5, 3))
                                sngL = CSngSafty(frmMain.flexRA(intRow + 8, 3))
                                If sngL = 0 And sngSize > 0 Then
                                    sngL = SetBaseQ(sngSize)
                                End If
                                sngKeisu = CSngSafty(frmMain.flexRA(intRow + 11, 3))
                                ' A zero size means no duct, and all results are zero. Otherwise
                                ' gintQs_Out = 1 takes the Cal_Fusoku, Cal_Pv and Cal_AtuBu chain,
                                ' which works from the coefficient and Pv. Any other value takes
                                ' Cal_Ps and Cal_P1Bu, which use length and flow. Whichever of Ps
                                ' or Pv is not computed is set to 0.
                                If sngSize = 0 Then
                                    sngPs = 0
                                    sngP1Bu = 0
                                    sngFusoku_Wind = 0
                                    sngPv = 0
                                    sngPvWork = 0
                                Else
                                    If gintQs_Out = 1 Then
                                        sngFusoku_Wind = Cal_Fusoku(sngQ, sngSize)
                                        sngPv = Cal_Pv(sngFusoku_Wind)
                                        sngP1Bu = Cal_AtuBu(sngKeisu, sngPv)
                                        sngPs = 0
                                    Else
                                        sngPs = Cal_Ps(sngL, sngSize)
                                        sngP1Bu = Cal_P1Bu(sngPs, sngKeisu, sngQ, sngL)
                                        sngPv = 0
                                    End If
                                End If
                                ' A non-positive flow blanks the flow, length, Ps, loss and Pv
                                ' cells (+3, +8, +9, +12 and +10). Otherwise these cells are
                                ' written raw or formatted according to intMode.
                                If sngQ <= 0 And sngAC = 0 Then
                                    frmMain.flexRA(intRow + 3, 3) = ""
                                    frmMain.flexRA(intRow + 8, 3) = ""
                                    frmMain.flexRA(intRow + 9, 3) = ""
                                    frmMain.flexRA(intRow + 12, 3) = ""
                                    frmMain.flexRA(intRow + 10, 3) = ""
                                Else
                                    If intMode = -1 Then
                                        frmMain.flexRA(intRow + 3, 3) = sngQ
                                        frmMain.flexRA(intRow + 8, 3) = sngL
                                        frmMain.flexRA(intRow + 9, 3) = sngPs
                                        frmMain.flexRA(intRow + 12, 3) = sngP1Bu
                                        frmMain.flexRA(intRow + 10, 3) = sngPv
                                    Else
                                        frmMain.flexRA(intRow + 3, 3) = Format(sngQ, "0.##")
                                        frmMain.flexRA(intRow + 8, 3) = Format(sngL, "0.##")
                                        frmMain.flexRA(intRow + 9, 3) = Format(sngPs, "0.##")
                                        frmMain.flexRA(intRow + 12, 3) = Format(sngP1Bu, "0.##")
                                        frmMain.flexRA(intRow + 10, 3) = Format(sngPv, "0.##")
                                    End If
                                End If
                                ' The loss cell row (+12) is recorded in sngRowU or sngRowD, by
                                ' pass, for the per-column summing after the walk.
                                If intBR_Flg = 0 Then
                                    sngRowU(intCntU) = intRow + 12
                                    intCntU = intCntU + 1
                                Else
                                    sngRowD(intCntD) = intRow + 12
                                    intCntD = intCntD + 1
                                End If
                                ' Adding 12 makes the next step land 13 rows on, at the next
                                ' block's kind row. That row is read now to decide whether the
                                ' flow is shared out.
                                intRow = intRow + 13 - 1
                                strKiki = CStr(frmMain.flexRA(intRow + intDir, 1))
                            End If

                            ' For an R or RT neighbour, sngQ0 is split over the columns. intData
                            ' follows the group number on the neighbour's +1 row, and
                            ' intInnerCount rises each time it changes. ReadDevD turns the main
                            ' unit's BuzaiID, that number and that count into intHontaiP and
                            ' intHontaiKen, and the column's share is sngQ0 * intHontaiKen /
                            ' intHontaiP.
                            If strKiki = "R" Or strKiki = "RT" Then
                                intData = 0
                                intInnerCount = 0
                                ' When gintDuctCalc_UpSw = 1 and a column position is stored, this
                                ' column loop and the others of Case 0 cover that one column.
                                ' Otherwise they cover every data column from 3. The position is
                                ' stored at the end of the method.
                                If gintDuctCalc_UpSw = 1 And gintDuctCalc_ColPos <> -1 Then
                                    intColStart = gintDuctCalc_ColPos
                                    intColEnd = gintDuctCalc_ColPos
                                Else
                                    intColStart = 3
                                    intColEnd = frmMain.flexRA.Cols.Count - 1
                                End If
                                For intCol = intColStart To intColEnd
                                    If intBR_Flg = 0 Then
                                        If frmMain.flexRA(intRow + intDir * 15 + 1, intCol) <> intData Then
                                            intData = CShort(frmMain.flexRA(intRow + intDir * 15 + 1, intCol))
                                            intInnerCount = intInnerCount + 1
                                        End If
                                    Else
                                        If frmMain.flexRA(intRow + intDir + 1, intCol) <> intData Then
                                            intData = CShort(frmMain.flexRA(intRow + intDir + 1, intCol))
                                            intInnerCount = intInnerCount + 1
                                        End If
                                    End If
                                    ReadDevD(frmMain.flexSystem2(frmMain.flexSystem2.Row, basSetDuctA.HontaiIndex.BuzaiID), intData, intInnerCount, intHontaiP, intHontaiKen)

                                    '排気タイプの場合、点数が小さいと末端の流量が多くなる 05/6/23
                                    If intHontaiP > intHontaiColNo Then intHontaiP = intHontaiColNo
                                    ' intHontaiP is capped at intHontaiColNo just above. In the
                                    ' upper pass a 本体吸込み last column then adds one share. For
                                    ' example, sngQ0 = 200, intHontaiKen = 1 and intHontaiP = 3
                                    ' give 66.67, or 50 with intWind_Flg set. The / operator on
                                    ' two Short values yields a fraction, so 1 / 3 does not
                                    ' truncate to 0.
                                    If intBR_Flg = 0 Then
                                        If intWind_Flg = 1 Then
                                            intHontaiP = intHontaiP + 1
                                        End If
                                    End If
                                    sngQ2_Q = sngQ0 * (intHontaiKen / intHontaiP)

                                    ' With mdevDEV51.SW = 1, the upper-pass share is replaced by
                                    ' fixed ratios of sngQ0: R_QD for a 本体吸込み column, R_QK1 for
                                    ' column 3 and R_QK2 for every other column.
                                    If intBR_Flg = 0 Then
                                        If mdevDEV51.SW = 1 Then
                                            If frmMain.flexRA(1, intCol) = "本体吸込み" Then
                                                sngQ2_Q = sngQ0 * mdevDEV51.R_QD
                                            Else
                                                If intCol = 3 Then '200903
                                                    sngQ2_Q = sngQ0 * mdevDEV51.R_QK1
                                                Else
                                                    sngQ2_Q = sngQ0 * mdevDEV51.R_QK2
                                                End If
                                            End If
                                        End If
                                    End If

                                    sngTotalL = sngQ2_Q

                                    ' The 本体吸込み share of the upper pass is kept in
                                    ' sngP1_KeisanBase. It is shown later as that column's top
                                    ' flow when intWind_Flg is set.
                                    If frmMain.flexRA(1, intCol) = "本体吸込み" And intBR_Flg = 0 Then
                                        sngP1_KeisanBase = sngQ2_Q
                                    End If

                                    If intBR_Flg = 0 Then
                                        frmMain.flexRA(intRow + intDir * 15 + 3, intCol) = sngTotalL
                                    Else
                                        frmMain.flexRA(intRow + intDir + 3, intCol) = sngTotalL
                                    End If

                                    ' With WC terminals in the upper pass, the value just written
                                    ' is replaced. A WC column gets sngWC_Q. A 本体吸込み column, and
                                    ' any other column left at 0, gets sngQ0 less intCount0 WC
                                    ' flows when that remainder is positive. The 本体吸込み remainder
                                    ' also becomes sngP1_KeisanBase.
                                    If intWC_Count > 0 And intBR_Flg = 0 Then
                                        sngTotalL = 0
                                        For intWCIdx = 0 To intWC_Count - 1
                                            If intWCCol(intWCIdx) = intCol Then
                                                sngTotalL = sngWC_Q
                                                sngQ2_Q = sngWC_Q
                                            End If
                                        Next
                                        If frmMain.flexRA(1, intCol) = "本体吸込み" And sngQ0 - sngWC_Q * intCount0 > 0 Then '200903
                                            sngTotalL = sngQ0 - sngWC_Q * intCount0
                                            sngP1_KeisanBase = sngTotalL
                                        End If
                                        If sngTotalL = 0 And sngQ0 - sngWC_Q * intCount0 > 0 Then
                                            sngTotalL = sngQ0 - sngWC_Q * intCount0
                                        End If
                                        ' When intWC_DEVQ_Flg is set, WC columns are set back to
                                        ' sngWC_Q, which is 0 in that case, after the remainder
                                        ' rule has run.
                                        If intWC_DEVQ_Flg = 1 Then
                                            If intBR_Flg = 0 Then
                                                For intWCIdx = 0 To intWC_Count - 1
                                                    If intWCCol(intWCIdx) = intCol Then
                                                        sngTotalL = sngWC_Q
                                                        sngQ2_Q = sngWC_Q
                                                    End If
                                                Next
                                            End If
                                        End If
                                        If intBR_Flg = 0 Then
                                            frmMain.flexRA(intRow + intDir * 15 + 3, intCol) = sngTotalL
                                        Else
                                            frmMain.flexRA(intRow + intDir + 3, intCol) = sngTotalL
                                        End If
                                    End If
                                    ' With BR terminals in the upper pass, the columns listed in
                                    ' the first intBR1Q_Cnt entries of intBRCol get sngWC_Q. The
                                    ' other columns share sngQ0 over intHontaiP - intBR1Q_Cnt
                                    ' shares: sngQ0 = 300, intHontaiKen = 1, intHontaiP = 4 and
                                    ' one BR give 100.
                                    If intBR1Q_Cnt > 0 And intBR_Flg = 0 Then
                                        sngTotalL = 0
                                        For intWCIdx = 0 To intBR1Q_Cnt - 1
                                            If intBRCol(intWCIdx) = intCol Then
                                                sngTotalL = sngWC_Q
                                                sngQ2_Q = sngWC_Q
                                            End If
                                        Next
                                        If sngTotalL = 0 Then
                                            sngQ2_Q = sngQ0 * (intHontaiKen / (intHontaiP - intBR1Q_Cnt))
                                            sngTotalL = sngQ2_Q
                                        End If
                                        If intBR_Flg = 0 Then
                                            frmMain.flexRA(intRow + intDir * 15 + 3, intCol) = sngTotalL
                                        Else
                                            frmMain.flexRA(intRow + intDir + 3, intCol) = sngTotalL
                                        End If
                                    End If
                                Next
                            End If

                        ElseIf strKiki = "" Then
                        ElseIf strKiki = "R" Or strKiki = "RT" Then
                            ' R and RT rows take the flow from +3, the length from +4, the size
                            ' from +5 and further inputs from +10 to +13. Their loss goes to +14,
                            ' two rows lower than for other parts.
                            sngTotalL = sngQ2_Q
                            If gintDuctCalc_UpSw = 1 And gintDuctCalc_ColPos <> -1 Then
                                intColStart = gintDuctCalc_ColPos
                                intColEnd = gintDuctCalc_ColPos
                            Else
                                intColStart = 3
                                intColEnd = frmMain.flexRA.Cols.Count - 1
                            End If
                            For intCol = intColStart To intColEnd
                                sngQ = CSngSafty(frmMain.flexRA(intRow + 3, intCol))
                                ' A zero flow is taken from the block 13 rows above when that
                                ' block's part code is J.
                                If sngQ = 0 Then
                                    If intRow - 13 > 3 Then
                                        If frmMain.flexRA(intRow - 13 + 2, intCol) = "J" Then
                                            sngQ = CSngSafty(frmMain.flexRA(intRow - 13 + 3, intCol))
                                        End If
                                    End If
                                End If
                                ' intKen_PU becomes 1 only in the upper pass, when the part code
                                ' 15 rows away is S. The column's results are then left as they
                                ' are.
                                intKen_PU = 0
                                If intRow + intDir * 15 + 2 > 0 Then
                                    strKeyS = CStr(frmMain.flexRA(intRow + intDir * 15 + 2, intCol))
                                    If strKeyS = "S" Then '風量マイナス計算
                                        intKen_PU = 1
                                        If intBR_Flg = 1 Then
                                            intKen_PU = 0
                                        End If
                                    End If
                                End If

                                If intKen_PU = 0 Then
                                    sngSize = CSngSafty(frmMain.flexRA(intRow + 5, intCol))
                                    sngL = CSngSafty(frmMain.flexRA(intRow + 4, intCol))
                                    sngPuPA = CSngSafty(frmMain.flexRA(intRow + 10, intCol))
                                    sngPuPB = CSngSafty(frmMain.flexRA(intRow + 11, intCol))
                                    sngKeisu = CSngSafty(frmMain.flexRA(intRow + 12, intCol))
                                    ' In the lower pass, a column after 3 that lacks its own +11
                                    ' or +12 value borrows both from column 3.
                                    If sngPuPB = 0 Or sngKeisu = 0 Then
                                        If intBR_Flg = 1 And intCol > 3 Then
                                            sngPuPB = CSngSafty(frmMain.flexRA(intRow + 11, 3))
                                            sngKeisu = CSngSafty(frmMain.flexRA(intRow + 12, 3))
                                        End If
                                    End If
                                    sngPuL = CSngSafty(frmMain.flexRA(intRow + 13, intCol))
                                    If sngSize = 0 Then
                                        sngPs = 0
                                        sngP1Bu = 0
                                        sngFusoku_Wind = 0
                                        sngPv = 0
                                        sngPvWork = 0
                                    Else
                                        If gintQs_Out = 1 Then
                                            sngFusoku_Wind = Cal_Fusoku(sngQ, sngSize)
                                            sngPv = Cal_Pv(sngFusoku_Wind)
                                            sngP1Bu = Cal_AtuDu(sngPuPB, sngPuPA, sngSize, sngPuL, sngKeisu, sngPv)
                                            sngPs = 0
                                        Else
                                            sngPs = Cal_Ps(sngL, sngSize)
                                            sngP1Bu = Cal_P1Du(sngPuPB, sngPuPA, sngSize, sngKeisu, sngPuL, sngPs, sngQ, sngL)
                                            sngPv = 0
                                        End If
                                    End If
                                    ' A zero size blanks the column's whole block, rows +3 to +14.
                                    If sngSize = 0 Then
                                        frmMain.flexRA(intRow + 3, intCol) = ""
                                        frmMain.flexRA(intRow + 4, intCol) = ""
                                        frmMain.flexRA(intRow + 5, intCol) = ""
                                        frmMain.flexRA(intRow + 8, intCol) = ""
                                        frmMain.flexRA(intRow + 10, intCol) = ""
                                        frmMain.flexRA(intRow + 11, intCol) = ""
                                        frmMain.flexRA(intRow + 12, intCol) = ""
                                        frmMain.flexRA(intRow + 13, intCol) = ""
                                        frmMain.flexRA(intRow + 14, intCol) = ""
                                        frmMain.flexRA(intRow + 9, intCol) = ""
                                    Else
                                        ' The loss at +14 is stored unformatted in both modes; the
                                        ' summing step after the walk reformats it.
                                        If intMode = -1 Then
                                            frmMain.flexRA(intRow + 14, intCol) = sngP1Bu
                                            frmMain.flexRA(intRow + 3, intCol) = sngQ
                                            frmMain.flexRA(intRow + 4, intCol) = sngL
                                            frmMain.flexRA(intRow + 8, intCol) = sngPs
                                            frmMain.flexRA(intRow + 9, intCol) = sngPv
                                        Else
                                            frmMain.flexRA(intRow + 14, intCol) = sngP1Bu
                                            frmMain.flexRA(intRow + 3, intCol) = Format(sngQ, "0.##")
                                            frmMain.flexRA(intRow + 4, intCol) = Format(sngL, "0.##")
                                            frmMain.flexRA(intRow + 8, intCol) = Format(sngPs, "0.##")
                                            frmMain.flexRA(intRow + 9, intCol) = Format(sngPv, "0.##")
                                        End If
                                    End If
                                End If

                                ' When the group number at +1 is positive, the column's flow is
                                ' pushed to the next block on its path. The upper pass writes 15
                                ' rows up when that block is R or RT, and 13 rows up otherwise or
                                ' near the top. If the target has no group number there, the first
                                ' block above with a kind and a nonzero group number receives it.
                                ' The lower pass writes 15 rows down and searches downward the
                                ' same way.
                                If CIntSafty(frmMain.flexRA(intRow + 1, intCol)) > 0 Then
                                    If intBR_Flg = 0 Then
                                        If intRow + intDir * 15 > 2 + intKitchenB Then
                                            If frmMain.flexRA(intRow + intDir * 15, 1) = "RT" Or frmMain.flexRA(intRow + intDir * 15, 1) = "R" Then
                                                frmMain.flexRA(intRow + intDir * 15 + 3, intCol) = sngQ
                                                If CIntSafty(frmMain.flexRA(intRow + intDir * 15 + 1, intCol)) = 0 Then
                                                    For intRowK = intRow + intDir * 15 - 1 To 2 + intKitchenB Step -1
                                                        If frmMain.flexRA(intRowK, 1) <> "" Then
                                                            If CIntSafty(frmMain.flexRA(intRowK + 1, intCol)) <> 0 Then
                                                                frmMain.flexRA(intRowK + 3, intCol) = sngQ
                                                                Exit For
                                                            End If
                                                        End If
                                                    Next
                                                End If
                                            Else
                                                frmMain.flexRA(intRow + intDir * 13 + 3, intCol) = sngQ
                                                If CIntSafty(frmMain.flexRA(intRow + intDir * 13 + 1, intCol)) = 0 Then
                                                    For intRowK = intRow + intDir * 13 - 1 To 2 + intKitchenB Step -1
                                                        If frmMain.flexRA(intRowK, 1) <> "" Then
                                                            If CIntSafty(frmMain.flexRA(intRowK + 1, intCol)) <> 0 Then
                                                                frmMain.flexRA(intRowK + 3, intCol) = sngQ
                                                                Exit For
                                                            End If
                                                        End If
                                                    Next
                                                End If
                                            End If
                                        Else
                                            frmMain.flexRA(intRow + intDir * 13 + 3, intCol) = sngQ
                                            If CIntSafty(frmMain.flexRA(intRow + intDir * 13 + 1, intCol)) = 0 Then
                                                For intRowK = intRow + intDir * 13 - 1 To 2 + intKitchenB Step -1
                                                    If frmMain.flexRA(intRowK, 1) <> "" Then
                                                        If CIntSafty(frmMain.flexRA(intRowK + 1, intCol)) <> 0 Then
                                                            frmMain.flexRA(intRowK + 3, intCol) = sngQ
                                                            Exit For
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        End If
                                    Else
                                        frmMain.flexRA(intRow + 15 + 3, intCol) = sngQ
                                        If CIntSafty(frmMain.flexRA(intRow + 15 + 1, intCol)) = 0 Then
                                            For intRowK = intRow + 15 To frmMain.flexRA.Rows.Count - 1
                                                If frmMain.flexRA(intRowK, 1) <> "" Then
                                                    If CIntSafty(frmMain.flexRA(intRowK + 1, intCol)) <> 0 Then
                                                        frmMain.flexRA(intRowK + 3, intCol) = sngQ
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        End If
                                    End If
                                End If
                            Next
                            ' The R or RT loss row (+14) is recorded for the summing step.
                            If intBR_Flg = 0 Then
                                sngRowU(intCntU) = intRow + 14
                                intCntU = intCntU + 1
                            Else
                                sngRowD(intCntD) = intRow + 14
                                intCntD = intCntD + 1
                            End If
                        Else
                            ' For other parts, the kind of the next block is found first. The
                            ' upper pass looks 15 rows up and, if that row is blank, takes the
                            ' first row above with a kind as intSRow. The lower pass looks 13 rows
                            ' down. Near either end of the grid, strKiki keeps the current row's
                            ' kind.
                            intSRow = 0
                            If intBR_Flg = 0 Then
                                If intRow + intDir * 15 < 2 + intKitchenB - 1 Then
                                Else
                                    strKiki = CStr(frmMain.flexRA(intRow + intDir * 15, 1))
                                    If strKiki = "" Then
                                        intRowSearch = 0
                                        For intRowSearch = intRow + intDir * 15 - 1 To 2 + intKitchenB Step -1
                                            If frmMain.flexRA(intRowSearch, 1) <> "" Then
                                                strKiki = CStr(frmMain.flexRA(intRowSearch, 1))
                                                intSRow = intRowSearch
                                                Exit For
                                            End If
                                        Next
                                    Else
                                        intSRow = 0
                                    End If
                                End If
                            Else
                                If intRow + 13 > frmMain.flexRA.Rows.Count - 2 Then
                                Else
                                    strKiki = CStr(frmMain.flexRA(intRow + 13, 1))
                                End If
                            End If

                            If strKiki = "PS" Then
                                Debug.Print("PS=" & intRow)
                            End If
                            ' The flow is split onward unless the next kind is A, G, H, X, Y, h or
                            ' blank.
                            If strKiki <> "A" And strKiki <> "G" And strKiki <> "H" And strKiki <> "X" And strKiki <> "Y" And strKiki <> "h" And strKiki <> "" Then
                                intData = 0
                                intInnerCount = 0
                                If gintDuctCalc_UpSw = 1 And gintDuctCalc_ColPos <> -1 Then
                                    intColStart = gintDuctCalc_ColPos
                                    intColEnd = gintDuctCalc_ColPos
                                Else
                                    intColStart = 3
                                    intColEnd = frmMain.flexRA.Cols.Count - 1
                                End If
                                For intCol = intColStart To intColEnd
                                    intStartCol1 = 0
                                    intStartCol2 = 0
                                    intStartColNo = 0
                                    ' A column with group number 0 at +1 is passed over. Otherwise
                                    ' intStartCol1 and intStartCol2 become the first and last
                                    ' columns, from here rightwards, sharing that number; the scan
                                    ' stops at a 本体吸込み last column. A single match makes both the
                                    ' same column.
                                    intStartColNo = CShort(frmMain.flexRA(intRow + 1, intCol))
                                    If intStartColNo = 0 Then
                                    Else
                                        For intColK = intCol To frmMain.flexRA.Cols.Count - 1
                                            If frmMain.flexRA(1, intColK) = "本体吸込み" And intColK = frmMain.flexRA.Cols.Count - 1 Then
                                                Exit For
                                            End If
                                            If frmMain.flexRA(intRow + 1, intColK) = intStartColNo Then
                                                If intStartCol1 = 0 Then
                                                    intStartCol1 = intColK
                                                Else
                                                    intStartCol2 = intColK
                                                End If
                                            End If
                                        Next
                                        If intStartCol1 = 0 Then
                                            intStartCol1 = intCol
                                        End If
                                        If intStartCol2 = 0 Then
                                            intStartCol2 = intStartCol1
                                        End If
                                        intData = 0
                                        intInnerCount = 0
                                        intRowSearch2 = 0
                                        ' intSRow becomes the nearest block, above in the upper
                                        ' pass or below in the lower pass, whose cell in this
                                        ' column has a nonzero group number and a part code. That
                                        ' block receives the shares.
                                        If intBR_Flg = 0 Then
                                            For intRowSearch2 = intRow - 1 To 2 + intKitchenB Step -1
                                                If frmMain.flexRA(intRowSearch2, 1) <> "" Then
                                                    If CIntSafty(frmMain.flexRA(intRowSearch2 + 1, intCol)) <> 0 Then
                                                        If frmMain.flexRA(intRowSearch2 + 2, intCol) <> "" Then
                                                            intSRow = intRowSearch2
                                                            Exit For
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        Else
                                            For intRowSearch2 = intRow + 1 To frmMain.flexRA.Rows.Count - 1
                                                If frmMain.flexRA(intRowSearch2, 1) <> "" Then
                                                    Debug.Print(CStr(frmMain.flexRA(intRowSearch2 + 1, intCol) & " " & frmMain.flexRA(intRowSearch2, 1)))
                                                    If CIntSafty(frmMain.flexRA(intRowSearch2 + 1, intCol)) <> 0 Then
                                                        If frmMain.flexRA(intRowSearch2 + 2, intCol) <> "" Then
                                                            intSRow = intRowSearch2
                                                            Exit For
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        End If
                                        ' For each column of the group, intData is the target
                                        ' block's group number there and intInnerCount its running
                                        ' position. ReadDevD turns the group, that number and the
                                        ' position into intHontaiP and intHontaiKen. The share of
                                        ' the flow at +3 of intStartCol1 goes to the target's +3,
                                        ' so 120 with intHontaiKen = 1 and intHontaiP = 2 gives
                                        ' 60.
                                        For intColK = intStartCol1 To intStartCol2
                                            If intBR_Flg = 0 Then
                                                If intSRow >= 1 Then
                                                    intData = CShort(frmMain.flexRA(intSRow + 1, intColK))
                                                    intInnerCount = intInnerCount + 1
                                                Else
                                                    If intRow + intDir * 15 < 2 + intKitchenB Then
                                                        intData = 0
                                                    Else
                                                        intData = CShort(frmMain.flexRA(intRow + intDir * 15 + 1, intColK))
                                                    End If
                                                    intInnerCount = intInnerCount + 1
                                                End If
                                            Else
                                                If intSRow >= 1 Then
                                                    intData = CShort(frmMain.flexRA(intSRow + 1, intColK))
                                                    intInnerCount = intInnerCount + 1
                                                Else
                                                    If frmMain.flexRA(intRow + 13 + 1, intColK) <> intData Then
                                                        intData = CShort(frmMain.flexRA(intRow + 13 + 1, intColK))
                                                        intInnerCount = intInnerCount + 1
                                                    End If
                                                End If
                                            End If
                                            ReadDevD(intStartColNo, intData, intInnerCount, intHontaiP, intHontaiKen)
                                            sngTotalL = CSngSafty(frmMain.flexRA(intRow + 3, intStartCol1))
                                            sngQ2_Q = sngTotalL * (intHontaiKen / intHontaiP)
                                            If intBR_Flg = 0 Then
                                                If intSRow >= 1 Then
                                                    frmMain.flexRA(intSRow + 3, intColK) = sngQ2_Q
                                                Else
                                                    If intRow + intDir * 15 < 2 + intKitchenB Then
                                                    Else
                                                        frmMain.flexRA(intRow + intDir * 15 + 3, intColK) = sngQ2_Q
                                                    End If
                                                End If
                                            Else
                                                If intSRow >= 1 Then
                                                    frmMain.flexRA(intSRow + 3, intColK) = sngQ2_Q
                                                Else
                                                    frmMain.flexRA(intRow + 13 + 3, intColK) = sngQ2_Q
                                                End If
                                            End If
                                        Next
                                        If intInnerCount = 0 Then
                                            intInnerCount = 1
                                        End If
                                        intInnerCount = 0
                                        ' Setting intCol to intStartCol2 makes the loop go on
                                        ' after the group, so each group is split once per row.
                                        intCol = intStartCol2
                                    End If
                                Next
                            End If
                            If gintDuctCalc_UpSw = 1 And gintDuctCalc_ColPos <> -1 Then
                                intColStart = gintDuctCalc_ColPos
                                intColEnd = gintDuctCalc_ColPos
                            Else
                                intColStart = 3
                                intColEnd = frmMain.flexRA.Cols.Count - 1
                            End If
                            ' This loop computes losses for the row's columns. In the upper pass,
                            ' flows right of intTmpColNo are cleared except in 本体吸込み columns.
                            For intCol = intColStart To intColEnd
                                sngQ = CSngSafty(frmMain.flexRA(intRow + 3, intCol))
                                If intBR_Flg = 0 Then
                                    If frmMain.flexRA(1, intCol) = "本体吸込み" Then
                                    Else
                                        If intCol > intTmpColNo Then
                                            If sngQ > 0 Then
                                                sngQ = 0
                                                frmMain.flexRA(intRow + 3, intCol) = ""
                                            End If
                                        End If
                                    End If
                                End If
                                sngSize = CSngSafty(frmMain.flexRA(intRow + 5, intCol))
                                sngL = CSngSafty(frmMain.flexRA(intRow + 8, intCol))
                                ' A zero length with a positive size is replaced by SetBaseQ(size)
                                ' before the loss is computed.
                                If sngL = 0 And sngSize > 0 Then
                                    sngL = SetBaseQ(sngSize)
                                End If
                                sngKeisu = CSngSafty(frmMain.flexRA(intRow + 11, intCol))
                                strBuzai = CStr(frmMain.flexRA(intRow + 2, intCol))
                                ' Part codes starting with T take their coefficient from
                                ' GetBuzaiMasT, which is also written to +11. A T1 whose
                                ' coefficient is 0 shows a dash there instead.
                                If AnsiLeftB(strBuzai, 1) = "T" Then
                                    sngKeisu = GetBuzaiMasT(intRow, intCol, intEndRow)
                                    frmMain.flexRA(intRow + 11, intCol) = sngKeisu
                                    If sngKeisu = 0 And strBuzai = "T1" Then
                                        frmMain.flexRA(intRow + 11, intCol) = "-"
                                    End If
                                End If
                                ' X and Y parts use the width and height at +6 and +7 through
                                ' Cal_Pv_WL on the gintQs_Out = 1 path, instead of the size. They
                                ' skip the zero-size shortcut.
                                If strBuzai = "X" Or strBuzai = "Y" Then
                                    If gintQs_Out = 1 Then
                                        sngWL_W = CSngSafty(frmMain.flexRA(intRow + 6, intCol))
                                        sngWL_H = CSngSafty(frmMain.flexRA(intRow + 7, intCol))
                                        sngPv = Cal_Pv_WL(sngQ, sngWL_W, sngWL_H)
                                        sngP1Bu = Cal_AtuBu(sngKeisu, sngPv)
                                        sngPs = 0
                                    Else
                                        sngPs = Cal_Ps(sngL, sngSize)
                                        sngP1Bu = Cal_P1Bu(sngPs, sngKeisu, sngQ, sngL)
                                        sngPv = 0
                                    End If
                                Else
                                    If sngSize = 0 Then
                                        sngPs = 0
                                        sngP1Bu = 0
                                        sngFusoku_Wind = 0
                                        sngPv = 0
                                        sngPvWork = 0
                                    Else
                                        If gintQs_Out = 1 Then
                                            sngFusoku_Wind = Cal_Fusoku(sngQ, sngSize)
                                            sngPv = Cal_Pv(sngFusoku_Wind)
                                            sngP1Bu = Cal_AtuBu(sngKeisu, sngPv)
                                            sngPs = 0
                                        Else
                                            sngPs = Cal_Ps(sngL, sngSize)
                                            sngP1Bu = Cal_P1Bu(sngPs, sngKeisu, sngQ, sngL)
                                            sngPv = 0
                                        End If
                                    End If
                                End If
                                If intRow <= 2 + intKitchenB Then
                                    Debug.Print(CStr(sngP1Bu))
                                End If
                                ' A part with non-positive flow is blanked. It is then given sngQ0
                                ' less the sum of the flows in columns 3 to intCol - 1, or left
                                ' blank when that is not positive: sngQ0 = 200 with 80 and 70 to
                                ' the left gives 50. With intWC_DEVQ_Flg in the upper pass, a WC
                                ' column shows that sum, 150, because sngQSum first becomes sngQ0
                                ' - sngQSum.
                                If sngQ <= 0 And sngAC = 0 Then
                                    frmMain.flexRA(intRow + 3, intCol) = ""
                                    frmMain.flexRA(intRow + 8, intCol) = ""
                                    frmMain.flexRA(intRow + 9, intCol) = ""
                                    frmMain.flexRA(intRow + 12, intCol) = ""
                                    frmMain.flexRA(intRow + 10, intCol) = ""
                                    sngQSum = 0
                                    For intColSum = 3 To intCol - 1
                                        sngQSum = sngQSum + CSngSafty(frmMain.flexRA(intRow + 3, intColSum))
                                    Next
                                    Debug.Print(CStr(frmMain.flexRA(intRow + 2, intCol) & " " & frmMain.flexRA(intRow + 1, intCol)))
                                    If intWC_DEVQ_Flg = 1 Then
                                        If intBR_Flg = 0 Then
                                            For intWCIdx = 0 To intWC_Count - 1
                                                If intWCCol(intWCIdx) = intCol Then
                                                    sngQSum = sngQ0 - sngQSum
                                                End If
                                            Next
                                        End If
                                    End If
                                    If intWC_Count > 0 Then
                                        If intMode = -1 Then
                                            frmMain.flexRA(intRow + 3, intCol) = sngQ0 - sngQSum
                                        Else
                                            frmMain.flexRA(intRow + 3, intCol) = Format(sngQ0 - sngQSum, "0.##")
                                        End If
                                    Else
                                        If intMode = -1 Then
                                            frmMain.flexRA(intRow + 3, intCol) = sngQ0 - sngQSum
                                        Else
                                            frmMain.flexRA(intRow + 3, intCol) = Format(sngQ0 - sngQSum, "0.##")
                                        End If
                                    End If
                                    If sngQ0 - sngQSum <= 0 Then
                                        frmMain.flexRA(intRow + 3, intCol) = ""
                                    End If
                                Else
                                    If intMode = -1 Then
                                        frmMain.flexRA(intRow + 3, intCol) = sngQ
                                        frmMain.flexRA(intRow + 8, intCol) = sngL
                                        frmMain.flexRA(intRow + 9, intCol) = sngPs
                                        frmMain.flexRA(intRow + 12, intCol) = sngP1Bu
                                        frmMain.flexRA(intRow + 10, intCol) = sngPv
                                    Else
                                        frmMain.flexRA(intRow + 3, intCol) = Format(sngQ, "0.##")
                                        frmMain.flexRA(intRow + 8, intCol) = Format(sngL, "0.##")
                                        frmMain.flexRA(intRow + 9, intCol) = Format(sngPs, "0.##")
                                        frmMain.flexRA(intRow + 12, intCol) = Format(sngP1Bu, "0.##")
                                        frmMain.flexRA(intRow + 10, intCol) = Format(sngPv, "0.##")
                                        ' In formatted mode, the 本体吸込み last column in the upper
                                        ' pass has its length, Ps, loss and Pv cells blanked. The
                                        ' inner IsKityou_51NewT test needs intBR_Flg = 1, which
                                        ' cannot hold inside this block. At the top row with
                                        ' intWind_Flg set, the flow cell shows sngP1_KeisanBase.
                                        If frmMain.flexRA(1, intCol) = "本体吸込み" And intCol = frmMain.flexRA.Cols.Count - 1 Then
                                            If intBR_Flg = 0 Then
                                                If IsKityou_51NewT(intKIKI_TYPE) = 1 And intBR_Flg = 1 Then
                                                Else
                                                    frmMain.flexRA(intRow + 8, intCol) = ""
                                                    frmMain.flexRA(intRow + 9, intCol) = ""
                                                    frmMain.flexRA(intRow + 12, intCol) = ""
                                                    frmMain.flexRA(intRow + 10, intCol) = ""
                                                End If
                                                If intWind_Flg = 1 And intRow = 2 + intKitchenB Then
                                                    frmMain.flexRA(intRow + 3, intCol) = Format(sngP1_KeisanBase, "0.##")
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                                ' An h part copies its flow, length, Ps and Pv to the block 13
                                ' rows above when that block has a group cell in this column.
                                If strBuzai = "h" Then
                                    intRowH = intRow - 13
                                    If frmMain.flexRA(intRowH + 1, intCol) <> "" Then
                                        If intMode = -1 Then
                                            frmMain.flexRA(intRowH + 3, intCol) = sngQ
                                            frmMain.flexRA(intRowH + 8, intCol) = sngL
                                            frmMain.flexRA(intRowH + 9, intCol) = sngPs
                                            frmMain.flexRA(intRowH + 10, intCol) = sngPv
                                        Else
                                            frmMain.flexRA(intRowH + 3, intCol) = Format(sngQ, "0.##")
                                            frmMain.flexRA(intRowH + 8, intCol) = Format(sngL, "0.##")
                                            frmMain.flexRA(intRowH + 9, intCol) = Format(sngPs, "0.##")
                                            frmMain.flexRA(intRowH + 10, intCol) = Format(sngPv, "0.##")
                                        End If
                                    End If
                                End If
                                sngSize_o = sngSize
                                sngTotalL = sngQ
                            Next
                            ' The loss row +12 is recorded. With gintGFFlg = 1 and a next kind of
                            ' A, H, G, X, Y or h, the loss row of the block 13 rows above is
                            ' recorded as well.
                            If intBR_Flg = 0 Then
                                sngRowU(intCntU) = intRow + 12
                                intCntU = intCntU + 1
                                If strKiki = "A" Or strKiki = "H" Or strKiki = "G" Or strKiki = "X" Or strKiki = "Y" Or strKiki = "h" Then
                                    If basSetDuctSheet.gintGFFlg = 1 Then
                                        sngRowU(intCntU) = intRow - 13 + 12
                                        intCntU = intCntU + 1
                                    End If
                                End If
                            Else
                                sngRowD(intCntD) = intRow + 12
                                intCntD = intCntD + 1
                            End If
                        End If
                    Next
                    ' After the upper pass, the lower pass starts again at the D row and runs down
                    ' to Rows.Count - 2. When the lower pass ends, the Do ends.
                    If intBR_Flg = 0 Then
                        intBR_Flg = 1
                        intRowS = intEndRowD
                        intRowNo = frmMain.flexRA.Rows.Count - 2
                        intDir = 1
                    Else
                        Exit Do
                    End If
                Loop

                ' For each column, every recorded upper loss row is read, set to 0 right of
                ' intTmpColNo, rewritten formatted and added into the total and the upper
                ' subtotal. In formatted mode the subtotal adds the value read back from the cell,
                ' already rounded to two places. The subtotal goes to row intEndRowD - 2, or blank
                ' when 0.
                For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                    sngWorkP1(intCol - 3) = 0
                    sngWorkP1a(intCol - 3) = 0
                    sngWorkP1Du(intCol - 3) = 0
                    For intIdx = 0 To intCntU - 1
                        ' The recorded rows were stored as Single values and are turned back into
                        ' row indexes with CShort.
                        intRow = CShort(sngRowU(intIdx))
                        sngP1Bu = CSngSafty(frmMain.flexRA(intRow, intCol))
                        If intCol > intTmpColNo Then
                            sngP1Bu = 0
                        End If
                        If sngP1Bu <> 0 Then
                            If intRASA = 0 And IsKityou_51NewT(intKIKI_TYPE) = 1 Then
                                sngWorkP1(intCol - 3) += sngP1Bu
                                frmMain.flexRA(intRow, intCol) = Format(sngP1Bu, "0.##")
                                If intMode = -1 Then
                                    sngWorkP1a(intCol - 3) += sngP1Bu
                                Else
                                    sngWorkP1a(intCol - 3) += CSngSafty(frmMain.flexRA(intRow, intCol))
                                End If
                            Else
                                sngWorkP1(intCol - 3) += sngP1Bu
                                frmMain.flexRA(intRow, intCol) = Format(sngP1Bu, "0.##")
                                If intMode = -1 Then
                                    sngWorkP1a(intCol - 3) += sngP1Bu
                                Else
                                    sngWorkP1a(intCol - 3) += CSngSafty(frmMain.flexRA(intRow, intCol))
                                End If
                            End If
                        Else
                            ' A zero loss shows 0, but blank in 本体吸込み columns and in columns right
                            ' of intTmpColNo.
                            frmMain.flexRA(intRow, intCol) = Format(0, "0.##")
                            If frmMain.flexRA(1, intCol) = "本体吸込み" Then
                                frmMain.flexRA(intRow, intCol) = ""
                            End If
                            If intCol > intTmpColNo Then
                                frmMain.flexRA(intRow, intCol) = ""
                            End If
                        End If
                        If sngWorkP1a(intCol - 3) = 0 Then
                            frmMain.flexRA(intEndRowD - 2, intCol) = ""
                        Else
                            frmMain.flexRA(intEndRowD - 2, intCol) = Format(sngWorkP1a(intCol - 3), "0.##")
                        End If
                    Next
                    ' Lower loss rows add into the total and the lower subtotal; the subtotal
                    ' shows in row Rows.Count - 3 when nonzero. In formatted mode the column total
                    ' goes to the last row, blank when 0.
                    For intIdx = 0 To intCntD - 1
                        intRow = CShort(sngRowD(intIdx))
                        sngP1Bu = CSngSafty(frmMain.flexRA(intRow, intCol))
                        If sngP1Bu <> 0 Then
                            sngWorkP1(intCol - 3) += sngP1Bu
                            frmMain.flexRA(intRow, intCol) = Format(sngP1Bu, "0.##")
                            If intMode = -1 Then
                                sngWorkP1Du(intCol - 3) += sngP1Bu
                            Else
                                sngWorkP1Du(intCol - 3) += CSngSafty(frmMain.flexRA(intRow, intCol))
                            End If
                        Else
                            frmMain.flexRA(intRow, intCol) = Format(0, "0.##")
                        End If
                        If sngWorkP1Du(intCol - 3) = 0 Then
                        Else
                            frmMain.flexRA(frmMain.flexRA.Rows.Count - 3, intCol) = Format(sngWorkP1Du(intCol - 3), "0.##")
                        End If
                    Next
                    If intMode = -1 Then
                    Else
                        If sngWorkP1(intCol - 3) = 0 Then
                            frmMain.flexRA(frmMain.flexRA.Rows.Count - 1, intCol) = ""
                        Else
                            frmMain.flexRA(frmMain.flexRA.Rows.Count - 1, intCol) = Format(sngWorkP1(intCol - 3), "0.##")
                        End If
                    End If
                Next
                ' sngP1Max becomes the largest upper subtotal and sngP1aMax the largest lower
                ' subtotal across the columns. Both are read back from their subtotal rows.
                sngP1Max = 0
                sngP1aMax = 0
                For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                    If intEndRowD > 3 Then
                        Debug.Print(CStr(frmMain.flexRA(intEndRowD - 2, intCol)))
                        If sngP1Max < CSngSafty(frmMain.flexRA(intEndRowD - 2, intCol)) Then
                            sngP1Max = CSngSafty(frmMain.flexRA(intEndRowD - 2, intCol))
                        End If
                    End If
                    If sngP1aMax < CSngSafty(frmMain.flexRA(frmMain.flexRA.Rows.Count - 3, intCol)) Then
                        sngP1aMax = CSngSafty(frmMain.flexRA(frmMain.flexRA.Rows.Count - 3, intCol))
                    End If
                Next
                ' sngP1a0 keeps the upper maximum before it is zeroed for RA IsKityou_51NewT
                ' types. It can then still be shown above the D row and stored in gsngPr1Max.
                sngP1a0 = sngP1Max
                If intRASA = 0 And IsKityou_51NewT(intKIKI_TYPE) = 1 Then
                    sngP1Max = 0
                End If
                ' With a positive upper maximum, each column's total becomes its upper subtotal
                ' plus the largest lower subtotal: 12.5 plus 8 gives 20.5. Columns right of
                ' intTmpColNo show blank.
                If sngP1Max > 0 Then
                    For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                        sngWorkP1(intCol - 3) = sngWorkP1a(intCol - 3) + sngP1aMax
                        If intMode = -1 Then
                        Else
                            If sngWorkP1(intCol - 3) = 0 Then
                                frmMain.flexRA(frmMain.flexRA.Rows.Count - 1, intCol) = ""
                            Else
                                frmMain.flexRA(frmMain.flexRA.Rows.Count - 1, intCol) = Format(sngWorkP1(intCol - 3), "0.##")
                            End If
                            If intCol > intTmpColNo Then
                                frmMain.flexRA(frmMain.flexRA.Rows.Count - 1, intCol) = ""
                            End If
                        End If
                    Next
                Else
                    ' With a zero upper maximum and an RA IsKityou_51NewT type, each column's
                    ' total is the largest lower subtotal.
                    If intRASA = 0 Then
                        If IsKityou_51NewT(intKIKI_TYPE) = 1 Then
                            For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                                sngWorkP1(intCol - 3) = sngP1aMax
                                If intMode = -1 Then
                                Else
                                    If sngWorkP1(intCol - 3) = 0 Then
                                        frmMain.flexRA(frmMain.flexRA.Rows.Count - 1, intCol) = ""
                                    Else
                                        frmMain.flexRA(frmMain.flexRA.Rows.Count - 1, intCol) = Format(sngWorkP1(intCol - 3), "0.##")
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
                ' Formatted mode shows the upper maximum in column 3 just above the D row and the
                ' lower maximum in column 3 of row Rows.Count - 2. gsngPr1Max takes the upper
                ' maximum when WC terminals exist.
                If intMode = -1 Then
                Else
                    If intEndRowD > 2 Then
                        frmMain.flexRA(intEndRowD - 1, 3) = Format(sngP1Max, "0.##")
                        If intRASA = 0 And IsKityou_51NewT(intKIKI_TYPE) = 1 Then
                            frmMain.flexRA(intEndRowD - 1, 3) = Format(sngP1a0, "0.##")
                        End If
                    End If
                    frmMain.flexRA(frmMain.flexRA.Rows.Count - 2, 3) = Format(sngP1aMax, "0.##")
                    If intWC_Count > 0 Then
                        gsngPr1Max = sngP1Max
                        If intRASA = 0 And IsKityou_51NewT(intKIKI_TYPE) = 1 Then
                            gsngPr1Max = sngP1a0
                        End If
                    End If
                End If
                ' Only the last recorded lower loss row is checked. Where its loss is 0 and the
                ' group number at that row - 12 + 1 is not positive, the column's lower subtotal
                ' is blanked.
                For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                    For intIdx = intCntD - 1 To intCntD - 1
                        If sngRowD(intIdx) <> 0 Then
                            intRow = CShort(sngRowD(intIdx))
                            sngP1Bu = CSngSafty(frmMain.flexRA(intRow, intCol))
                            intRowP = 0
                            intRowP = intRow - 12
                            If sngP1Bu = 0 Then
                                If CIntSafty(frmMain.flexRA(intRowP + 1, intCol)) > 0 Then
                                    Debug.Print(CStr(frmMain.flexRA(intRowP + 1, intCol)))
                                Else
                                    frmMain.flexRA(frmMain.flexRA.Rows.Count - 3, intCol) = ""
                                End If
                            End If
                        End If
                    Next
                Next

            ' Scheme 1, 2 walks top-down. sngTanmatuQ holds the flow carried from block to block,
            ' indexed by the grid column number itself rather than column - 3.
            Case 1, 2
                On Error Resume Next '2007.3.6 スタートからの距離の計算でエラーが発生した場合の対応
                ReDim intWCCol_SA(basSetDuctSheet.gintTanmatuMax)
                intWCCnt_SA = 0
                intInnerCount_SA = 0
                ReDim intBRCol_SA(2)
                ReDim sngTanmatuQ(basSetDuctSheet.gintTanmatuMax)
                intColS = 0
                intColE = 0
                intSRowSA = 0
                intRowSearch3 = 0
                strBuzaiUp = ""
                sngQWork = 0
                For intIdx = 0 To basSetDuctSheet.gintTanmatuMax
                    intWCCol_SA(intIdx) = 0
                Next
                For intIdx = 0 To 1
                    intBRCol_SA(intIdx) = 0
                Next
                For intIdx = 0 To basSetDuctSheet.gintTanmatuMax
                    sngTanmatuQ(intIdx) = 0
                Next
                ' This BR and WC preset follows the Case 0 setup, using its own arrays.
                intEndRowSA = frmMain.flexRA.FindRow("D", 1, 1, False, True, False)
                If intBR1Q_Cnt > 0 Then
                    intBRCntSA = 3
                    If frmMain.flexRA1.Rows.Count > 2 Then
                        For intRow = 1 To 1
                            For intCol = 3 To frmMain.flexRA1.Cols.Count - 1 Step 3
                                If frmMain.flexRA1(intRow, intCol) = "D" Then
                                    If intBR1_Flg = frmMain.flexRA1(intRow, intCol - 1) - 1 Then
                                        intBRCol_SA(0) = intBRCntSA
                                    End If
                                    If intBR2_Flg = frmMain.flexRA1(intRow, intCol - 1) - 1 Then
                                        intBRCol_SA(1) = intBRCntSA
                                    End If
                                    intBRCntSA = intBRCntSA + 1
                                End If
                            Next
                        Next
                    End If
                    intBRCntSA = 0
                    For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                        If basSetDuctSheet.gstrWC_BR(intCol) = "BR" Then
                            frmMain.flexRA(2 + intKitchenB + 3, intCol) = sngWC_Q
                            intBRCol_SA(intBRCntSA) = intCol
                            If intBRCntSA = 0 Then
                                mintBR1Col = intCol
                            Else
                                mintBR2Col = intCol
                            End If
                            intBRCntSA = intBRCntSA + 1
                        Else
                            frmMain.flexRA(2 + intKitchenB + 3, intCol) = 0
                        End If
                    Next
                Else
                    For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                        If basSetDuctSheet.gstrWC_BR(intCol) = "WC" Then
                            frmMain.flexRA(2 + intKitchenB + 3, intCol) = sngWC_Q
                            intWCCol_SA(intWCCnt_SA) = intCol
                            intWCCnt_SA = intWCCnt_SA + 1
                        End If
                    Next
                End If
                ' The upper pass runs with step +1 from 2 + intKitchenB down to the D row. The
                ' lower pass is set up when it ends.
                intCntU = 0
                intCntD = 0
                sngQ2_Q = sngQ0
                sngTotalL = sngQ2_Q
                intBR_Flg = 0
                intRowStart = 2 + intKitchenB
                intRowEnd = intEndRowSA
                intDirSA = 1
                ' When the top row is not D, each column's top flow (+3) is preset. sngQ2_Q starts
                ' as an even share, e.g. (300 - 30) / (4 - 1) = 90 with one WC and four columns.
                ' WC and BR columns get sngWC_Q and T1 columns get 0.
                If frmMain.flexRA(2 + intKitchenB, 1) <> "D" Then
                    If intWC_Count > 0 Then
                        If intHontaiColNo - intWC_Count > 0 Then
                            sngQ2_Q = (sngQ0 - sngWC_Q * intWC_Count) / (intHontaiColNo - intWC_Count)
                        Else
                            sngQ2_Q = sngQ0 - sngWC_Q * intWC_Count
                        End If
                        sngTotalL = sngQ2_Q
                    Else
                        If intBR1Q_Cnt > 0 Then
                            If intHontaiColNo - intBR1Q_Cnt > 0 Then
                                sngQ2_Q = sngQ0 / (intHontaiColNo - intBR1Q_Cnt)
                            Else
                                sngQ2_Q = sngQ0
                            End If
                            sngTotalL = sngQ2_Q
                        Else
                            sngQ2_Q = sngQ0 / intHontaiColNo
                            sngTotalL = sngQ2_Q
                        End If
                    End If
                    For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                        If basSetDuctSheet.gstrWC_BR(intCol) = "WC" Then
                            frmMain.flexRA(2 + intKitchenB + 3, intCol) = sngWC_Q
                        Else
                            If basSetDuctSheet.gstrWC_BR(intCol) = "BR" Then 'BR2がある場合もBR以外を計算する。2003.5.12
                                frmMain.flexRA(2 + intKitchenB + 3, intCol) = sngWC_Q
                            Else
                                If basSetDuctSheet.gstrWC_BR(intCol) = "T1" Then
                                    frmMain.flexRA(2 + intKitchenB + 3, intCol) = 0
                                Else
                                    ' With gintDuctToatu = 1, columns with a group number take
                                    ' gsngDevQ directly. Otherwise they take sngQ0, less the WC
                                    ' flows when present, times the ratio gsngDev. Both arrays are
                                    ' indexed by column - 3.
                                    If basSetDuctSheet.gintDuctToatu = 1 Then '送風機のターミナルはダクト途中とする
                                        If frmMain.flexRA(2 + intKitchenB + 1, intCol) <> 0 Then
                                            sngQ2_Q = gsngDevQ(intCol - 3)
                                            frmMain.flexRA(2 + intKitchenB + 3, intCol) = sngQ2_Q
                                        End If
                                    Else
                                        If frmMain.flexRA(2 + intKitchenB + 1, intCol) <> 0 Then
                                            If intWC_Count > 0 Then
                                                sngQ2_Q = (sngQ0 - sngWC_Q * intWC_Count) * gsngDev(intCol - 3)
                                            Else
                                                If intBR1Q_Cnt > 0 Then
                                                    sngQ2_Q = sngQ0 * gsngDev(intCol - 3)
                                                Else
                                                    sngQ2_Q = sngQ0 * gsngDev(intCol - 3)
                                                End If
                                            End If
                                            ' A 本体吸込み last column instead gets sngQ0 less the
                                            ' preset flows of the other columns: 200 less 60 and
                                            ' 70 gives 70.
                                            If frmMain.flexRA(1, intCol) = "本体吸込み" And intCol = frmMain.flexRA.Cols.Count - 1 Then
                                                intColSum2 = 0
                                                sngCalcWork = 0
                                                For intColSum2 = 3 To frmMain.flexRA.Cols.Count - 1
                                                    If frmMain.flexRA(1, intColSum2) <> "本体吸込み" Then
                                                        sngCalcWork = sngCalcWork + CSngSafty(frmMain.flexRA(2 + intKitchenB + 3, intColSum2))
                                                    End If
                                                Next
                                                sngQ2_Q = sngQ0 - sngCalcWork
                                            End If
                                            frmMain.flexRA(2 + intKitchenB + 3, intCol) = sngQ2_Q
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If

                Do
                    ' The carried flows restart at zero at the start of each pass.
                    For intIdx = 0 To basSetDuctSheet.gintTanmatuMax
                        sngTanmatuQ(intIdx) = 0
                    Next
                    For intRow = intRowStart To intRowEnd Step intDirSA
                        strKiki = CStr(frmMain.flexRA(intRow, 1))
                        strKigou = CStr(frmMain.flexRA(intRow, 3))
                        If strKiki = "D" And strKigou = "" Then
                            strKigou = frmMain.lblHinban.Text
                        End If
                        If strKiki <> "" And strKigou = "" Then
                            For intCol = 4 To frmMain.flexRA.Cols.Count - 1
                                strKigou = CStr(frmMain.flexRA(intRow, intCol))
                                If strKigou <> "" Then Exit For
                            Next
                        End If
                        If Trim(strKigou) = "" Then
                        ElseIf strKiki = "D" Then
                            sngQ2_Q = sngQ0
                            sngTotalL = sngQ2_Q
                            ' In the lower pass at D, the D loss row is recorded. ReadDevD
                            ' receives the codes in column 3 at D + 1 and D + 14, with
                            ' intInnerCount_SA as it stands. Each column then carries sngQ0 *
                            ' intHontaiKen / intHontaiP, or the full sngQ0 when either result is
                            ' 0.
                            If intBR_Flg = 1 Then 'BR系
                                If intRow + intDirSA * 15 < 1 Then
                                    Exit For
                                End If
                                sngRowD(intCntD) = intRow + 12
                                intCntD = intCntD + 1
                                strKiki = CStr(frmMain.flexRA(intRow + intDirSA * 15, 1))
                                intHontaiCd = 0
                                intHontaiPos = 0
                                intHontaiCd = CShort(frmMain.flexRA(intRow + 1, 3))
                                intHontaiPos = CShort(frmMain.flexRA(intRow + 13 + 1, 3))
                                ReadDevD(intHontaiCd, intHontaiPos, intInnerCount_SA, intHontaiP, intHontaiKen)
                                For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                                    If intHontaiP = 0 Then
                                        sngTanmatuQ(intCol) = sngTotalL
                                    Else
                                        If intHontaiKen = 0 Then
                                            sngTanmatuQ(intCol) = sngTotalL
                                        Else
                                            sngTanmatuQ(intCol) = sngTotalL * (intHontaiKen / intHontaiP)
                                        End If
                                    End If
                                Next
                            Else
                                ' In the upper pass at D, the walk stops if the next row would
                                ' pass Rows.Count - 2.
                                If intRow + intDirSA > frmMain.flexRA.Rows.Count - 2 Then
                                    Exit For
                                End If
                                strKiki = CStr(frmMain.flexRA(intRow + intDirSA, 1))
                            End If
                        ElseIf strKiki = "" Then
                        ElseIf strKiki = "R" Or strKiki = "RT" Then
                            ' R and RT rows take their flow from the carried value, only where the
                            ' part code at +2 is set. Results use the same offsets as in Case 0.
                            sngTotalL = sngQ2_Q
                            For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                                If frmMain.flexRA(intRow + 2, intCol) <> "" Then
                                    sngQWork = sngTanmatuQ(intCol)
                                Else
                                    sngQWork = 0
                                End If
                                sngQ = sngQWork
                                sngSize = CSngSafty(frmMain.flexRA(intRow + 5, intCol))
                                sngL = CSngSafty(frmMain.flexRA(intRow + 4, intCol))
                                sngPuPA = CSngSafty(frmMain.flexRA(intRow + 10, intCol))
                                sngPuPB = CSngSafty(frmMain.flexRA(intRow + 11, intCol))
                                sngKeisu = CSngSafty(frmMain.flexRA(intRow + 12, intCol))
                                If sngPuPB = 0 Or sngKeisu = 0 Then
                                    If intBR_Flg = 1 And intCol > 3 Then
                                        sngPuPB = CSngSafty(frmMain.flexRA(intRow + 11, 3))
                                        sngKeisu = CSngSafty(frmMain.flexRA(intRow + 12, 3))
                                    End If
                                End If
                                sngPuL = CSngSafty(frmMain.flexRA(intRow + 13, intCol))
                                If gintQs_Out = 1 Then
                                    sngFusoku_Wind = Cal_Fusoku(sngQ, sngSize)
                                    sngPv = Cal_Pv(sngFusoku_Wind)
                                    sngP1Bu = Cal_AtuDu(sngPuPB, sngPuPA, sngSize, sngPuL, sngKeisu, sngPv)
                                    sngPs = 0
                                Else
                                    sngPs = Cal_Ps(sngL, sngSize)
                                    sngP1Bu = Cal_P1Du(sngPuPB, sngPuPA, sngSize, sngKeisu, sngPuL, sngPs, sngQ, sngL)
                                    sngPv = 0
                                End If
                                If intMode = -1 Then
                                    frmMain.flexRA(intRow + 14, intCol) = sngP1Bu
                                    frmMain.flexRA(intRow + 3, intCol) = sngQ
                                    frmMain.flexRA(intRow + 4, intCol) = sngL
                                    frmMain.flexRA(intRow + 8, intCol) = sngPs
                                    frmMain.flexRA(intRow + 9, intCol) = sngPv
                                Else
                                    frmMain.flexRA(intRow + 14, intCol) = sngP1Bu
                                    frmMain.flexRA(intRow + 3, intCol) = Format(sngQ, "0.##")
                                    frmMain.flexRA(intRow + 4, intCol) = Format(sngL, "0.##")
                                    frmMain.flexRA(intRow + 8, intCol) = Format(sngPs, "0.##")
                                    frmMain.flexRA(intRow + 9, intCol) = Format(sngPv, "0.##")
                                End If
                                ' Only a nonzero flow replaces the carried value, so a column
                                ' without a part code keeps what it carried.
                                If sngQ <> 0 Then
                                    sngTanmatuQ(intCol) = sngQ
                                End If
                            Next
                            If intBR_Flg = 0 Then
                                sngRowU(intCntU) = intRow + 14
                                intCntU = intCntU + 1
                            Else
                                sngRowD(intCntD) = intRow + 14
                                intCntD = intCntD + 1
                            End If
                        Else
                            ' sngTanmatuQ_o snapshots the carried flows before this row, so merges
                            ' below sum values from the previous block rather than values already
                            ' updated in this row.
                            strBuzaiSA = ""
                            ReDim sngTanmatuQ_o(basSetDuctSheet.gintTanmatuMax)
                            For intIdx = 0 To basSetDuctSheet.gintTanmatuMax
                                sngTanmatuQ_o(intIdx) = sngTanmatuQ(intIdx)
                            Next
                            For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                                strBuzaiSA = CStr(frmMain.flexRA(intRow + 2, intCol))
                                ' And binds tighter than Or here. The first row of each pass keeps
                                ' the flow already in its +3 cell.
                                If intBR_Flg = 0 And intRow = 2 + intKitchenB Or intBR_Flg = 1 And intRow = intRowStart Then
                                Else
                                    ' intSRowSA becomes the nearest row with a kind and a
                                    ' non-blank cell in this column, searched upwards in the upper
                                    ' pass and downwards in the lower pass.
                                    If intBR_Flg = 0 Then
                                        For intRowSearch3 = intRow - 1 To 2 + intKitchenB Step -1
                                            If frmMain.flexRA(intRowSearch3, 1) <> "" Then
                                                If frmMain.flexRA(intRowSearch3, intCol) <> "" Then
                                                    intSRowSA = intRowSearch3
                                                    strBuzaiUp = CStr(frmMain.flexRA(intRowSearch3 + 2, intCol))
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    Else
                                        For intRowSearch3 = intRow + 1 To frmMain.flexRA.Rows.Count - 2
                                            If frmMain.flexRA(intRowSearch3, 1) <> "" Then
                                                If frmMain.flexRA(intRowSearch3, intCol) <> "" Then
                                                    intSRowSA = intRowSearch3
                                                    strBuzaiUp = CStr(frmMain.flexRA(intRowSearch3 + 2, intCol))
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    End If
                                    ' The part code decides the flow. Blank gives 0, Box gives the
                                    ' carried flow, a code starting with B, C, c or T merges its
                                    ' group, and any other code gives the carried flow.
                                    If strBuzaiSA = "" Then
                                        intColS = 0
                                        intColE = 0
                                        frmMain.flexRA(intRow + 3, intCol) = 0
                                    Else
                                        If strBuzaiSA = "Box" Then
                                            frmMain.flexRA(intRow + 3, intCol) = sngTanmatuQ(intCol)
                                        Else
                                            If AnsiLeftB(strBuzaiSA, 1) = "B" Or AnsiLeftB(strBuzaiSA, 1) = "C" Or AnsiLeftB(strBuzaiSA, 1) = "c" Or AnsiLeftB(strBuzaiSA, 1) = "T" Then
                                                intStartCol1SA = 0
                                                intStartCol2SA = 0
                                                intStartColNoSA = 0
                                                ' intColS and intColE become the first and last
                                                ' columns that carry this column's group number at
                                                ' +1.
                                                intStartColNoSA = CShort(frmMain.flexRA(intRow + 1, intCol))
                                                For intColK2 = 3 To frmMain.flexRA.Cols.Count - 1
                                                    If frmMain.flexRA(intRow + 1, intColK2) = intStartColNoSA Then
                                                        If intStartCol1SA = 0 Then
                                                            intStartCol1SA = intColK2
                                                            intColS = intColK2
                                                        Else
                                                            intStartCol2SA = intColK2
                                                            intColE = intColK2
                                                        End If
                                                    End If
                                                Next
                                                ' Merging adds the previous block's carried flow
                                                ' once per run of equal group numbers on the
                                                ' intSRowSA block: with 5, 5, 6 there, the first and
                                                ' third columns add in. In the lower pass, a change
                                                ' of the number 14 rows down instead splits.
                                                ' ReadDevD gives the share, this column's
                                                ' sngTanmatuQ takes it, and sngQTotal restarts at
                                                ' that column's flow.
                                                sngQTotal = 0
                                                intNowNo = 0
                                                intPreNo = 0
                                                intData = 0
                                                intInnerCount_SA = 0
                                                For intColK2 = intColS To intColE
                                                    If intSRowSA = 0 Then
                                                    Else
                                                        intNowNo = CShort(frmMain.flexRA(intSRowSA + 1, intColK2))
                                                        If intNowNo <> intPreNo Then
                                                            sngQTotal += sngTanmatuQ_o(intColK2)
                                                            If intBR_Flg = 1 Then
                                                                If frmMain.flexRA(intRow + 13 + 1, intColK2) <> intData Then
                                                                    intData = CShort(frmMain.flexRA(intRow + 13 + 1, intColK2))
                                                                    intInnerCount_SA = intInnerCount_SA + 1
                                                                    ReadDevD(intStartColNoSA, intData, intInnerCount_SA, intHontaiP, intHontaiKen)
                                                                    sngTotalL = sngTanmatuQ_o(intColK2)
                                                                    sngQ = sngTotalL * (intHontaiKen / intHontaiP)
                                                                    sngTanmatuQ(intCol) = sngQ
                                                                    sngQTotal = sngTanmatuQ_o(intColK2)
                                                                End If
                                                            End If
                                                        End If
                                                        intPreNo = intNowNo
                                                    End If
                                                Next
                                                frmMain.flexRA(intRow + 3, intCol) = sngQTotal
                                            Else
                                                frmMain.flexRA(intRow + 3, intCol) = sngTanmatuQ(intCol)
                                            End If
                                        End If
                                    End If
                                End If
                                ' The loss for the row uses the same offsets and paths as in Case
                                ' 0, but without its zero-size shortcut. The h copy to the block
                                ' 13 rows above follows below.
                                sngQ = CSngSafty(frmMain.flexRA(intRow + 3, intCol))
                                sngSize = CSngSafty(frmMain.flexRA(intRow + 5, intCol))
                                sngL = CSngSafty(frmMain.flexRA(intRow + 8, intCol))
                                sngKeisu = CSngSafty(frmMain.flexRA(intRow + 11, intCol))
                                If AnsiLeftB(strBuzaiSA, 1) = "T" Then
                                    sngKeisu = GetBuzaiMasT(intRow, intCol, intEndRow)
                                    frmMain.flexRA(intRow + 11, intCol) = sngKeisu
                                    If sngKeisu = 0 And strBuzaiSA = "T1" Then
                                        frmMain.flexRA(intRow + 11, intCol) = "-"
                                    End If
                                End If
                                If strBuzaiSA = "X" Or strBuzaiSA = "Y" Then
                                    If gintQs_Out = 1 Then
                                        sngWL_W2 = CSngSafty(frmMain.flexRA(intRow + 6, intCol))
                                        sngWL_H2 = CSngSafty(frmMain.flexRA(intRow + 7, intCol))
                                        sngPv = Cal_Pv_WL(sngQ, sngWL_W2, sngWL_H2)
                                        sngP1Bu = Cal_AtuBu(sngKeisu, sngPv)
                                        sngPs = 0
                                    Else
                                        sngPs = Cal_Ps(sngL, sngSize)
                                        sngP1Bu = Cal_P1Bu(sngPs, sngKeisu, sngQ, sngL)
                                        sngPv = 0
                                    End If
                                Else
                                    If gintQs_Out = 1 Then
                                        sngFusoku_Wind = Cal_Fusoku(sngQ, sngSize)
                                        sngPv = Cal_Pv(sngFusoku_Wind)
                                        sngP1Bu = Cal_AtuBu(sngKeisu, sngPv)
                                        sngPs = 0
                                    Else
                                        sngPs = Cal_Ps(sngL, sngSize)
                                        sngP1Bu = Cal_P1Bu(sngPs, sngKeisu, sngQ, sngL)
                                        sngPv = 0
                                    End If
                                End If
                                If intMode = -1 Then
                                    frmMain.flexRA(intRow + 3, intCol) = sngQ
                                    frmMain.flexRA(intRow + 8, intCol) = sngL
                                    frmMain.flexRA(intRow + 9, intCol) = sngPs
                                    frmMain.flexRA(intRow + 12, intCol) = sngP1Bu
                                    frmMain.flexRA(intRow + 10, intCol) = sngPv
                                Else
                                    frmMain.flexRA(intRow + 3, intCol) = Format(sngQ, "0.##")
                                    frmMain.flexRA(intRow + 8, intCol) = Format(sngL, "0.##")
                                    frmMain.flexRA(intRow + 9, intCol) = Format(sngPs, "0.##")
                                    frmMain.flexRA(intRow + 12, intCol) = Format(sngP1Bu, "0.##")
                                    frmMain.flexRA(intRow + 10, intCol) = Format(sngPv, "0.##")
                                End If
                                If strBuzaiSA = "h" Then
                                    intRowH2 = intRow - 13
                                    If frmMain.flexRA(intRowH2 + 1, intCol) <> "" Then
                                        If intMode = -1 Then
                                            frmMain.flexRA(intRowH2 + 3, intCol) = sngQ
                                            frmMain.flexRA(intRowH2 + 8, intCol) = sngL
                                            frmMain.flexRA(intRowH2 + 9, intCol) = sngPs
                                            frmMain.flexRA(intRowH2 + 10, intCol) = sngPv
                                        Else
                                            frmMain.flexRA(intRowH2 + 3, intCol) = Format(sngQ, "0.##")
                                            frmMain.flexRA(intRowH2 + 8, intCol) = Format(sngL, "0.##")
                                            frmMain.flexRA(intRowH2 + 9, intCol) = Format(sngPs, "0.##")
                                            frmMain.flexRA(intRowH2 + 10, intCol) = Format(sngPv, "0.##")
                                        End If
                                    End If
                                End If
                                sngSize_o = sngSize
                                sngTotalL = sngQ
                                ' In the lower pass, a merging part carries the split share held
                                ' in sngTanmatuQ rather than the flow written to its cell.
                                If intBR_Flg = 1 Then
                                    If AnsiLeftB(strBuzaiSA, 1) = "B" Or AnsiLeftB(strBuzaiSA, 1) = "C" Or AnsiLeftB(strBuzaiSA, 1) = "c" Or AnsiLeftB(strBuzaiSA, 1) = "T" Then
                                        sngQ = sngTanmatuQ(intCol)
                                    End If
                                End If
                                If sngQ <> 0 Then
                                    sngTanmatuQ(intCol) = sngQ
                                End If
                                ' A T2 part whose left neighbour has zero flow copies its carried
                                ' flow, and its flow, length, Ps and Pv cells, one column to the
                                ' left.
                                If strBuzaiSA = "T2" And intCol > 3 Then
                                    If CSngSafty(frmMain.flexRA(intRow + 3, intCol - 1)) = 0 Then
                                        sngTanmatuQ(intCol - 1) = sngTanmatuQ(intCol)
                                        frmMain.flexRA(intRow + 3, intCol - 1) = frmMain.flexRA(intRow + 3, intCol)
                                        frmMain.flexRA(intRow + 8, intCol - 1) = frmMain.flexRA(intRow + 8, intCol)
                                        frmMain.flexRA(intRow + 9, intCol - 1) = frmMain.flexRA(intRow + 9, intCol)
                                        frmMain.flexRA(intRow + 10, intCol - 1) = frmMain.flexRA(intRow + 10, intCol)
                                    End If
                                End If
                            Next
                            ' Loss rows are recorded as in Case 0, with the extra GF row placed
                            ' before the current one.
                            If intBR_Flg = 0 Then
                                If strKiki = "A" Or strKiki = "H" Or strKiki = "G" Or strKiki = "X" Or strKiki = "Y" Or strKiki = "h" Then
                                    If basSetDuctSheet.gintGFFlg = 1 Then
                                        sngRowU(intCntU) = intRow - 13 + 12
                                        intCntU = intCntU + 1
                                    End If
                                End If
                                sngRowU(intCntU) = intRow + 12
                                intCntU = intCntU + 1
                            Else
                                sngRowD(intCntD) = intRow + 12
                                intCntD = intCntD + 1
                            End If
                        End If
                    Next
                    ' The lower pass starts at the D row and ends at the last row with a kind in
                    ' column 1, found by scanning up from Rows.Count - 2.
                    If intBR_Flg = 0 Then
                        intBR_Flg = 1
                        intRowStart = intEndRowSA
                        For intRow = frmMain.flexRA.Rows.Count - 2 To intEndRowSA Step -1
                            If frmMain.flexRA(intRow, 1) <> "" Then
                                intRowEnd = intRow
                                Exit For
                            End If
                        Next
                        intDirSA = 1
                        sngQ2_Q = sngQ0
                        sngTotalL = sngQ2_Q
                    Else
                        Exit Do
                    End If
                Loop

                ' intHontaiColNo is set back to the count captured at the start.
                intHontaiColNo = BR_Cnt
                ' Summing works as in Case 0, except that only nonzero losses are rewritten,
                ' nothing is blanked right of intTmpColNo, and RA IsKityou_51NewT types drop the
                ' upper losses.
                For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                    sngWorkP1(intCol - 3) = 0
                    sngWorkP1a(intCol - 3) = 0
                    sngWorkP1Du(intCol - 3) = 0
                    For intIdx = 0 To intCntU - 1
                        intRow = CShort(sngRowU(intIdx))
                        sngP1Bu = CSngSafty(frmMain.flexRA(intRow, intCol))
                        If intRASA = 0 Then
                            If IsKityou_51NewT(intKIKI_TYPE) = 1 Then
                                sngP1Bu = 0
                            End If
                        End If
                        If sngP1Bu <> 0 Then
                            sngWorkP1(intCol - 3) += sngP1Bu
                            sngWorkP1a(intCol - 3) += sngP1Bu
                            frmMain.flexRA(intRow, intCol) = Format(sngP1Bu, "0.##")
                        End If
                        If sngWorkP1a(intCol - 3) = 0 Then
                        Else
                            frmMain.flexRA(intEndRowSA - 2, intCol) = Format(sngWorkP1a(intCol - 3), "0.##")
                        End If
                    Next
                    For intIdx = 0 To intCntD - 1
                        intRow = CShort(sngRowD(intIdx))
                        sngP1Bu = CSngSafty(frmMain.flexRA(intRow, intCol))
                        If sngP1Bu <> 0 Then
                            sngWorkP1(intCol - 3) += sngP1Bu
                            sngWorkP1Du(intCol - 3) += sngP1Bu
                            frmMain.flexRA(intRow, intCol) = Format(sngP1Bu, "0.##")
                        End If
                        If sngWorkP1Du(intCol - 3) = 0 Then
                        Else
                            frmMain.flexRA(frmMain.flexRA.Rows.Count - 3, intCol) = Format(sngWorkP1Du(intCol - 3), "0.##")
                        End If
                    Next
                Next
                ' The maxima and totals follow Case 0 without the sngP1a0 step. Columns right of
                ' intTmpColNo show a blank total in formatted mode.
                sngP1Max = 0
                sngP1aMax = 0
                For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                    If sngP1Max < CSngSafty(frmMain.flexRA(intEndRowSA - 2, intCol)) Then
                        sngP1Max = CSngSafty(frmMain.flexRA(intEndRowSA - 2, intCol))
                    End If
                    If sngP1aMax < CSngSafty(frmMain.flexRA(frmMain.flexRA.Rows.Count - 3, intCol)) Then
                        sngP1aMax = CSngSafty(frmMain.flexRA(frmMain.flexRA.Rows.Count - 3, intCol))
                    End If
                Next
                If sngP1Max > 0 Then
                    For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                        sngWorkP1(intCol - 3) = sngWorkP1a(intCol - 3) + sngP1aMax
                        If intMode = -1 Then
                        Else
                            frmMain.flexRA(frmMain.flexRA.Rows.Count - 1, intCol) = Format(sngWorkP1(intCol - 3), "0.##")
                            If intCol > intTmpColNo Then
                                frmMain.flexRA(frmMain.flexRA.Rows.Count - 1, intCol) = ""
                            End If
                        End If
                    Next
                End If
                If intMode = -1 Then
                Else
                    If intEndRowSA > 2 Then
                        frmMain.flexRA(intEndRowSA - 1, 3) = Format(sngP1Max, "0.##")
                    End If
                    frmMain.flexRA(frmMain.flexRA.Rows.Count - 2, 3) = Format(sngP1aMax, "0.##")
                    If intWC_Count > 0 Then
                        gsngPr1Max = sngP1Max
                    End If
                End If

            ' Scheme 3 walks each column on its own from row 2 and ignores intKitchenB. The even
            ' share is (sngQ0 - sngWC_Q) / (intHontaiColNo - 1) with a WC flow, e.g. (250 - 30) /
            ' 4 = 55 for five columns, or sngQ0 / intHontaiColNo without one.
            Case 3
                If sngWC_Q > 0 Then
                    sngQ2_Q = (sngQ0 - sngWC_Q) / (intHontaiColNo - 1)
                    sngTotalL = sngQ2_Q
                Else
                    sngQ2_Q = sngQ0 / intHontaiColNo
                    sngTotalL = sngQ2_Q
                End If
                On Error Resume Next
                ' Row 5 receives each column's starting flow: the WC flow where row 4 is H, and
                ' the even share elsewhere.
                If frmMain.flexRA(2, 1) <> "D" Then
                    For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                        If frmMain.flexRA(4, intCol) = "H" And sngWC_Q > 0 Then
                            frmMain.flexRA(5, intCol) = sngWC_Q
                        Else
                            frmMain.flexRA(5, intCol) = sngQ2_Q
                        End If
                    Next
                End If
                intBR_Flg = 0
                For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                    If sngWC_Q > 0 Then
                        sngQ2_Q = (sngQ0 - sngWC_Q) / (intHontaiColNo - 1)
                        sngTotalL = sngQ2_Q
                    Else
                        sngQ2_Q = sngQ0 / intHontaiColNo
                        sngTotalL = sngQ2_Q
                    End If
                    intBR_Flg = 0
                    intCntU = 0
                    intCntD = 0
                    ' In this walk sngRowU and sngRowD collect loss values, not row numbers. Each
                    ' D row raises intBR_Flg and restarts the lower count. It also takes a size,
                    ' in thousandths, from flexBuzai column 8, on the row whose column 2 matches
                    ' the code two rows down.
                    For intRow = 2 To frmMain.flexRA.Rows.Count - 2
                        strKiki = CStr(frmMain.flexRA(intRow, 1))
                        strKigou = CStr(frmMain.flexRA(intRow, intCol))
                        If strKiki = "D" And strKigou = "" Then
                            strKigou = frmMain.lblHinban.Text
                        End If
                        If Trim(strKigou) = "" Then
                        ElseIf strKiki = "D" Then
                            sngQ2_Q = sngQ0
                            sngTotalL = sngQ2_Q
                            If intRow + 1 + 1 < frmMain.flexRA.Rows.Count - 2 Then
                                intData = CShort(frmMain.flexRA(intRow + 1 + 1, intCol))
                                intBuzaiRow = frmMain.flexBuzai.FindRow(CStr(intData), 1, 2, False, True, False)
                                If intBuzaiRow <> -1 Then
                                    sngSize_o = frmMain.flexBuzai(intBuzaiRow, 8) / 1000
                                End If
                            End If
                            intBR_Flg = intBR_Flg + 1
                            intCntD = 0
                        ElseIf strKiki = "" Then
                        ElseIf strKiki = "R" Or strKiki = "RT" Then
                            ' R and RT rows use the running flow sngTotalL as their flow.
                            sngQ = sngTotalL
                            sngSize = CSngSafty(frmMain.flexRA(intRow + 5, intCol))
                            sngL = CSngSafty(frmMain.flexRA(intRow + 4, intCol))
                            sngPuPA = CSngSafty(frmMain.flexRA(intRow + 10, intCol))
                            sngPuPB = CSngSafty(frmMain.flexRA(intRow + 11, intCol))
                            sngKeisu = CSngSafty(frmMain.flexRA(intRow + 12, intCol))
                            If sngPuPB = 0 Or sngKeisu = 0 Then
                                If intBR_Flg = 1 And intCol > 3 Then
                                    sngPuPB = CSngSafty(frmMain.flexRA(intRow + 11, 3))
                                    sngKeisu = CSngSafty(frmMain.flexRA(intRow + 12, 3))
                                End If
                            End If
                            sngPuL = CSngSafty(frmMain.flexRA(intRow + 13, intCol))
                            If gintQs_Out = 1 Then
                                sngFusoku_Wind = Cal_Fusoku(sngQ, sngSize)
                                sngPv = Cal_Pv(sngFusoku_Wind)
                                sngP1Bu = Cal_AtuDu(sngPuPB, sngPuPA, sngSize, sngPuL, sngKeisu, sngPv)
                                sngPs = 0
                            Else
                                sngPs = Cal_Ps(sngL, sngSize)
                                sngP1Bu = Cal_P1Du(sngPuPB, sngPuPA, sngSize, sngKeisu, sngPuL, sngPs, sngQ, sngL)
                                sngPv = 0
                            End If
                            If intBR_Flg = 0 Then
                                sngRowU(intCntU) = sngP1Bu
                                intCntU = intCntU + 1
                            Else
                                sngRowD(intCntD) = sngP1Bu
                                intCntD = intCntD + 1
                            End If
                            If intMode = -1 Then
                            Else
                                frmMain.flexRA(intRow + 14, intCol) = Format(sngP1Bu, "0.##")
                                frmMain.flexRA(intRow + 3, intCol) = Format(sngQ, "0.##")
                                frmMain.flexRA(intRow + 4, intCol) = Format(sngL, "0.##")
                                frmMain.flexRA(intRow + 8, intCol) = Format(sngPs, "0.##")
                            End If
                        Else
                            ' For other rows, row 2 takes the starting flow as set above. B, C, c
                            ' and T kinds in the upper part add up row 5 over the columns sharing
                            ' the group number, and other kinds keep the running flow.
                            If intRow = 2 Then
                                If frmMain.flexRA(4, intCol) = "H" And sngWC_Q > 0 Then
                                    sngQ = sngWC_Q
                                Else
                                    sngQ = sngQ2_Q
                                End If
                            Else
                                If AnsiLeftB(strKiki, 1) = "B" Or AnsiLeftB(strKiki, 1) = "C" Or AnsiLeftB(strKiki, 1) = "c" Or AnsiLeftB(strKiki, 1) = "T" Then
                                    If intBR_Flg = 0 Then
                                        If frmMain.flexRA(intRow + 1, intCol) = frmMain.flexRA(intRow + 1, intCol - 1) Then
                                            sngQ = CSngSafty(frmMain.flexRA(intRow + 3, intCol - 1)) + sngTotalL
                                        End If
                                        intStartCol1_3 = 0
                                        intStartCol2_3 = 0
                                        intStartColNo3 = 0
                                        intStartColNo3 = CShort(frmMain.flexRA(intRow + 1, intCol))
                                        For intColK3 = 3 To frmMain.flexRA.Cols.Count - 1
                                            If frmMain.flexRA(intRow + 1, intColK3) = intStartColNo3 Then
                                                If intStartCol1_3 = 0 Then
                                                    intStartCol1_3 = intColK3
                                                Else
                                                    intStartCol2_3 = intColK3
                                                End If
                                            End If
                                        Next
                                        sngQ = 0
                                        For intColK3 = intStartCol1_3 To intStartCol2_3
                                            ' Row 5 holds the starting flows written above, so the
                                            ' merged flow is the sum of those starts across the
                                            ' group.
                                            sngQ = sngQ + frmMain.flexRA(5, intColK3)
                                        Next
                                    Else
                                        sngQ = sngTotalL
                                    End If
                                Else
                                    sngQ = sngTotalL
                                End If
                            End If
                            sngSize = CSngSafty(frmMain.flexRA(intRow + 5, intCol))
                            sngL = CSngSafty(frmMain.flexRA(intRow + 8, intCol))
                            sngKeisu = CSngSafty(frmMain.flexRA(intRow + 11, intCol))
                            If gintQs_Out = 1 Then
                                sngFusoku_Wind = Cal_Fusoku(sngQ, sngSize)
                                sngPv = Cal_Pv(sngFusoku_Wind)
                                sngP1Bu = Cal_AtuDu(sngPuPB, sngPuPA, sngSize, sngPuL, sngKeisu, sngPv)
                                sngPs = 0
                            Else
                                sngPs = Cal_Ps(sngL, sngSize)
                                sngP1Bu = Cal_P1Bu(sngPs, sngKeisu, sngQ, sngL)
                                sngPv = 0
                            End If
                            If intBR_Flg = 0 Then
                                If intRASA = 0 Then
                                    If IsKityou_51NewT(intKIKI_TYPE) = 1 Then
                                        sngP1Bu = 0
                                    End If
                                End If
                                sngRowU(intCntU) = sngP1Bu
                                intCntU = intCntU + 1
                            Else
                                sngRowD(intCntD) = sngP1Bu
                                intCntD = intCntD + 1
                            End If
                            If intMode = -1 Then
                            Else
                                frmMain.flexRA(intRow + 3, intCol) = Format(sngQ, "0.##")
                                frmMain.flexRA(intRow + 8, intCol) = Format(sngL, "0.##")
                                frmMain.flexRA(intRow + 9, intCol) = Format(sngPs, "0.##")
                                frmMain.flexRA(intRow + 12, intCol) = Format(sngP1Bu, "0.##")
                            End If
                            sngSize_o = sngSize
                            sngTotalL = sngQ
                            ' After a B, C, c or T kind below a D row, the running flow is divided
                            ' by the number of changes along row + 14: 120 with three changes
                            ' gives 40.
                            If intBR_Flg = 1 Then
                                If AnsiLeftB(strKiki, 1) = "B" Or AnsiLeftB(strKiki, 1) = "C" Or AnsiLeftB(strKiki, 1) = "c" Or AnsiLeftB(strKiki, 1) = "T" Then
                                    intDevCnt = 0
                                    intData = 0
                                    For intColK4 = 3 To frmMain.flexRA.Cols.Count - 1
                                        If frmMain.flexRA(intRow + 14, intColK4) <> intData Then
                                            intData = CShort(frmMain.flexRA(intRow + 14, intColK4))
                                            intDevCnt = intDevCnt + 1
                                        End If
                                    Next
                                    sngTotalL = sngQ / intDevCnt
                                End If
                            End If
                        End If
                    Next
                    ' The column total is the sum of every nonzero recorded loss. It shows in the
                    ' last row in formatted mode.
                    sngWorkP1(intCol - 3) = 0
                    For intIdx = 0 To intCntU - 1
                        If sngRowU(intIdx) <> 0 Then
                            sngWorkP1(intCol - 3) += sngRowU(intIdx)
                        End If
                    Next
                    For intIdx = 0 To intCntD - 1
                        If sngRowD(intIdx) <> 0 Then
                            sngWorkP1(intCol - 3) += sngRowD(intIdx)
                        End If
                    Next
                    If intMode = -1 Then
                    Else
                        frmMain.flexRA(frmMain.flexRA.Rows.Count - 1, intCol) = Format(sngWorkP1(intCol - 3), "0.##")
                    End If
                Next
        End Select

        ' intHontaiColNo is raised to the data column count, so the search covers every column.
        ' sngP1 takes the largest total and intMaxCol its index.
        intMaxCol = 0
        sngP1 = 0
        If intHontaiColNo < frmMain.flexRA.Cols.Count - 3 Then
            intHontaiColNo = frmMain.flexRA.Cols.Count - 3
        End If
        ' A top kind of Yt blanks the upper subtotal in column 3 and the column 3 total.
        If frmMain.flexRA(2, 1) = "Yt" Then
            If intMode = -1 Then
            Else
                intFindRow = 0
                intFindRow = frmMain.flexRA.FindRow("D", 1, 1, False, True, False)
                If intFindRow <> -1 Then
                    frmMain.flexRA(intFindRow - 2, 3) = ""
                End If
                frmMain.flexRA(frmMain.flexRA.Rows.Count - 1, 3) = ""
            End If
        End If
        For intIdx = 0 To intHontaiColNo - 1
            If sngP1 < sngWorkP1(intIdx) Then
                sngP1 = sngWorkP1(intIdx)
                intMaxCol = intIdx
            End If
        Next
        ' On a call with gintDuctCalc_UpSw = 1 and no stored position, the column of the largest
        ' total (index + 3) is stored. Later calls with that position then limit the Case 0 column
        ' loops to it.
        If gintDuctCalc_UpSw = 1 And gintDuctCalc_ColPos = -1 Then
            gintDuctCalc_ColPos = intMaxCol + 3
        End If
        ' lblQ1 shows the last sngQ2_Q reached by the walk, and lblP1 the largest total, both to
        ' two decimals.
        frmMain.lblQ1.Text = Format(sngQ2_Q, "0.00")
        frmMain.lblP1.Text = Format(sngP1, "0.00")
        On Error GoTo 0
        Exit Sub
' When ErrMsg returns True, execution resumes at the statement after the one that failed.
' Otherwise the method ends.
CalcDuct_Err:
        If ErrMsg(Err.Number, "CalcDuct") Then
            On Error GoTo 0
            Resume Next
        End If
        On Error GoTo 0
    End Sub
End Module
