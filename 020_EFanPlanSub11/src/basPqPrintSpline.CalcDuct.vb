' Splits the total airflow sngQ0 over the duct grid frmMain.flexRA and fills in each block's flow,
' QB, PS, Pv and loss (PR) cells. It then totals the losses per column and returns the largest
' total in sngP1. The grid is read as stacked row blocks: each starts at a row whose column 1
' holds a symbol, and each value sits at a fixed row offset inside the block. A "D" row divides
' the grid into an upper part, walked first, and a lower part, walked second. Before walking, the
' method counts terminal columns, works out WC or BR flows from the database, and picks one of
' three walking schemes by intToatu. Results also leave through mintBR1Col, mintBR2Col, mdevDEV51,
' gintDuctCalc_ColPos, gsngPr1Max, lblQ1 and lblP1.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module basPqPrintSpline
    ''' <summary>
    ''' When intMode is -1, raw Single values go into the grid and the total rows are skipped; any
    ''' other value writes text in "0.##" format. strHinban keys the tblBathToiletQ lookups and is
    ''' passed to SetToiletDevQ and SetQ_DevQ_51. When intRASA is 0, WC/BR handling is on and the
    ''' scheme comes from flexSystem2 column 22 rather than 23. sngP1 receives the largest
    ''' per-column total, or 0 when none is positive; it is left unchanged when the grid has only
    ''' its header row.
    ''' </summary>
    Public Sub CalcDuct(ByRef intMode As Short, ByRef strHinban As String, ByRef intRASA As Short, ByVal sngQ0 As Single, ByRef sngP1 As Single)
        ' intmode = -1    Over Spec Print
        Dim sngDevA As Single
        Dim intMsg As Short
        Dim sngQ1 As Single
        Dim sngL As Single
        Dim sngW As Single
        Dim sngB As Single
        Dim intDevCnt As Short
        Dim intDevTotal As Short
        Dim i As Short
        Dim intRow As Short
        Dim intCol As Short
        Dim bin32() As String = New String(7) {}    'A(i)用 2進数文字列
        Dim bin30() As String = New String(6) {}    'A(i)用 2進数文字列
        Dim bin31() As String = New String(8) {}    'A(i)用 2進数文字列
        Dim sngQ As Single
        Dim sngQB As Single
        Dim sngD As Single
        Dim sngK As Single
        Dim sngPS As Single
        Dim sngPR As Single
        ' Hold, for each pass, the grid row of every block's loss cell, so the summation after the
        ' walk can revisit them; scheme 3 stores the loss values themselves in the same arrays.
        ' Each holds gintTanmatuMax + 1 entries, and intUpCnt and intDownCnt count the slots in
        ' use.
        Dim sngPtUpColumn(basSetDuctSheet.gintTanmatuMax) As Single
        Dim sngPtDownColumn(basSetDuctSheet.gintTanmatuMax) As Single
        Dim strKigou As String = ""
        Dim intUpDown As Short = 0
        Dim sngDPrev As Single = 0
        Dim sngQA As Single = 0
        Dim intTanmatuCnt As Short = 0
        Dim intUpCnt As Short = 0
        Dim intDownCnt As Short = 0
        Dim strHinban2 As String
        Dim intHontaiLast As Short = 0
        Dim sngWcQ As Single = 0
        Dim strKigouA As String = ""
        Dim intHontID As Short
        Dim intSubNo As Short
        Dim intSubCnt As Short
        Dim intBuzaiID As Short
        Dim intIdx As Short
        Dim intWcCnt As Short
        Dim intBrCnt As Short
        Dim intBr1No As Short
        Dim intBr2No As Short
        Dim intFrCol As Short
        Dim intToCol As Short
        Dim intTanmatuCntSav As Short
        Dim sngPv As Single
        Dim sngFusoku As Single
        Dim sngAtuV As Single
        Dim SisetuKikiCode As Integer = 0
        Dim sngHontaiQ As Single = 0
        Dim intDRow As Short
        Dim intToiletAll As Short
        Dim intBaseRow As Short
        Dim intWcPointCnt As Short
        ' Per-column loss sums, indexed by grid column minus 3, so grid column 3 maps to slot 0;
        ' sngAtuTotal feeds the final maximum that becomes sngP1.
        Dim sngAtuTotal() As Single
        Dim sngAtuUp() As Single
        Dim sngAtuDown() As Single
        Dim intToatu As Short
        Dim sngMaxUp As Single
        Dim sngMaxDown As Single
        Dim intMaxIdx As Short
        Dim sngToiletQ As Single
        Dim sngToiletQ2 As Single
        Dim intDevCode As Short
        Dim intDRowC As Short
        ' Grid columns flagged WC in gstrWC_BR, in left-to-right order; scheme 0 searches this
        ' list when it overrides per-column flows.
        Dim intWcCol() As Short
        Dim intWcColCnt As Short
        Dim intCnt As Short
        Dim intFrRow As Short
        Dim intToRow As Short
        Dim intStep As Short
        Dim intDRowSav As Short
        Dim intBrCol() As Short
        Dim sngMaxUpSav As Single
        Dim intBrIdx As Short
        Dim intSFlg As Short
        Dim strKigouS As String
        Dim intRow2 As Short
        Dim intFoundRow As Short
        Dim intScanRow As Short
        Dim intCol2 As Short
        Dim intStartCol As Short
        Dim intEndCol As Short
        Dim intGroup As Short
        Dim intSearchRow As Short
        Dim strKigouCell As String
        Dim sngCapW As Single
        Dim sngCapL As Single
        Dim sngQSum As Single
        Dim intSumCol As Short
        Dim intHRow As Short
        Dim intBuzaiRow As Short
        Dim intWcColR() As Short
        Dim intWcColCntR As Short
        Dim intCntR As Short
        Dim intBrColR() As Short
        Dim sngColQ() As Single
        Dim intGrpFrCol As Short
        Dim intGrpToCol As Short
        Dim intPrevRow As Short
        Dim intScanRowR As Short
        Dim strPrevKigou As String
        Dim sngColQ1 As Single
        Dim intDRowR As Short
        Dim intFrRowR As Short
        Dim intToRowR As Short
        Dim intStepR As Short
        Dim intBrIdxR As Short
        Dim intSumColR As Short
        Dim sngQSumR As Single
        Dim intDevA As Short
        Dim intDevB As Short
        Dim strKigouR As String
        Dim sngColQSav() As Single
        Dim intGrpCol As Short
        Dim intGrpFirst As Short
        Dim intGrpLast As Short
        Dim intGrpNo As Short
        Dim sngGrpQ As Single
        Dim intGrpVal As Short
        Dim intGrpPrev As Short
        Dim intColCnt As Short
        Dim intDRowY As Short

        ' When gintKitchenFlg is 1, every reference to the top block moves 13 rows down, from row
        ' 2 to row 15, because the code always addresses that block as 2 + intKitchenOfs.
        Dim intKitchenOfs As Short = 0
        If basSetDuctSheet.gintKitchenFlg = 1 Then
            intKitchenOfs = 13
        End If
        ' Rightmost grid column whose ID row holds a non-zero value. Flows and losses to its right
        ' are blanked, or counted as 0, in scheme 0 and in the final totals.
        Dim intLastCol As Short = 0

        ' Until a scheme switches to On Error Resume Next, any runtime error jumps to ErrHandler
        ' at the end of the method.
        On Error GoTo ErrHandler

        ' With only the header row there is nothing to compute, so the method returns before sngP1
        ' or either label is touched.
        If frmMain.flexRA.Rows.Count = 1 Then
            Exit Sub
        End If
        ' Row whose column 1 holds exactly "D", searched from row 1. It separates the upper blocks
        ' from the lower ones and is also passed to GetBuzaiMasT.
        intDRow = frmMain.flexRA.FindRow("D", 1, 1, False, True, False)
        intToiletAll = 0
        ' Data columns start at index 3, so this default counts every data column as a terminal.
        intTanmatuCnt = frmMain.flexRA.Cols.Count - 3
        intBaseRow = 0
        ' The first block starts at row 15 when the top symbol is GF or Box, and at row 2
        ' otherwise; the row after it holds the per-column IDs counted below.
        If frmMain.flexRA(2, 1) = "GF" Or frmMain.flexRA(2, 1) = "Box" Then
            intBaseRow = 15
        Else
            intBaseRow = 2
        End If

        ' Counts terminals as runs of equal non-zero IDs along that ID row. For IDs 5,5,7,0,7 in
        ' columns 3 to 7, the count becomes 1 at the first 5, 2 at the 7, stays put at the 0
        ' (which still resets the comparison) and reaches 3 at the second 7.
        If frmMain.flexRA(2, 1) <> "D" Then
            intTanmatuCnt = 0
            intBuzaiID = 0
            For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                If basCommon.CIntSafty(frmMain.flexRA(intBaseRow + 1, intCol)) <> intBuzaiID Then
                    intBuzaiID = basCommon.CIntSafty(frmMain.flexRA(intBaseRow + 1, intCol))
                    If intBuzaiID > 0 Then
                        intTanmatuCnt = intTanmatuCnt + 1
                    End If
                End If
            Next
            ' An ID row with no non-zero value falls back to counting every data column.
            If intTanmatuCnt = 0 Then
                intTanmatuCnt = frmMain.flexRA.Cols.Count - 3
            End If
        End If
        ' Kept so that scheme 1/2 can restore intTanmatuCnt after its walk.
        intTanmatuCntSav = intTanmatuCnt

        ' Scans right to left and stops at the first non-zero ID. When the top symbol is D, the
        ' scan is skipped and the value stays Cols.Count - 3.
        intLastCol = frmMain.flexRA.Cols.Count - 3
        If frmMain.flexRA(2, 1) <> "D" Then
            intLastCol = 0
            intBuzaiID = 0
            For intCol = frmMain.flexRA.Cols.Count - 1 To 3 Step -1
                If basCommon.CIntSafty(frmMain.flexRA(intBaseRow + 1, intCol)) <> 0 Then
                    intBuzaiID = basCommon.CIntSafty(frmMain.flexRA(intBaseRow + 1, intCol))
                    intLastCol = intCol
                    Exit For
                End If
            Next
            If intLastCol = 0 Then
                intLastCol = frmMain.flexRA.Cols.Count - 3
            End If
        End If

        ' Counts the tblPointD rows of type WC for the system's BuzaiID (flexSystem2 column 8,
        ' current row), leaving out AiteBuzaiID 9999. Later this count times sngWcQ is taken off
        ' sngQ0 to find the remaining flow for the 本体吸込み column.
        intWcPointCnt = 0
        intBuzaiID = CShort(frmMain.flexSystem2(frmMain.flexSystem2.Row, 8))
        basFanPlanning.gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intBuzaiID & " AND SR='WC' AND AiteBuzaiID<>9999 Order by SubNo"
        basFanPlanning.gdbRD = basFanPlanning.gcmd.ExecuteReader()
        While basFanPlanning.gdbRD.Read()
            intWcPointCnt = intWcPointCnt + 1
        End While
        ' The shared reader gdbRD is closed here because gcmd and gdbRD are reused for each
        ' following query.
        basFanPlanning.gdbRD.Close()

        ' A trailing 本体吸込み column adds one extra share to intDevTotal in scheme 0, and its
        ' top-block flow is later shown from sngHontaiQ.
        If frmMain.flexRA(1, frmMain.flexRA.Cols.Count - 1) = "本体吸込み" Then
            intHontaiLast = 1
        End If
        ' Equipment code that steers the IsKityou_51New, IsKityou_51NewT, IsTen and IsBath_All
        ' branches throughout the method.
        SisetuKikiCode = CInt(frmMain.flexSystem2(frmMain.flexSystem2.Row, 29))

        ' Flow per WC or BR outlet. It stays 0 unless intRASA is 0 and WC or BR outlets exist.
        sngWcQ = 0
        intWcCnt = 0
        intBrCnt = 0
        intBr1No = 0
        intBr2No = 0
        If intRASA = 0 Then
            For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                If basSetDuctSheet.gstrWC_BR(intCol) = "WC" Then
                    intWcCnt = intWcCnt + 1
                End If
            Next
            ' The BR column fields are cleared here; they are refilled only by schemes 0 and 1/2,
            ' and only when BR outlets exist.
            mintBR1Col = 0
            mintBR2Col = 0
            ' Columns 26 and 27 name up to two BR outlets. AnsiRightB takes the last byte of each,
            ' which is converted to the outlet number, so a value ending in "2" gives 2. intBrCnt
            ' counts how many of the two are filled.
            If Trim(CStr(frmMain.flexSystem2(frmMain.flexSystem2.Row, 26))) <> "" Then
                intBrCnt = intBrCnt + 1
                intBr1No = CShort(basCommon.AnsiRightB(CStr(frmMain.flexSystem2(frmMain.flexSystem2.Row, 26)), 1))
            End If
            If Trim(CStr(frmMain.flexSystem2(frmMain.flexSystem2.Row, 27))) <> "" Then
                intBrCnt = intBrCnt + 1
                intBr2No = CShort(basCommon.AnsiRightB(CStr(frmMain.flexSystem2(frmMain.flexSystem2.Row, 27)), 1))
            End If
            ' The WC flow depends on the equipment code: the IsKityou_51New branch asks
            ' SetToiletDevQ, and the other branch reads tblBathToiletQ. In both branches,
            ' gintWC_Hantei = 1 skips the lookup and uses a fixed 30.
            If intWcCnt > 0 Then
                If basKikiFlg_N.IsKityou_51New(SisetuKikiCode) = 1 Then
                    If basDuctCalc.gintWC_Hantei = 1 Then
                        sngWcQ = 30
                    Else
                        strKigouA = "A"
                        intBuzaiID = CShort(frmMain.flexSystem2(frmMain.flexSystem2.Row, 8))
                        intSubNo = 0
                        ' Number of SA point rows for the system, passed on to SetToiletDevQ as
                        ' intSubCnt.
                        basFanPlanning.gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intBuzaiID & " AND SR='SA' AND AiteBuzaiID<>9999 Order by SubNo"
                        basFanPlanning.gdbRD = basFanPlanning.gcmd.ExecuteReader()
                        While basFanPlanning.gdbRD.Read()
                            intSubNo = intSubNo + 1
                        End While
                        basFanPlanning.gdbRD.Close()
                        intSubCnt = intSubNo
                        ' Both outputs start at 0, so a value SetToiletDevQ does not set counts as
                        ' no result.
                        sngToiletQ = 0
                        sngToiletQ2 = 0
                        ' A sngToiletQ of 0 leaves sngWcQ at 0. The value 9999 sets intToiletAll
                        ' and keeps sngWcQ at 0, so WC columns go through the remainder logic
                        ' later. Any other value becomes the WC flow.
                        SetToiletDevQ(sngQ0, sngToiletQ, sngToiletQ2, strHinban, intWcPointCnt, intSubCnt)
                        If sngToiletQ <> 0 Then
                            If sngToiletQ = 9999 Then
                                sngWcQ = 0
                                intToiletAll = 1
                            Else
                                sngWcQ = sngToiletQ
                            End If
                        End If
                    End If
                Else
                    If basDuctCalc.gintWC_Hantei = 1 Then
                        sngWcQ = 30
                    Else
                        strKigouA = "A"
                        intHontID = CShort(frmMain.flexSystem2(frmMain.flexSystem2.Row, 7))
                        intSubNo = 0
                        ' Counts the tblBuzaiD rows with Kigou A for the HontID in column 7.
                        ' Either branch of the test adds one, so intSubNo ends as the row count
                        ' and selects the SubNo for tblBathToiletQ.
                        basFanPlanning.gcmd.CommandText = "select * from tblBuzaiD WHERE HontID=" & intHontID & " AND Kigou='" & strKigouA & "' Order by HontID,Kigou"
                        basFanPlanning.gdbRD = basFanPlanning.gcmd.ExecuteReader()
                        While basFanPlanning.gdbRD.Read()
                            If (frmMain.flexSystem2(frmMain.flexSystem2.Row, 10) = 52 Or frmMain.flexSystem2(frmMain.flexSystem2.Row, 10) = 58) And SelectRASA = 0 Then
                                intSubNo = intSubNo + 1
                            Else
                                intSubNo = intSubNo + 1
                            End If
                        End While
                        basFanPlanning.gdbRD.Close()
                        intSubCnt = intSubNo
                        ' Only the first matching row is read. SelectNoti 1 to 16 picks column a1
                        ' to a16 of that row, and any other SelectNoti gives 20. Quotes in
                        ' strHinban are doubled for the SQL literal. With no matching row, sngWcQ
                        ' stays 0.
                        basFanPlanning.gcmdMst.CommandText = "select * from tblBathToiletQ WHERE Hinban='" & Replace(strHinban, "'", "''") & "' AND SubNo=" & intSubNo & " AND Hz=" & basFanPlanning.L_W.Hz & " Order by Hinban,SubNo"
                        basFanPlanning.gdbRDMst = basFanPlanning.gcmdMst.ExecuteReader()
                        While basFanPlanning.gdbRDMst.Read()
                            Select Case SelectNoti
                                Case 1 To 16
                                    sngWcQ = CSng(basFanPlanning.gdbRDMst("a" & SelectNoti))
                                Case Else
                                    sngWcQ = 20
                            End Select
                            Exit While
                        End While
                        basFanPlanning.gdbRDMst.Close()
                        ' A zero result retries the same lookup with SubNo 0.
                        If sngWcQ = 0 Then
                            intSubNo = 0
                            basFanPlanning.gcmdMst.CommandText = "select * from tblBathToiletQ WHERE Hinban='" & Replace(strHinban, "'", "''") & "' AND SubNo=" & intSubNo & " AND Hz=" & basFanPlanning.L_W.Hz & " Order by Hinban,SubNo"
                            basFanPlanning.gdbRDMst = basFanPlanning.gcmdMst.ExecuteReader()
                            While basFanPlanning.gdbRDMst.Read()
                                Select Case SelectNoti
                                    Case 1 To 16
                                        sngWcQ = CSng(basFanPlanning.gdbRDMst("a" & SelectNoti))
                                    Case Else
                                        sngWcQ = 20
                                End Select
                                Exit While
                            End While
                            basFanPlanning.gdbRDMst.Close()
                        End If
                    End If
                End If
            End If
            ' Any BR outlet replaces the WC value. It starts at 20 and becomes the SubNo 0 row's
            ' value when tblBathToiletQ has one, using the same SelectNoti column rule.
            If intBrCnt > 0 Then
                intSubNo = 0
                sngWcQ = 20
                basFanPlanning.gcmdMst.CommandText = "select * from tblBathToiletQ WHERE Hinban='" & Replace(strHinban, "'", "''") & "' AND SubNo=" & intSubNo & " AND Hz=" & basFanPlanning.L_W.Hz & " Order by Hinban,SubNo"
                basFanPlanning.gdbRDMst = basFanPlanning.gcmdMst.ExecuteReader()
                While basFanPlanning.gdbRDMst.Read()
                    Select Case SelectNoti
                        Case 1 To 16
                            sngWcQ = CSng(basFanPlanning.gdbRDMst("a" & SelectNoti))
                        Case Else
                            sngWcQ = 20
                    End Select
                    Exit While
                End While
                basFanPlanning.gdbRDMst.Close()
            End If
        End If

        ' For IsTen or IsBath_All equipment, SetQ_DevQ_51 gets the device code from column 3 of
        ' the row after the D row. Other equipment clears mdevDEV51, and SW 0 keeps scheme 0 from
        ' using the R_QD, R_QK1 and R_QK2 ratios.
        If basKikiFlg_N.IsTen(SisetuKikiCode) = 1 Or basKikiFlg_N.IsBath_All(SisetuKikiCode) = 1 Then
            intDevCode = CShort(frmMain.flexRA(intDRow + 1, 3))
            SetQ_DevQ_51(strHinban, intDevCode)
        Else
            mdevDEV51.SW = 0
            mdevDEV51.R_QD = 0
            mdevDEV51.R_QK1 = 0
            mdevDEV51.R_QK2 = 0
        End If

        ' Sized to gintTanmatuMax + 1 and zero-filled by ReDim; every scheme writes only slots 0
        ' to Cols.Count - 4.
        ReDim sngAtuTotal(basSetDuctSheet.gintTanmatuMax)
        ReDim sngAtuUp(basSetDuctSheet.gintTanmatuMax)
        ReDim sngAtuDown(basSetDuctSheet.gintTanmatuMax)

        ' intToatu picks the walking scheme: 0, 1 or 2 (shared), or 3. gintDuctToatu = 1 forces
        ' scheme 1, which also makes its top-block seeding use gsngDevQ.
        If intRASA = 0 Then
            intToatu = CShort(frmMain.flexSystem2(frmMain.flexSystem2.Row, 22))
        Else
            intToatu = CShort(frmMain.flexSystem2(frmMain.flexSystem2.Row, 23))
        End If
        If basSetDuctSheet.gintDuctToatu = 1 Then
            intToatu = 1
        End If

        ' An intToatu outside 0 to 3 runs no scheme; the loss arrays stay zero and sngP1 ends at
        ' 0.
        Select Case intToatu
            Case 0
                ' From here on, errors no longer reach ErrHandler: a failing grid read or write is
                ' skipped and the walk continues.
                On Error Resume Next
                ' Both column lists are zeroed first. Unused entries stay 0, which never matches a
                ' grid column because data columns start at 3.
                ReDim intWcCol(basSetDuctSheet.gintTanmatuMax)
                intWcColCnt = 0
                intCnt = 0
                ReDim intBrCol(2)
                For i = 0 To basSetDuctSheet.gintTanmatuMax
                    intWcCol(i) = 0
                Next
                For i = 0 To 1
                    intBrCol(i) = 0
                Next
                intDRowC = frmMain.flexRA.FindRow("D", 1, 1, False, True, False)

                ' With BR outlets, row 1 of flexRA1 is scanned every third column from 3 for "D"
                ' cells. The number in the column to the left, minus 1, is compared with intBr1No
                ' and intBr2No, and a match takes the running index, which starts at 3.
                If intBrCnt > 0 Then
                    intBrIdx = 3
                    If frmMain.flexRA1.Rows.Count > 2 Then
                        For intRow = 1 To 1
                            For intCol = 3 To frmMain.flexRA1.Cols.Count - 1 Step 3
                                If frmMain.flexRA1(intRow, intCol) = "D" Then
                                    If intBr1No = frmMain.flexRA1(intRow, intCol - 1) - 1 Then
                                        intBrCol(0) = intBrIdx
                                    End If
                                    If intBr2No = frmMain.flexRA1(intRow, intCol - 1) - 1 Then
                                        intBrCol(1) = intBrIdx
                                    End If
                                    intBrIdx = intBrIdx + 1
                                End If
                            Next
                        Next
                    End If
                    ' BR columns are then taken in grid order from gstrWC_BR. Each one gets sngWcQ
                    ' in the top block's Q row (offset +3), and its column goes into intBrCol and
                    ' mintBR1Col or mintBR2Col. Every non-BR column's top Q is set to 0.
                    intBrIdx = 0
                    For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                        If basSetDuctSheet.gstrWC_BR(intCol) = "BR" Then
                            frmMain.flexRA(2 + intKitchenOfs + 3, intCol) = sngWcQ
                            intBrCol(intBrIdx) = intCol
                            If intBrIdx = 0 Then
                                mintBR1Col = intCol
                            Else
                                mintBR2Col = intCol
                            End If
                            intBrIdx = intBrIdx + 1
                        Else
                            frmMain.flexRA(2 + intKitchenOfs + 3, intCol) = 0
                        End If
                    Next
                Else
                    ' Without BR outlets, WC columns get sngWcQ in the top block's Q row and are
                    ' listed in intWcCol; other columns keep their values.
                    For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                        If basSetDuctSheet.gstrWC_BR(intCol) = "WC" Then
                            frmMain.flexRA(2 + intKitchenOfs + 3, intCol) = sngWcQ
                            intWcCol(intWcColCnt) = intCol
                            intWcColCnt = intWcColCnt + 1
                        End If
                    Next
                    ' The 本体吸込み column takes what is left after the WC points. With sngQ0 150,
                    ' sngWcQ 30 and 2 WC points, it gets 150 - 60 = 90. A remainder of 0 or less
                    ' leaves the cell unchanged.
                    If intWcPointCnt > 0 And sngQ0 > 0 Then
                        For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                            If frmMain.flexRA(1, intCol) = "本体吸込み" And sngQ0 - sngWcQ * intWcPointCnt > 0 Then
                                sngQA = sngQ0 - sngWcQ * intWcPointCnt
                                frmMain.flexRA(2 + intKitchenOfs + 3, intCol) = sngQA
                            End If
                        Next
                        ' For IsKityou_51NewT equipment, the last column gets the same remainder
                        ' when it is not a WC column, whatever its row 1 label says.
                        If basKikiFlg_N.IsKityou_51NewT(SisetuKikiCode) = 1 Then
                            intCol = frmMain.flexRA.Cols.Count - 1
                            If basSetDuctSheet.gstrWC_BR(intCol) <> "WC" And sngQ0 - sngWcQ * intWcPointCnt > 0 Then
                                sngQA = sngQ0 - sngWcQ * intWcPointCnt
                                frmMain.flexRA(2 + intKitchenOfs + 3, intCol) = sngQA
                            End If
                        End If
                    End If
                End If

                ' Scheme 0 makes two passes. The first goes from the D row up to the top block
                ' with step -1, and the second goes from the D row down to Rows.Count - 2 with
                ' step 1. intUpDown tells which pass is running, and sngQ1/sngQA carry the flow
                ' being handed on.
                intUpCnt = 0
                intDownCnt = 0
                sngQ1 = sngQ0
                sngQA = sngQ1
                intUpDown = 0
                intFrRow = intDRowC
                intToRow = 2 + intKitchenOfs
                intStep = -1
                Do
                    ' The loop body changes intRow itself to jump over block rows, so Next carries
                    ' on from the adjusted row.
                    For intRow = intFrRow To intToRow Step intStep
                        ' A row takes part only if a Hinban is found: in column 3, in lblHinban
                        ' for an empty D row, or in the first non-empty cell from column 4 onward.
                        ' Rows with none are skipped.
                        strKigou = CStr(frmMain.flexRA(intRow, 1))
                        strHinban2 = CStr(frmMain.flexRA(intRow, 3))
                        If strKigou = "D" And strHinban2 = "" Then
                            strHinban2 = frmMain.lblHinban.Text
                        End If
                        If strKigou <> "" And strHinban2 = "" Then
                            For intCol = 4 To frmMain.flexRA.Cols.Count - 1
                                strHinban2 = CStr(frmMain.flexRA(intRow, intCol))
                                If strHinban2 <> "" Then
                                    Exit For
                                End If
                            Next
                        End If
                        If Trim(strHinban2) = "" Then
                            Continue For
                        End If

                        ' On the upward pass the D row is saved and intRow drops by 2, so with
                        ' Next's -1 the scan resumes three rows above D (D at 40 resumes at 37).
                        ' The symbol 15 rows above the adjusted row decides how sngQ0 is handed
                        ' out below.
                        If strKigou = "D" Then
                            If intUpDown = 0 Then
                                intDRowSav = intRow
                                intRow = intRow - 2
                            End If
                            ' Every D block starts again from the full sngQ0.
                            sngQ1 = sngQ0
                            sngQA = sngQ1
                            If intUpDown = 0 Then
                                ' Ends the upward pass when the block 15 rows up would start above
                                ' the top block.
                                If intRow + intStep * 15 < 2 + intKitchenOfs - 1 Then
                                    Exit For
                                End If
                                strKigou = CStr(frmMain.flexRA(intRow + intStep * 15, 1))
                            Else
                                ' On the downward pass the D block itself is calculated, in column
                                ' 3 only, with sngQ0 as its flow; the pass ends when no row
                                ' follows it.
                                If intRow + intStep > frmMain.flexRA.Rows.Count - 2 Then
                                    Exit For
                                End If
                                frmMain.flexRA(intRow + 3, 3) = sngQA
                                sngQ = basCommon.CSngSafty(frmMain.flexRA(intRow + 3, 3))
                                sngD = basCommon.CSngSafty(frmMain.flexRA(intRow + 5, 3))
                                sngQB = basCommon.CSngSafty(frmMain.flexRA(intRow + 8, 3))
                                ' An empty QB cell is replaced by SetBaseQ of the diameter D, but
                                ' only when D is positive.
                                If sngQB = 0 And sngD > 0 Then
                                    sngQB = basSetData.SetBaseQ(sngD)
                                End If
                                sngK = basCommon.CSngSafty(frmMain.flexRA(intRow + 11, 3))
                                ' With D at 0 every result is set to 0 instead of calling the
                                ' formulas.
                                If sngD = 0 Then
                                    sngPS = 0
                                    sngPR = 0
                                    sngFusoku = 0
                                    sngPv = 0
                                    sngAtuV = 0
                                Else
                                    ' When gintQs_Out is 1, the loss is computed from Fusoku and
                                    ' Pv, with PS 0; otherwise it is computed from PS, with Pv 0.
                                    ' The same switch is used for every block below.
                                    If gintQs_Out = 1 Then
                                        sngFusoku = Cal_Fusoku(sngQ, sngD)
                                        sngPv = Cal_Pv(sngFusoku)
                                        sngPR = Cal_AtuBu(sngK, sngPv)
                                        sngPS = 0
                                    Else
                                        sngPS = Cal_Ps(sngQB, sngD)
                                        sngPR = Cal_P1Bu(sngPS, sngK, sngQ, sngQB)
                                        sngPv = 0
                                    End If
                                End If
                                ' A flow of 0 or less, with sngDevA at 0, clears the result cells
                                ' instead of showing zeros.
                                If sngQ <= 0 And sngDevA = 0 Then
                                    frmMain.flexRA(intRow + 3, 3) = ""
                                    frmMain.flexRA(intRow + 8, 3) = ""
                                    frmMain.flexRA(intRow + 9, 3) = ""
                                    frmMain.flexRA(intRow + 12, 3) = ""
                                    frmMain.flexRA(intRow + 10, 3) = ""
                                Else
                                    If intMode = -1 Then
                                        frmMain.flexRA(intRow + 3, 3) = sngQ
                                        frmMain.flexRA(intRow + 8, 3) = sngQB
                                        frmMain.flexRA(intRow + 9, 3) = sngPS
                                        frmMain.flexRA(intRow + 12, 3) = sngPR
                                        frmMain.flexRA(intRow + 10, 3) = sngPv
                                    Else
                                        frmMain.flexRA(intRow + 3, 3) = Format(sngQ, "0.##")
                                        frmMain.flexRA(intRow + 8, 3) = Format(sngQB, "0.##")
                                        frmMain.flexRA(intRow + 9, 3) = Format(sngPS, "0.##")
                                        frmMain.flexRA(intRow + 12, 3) = Format(sngPR, "0.##")
                                        frmMain.flexRA(intRow + 10, 3) = Format(sngPv, "0.##")
                                    End If
                                End If
                                ' Records the loss row (offset +12) for the current pass so the
                                ' totals loop can read it back.
                                If intUpDown = 0 Then
                                    sngPtUpColumn(intUpCnt) = intRow + 12
                                    intUpCnt = intUpCnt + 1
                                Else
                                    sngPtDownColumn(intDownCnt) = intRow + 12
                                    intDownCnt = intDownCnt + 1
                                End If
                                ' Moves intRow to the block's last row so Next lands on the
                                ' following block; strKigou becomes that block's symbol for the R
                                ' test below.
                                intRow = intRow + 13 - 1
                                strKigou = CStr(frmMain.flexRA(intRow + intStep, 1))
                            End If

                            ' When the block next to D is R or RT, sngQ0 is split across the
                            ' columns. That block's ID row (15 rows up on the upward pass, just
                            ' after D on the downward) is read left to right. intCnt counts ID
                            ' changes, giving each column its group ordinal for ReadDevD.
                            If strKigou = "R" Or strKigou = "RT" Then
                                intBuzaiID = 0
                                intCnt = 0
                                ' gintDuctCalc_UpSw 1 with a chosen gintDuctCalc_ColPos limits the
                                ' work to that one column; ColPos -1 means no column has been
                                ' chosen yet.
                                If gintDuctCalc_UpSw = 1 And Not gintDuctCalc_ColPos = -1 Then
                                    intFrCol = gintDuctCalc_ColPos
                                    intToCol = gintDuctCalc_ColPos
                                Else
                                    intFrCol = 3
                                    intToCol = frmMain.flexRA.Cols.Count - 1
                                End If
                                For intCol = intFrCol To intToCol
                                    If intUpDown = 0 Then
                                        If frmMain.flexRA(intRow + intStep * 15 + 1, intCol) <> intBuzaiID Then
                                            intBuzaiID = CShort(frmMain.flexRA(intRow + intStep * 15 + 1, intCol))
                                            intCnt = intCnt + 1
                                        End If
                                    Else
                                        If frmMain.flexRA(intRow + intStep + 1, intCol) <> intBuzaiID Then
                                            intBuzaiID = CShort(frmMain.flexRA(intRow + intStep + 1, intCol))
                                            intCnt = intCnt + 1
                                        End If
                                    End If
                                    ' ReadDevD receives the system's BuzaiID, this column's ID and
                                    ' its ordinal. The intDevCnt and intDevTotal it leaves give
                                    ' the column's share.
                                    ReadDevD(frmMain.flexSystem2(frmMain.flexSystem2.Row, 8), intBuzaiID, intCnt, intDevTotal, intDevCnt)
                                    ' intDevTotal is capped at the terminal count. On the upward
                                    ' pass, a trailing 本体吸込み column adds one more share.
                                    If intDevTotal > intTanmatuCnt Then
                                        intDevTotal = intTanmatuCnt
                                    End If
                                    If intUpDown = 0 Then
                                        If intHontaiLast = 1 Then
                                            intDevTotal = intDevTotal + 1
                                        End If
                                    End If
                                    ' Share by device count: with sngQ0 120, intDevCnt 1 and
                                    ' intDevTotal 3 the column gets 40. With intHontaiLast the
                                    ' total becomes 4 and the share 30.
                                    sngQ1 = sngQ0 * (intDevCnt / intDevTotal)
                                    If intUpDown = 0 Then
                                        ' When SetQ_DevQ_51 set SW to 1, fixed ratios replace the
                                        ' share on the upward pass: R_QD for the 本体吸込み column,
                                        ' R_QK1 for column 3, and R_QK2 for the rest. With sngQ0
                                        ' 200 and R_QD 0.5, the 本体吸込み column gets 100.
                                        If mdevDEV51.SW = 1 Then
                                            If frmMain.flexRA(1, intCol) = "本体吸込み" Then
                                                sngQ1 = sngQ0 * mdevDEV51.R_QD
                                            Else
                                                If intCol = 3 Then
                                                    sngQ1 = sngQ0 * mdevDEV51.R_QK1
                                                Else
                                                    sngQ1 = sngQ0 * mdevDEV51.R_QK2
                                                End If
                                            End If
                                        End If
                                    End If
                                    sngQA = sngQ1
                                    ' Kept so that, after the walk, the top block of a trailing
                                    ' 本体吸込み column can show this flow.
                                    If frmMain.flexRA(1, intCol) = "本体吸込み" And intUpDown = 0 Then
                                        sngHontaiQ = sngQ1
                                    End If
                                    ' The share goes into the Q row (offset +3) of the
                                    ' neighbouring block in the walking direction.
                                    If intUpDown = 0 Then
                                        frmMain.flexRA(intRow + intStep * 15 + 3, intCol) = sngQA
                                    Else
                                        frmMain.flexRA(intRow + intStep + 3, intCol) = sngQA
                                    End If

                                    ' WC override on the upward pass. WC columns get sngWcQ. The
                                    ' 本体吸込み column, and any other column still at 0, get sngQ0
                                    ' minus sngWcQ times the WC point count. With 150, 30 and 2
                                    ' points, WC columns show 30 and the others 90; when nothing
                                    ' remains, the others stay 0.
                                    If intWcCnt > 0 And intUpDown = 0 Then
                                        sngQA = 0
                                        For intIdx = 0 To intWcCnt - 1
                                            If intWcCol(intIdx) = intCol Then
                                                sngQA = sngWcQ
                                                sngQ1 = sngWcQ
                                            End If
                                        Next
                                        If frmMain.flexRA(1, intCol) = "本体吸込み" And sngQ0 - sngWcQ * intWcPointCnt > 0 Then
                                            sngQA = sngQ0 - sngWcQ * intWcPointCnt
                                            sngHontaiQ = sngQA
                                        End If
                                        If sngQA = 0 And sngQ0 - sngWcQ * intWcPointCnt > 0 Then
                                            sngQA = sngQ0 - sngWcQ * intWcPointCnt
                                        End If
                                        ' With intToiletAll set, WC columns are set back to
                                        ' sngWcQ. This undoes the remainder they received above
                                        ' when sngWcQ was 0.
                                        If intToiletAll = 1 Then
                                            If intUpDown = 0 Then
                                                For intIdx = 0 To intWcCnt - 1
                                                    If intWcCol(intIdx) = intCol Then
                                                        sngQA = sngWcQ
                                                        sngQ1 = sngWcQ
                                                    End If
                                                Next
                                            End If
                                        End If
                                        If intUpDown = 0 Then
                                            frmMain.flexRA(intRow + intStep * 15 + 3, intCol) = sngQA
                                        Else
                                            frmMain.flexRA(intRow + intStep + 3, intCol) = sngQA
                                        End If
                                    End If

                                    ' BR override on the upward pass. BR columns get sngWcQ, and
                                    ' the other columns share sngQ0 with the BR outlets taken out
                                    ' of the total. With sngQ0 150, intDevCnt 1, intDevTotal 4 and
                                    ' one BR, a non-BR column gets 150 / 3 = 50.
                                    If intBrCnt > 0 And intUpDown = 0 Then
                                        sngQA = 0
                                        For intIdx = 0 To intBrCnt - 1
                                            If intBrCol(intIdx) = intCol Then
                                                sngQA = sngWcQ
                                                sngQ1 = sngWcQ
                                            End If
                                        Next
                                        If sngQA = 0 Then
                                            sngQ1 = sngQ0 * (intDevCnt / (intDevTotal - intBrCnt))
                                            sngQA = sngQ1
                                        End If
                                        If intUpDown = 0 Then
                                            frmMain.flexRA(intRow + intStep * 15 + 3, intCol) = sngQA
                                        Else
                                            frmMain.flexRA(intRow + intStep + 3, intCol) = sngQA
                                        End If
                                    End If
                                Next
                            End If

                        ElseIf strKigou = "" Then

                        ElseIf strKigou = "R" Or strKigou = "RT" Then
                            ' R/RT blocks: each column's flow comes from its Q row. An empty Q is
                            ' taken from the block 13 rows up when that block's symbol cell in
                            ' this column is J.
                            sngQA = sngQ1
                            If gintDuctCalc_UpSw = 1 And Not gintDuctCalc_ColPos = -1 Then
                                intFrCol = gintDuctCalc_ColPos
                                intToCol = gintDuctCalc_ColPos
                            Else
                                intFrCol = 3
                                intToCol = frmMain.flexRA.Cols.Count - 1
                            End If
                            For intCol = intFrCol To intToCol
                                sngQ = basCommon.CSngSafty(frmMain.flexRA(intRow + 3, intCol))
                                If sngQ = 0 Then
                                    If intRow - 13 > 3 Then
                                        If frmMain.flexRA(intRow - 13 + 2, intCol) = "J" Then
                                            sngQ = basCommon.CSngSafty(frmMain.flexRA(intRow - 13 + 3, intCol))
                                        End If
                                    End If
                                End If
                                ' On the upward pass, a column whose symbol cell 15 rows up holds
                                ' S keeps its existing cells and gets no loss calculation. The
                                ' downward pass always calculates.
                                intSFlg = 0
                                If intRow + intStep * 15 + 2 > 0 Then
                                    strKigouS = CStr(frmMain.flexRA(intRow + intStep * 15 + 2, intCol))
                                    If strKigouS = "S" Then
                                        intSFlg = 1
                                        If intUpDown = 1 Then
                                            intSFlg = 0
                                        End If
                                    End If
                                End If
                                If intSFlg = 0 Then
                                    ' R blocks have their own layout: +4 QB, +5 D, +10 L, +11 B,
                                    ' +12 K and +13 W, with the loss written to +14 instead of
                                    ' +12.
                                    sngD = basCommon.CSngSafty(frmMain.flexRA(intRow + 5, intCol))
                                    sngQB = basCommon.CSngSafty(frmMain.flexRA(intRow + 4, intCol))
                                    sngL = basCommon.CSngSafty(frmMain.flexRA(intRow + 10, intCol))
                                    sngB = basCommon.CSngSafty(frmMain.flexRA(intRow + 11, intCol))
                                    sngK = basCommon.CSngSafty(frmMain.flexRA(intRow + 12, intCol))
                                    ' On the downward pass, a column with B or K at 0 borrows both
                                    ' values from column 3.
                                    If sngB = 0 Or sngK = 0 Then
                                        If intUpDown = 1 And intCol > 3 Then
                                            sngB = basCommon.CSngSafty(frmMain.flexRA(intRow + 11, 3))
                                            sngK = basCommon.CSngSafty(frmMain.flexRA(intRow + 12, 3))
                                        End If
                                    End If
                                    sngW = basCommon.CSngSafty(frmMain.flexRA(intRow + 13, intCol))
                                    If sngD = 0 Then
                                        sngPS = 0
                                        sngPR = 0
                                        sngFusoku = 0
                                        sngPv = 0
                                        sngAtuV = 0
                                    Else
                                        If gintQs_Out = 1 Then
                                            sngFusoku = Cal_Fusoku(sngQ, sngD)
                                            sngPv = Cal_Pv(sngFusoku)
                                            sngPR = Cal_AtuDu(sngB, sngL, sngD, sngW, sngK, sngPv)
                                            sngPS = 0
                                        Else
                                            sngPS = Cal_Ps(sngQB, sngD)
                                            sngPR = Cal_P1Du(sngB, sngL, sngD, sngK, sngW, sngPS, sngQ, sngQB)
                                            sngPv = 0
                                        End If
                                    End If
                                    ' A D of 0 clears every input and result row of this column in
                                    ' the block.
                                    If sngD = 0 Then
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
                                        If intMode = -1 Then
                                            ' The loss is written unformatted in both modes; the
                                            ' totals loop formats it later.
                                            frmMain.flexRA(intRow + 14, intCol) = sngPR
                                            frmMain.flexRA(intRow + 3, intCol) = sngQ
                                            frmMain.flexRA(intRow + 4, intCol) = sngQB
                                            frmMain.flexRA(intRow + 8, intCol) = sngPS
                                            frmMain.flexRA(intRow + 9, intCol) = sngPv
                                        Else
                                            frmMain.flexRA(intRow + 14, intCol) = sngPR
                                            frmMain.flexRA(intRow + 3, intCol) = Format(sngQ, "0.##")
                                            frmMain.flexRA(intRow + 4, intCol) = Format(sngQB, "0.##")
                                            frmMain.flexRA(intRow + 8, intCol) = Format(sngPS, "0.##")
                                            frmMain.flexRA(intRow + 9, intCol) = Format(sngPv, "0.##")
                                        End If
                                    End If
                                End If

                                ' The R block hands its flow to the next block of each column that
                                ' has an ID here. Going up, the target is 15 rows up when that row
                                ' is R or RT, and 13 rows up otherwise. When the target has no ID
                                ' in this column, the nearest symbol row above it with a non-zero
                                ' ID gets the flow. Going down, the target is 15 rows down, with
                                ' the same search downward.
                                If basCommon.CIntSafty(frmMain.flexRA(intRow + 1, intCol)) > 0 Then
                                    If intUpDown = 0 Then
                                        ' Near the top, a 15-row jump would pass the top block, so
                                        ' the 13-row target is used there.
                                        If intRow + intStep * 15 > 2 + intKitchenOfs Then
                                            If frmMain.flexRA(intRow + intStep * 15, 1) = "RT" Or frmMain.flexRA(intRow + intStep * 15, 1) = "R" Then
                                                frmMain.flexRA(intRow + intStep * 15 + 3, intCol) = sngQ
                                                If basCommon.CIntSafty(frmMain.flexRA(intRow + intStep * 15 + 1, intCol)) = 0 Then
                                                    For intRow2 = intRow + intStep * 15 - 1 To 2 + intKitchenOfs Step -1
                                                        If frmMain.flexRA(intRow2, 1) <> "" Then
                                                            If basCommon.CIntSafty(frmMain.flexRA(intRow2 + 1, intCol)) <> 0 Then
                                                                frmMain.flexRA(intRow2 + 3, intCol) = sngQ
                                                                Exit For
                                                            End If
                                                        End If
                                                    Next
                                                End If
                                            Else
                                                frmMain.flexRA(intRow + intStep * 13 + 3, intCol) = sngQ
                                                If basCommon.CIntSafty(frmMain.flexRA(intRow + intStep * 13 + 1, intCol)) = 0 Then
                                                    For intRow2 = intRow + intStep * 13 - 1 To 2 + intKitchenOfs Step -1
                                                        If frmMain.flexRA(intRow2, 1) <> "" Then
                                                            If basCommon.CIntSafty(frmMain.flexRA(intRow2 + 1, intCol)) <> 0 Then
                                                                frmMain.flexRA(intRow2 + 3, intCol) = sngQ
                                                                Exit For
                                                            End If
                                                        End If
                                                    Next
                                                End If
                                            End If
                                        Else
                                            frmMain.flexRA(intRow + intStep * 13 + 3, intCol) = sngQ
                                            If basCommon.CIntSafty(frmMain.flexRA(intRow + intStep * 13 + 1, intCol)) = 0 Then
                                                For intRow2 = intRow + intStep * 13 - 1 To 2 + intKitchenOfs Step -1
                                                    If frmMain.flexRA(intRow2, 1) <> "" Then
                                                        If basCommon.CIntSafty(frmMain.flexRA(intRow2 + 1, intCol)) <> 0 Then
                                                            frmMain.flexRA(intRow2 + 3, intCol) = sngQ
                                                            Exit For
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        End If
                                    Else
                                        frmMain.flexRA(intRow + 15 + 3, intCol) = sngQ
                                        If basCommon.CIntSafty(frmMain.flexRA(intRow + 15 + 1, intCol)) = 0 Then
                                            For intRow2 = intRow + 15 To frmMain.flexRA.Rows.Count - 1
                                                If frmMain.flexRA(intRow2, 1) <> "" Then
                                                    If basCommon.CIntSafty(frmMain.flexRA(intRow2 + 1, intCol)) <> 0 Then
                                                        frmMain.flexRA(intRow2 + 3, intCol) = sngQ
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        End If
                                    End If
                                End If
                            Next
                            ' R blocks record their +14 row as the loss row.
                            If intUpDown = 0 Then
                                sngPtUpColumn(intUpCnt) = intRow + 14
                                intUpCnt = intUpCnt + 1
                            Else
                                sngPtDownColumn(intDownCnt) = intRow + 14
                                intDownCnt = intDownCnt + 1
                            End If

                        Else
                            ' For any other symbol, the code first finds the symbol of the next
                            ' block in the walking direction. Going up, this is the row 15 rows
                            ' up; when that row is empty, it is the nearest non-empty symbol row
                            ' above, whose row is kept in intFoundRow. Going down, it is the row
                            ' 13 rows down.
                            intFoundRow = 0
                            If intUpDown = 0 Then
                                If Not (intRow + intStep * 15 < 2 + intKitchenOfs - 1) Then
                                    strKigou = CStr(frmMain.flexRA(intRow + intStep * 15, 1))
                                    If strKigou = "" Then
                                        intScanRow = 0
                                        For intScanRow = intRow + intStep * 15 - 1 To 2 + intKitchenOfs Step -1
                                            If frmMain.flexRA(intScanRow, 1) <> "" Then
                                                strKigou = CStr(frmMain.flexRA(intScanRow, 1))
                                                intFoundRow = intScanRow
                                                Exit For
                                            End If
                                        Next
                                    Else
                                        intFoundRow = 0
                                    End If
                                End If
                            Else
                                If Not (intRow + 13 > frmMain.flexRA.Rows.Count - 2) Then
                                    strKigou = CStr(frmMain.flexRA(intRow + 13, 1))
                                End If
                            End If
                            If strKigou = "PS" Then
                                Debug.Print("PS=" & intRow)
                            End If

                            ' When the next block is not A, G, H, X, Y, h or empty, this block's
                            ' flow is split into it group by group.
                            If strKigou <> "A" And strKigou <> "G" And strKigou <> "H" And strKigou <> "X" And strKigou <> "Y" And strKigou <> "h" And strKigou <> "" Then
                                intBuzaiID = 0
                                intCnt = 0
                                If gintDuctCalc_UpSw = 1 And Not gintDuctCalc_ColPos = -1 Then
                                    intFrCol = gintDuctCalc_ColPos
                                    intToCol = gintDuctCalc_ColPos
                                Else
                                    intFrCol = 3
                                    intToCol = frmMain.flexRA.Cols.Count - 1
                                End If
                                For intCol = intFrCol To intToCol
                                    intStartCol = 0
                                    intEndCol = 0
                                    intGroup = 0
                                    ' The ID row also serves as the group number; columns with 0
                                    ' are skipped.
                                    intGroup = CShort(frmMain.flexRA(intRow + 1, intCol))
                                    If intGroup = 0 Then
                                        Continue For
                                    End If
                                    ' Finds the first and last column carrying the same group from
                                    ' here rightward, stopping at a trailing 本体吸込み column. Group 4
                                    ' in columns 5, 6 and 7 gives start 5 and end 7; a single
                                    ' column gives start equal to end.
                                    For intCol2 = intCol To frmMain.flexRA.Cols.Count - 1
                                        If frmMain.flexRA(1, intCol2) = "本体吸込み" And intCol2 = frmMain.flexRA.Cols.Count - 1 Then
                                            Exit For
                                        End If
                                        If frmMain.flexRA(intRow + 1, intCol2) = intGroup Then
                                            If intStartCol = 0 Then
                                                intStartCol = intCol2
                                            Else
                                                intEndCol = intCol2
                                            End If
                                        End If
                                    Next
                                    If intStartCol = 0 Then
                                        intStartCol = intCol
                                    End If
                                    If intEndCol = 0 Then
                                        intEndCol = intStartCol
                                    End If
                                    intBuzaiID = 0
                                    intCnt = 0
                                    intSearchRow = 0
                                    ' Looks for the nearest symbol row in the walking direction
                                    ' whose ID in this column is non-zero and whose symbol cell is
                                    ' filled; that row becomes the target. When none is found,
                                    ' intFoundRow keeps the value from the symbol search above.
                                    If intUpDown = 0 Then
                                        For intSearchRow = intRow - 1 To 2 + intKitchenOfs Step -1
                                            If frmMain.flexRA(intSearchRow, 1) <> "" Then
                                                If basCommon.CIntSafty(frmMain.flexRA(intSearchRow + 1, intCol)) <> 0 Then
                                                    If frmMain.flexRA(intSearchRow + 2, intCol) <> "" Then
                                                        intFoundRow = intSearchRow
                                                        Exit For
                                                    End If
                                                End If
                                            End If
                                        Next
                                    Else
                                        For intSearchRow = intRow + 1 To frmMain.flexRA.Rows.Count - 1
                                            If frmMain.flexRA(intSearchRow, 1) <> "" Then
                                                Debug.Print(CStr(frmMain.flexRA(intSearchRow + 1, intCol) & " " & frmMain.flexRA(intSearchRow, 1)))
                                                If basCommon.CIntSafty(frmMain.flexRA(intSearchRow + 1, intCol)) <> 0 Then
                                                    If frmMain.flexRA(intSearchRow + 2, intCol) <> "" Then
                                                        intFoundRow = intSearchRow
                                                        Exit For
                                                    End If
                                                End If
                                            End If
                                        Next
                                    End If
                                    ' Each column of the group gets the group's flow, read from
                                    ' the Q row of its first column, times its ReadDevD share,
                                    ' written into the target block's Q row. A group flow of 90
                                    ' with intDevCnt 1 and intDevTotal 3 puts 30 into the target.
                                    For intCol2 = intStartCol To intEndCol
                                        If intUpDown = 0 Then
                                            If intFoundRow >= 1 Then
                                                intBuzaiID = CShort(frmMain.flexRA(intFoundRow + 1, intCol2))
                                                intCnt = intCnt + 1
                                            Else
                                                ' Going up without a target row, a block above the
                                                ' top one gets ID 0 and nothing is written.
                                                If intRow + intStep * 15 < 2 + intKitchenOfs Then
                                                    intBuzaiID = 0
                                                Else
                                                    intBuzaiID = CShort(frmMain.flexRA(intRow + intStep * 15 + 1, intCol2))
                                                End If
                                                intCnt = intCnt + 1
                                            End If
                                        Else
                                            If intFoundRow >= 1 Then
                                                intBuzaiID = CShort(frmMain.flexRA(intFoundRow + 1, intCol2))
                                                intCnt = intCnt + 1
                                            Else
                                                If frmMain.flexRA(intRow + 13 + 1, intCol2) <> intBuzaiID Then
                                                    intBuzaiID = CShort(frmMain.flexRA(intRow + 13 + 1, intCol2))
                                                    intCnt = intCnt + 1
                                                End If
                                            End If
                                        End If
                                        ' Here ReadDevD receives the group number instead of the
                                        ' system's BuzaiID.
                                        ReadDevD(intGroup, intBuzaiID, intCnt, intDevTotal, intDevCnt)
                                        sngQA = basCommon.CSngSafty(frmMain.flexRA(intRow + 3, intStartCol))
                                        sngQ1 = sngQA * (intDevCnt / intDevTotal)
                                        If intUpDown = 0 Then
                                            If intFoundRow >= 1 Then
                                                frmMain.flexRA(intFoundRow + 3, intCol2) = sngQ1
                                            Else
                                                If Not (intRow + intStep * 15 < 2 + intKitchenOfs) Then
                                                    frmMain.flexRA(intRow + intStep * 15 + 3, intCol2) = sngQ1
                                                End If
                                            End If
                                        Else
                                            If intFoundRow >= 1 Then
                                                frmMain.flexRA(intFoundRow + 3, intCol2) = sngQ1
                                            Else
                                                frmMain.flexRA(intRow + 13 + 3, intCol2) = sngQ1
                                            End If
                                        End If
                                    Next
                                    If intCnt = 0 Then
                                        intCnt = 1
                                    End If
                                    intCnt = 0
                                    ' Moves on past the group's last column, so each group is
                                    ' split only once.
                                    intCol = intEndCol
                                Next
                            End If

                            ' This second loop over the columns computes the block's own results
                            ' from the flows now in its Q row.
                            If gintDuctCalc_UpSw = 1 And Not gintDuctCalc_ColPos = -1 Then
                                intFrCol = gintDuctCalc_ColPos
                                intToCol = gintDuctCalc_ColPos
                            Else
                                intFrCol = 3
                                intToCol = frmMain.flexRA.Cols.Count - 1
                            End If
                            For intCol = intFrCol To intToCol
                                sngQ = basCommon.CSngSafty(frmMain.flexRA(intRow + 3, intCol))
                                ' On the upward pass, columns right of intLastCol, apart from
                                ' 本体吸込み, lose any flow.
                                If intUpDown = 0 Then
                                    If frmMain.flexRA(1, intCol) <> "本体吸込み" Then
                                        If intCol > intLastCol Then
                                            If sngQ > 0 Then
                                                sngQ = 0
                                                frmMain.flexRA(intRow + 3, intCol) = ""
                                            End If
                                        End If
                                    End If
                                End If
                                ' Ordinary blocks read +5 D, +8 QB and +11 K, and write PS to +9,
                                ' Pv to +10 and PR to +12.
                                sngD = basCommon.CSngSafty(frmMain.flexRA(intRow + 5, intCol))
                                sngQB = basCommon.CSngSafty(frmMain.flexRA(intRow + 8, intCol))
                                If sngQB = 0 And sngD > 0 Then
                                    sngQB = basSetData.SetBaseQ(sngD)
                                End If
                                sngK = basCommon.CSngSafty(frmMain.flexRA(intRow + 11, intCol))
                                strKigouCell = CStr(frmMain.flexRA(intRow + 2, intCol))
                                ' Symbol cells that start with T get K from GetBuzaiMasT, and that
                                ' K is written back; T1 with K 0 shows "-".
                                If basCommon.AnsiLeftB(strKigouCell, 1) = "T" Then
                                    sngK = basSetDuctSheet.GetBuzaiMasT(intRow, intCol, intDRow)
                                    frmMain.flexRA(intRow + 11, intCol) = sngK
                                    If sngK = 0 And strKigouCell = "T1" Then
                                        frmMain.flexRA(intRow + 11, intCol) = "-"
                                    End If
                                End If
                                ' When gintQs_Out is 1, X and Y cells compute Pv with Cal_Pv_WL
                                ' from the width and length at +6 and +7; other symbols use the
                                ' D-based formulas.
                                If strKigouCell = "X" Or strKigouCell = "Y" Then
                                    If gintQs_Out = 1 Then
                                        sngCapW = basCommon.CSngSafty(frmMain.flexRA(intRow + 6, intCol))
                                        sngCapL = basCommon.CSngSafty(frmMain.flexRA(intRow + 7, intCol))
                                        sngPv = Cal_Pv_WL(sngQ, sngCapW, sngCapL)
                                        sngPR = Cal_AtuBu(sngK, sngPv)
                                        sngPS = 0
                                    Else
                                        sngPS = Cal_Ps(sngQB, sngD)
                                        sngPR = Cal_P1Bu(sngPS, sngK, sngQ, sngQB)
                                        sngPv = 0
                                    End If
                                Else
                                    If sngD = 0 Then
                                        sngPS = 0
                                        sngPR = 0
                                        sngFusoku = 0
                                        sngPv = 0
                                        sngAtuV = 0
                                    Else
                                        If gintQs_Out = 1 Then
                                            sngFusoku = Cal_Fusoku(sngQ, sngD)
                                            sngPv = Cal_Pv(sngFusoku)
                                            sngPR = Cal_AtuBu(sngK, sngPv)
                                            sngPS = 0
                                        Else
                                            sngPS = Cal_Ps(sngQB, sngD)
                                            sngPR = Cal_P1Bu(sngPS, sngK, sngQ, sngQB)
                                            sngPv = 0
                                        End If
                                    End If
                                End If
                                If Not intRow > 2 + intKitchenOfs Then
                                    Debug.Print(CStr(sngPR))
                                End If
                                ' A column with no positive flow is cleared, and its Q shows sngQ0
                                ' minus the flows of the columns to its left; the cell is left
                                ' blank when that result is 0 or less. With sngQ0 150 and 40 + 50
                                ' to the left, it shows 60.
                                If sngQ <= 0 And sngDevA = 0 Then
                                    frmMain.flexRA(intRow + 3, intCol) = ""
                                    frmMain.flexRA(intRow + 8, intCol) = ""
                                    frmMain.flexRA(intRow + 9, intCol) = ""
                                    frmMain.flexRA(intRow + 12, intCol) = ""
                                    frmMain.flexRA(intRow + 10, intCol) = ""
                                    sngQSum = 0
                                    For intSumCol = 3 To intCol - 1
                                        sngQSum = sngQSum + basCommon.CSngSafty(frmMain.flexRA(intRow + 3, intSumCol))
                                    Next
                                    Debug.Print(CStr(frmMain.flexRA(intRow + 2, intCol) & " " & frmMain.flexRA(intRow + 1, intCol)))
                                    ' With intToiletAll set on the upward pass, a WC column
                                    ' instead shows the sum to its left: sngQSum becomes 150 - 90
                                    ' = 60, and 150 - 60 = 90 is written.
                                    If intToiletAll = 1 Then
                                        If intUpDown = 0 Then
                                            For intIdx = 0 To intWcCnt - 1
                                                If intWcCol(intIdx) = intCol Then
                                                    sngQSum = sngQ0 - sngQSum
                                                End If
                                            Next
                                        End If
                                    End If
                                    If intWcCnt > 0 Then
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
                                        frmMain.flexRA(intRow + 8, intCol) = sngQB
                                        frmMain.flexRA(intRow + 9, intCol) = sngPS
                                        frmMain.flexRA(intRow + 12, intCol) = sngPR
                                        frmMain.flexRA(intRow + 10, intCol) = sngPv
                                    Else
                                        frmMain.flexRA(intRow + 3, intCol) = Format(sngQ, "0.##")
                                        frmMain.flexRA(intRow + 8, intCol) = Format(sngQB, "0.##")
                                        frmMain.flexRA(intRow + 9, intCol) = Format(sngPS, "0.##")
                                        frmMain.flexRA(intRow + 12, intCol) = Format(sngPR, "0.##")
                                        frmMain.flexRA(intRow + 10, intCol) = Format(sngPv, "0.##")
                                        ' In formatted mode on the upward pass, a trailing 本体吸込み
                                        ' column shows flow only: QB, PS, PR and Pv are cleared.
                                        ' In the top block with intHontaiLast, its flow shows
                                        ' sngHontaiQ from the distribution step.
                                        If frmMain.flexRA(1, intCol) = "本体吸込み" And intCol = frmMain.flexRA.Cols.Count - 1 Then
                                            If intUpDown = 0 Then
                                                If Not (basKikiFlg_N.IsKityou_51NewT(SisetuKikiCode) = 1 And intUpDown = 1) Then
                                                    frmMain.flexRA(intRow + 8, intCol) = ""
                                                    frmMain.flexRA(intRow + 9, intCol) = ""
                                                    frmMain.flexRA(intRow + 12, intCol) = ""
                                                    frmMain.flexRA(intRow + 10, intCol) = ""
                                                End If
                                                If intHontaiLast = 1 And intRow = 2 + intKitchenOfs Then
                                                    frmMain.flexRA(intRow + 3, intCol) = Format(sngHontaiQ, "0.##")
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                                ' An h cell copies this block's results into the block 13 rows up
                                ' when that block has an ID in the column.
                                If strKigouCell = "h" Then
                                    intHRow = intRow - 13
                                    If frmMain.flexRA(intHRow + 1, intCol) <> "" Then
                                        If intMode = -1 Then
                                            frmMain.flexRA(intHRow + 3, intCol) = sngQ
                                            frmMain.flexRA(intHRow + 8, intCol) = sngQB
                                            frmMain.flexRA(intHRow + 9, intCol) = sngPS
                                            frmMain.flexRA(intHRow + 10, intCol) = sngPv
                                        Else
                                            frmMain.flexRA(intHRow + 3, intCol) = Format(sngQ, "0.##")
                                            frmMain.flexRA(intHRow + 8, intCol) = Format(sngQB, "0.##")
                                            frmMain.flexRA(intHRow + 9, intCol) = Format(sngPS, "0.##")
                                            frmMain.flexRA(intHRow + 10, intCol) = Format(sngPv, "0.##")
                                        End If
                                    End If
                                End If
                                sngDPrev = sngD
                                sngQA = sngQ
                            Next
                            ' Records +12 as the loss row. On the upward pass with gintGFFlg 1 and
                            ' a neighbour symbol among A, H, G, X, Y and h, the row just above
                            ' this block (intRow - 1) is recorded as well.
                            If intUpDown = 0 Then
                                sngPtUpColumn(intUpCnt) = intRow + 12
                                intUpCnt = intUpCnt + 1
                                If strKigou = "A" Or strKigou = "H" Or strKigou = "G" Or strKigou = "X" Or strKigou = "Y" Or strKigou = "h" Then
                                    If basSetDuctSheet.gintGFFlg = 1 Then
                                        sngPtUpColumn(intUpCnt) = intRow - 13 + 12
                                        intUpCnt = intUpCnt + 1
                                    End If
                                End If
                            Else
                                sngPtDownColumn(intDownCnt) = intRow + 12
                                intDownCnt = intDownCnt + 1
                            End If
                        End If
                    Next
                    ' After the upward pass, the downward pass starts again from the D row.
                    If intUpDown = 0 Then
                        intUpDown = 1
                        intFrRow = intDRowC
                        intToRow = frmMain.flexRA.Rows.Count - 2
                        intStep = 1
                    Else
                        Exit Do
                    End If
                Loop

                ' Totals per column. Each recorded loss row adds to sngAtuUp and sngAtuTotal,
                ' columns right of intLastCol count as 0, and the cell is rewritten in formatted
                ' form. In formatted mode the up sum re-reads the rounded cell, so the sum matches
                ' what is shown.
                For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                    sngAtuTotal(intCol - 3) = 0
                    sngAtuUp(intCol - 3) = 0
                    sngAtuDown(intCol - 3) = 0
                    For i = 0 To intUpCnt - 1
                        intRow = CShort(sngPtUpColumn(i))
                        sngPR = basCommon.CSngSafty(frmMain.flexRA(intRow, intCol))
                        If intCol > intLastCol Then
                            sngPR = 0
                        End If
                        If sngPR <> 0 Then
                            If intRASA = 0 And basKikiFlg_N.IsKityou_51NewT(SisetuKikiCode) = 1 Then
                                sngAtuTotal(intCol - 3) = sngAtuTotal(intCol - 3) + sngPR
                                frmMain.flexRA(intRow, intCol) = Format(sngPR, "0.##")
                                If intMode = -1 Then
                                    sngAtuUp(intCol - 3) = sngAtuUp(intCol - 3) + sngPR
                                Else
                                    sngAtuUp(intCol - 3) = sngAtuUp(intCol - 3) + basCommon.CSngSafty(frmMain.flexRA(intRow, intCol))
                                End If
                            Else
                                sngAtuTotal(intCol - 3) = sngAtuTotal(intCol - 3) + sngPR
                                frmMain.flexRA(intRow, intCol) = Format(sngPR, "0.##")
                                If intMode = -1 Then
                                    sngAtuUp(intCol - 3) = sngAtuUp(intCol - 3) + sngPR
                                Else
                                    sngAtuUp(intCol - 3) = sngAtuUp(intCol - 3) + basCommon.CSngSafty(frmMain.flexRA(intRow, intCol))
                                End If
                            End If
                        Else
                            ' A zero loss shows "0"; the 本体吸込み column and columns right of
                            ' intLastCol show a blank instead.
                            frmMain.flexRA(intRow, intCol) = Format(0, "0.##")
                            If frmMain.flexRA(1, intCol) = "本体吸込み" Then
                                frmMain.flexRA(intRow, intCol) = ""
                            End If
                            If intCol > intLastCol Then
                                frmMain.flexRA(intRow, intCol) = ""
                            End If
                        End If
                        ' The up sum goes two rows above D and is blank when zero. It is rewritten
                        ' after every point, so the last write holds the full sum.
                        If sngAtuUp(intCol - 3) = 0 Then
                            frmMain.flexRA(intDRowC - 2, intCol) = ""
                        Else
                            frmMain.flexRA(intDRowC - 2, intCol) = Format(sngAtuUp(intCol - 3), "0.##")
                        End If
                    Next
                    ' Down losses are summed the same way into the third-last row, and that cell
                    ' is left alone while the sum is 0.
                    For i = 0 To intDownCnt - 1
                        intRow = CShort(sngPtDownColumn(i))
                        sngPR = basCommon.CSngSafty(frmMain.flexRA(intRow, intCol))
                        If sngPR <> 0 Then
                            sngAtuTotal(intCol - 3) = sngAtuTotal(intCol - 3) + sngPR
                            frmMain.flexRA(intRow, intCol) = Format(sngPR, "0.##")
                            If intMode = -1 Then
                                sngAtuDown(intCol - 3) = sngAtuDown(intCol - 3) + sngPR
                            Else
                                sngAtuDown(intCol - 3) = sngAtuDown(intCol - 3) + basCommon.CSngSafty(frmMain.flexRA(intRow, intCol))
                            End If
                        Else
                            frmMain.flexRA(intRow, intCol) = Format(0, "0.##")
                        End If
                        If sngAtuDown(intCol - 3) <> 0 Then
                            frmMain.flexRA(frmMain.flexRA.Rows.Count - 3, intCol) = Format(sngAtuDown(intCol - 3), "0.##")
                        End If
                    Next
                    ' In formatted mode the last row holds up plus down for each column.
                    If intMode <> -1 Then
                        If sngAtuTotal(intCol - 3) = 0 Then
                            frmMain.flexRA(frmMain.flexRA.Rows.Count - 1, intCol) = ""
                        Else
                            frmMain.flexRA(frmMain.flexRA.Rows.Count - 1, intCol) = Format(sngAtuTotal(intCol - 3), "0.##")
                        End If
                    End If
                Next

                ' Largest up sum (row D - 2, checked only when D lies below row 3) and largest
                ' down sum (third-last row) over all columns.
                sngMaxUp = 0
                sngMaxDown = 0
                For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                    If intDRowC > 3 Then
                        Debug.Print(CStr(frmMain.flexRA(intDRowC - 2, intCol)))
                        If sngMaxUp < basCommon.CSngSafty(frmMain.flexRA(intDRowC - 2, intCol)) Then
                            sngMaxUp = basCommon.CSngSafty(frmMain.flexRA(intDRowC - 2, intCol))
                        End If
                    End If
                    If sngMaxDown < basCommon.CSngSafty(frmMain.flexRA(frmMain.flexRA.Rows.Count - 3, intCol)) Then
                        sngMaxDown = basCommon.CSngSafty(frmMain.flexRA(frmMain.flexRA.Rows.Count - 3, intCol))
                    End If
                Next
                sngMaxUpSav = sngMaxUp
                ' For IsKityou_51NewT equipment with intRASA 0, the up part is left out of the
                ' totals, but the saved maximum is still shown and stored.
                If intRASA = 0 And basKikiFlg_N.IsKityou_51NewT(SisetuKikiCode) = 1 Then
                    sngMaxUp = 0
                End If
                ' Each column's total becomes its own up sum plus the largest down sum: an up sum
                ' of 12.5 with a largest down sum of 8 gives 20.5. Columns right of intLastCol are
                ' blanked.
                If sngMaxUp > 0 Then
                    For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                        sngAtuTotal(intCol - 3) = sngAtuUp(intCol - 3) + sngMaxDown
                        If intMode <> -1 Then
                            If sngAtuTotal(intCol - 3) = 0 Then
                                frmMain.flexRA(frmMain.flexRA.Rows.Count - 1, intCol) = ""
                            Else
                                frmMain.flexRA(frmMain.flexRA.Rows.Count - 1, intCol) = Format(sngAtuTotal(intCol - 3), "0.##")
                            End If
                            If intCol > intLastCol Then
                                frmMain.flexRA(frmMain.flexRA.Rows.Count - 1, intCol) = ""
                            End If
                        End If
                    Next
                Else
                    ' With no up losses and IsKityou_51NewT equipment, every column's total is
                    ' simply the largest down sum.
                    If intRASA = 0 Then
                        If basKikiFlg_N.IsKityou_51NewT(SisetuKikiCode) = 1 Then
                            For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                                sngAtuTotal(intCol - 3) = sngMaxDown
                                If intMode <> -1 Then
                                    If sngAtuTotal(intCol - 3) = 0 Then
                                        frmMain.flexRA(frmMain.flexRA.Rows.Count - 1, intCol) = ""
                                    Else
                                        frmMain.flexRA(frmMain.flexRA.Rows.Count - 1, intCol) = Format(sngAtuTotal(intCol - 3), "0.##")
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
                ' Column 3 of the row above D and of the second-last row show the two maxima, and
                ' gsngPr1Max receives the up maximum when WC columns exist.
                If intMode <> -1 Then
                    If intDRowC > 2 Then
                        frmMain.flexRA(intDRowC - 1, 3) = Format(sngMaxUp, "0.##")
                        If intRASA = 0 And basKikiFlg_N.IsKityou_51NewT(SisetuKikiCode) = 1 Then
                            frmMain.flexRA(intDRowC - 1, 3) = Format(sngMaxUpSav, "0.##")
                        End If
                    End If
                    frmMain.flexRA(frmMain.flexRA.Rows.Count - 2, 3) = Format(sngMaxDown, "0.##")
                    If intWcCnt > 0 Then
                        basDuctCalc.gsngPr1Max = sngMaxUp
                        If intRASA = 0 And basKikiFlg_N.IsKityou_51NewT(SisetuKikiCode) = 1 Then
                            basDuctCalc.gsngPr1Max = sngMaxUpSav
                        End If
                    End If
                End If

                ' Only the last down point is checked. When its loss is 0 and the ID cell 11 rows
                ' above it is not positive, that column's down-sum cell is cleared.
                For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                    For i = intDownCnt - 1 To intDownCnt - 1
                        If sngPtDownColumn(i) <> 0 Then
                            intRow = CShort(sngPtDownColumn(i))
                            sngPR = basCommon.CSngSafty(frmMain.flexRA(intRow, intCol))
                            intBuzaiRow = 0
                            intBuzaiRow = intRow - 12
                            If sngPR = 0 Then
                                If basCommon.CIntSafty(frmMain.flexRA(intBuzaiRow + 1, intCol)) > 0 Then
                                    Debug.Print(CStr(frmMain.flexRA(intBuzaiRow + 1, intCol)))
                                Else
                                    frmMain.flexRA(frmMain.flexRA.Rows.Count - 3, intCol) = ""
                                End If
                            End If
                        End If
                    Next
                Next

            ' Scheme 1/2 carries one flow per column in sngColQ from block to block. The first
            ' pass runs from the top block down to the D row; the second runs from D to the last
            ' symbol row. Both use step +1.
            Case 1, 2
                On Error Resume Next
                ReDim intWcColR(basSetDuctSheet.gintTanmatuMax)
                intWcColCntR = 0
                intCntR = 0
                ReDim intBrColR(2)
                ReDim sngColQ(basSetDuctSheet.gintTanmatuMax)
                intGrpFrCol = 0
                intGrpToCol = 0
                intPrevRow = 0
                intScanRowR = 0
                strPrevKigou = ""
                sngColQ1 = 0
                For i = 0 To basSetDuctSheet.gintTanmatuMax
                    intWcColR(i) = 0
                Next
                For i = 0 To 1
                    intBrColR(i) = 0
                Next
                For i = 0 To basSetDuctSheet.gintTanmatuMax
                    sngColQ(i) = 0
                Next
                ' D row for scheme 1/2: the first pass ends here and the second starts here.
                intDRowR = frmMain.flexRA.FindRow("D", 1, 1, False, True, False)

                ' The same BR and WC column set-up as in scheme 0, written into this scheme's own
                ' arrays.
                If intBrCnt > 0 Then
                    intBrIdxR = 3
                    If frmMain.flexRA1.Rows.Count > 2 Then
                        For intRow = 1 To 1
                            For intCol = 3 To frmMain.flexRA1.Cols.Count - 1 Step 3
                                If frmMain.flexRA1(intRow, intCol) = "D" Then
                                    If intBr1No = frmMain.flexRA1(intRow, intCol - 1) - 1 Then
                                        intBrColR(0) = intBrIdxR
                                    End If
                                    If intBr2No = frmMain.flexRA1(intRow, intCol - 1) - 1 Then
                                        intBrColR(1) = intBrIdxR
                                    End If
                                    intBrIdxR = intBrIdxR + 1
                                End If
                            Next
                        Next
                    End If
                    intBrIdxR = 0
                    For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                        If basSetDuctSheet.gstrWC_BR(intCol) = "BR" Then
                            frmMain.flexRA(2 + intKitchenOfs + 3, intCol) = sngWcQ
                            intBrColR(intBrIdxR) = intCol
                            If intBrIdxR = 0 Then
                                mintBR1Col = intCol
                            Else
                                mintBR2Col = intCol
                            End If
                            intBrIdxR = intBrIdxR + 1
                        Else
                            frmMain.flexRA(2 + intKitchenOfs + 3, intCol) = 0
                        End If
                    Next
                Else
                    For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                        If basSetDuctSheet.gstrWC_BR(intCol) = "WC" Then
                            frmMain.flexRA(2 + intKitchenOfs + 3, intCol) = sngWcQ
                            intWcColR(intWcColCntR) = intCol
                            intWcColCntR = intWcColCntR + 1
                        End If
                    Next
                End If

                intUpCnt = 0
                intDownCnt = 0
                sngQ1 = sngQ0
                sngQA = sngQ1
                intUpDown = 0
                intFrRowR = 2 + intKitchenOfs
                intToRowR = intDRowR
                intStepR = 1

                ' Unless the top block is D, its Q row is seeded per column. sngQ1 starts as an
                ' even share: with WC, (150 - 30 × 1) / (4 - 1) = 40 for sngQ0 150, sngWcQ 30, 1
                ' WC column and 4 terminals.
                If frmMain.flexRA(2 + intKitchenOfs, 1) <> "D" Then
                    If intWcCnt > 0 Then
                        If intTanmatuCnt - intWcCnt > 0 Then
                            sngQ1 = (sngQ0 - sngWcQ * intWcCnt) / (intTanmatuCnt - intWcCnt)
                        Else
                            sngQ1 = sngQ0 - sngWcQ * intWcCnt
                        End If
                        sngQA = sngQ1
                    Else
                        ' With BR but no WC, the BR outlets are left out of the divisor; when no
                        ' other outlet remains, the whole sngQ0 is used.
                        If intBrCnt > 0 Then
                            If intTanmatuCnt - intBrCnt > 0 Then
                                sngQ1 = sngQ0 / (intTanmatuCnt - intBrCnt)
                            Else
                                sngQ1 = sngQ0
                            End If
                            sngQA = sngQ1
                        Else
                            ' Without WC or BR, the share is sngQ0 / intTanmatuCnt.
                            sngQ1 = sngQ0 / intTanmatuCnt
                            sngQA = sngQ1
                        End If
                    End If
                    ' WC and BR columns get sngWcQ, and T1 columns get 0. Other columns with an ID
                    ' get gsngDevQ when gintDuctToatu is 1. Otherwise they get sngQ0 times their
                    ' gsngDev ratio, with the WC flow taken off sngQ0 first when WC outlets exist.
                    For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                        If basSetDuctSheet.gstrWC_BR(intCol) = "WC" Then
                            frmMain.flexRA(2 + intKitchenOfs + 3, intCol) = sngWcQ
                        ElseIf basSetDuctSheet.gstrWC_BR(intCol) = "BR" Then
                            frmMain.flexRA(2 + intKitchenOfs + 3, intCol) = sngWcQ
                        ElseIf basSetDuctSheet.gstrWC_BR(intCol) = "T1" Then
                            frmMain.flexRA(2 + intKitchenOfs + 3, intCol) = 0
                        Else
                            If basSetDuctSheet.gintDuctToatu = 1 Then
                                If frmMain.flexRA(2 + intKitchenOfs + 1, intCol) <> 0 Then
                                    sngQ1 = basSetDuctSheet.gsngDevQ(intCol - 3)
                                    frmMain.flexRA(2 + intKitchenOfs + 3, intCol) = sngQ1
                                End If
                            Else
                                If frmMain.flexRA(2 + intKitchenOfs + 1, intCol) <> 0 Then
                                    If intWcCnt > 0 Then
                                        sngQ1 = (sngQ0 - sngWcQ * intWcCnt) * basSetDuctSheet.gsngDev(intCol - 3)
                                    ElseIf intBrCnt > 0 Then
                                        sngQ1 = sngQ0 * basSetDuctSheet.gsngDev(intCol - 3)
                                    Else
                                        sngQ1 = sngQ0 * basSetDuctSheet.gsngDev(intCol - 3)
                                    End If
                                    ' A trailing 本体吸込み column takes what the other columns left:
                                    ' sngQ0 200 with 60, 50 and 40 seeded gives 50.
                                    If frmMain.flexRA(1, intCol) = "本体吸込み" And intCol = frmMain.flexRA.Cols.Count - 1 Then
                                        intSumColR = 0
                                        sngQSumR = 0
                                        For intSumColR = 3 To frmMain.flexRA.Cols.Count - 1
                                            If frmMain.flexRA(1, intSumColR) <> "本体吸込み" Then
                                                sngQSumR = sngQSumR + basCommon.CSngSafty(frmMain.flexRA(2 + intKitchenOfs + 3, intSumColR))
                                            End If
                                        Next
                                        sngQ1 = sngQ0 - sngQSumR
                                    End If
                                    frmMain.flexRA(2 + intKitchenOfs + 3, intCol) = sngQ1
                                End If
                            End If
                        End If
                    Next
                End If

                ' Each pass starts with no carried flow in any column.
                Do
                    For i = 0 To basSetDuctSheet.gintTanmatuMax
                        sngColQ(i) = 0
                    Next
                    For intRow = intFrRowR To intToRowR Step intStepR
                        strKigou = CStr(frmMain.flexRA(intRow, 1))
                        strHinban2 = CStr(frmMain.flexRA(intRow, 3))
                        If strKigou = "D" And strHinban2 = "" Then
                            strHinban2 = frmMain.lblHinban.Text
                        End If
                        If strKigou <> "" And strHinban2 = "" Then
                            For intCol = 4 To frmMain.flexRA.Cols.Count - 1
                                strHinban2 = CStr(frmMain.flexRA(intRow, intCol))
                                If strHinban2 <> "" Then
                                    Exit For
                                End If
                            Next
                        End If
                        If Trim(strHinban2) = "" Then
                            Continue For
                        End If

                        ' On the downward pass the D block's loss row is recorded. Every column's
                        ' carried flow becomes sngQ0 times the ReadDevD share between the D
                        ' block's ID and the next block's ID, both read in column 3. A zero total
                        ' or count gives each column the whole sngQ0. With 120 and 1 of 3, each
                        ' column carries 40.
                        If strKigou = "D" Then
                            sngQ1 = sngQ0
                            sngQA = sngQ1
                            If intUpDown = 1 Then
                                ' Ends the pass when the block 15 rows ahead would fall before the
                                ' first row.
                                If intRow + intStepR * 15 < 1 Then
                                    Exit For
                                End If
                                sngPtDownColumn(intDownCnt) = intRow + 12
                                intDownCnt = intDownCnt + 1
                                strKigou = CStr(frmMain.flexRA(intRow + intStepR * 15, 1))
                                intDevA = 0
                                intDevB = 0
                                intDevA = CShort(frmMain.flexRA(intRow + 1, 3))
                                intDevB = CShort(frmMain.flexRA(intRow + 13 + 1, 3))
                                ReadDevD(intDevA, intDevB, intCntR, intDevTotal, intDevCnt)
                                For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                                    If intDevTotal = 0 Then
                                        sngColQ(intCol) = sngQA
                                    ElseIf intDevCnt = 0 Then
                                        sngColQ(intCol) = sngQA
                                    Else
                                        sngColQ(intCol) = sngQA * (intDevCnt / intDevTotal)
                                    End If
                                Next
                            Else
                                ' On the first pass D is the last row reached; only the symbol of
                                ' the row after it is read.
                                If intRow + intStepR > frmMain.flexRA.Rows.Count - 2 Then
                                    Exit For
                                End If
                                strKigou = CStr(frmMain.flexRA(intRow + intStepR, 1))
                            End If

                        ElseIf strKigou = "" Then

                        ElseIf strKigou = "R" Or strKigou = "RT" Then
                            ' R blocks take their flow from sngColQ where the column's symbol cell
                            ' is filled, and use 0 otherwise. They then compute the losses and
                            ' carry any non-zero flow on.
                            sngQA = sngQ1
                            For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                                If frmMain.flexRA(intRow + 2, intCol) <> "" Then
                                    sngColQ1 = sngColQ(intCol)
                                Else
                                    sngColQ1 = 0
                                End If
                                sngQ = sngColQ1
                                sngD = basCommon.CSngSafty(frmMain.flexRA(intRow + 5, intCol))
                                sngQB = basCommon.CSngSafty(frmMain.flexRA(intRow + 4, intCol))
                                sngL = basCommon.CSngSafty(frmMain.flexRA(intRow + 10, intCol))
                                sngB = basCommon.CSngSafty(frmMain.flexRA(intRow + 11, intCol))
                                sngK = basCommon.CSngSafty(frmMain.flexRA(intRow + 12, intCol))
                                If sngB = 0 Or sngK = 0 Then
                                    If intUpDown = 1 And intCol > 3 Then
                                        sngB = basCommon.CSngSafty(frmMain.flexRA(intRow + 11, 3))
                                        sngK = basCommon.CSngSafty(frmMain.flexRA(intRow + 12, 3))
                                    End If
                                End If
                                sngW = basCommon.CSngSafty(frmMain.flexRA(intRow + 13, intCol))
                                If gintQs_Out = 1 Then
                                    sngFusoku = Cal_Fusoku(sngQ, sngD)
                                    sngPv = Cal_Pv(sngFusoku)
                                    sngPR = Cal_AtuDu(sngB, sngL, sngD, sngW, sngK, sngPv)
                                    sngPS = 0
                                Else
                                    sngPS = Cal_Ps(sngQB, sngD)
                                    sngPR = Cal_P1Du(sngB, sngL, sngD, sngK, sngW, sngPS, sngQ, sngQB)
                                    sngPv = 0
                                End If
                                If intMode = -1 Then
                                    frmMain.flexRA(intRow + 14, intCol) = sngPR
                                    frmMain.flexRA(intRow + 3, intCol) = sngQ
                                    frmMain.flexRA(intRow + 4, intCol) = sngQB
                                    frmMain.flexRA(intRow + 8, intCol) = sngPS
                                    frmMain.flexRA(intRow + 9, intCol) = sngPv
                                Else
                                    frmMain.flexRA(intRow + 14, intCol) = sngPR
                                    frmMain.flexRA(intRow + 3, intCol) = Format(sngQ, "0.##")
                                    frmMain.flexRA(intRow + 4, intCol) = Format(sngQB, "0.##")
                                    frmMain.flexRA(intRow + 8, intCol) = Format(sngPS, "0.##")
                                    frmMain.flexRA(intRow + 9, intCol) = Format(sngPv, "0.##")
                                End If
                                If sngQ <> 0 Then
                                    sngColQ(intCol) = sngQ
                                End If
                            Next
                            If intUpDown = 0 Then
                                sngPtUpColumn(intUpCnt) = intRow + 14
                                intUpCnt = intUpCnt + 1
                            Else
                                sngPtDownColumn(intDownCnt) = intRow + 14
                                intDownCnt = intDownCnt + 1
                            End If

                        Else
                            ' Snapshot of the carried flows, so the group sums below read the
                            ' values from before this row changes them.
                            strKigouR = ""
                            ReDim sngColQSav(basSetDuctSheet.gintTanmatuMax)
                            For i = 0 To basSetDuctSheet.gintTanmatuMax
                                sngColQSav(i) = sngColQ(i)
                            Next
                            For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                                strKigouR = CStr(frmMain.flexRA(intRow + 2, intCol))
                                ' On the first pass the top block keeps its seeded flow. For other
                                ' rows, the nearest symbol row in the walking direction with a
                                ' non-empty cell in this column becomes intPrevRow; when there is
                                ' none, the previous value is kept.
                                If Not (intUpDown = 0 And intRow = 2 + intKitchenOfs Or intUpDown = 1 And intRow = intFrRowR) Then
                                    If intUpDown = 0 Then
                                        For intScanRowR = intRow - 1 To 2 + intKitchenOfs Step -1
                                            If frmMain.flexRA(intScanRowR, 1) <> "" Then
                                                If frmMain.flexRA(intScanRowR, intCol) <> "" Then
                                                    intPrevRow = intScanRowR
                                                    strPrevKigou = CStr(frmMain.flexRA(intScanRowR + 2, intCol))
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    Else
                                        For intScanRowR = intRow + 1 To frmMain.flexRA.Rows.Count - 2
                                            If frmMain.flexRA(intScanRowR, 1) <> "" Then
                                                If frmMain.flexRA(intScanRowR, intCol) <> "" Then
                                                    intPrevRow = intScanRowR
                                                    strPrevKigou = CStr(frmMain.flexRA(intScanRowR + 2, intCol))
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    End If
                                    ' An empty symbol cell means no flow. Box and the other
                                    ' symbols pass the carried flow on. B, C, c and T cells merge
                                    ' the group's upstream branches.
                                    If strKigouR = "" Then
                                        intGrpFrCol = 0
                                        intGrpToCol = 0
                                        frmMain.flexRA(intRow + 3, intCol) = 0
                                    ElseIf strKigouR = "Box" Then
                                        frmMain.flexRA(intRow + 3, intCol) = sngColQ(intCol)
                                    ElseIf basCommon.AnsiLeftB(strKigouR, 1) = "B" Or basCommon.AnsiLeftB(strKigouR, 1) = "C" Or basCommon.AnsiLeftB(strKigouR, 1) = "c" Or basCommon.AnsiLeftB(strKigouR, 1) = "T" Then
                                        ' The group's columns are those sharing this row's ID.
                                        ' sngGrpQ adds one saved flow for each change of ID along
                                        ' intPrevRow's ID row: IDs 3, 3, 5 with flows 40, 40, 30
                                        ' give 40 + 30 = 70.
                                        intGrpFirst = 0
                                        intGrpLast = 0
                                        intGrpNo = 0
                                        intGrpNo = CShort(frmMain.flexRA(intRow + 1, intCol))
                                        For intGrpCol = 3 To frmMain.flexRA.Cols.Count - 1
                                            If frmMain.flexRA(intRow + 1, intGrpCol) = intGrpNo Then
                                                If intGrpFirst = 0 Then
                                                    intGrpFirst = intGrpCol
                                                    intGrpFrCol = intGrpCol
                                                Else
                                                    intGrpLast = intGrpCol
                                                    intGrpToCol = intGrpCol
                                                End If
                                            End If
                                        Next
                                        sngGrpQ = 0
                                        intGrpVal = 0
                                        intGrpPrev = 0
                                        intBuzaiID = 0
                                        intCntR = 0
                                        For intGrpCol = intGrpFrCol To intGrpToCol
                                            If intPrevRow = 0 Then
                                                Continue For
                                            End If
                                            intGrpVal = CShort(frmMain.flexRA(intPrevRow + 1, intGrpCol))
                                            If intGrpVal <> intGrpPrev Then
                                                sngGrpQ = sngGrpQ + sngColQSav(intGrpCol)
                                                ' On the downward pass, each change of ID in the
                                                ' next block's ID row splits that column's saved
                                                ' flow by its ReadDevD share into sngColQ. The
                                                ' written group flow is reset to that single saved
                                                ' flow.
                                                If intUpDown = 1 Then
                                                    If frmMain.flexRA(intRow + 13 + 1, intGrpCol) <> intBuzaiID Then
                                                        intBuzaiID = CShort(frmMain.flexRA(intRow + 13 + 1, intGrpCol))
                                                        intCntR = intCntR + 1
                                                        ReadDevD(intGrpNo, intBuzaiID, intCntR, intDevTotal, intDevCnt)
                                                        sngQA = sngColQSav(intGrpCol)
                                                        sngQ = sngQA * (intDevCnt / intDevTotal)
                                                        sngColQ(intCol) = sngQ
                                                        sngGrpQ = sngColQSav(intGrpCol)
                                                    End If
                                                End If
                                            End If
                                            intGrpPrev = intGrpVal
                                        Next
                                        frmMain.flexRA(intRow + 3, intCol) = sngGrpQ
                                    Else
                                        frmMain.flexRA(intRow + 3, intCol) = sngColQ(intCol)
                                    End If
                                End If

                                ' Results are computed from whatever flow is now in the Q row,
                                ' choosing formulas the same way as scheme 0.
                                sngQ = basCommon.CSngSafty(frmMain.flexRA(intRow + 3, intCol))
                                sngD = basCommon.CSngSafty(frmMain.flexRA(intRow + 5, intCol))
                                sngQB = basCommon.CSngSafty(frmMain.flexRA(intRow + 8, intCol))
                                sngK = basCommon.CSngSafty(frmMain.flexRA(intRow + 11, intCol))
                                ' T cells take K from GetBuzaiMasT and write it back, and a zero K
                                ' on T1 shows "-", as in scheme 0.
                                If basCommon.AnsiLeftB(strKigouR, 1) = "T" Then
                                    sngK = basSetDuctSheet.GetBuzaiMasT(intRow, intCol, intDRow)
                                    frmMain.flexRA(intRow + 11, intCol) = sngK
                                    If sngK = 0 And strKigouR = "T1" Then
                                        frmMain.flexRA(intRow + 11, intCol) = "-"
                                    End If
                                End If
                                If strKigouR = "X" Or strKigouR = "Y" Then
                                    If gintQs_Out = 1 Then
                                        sngCapW = basCommon.CSngSafty(frmMain.flexRA(intRow + 6, intCol))
                                        sngCapL = basCommon.CSngSafty(frmMain.flexRA(intRow + 7, intCol))
                                        sngPv = Cal_Pv_WL(sngQ, sngCapW, sngCapL)
                                        sngPR = Cal_AtuBu(sngK, sngPv)
                                        sngPS = 0
                                    Else
                                        sngPS = Cal_Ps(sngQB, sngD)
                                        sngPR = Cal_P1Bu(sngPS, sngK, sngQ, sngQB)
                                        sngPv = 0
                                    End If
                                Else
                                    If gintQs_Out = 1 Then
                                        sngFusoku = Cal_Fusoku(sngQ, sngD)
                                        sngPv = Cal_Pv(sngFusoku)
                                        sngPR = Cal_AtuBu(sngK, sngPv)
                                        sngPS = 0
                                    Else
                                        sngPS = Cal_Ps(sngQB, sngD)
                                        sngPR = Cal_P1Bu(sngPS, sngK, sngQ, sngQB)
                                        sngPv = 0
                                    End If
                                End If
                                If intMode = -1 Then
                                    frmMain.flexRA(intRow + 3, intCol) = sngQ
                                    frmMain.flexRA(intRow + 8, intCol) = sngQB
                                    frmMain.flexRA(intRow + 9, intCol) = sngPS
                                    frmMain.flexRA(intRow + 12, intCol) = sngPR
                                    frmMain.flexRA(intRow + 10, intCol) = sngPv
                                Else
                                    frmMain.flexRA(intRow + 3, intCol) = Format(sngQ, "0.##")
                                    frmMain.flexRA(intRow + 8, intCol) = Format(sngQB, "0.##")
                                    frmMain.flexRA(intRow + 9, intCol) = Format(sngPS, "0.##")
                                    frmMain.flexRA(intRow + 12, intCol) = Format(sngPR, "0.##")
                                    frmMain.flexRA(intRow + 10, intCol) = Format(sngPv, "0.##")
                                End If
                                ' An h cell mirrors this block's results into the block 13 rows up
                                ' when that block has an ID in the column.
                                If strKigouR = "h" Then
                                    intHRow = intRow - 13
                                    If frmMain.flexRA(intHRow + 1, intCol) <> "" Then
                                        If intMode = -1 Then
                                            frmMain.flexRA(intHRow + 3, intCol) = sngQ
                                            frmMain.flexRA(intHRow + 8, intCol) = sngQB
                                            frmMain.flexRA(intHRow + 9, intCol) = sngPS
                                            frmMain.flexRA(intHRow + 10, intCol) = sngPv
                                        Else
                                            frmMain.flexRA(intHRow + 3, intCol) = Format(sngQ, "0.##")
                                            frmMain.flexRA(intHRow + 8, intCol) = Format(sngQB, "0.##")
                                            frmMain.flexRA(intHRow + 9, intCol) = Format(sngPS, "0.##")
                                            frmMain.flexRA(intHRow + 10, intCol) = Format(sngPv, "0.##")
                                        End If
                                    End If
                                End If
                                sngDPrev = sngD
                                sngQA = sngQ
                                ' Going down, B/C/c/T columns carry the split flow in sngColQ
                                ' rather than the merged flow shown in the cell.
                                If intUpDown = 1 Then
                                    If basCommon.AnsiLeftB(strKigouR, 1) = "B" Or basCommon.AnsiLeftB(strKigouR, 1) = "C" Or basCommon.AnsiLeftB(strKigouR, 1) = "c" Or basCommon.AnsiLeftB(strKigouR, 1) = "T" Then
                                        sngQ = sngColQ(intCol)
                                    End If
                                End If
                                If sngQ <> 0 Then
                                    sngColQ(intCol) = sngQ
                                End If
                                ' A T2 cell whose left neighbour has no flow copies its flow and
                                ' results into that neighbour.
                                If strKigouR = "T2" And intCol > 3 Then
                                    If basCommon.CSngSafty(frmMain.flexRA(intRow + 3, intCol - 1)) = 0 Then
                                        sngColQ(intCol - 1) = sngColQ(intCol)
                                        frmMain.flexRA(intRow + 3, intCol - 1) = frmMain.flexRA(intRow + 3, intCol)
                                        frmMain.flexRA(intRow + 8, intCol - 1) = frmMain.flexRA(intRow + 8, intCol)
                                        frmMain.flexRA(intRow + 9, intCol - 1) = frmMain.flexRA(intRow + 9, intCol)
                                        frmMain.flexRA(intRow + 10, intCol - 1) = frmMain.flexRA(intRow + 10, intCol)
                                    End If
                                End If
                            Next
                            ' Records loss rows as in scheme 0, including the extra row above the
                            ' block when gintGFFlg is 1.
                            If intUpDown = 0 Then
                                If strKigou = "A" Or strKigou = "H" Or strKigou = "G" Or strKigou = "X" Or strKigou = "Y" Or strKigou = "h" Then
                                    If basSetDuctSheet.gintGFFlg = 1 Then
                                        sngPtUpColumn(intUpCnt) = intRow - 13 + 12
                                        intUpCnt = intUpCnt + 1
                                    End If
                                End If
                                sngPtUpColumn(intUpCnt) = intRow + 12
                                intUpCnt = intUpCnt + 1
                            Else
                                sngPtDownColumn(intDownCnt) = intRow + 12
                                intDownCnt = intDownCnt + 1
                            End If
                        End If
                    Next
                    ' The downward pass ends at the last row with a symbol, found by scanning up
                    ' from Rows.Count - 2.
                    If intUpDown = 0 Then
                        intUpDown = 1
                        intFrRowR = intDRowR
                        For intRow = frmMain.flexRA.Rows.Count - 2 To intDRowR Step -1
                            If frmMain.flexRA(intRow, 1) <> "" Then
                                intToRowR = intRow
                                Exit For
                            End If
                        Next
                        intStepR = 1
                        sngQ1 = sngQ0
                        sngQA = sngQ1
                    Else
                        Exit Do
                    End If
                Loop

                ' Restores the terminal count saved before the schemes ran.
                intTanmatuCnt = intTanmatuCntSav
                ' Totals as in scheme 0, but summed from the cell values as found. For
                ' IsKityou_51NewT with intRASA 0, the up losses are dropped.
                For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                    sngAtuTotal(intCol - 3) = 0
                    sngAtuUp(intCol - 3) = 0
                    sngAtuDown(intCol - 3) = 0
                    For i = 0 To intUpCnt - 1
                        intRow = CShort(sngPtUpColumn(i))
                        sngPR = basCommon.CSngSafty(frmMain.flexRA(intRow, intCol))
                        If intRASA = 0 Then
                            If basKikiFlg_N.IsKityou_51NewT(SisetuKikiCode) = 1 Then
                                sngPR = 0
                            End If
                        End If
                        If sngPR <> 0 Then
                            sngAtuTotal(intCol - 3) = sngAtuTotal(intCol - 3) + sngPR
                            sngAtuUp(intCol - 3) = sngAtuUp(intCol - 3) + sngPR
                            frmMain.flexRA(intRow, intCol) = Format(sngPR, "0.##")
                        End If
                        ' The up sum goes two rows above D, and only once it is non-zero.
                        If sngAtuUp(intCol - 3) <> 0 Then
                            frmMain.flexRA(intDRowR - 2, intCol) = Format(sngAtuUp(intCol - 3), "0.##")
                        End If
                    Next
                    For i = 0 To intDownCnt - 1
                        intRow = CShort(sngPtDownColumn(i))
                        sngPR = basCommon.CSngSafty(frmMain.flexRA(intRow, intCol))
                        If sngPR <> 0 Then
                            sngAtuTotal(intCol - 3) = sngAtuTotal(intCol - 3) + sngPR
                            sngAtuDown(intCol - 3) = sngAtuDown(intCol - 3) + sngPR
                            frmMain.flexRA(intRow, intCol) = Format(sngPR, "0.##")
                        End If
                        If sngAtuDown(intCol - 3) <> 0 Then
                            frmMain.flexRA(frmMain.flexRA.Rows.Count - 3, intCol) = Format(sngAtuDown(intCol - 3), "0.##")
                        End If
                    Next
                Next

                sngMaxUp = 0
                sngMaxDown = 0
                For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                    If sngMaxUp < basCommon.CSngSafty(frmMain.flexRA(intDRowR - 2, intCol)) Then
                        sngMaxUp = basCommon.CSngSafty(frmMain.flexRA(intDRowR - 2, intCol))
                    End If
                    If sngMaxDown < basCommon.CSngSafty(frmMain.flexRA(frmMain.flexRA.Rows.Count - 3, intCol)) Then
                        sngMaxDown = basCommon.CSngSafty(frmMain.flexRA(frmMain.flexRA.Rows.Count - 3, intCol))
                    End If
                Next
                ' Each total is the column's up sum plus the largest down sum, blanked right of
                ' intLastCol. When no column has an up loss, the total row is not written.
                If sngMaxUp > 0 Then
                    For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                        sngAtuTotal(intCol - 3) = sngAtuUp(intCol - 3) + sngMaxDown
                        If intMode <> -1 Then
                            frmMain.flexRA(frmMain.flexRA.Rows.Count - 1, intCol) = Format(sngAtuTotal(intCol - 3), "0.##")
                            If intCol > intLastCol Then
                                frmMain.flexRA(frmMain.flexRA.Rows.Count - 1, intCol) = ""
                            End If
                        End If
                    Next
                End If
                ' Shows both maxima in column 3 and passes the up maximum to gsngPr1Max when WC
                ' columns exist.
                If intMode <> -1 Then
                    If intDRowR > 2 Then
                        frmMain.flexRA(intDRowR - 1, 3) = Format(sngMaxUp, "0.##")
                    End If
                    frmMain.flexRA(frmMain.flexRA.Rows.Count - 2, 3) = Format(sngMaxDown, "0.##")
                    If intWcCnt > 0 Then
                        basDuctCalc.gsngPr1Max = sngMaxUp
                    End If
                End If

            ' Scheme 3 walks each column on its own with an even share. With sngWcQ 30, sngQ0 150
            ' and 5 terminals, each outlet gets (150 - 30) / (5 - 1) = 30; without WC, 150 / 5 =
            ' 30.
            Case 3
                If sngWcQ > 0 Then
                    sngQ1 = (sngQ0 - sngWcQ) / (intTanmatuCnt - 1)
                    sngQA = sngQ1
                Else
                    sngQ1 = sngQ0 / intTanmatuCnt
                    sngQA = sngQ1
                End If
                On Error Resume Next
                ' Row 5 is the Q row of the block at row 2. H cells get sngWcQ when it is set, and
                ' the others get the share.
                If frmMain.flexRA(2, 1) <> "D" Then
                    For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                        If frmMain.flexRA(4, intCol) = "H" And sngWcQ > 0 Then
                            frmMain.flexRA(5, intCol) = sngWcQ
                        Else
                            frmMain.flexRA(5, intCol) = sngQ1
                        End If
                    Next
                End If
                intUpDown = 0
                ' The share, the pass counter and both point counters reset for every column, so
                ' each column's total stands alone.
                For intCol = 3 To frmMain.flexRA.Cols.Count - 1
                    If sngWcQ > 0 Then
                        sngQ1 = (sngQ0 - sngWcQ) / (intTanmatuCnt - 1)
                        sngQA = sngQ1
                    Else
                        sngQ1 = sngQ0 / intTanmatuCnt
                        sngQA = sngQ1
                    End If
                    intUpDown = 0
                    intUpCnt = 0
                    intDownCnt = 0
                    ' A row counts for this column only if this column's own cell holds something;
                    ' an empty D row falls back to lblHinban.
                    For intRow = 2 To frmMain.flexRA.Rows.Count - 2
                        strKigou = CStr(frmMain.flexRA(intRow, 1))
                        strHinban2 = CStr(frmMain.flexRA(intRow, intCol))
                        If strKigou = "D" And strHinban2 = "" Then
                            strHinban2 = frmMain.lblHinban.Text
                        End If
                        If Trim(strHinban2) = "" Then
                            Continue For
                        End If
                        ' A D row resets the flow to sngQ0 and moves the walk into the next pass.
                        ' Resetting intDownCnt means only the losses after the last D row are
                        ' kept.
                        If strKigou = "D" Then
                            sngQ1 = sngQ0
                            sngQA = sngQ1
                            ' The value two rows below is read only when that row lies inside the
                            ' grid. FindRow's -1, for an ID missing from flexBuzai column 2,
                            ' leaves sngDPrev unchanged; otherwise column 8 divided by 1000 is
                            ' stored.
                            If intRow + 1 + 1 < frmMain.flexRA.Rows.Count - 2 Then
                                intBuzaiID = CShort(frmMain.flexRA(intRow + 1 + 1, intCol))
                                intIdx = frmMain.flexBuzai.FindRow(CStr(intBuzaiID), 1, 2, False, True, False)
                                If intIdx <> -1 Then
                                    sngDPrev = frmMain.flexBuzai(intIdx, 8) / 1000
                                End If
                            End If
                            intUpDown = intUpDown + 1
                            intDownCnt = 0
                        ElseIf strKigou = "" Then

                        ElseIf strKigou = "R" Or strKigou = "RT" Then
                            ' R rows use the running flow sngQA as their flow.
                            sngQ = sngQA
                            sngD = basCommon.CSngSafty(frmMain.flexRA(intRow + 5, intCol))
                            sngQB = basCommon.CSngSafty(frmMain.flexRA(intRow + 4, intCol))
                            sngL = basCommon.CSngSafty(frmMain.flexRA(intRow + 10, intCol))
                            sngB = basCommon.CSngSafty(frmMain.flexRA(intRow + 11, intCol))
                            sngK = basCommon.CSngSafty(frmMain.flexRA(intRow + 12, intCol))
                            ' Below D, a column with B or K at 0 borrows both values from column
                            ' 3.
                            If sngB = 0 Or sngK = 0 Then
                                If intUpDown = 1 And intCol > 3 Then
                                    sngB = basCommon.CSngSafty(frmMain.flexRA(intRow + 11, 3))
                                    sngK = basCommon.CSngSafty(frmMain.flexRA(intRow + 12, 3))
                                End If
                            End If
                            sngW = basCommon.CSngSafty(frmMain.flexRA(intRow + 13, intCol))
                            If gintQs_Out = 1 Then
                                sngFusoku = Cal_Fusoku(sngQ, sngD)
                                sngPv = Cal_Pv(sngFusoku)
                                sngPR = Cal_AtuDu(sngB, sngL, sngD, sngW, sngK, sngPv)
                                sngPS = 0
                            Else
                                sngPS = Cal_Ps(sngQB, sngD)
                                sngPR = Cal_P1Du(sngB, sngL, sngD, sngK, sngW, sngPS, sngQ, sngQB)
                                sngPv = 0
                            End If
                            ' In scheme 3 these arrays hold the loss values themselves, not row
                            ' numbers.
                            If intUpDown = 0 Then
                                sngPtUpColumn(intUpCnt) = sngPR
                                intUpCnt = intUpCnt + 1
                            Else
                                sngPtDownColumn(intDownCnt) = sngPR
                                intDownCnt = intDownCnt + 1
                            End If
                            If intMode <> -1 Then
                                frmMain.flexRA(intRow + 14, intCol) = Format(sngPR, "0.##")
                                frmMain.flexRA(intRow + 3, intCol) = Format(sngQ, "0.##")
                                frmMain.flexRA(intRow + 4, intCol) = Format(sngQB, "0.##")
                                frmMain.flexRA(intRow + 8, intCol) = Format(sngPS, "0.##")
                            End If
                        Else
                            ' Row 2 is the top block. H with a positive sngWcQ takes the WC flow;
                            ' the other columns take the share.
                            If intRow = 2 Then
                                If frmMain.flexRA(4, intCol) = "H" And sngWcQ > 0 Then
                                    sngQ = sngWcQ
                                Else
                                    sngQ = sngQ1
                                End If
                            Else
                                ' Above D, blocks whose symbol starts with B, C, c or T take the
                                ' sum of row 5 across the columns sharing this ID, so 30 in each
                                ' of three columns gives 90. Below D, and for other symbols, the
                                ' running flow passes on.
                                If basCommon.AnsiLeftB(strKigou, 1) = "B" Or basCommon.AnsiLeftB(strKigou, 1) = "C" Or basCommon.AnsiLeftB(strKigou, 1) = "c" Or basCommon.AnsiLeftB(strKigou, 1) = "T" Then
                                    If intUpDown = 0 Then
                                        If frmMain.flexRA(intRow + 1, intCol) = frmMain.flexRA(intRow + 1, intCol - 1) Then
                                            sngQ = basCommon.CSngSafty(frmMain.flexRA(intRow + 3, intCol - 1)) + sngQA
                                        End If
                                        intGrpFirst = 0
                                        intGrpLast = 0
                                        intGrpNo = 0
                                        intGrpNo = CShort(frmMain.flexRA(intRow + 1, intCol))
                                        For intGrpCol = 3 To frmMain.flexRA.Cols.Count - 1
                                            If frmMain.flexRA(intRow + 1, intGrpCol) = intGrpNo Then
                                                If intGrpFirst = 0 Then
                                                    intGrpFirst = intGrpCol
                                                Else
                                                    intGrpLast = intGrpCol
                                                End If
                                            End If
                                        Next
                                        sngQ = 0
                                        For intGrpCol = intGrpFirst To intGrpLast
                                            sngQ = sngQ + frmMain.flexRA(5, intGrpCol)
                                        Next
                                    Else
                                        sngQ = sngQA
                                    End If
                                Else
                                    sngQ = sngQA
                                End If
                            End If
                            sngD = basCommon.CSngSafty(frmMain.flexRA(intRow + 5, intCol))
                            sngQB = basCommon.CSngSafty(frmMain.flexRA(intRow + 8, intCol))
                            sngK = basCommon.CSngSafty(frmMain.flexRA(intRow + 11, intCol))
                            If gintQs_Out = 1 Then
                                sngFusoku = Cal_Fusoku(sngQ, sngD)
                                sngPv = Cal_Pv(sngFusoku)
                                sngPR = Cal_AtuDu(sngB, sngL, sngD, sngW, sngK, sngPv)
                                sngPS = 0
                            Else
                                sngPS = Cal_Ps(sngQB, sngD)
                                sngPR = Cal_P1Bu(sngPS, sngK, sngQ, sngQB)
                                sngPv = 0
                            End If
                            ' For IsKityou_51NewT with intRASA 0, up losses are stored as 0.
                            If intUpDown = 0 Then
                                If intRASA = 0 Then
                                    If basKikiFlg_N.IsKityou_51NewT(SisetuKikiCode) = 1 Then
                                        sngPR = 0
                                    End If
                                End If
                                sngPtUpColumn(intUpCnt) = sngPR
                                intUpCnt = intUpCnt + 1
                            Else
                                sngPtDownColumn(intDownCnt) = sngPR
                                intDownCnt = intDownCnt + 1
                            End If
                            If intMode <> -1 Then
                                frmMain.flexRA(intRow + 3, intCol) = Format(sngQ, "0.##")
                                frmMain.flexRA(intRow + 8, intCol) = Format(sngQB, "0.##")
                                frmMain.flexRA(intRow + 9, intCol) = Format(sngPS, "0.##")
                                frmMain.flexRA(intRow + 12, intCol) = Format(sngPR, "0.##")
                            End If
                            sngDPrev = sngD
                            sngQA = sngQ
                            ' Below D, a B/C/c/T block splits its flow evenly over the runs of
                            ' values in row +14: 90 over 4, 4, 6, 6, 8 gives 90 / 3 = 30.
                            If intUpDown = 1 Then
                                If basCommon.AnsiLeftB(strKigou, 1) = "B" Or basCommon.AnsiLeftB(strKigou, 1) = "C" Or basCommon.AnsiLeftB(strKigou, 1) = "c" Or basCommon.AnsiLeftB(strKigou, 1) = "T" Then
                                    intColCnt = 0
                                    intBuzaiID = 0
                                    For intCol2 = 3 To frmMain.flexRA.Cols.Count - 1
                                        If frmMain.flexRA(intRow + 14, intCol2) <> intBuzaiID Then
                                            intBuzaiID = CShort(frmMain.flexRA(intRow + 14, intCol2))
                                            intColCnt = intColCnt + 1
                                        End If
                                    Next
                                    sngQA = sngQ / intColCnt
                                End If
                            End If
                        End If
                    Next
                    ' The column's total is the sum of every stored loss value above and below D.
                    sngAtuTotal(intCol - 3) = 0
                    For i = 0 To intUpCnt - 1
                        If sngPtUpColumn(i) <> 0 Then
                            sngAtuTotal(intCol - 3) = sngAtuTotal(intCol - 3) + sngPtUpColumn(i)
                        End If
                    Next
                    For i = 0 To intDownCnt - 1
                        If sngPtDownColumn(i) <> 0 Then
                            sngAtuTotal(intCol - 3) = sngAtuTotal(intCol - 3) + sngPtDownColumn(i)
                        End If
                    Next
                    If intMode <> -1 Then
                        frmMain.flexRA(frmMain.flexRA.Rows.Count - 1, intCol) = Format(sngAtuTotal(intCol - 3), "0.##")
                    End If
                Next
        End Select

        ' Every data column is now considered: the largest total becomes sngP1, and intMaxIdx
        ' holds its slot. Totals 12.3, 15.1 and 9.8 give sngP1 15.1 and slot 1, which is grid
        ' column 4.
        intMaxIdx = 0
        sngP1 = 0
        If intTanmatuCnt < frmMain.flexRA.Cols.Count - 3 Then
            intTanmatuCnt = frmMain.flexRA.Cols.Count - 3
        End If
        ' When the top symbol is Yt, formatted mode clears column 3 of the up-sum row and of the
        ' total row.
        If frmMain.flexRA(2, 1) = "Yt" Then
            If intMode <> -1 Then
                intDRowY = 0
                intDRowY = frmMain.flexRA.FindRow("D", 1, 1, False, True, False)
                If intDRowY <> -1 Then
                    frmMain.flexRA(intDRowY - 2, 3) = ""
                End If
                frmMain.flexRA(frmMain.flexRA.Rows.Count - 1, 3) = ""
            End If
        End If
        For i = 0 To intTanmatuCnt - 1
            If sngP1 < sngAtuTotal(i) Then
                sngP1 = sngAtuTotal(i)
                intMaxIdx = i
            End If
        Next
        ' The first call in column-limited mode stores the worst column, so later calls with
        ' gintDuctCalc_UpSw 1 recalculate only that column.
        If gintDuctCalc_UpSw = 1 And gintDuctCalc_ColPos = -1 Then
            gintDuctCalc_ColPos = intMaxIdx + 3
        End If
        If intMsg = 1 Then
            frmMain.lblP1.Text = Format(sngP1, "0.00")
        End If
        ' lblQ1 shows the last share left in sngQ1 by whichever scheme ran.
        frmMain.lblQ1.Text = Format(sngQ1, "0.00")
        frmMain.lblP1.Text = Format(sngP1, "0.00")
        On Error GoTo 0
        Exit Sub

' Code before On Error Resume Next comes here on an error. When ErrMsg returns True, execution
' resumes after the failing statement; otherwise the method ends.
ErrHandler:
        If basCommon.ErrMsg(Err.Number, "CalcDuct") Then
            On Error GoTo 0
            Resume Next
        End If
        On Error GoTo 0
    End Sub
End Module
