' Splits the total flow sngQ0 across the outlet columns of the frmMain.flexRA grid for the system
' row selected in frmMain.flexSystem2. It then runs the Cal_* routines on each block of rows to
' get a P23 figure per block and column, sums those into upstream, downstream and total rows, and
' returns the largest column total in sngP1. Column 1 of flexRA holds each block's kind code, and
' the block's values sit at fixed row offsets below it, so every read and write here depends on
' that layout. intDevMaxCol, read from flexSystem2, chooses one of three walks: two passes outward
' from the D row, two downward passes, or one top-to-bottom walk per column. Global flags such as
' gintQs_Out, gintDuctToatu and gintDuctCalc_UpSw change which formulas run and which columns are
' visited.
Option Strict Off
Option Explicit On

Partial Module basPqPrintSpline

    ''' <summary>
    ''' intMode -1 stores raw Single values in the grid; any other value stores text formatted with
    ''' "0.##" and also fills the sum and total rows. strHinban keys the tblBathToiletQ and
    ''' SetQ_DevQ_51 lookups, and is sent as "" when Nothing. sngQ0 is the flow to divide among the
    ''' outlet columns. sngP1 is always reset to 0 and then set to the largest column total found at
    ''' the end, so it stays 0 when no total is positive. intRASA is ByRef but is only read here.
    ''' </summary>
    Public Sub CalcDuct(ByRef intMode As Short, ByRef strHinban As String, ByRef intRASA As Short, ByVal sngQ0 As Single, ByRef sngP1 As Single)

        'intRASA 0:給気  1:排気

        Dim B_Kigou(7) As String
        Dim C_Kigou(6) As String
        Dim D_Kigou(8) As String

        ' sngPrevTanmatuQ collects entries for the first pass and sngPrevTanmatuRQ for the second
        ' pass. In cases 0, 1 and 2 they hold grid row numbers of P23 cells to be summed after the
        ' walk; case 3 stores the P23 values themselves. intPrevTanmatuG and intPrevTanmatuRG are
        ' the fill counts, and both arrays run from index 0 to gintTanmatuMax.
        Dim sngPrevTanmatuQ() As Single
        Dim sngPrevTanmatuRQ() As Single
        Dim intPrevTanmatuG As Short
        Dim intPrevTanmatuRG As Short

        ReDim sngPrevTanmatuQ(gintTanmatuMax)
        ReDim sngPrevTanmatuRQ(gintTanmatuMax)

        Dim i As Short
        Dim intPrevCol As Short
        Dim intCol2Max As Short
        Dim intCol1Max As Short
        Dim intDevLastCol As Short
        Dim intCnt As Short
        Dim intBRCnt As Short
        Dim intBRCol1 As Short
        Dim intBRCol2 As Short
        Dim intDevMaxCol As Short
        Dim intDevCol1 As Short
        Dim intCol1 As Short
        Dim intCol4Start As Short
        Dim intCol4End As Short
        Dim intD2RCnt As Short
        Dim intD2SWCnt As Short
        Dim intTanmatuR As Short
        Dim intTanmatuRCnt As Short
        Dim RowT As Short
        Dim intHontai As Short
        Dim lngTankiID As Integer
        Dim intP1Col As Short
        Dim intCol4 As Short
        Dim intSW1 As Short
        Dim intHontaiFlg As Short
        Dim intFusoku As Short
        Dim intWCCol As Short
        Dim intWCCnt As Short
        Dim intBathToliet As Short
        Dim intRow As Short
        Dim intDevQNo As Short

        Dim sngSspd As Single
        Dim sngDia As Single
        Dim sngS1 As Single
        Dim sngSspd1 As Single
        Dim sngF1 As Single
        Dim sngPs As Single
        Dim sngQ1Sum As Single
        Dim sngPs2 As Single
        Dim sngY1 As Single
        Dim sngHs As Single
        Dim sngX1 As Single
        Dim sngQ As Single
        ' sngP1Total, sngP1Up and sngP1Down are indexed by grid column minus 3, so grid column 3
        ' maps to index 0. They hold the whole sum, the first-pass sum and the second-pass sum of
        ' P23 for each outlet column.
        Dim sngP1Total() As Single
        Dim sngP1Up() As Single
        Dim sngP1Down() As Single
        Dim sngP1UpMax As Single
        Dim sngP1DownMax As Single
        Dim sngAs As Single
        Dim sngPrevQ1 As Single
        Dim sngP23 As Single
        Dim sngQ1 As Single
        Dim sngW2 As Single
        Dim sngWC_Min As Single
        Dim sngTanmatuQ As Single
        Dim sngTanmatuRQ As Single

        Dim strKigou As String
        Dim strBunki As String
        Dim strKikuCND As String

        strKikuCND = ""
        intPrevCol = 0
        sngAs = 0
        sngPrevQ1 = 0
        intCol2Max = 0
        intPrevTanmatuG = 0
        intPrevTanmatuRG = 0
        intHontaiFlg = 0
        sngWC_Min = 0
        strKigou = ""
        lngTankiID = 0
        sngW2 = 0

        ' intBathToliet is a row offset added to every reference to the first block row (2 +
        ' intBathToliet). With gintKitchenFlg = 1 it becomes 13, so seeding and the walks start at
        ' row 15 instead of row 2.
        intBathToliet = 0

        If gintKitchenFlg = 1 Then
            intBathToliet = 13 'キッチン
        End If

        intDevLastCol = 0

        ' Until a Case branch switches to On Error Resume Next, runtime errors jump to
        ' ErrorHandler. ErrorHandler either resumes at the next statement or leaves the procedure,
        ' depending on what ErrMsg returns.
        On Error GoTo ErrorHandler

        ' A grid with only its header row has no blocks to walk, so the routine returns here.
        ' sngP1 and the labels are left untouched in that case.
        If frmMain.flexRA.Rows.Count = 1 Then
            Exit Sub
        End If

        ' RowT is the row whose column 1 reads "D". GetBuzaiMasT receives it, and the row under it
        ' supplies the device number for SetQ_DevQ_51.
        RowT = frmMain.flexRA.FindRow("D", 1, 1, False, True, False)

        intFusoku = 0

        ' The default outlet count is every column after the three label columns. For example, a
        ' grid with 8 columns gives 5.
        intCol2Max = frmMain.flexRA.Cols.Count - 3
        intCol4 = 0

        ' intCol4 picks the row that holds device IDs for the outlet count: row 16 when the first
        ' block's kind is "GF" or "Box", otherwise row 3.
        If frmMain.flexRA(2, 1) = "GF" Or frmMain.flexRA(2, 1) = "Box" Then
            intCol4 = 15
        Else
            intCol4 = 2
        End If

        'デバイス器具の吸込み口の数をカウント
        If frmMain.flexRA(2, 1) <> "D" Then
            intCol2Max = 0

            intDevCol1 = 0
            ' Counts runs of equal device IDs across the columns rather than distinct IDs. A
            ' change to a nonzero ID adds one, and a change to 0 only resets the comparison. For
            ' example, IDs 5,5,7,0,7 give 3. When no nonzero ID is found, the count falls back to
            ' the column count minus 3.
            For intCol1 = 3 To frmMain.flexRA.Cols.Count - 1
                If CIntSafty(frmMain.flexRA(intCol4 + 1, intCol1)) <> intDevCol1 Then
                    intDevCol1 = CIntSafty(frmMain.flexRA(intCol4 + 1, intCol1))
                    If intDevCol1 > 0 Then intCol2Max = intCol2Max + 1
                End If
            Next intCol1
            If intCol2Max = 0 Then
                intCol2Max = frmMain.flexRA.Cols.Count - 3
            End If
        End If

        ' intCol1Max keeps the outlet count so the case 1/2 branch can restore intCol2Max after
        ' its walk. The final scan for the largest total may widen intCol2Max again.
        intCol1Max = intCol2Max

        intDevLastCol = frmMain.flexRA.Cols.Count - 3
        If frmMain.flexRA(2, 1) <> "D" Then
            intDevLastCol = 0

            intDevCol1 = 0
            ' Scans from the rightmost column leftward and stops at the first nonzero device ID.
            ' intDevLastCol is therefore the last outlet column that has a device. Totals and
            ' flows in columns to its right are blanked or zeroed later. When the first block is a
            ' "D" row, or no ID is found, every column counts.
            For intCol1 = frmMain.flexRA.Cols.Count - 1 To 3 Step -1
                If CIntSafty(frmMain.flexRA(intCol4 + 1, intCol1)) <> 0 Then
                    intDevCol1 = CIntSafty(frmMain.flexRA(intCol4 + 1, intCol1))
                    intDevLastCol = intCol1
                    Exit For
                End If
                If frmMain.flexRA(1, intCol1) = "本体吸込み" Then
                End If
            Next intCol1
            If intDevLastCol = 0 Then
                intDevLastCol = frmMain.flexRA.Cols.Count - 3
            End If
        End If

        intWCCnt = 0
        ' intDevCol1 is reused here to hold the BuzaiID from column 9 of the selected flexSystem2
        ' row. It is passed to the tblPointD queries.
        intDevCol1 = frmMain.flexSystem2(frmMain.flexSystem2.Row, 9)

        ' intWCCnt is the number of tblPointD rows for this BuzaiID with SR 'WC' and AiteBuzaiID
        ' other than 9999. It is used as the multiplier when the WC flow is subtracted from sngQ0.
        gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intDevCol1 & " AND SR='WC' AND AiteBuzaiID<>9999 Order by SubNo"
        gdbRD = gcmd.ExecuteReader
        Do While gdbRD.Read
            intWCCnt = intWCCnt + 1
        Loop
        gdbRD.Close()

        ' intHontaiFlg marks a grid whose last column is headed "本体吸込み". That adds one to the
        ' split count on the first pass of case 0, and lets the body-inlet airflow be restored
        ' from sngW2 at the first block row.
        If frmMain.flexRA(1, frmMain.flexRA.Cols.Count - 1) = "本体吸込み" Then intHontaiFlg = 1

        ' lngTankiID from column 30 of the selected system row is the key for the IsKityou_51New,
        ' IsKityou_51NewT, IsTen and IsBath_All checks. Those checks switch several branches
        ' below.
        lngTankiID = frmMain.flexSystem2(frmMain.flexSystem2.Row, 30)
        sngWC_Min = 0

        intWCCol = 0
        intBRCnt = 0
        intBRCol1 = 0
        intBRCol2 = 0

        ' Only when intRASA is 0 are WC and BR columns counted and sngWC_Min looked up. Otherwise
        ' sngWC_Min, intWCCol and intBRCnt stay 0 and no column gets a fixed flow.
        If intRASA = 0 Then

            ' intWCCol counts grid columns tagged "WC" in gstrWC_BR, which is indexed by grid
            ' column number. It differs from intWCCnt, which comes from tblPointD.
            For intCol1 = 3 To frmMain.flexRA.Cols.Count - 1
                If gstrWC_BR(intCol1) = "WC" Then
                    intWCCol = intWCCol + 1
                End If
            Next intCol1

            ' mintBR1Col and mintBR2Col are module fields. They are cleared here and filled by the
            ' BR seeding in cases 0 and 1/2 with the first and second BR-tagged columns.
            mintBR1Col = 0
            mintBR2Col = 0

            ' Each non-blank entry in columns 27 and 28 of the system row adds one BR. intBRCol1
            ' and intBRCol2 take AnsiRightB(cell, 1), converted to Short by the assignment under
            ' Option Strict Off. They are later compared with flexRA1 column labels minus 1.
            If Trim(frmMain.flexSystem2(frmMain.flexSystem2.Row, 27)) <> "" Then
                intBRCnt = intBRCnt + 1
                intBRCol1 = AnsiRightB(frmMain.flexSystem2(frmMain.flexSystem2.Row, 27), 1)
            End If
            If Trim(frmMain.flexSystem2(frmMain.flexSystem2.Row, 28)) <> "" Then
                intBRCnt = intBRCnt + 1
                intBRCol2 = AnsiRightB(frmMain.flexSystem2(frmMain.flexSystem2.Row, 28), 1)
            End If

            ' The fixed WC flow comes from one of three sources. gintWC_Hantei = 1 gives 30
            ' directly. The IsKityou_51New path asks SetToiletDevQ. The other path reads
            ' tblBathToiletQ.
            If intWCCol > 0 Then
                If IsKityou_51New(lngTankiID) = 1 Then
                    If gintWC_Hantei = 1 Then
                        sngWC_Min = 30
                    Else
                        strKigou = "A"

                        intDevCol1 = frmMain.flexSystem2(frmMain.flexSystem2.Row, 9)
                        intTanmatuR = 0
                        gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intDevCol1 & " AND SR='SA' AND AiteBuzaiID<>9999 Order by SubNo"
                        gdbRD = gcmd.ExecuteReader
                        Do While gdbRD.Read
                            intTanmatuR = intTanmatuR + 1
                        Loop
                        gdbRD.Close()
                        intTanmatuRCnt = intTanmatuR
                        sngTanmatuQ = 0
                        sngTanmatuRQ = 0
                        ' SetToiletDevQ gets sngQ0, the WC point count and the count of SA points,
                        ' and returns values in sngTanmatuQ and sngTanmatuRQ. A result of 0 leaves
                        ' sngWC_Min at 0.
                        Call SetToiletDevQ(sngQ0, sngTanmatuQ, sngTanmatuRQ, strHinban, intWCCnt, intTanmatuRCnt)

                        If sngTanmatuQ <> 0 Then
                            ' A returned 9999 is not used as a flow. It sets intFusoku = 1 and
                            ' keeps sngWC_Min at 0, which later switches the remainder logic for
                            ' WC columns.
                            If sngTanmatuQ = 9999 Then
                                sngWC_Min = 0
                                intFusoku = 1
                            Else
                                sngWC_Min = sngTanmatuQ
                            End If
                        End If
                    End If

                Else
                    If gintWC_Hantei = 1 Then
                        sngWC_Min = 30
                    Else
                        strKigou = "A"

                        intHontai = frmMain.flexSystem2(frmMain.flexSystem2.Row, 8)

                        intTanmatuR = 0

                        ' Both branches of the If inside this loop add one, so intTanmatuR ends up
                        ' as the number of tblBuzaiD rows with this HontID and Kigou 'A'. That
                        ' count is the SubNo for the tblBathToiletQ lookup.
                        gcmd.CommandText = "select * from tblBuzaiD WHERE HontID=" & intHontai & " AND Kigou='" & strKigou & "' Order by HontID,Kigou"
                        gdbRD = gcmd.ExecuteReader
                        Do While gdbRD.Read
                            If (frmMain.flexSystem2(frmMain.flexSystem2.Row, 11) = 52 Or frmMain.flexSystem2(frmMain.flexSystem2.Row, 11) = 58) And SelectRASA = 0 Then
                                intTanmatuR = intTanmatuR + 1
                            Else
                                intTanmatuR = intTanmatuR + 1
                            End If
                        Loop
                        gdbRD.Close()

                        intTanmatuRCnt = intTanmatuR
                        ' Hinban is passed as a parameter, while SubNo and Hz are concatenated
                        ' into the SQL. Parameters are cleared before and after each query so the
                        ' shared gcmdMst command carries no stale values.
                        gcmdMst.CommandText = "select * from tblBathToiletQ WHERE Hinban=? AND SubNo=" & intTanmatuR & " AND Hz=" & L_W.Hz & " Order by Hinban,SubNo"
                        gcmdMst.Parameters.Clear()
                        gcmdMst.Parameters.AddWithValue("@Hinban", If(strHinban, ""))
                        gdbRDMst = gcmdMst.ExecuteReader
                        Do While gdbRDMst.Read
                            ' SelectNoti from 1 to 16 selects column "a1" to "a16" of the first
                            ' matching row, and any other value gives 20. Exit Do means only the
                            ' first row counts. With no matching row, sngWC_Min keeps its value,
                            ' which is 0 here.
                            Select Case SelectNoti
                                Case 1 To 16
                                    sngWC_Min = gdbRDMst("a" & SelectNoti)
                                Case Else
                                    sngWC_Min = 20
                            End Select
                            Exit Do
                        Loop
                        gdbRDMst.Close()
                        gcmdMst.Parameters.Clear()
                        ' When the count-based SubNo finds nothing, or finds 0, the lookup is
                        ' repeated with SubNo 0 using the same column choice.
                        If sngWC_Min = 0 Then
                            intTanmatuR = 0

                            gcmdMst.CommandText = "select * from tblBathToiletQ WHERE Hinban=? AND SubNo=" & intTanmatuR & " AND Hz=" & L_W.Hz & " Order by Hinban,SubNo"
                            gcmdMst.Parameters.Clear()
                            gcmdMst.Parameters.AddWithValue("@Hinban", If(strHinban, ""))
                            gdbRDMst = gcmdMst.ExecuteReader
                            Do While gdbRDMst.Read
                                Select Case SelectNoti
                                    Case 1 To 16
                                        sngWC_Min = gdbRDMst("a" & SelectNoti)
                                    Case Else
                                        sngWC_Min = 20
                                End Select
                                Exit Do
                            Loop
                            gdbRDMst.Close()
                            gcmdMst.Parameters.Clear()
                        End If
                    End If
                End If

            End If

            ' Any BR entry replaces the WC result. sngWC_Min starts at 20 and is replaced by the
            ' SubNo 0 row of tblBathToiletQ when one exists. The same value is later written to
            ' every BR-tagged column.
            If intBRCnt > 0 Then
                intTanmatuR = 0
                sngWC_Min = 20

                gcmdMst.CommandText = "select * from tblBathToiletQ WHERE Hinban=? AND SubNo=" & intTanmatuR & " AND Hz=" & L_W.Hz & " Order by Hinban,SubNo"
                gcmdMst.Parameters.Clear()
                gcmdMst.Parameters.AddWithValue("@Hinban", If(strHinban, ""))
                gdbRDMst = gcmdMst.ExecuteReader
                Do While gdbRDMst.Read
                    Select Case SelectNoti
                        Case 1 To 16
                            sngWC_Min = gdbRDMst("a" & SelectNoti)
                        Case Else
                            sngWC_Min = 20
                    End Select
                    Exit Do
                Loop
                gdbRDMst.Close()
                gcmdMst.Parameters.Clear()
            End If

        End If

        ' For lngTankiID values that IsTen or IsBath_All flag, SetQ_DevQ_51 fills mdevDEV51 from
        ' the device number under the D row. Otherwise SW and the three ratios are zeroed, so the
        ' ratio override in case 0 never applies.
        If IsTen(lngTankiID) = 1 Or IsBath_All(lngTankiID) = 1 Then
            intDevQNo = frmMain.flexRA(RowT + 1, 3)
            SetQ_DevQ_51(strHinban, intDevQNo)
        Else
            mdevDEV51.SW = 0
            mdevDEV51.R_QD = 0
            mdevDEV51.R_QK1 = 0
            mdevDEV51.R_QK2 = 0
        End If

        ' The ReDim also clears any values from an earlier run, so every column total starts at 0.
        ReDim sngP1Total(gintTanmatuMax)
        ReDim sngP1Up(gintTanmatuMax)
        ReDim sngP1Down(gintTanmatuMax)

        ' The walk variant comes from column 23 of the system row when intRASA is 0, and from
        ' column 24 otherwise.
        If intRASA = 0 Then
            intDevMaxCol = frmMain.flexSystem2(frmMain.flexSystem2.Row, 23)
        Else
            intDevMaxCol = frmMain.flexSystem2(frmMain.flexSystem2.Row, 24)
        End If

        ' gintDuctToatu = 1 always forces the case 1/2 walk. Inside that walk, the first-row flows
        ' are then taken from gsngDevQ instead of being split from sngQ0.
        If gintDuctToatu = 1 Then
            intDevMaxCol = 1
        End If

        ' 0 walks outward from the D row in two passes, 1 and 2 walk downward in two passes, and 3
        ' walks each column on its own. Any other value computes nothing, so every sngP1Total
        ' stays 0 and sngP1 returns 0.
        Select Case intDevMaxCol
            Case 0 '２連
                Dim intOldCol() As Short
                Dim intNewCol() As Short
                Dim intNewColG As Short
                Dim intNewColR As Short
                Dim intRowD As Short
                Dim intSW1Start As Short
                Dim intSW2 As Short
                Dim intSWStep As Short
                Dim intSWD As Short
                Dim intSWRow As Short
                Dim sngPr1Org As Single
                Dim intPrevStype As Short
                Dim strY1 As String
                Dim intZ As Short
                Dim intUpRow As Short
                Dim intSW4 As Short
                Dim intSW1Box As Short
                Dim intCol3 As Short
                Dim intSWRow1 As Short
                Dim intSWRow2 As Short
                Dim intRowPos As Short
                Dim strTPType As String
                Dim sngY12 As Single
                Dim sngYLen1 As Single
                Dim intScol As Short
                Dim sngQSum As Single
                Dim intSW3 As Short
                Dim intSWRow3 As Short

                ' From here until On Error GoTo 0 at the end, runtime errors no longer reach
                ' ErrorHandler. Execution simply continues with the next statement, so a failing
                ' cell read leaves the target variable with its previous value.
                On Error Resume Next

                ' intNewCol lists the WC-tagged column numbers in order, and intNewColG counts
                ' them. intOldCol has three slots for BR column numbers.
                ReDim intNewCol(gintTanmatuMax)
                intNewColG = 0
                intNewColR = 0
                ReDim intOldCol(2)

                For i = 0 To gintTanmatuMax
                    intNewCol(i) = 0
                Next
                For i = 0 To 1
                    intOldCol(i) = 0
                Next

                ' intRowD is the D row again. It anchors both passes, and the sum rows are written
                ' relative to it.
                intRowD = frmMain.flexRA.FindRow("D", 1, 1, False, True, False)

                ' With BR entries, flexRA1 row 1 is scanned every third column from 3. Each "D"
                ' label whose left neighbour minus 1 equals intBRCol1 or intBRCol2 records a
                ' position counted from 3 in intOldCol. The loop that follows overwrites those
                ' slots with the BR-tagged flexRA columns.
                If intBRCnt > 0 Then
                    intSWRow = 3

                    If frmMain.flexRA1.Rows.Count > 2 Then
                        For intSW1 = 1 To 1
                            For intCol1 = 3 To frmMain.flexRA1.Cols.Count - 1 Step 3
                                If frmMain.flexRA1(intSW1, intCol1) = "D" Then
                                    If intBRCol1 = frmMain.flexRA1(intSW1, intCol1 - 1) - 1 Then
                                        intOldCol(0) = intSWRow
                                    End If
                                    If intBRCol2 = frmMain.flexRA1(intSW1, intCol1 - 1) - 1 Then
                                        intOldCol(1) = intSWRow
                                    End If
                                    intSWRow = intSWRow + 1
                                End If
                            Next intCol1
                        Next intSW1
                    End If

                    ' Each BR-tagged column gets sngWC_Min in the first block's flow row, and
                    ' every other column gets 0. The first two BR columns are also kept in
                    ' mintBR1Col and mintBR2Col.
                    intSWRow = 0
                    For intCol1 = 3 To frmMain.flexRA.Cols.Count - 1
                        If gstrWC_BR(intCol1) = "BR" Then
                            frmMain.flexRA.Item(2 + intBathToliet + 3, intCol1) = sngWC_Min
                            intOldCol(intSWRow) = intCol1
                            If intSWRow = 0 Then
                                mintBR1Col = intCol1
                            Else
                                mintBR2Col = intCol1
                            End If
                            intSWRow = intSWRow + 1
                        Else
                            frmMain.flexRA.Item(2 + intBathToliet + 3, intCol1) = 0
                        End If
                    Next intCol1
                Else
                    ' Without BR, each WC-tagged column gets sngWC_Min in the first block's flow
                    ' row, and the column numbers are listed in intNewCol for the overrides inside
                    ' the walk.
                    For intCol1 = 3 To frmMain.flexRA.Cols.Count - 1
                        If gstrWC_BR(intCol1) = "WC" Then
                            frmMain.flexRA.Item(2 + intBathToliet + 3, intCol1) = sngWC_Min
                            intNewCol(intNewColG) = intCol1
                            intNewColG = intNewColG + 1
                        End If
                    Next intCol1

                    ' The body-inlet column takes what is left after the WC flows, but only when
                    ' that is positive. For example, sngQ0 = 100, sngWC_Min = 20 and intWCCnt = 2
                    ' give 60. A remainder of zero or less leaves the cell unchanged.
                    If intWCCnt > 0 And sngQ0 > 0 Then
                        For intCol1 = 3 To frmMain.flexRA.Cols.Count - 1
                            If frmMain.flexRA(1, intCol1) = "本体吸込み" And sngQ0 - (sngWC_Min * intWCCnt) > 0 Then
                                sngPrevQ1 = sngQ0 - (sngWC_Min * intWCCnt)
                                frmMain.flexRA.Item(2 + intBathToliet + 3, intCol1) = sngPrevQ1
                            End If
                        Next intCol1
                        ' For IsKityou_51NewT systems, the last column gets the same remainder
                        ' when it is not WC-tagged, whatever its header.
                        If IsKityou_51NewT(lngTankiID) = 1 Then
                            intCol1 = frmMain.flexRA.Cols.Count - 1
                            If gstrWC_BR(intCol1) <> "WC" And sngQ0 - (sngWC_Min * intWCCnt) > 0 Then
                                sngPrevQ1 = sngQ0 - (sngWC_Min * intWCCnt)
                                frmMain.flexRA.Item(2 + intBathToliet + 3, intCol1) = sngPrevQ1
                            End If
                        End If
                    End If
                End If

                ' The first pass walks upward from the D row to the first block row with step -1.
                ' Both pass lists start empty.
                intPrevTanmatuG = 0
                intPrevTanmatuRG = 0
                sngQ1 = sngQ0
                sngPrevQ1 = sngQ1
                intPrevCol = 0
                intSW1Start = intRowD
                intSW2 = 2 + intBathToliet
                intSWStep = -1

                ' The Do loop runs exactly twice. The block after the For loop switches to the
                ' downward pass on the first exit and leaves on the second.
                Do
                    For intSW1 = intSW1Start To intSW2 Step intSWStep
                        '縦に見て行く
                        strKikuCND = frmMain.flexRA(intSW1, 1)
                        ' strBunki is only used to tell empty rows from filled ones. A D row with
                        ' a blank column 3 counts as filled through lblHinban, and other rows fall
                        ' back to their first non-blank cell from column 4.
                        strBunki = frmMain.flexRA(intSW1, 3)

                        If strKikuCND = "D" And strBunki = "" Then
                            strBunki = frmMain.lblHinban.Text
                        End If

                        If strKikuCND <> "" And strBunki = "" Then
                            For intCol1 = 4 To frmMain.flexRA.Cols.Count - 1
                                strBunki = frmMain.flexRA(intSW1, intCol1)
                                If strBunki <> "" Then Exit For
                            Next
                        End If

                        If strKikuCND = "S" Then
                        End If

                        ' Rows with no label anywhere are skipped without any calculation. A kind
                        ' code with no text in any outlet column is therefore ignored.
                        If Trim(strBunki) = "" Then
                        Else
                            If strKikuCND = "D" Then

                                ' On the upward pass the D row position is kept in intSWD and
                                ' intSW1 is moved back two rows. Because the For loop then keeps
                                ' counting from the changed intSW1, the walk continues above those
                                ' rows.
                                If intPrevCol = 0 Then
                                    intSWD = intSW1
                                    intSW1 = intSW1 - 2
                                End If

                                sngQ1 = sngQ0
                                sngPrevQ1 = sngQ1
                                If intPrevCol = 0 Then
                                    ' Stops the upward pass when the block 15 rows above would lie
                                    ' above the first block row. Otherwise its kind code is peeked
                                    ' for the R/RT check below.
                                    If intSW1 + intSWStep * 15 < 2 + intBathToliet - 1 Then
                                        Exit For
                                    End If
                                    strKikuCND = frmMain.flexRA(intSW1 + intSWStep * 15, 1)
                                Else
                                    ' On the downward pass the D block itself is calculated first.
                                    ' The pass stops when the following row would pass Rows.Count
                                    ' - 2, where the sum rows begin.
                                    If intSW1 + intSWStep > frmMain.flexRA.Rows.Count - 2 Then
                                        Exit For
                                    End If

                                    ' The D block's flow cell in column 3 is set to sngQ0, and
                                    ' that value is read back as sngY1. The D block is thus sized
                                    ' for the whole flow.
                                    frmMain.flexRA.Item(intSW1 + 3, 3) = sngPrevQ1

                                    sngY1 = CSngSafty(frmMain.flexRA(intSW1 + 3, 3))
                                    sngS1 = CSngSafty(frmMain.flexRA(intSW1 + 5, 3))
                                    sngHs = CSngSafty(frmMain.flexRA(intSW1 + 8, 3))
                                    If sngHs = 0 And sngS1 > 0 Then
                                        ' A missing Hs is derived from S1 through SetBaseQ. A
                                        ' missing S1 leaves Hs at 0, and the S1 = 0 branch below
                                        ' zeroes every result.
                                        sngHs = SetBaseQ(sngS1)
                                    End If

                                    'G  フィクスチャ係数
                                    sngF1 = CSngSafty(frmMain.flexRA(intSW1 + 11, 3))

                                    ' Blocks with no S1 value contribute a P23 of 0, so they add
                                    ' nothing to the column sums.
                                    If sngS1 = 0 Then
                                        sngPs = 0
                                        sngP23 = 0
                                        sngQ = 0
                                        sngQ1Sum = 0
                                        sngPs2 = 0
                                    Else
                                        ' gintQs_Out = 1 uses the chain Cal_Fusoku, Cal_Pv and
                                        ' Cal_AtuBu and reports Ps as 0. Otherwise Cal_Ps and
                                        ' Cal_P1Bu run and Q1Sum is reported as 0, so exactly one
                                        ' of the two cells stays 0.
                                        If gintQs_Out = 1 Then
                                            sngQ = Cal_Fusoku(sngY1, sngS1)
                                            sngQ1Sum = Cal_Pv(sngQ)
                                            sngP23 = Cal_AtuBu(sngF1, sngQ1Sum)
                                            sngPs = 0
                                        Else
                                            sngPs = Cal_Ps(sngHs, sngS1)
                                            sngP23 = Cal_P1Bu(sngPs, sngF1, sngY1, sngHs)
                                            sngQ1Sum = 0
                                        End If
                                    End If

                                    ' sngX1 is never assigned and so stays 0. This test therefore
                                    ' blanks the result cells whenever the flow is zero or
                                    ' negative.
                                    If sngY1 <= 0 And sngX1 = 0 Then
                                        frmMain.flexRA.Item(intSW1 + 3, 3) = ""
                                        frmMain.flexRA.Item(intSW1 + 8, 3) = ""
                                        frmMain.flexRA.Item(intSW1 + 9, 3) = ""
                                        frmMain.flexRA.Item(intSW1 + 12, 3) = ""
                                        frmMain.flexRA.Item(intSW1 + 10, 3) = ""
                                    Else
                                        If intMode = -1 Then
                                            frmMain.flexRA.Item(intSW1 + 3, 3) = sngY1
                                            frmMain.flexRA.Item(intSW1 + 8, 3) = sngHs
                                            frmMain.flexRA.Item(intSW1 + 9, 3) = sngPs
                                            frmMain.flexRA.Item(intSW1 + 12, 3) = sngP23
                                            frmMain.flexRA.Item(intSW1 + 10, 3) = sngQ1Sum
                                        Else
                                            frmMain.flexRA.Item(intSW1 + 3, 3) = Format(sngY1, "0.##")
                                            frmMain.flexRA.Item(intSW1 + 8, 3) = Format(sngHs, "0.##")
                                            frmMain.flexRA.Item(intSW1 + 9, 3) = Format(sngPs, "0.##")
                                            frmMain.flexRA.Item(intSW1 + 12, 3) = Format(sngP23, "0.##")
                                            frmMain.flexRA.Item(intSW1 + 10, 3) = Format(sngQ1Sum, "0.##")
                                        End If
                                    End If

                                    ' The D block's P23 row (offset 12) is added to the
                                    ' second-pass list so its value enters the downstream sum.
                                    If intPrevCol = 0 Then
                                        sngPrevTanmatuQ(intPrevTanmatuG) = intSW1 + 12
                                        intPrevTanmatuG = intPrevTanmatuG + 1
                                    Else
                                        sngPrevTanmatuRQ(intPrevTanmatuRG) = intSW1 + 12
                                        intPrevTanmatuRG = intPrevTanmatuRG + 1
                                    End If

                                    ' Adding 12 makes the For step of 1 land 13 rows below the D
                                    ' row, on the next block. That block's kind code is read into
                                    ' strKikuCND for the R/RT check that follows.
                                    intSW1 = intSW1 + 13 - 1

                                    strKikuCND = frmMain.flexRA(intSW1 + intSWStep, 1)
                                End If

                                ' When the neighbour block is a duct run (R or RT), sngQ0 is split
                                ' across its columns here using the device counts from ReadDevD.
                                If strKikuCND = "R" Or strKikuCND = "RT" Then
                                    intDevCol1 = 0
                                    intNewColR = 0
                                    ' With gintDuctCalc_UpSw = 1 and a remembered column, only
                                    ' that column is recalculated. The column is stored at the end
                                    ' of a run where gintDuctCalc_ColPos was -1. Otherwise every
                                    ' outlet column from 3 to the last is visited.
                                    If gintDuctCalc_UpSw = 1 And gintDuctCalc_ColPos <> -1 Then
                                        intCol4Start = gintDuctCalc_ColPos
                                        intCol4End = gintDuctCalc_ColPos
                                    Else
                                        intCol4Start = 3
                                        intCol4End = frmMain.flexRA.Cols.Count - 1
                                    End If
                                    For intCol1 = intCol4Start To intCol4End
                                        If intPrevCol = 0 Then
                                            ' intNewColR counts changes of device ID along the
                                            ' neighbour block's ID row, left to right. It is the
                                            ' position ReadDevD receives. On the upward pass the
                                            ' neighbour is 15 rows up; on the downward pass it is
                                            ' the next block.
                                            If frmMain.flexRA(intSW1 + intSWStep * 15 + 1, intCol1) <> intDevCol1 Then
                                                intDevCol1 = frmMain.flexRA(intSW1 + intSWStep * 15 + 1, intCol1)
                                                intNewColR = intNewColR + 1
                                            End If
                                        Else
                                            If frmMain.flexRA(intSW1 + intSWStep + 1, intCol1) <> intDevCol1 Then
                                                intDevCol1 = frmMain.flexRA(intSW1 + intSWStep + 1, intCol1)
                                                intNewColR = intNewColR + 1
                                            End If
                                        End If

                                        ' ReadDevD is given the system's BuzaiID, the current
                                        ' device ID and its run position. It leaves the branch
                                        ' count in intD2SWCnt and the share count in intD2RCnt.
                                        ReadDevD(frmMain.flexSystem2(frmMain.flexSystem2.Row, HontaiIndex.BuzaiID), intDevCol1, intNewColR, intD2SWCnt, intD2RCnt)

                                        ' The branch count is capped at the outlet count. On the
                                        ' upward pass, a body-inlet grid adds one to it so that
                                        ' inlet takes its own share.
                                        If intD2SWCnt > intCol2Max Then
                                            intD2SWCnt = intCol2Max
                                        End If

                                        If intPrevCol = 0 Then
                                            If intHontaiFlg = 1 Then
                                                intD2SWCnt = intD2SWCnt + 1
                                            End If
                                        End If
                                        ' The column's flow is sngQ0 scaled by the share ratio.
                                        ' For example, sngQ0 = 120 with intD2RCnt = 1 and
                                        ' intD2SWCnt = 3 gives 40.
                                        sngQ1 = sngQ0 * (intD2RCnt / intD2SWCnt)

                                        If intPrevCol = 0 Then
                                            ' When SetQ_DevQ_51 set SW = 1, fixed ratios replace
                                            ' the count ratio on the upward pass. R_QD applies to
                                            ' the body-inlet column, R_QK1 to column 3, and R_QK2
                                            ' to every other column.
                                            If mdevDEV51.SW = 1 Then
                                                If frmMain.flexRA(1, intCol1) = "本体吸込み" Then
                                                    sngQ1 = sngQ0 * mdevDEV51.R_QD
                                                Else
                                                    If intCol1 = 3 Then
                                                        sngQ1 = sngQ0 * mdevDEV51.R_QK1
                                                    Else
                                                        sngQ1 = sngQ0 * mdevDEV51.R_QK2
                                                    End If
                                                End If
                                            End If
                                        End If

                                        sngPrevQ1 = sngQ1

                                        If intFusoku = 1 Then
                                            If intPrevCol = 0 Then
                                            End If
                                        End If

                                        ' sngW2 keeps the body inlet's flow so it can be written
                                        ' back at the first block row. Later cell formatting would
                                        ' otherwise overwrite it.
                                        If frmMain.flexRA(1, intCol1) = "本体吸込み" And intPrevCol = 0 Then
                                            sngW2 = sngQ1
                                        End If

                                        ' The flow goes into the neighbour block's flow row,
                                        ' offset 3: 15 rows up on the upward pass, or the next
                                        ' block on the downward pass.
                                        If intPrevCol = 0 Then
                                            frmMain.flexRA.Item(intSW1 + intSWStep * 15 + 3, intCol1) = sngPrevQ1
                                        Else
                                            frmMain.flexRA.Item(intSW1 + intSWStep + 3, intCol1) = sngPrevQ1
                                        End If

                                        ' With WC columns on the upward pass, WC-tagged columns
                                        ' get sngWC_Min. The body inlet, and any column left at 0,
                                        ' get sngQ0 minus sngWC_Min times intWCCnt when that is
                                        ' positive. Otherwise the column stays at 0.
                                        If intWCCol > 0 And intPrevCol = 0 Then
                                            sngPrevQ1 = 0
                                            For intCnt = 0 To intWCCol - 1
                                                If intNewCol(intCnt) = intCol1 Then
                                                    sngPrevQ1 = sngWC_Min
                                                    sngQ1 = sngWC_Min
                                                End If
                                            Next
                                            If frmMain.flexRA(1, intCol1) = "本体吸込み" And sngQ0 - (sngWC_Min * intWCCnt) > 0 Then
                                                sngPrevQ1 = sngQ0 - (sngWC_Min * intWCCnt)
                                                sngW2 = sngPrevQ1
                                            End If
                                            If sngPrevQ1 = 0 And sngQ0 - (sngWC_Min * intWCCnt) > 0 Then
                                                sngPrevQ1 = sngQ0 - (sngWC_Min * intWCCnt)
                                            End If

                                            ' In the intFusoku case the WC columns again take
                                            ' sngWC_Min, which is 0 there. sngQ1 is updated too,
                                            ' so the value shown in lblQ1 follows.
                                            If intFusoku = 1 Then
                                                If intPrevCol = 0 Then
                                                    For intCnt = 0 To intWCCol - 1
                                                        If intNewCol(intCnt) = intCol1 Then
                                                            sngPrevQ1 = sngWC_Min
                                                            sngQ1 = sngWC_Min
                                                        End If
                                                    Next
                                                End If
                                            End If
                                            If intPrevCol = 0 Then
                                                frmMain.flexRA.Item(intSW1 + intSWStep * 15 + 3, intCol1) = sngPrevQ1
                                            Else
                                                frmMain.flexRA.Item(intSW1 + intSWStep + 3, intCol1) = sngPrevQ1
                                            End If
                                        End If

                                        ' With BR columns on the upward pass, BR-tagged columns
                                        ' get sngWC_Min. The others split sngQ0 over the branch
                                        ' count minus the BR count. For example, sngQ0 = 120,
                                        ' intD2RCnt = 1, intD2SWCnt = 4 and intBRCnt = 2 give 60.
                                        If intBRCnt > 0 And intPrevCol = 0 Then
                                            sngPrevQ1 = 0
                                            For intCnt = 0 To intBRCnt - 1
                                                If intOldCol(intCnt) = intCol1 Then
                                                    sngPrevQ1 = sngWC_Min
                                                    sngQ1 = sngWC_Min
                                                End If
                                            Next intCnt
                                            If sngPrevQ1 = 0 Then
                                                sngQ1 = sngQ0 * (intD2RCnt / (intD2SWCnt - intBRCnt))
                                                sngPrevQ1 = sngQ1
                                            End If
                                            If intPrevCol = 0 Then
                                                frmMain.flexRA.Item(intSW1 + intSWStep * 15 + 3, intCol1) = sngPrevQ1
                                            Else
                                                frmMain.flexRA.Item(intSW1 + intSWStep + 3, intCol1) = sngPrevQ1
                                            End If
                                        End If

                                    Next intCol1
                                End If

                                If intPrevCol = 0 Then
                                End If

                            Else
                                ' A row with a label but an empty kind code is skipped through the
                                ' label at the end of the For body.
                                If strKikuCND = "" Then
                                    GoTo NEXTSTSET
                                End If

                                ' Duct run (R/RT) blocks use offsets 3 to 14: flow at 3, Hs at 4,
                                ' S1 at 5, Ps at 8, Q1Sum at 9, Sspd at 10, Sspd1 at 11, F1 at 12,
                                ' Dia at 13 and P23 at 14.
                                If strKikuCND = "R" Or strKikuCND = "RT" Then
                                    sngPrevQ1 = sngQ1
                                    If gintDuctCalc_UpSw = 1 And gintDuctCalc_ColPos <> -1 Then
                                        intCol4Start = gintDuctCalc_ColPos
                                        intCol4End = gintDuctCalc_ColPos
                                    Else
                                        intCol4Start = 3
                                        intCol4End = frmMain.flexRA.Cols.Count - 1
                                    End If
                                    For intCol1 = intCol4Start To intCol4End
                                        ' A column with no flow takes the flow of the block 13
                                        ' rows up when that block's type cell reads "J". This only
                                        ' happens when that block lies below row 3.
                                        sngY1 = CSngSafty(frmMain.flexRA(intSW1 + 3, intCol1))

                                        If sngY1 = 0 Then
                                            If intSW1 - 13 > 3 Then
                                                If frmMain.flexRA(intSW1 - 13 + 2, intCol1) = "J" Then
                                                    sngY1 = CSngSafty(frmMain.flexRA(intSW1 - 13 + 3, intCol1))
                                                End If
                                            End If
                                        End If

                                        intPrevStype = 0
                                        '（１）　前がフレキ
                                        If intSW1 + intSWStep * 15 + 2 > 0 Then
                                            strY1 = frmMain.flexRA(intSW1 + intSWStep * 15 + 2, intCol1)
                                            If strY1 = "S" Then
                                                intPrevStype = 1
                                                If intPrevCol = 1 Then
                                                    intPrevStype = 0
                                                End If
                                            End If
                                        End If
                                        If intPrevStype = 0 Then

                                            sngS1 = CSngSafty(frmMain.flexRA(intSW1 + 5, intCol1))
                                            sngHs = CSngSafty(frmMain.flexRA(intSW1 + 4, intCol1))
                                            sngSspd = CSngSafty(frmMain.flexRA(intSW1 + 10, intCol1))
                                            sngSspd1 = CSngSafty(frmMain.flexRA(intSW1 + 11, intCol1))
                                            sngF1 = CSngSafty(frmMain.flexRA(intSW1 + 12, intCol1))
                                            ' On the downward pass, a missing Sspd1 or F1 in
                                            ' columns right of 3 is taken from column 3 of the
                                            ' same block. Both values are then replaced together,
                                            ' even when only one was missing.
                                            If sngSspd1 = 0 Or sngF1 = 0 Then
                                                If intPrevCol = 1 And intCol1 > 3 Then
                                                    sngSspd1 = CSngSafty(frmMain.flexRA(intSW1 + 11, 3))
                                                    sngF1 = CSngSafty(frmMain.flexRA(intSW1 + 12, 3))
                                                End If
                                            End If
                                            sngDia = CSngSafty(frmMain.flexRA(intSW1 + 13, intCol1))

                                            If sngS1 = 0 Then
                                                sngPs = 0
                                                sngP23 = 0
                                                sngQ = 0
                                                sngQ1Sum = 0
                                                sngPs2 = 0
                                            Else
                                                ' The duct variant uses Cal_AtuDu or Cal_P1Du. Both
                                                ' also use Sspd, Sspd1 and Dia, and gintQs_Out
                                                ' chooses between them as in the branch calculation.
                                                If gintQs_Out = 1 Then
                                                    sngQ = Cal_Fusoku(sngY1, sngS1)
                                                    sngQ1Sum = Cal_Pv(sngQ)
                                                    sngP23 = Cal_AtuDu(sngSspd1, sngSspd, sngS1, sngDia, sngF1, sngQ1Sum)
                                                    sngPs = 0
                                                Else
                                                    sngPs = Cal_Ps(sngHs, sngS1)
                                                    sngP23 = Cal_P1Du(sngSspd1, sngSspd, sngS1, sngF1, sngDia, sngPs, sngY1, sngHs)
                                                    sngQ1Sum = 0
                                                End If
                                            End If

                                            ' Without S1 every value cell of the column is
                                            ' blanked, including Sspd, Dia and P23. A later edit
                                            ' must refill them before a recalculation.
                                            If sngS1 = 0 Then
                                                frmMain.flexRA.Item(intSW1 + 3, intCol1) = ""
                                                frmMain.flexRA.Item(intSW1 + 4, intCol1) = ""
                                                frmMain.flexRA.Item(intSW1 + 5, intCol1) = ""
                                                frmMain.flexRA.Item(intSW1 + 8, intCol1) = ""
                                                frmMain.flexRA.Item(intSW1 + 10, intCol1) = ""
                                                frmMain.flexRA.Item(intSW1 + 11, intCol1) = ""
                                                frmMain.flexRA.Item(intSW1 + 12, intCol1) = ""
                                                frmMain.flexRA.Item(intSW1 + 13, intCol1) = ""
                                                frmMain.flexRA.Item(intSW1 + 14, intCol1) = ""
                                                frmMain.flexRA.Item(intSW1 + 9, intCol1) = ""
                                            Else
                                                ' P23 at offset 14 is written unformatted in both
                                                ' modes. The totals step reads it from there and
                                                ' reformats it.
                                                If intMode = -1 Then
                                                    frmMain.flexRA.Item(intSW1 + 14, intCol1) = sngP23
                                                    frmMain.flexRA.Item(intSW1 + 3, intCol1) = sngY1
                                                    frmMain.flexRA.Item(intSW1 + 4, intCol1) = sngHs
                                                    frmMain.flexRA.Item(intSW1 + 8, intCol1) = sngPs
                                                    frmMain.flexRA.Item(intSW1 + 9, intCol1) = sngQ1Sum
                                                Else
                                                    frmMain.flexRA.Item(intSW1 + 14, intCol1) = sngP23
                                                    frmMain.flexRA.Item(intSW1 + 3, intCol1) = Format(sngY1, "0.##")
                                                    frmMain.flexRA.Item(intSW1 + 4, intCol1) = Format(sngHs, "0.##")
                                                    frmMain.flexRA.Item(intSW1 + 8, intCol1) = Format(sngPs, "0.##")
                                                    frmMain.flexRA.Item(intSW1 + 9, intCol1) = Format(sngQ1Sum, "0.##")
                                                End If
                                            End If
                                        End If

                                        ' A column with a device ID passes its flow on to the next
                                        ' block. Going up, that block is 15 rows above when it is
                                        ' also R/RT and 13 rows above otherwise. Going down, it is
                                        ' 15 rows below.
                                        If CIntSafty(frmMain.flexRA(intSW1 + 1, intCol1)) > 0 Then
                                            If intPrevCol = 0 Then
                                                If intSW1 + intSWStep * 15 > 2 + intBathToliet Then

                                                    '前がKだったら、その上を探す
                                                    If frmMain.flexRA(intSW1 + intSWStep * 15, 1) = "RT" Or frmMain.flexRA(intSW1 + intSWStep * 15, 1) = "R" Then
                                                        frmMain.flexRA.Item(intSW1 + intSWStep * 15 + 3, intCol1) = sngY1
                                                        ' When the target block has no device ID in this
                                                        ' column, the search moves on to the next row with a
                                                        ' kind code and a nonzero ID, and writes the flow
                                                        ' there instead.
                                                        If CIntSafty(frmMain.flexRA(intSW1 + intSWStep * 15 + 1, intCol1)) = 0 Then
                                                            For intZ = intSW1 + intSWStep * 15 - 1 To 2 + intBathToliet Step -1
                                                                If frmMain.flexRA(intZ, 1) <> "" Then
                                                                    If CIntSafty(frmMain.flexRA(intZ + 1, intCol1)) <> 0 Then
                                                                        frmMain.flexRA.Item(intZ + 3, intCol1) = sngY1
                                                                        Exit For
                                                                    End If
                                                                End If
                                                            Next intZ
                                                        End If
                                                    Else
                                                        frmMain.flexRA.Item(intSW1 + intSWStep * 13 + 3, intCol1) = sngY1
                                                        If CIntSafty(frmMain.flexRA(intSW1 + intSWStep * 13 + 1, intCol1)) = 0 Then
                                                            For intZ = intSW1 + intSWStep * 13 - 1 To 2 + intBathToliet Step -1
                                                                If frmMain.flexRA(intZ, 1) <> "" Then
                                                                    If CIntSafty(frmMain.flexRA(intZ + 1, intCol1)) <> 0 Then
                                                                        frmMain.flexRA.Item(intZ + 3, intCol1) = sngY1
                                                                        Exit For
                                                                    End If
                                                                End If
                                                            Next intZ
                                                        End If
                                                    End If
                                                Else
                                                    frmMain.flexRA.Item(intSW1 + intSWStep * 13 + 3, intCol1) = sngY1
                                                    If CIntSafty(frmMain.flexRA(intSW1 + intSWStep * 13 + 1, intCol1)) = 0 Then
                                                        For intZ = intSW1 + intSWStep * 13 - 1 To 2 + intBathToliet Step -1
                                                            If frmMain.flexRA(intZ, 1) <> "" Then
                                                                If CIntSafty(frmMain.flexRA(intZ + 1, intCol1)) <> 0 Then
                                                                    frmMain.flexRA.Item(intZ + 3, intCol1) = sngY1
                                                                    Exit For
                                                                End If
                                                            End If
                                                        Next intZ
                                                    End If
                                                End If
                                            Else
                                                frmMain.flexRA.Item(intSW1 + 15 + 3, intCol1) = sngY1
                                                If CIntSafty(frmMain.flexRA(intSW1 + 15 + 1, intCol1)) = 0 Then
                                                    For intZ = intSW1 + 15 To frmMain.flexRA.Rows.Count - 1
                                                        If frmMain.flexRA(intZ, 1) <> "" Then
                                                            If CIntSafty(frmMain.flexRA(intZ + 1, intCol1)) <> 0 Then
                                                                frmMain.flexRA.Item(intZ + 3, intCol1) = sngY1
                                                                Exit For
                                                            End If
                                                        End If
                                                    Next intZ
                                                End If
                                            End If
                                        End If
                                    Next intCol1
                                    ' The duct block's P23 row (offset 14) is recorded in the list
                                    ' for the current pass.
                                    If intPrevCol = 0 Then
                                        sngPrevTanmatuQ(intPrevTanmatuG) = intSW1 + 14
                                        intPrevTanmatuG = intPrevTanmatuG + 1
                                    Else
                                        sngPrevTanmatuRQ(intPrevTanmatuRG) = intSW1 + 14
                                        intPrevTanmatuRG = intPrevTanmatuRG + 1
                                    End If
                                Else
                                    ' For branch blocks, the code first finds the next block's
                                    ' kind. Going up, it looks 15 rows above, or the nearest
                                    ' non-blank kind row when that one is empty, and that row is
                                    ' kept in intUpRow. Going down, it looks 13 rows below.
                                    intUpRow = 0
                                    If intPrevCol = 0 Then
                                        If AnsiLeftB(strKikuCND, 1) = "B" Or AnsiLeftB(strKikuCND, 1) = "C" Or AnsiLeftB(strKikuCND, 1) = "c" Or AnsiLeftB(strKikuCND, 1) = "T" Then
                                        End If
                                        If AnsiLeftB(strKikuCND, 1) = "K" Then
                                        End If
                                        If intSW1 + intSWStep * 15 < 2 + intBathToliet - 1 Then
                                        Else
                                            strKikuCND = frmMain.flexRA(intSW1 + intSWStep * 15, 1)
                                            If strKikuCND = "" Then
                                                intSW4 = 0
                                                For intSW4 = intSW1 + intSWStep * 15 - 1 To 2 + intBathToliet Step -1
                                                    If frmMain.flexRA(intSW4, 1) <> "" Then
                                                        strKikuCND = frmMain.flexRA(intSW4, 1)
                                                        intUpRow = intSW4
                                                        Exit For
                                                    End If
                                                Next intSW4
                                            Else
                                                intUpRow = 0
                                            End If
                                        End If
                                    Else
                                        If AnsiLeftB(strKikuCND, 1) = "B" Or AnsiLeftB(strKikuCND, 1) = "C" Or AnsiLeftB(strKikuCND, 1) = "c" Or AnsiLeftB(strKikuCND, 1) = "T" Then
                                        End If
                                        If intSW1 + 13 > frmMain.flexRA.Rows.Count - 2 Then
                                        Else
                                            strKikuCND = frmMain.flexRA(intSW1 + 13, 1)
                                        End If
                                    End If

                                    If strKikuCND = "PS" Then
                                        Debug.Print("PS=" & intSW1)
                                    End If

                                    '吸込み記号が２つ以上の行を求める
                                    If strKikuCND <> "A" And strKikuCND <> "G" And strKikuCND <> "H" And strKikuCND <> "X" And strKikuCND <> "Y" And strKikuCND <> "h" And strKikuCND <> "" Then
                                        intDevCol1 = 0
                                        intNewColR = 0
                                        If gintDuctCalc_UpSw = 1 And gintDuctCalc_ColPos <> -1 Then
                                            intCol4Start = gintDuctCalc_ColPos
                                            intCol4End = gintDuctCalc_ColPos
                                        Else
                                            intCol4Start = 3
                                            intCol4End = frmMain.flexRA.Cols.Count - 1
                                        End If
                                        For intCol1 = intCol4Start To intCol4End
                                            intSWRow1 = 0
                                            intSWRow2 = 0
                                            intSW1Box = 0
                                            ' intSW1Box is this column's box ID. Columns with box
                                            ' 0 are skipped, and the others collect the range of
                                            ' columns sharing that ID.
                                            intSW1Box = frmMain.flexRA(intSW1 + 1, intCol1)
                                            If intSW1Box = 0 Then
                                            Else
                                                ' The range runs from the first to the last column
                                                ' with the same box ID. A body-inlet column in the
                                                ' last position is excluded. A box found in one
                                                ' column only gives a one-column range.
                                                For intCol3 = intCol1 To frmMain.flexRA.Cols.Count - 1
                                                    If frmMain.flexRA(1, intCol3) = "本体吸込み" And intCol3 = frmMain.flexRA.Cols.Count - 1 Then
                                                        Exit For
                                                    End If
                                                    If frmMain.flexRA(intSW1 + 1, intCol3) = intSW1Box Then
                                                        If intSWRow1 = 0 Then
                                                            intSWRow1 = intCol3
                                                        Else
                                                            intSWRow2 = intCol3
                                                        End If
                                                    End If
                                                Next intCol3
                                                If intSWRow1 = 0 Then
                                                    intSWRow1 = intCol1
                                                End If
                                                If intSWRow2 = 0 Then
                                                    intSWRow2 = intSWRow1
                                                End If
                                                intDevCol1 = 0
                                                intNewColR = 0
                                                intRowPos = 0
                                                ' intUpRow becomes the nearest row in the walk
                                                ' direction that has a kind code, a nonzero device
                                                ' ID and a non-empty type in this column. When none
                                                ' is found, the fixed neighbour offset is used
                                                ' instead.
                                                If intPrevCol = 0 Then
                                                    For intRowPos = intSW1 - 1 To 2 + intBathToliet Step -1
                                                        If frmMain.flexRA(intRowPos, 1) <> "" Then
                                                            If CIntSafty(frmMain.flexRA(intRowPos + 1, intCol1)) <> 0 Then
                                                                If frmMain.flexRA(intRowPos + 2, intCol1) <> "" Then
                                                                    intUpRow = intRowPos
                                                                    Exit For
                                                                End If
                                                            End If
                                                        End If
                                                    Next intRowPos
                                                Else
                                                    For intRowPos = intSW1 + 1 To frmMain.flexRA.Rows.Count - 1
                                                        If frmMain.flexRA(intRowPos, 1) <> "" Then
                                                            Debug.Print(CStr(frmMain.flexRA(intRowPos + 1, intCol1) & " " & frmMain.flexRA(intRowPos, 1)))
                                                            If CIntSafty(frmMain.flexRA(intRowPos + 1, intCol1)) <> 0 Then
                                                                If frmMain.flexRA(intRowPos + 2, intCol1) <> "" Then
                                                                    intUpRow = intRowPos
                                                                    Exit For
                                                                End If
                                                            End If
                                                        End If
                                                    Next intRowPos
                                                End If

                                                ' Each column in the range gets the flow of the
                                                ' range's first column scaled by ReadDevD's counts.
                                                ' For example, columns 4 to 6 sharing box 12 with 90
                                                ' in column 4 and a ratio of 1/3 each get 30.
                                                For intCol3 = intSWRow1 To intSWRow2
                                                    If intPrevCol = 0 Then
                                                        If intUpRow >= 1 Then
                                                            intDevCol1 = frmMain.flexRA(intUpRow + 1, intCol3)
                                                            intNewColR = intNewColR + 1
                                                        Else
                                                            If intSW1 + intSWStep * 15 < 2 + intBathToliet Then
                                                                intDevCol1 = 0
                                                            Else
                                                                intDevCol1 = frmMain.flexRA(intSW1 + intSWStep * 15 + 1, intCol3)
                                                            End If
                                                            intNewColR = intNewColR + 1
                                                        End If
                                                    Else
                                                        If intUpRow >= 1 Then
                                                            intDevCol1 = frmMain.flexRA(intUpRow + 1, intCol3)
                                                            intNewColR = intNewColR + 1
                                                        Else
                                                            If frmMain.flexRA(intSW1 + 13 + 1, intCol3) <> intDevCol1 Then
                                                                intDevCol1 = frmMain.flexRA(intSW1 + 13 + 1, intCol3)
                                                                intNewColR = intNewColR + 1
                                                            End If
                                                        End If
                                                    End If
                                                    ReadDevD(intSW1Box, intDevCol1, intNewColR, intD2SWCnt, intD2RCnt)
                                                    sngPrevQ1 = CSngSafty(frmMain.flexRA(intSW1 + 3, intSWRow1))
                                                    sngQ1 = sngPrevQ1 * (intD2RCnt / intD2SWCnt)
                                                    If intPrevCol = 0 Then
                                                        If intUpRow >= 1 Then
                                                            frmMain.flexRA.Item(intUpRow + 3, intCol3) = sngQ1
                                                        Else
                                                            If intSW1 + intSWStep * 15 < 2 + intBathToliet Then
                                                            Else
                                                                frmMain.flexRA.Item(intSW1 + intSWStep * 15 + 3, intCol3) = sngQ1
                                                            End If
                                                        End If
                                                    Else
                                                        If intUpRow >= 1 Then
                                                            frmMain.flexRA.Item(intUpRow + 3, intCol3) = sngQ1
                                                        Else
                                                            frmMain.flexRA.Item(intSW1 + 13 + 3, intCol3) = sngQ1
                                                        End If
                                                    End If
                                                Next intCol3
                                                If intNewColR = 0 Then
                                                    intNewColR = 1
                                                End If
                                                intNewColR = 0
                                                ' Setting the For variable to the range end makes
                                                ' the next iteration start after the box group, so
                                                ' each group is split once.
                                                intCol1 = intSWRow2
                                            End If
                                        Next intCol1
                                    End If

                                    If gintDuctCalc_UpSw = 1 And gintDuctCalc_ColPos <> -1 Then
                                        intCol4Start = gintDuctCalc_ColPos
                                        intCol4End = gintDuctCalc_ColPos
                                    Else
                                        intCol4Start = 3
                                        intCol4End = frmMain.flexRA.Cols.Count - 1
                                    End If
                                    ' The branch calculation uses offsets different from the duct
                                    ' one: flow at 3, S1 at 5, lengths at 6 and 7, Hs at 8, Ps at
                                    ' 9, Q1Sum at 10, F1 at 11 and P23 at 12.
                                    For intCol1 = intCol4Start To intCol4End
                                        sngY1 = CSngSafty(frmMain.flexRA(intSW1 + 3, intCol1))
                                        ' On the upward pass, a flow in a column right of
                                        ' intDevLastCol is cleared unless the column is the body
                                        ' inlet. That keeps columns without devices out of the
                                        ' totals.
                                        If intPrevCol = 0 Then
                                            If frmMain.flexRA(1, intCol1) = "本体吸込み" Then
                                            Else
                                                If intCol1 > intDevLastCol Then
                                                    If sngY1 > 0 Then
                                                        sngY1 = 0
                                                        frmMain.flexRA.Item(intSW1 + 3, intCol1) = ""
                                                    End If
                                                End If
                                            End If
                                        End If

                                        sngS1 = CSngSafty(frmMain.flexRA(intSW1 + 5, intCol1))
                                        sngHs = CSngSafty(frmMain.flexRA(intSW1 + 8, intCol1))
                                        If sngHs = 0 And sngS1 > 0 Then
                                            sngHs = SetBaseQ(sngS1)
                                        End If

                                        'G  フィクスチャ係数
                                        sngF1 = CSngSafty(frmMain.flexRA(intSW1 + 11, intCol1))
                                        strTPType = frmMain.flexRA(intSW1 + 2, intCol1)
                                        ' Types starting with "T" take F1 from GetBuzaiMasT and
                                        ' write it back into offset 11. A "T1" block with F1 0
                                        ' shows "-" there.
                                        If AnsiLeftB(strTPType, 1) = "T" Then
                                            sngF1 = GetBuzaiMasT(intSW1, intCol1, RowT)
                                            frmMain.flexRA.Item(intSW1 + 11, intCol1) = sngF1
                                            If sngF1 = 0 And strTPType = "T1" Then
                                                frmMain.flexRA.Item(intSW1 + 11, intCol1) = "-"
                                            End If
                                        End If
                                        ' Type X or Y blocks in gintQs_Out mode compute Q1Sum with
                                        ' Cal_Pv_WL from the flow and the two length cells. They
                                        ' do not use S1, so they are calculated even when S1 is 0.
                                        If strTPType = "X" Or strTPType = "Y" Then
                                            If gintQs_Out = 1 Then
                                                sngYLen1 = CSngSafty(frmMain.flexRA(intSW1 + 6, intCol1))
                                                sngY12 = CSngSafty(frmMain.flexRA(intSW1 + 7, intCol1))
                                                sngQ1Sum = Cal_Pv_WL(sngY1, sngYLen1, sngY12)
                                                sngP23 = Cal_AtuBu(sngF1, sngQ1Sum)
                                                sngPs = 0
                                            Else
                                                sngPs = Cal_Ps(sngHs, sngS1)
                                                sngP23 = Cal_P1Bu(sngPs, sngF1, sngY1, sngHs)
                                                sngQ1Sum = 0
                                            End If
                                        Else
                                            If sngS1 = 0 Then
                                                sngPs = 0
                                                sngP23 = 0
                                                sngQ = 0
                                                sngQ1Sum = 0
                                                sngPs2 = 0
                                            Else
                                                If gintQs_Out = 1 Then
                                                    sngQ = Cal_Fusoku(sngY1, sngS1)
                                                    sngQ1Sum = Cal_Pv(sngQ)
                                                    sngP23 = Cal_AtuBu(sngF1, sngQ1Sum)
                                                    sngPs = 0
                                                Else
                                                    sngPs = Cal_Ps(sngHs, sngS1)
                                                    sngP23 = Cal_P1Bu(sngPs, sngF1, sngY1, sngHs)
                                                    sngQ1Sum = 0
                                                End If
                                            End If
                                        End If

                                        If intSW1 <= 2 + intBathToliet Then
                                            Debug.Print(CStr(sngP23))
                                        End If

                                        ' When the column ends up with no positive flow, its
                                        ' result cells are blanked and the flow cell is refilled
                                        ' with sngQ0 minus the flows of the columns to its left.
                                        ' For example, sngQ0 = 100 with 30 and 30 to the left
                                        ' gives 40, and a result of 0 or less stays blank.
                                        If sngY1 <= 0 And sngX1 = 0 Then
                                            frmMain.flexRA.Item(intSW1 + 3, intCol1) = ""
                                            frmMain.flexRA.Item(intSW1 + 8, intCol1) = ""
                                            frmMain.flexRA.Item(intSW1 + 9, intCol1) = ""
                                            frmMain.flexRA.Item(intSW1 + 12, intCol1) = ""
                                            frmMain.flexRA.Item(intSW1 + 10, intCol1) = ""
                                            sngQSum = 0
                                            For intScol = 3 To intCol1 - 1
                                                sngQSum = sngQSum + CSngSafty(frmMain.flexRA(intSW1 + 3, intScol))
                                            Next intScol
                                            Debug.Print(CStr(frmMain.flexRA(intSW1 + 2, intCol1) & " " & frmMain.flexRA(intSW1 + 1, intCol1)))
                                            ' In the intFusoku case a WC column instead receives
                                            ' the sum of the columns to its left. For example,
                                            ' sngQSum = 60 with sngQ0 = 100 becomes 40, and 100 -
                                            ' 40 writes 60.
                                            If intFusoku = 1 Then
                                                If intPrevCol = 0 Then
                                                    For intCnt = 0 To intWCCol - 1
                                                        If intNewCol(intCnt) = intCol1 Then
                                                            sngQSum = sngQ0 - sngQSum
                                                        End If
                                                    Next intCnt
                                                End If
                                            End If
                                            If intWCCol > 0 Then
                                                If intMode = -1 Then
                                                    frmMain.flexRA.Item(intSW1 + 3, intCol1) = sngQ0 - sngQSum
                                                Else
                                                    frmMain.flexRA.Item(intSW1 + 3, intCol1) = Format(sngQ0 - sngQSum, "0.##")
                                                End If
                                            Else
                                                If intMode = -1 Then
                                                    frmMain.flexRA.Item(intSW1 + 3, intCol1) = sngQ0 - sngQSum
                                                Else
                                                    frmMain.flexRA.Item(intSW1 + 3, intCol1) = Format(sngQ0 - sngQSum, "0.##")
                                                End If
                                            End If
                                            If sngQ0 - sngQSum <= 0 Then
                                                frmMain.flexRA.Item(intSW1 + 3, intCol1) = ""
                                            End If
                                        Else
                                            If intMode = -1 Then
                                                frmMain.flexRA.Item(intSW1 + 3, intCol1) = sngY1
                                                frmMain.flexRA.Item(intSW1 + 8, intCol1) = sngHs
                                                frmMain.flexRA.Item(intSW1 + 9, intCol1) = sngPs
                                                frmMain.flexRA.Item(intSW1 + 12, intCol1) = sngP23
                                                frmMain.flexRA.Item(intSW1 + 10, intCol1) = sngQ1Sum
                                            Else
                                                frmMain.flexRA.Item(intSW1 + 3, intCol1) = Format(sngY1, "0.##")
                                                frmMain.flexRA.Item(intSW1 + 8, intCol1) = Format(sngHs, "0.##")
                                                frmMain.flexRA.Item(intSW1 + 9, intCol1) = Format(sngPs, "0.##")
                                                frmMain.flexRA.Item(intSW1 + 12, intCol1) = Format(sngP23, "0.##")
                                                frmMain.flexRA.Item(intSW1 + 10, intCol1) = Format(sngQ1Sum, "0.##")
                                                ' On the upward pass in formatted mode, the
                                                ' body-inlet column in the last position keeps only
                                                ' its flow. Its Hs, Ps, P23 and Q1Sum are blanked,
                                                ' so it adds nothing to the sums.
                                                If frmMain.flexRA(1, intCol1) = "本体吸込み" And intCol1 = frmMain.flexRA.Cols.Count - 1 Then
                                                    If intPrevCol = 0 Then
                                                        If IsKityou_51NewT(lngTankiID) = 1 And intPrevCol = 1 Then
                                                        Else
                                                            frmMain.flexRA.Item(intSW1 + 8, intCol1) = ""
                                                            frmMain.flexRA.Item(intSW1 + 9, intCol1) = ""
                                                            frmMain.flexRA.Item(intSW1 + 12, intCol1) = ""
                                                            frmMain.flexRA.Item(intSW1 + 10, intCol1) = ""
                                                        End If
                                                        ' At the first block row, the body inlet's flow is
                                                        ' restored from sngW2, the share it was given next
                                                        ' to the D row.
                                                        If intHontaiFlg = 1 And intSW1 = 2 + intBathToliet Then
                                                            frmMain.flexRA.Item(intSW1 + 3, intCol1) = Format(sngW2, "0.##")
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If

                                        ' An "h" type block also copies its flow, Hs, Ps and Q1Sum
                                        ' into the block 13 rows up, provided that block's ID cell
                                        ' is not blank.
                                        If strTPType = "h" Then
                                            intSW3 = intSW1 - 13
                                            If frmMain.flexRA(intSW3 + 1, intCol1) <> "" Then
                                                If intMode = -1 Then
                                                    frmMain.flexRA.Item(intSW3 + 3, intCol1) = sngY1
                                                    frmMain.flexRA.Item(intSW3 + 8, intCol1) = sngHs
                                                    frmMain.flexRA.Item(intSW3 + 9, intCol1) = sngPs
                                                    frmMain.flexRA.Item(intSW3 + 10, intCol1) = sngQ1Sum
                                                Else
                                                    frmMain.flexRA.Item(intSW3 + 3, intCol1) = Format(sngY1, "0.##")
                                                    frmMain.flexRA.Item(intSW3 + 8, intCol1) = Format(sngHs, "0.##")
                                                    frmMain.flexRA.Item(intSW3 + 9, intCol1) = Format(sngPs, "0.##")
                                                    frmMain.flexRA.Item(intSW3 + 10, intCol1) = Format(sngQ1Sum, "0.##")
                                                End If
                                            End If
                                        Else
                                            If strKikuCND = "A" Or strKikuCND = "H" Or strKikuCND = "G" Or strKikuCND = "X" Or strKikuCND = "Y" Then
                                            End If
                                        End If

                                        ' After the column loop, sngAs and sngPrevQ1 hold the
                                        ' values of the last column visited. They are the
                                        ' carry-over for the next block.
                                        sngAs = sngS1
                                        sngPrevQ1 = sngY1
                                    Next intCol1
                                    ' The branch block's P23 row (offset 12) is recorded. With
                                    ' gintGFFlg = 1 and an end kind, the row of the block 13 above
                                    ' is recorded too, so that block's P23 enters the upward sum.
                                    If intPrevCol = 0 Then
                                        sngPrevTanmatuQ(intPrevTanmatuG) = intSW1 + 12
                                        intPrevTanmatuG = intPrevTanmatuG + 1
                                        If strKikuCND = "A" Or strKikuCND = "H" Or strKikuCND = "G" Or strKikuCND = "X" Or strKikuCND = "Y" Or strKikuCND = "h" Then
                                            'キッチンの場合は、管径交換しない
                                            If gintGFFlg = 1 Then
                                                sngPrevTanmatuQ(intPrevTanmatuG) = intSW1 - 13 + 12
                                                intPrevTanmatuG = intPrevTanmatuG + 1
                                            End If
                                        End If
                                    Else
                                        sngPrevTanmatuRQ(intPrevTanmatuRG) = intSW1 + 12
                                        intPrevTanmatuRG = intPrevTanmatuRG + 1
                                    End If
                                End If
                            End If
                        End If
NEXTSTSET:
                    Next intSW1

                    ' After the upward pass, the walk restarts at the D row going down to
                    ' Rows.Count - 2. intPrevCol = 1 switches every direction-dependent offset
                    ' above.
                    If intPrevCol = 0 Then
                        intPrevCol = 1
                        intSW1Start = intRowD
                        intSW2 = frmMain.flexRA.Rows.Count - 2
                        intSWStep = 1
                    Else
                        Exit Do
                    End If
                Loop

                ' Each column's total adds the recorded P23 cells of both passes. In formatted
                ' mode, the up and down sums re-read the cell just written. For example, a P23 of
                ' 1.236 shows as 1.24 and adds 1.24.
                For intCol1 = 3 To frmMain.flexRA.Cols.Count - 1
                    sngP1Total(intCol1 - 3) = 0
                    sngP1Up(intCol1 - 3) = 0
                    sngP1Down(intCol1 - 3) = 0
                    For i = 0 To intPrevTanmatuG - 1
                        intSW1 = CShort(sngPrevTanmatuQ(i))
                        sngP23 = CSngSafty(frmMain.flexRA(intSW1, intCol1))
                        ' Upward P23 in columns right of intDevLastCol is treated as 0. Its cell
                        ' is shown blank instead of "0".
                        If intCol1 > intDevLastCol Then
                            sngP23 = 0
                        End If
                        If sngP23 <> 0 Then
                            If intRASA = 0 And IsKityou_51NewT(lngTankiID) = 1 Then
                                sngP1Total(intCol1 - 3) = sngP1Total(intCol1 - 3) + sngP23
                                frmMain.flexRA.Item(intSW1, intCol1) = Format(sngP23, "0.##")
                                If intMode = -1 Then
                                    sngP1Up(intCol1 - 3) = sngP1Up(intCol1 - 3) + sngP23
                                Else
                                    sngP1Up(intCol1 - 3) = sngP1Up(intCol1 - 3) + CSngSafty(frmMain.flexRA(intSW1, intCol1))
                                End If
                            Else
                                sngP1Total(intCol1 - 3) = sngP1Total(intCol1 - 3) + sngP23
                                frmMain.flexRA.Item(intSW1, intCol1) = Format(sngP23, "0.##")
                                If intMode = -1 Then
                                    sngP1Up(intCol1 - 3) = sngP1Up(intCol1 - 3) + sngP23
                                Else
                                    sngP1Up(intCol1 - 3) = sngP1Up(intCol1 - 3) + CSngSafty(frmMain.flexRA(intSW1, intCol1))
                                End If
                            End If
                        Else
                            ' A zero P23 shows as "0". It is blanked for the body inlet and for
                            ' columns with no device.
                            frmMain.flexRA.Item(intSW1, intCol1) = Format(0, "0.##")
                            If frmMain.flexRA(1, intCol1) = "本体吸込み" Then
                                frmMain.flexRA.Item(intSW1, intCol1) = ""
                            End If
                            If intCol1 > intDevLastCol Then
                                frmMain.flexRA.Item(intSW1, intCol1) = ""
                            End If
                        End If
                        ' The upward sum goes two rows above the D row. It is rewritten after each
                        ' recorded row, so the cell ends with the full sum.
                        If sngP1Up(intCol1 - 3) = 0 Then
                            frmMain.flexRA.Item(intRowD - 2, intCol1) = ""
                        Else
                            frmMain.flexRA.Item(intRowD - 2, intCol1) = Format(sngP1Up(intCol1 - 3), "0.##")
                        End If
                    Next i
                    For i = 0 To intPrevTanmatuRG - 1
                        intSW1 = CShort(sngPrevTanmatuRQ(i))
                        sngP23 = CSngSafty(frmMain.flexRA(intSW1, intCol1))
                        If sngP23 <> 0 Then
                            sngP1Total(intCol1 - 3) = sngP1Total(intCol1 - 3) + sngP23
                            frmMain.flexRA.Item(intSW1, intCol1) = Format(sngP23, "0.##")
                            If intMode = -1 Then
                                sngP1Down(intCol1 - 3) = sngP1Down(intCol1 - 3) + sngP23
                            Else
                                sngP1Down(intCol1 - 3) = sngP1Down(intCol1 - 3) + CSngSafty(frmMain.flexRA(intSW1, intCol1))
                            End If
                        Else
                            frmMain.flexRA.Item(intSW1, intCol1) = Format(0, "0.##")
                        End If
                        ' The downward sum goes into row Rows.Count - 3, and is written only when
                        ' it is not zero.
                        If sngP1Down(intCol1 - 3) = 0 Then
                        Else
                            frmMain.flexRA.Item(frmMain.flexRA.Rows.Count - 3, intCol1) = Format(sngP1Down(intCol1 - 3), "0.##")
                        End If
                    Next i
                    ' The total row, Rows.Count - 1, is written only in formatted mode.
                    If intMode = -1 Then
                    Else
                        If sngP1Total(intCol1 - 3) = 0 Then
                            frmMain.flexRA.Item(frmMain.flexRA.Rows.Count - 1, intCol1) = ""
                        Else
                            frmMain.flexRA.Item(frmMain.flexRA.Rows.Count - 1, intCol1) = Format(sngP1Total(intCol1 - 3), "0.##")
                        End If
                    End If
                Next intCol1

                ' The largest upward sum is read back from row intRowD - 2 only when that row lies
                ' below the header. The largest downward sum is read from row Rows.Count - 3.
                sngP1UpMax = 0
                sngP1DownMax = 0
                For intCol1 = 3 To frmMain.flexRA.Cols.Count - 1
                    If intRowD > 3 Then
                        Debug.Print(CStr(frmMain.flexRA(intRowD - 2, intCol1)))
                        If sngP1UpMax < CSngSafty(frmMain.flexRA(intRowD - 2, intCol1)) Then
                            sngP1UpMax = CSngSafty(frmMain.flexRA(intRowD - 2, intCol1))
                        End If
                    End If
                    If sngP1DownMax < CSngSafty(frmMain.flexRA(frmMain.flexRA.Rows.Count - 3, intCol1)) Then
                        sngP1DownMax = CSngSafty(frmMain.flexRA(frmMain.flexRA.Rows.Count - 3, intCol1))
                    End If
                Next intCol1

                ' sngPr1Org keeps the real largest upward sum. For IsKityou_51NewT systems when
                ' intRASA is 0, sngP1UpMax is then forced to 0 so the downward branch decides the
                ' totals.
                sngPr1Org = sngP1UpMax
                If intRASA = 0 And IsKityou_51NewT(lngTankiID) = 1 Then
                    sngP1UpMax = 0
                End If
                ' Each column's total becomes its own upward sum plus the largest downward sum.
                ' For example, 12.5 upward with a downward maximum of 8 gives 20.5.
                If sngP1UpMax > 0 Then
                    For intCol1 = 3 To frmMain.flexRA.Cols.Count - 1
                        sngP1Total(intCol1 - 3) = sngP1Up(intCol1 - 3) + sngP1DownMax
                        If intMode = -1 Then
                        Else
                            If sngP1Total(intCol1 - 3) = 0 Then
                                frmMain.flexRA.Item(frmMain.flexRA.Rows.Count - 1, intCol1) = ""
                            Else
                                frmMain.flexRA.Item(frmMain.flexRA.Rows.Count - 1, intCol1) = Format(sngP1Total(intCol1 - 3), "0.##")
                            End If
                            If intCol1 > intDevLastCol Then
                                frmMain.flexRA.Item(frmMain.flexRA.Rows.Count - 1, intCol1) = ""
                            End If
                        End If
                    Next intCol1
                Else
                    ' For IsKityou_51NewT systems when intRASA is 0, every column's total is just
                    ' the largest downward sum.
                    If intRASA = 0 Then
                        If IsKityou_51NewT(lngTankiID) = 1 Then
                            For intCol1 = 3 To frmMain.flexRA.Cols.Count - 1
                                sngP1Total(intCol1 - 3) = sngP1DownMax
                                If intMode = -1 Then
                                Else
                                    If sngP1Total(intCol1 - 3) = 0 Then
                                        frmMain.flexRA.Item(frmMain.flexRA.Rows.Count - 1, intCol1) = ""
                                    Else
                                        frmMain.flexRA.Item(frmMain.flexRA.Rows.Count - 1, intCol1) = Format(sngP1Total(intCol1 - 3), "0.##")
                                    End If
                                End If
                            Next intCol1
                        End If
                    End If
                End If

                ' In formatted mode, the maxima go one row above the D row and into row Rows.Count
                ' - 2, both in column 3. The upward cell shows sngPr1Org for IsKityou_51NewT
                ' systems when intRASA is 0.
                If intMode = -1 Then
                Else
                    If intRowD > 2 Then
                        frmMain.flexRA.Item(intRowD - 1, 3) = Format(sngP1UpMax, "0.##")
                        If intRASA = 0 And IsKityou_51NewT(lngTankiID) = 1 Then
                            frmMain.flexRA.Item(intRowD - 1, 3) = Format(sngPr1Org, "0.##")
                        End If
                    End If
                    frmMain.flexRA.Item(frmMain.flexRA.Rows.Count - 2, 3) = Format(sngP1DownMax, "0.##")
                    ' gsngPr1Max receives the upward maximum only when WC columns exist.
                    If intWCCol > 0 Then
                        gsngPr1Max = sngP1UpMax
                        If intRASA = 0 And IsKityou_51NewT(lngTankiID) = 1 Then
                            gsngPr1Max = sngPr1Org
                        End If
                    End If
                End If

                ' Only the last entry of the downward list is checked. A column whose P23 there is
                ' 0 and whose ID row 12 rows up is not positive gets its downward sum cell
                ' blanked.
                For intCol1 = 3 To frmMain.flexRA.Cols.Count - 1
                    For i = intPrevTanmatuRG - 1 To intPrevTanmatuRG - 1
                        If sngPrevTanmatuRQ(i) <> 0 Then
                            intSW1 = CShort(sngPrevTanmatuRQ(i))
                            sngP23 = CSngSafty(frmMain.flexRA(intSW1, intCol1))
                            intSWRow3 = 0
                            intSWRow3 = intSW1 - 12
                            If sngP23 = 0 Then
                                If CIntSafty(frmMain.flexRA(intSWRow3 + 1, intCol1)) > 0 Then
                                    Debug.Print(CStr(frmMain.flexRA(intSWRow3 + 1, intCol1)))
                                Else
                                    frmMain.flexRA.Item(frmMain.flexRA.Rows.Count - 3, intCol1) = ""
                                End If
                            End If
                        End If
                    Next i
                Next intCol1

            ' Case 1/2 walks downward twice: from the first block row to the D row, then from the
            ' D row to the last row with a kind code. Per-column flows are carried from block to
            ' block in sngDevF1.
            Case 1, 2
                Dim intOldCol() As Short
                Dim intNewCol() As Short
                Dim intNewColG As Short
                Dim intNewColR As Short
                Dim intDevColS As Short
                Dim intDevColE As Short
                Dim intRowD As Short
                Dim intSW1Start As Short
                Dim intSW2 As Short
                Dim intSWStep As Short
                Dim intUpRow As Short
                Dim intRowPos As Short
                Dim sngPrevTanmatuD As Single
                Dim sngDevF1() As Single
                Dim sngDevF2() As Single
                Dim strKeyR As String
                Dim intSWRow As Short
                Dim intScol As Short
                Dim sngQBody As Single
                Dim intDevID1 As Short
                Dim intDevID2 As Short
                Dim strTPType As String
                Dim intDevCur As Short
                Dim intDevPrev As Short
                Dim intSW1Box As Short
                Dim intCol3 As Short
                Dim intSWRow1 As Short
                Dim intSWRow2 As Short
                Dim sngQSum As Single
                Dim sngY12 As Single
                Dim sngYLen1 As Single
                Dim intSW3 As Short

                On Error Resume Next

                ReDim intNewCol(gintTanmatuMax)
                intNewColG = 0
                intNewColR = 0
                ReDim intOldCol(2)
                ' sngDevF1 is indexed directly by grid column number and sized gintTanmatuMax + 3.
                ReDim sngDevF1(gintTanmatuMax + 3)
                intDevColS = 0
                intDevColE = 0
                intUpRow = 0
                intRowPos = 0
                strKeyR = ""
                sngPrevTanmatuD = 0

                For i = 0 To gintTanmatuMax
                    intNewCol(i) = 0
                Next
                For i = 0 To 1
                    intOldCol(i) = 0
                Next
                For i = 0 To gintTanmatuMax
                    sngDevF1(i) = 0
                Next

                intRowD = frmMain.flexRA.FindRow("D", 1, 1, False, True, False)

                ' The BR and WC seeding is the same as in case 0. No remainder is written here;
                ' the per-column seeding below gives the body inlet its share.
                If intBRCnt > 0 Then
                    intSWRow = 3

                    If frmMain.flexRA1.Rows.Count > 2 Then
                        For intSW1 = 1 To 1
                            For intCol1 = 3 To frmMain.flexRA1.Cols.Count - 1 Step 3
                                If frmMain.flexRA1(intSW1, intCol1) = "D" Then
                                    If intBRCol1 = frmMain.flexRA1(intSW1, intCol1 - 1) - 1 Then
                                        intOldCol(0) = intSWRow
                                    End If
                                    If intBRCol2 = frmMain.flexRA1(intSW1, intCol1 - 1) - 1 Then
                                        intOldCol(1) = intSWRow
                                    End If
                                    intSWRow = intSWRow + 1
                                End If
                            Next intCol1
                        Next intSW1
                    End If

                    intSWRow = 0
                    For intCol1 = 3 To frmMain.flexRA.Cols.Count - 1
                        If gstrWC_BR(intCol1) = "BR" Then
                            frmMain.flexRA.Item(2 + intBathToliet + 3, intCol1) = sngWC_Min
                            intOldCol(intSWRow) = intCol1
                            If intSWRow = 0 Then
                                mintBR1Col = intCol1
                            Else
                                mintBR2Col = intCol1
                            End If
                            intSWRow = intSWRow + 1
                        Else
                            frmMain.flexRA.Item(2 + intBathToliet + 3, intCol1) = 0
                        End If
                    Next intCol1
                Else
                    For intCol1 = 3 To frmMain.flexRA.Cols.Count - 1
                        If gstrWC_BR(intCol1) = "WC" Then
                            frmMain.flexRA.Item(2 + intBathToliet + 3, intCol1) = sngWC_Min
                            intNewCol(intNewColG) = intCol1
                            intNewColG = intNewColG + 1
                        End If
                    Next intCol1
                End If

                ' The first pass starts at the first block row and ends at the D row, stepping
                ' down.
                intPrevTanmatuG = 0
                intPrevTanmatuRG = 0
                sngQ1 = sngQ0
                sngPrevQ1 = sngQ1
                intPrevCol = 0
                intSW1Start = 2 + intBathToliet
                intSW2 = intRowD
                intSWStep = 1

                ' The base share divides what the WC columns leave among the remaining outlets.
                ' For example, sngQ0 = 100, sngWC_Min = 20, one WC column and 3 outlets give 40.
                ' With BR columns, the BR count is left out of the divisor instead.
                If frmMain.flexRA(2 + intBathToliet, 1) <> "D" Then
                    If intWCCol > 0 Then
                        If intCol2Max - intWCCol > 0 Then
                            sngQ1 = (sngQ0 - sngWC_Min * intWCCol) / (intCol2Max - intWCCol)
                        Else
                            sngQ1 = sngQ0 - sngWC_Min * intWCCol
                        End If
                        sngPrevQ1 = sngQ1
                    Else
                        If intBRCnt > 0 Then
                            If intCol2Max - intBRCnt > 0 Then
                                sngQ1 = sngQ0 / (intCol2Max - intBRCnt)
                            Else
                                sngQ1 = sngQ0
                            End If
                            sngPrevQ1 = sngQ1
                        Else
                            sngQ1 = sngQ0 / intCol2Max
                            sngPrevQ1 = sngQ1
                        End If
                    End If

                    ' The first block's flow row is seeded per column. WC and BR columns get
                    ' sngWC_Min and T1 columns get 0. Other columns with a device get a share, and
                    ' columns whose ID cell is 0 keep their cell.
                    For intCol1 = 3 To frmMain.flexRA.Cols.Count - 1
                        If gstrWC_BR(intCol1) = "WC" Then
                            frmMain.flexRA.Item(2 + intBathToliet + 3, intCol1) = sngWC_Min
                        Else
                            If gstrWC_BR(intCol1) = "BR" Then
                                frmMain.flexRA.Item(2 + intBathToliet + 3, intCol1) = sngWC_Min
                            Else
                                If gstrWC_BR(intCol1) = "T1" Then
                                    frmMain.flexRA.Item(2 + intBathToliet + 3, intCol1) = 0
                                Else
                                    ' With gintDuctToatu = 1, the flow is taken directly from
                                    ' gsngDevQ for the column.
                                    If gintDuctToatu = 1 Then
                                        If frmMain.flexRA(2 + intBathToliet + 1, intCol1) <> 0 Then
                                            sngQ1 = gsngDevQ(intCol1 - 3)
                                            frmMain.flexRA.Item(2 + intBathToliet + 3, intCol1) = sngQ1
                                        End If
                                    Else
                                        ' Otherwise the flow is sngQ0, less the WC total when WC
                                        ' columns exist, times the column's gsngDev ratio. For
                                        ' example, (100 - 20) times 0.5 gives 40.
                                        If frmMain.flexRA(2 + intBathToliet + 1, intCol1) <> 0 Then
                                            If intWCCol > 0 Then
                                                sngQ1 = (sngQ0 - sngWC_Min * intWCCol) * gsngDev(intCol1 - 3)
                                            Else
                                                If intBRCnt > 0 Then
                                                    sngQ1 = sngQ0 * gsngDev(intCol1 - 3)
                                                Else
                                                    sngQ1 = sngQ0 * gsngDev(intCol1 - 3)
                                                End If
                                            End If
                                            ' The body-inlet column in the last position instead
                                            ' takes sngQ0 minus all other seeded flows. For
                                            ' example, 100 minus 30, 30 and 20 gives 20.
                                            If frmMain.flexRA(1, intCol1) = "本体吸込み" And intCol1 = frmMain.flexRA.Cols.Count - 1 Then
                                                intScol = 0
                                                sngQBody = 0
                                                For intScol = 3 To frmMain.flexRA.Cols.Count - 1
                                                    If frmMain.flexRA(1, intScol) <> "本体吸込み" Then
                                                        sngQBody = sngQBody + CSngSafty(frmMain.flexRA(2 + intBathToliet + 3, intScol))
                                                    End If
                                                Next intScol
                                                sngQ1 = sngQ0 - sngQBody
                                            End If
                                            frmMain.flexRA.Item(2 + intBathToliet + 3, intCol1) = sngQ1
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next intCol1
                End If

                Do
                    ' The carried flows are cleared at the start of each pass, so the second pass
                    ' starts only from the split at the D row.
                    For i = 0 To gintTanmatuMax + 3
                        sngDevF1(i) = 0
                    Next

                    For intSW1 = intSW1Start To intSW2 Step intSWStep
                        '縦に見て行く
                        strKikuCND = frmMain.flexRA(intSW1, 1)
                        strBunki = frmMain.flexRA(intSW1, 3)
                        If strKikuCND = "D" And strBunki = "" Then
                            strBunki = frmMain.lblHinban.Text
                        End If
                        If strKikuCND <> "" And strBunki = "" Then
                            For intCol1 = 4 To frmMain.flexRA.Cols.Count - 1
                                strBunki = frmMain.flexRA(intSW1, intCol1)
                                If strBunki <> "" Then Exit For
                            Next
                        End If
                        If Trim(strBunki) = "" Then
                        Else
                            If strKikuCND = "D" Then
                                sngQ1 = sngQ0
                                sngPrevQ1 = sngQ1

                                ' At the D row on the second pass, the D block's P23 row is
                                ' recorded. ReadDevD then runs with the device IDs of the D block
                                ' and the next block, both from column 3.
                                If intPrevCol = 1 Then
                                    If intSW1 + intSWStep * 15 < 1 Then
                                        Exit For
                                    End If
                                    sngPrevTanmatuRQ(intPrevTanmatuRG) = intSW1 + 12
                                    intPrevTanmatuRG = intPrevTanmatuRG + 1
                                    strKikuCND = frmMain.flexRA(intSW1 + intSWStep * 15, 1)
                                    intDevID1 = 0
                                    intDevID2 = 0
                                    intDevID1 = frmMain.flexRA(intSW1 + 1, 3)
                                    intDevID2 = frmMain.flexRA(intSW1 + 13 + 1, 3)
                                    ReadDevD(intDevID1, intDevID2, intNewColR, intD2SWCnt, intD2RCnt)
                                    ' Every column's carried flow becomes sngQ0 times the share
                                    ' ratio, or the whole sngQ0 when either count is 0. For
                                    ' example, 150 with a ratio of 1/3 gives 50.
                                    For intCol1 = 3 To frmMain.flexRA.Cols.Count - 1
                                        If intD2SWCnt = 0 Then
                                            sngDevF1(intCol1) = sngPrevQ1
                                        Else
                                            If intD2RCnt = 0 Then
                                                sngDevF1(intCol1) = sngPrevQ1
                                            Else
                                                sngDevF1(intCol1) = sngPrevQ1 * (intD2RCnt / intD2SWCnt)
                                            End If
                                        End If
                                    Next intCol1
                                Else
                                    ' At the D row on the first pass, only the next kind code is
                                    ' read. The stop test at Rows.Count - 2 ends the loop before
                                    ' the sum rows.
                                    If intSW1 + intSWStep > frmMain.flexRA.Rows.Count - 2 Then
                                        Exit For
                                    End If
                                    strKikuCND = frmMain.flexRA(intSW1 + intSWStep, 1)
                                End If
                            Else
                                If strKikuCND = "" Then
                                    GoTo NEXTSET
                                End If

                                If strKikuCND = "R" Or strKikuCND = "RT" Then
                                    sngPrevQ1 = sngQ1
                                    For intCol1 = 3 To frmMain.flexRA.Cols.Count - 1
                                        ' A duct column takes its carried flow when its type cell
                                        ' is filled, and 0 otherwise. The Cal_* routines run for
                                        ' every column, even those with zero flow.
                                        If frmMain.flexRA(intSW1 + 2, intCol1) <> "" Then
                                            sngPrevTanmatuD = sngDevF1(intCol1)
                                        Else
                                            sngPrevTanmatuD = 0
                                        End If
                                        If frmMain.flexRA(intSW1 + 2, intCol1) <> "" Then
                                        End If
                                        sngY1 = sngPrevTanmatuD

                                        sngS1 = CSngSafty(frmMain.flexRA(intSW1 + 5, intCol1))
                                        sngHs = CSngSafty(frmMain.flexRA(intSW1 + 4, intCol1))
                                        sngSspd = CSngSafty(frmMain.flexRA(intSW1 + 10, intCol1))
                                        sngSspd1 = CSngSafty(frmMain.flexRA(intSW1 + 11, intCol1))
                                        sngF1 = CSngSafty(frmMain.flexRA(intSW1 + 12, intCol1))
                                        If sngSspd1 = 0 Or sngF1 = 0 Then
                                            If intPrevCol = 1 And intCol1 > 3 Then
                                                sngSspd1 = CSngSafty(frmMain.flexRA(intSW1 + 11, 3))
                                                sngF1 = CSngSafty(frmMain.flexRA(intSW1 + 12, 3))
                                            End If
                                        End If
                                        sngDia = CSngSafty(frmMain.flexRA(intSW1 + 13, intCol1))

                                        If gintQs_Out = 1 Then
                                            sngQ = Cal_Fusoku(sngY1, sngS1)
                                            sngQ1Sum = Cal_Pv(sngQ)
                                            sngP23 = Cal_AtuDu(sngSspd1, sngSspd, sngS1, sngDia, sngF1, sngQ1Sum)
                                            sngPs = 0
                                        Else
                                            sngPs = Cal_Ps(sngHs, sngS1)
                                            sngP23 = Cal_P1Du(sngSspd1, sngSspd, sngS1, sngF1, sngDia, sngPs, sngY1, sngHs)
                                            sngQ1Sum = 0
                                        End If

                                        If intMode = -1 Then
                                            frmMain.flexRA.Item(intSW1 + 14, intCol1) = sngP23
                                            frmMain.flexRA.Item(intSW1 + 3, intCol1) = sngY1
                                            frmMain.flexRA.Item(intSW1 + 4, intCol1) = sngHs
                                            frmMain.flexRA.Item(intSW1 + 8, intCol1) = sngPs
                                            frmMain.flexRA.Item(intSW1 + 9, intCol1) = sngQ1Sum
                                        Else
                                            frmMain.flexRA.Item(intSW1 + 14, intCol1) = sngP23
                                            frmMain.flexRA.Item(intSW1 + 3, intCol1) = Format(sngY1, "0.##")
                                            frmMain.flexRA.Item(intSW1 + 4, intCol1) = Format(sngHs, "0.##")
                                            frmMain.flexRA.Item(intSW1 + 8, intCol1) = Format(sngPs, "0.##")
                                            frmMain.flexRA.Item(intSW1 + 9, intCol1) = Format(sngQ1Sum, "0.##")
                                        End If

                                        ' A non-zero result replaces the carried flow for the
                                        ' column. A zero keeps the earlier value for later blocks.
                                        If sngY1 <> 0 Then
                                            sngDevF1(intCol1) = sngY1
                                        End If
                                    Next intCol1

                                    If intPrevCol = 0 Then
                                        sngPrevTanmatuQ(intPrevTanmatuG) = intSW1 + 14
                                        intPrevTanmatuG = intPrevTanmatuG + 1
                                    Else
                                        sngPrevTanmatuRQ(intPrevTanmatuRG) = intSW1 + 14
                                        intPrevTanmatuRG = intPrevTanmatuRG + 1
                                    End If
                                Else
                                    ' sngDevF2 is a snapshot of the carried flows taken before
                                    ' this block changes any of them. Group sums therefore read
                                    ' unchanged values.
                                    strTPType = ""
                                    ReDim sngDevF2(gintTanmatuMax + 3)
                                    For i = 0 To gintTanmatuMax + 3
                                        sngDevF2(i) = sngDevF1(i)
                                    Next

                                    For intCol1 = 3 To frmMain.flexRA.Cols.Count - 1
                                        strTPType = frmMain.flexRA(intSW1 + 2, intCol1)
                                        ' And binds tighter than Or, so this test is true only for
                                        ' the first block row of the first pass and the start row
                                        ' of the second. Those rows keep their seeded flows.
                                        If intPrevCol = 0 And intSW1 = 2 + intBathToliet Or intPrevCol = 1 And intSW1 = intSW1Start Then
                                        Else
                                            ' intUpRow and strKeyR are set from the nearest row in
                                            ' the walk direction with a kind code and a non-empty
                                            ' cell in this column. intUpRow keeps its last value
                                            ' when no row matches.
                                            If intPrevCol = 0 Then
                                                For intRowPos = intSW1 - 1 To 2 + intBathToliet Step -1
                                                    If frmMain.flexRA(intRowPos, 1) <> "" Then
                                                        If frmMain.flexRA(intRowPos, intCol1) <> "" Then
                                                            intUpRow = intRowPos
                                                            strKeyR = frmMain.flexRA(intRowPos + 2, intCol1)
                                                            Exit For
                                                        End If
                                                    End If
                                                Next intRowPos
                                            Else
                                                For intRowPos = intSW1 + 1 To frmMain.flexRA.Rows.Count - 2
                                                    If frmMain.flexRA(intRowPos, 1) <> "" Then
                                                        If frmMain.flexRA(intRowPos, intCol1) <> "" Then
                                                            intUpRow = intRowPos
                                                            strKeyR = frmMain.flexRA(intRowPos + 2, intCol1)
                                                            Exit For
                                                        End If
                                                    End If
                                                Next intRowPos
                                            End If

                                            ' An empty type cell means no flow. A "Box" type takes
                                            ' the carried flow unchanged.
                                            If strTPType = "" Then
                                                intDevColS = 0
                                                intDevColE = 0
                                                frmMain.flexRA.Item(intSW1 + 3, intCol1) = 0
                                            Else
                                                If strTPType = "Box" Then
                                                    frmMain.flexRA.Item(intSW1 + 3, intCol1) = sngDevF1(intCol1)
                                                Else
                                                    ' Type codes B, C, c and T sum the snapshot flows of
                                                    ' the columns sharing the box ID. Each column adds
                                                    ' only where the device ID in intUpRow changes, so a
                                                    ' device spanning two columns counts once.
                                                    If AnsiLeftB(strTPType, 1) = "B" Or AnsiLeftB(strTPType, 1) = "C" Or AnsiLeftB(strTPType, 1) = "c" Or AnsiLeftB(strTPType, 1) = "T" Then
                                                        intSWRow1 = 0
                                                        intSWRow2 = 0
                                                        intSW1Box = 0
                                                        intSW1Box = frmMain.flexRA(intSW1 + 1, intCol1)
                                                        For intCol3 = 3 To frmMain.flexRA.Cols.Count - 1
                                                            If frmMain.flexRA(intSW1 + 1, intCol3) = intSW1Box Then
                                                                If intSWRow1 = 0 Then
                                                                    intSWRow1 = intCol3
                                                                    intDevColS = intCol3
                                                                    intDevColE = intCol3
                                                                Else
                                                                    intSWRow2 = intCol3
                                                                    intDevColE = intCol3
                                                                End If
                                                            End If
                                                        Next intCol3
                                                        sngQSum = 0
                                                        intDevCur = 0
                                                        intDevPrev = 0
                                                        intDevCol1 = 0
                                                        intNewColR = 0
                                                        For intCol3 = intDevColS To intDevColE
                                                            If intUpRow = 0 Then
                                                            Else
                                                                intDevCur = frmMain.flexRA(intUpRow + 1, intCol3)
                                                                If intDevCur <> intDevPrev Then
                                                                    sngQSum = sngQSum + sngDevF2(intCol3)
                                                                    ' On the second pass, the group is instead split by
                                                                    ' ReadDevD at each device change in the next block.
                                                                    ' The carry for this column takes the split share,
                                                                    ' and the written sum is reset to that column's
                                                                    ' snapshot flow.
                                                                    If intPrevCol = 1 Then
                                                                        If frmMain.flexRA(intSW1 + 13 + 1, intCol3) <> intDevCol1 Then
                                                                            intDevCol1 = frmMain.flexRA(intSW1 + 13 + 1, intCol3)
                                                                            intNewColR = intNewColR + 1
                                                                            ReadDevD(intSW1Box, intDevCol1, intNewColR, intD2SWCnt, intD2RCnt)
                                                                            sngPrevQ1 = sngDevF2(intCol3)
                                                                            sngY1 = sngPrevQ1 * (intD2RCnt / intD2SWCnt)
                                                                            sngDevF1(intCol1) = sngY1
                                                                            sngQSum = sngDevF2(intCol3)
                                                                        End If
                                                                    Else
                                                                    End If
                                                                End If
                                                                intDevPrev = intDevCur
                                                            End If
                                                        Next intCol3
                                                        frmMain.flexRA.Item(intSW1 + 3, intCol1) = sngQSum
                                                    Else
                                                        frmMain.flexRA.Item(intSW1 + 3, intCol1) = sngDevF1(intCol1)
                                                    End If
                                                End If
                                            End If
                                        End If

                                        ' The flow just written is read back, so every later step
                                        ' sees the cell value.
                                        sngY1 = CSngSafty(frmMain.flexRA(intSW1 + 3, intCol1))
                                        sngS1 = CSngSafty(frmMain.flexRA(intSW1 + 5, intCol1))
                                        sngHs = CSngSafty(frmMain.flexRA(intSW1 + 8, intCol1))

                                        'G  フィクスチャ係数
                                        sngF1 = CSngSafty(frmMain.flexRA(intSW1 + 11, intCol1))
                                        If AnsiLeftB(strTPType, 1) = "T" Then
                                            sngF1 = GetBuzaiMasT(intSW1, intCol1, RowT)
                                            frmMain.flexRA.Item(intSW1 + 11, intCol1) = sngF1
                                            If sngF1 = 0 And strTPType = "T1" Then
                                                frmMain.flexRA.Item(intSW1 + 11, intCol1) = "-"
                                            End If
                                        End If

                                        If strTPType = "X" Or strTPType = "Y" Then
                                            If gintQs_Out = 1 Then
                                                sngYLen1 = CSngSafty(frmMain.flexRA(intSW1 + 6, intCol1))
                                                sngY12 = CSngSafty(frmMain.flexRA(intSW1 + 7, intCol1))
                                                sngQ1Sum = Cal_Pv_WL(sngY1, sngYLen1, sngY12)
                                                sngP23 = Cal_AtuBu(sngF1, sngQ1Sum)
                                                sngPs = 0
                                            Else
                                                sngPs = Cal_Ps(sngHs, sngS1)
                                                sngP23 = Cal_P1Bu(sngPs, sngF1, sngY1, sngHs)
                                                sngQ1Sum = 0
                                            End If
                                        Else
                                            If gintQs_Out = 1 Then
                                                sngQ = Cal_Fusoku(sngY1, sngS1)
                                                sngQ1Sum = Cal_Pv(sngQ)
                                                sngP23 = Cal_AtuBu(sngF1, sngQ1Sum)
                                                sngPs = 0
                                            Else
                                                sngPs = Cal_Ps(sngHs, sngS1)
                                                sngP23 = Cal_P1Bu(sngPs, sngF1, sngY1, sngHs)
                                                sngQ1Sum = 0
                                            End If
                                        End If

                                        If intMode = -1 Then
                                            frmMain.flexRA.Item(intSW1 + 3, intCol1) = sngY1
                                            frmMain.flexRA.Item(intSW1 + 8, intCol1) = sngHs
                                            frmMain.flexRA.Item(intSW1 + 9, intCol1) = sngPs
                                            frmMain.flexRA.Item(intSW1 + 12, intCol1) = sngP23
                                            frmMain.flexRA.Item(intSW1 + 10, intCol1) = sngQ1Sum
                                        Else
                                            frmMain.flexRA.Item(intSW1 + 3, intCol1) = Format(sngY1, "0.##")
                                            frmMain.flexRA.Item(intSW1 + 8, intCol1) = Format(sngHs, "0.##")
                                            frmMain.flexRA.Item(intSW1 + 9, intCol1) = Format(sngPs, "0.##")
                                            frmMain.flexRA.Item(intSW1 + 12, intCol1) = Format(sngP23, "0.##")
                                            frmMain.flexRA.Item(intSW1 + 10, intCol1) = Format(sngQ1Sum, "0.##")
                                        End If

                                        If strTPType = "h" Then
                                            intSW3 = intSW1 - 13
                                            If frmMain.flexRA(intSW3 + 1, intCol1) <> "" Then
                                                If intMode = -1 Then
                                                    frmMain.flexRA.Item(intSW3 + 3, intCol1) = sngY1
                                                    frmMain.flexRA.Item(intSW3 + 8, intCol1) = sngHs
                                                    frmMain.flexRA.Item(intSW3 + 9, intCol1) = sngPs
                                                    frmMain.flexRA.Item(intSW3 + 10, intCol1) = sngQ1Sum
                                                Else
                                                    frmMain.flexRA.Item(intSW3 + 3, intCol1) = Format(sngY1, "0.##")
                                                    frmMain.flexRA.Item(intSW3 + 8, intCol1) = Format(sngHs, "0.##")
                                                    frmMain.flexRA.Item(intSW3 + 9, intCol1) = Format(sngPs, "0.##")
                                                    frmMain.flexRA.Item(intSW3 + 10, intCol1) = Format(sngQ1Sum, "0.##")
                                                End If
                                            End If
                                        End If

                                        sngAs = sngS1
                                        sngPrevQ1 = sngY1

                                        ' On the second pass, box-type columns keep the split
                                        ' share as their carry rather than the sum written to the
                                        ' cell.
                                        If intPrevCol = 1 Then
                                            If AnsiLeftB(strTPType, 1) = "B" Or AnsiLeftB(strTPType, 1) = "C" Or AnsiLeftB(strTPType, 1) = "c" Or AnsiLeftB(strTPType, 1) = "T" Then
                                                sngY1 = sngDevF1(intCol1)
                                            End If
                                        End If
                                        If sngY1 <> 0 Then
                                            sngDevF1(intCol1) = sngY1
                                        End If
                                        ' A "T2" column whose left neighbour has no flow copies
                                        ' its flow, Hs, Ps, Q1Sum and carry into that neighbour.
                                        If strTPType = "T2" And intCol1 > 3 Then
                                            If CSngSafty(frmMain.flexRA(intSW1 + 3, intCol1 - 1)) = 0 Then
                                                sngDevF1(intCol1 - 1) = sngDevF1(intCol1)
                                                frmMain.flexRA.Item(intSW1 + 3, intCol1 - 1) = frmMain.flexRA(intSW1 + 3, intCol1)
                                                frmMain.flexRA.Item(intSW1 + 8, intCol1 - 1) = frmMain.flexRA(intSW1 + 8, intCol1)
                                                frmMain.flexRA.Item(intSW1 + 9, intCol1 - 1) = frmMain.flexRA(intSW1 + 9, intCol1)
                                                frmMain.flexRA.Item(intSW1 + 10, intCol1 - 1) = frmMain.flexRA(intSW1 + 10, intCol1)
                                            End If
                                        End If
                                    Next intCol1

                                    ' The first pass records end blocks' upper P23 rows when
                                    ' gintGFFlg = 1, then this block's row. The second pass
                                    ' records only this block's row.
                                    If intPrevCol = 0 Then
                                        If strKikuCND = "A" Or strKikuCND = "H" Or strKikuCND = "G" Or strKikuCND = "X" Or strKikuCND = "Y" Or strKikuCND = "h" Then
                                            If gintGFFlg = 1 Then
                                                sngPrevTanmatuQ(intPrevTanmatuG) = intSW1 - 13 + 12
                                                intPrevTanmatuG = intPrevTanmatuG + 1
                                            End If
                                        End If
                                        sngPrevTanmatuQ(intPrevTanmatuG) = intSW1 + 12
                                        intPrevTanmatuG = intPrevTanmatuG + 1
                                    Else
                                        sngPrevTanmatuRQ(intPrevTanmatuRG) = intSW1 + 12
                                        intPrevTanmatuRG = intPrevTanmatuRG + 1
                                    End If
                                End If
                            End If
                        End If
NEXTSET:
                    Next intSW1

                    ' For the second pass, the end row is the last row at or below the D row that
                    ' has a kind code, found by scanning upward from Rows.Count - 2.
                    If intPrevCol = 0 Then
                        intPrevCol = 1
                        intSW1Start = intRowD
                        For intSW1 = frmMain.flexRA.Rows.Count - 2 To intRowD Step -1
                            If frmMain.flexRA(intSW1, 1) <> "" Then
                                intSW2 = intSW1
                                Exit For
                            End If
                        Next intSW1
                    Else
                        Exit Do
                    End If

                    intSWStep = 1
                    sngQ1 = sngQ0
                    sngPrevQ1 = sngQ1
                Loop

                intCol2Max = intCol1Max

                ' The totals follow case 0, but only non-zero P23 cells are rewritten. For
                ' IsKityou_51NewT systems when intRASA is 0, the upward P23 is ignored.
                For intCol1 = 3 To frmMain.flexRA.Cols.Count - 1
                    sngP1Total(intCol1 - 3) = 0
                    sngP1Up(intCol1 - 3) = 0
                    sngP1Down(intCol1 - 3) = 0
                    For i = 0 To intPrevTanmatuG - 1
                        intSW1 = CShort(sngPrevTanmatuQ(i))
                        sngP23 = CSngSafty(frmMain.flexRA(intSW1, intCol1))
                        If intRASA = 0 Then
                            If IsKityou_51NewT(lngTankiID) = 1 Then
                                sngP23 = 0
                            End If
                        End If
                        If sngP23 <> 0 Then
                            sngP1Total(intCol1 - 3) = sngP1Total(intCol1 - 3) + sngP23
                            sngP1Up(intCol1 - 3) = sngP1Up(intCol1 - 3) + sngP23
                            frmMain.flexRA.Item(intSW1, intCol1) = Format(sngP23, "0.##")
                        End If
                        If sngP1Up(intCol1 - 3) = 0 Then
                        Else
                            frmMain.flexRA.Item(intRowD - 2, intCol1) = Format(sngP1Up(intCol1 - 3), "0.##")
                        End If
                    Next i
                    For i = 0 To intPrevTanmatuRG - 1
                        intSW1 = CShort(sngPrevTanmatuRQ(i))
                        sngP23 = CSngSafty(frmMain.flexRA(intSW1, intCol1))
                        If sngP23 <> 0 Then
                            sngP1Total(intCol1 - 3) = sngP1Total(intCol1 - 3) + sngP23
                            sngP1Down(intCol1 - 3) = sngP1Down(intCol1 - 3) + sngP23
                            frmMain.flexRA.Item(intSW1, intCol1) = Format(sngP23, "0.##")
                        End If
                        If sngP1Down(intCol1 - 3) = 0 Then
                        Else
                            frmMain.flexRA.Item(frmMain.flexRA.Rows.Count - 3, intCol1) = Format(sngP1Down(intCol1 - 3), "0.##")
                        End If
                    Next i
                Next intCol1

                sngP1UpMax = 0
                sngP1DownMax = 0
                For intCol1 = 3 To frmMain.flexRA.Cols.Count - 1
                    If sngP1UpMax < CSngSafty(frmMain.flexRA(intRowD - 2, intCol1)) Then
                        sngP1UpMax = CSngSafty(frmMain.flexRA(intRowD - 2, intCol1))
                    End If
                    If sngP1DownMax < CSngSafty(frmMain.flexRA(frmMain.flexRA.Rows.Count - 3, intCol1)) Then
                        sngP1DownMax = CSngSafty(frmMain.flexRA(frmMain.flexRA.Rows.Count - 3, intCol1))
                    End If
                Next intCol1

                ' When any upward sum is positive, each column's total becomes its upward sum plus
                ' the largest downward sum. Columns right of intDevLastCol are blanked.
                If sngP1UpMax > 0 Then
                    For intCol1 = 3 To frmMain.flexRA.Cols.Count - 1
                        sngP1Total(intCol1 - 3) = sngP1Up(intCol1 - 3) + sngP1DownMax
                        If intMode = -1 Then
                        Else
                            frmMain.flexRA.Item(frmMain.flexRA.Rows.Count - 1, intCol1) = Format(sngP1Total(intCol1 - 3), "0.##")
                            If intCol1 > intDevLastCol Then
                                frmMain.flexRA.Item(frmMain.flexRA.Rows.Count - 1, intCol1) = ""
                            End If
                        End If
                    Next intCol1
                End If

                If intMode = -1 Then
                Else
                    If intRowD > 2 Then
                        frmMain.flexRA.Item(intRowD - 1, 3) = Format(sngP1UpMax, "0.##")
                    End If
                    frmMain.flexRA.Item(frmMain.flexRA.Rows.Count - 2, 3) = Format(sngP1DownMax, "0.##")
                    If intWCCol > 0 Then
                        gsngPr1Max = sngP1UpMax
                    End If
                End If

            ' Case 3 walks each column on its own from row 2 to Rows.Count - 2. It keeps the P23
            ' values themselves in the two lists and sums them per column.
            Case 3
                Dim intSW1Box As Short
                Dim intCol3 As Short
                Dim intSWRow1 As Short
                Dim intSWRow2 As Short
                Dim intUpperCnt As Short
                Dim intScol As Short

                ' When sngWC_Min is set, one outlet is reserved for it and the rest share what
                ' remains. For example, sngQ0 = 100, sngWC_Min = 20 and 5 outlets give 20 each.
                If sngWC_Min > 0 Then
                    sngQ1 = (sngQ0 - sngWC_Min) / (intCol2Max - 1)
                    sngPrevQ1 = sngQ1
                Else
                    sngQ1 = sngQ0 / intCol2Max
                    sngPrevQ1 = sngQ1
                End If

                On Error Resume Next

                ' Row 5 is seeded per column. Columns with "H" in row 4 get sngWC_Min when it is
                ' set, and all others get the share.
                If frmMain.flexRA(2, 1) <> "D" Then
                    For intCol1 = 3 To frmMain.flexRA.Cols.Count - 1
                        If frmMain.flexRA(4, intCol1) = "H" And sngWC_Min > 0 Then
                            frmMain.flexRA.Item(5, intCol1) = sngWC_Min
                        Else
                            frmMain.flexRA.Item(5, intCol1) = sngQ1
                        End If
                    Next
                End If

                intPrevCol = 0

                For intCol1 = 3 To frmMain.flexRA.Cols.Count - 1
                    If sngWC_Min > 0 Then
                        sngQ1 = (sngQ0 - sngWC_Min) / (intCol2Max - 1)
                        sngPrevQ1 = sngQ1
                    Else
                        sngQ1 = sngQ0 / intCol2Max
                        sngPrevQ1 = sngQ1
                    End If

                    intPrevCol = 0
                    intPrevTanmatuG = 0
                    intPrevTanmatuRG = 0

                    ' Rows before the D row count as the first pass and rows after it as the
                    ' second. The D row adds one to intPrevCol and starts a new second-pass list.
                    For intSW1 = 2 To frmMain.flexRA.Rows.Count - 2
                        strKikuCND = frmMain.flexRA(intSW1, 1)
                        strBunki = frmMain.flexRA(intSW1, intCol1)
                        If strKikuCND = "D" And strBunki = "" Then
                            strBunki = frmMain.lblHinban.Text
                        End If
                        If Trim(strBunki) = "" Then
                        Else
                            If strKikuCND = "D" Then
                                sngQ1 = sngQ0
                                sngPrevQ1 = sngQ1
                                If intSW1 + 1 + 1 < frmMain.flexRA.Rows.Count - 2 Then
                                    intDevCol1 = frmMain.flexRA(intSW1 + 1 + 1, intCol1)
                                    ' The device ID two rows under the D row is looked up in
                                    ' flexBuzai column 1. When found, sngAs becomes that row's
                                    ' column 8 divided by 1000.
                                    intCnt = frmMain.flexBuzai.FindRow(CStr(intDevCol1), 1, 2, False, True, False)
                                    If intCnt <> -1 Then
                                        sngAs = frmMain.flexBuzai(intCnt, 8) / 1000
                                    End If
                                End If
                                intPrevCol = intPrevCol + 1
                                intPrevTanmatuRG = 0
                            Else
                                If strKikuCND = "" Then
                                    GoTo NEXTSET3
                                End If

                                If strKikuCND = "R" Or strKikuCND = "RT" Then
                                    sngY1 = sngPrevQ1

                                    sngS1 = CSngSafty(frmMain.flexRA(intSW1 + 5, intCol1))
                                    sngHs = CSngSafty(frmMain.flexRA(intSW1 + 4, intCol1))
                                    sngSspd = CSngSafty(frmMain.flexRA(intSW1 + 10, intCol1))
                                    sngSspd1 = CSngSafty(frmMain.flexRA(intSW1 + 11, intCol1))
                                    sngF1 = CSngSafty(frmMain.flexRA(intSW1 + 12, intCol1))
                                    If sngSspd1 = 0 Or sngF1 = 0 Then
                                        If intPrevCol = 1 And intCol1 > 3 Then
                                            sngSspd1 = CSngSafty(frmMain.flexRA(intSW1 + 11, 3))
                                            sngF1 = CSngSafty(frmMain.flexRA(intSW1 + 12, 3))
                                        End If
                                    End If
                                    sngDia = CSngSafty(frmMain.flexRA(intSW1 + 13, intCol1))

                                    If gintQs_Out = 1 Then
                                        sngQ = Cal_Fusoku(sngY1, sngS1)
                                        sngQ1Sum = Cal_Pv(sngQ)
                                        sngP23 = Cal_AtuDu(sngSspd1, sngSspd, sngS1, sngDia, sngF1, sngQ1Sum)
                                        sngPs = 0
                                    Else
                                        sngPs = Cal_Ps(sngHs, sngS1)
                                        sngP23 = Cal_P1Du(sngSspd1, sngSspd, sngS1, sngF1, sngDia, sngPs, sngY1, sngHs)
                                        sngQ1Sum = 0
                                    End If

                                    ' The P23 value itself is stored in the list for the current
                                    ' pass.
                                    If intPrevCol = 0 Then
                                        sngPrevTanmatuQ(intPrevTanmatuG) = sngP23
                                        intPrevTanmatuG = intPrevTanmatuG + 1
                                    Else
                                        sngPrevTanmatuRQ(intPrevTanmatuRG) = sngP23
                                        intPrevTanmatuRG = intPrevTanmatuRG + 1
                                    End If

                                    If intMode = -1 Then
                                    Else
                                        frmMain.flexRA.Item(intSW1 + 14, intCol1) = Format(sngP23, "0.##")
                                        frmMain.flexRA.Item(intSW1 + 3, intCol1) = Format(sngY1, "0.##")
                                        frmMain.flexRA.Item(intSW1 + 4, intCol1) = Format(sngHs, "0.##")
                                        frmMain.flexRA.Item(intSW1 + 8, intCol1) = Format(sngPs, "0.##")
                                    End If
                                Else
                                    ' At row 2 the flow is the seeded share, or sngWC_Min for an
                                    ' "H" column. Later rows use the flow carried from the row
                                    ' above.
                                    If intSW1 = 2 Then
                                        If frmMain.flexRA(4, intCol1) = "H" And sngWC_Min > 0 Then
                                            sngY1 = sngWC_Min
                                        Else
                                            sngY1 = sngQ1
                                        End If
                                    Else
                                        ' On the first pass, a box-type block takes the sum of the
                                        ' row 5 flows over all columns sharing its box ID. For
                                        ' example, three columns at 20 give 60.
                                        If AnsiLeftB(strKikuCND, 1) = "B" Or AnsiLeftB(strKikuCND, 1) = "C" Or AnsiLeftB(strKikuCND, 1) = "c" Or AnsiLeftB(strKikuCND, 1) = "T" Then
                                            If intPrevCol = 0 Then
                                                If frmMain.flexRA(intSW1 + 1, intCol1) = frmMain.flexRA(intSW1 + 1, intCol1 - 1) Then
                                                    sngY1 = CSngSafty(frmMain.flexRA(intSW1 + 3, intCol1 - 1)) + sngPrevQ1
                                                End If
                                                intSWRow1 = 0
                                                intSWRow2 = 0
                                                intSW1Box = 0
                                                intSW1Box = frmMain.flexRA(intSW1 + 1, intCol1)
                                                For intCol3 = 3 To frmMain.flexRA.Cols.Count - 1
                                                    If frmMain.flexRA(intSW1 + 1, intCol3) = intSW1Box Then
                                                        If intSWRow1 = 0 Then
                                                            intSWRow1 = intCol3
                                                            intSWRow2 = intCol3
                                                        Else
                                                            intSWRow2 = intCol3
                                                        End If
                                                    End If
                                                Next intCol3
                                                sngY1 = 0
                                                For intCol3 = intSWRow1 To intSWRow2
                                                    sngY1 = sngY1 + frmMain.flexRA(5, intCol3)
                                                Next intCol3
                                            Else
                                                sngY1 = sngPrevQ1
                                            End If
                                        Else
                                            sngY1 = sngPrevQ1
                                        End If
                                    End If

                                    sngS1 = CSngSafty(frmMain.flexRA(intSW1 + 5, intCol1))
                                    sngHs = CSngSafty(frmMain.flexRA(intSW1 + 8, intCol1))
                                    sngF1 = CSngSafty(frmMain.flexRA(intSW1 + 11, intCol1))

                                    If gintQs_Out = 1 Then
                                        sngQ = Cal_Fusoku(sngY1, sngS1)
                                        sngQ1Sum = Cal_Pv(sngQ)
                                        sngP23 = Cal_AtuBu(sngF1, sngQ1Sum)
                                        sngPs = 0
                                    Else
                                        sngPs = Cal_Ps(sngHs, sngS1)
                                        sngP23 = Cal_P1Bu(sngPs, sngF1, sngY1, sngHs)
                                        sngQ1Sum = 0
                                    End If

                                    ' On the first pass, the P23 is stored as 0 for
                                    ' IsKityou_51NewT systems when intRASA is 0.
                                    If intPrevCol = 0 Then
                                        If intRASA = 0 Then
                                            If IsKityou_51NewT(lngTankiID) = 1 Then
                                                sngP23 = 0
                                            End If
                                        End If
                                        sngPrevTanmatuQ(intPrevTanmatuG) = sngP23
                                        intPrevTanmatuG = intPrevTanmatuG + 1
                                    Else
                                        sngPrevTanmatuRQ(intPrevTanmatuRG) = sngP23
                                        intPrevTanmatuRG = intPrevTanmatuRG + 1
                                    End If

                                    If intMode = -1 Then
                                    Else
                                        frmMain.flexRA.Item(intSW1 + 3, intCol1) = Format(sngY1, "0.##")
                                        frmMain.flexRA.Item(intSW1 + 8, intCol1) = Format(sngHs, "0.##")
                                        frmMain.flexRA.Item(intSW1 + 9, intCol1) = Format(sngPs, "0.##")
                                        frmMain.flexRA.Item(intSW1 + 12, intCol1) = Format(sngP23, "0.##")
                                    End If

                                    sngAs = sngS1
                                    sngPrevQ1 = sngY1

                                    ' On the second pass, a box-type block divides its flow by the
                                    ' number of device-ID changes along offset 14 before carrying
                                    ' it on. For example, 90 with 3 changes carries 30.
                                    If intPrevCol = 1 Then
                                        If AnsiLeftB(strKikuCND, 1) = "B" Or AnsiLeftB(strKikuCND, 1) = "C" Or AnsiLeftB(strKikuCND, 1) = "c" Or AnsiLeftB(strKikuCND, 1) = "T" Then
                                            intUpperCnt = 0
                                            intDevCol1 = 0
                                            For intScol = 3 To frmMain.flexRA.Cols.Count - 1
                                                If frmMain.flexRA(intSW1 + 14, intScol) <> intDevCol1 Then
                                                    intDevCol1 = frmMain.flexRA(intSW1 + 14, intScol)
                                                    intUpperCnt = intUpperCnt + 1
                                                End If
                                            Next intScol
                                            sngPrevQ1 = sngY1 / intUpperCnt
                                        End If
                                    End If
                                End If
                            End If
                        End If
NEXTSET3:
                    Next intSW1

                    ' The column total is the sum of every non-zero P23 in both lists. It is
                    ' written to the last row only in formatted mode.
                    sngP1Total(intCol1 - 3) = 0
                    For i = 0 To intPrevTanmatuG - 1
                        If sngPrevTanmatuQ(i) <> 0 Then
                            sngP1Total(intCol1 - 3) = sngP1Total(intCol1 - 3) + sngPrevTanmatuQ(i)
                        End If
                    Next i
                    For i = 0 To intPrevTanmatuRG - 1
                        If sngPrevTanmatuRQ(i) <> 0 Then
                            sngP1Total(intCol1 - 3) = sngP1Total(intCol1 - 3) + sngPrevTanmatuRQ(i)
                        End If
                    Next i
                    If intMode = -1 Then
                    Else
                        frmMain.flexRA.Item(frmMain.flexRA.Rows.Count - 1, intCol1) = Format(sngP1Total(intCol1 - 3), "0.##")
                    End If
                Next intCol1

        End Select

        intP1Col = 0

        sngP1 = 0

        ' The scan for the largest total covers at least every outlet column, whatever the case
        ' branch set intCol2Max to.
        If intCol2Max < frmMain.flexRA.Cols.Count - 3 Then
            intCol2Max = frmMain.flexRA.Cols.Count - 3
        End If

        ' When the first block's kind is "Yt", formatted mode blanks the upward sum cell and the
        ' total cell of column 3, so that column shows no sums.
        If frmMain.flexRA(2, 1) = "Yt" Then
            If intMode = -1 Then
            Else
                intRow = 0
                intRow = frmMain.flexRA.FindRow("D", 1, 1, False, True, False)
                If intRow <> -1 Then
                    frmMain.flexRA.Item(intRow - 2, 3) = ""
                End If
                frmMain.flexRA.Item(frmMain.flexRA.Rows.Count - 1, 3) = ""
            End If
        End If

        '一番長いところを見つける
        For i = 0 To intCol2Max - 1
            ' The largest total and its index are kept. On a tie the earlier column wins, and
            ' index + 3 gives the grid column.
            If sngP1 < sngP1Total(i) Then
                sngP1 = sngP1Total(i)
                intP1Col = i
            End If
        Next

        ' In the up-only mode, the first run with no stored column stores the worst one. Later
        ' runs then recalculate only that column.
        If gintDuctCalc_UpSw = 1 And gintDuctCalc_ColPos = -1 Then
            gintDuctCalc_ColPos = intP1Col + 3
        End If

        If intMode = 1 Then
            frmMain.lblP1.Text = Format(sngP1, "0.00")
        End If

        ' lblQ1 shows whatever sngQ1 held last, and lblP1 shows the returned maximum with two
        ' decimals.
        frmMain.lblQ1.Text = Format(sngQ1, "0.00")
        frmMain.lblP1.Text = Format(sngP1, "0.00")

        On Error GoTo 0

        Exit Sub
ErrorHandler:
        ' When ErrMsg returns True, execution resumes after the failing statement. Otherwise error
        ' handling is reset and the procedure ends with the grid partly updated.
        If ErrMsg(Err.Number, "CalcDuct") Then
            On Error GoTo 0
            Resume Next
        End If
        On Error GoTo 0

    End Sub
End Module
