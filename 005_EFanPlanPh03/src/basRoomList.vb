' Builds the per-area floor summary in frmMain.flexAreaCalc from the room rows of
' frmMain.flexRoom. CalcFloor first runs CalcNeedQ on every room row, which writes a rate, a
' volume and an air quantity into flexRoom columns 15, 16 and 17. CalcFloor then reads columns 15
' and 17 back, so CalcNeedQ must run first. The aggregation is repeated for six passes; each
' result is copied into frmMain.flexAreaCalcArea and saved as an Excel file, then pass 1 is shown
' again and the area option buttons are enabled. fRound_Cap applies the rounding rules from
' tblMathMethod to the derived numbers.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Imports VB = Microsoft.VisualBasic


Module basRoomList

    ''' <summary>
    ''' Highest area number among the trailing top-level room rows that count, as worked out by the
    ''' backward scan in CalcFloor; it is reset to 0 when there are no rooms and PlanNo is 80.
    ''' </summary>
    Public gintMaxAreaNo As Short
    ''' <summary>
    ''' 1 when gintMaxAreaNo is above 1 and 0 otherwise. CalcFloor reads it to choose the
    ''' subtraction for pass 1 and to decide which area option buttons to enable.
    ''' </summary>
    Public gintMultiAreaSw As Short
    Public Area_Data(5) As AreaHantei

    ''' <summary>
    ''' Column indexes of flexAreaCalc: columns 1 to 9 hold one area each, and Area_Calc (10) holds
    ''' the total that CalcFloor sums into array index 10.
    ''' </summary>
    Public Enum flexAreaCalcCol
        ID = 0
        Area_1 = 1
        Area_2 = 2
        Area_3 = 3
        Area_4 = 4
        Area_tikai = 5
        Area_U2 = 6
        Area_U3 = 7
        Area_U4 = 8
        Area_NON = 9
        Area_Calc = 10
    End Enum

    Public Structure AreaHantei
        Dim NeedQ As Decimal
        Dim EffectQ As Decimal
        Dim Kekka_Kanki As Decimal
        Dim KankiCnt0 As Decimal
        Dim KankiCnt As Decimal
        Dim Kekka_Kaisu As Decimal
        Dim EffectQ0 As Decimal
        Dim EffectQ1 As Decimal
        Dim Kekka_InOut As Decimal
        Dim Capacity As Decimal
    End Structure

    ''' <summary>
    ''' Recalculates the whole summary, writing grid cells, Excel files and option-button states.
    ''' The local arrays are indexed by the area number read from flexRoom column 2. Indexes 1 to 9
    ''' are the areas and index 10 is the total, so that column must hold a number from 0 to 10.
    ''' </summary>
    Public Sub CalcFloor()
        Dim intArea As Short
        Dim decKentou(10) As Decimal
        Dim decTaisyou(10) As Decimal
        Dim decTaisyougai(10) As Decimal
        Dim decKobetu(10) As Decimal
        Dim decKyouyou(10) As Decimal
        Dim decKisaiAri(10) As Decimal
        Dim decKisaiNasi(10) As Decimal
        Dim decKiseki(10) As Decimal
        Dim decTaisyougaiCap(10) As Decimal
        Dim decKobetuCap(10) As Decimal
        Dim decKyouyouCap(10) As Decimal
        Dim decKisaiAriCap(10) As Decimal
        Dim decKisaiNasiCap(10) As Decimal
        Dim decCapSum(10) As Decimal
        Dim decAllVent(10) As Decimal
        Dim decNeed(10) As Decimal
        Dim decNeedQ(10) As Decimal
        Dim decEffectQ(10) As Decimal
        Dim decHeight(10) As Decimal
        Dim strKind As String = ""
        Dim wkValue As Decimal = 0
        Dim decKyouyouFlag(10) As Decimal
        Dim AreaCnt As Short = 0
        Dim intRow As Short = 0
        Dim intCol As Short = 0
        Dim intRoom As Short
        Dim intApply As Short
        Dim intFlag As Short
        Dim intSyousai As Short
        Dim intApplyKbn As Short
        Dim intArea2 As Short
        Dim intArea3 As Short
        Dim strTemp As String
        Dim strKind2 As String
        Dim strKind3 As String
        Dim strFile As String

        ' Only the header row is present, so there are no rooms. Columns 1 to 10 of every
        ' flexAreaCalc data row are zeroed and the method returns early, skipping the per-area
        ' copies, the Excel files and the option-button update.
        If frmMain.flexRoom.Rows.Count = 1 Then
            For intRow = 1 To frmMain.flexAreaCalc.Rows.Count - 1
                For intCol = 1 To 10
                    frmMain.flexAreaCalc.Item(intRow, intCol) = 0
                Next
            Next
            If L_W.PlanNo = 80 Then
                gintMaxAreaNo = 0
            End If
            Exit Sub
        End If

        ' This must come before the aggregation, which reads flexRoom columns 15 and 17 that
        ' CalcNeedQ writes.
        For intRoom = 1 To frmMain.flexRoom.Rows.Count - 1
            CalcNeedQ(intRoom)
        Next

        ' Six passes, one per AreaCnt. Pass n gathers rows whose Area equals n, so each pass
        ' rebuilds flexAreaCalc from scratch before it is copied to flexAreaCalcArea(n).
        For AreaCnt = 1 To 6
            ' Zero the area and capacity sums for indexes 0 to 10, so each pass starts from empty
            ' totals.
            For intRoom = 0 To 10
                decKentou(intRoom) = 0
                decTaisyou(intRoom) = 0
                decTaisyougai(intRoom) = 0
                decKobetu(intRoom) = 0
                decKyouyou(intRoom) = 0
                decKisaiAri(intRoom) = 0
                decKisaiNasi(intRoom) = 0
                decKiseki(intRoom) = 0
                decTaisyougaiCap(intRoom) = 0
                decKobetuCap(intRoom) = 0
                decKyouyouCap(intRoom) = 0
                decKisaiAriCap(intRoom) = 0
                decKisaiNasiCap(intRoom) = 0
                decCapSum(intRoom) = 0
                decAllVent(intRoom) = 0
                decNeed(intRoom) = 0
                decNeedQ(intRoom) = 0
                decEffectQ(intRoom) = 0
                decHeight(intRoom) = 0
            Next

            gintMaxAreaNo = 1
            intApply = 1
            ' The scan runs from the last row upward and looks only at rows with Syousai 0. It
            ' stops at the first such row whose Area is below the current maximum. A row counts
            ' unless its RoomArea is 0 and either its ApplyKbnCode is 3 or columns 11 and 12 are
            ' both False. Example: top-level areas 1, 2, 3, where the area-3 row has area 0 and
            ' code 3. That row is skipped, area 2 sets the maximum to 2, and area 1 (below 2) ends
            ' the scan.
            For intRow = frmMain.flexRoom.Rows.Count - 1 To 1 Step -1
                If CIntSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.Syousai)) = 0 Then
                    If CIntSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.Area)) < gintMaxAreaNo Then
                        Exit For
                    Else
                        intApply = 1
                        If CDecSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomArea)) = 0 Then
                            If CIntSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.ApplyKbnCode)) = 3 Then
                                intApply = 0
                            Else
                                If frmMain.flexRoom.Item(intRow, 11) = False And frmMain.flexRoom.Item(intRow, 12) = False Then intApply = 0
                            End If
                        End If
                        If intApply = 1 Then gintMaxAreaNo = CIntSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.Area))
                    End If
                End If
            Next intRow

            If gintMaxAreaNo > 1 Then
                gintMultiAreaSw = 1
            Else
                gintMultiAreaSw = 0
            End If

            intSyousai = 0
            intApplyKbn = 0
            For intRoom = 1 To frmMain.flexRoom.Rows.Count - 1
                ' And binds tighter than Or, so a row is taken when its Area equals AreaCnt, or on
                ' pass 1 when its ApplyKbnCode is 2, whatever its area.
                If AreaCnt = CIntSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.Area)) Or AreaCnt = 1 And CIntSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.ApplyKbnCode)) = 2 Then
                    intSyousai = CIntSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.Syousai))
                    intApplyKbn = CIntSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.ApplyKbnCode))
                    ' Rows with Syousai 0 set intArea. The detail rows after them (Syousai
                    ' non-zero) are charged to that same intArea, so the grid order of parent and
                    ' detail rows matters.
                    If intSyousai = 0 Then
                        strTemp = Trim(CStr(frmMain.flexRoom.Item(intRoom, 5)))
                        strKind = Trim(CStr(frmMain.flexRoom.Item(intRoom, 4)))
                        ' The 9 is overwritten at once. CShort raises a conversion error if column
                        ' 2 is not numeric.
                        intArea = 9
                        intArea = CShort(frmMain.flexRoom.Item(intRoom, 2))
                        Select Case strKind
                            Case "対象外"
                                decTaisyougai(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomArea))
                                decTaisyougaiCap(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomCapacity))
                            Case "個別"
                                decKobetu(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomArea))
                                decKobetuCap(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomCapacity))
                            ' Rows of these kinds are split by ApplyKbnCode: code 3 feeds the
                            ' decKentou side, codes 51 to 56 feed the decKisaiAri side, and any
                            ' other code adds nothing.
                            Case "共用1", "共用2", "共用3", "共用4", "共用5", "共用6", "共用", ""
                                Select Case intApplyKbn
                                    Case 3
                                        decKentou(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomArea))
                                        decKyouyouCap(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomCapacity))
                                        ' Each code-3 row overwrites decAllVent with its column 15
                                        ' rate, so the last such row in an area wins. Heights, by
                                        ' contrast, are summed.
                                        decAllVent(intArea) = CDec(frmMain.flexRoom.Item(intRoom, 15))
                                        decNeedQ(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.NeedQ))
                                        decHeight(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomHeight))
                                        decKyouyouFlag(intArea) = 1
                                    Case 51, 52, 53, 54, 55, 56 '居室
                                        decKisaiAri(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomArea))
                                        decKisaiAriCap(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomCapacity))
                                        ' Column 17 is the quantity CalcNeedQ stored for this
                                        ' room. It is rounded with rule 1 before it is added, so
                                        ' decEffectQ is a sum of rounded values.
                                        wkValue = CDec(frmMain.flexRoom.Item(intRoom, 17))
                                        wkValue = fRound_Cap(1, wkValue)
                                        decEffectQ(intArea) += wkValue
                                End Select
                        End Select
                    Else
                        strTemp = Trim(CStr(frmMain.flexRoom.Item(intRoom, 5)))
                        strKind3 = Trim(CStr(frmMain.flexRoom.Item(intRoom, 4)))
                        intArea3 = 9
                        intArea3 = CShort(frmMain.flexRoom.Item(intRoom, 2))
                        ' A detail row of kind 対象外 adds to the parent's decTaisyougai only when
                        ' the detail row's own ApplyKbnCode is not 3 and its area matches the
                        ' parent row's area.
                        If Not (intApplyKbn = 3) And intArea = intArea3 Then
                            Select Case strKind3
                                Case "対象外"
                                    decTaisyougai(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomArea))
                                    decTaisyougaiCap(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomCapacity))
                            End Select
                        End If
                    End If
                End If
            Next intRoom

            ' Derived figures for areas 1 to 9. decKisaiNasi is the part of decKentou left after
            ' the known parts. Example: Kentou 100, Taisyougai 10, Kobetu 20, KisaiAri 30 gives
            ' 40. On pass 1 with several areas, Kobetu is not subtracted, giving 60.
            For intRoom = 1 To 9
                If decKentou(intRoom) > 0 Then
                    If AreaCnt = 1 And gintMultiAreaSw = 1 Then
                        decKisaiNasi(intRoom) = decKentou(intRoom) - (decTaisyougai(intRoom) + decKisaiAri(intRoom))
                    Else
                        decKisaiNasi(intRoom) = decKentou(intRoom) - (decTaisyougai(intRoom) + decKobetu(intRoom) + decKisaiAri(intRoom))
                    End If

                    ' The decKisaiNasi area times the summed height gives a capacity, rounded with
                    ' rule 0. For example, 40 × 2.5 = 100.
                    decKisaiNasiCap(intRoom) = decKisaiNasi(intRoom) * decHeight(intRoom)

                    decKisaiNasiCap(intRoom) = fRound_Cap(0, decKisaiNasiCap(intRoom))
                Else
                    decKisaiNasi(intRoom) = 0
                    decKisaiNasiCap(intRoom) = 0
                End If
                decKyouyou(intRoom) = decKisaiAri(intRoom) + decKisaiNasi(intRoom)
                decCapSum(intRoom) = decKisaiAriCap(intRoom) + decKisaiNasiCap(intRoom)
                decTaisyou(intRoom) = decKobetu(intRoom) + decKyouyou(intRoom)
                decKiseki(intRoom) = decKobetuCap(intRoom) + decCapSum(intRoom)
                ' When no code-3 row gave decKentou, it becomes the sum of its parts, so row 1 is
                ' still filled.
                If decKentou(intRoom) = 0 Then decKentou(intRoom) = decTaisyougai(intRoom) + decKobetu(intRoom) + decKyouyou(intRoom)
                ' Example: KisaiNasiCap 100, AllVent 0.5 and EffectQ 20 give 70, which is then
                ' rounded with rule 1. Without any NeedQ only EffectQ is used.
                If decNeedQ(intRoom) > 0 Then
                    decNeed(intRoom) = decKisaiNasiCap(intRoom) * decAllVent(intRoom) + decEffectQ(intRoom)
                Else
                    decNeed(intRoom) = decEffectQ(intRoom)
                End If
                ' Row numbers written here match flexAreaCalcRow, and the column is the area
                ' number.
                frmMain.flexAreaCalc.Item(1, intRoom) = decKentou(intRoom)
                frmMain.flexAreaCalc.Item(7, intRoom) = decTaisyou(intRoom)
                frmMain.flexAreaCalc.Item(2, intRoom) = decTaisyougai(intRoom)
                frmMain.flexAreaCalc.Item(3, intRoom) = decKobetu(intRoom)
                frmMain.flexAreaCalc.Item(4, intRoom) = decKyouyou(intRoom)
                frmMain.flexAreaCalc.Item(5, intRoom) = decKisaiAri(intRoom)
                frmMain.flexAreaCalc.Item(6, intRoom) = decKisaiNasi(intRoom)
                frmMain.flexAreaCalc.Item(8, intRoom) = decKiseki(intRoom)
                frmMain.flexAreaCalc.Item(9, intRoom) = decAllVent(intRoom)
                frmMain.flexAreaCalc.Item(10, intRoom) = decNeed(intRoom)
                ' Row 10 is rewritten with the rounded value, and decNeed keeps it too, so the
                ' total below adds rounded per-area figures.
                wkValue = decNeed(intRoom)
                wkValue = fRound_Cap(1, wkValue)
                frmMain.flexAreaCalc.Item(10, intRoom) = wkValue
                decNeed(intRoom) = wkValue

                ' Index 10 collects the totals for column 10. decAllVent has no total.
                decKentou(10) += decKentou(intRoom)
                decTaisyou(10) += decTaisyou(intRoom)
                decTaisyougai(10) += decTaisyougai(intRoom)
                decKobetu(10) += decKobetu(intRoom)
                decKyouyou(10) += decKyouyou(intRoom)
                decKisaiAri(10) += decKisaiAri(intRoom)
                decKisaiNasi(10) += decKisaiNasi(intRoom)
                decKiseki(10) += decKiseki(intRoom)
                decNeed(10) += decNeed(intRoom)
                decCapSum(10) += decCapSum(intRoom)
            Next

            frmMain.flexAreaCalc.Item(1, 10) = decKentou(10)
            frmMain.flexAreaCalc.Item(7, 10) = decTaisyou(10)
            frmMain.flexAreaCalc.Item(2, 10) = decTaisyougai(10)
            frmMain.flexAreaCalc.Item(3, 10) = decKobetu(10)
            frmMain.flexAreaCalc.Item(4, 10) = decKyouyou(10)
            frmMain.flexAreaCalc.Item(5, 10) = decKisaiAri(10)
            frmMain.flexAreaCalc.Item(6, 10) = decKisaiNasi(10)
            frmMain.flexAreaCalc.Item(8, 10) = decKiseki(10)
            frmMain.flexAreaCalc.Item(10, 10) = decNeed(10)

            ' The total is rounded again after the rounded per-area values are summed.
            wkValue = decNeed(10)
            wkValue = fRound_Cap(1, wkValue)
            frmMain.flexAreaCalc.Item(10, 10) = wkValue

            ' Second walk over the same rows. A detail row of kind 対象外 with ApplyKbnCode 3 whose
            ' parent area had a code-3 row adds its RoomArea to row 1, both in the parent's column
            ' and in the total column. This is added directly to the grid cells, after the totals
            ' above were written.
            strKind2 = ""
            For intRoom = 1 To frmMain.flexRoom.Rows.Count - 1
                If AreaCnt = CIntSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.Area)) Or AreaCnt = 1 And CIntSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.ApplyKbnCode)) = 2 Then
                    intSyousai = CIntSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.Syousai))
                    intApplyKbn = CIntSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.ApplyKbnCode))
                    If intSyousai = 0 Then
                        strKind = Trim(CStr(frmMain.flexRoom.Item(intRoom, 4)))
                        intArea = CShort(frmMain.flexRoom.Item(intRoom, 2))
                    Else
                        strKind2 = Trim(CStr(frmMain.flexRoom.Item(intRoom, 4)))
                        intArea2 = CShort(frmMain.flexRoom.Item(intRoom, 2))
                        Select Case strKind2
                            Case "対象外"
                                If decKyouyouFlag(intArea) = 1 Then
                                    If intApplyKbn = 3 Then
                                        frmMain.flexAreaCalc.Item(flexAreaCalcRow.Area_Kentou, intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomArea))
                                        frmMain.flexAreaCalc.Item(flexAreaCalcRow.Area_Kentou, flexAreaCalcCol.Area_Calc) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomArea))
                                    End If
                                Else
                                End If
                        End Select
                    End If
                End If
            Next intRoom

            ' Row 1 is read back across every column, including the totals, and rewritten with
            ' rule 2 rounding. This covers the amounts added in the second walk.
            For intRoom = 1 To (frmMain.flexAreaCalc.Cols.Count - 1)
                decKentou(intRoom) = CDecSafty(frmMain.flexAreaCalc.Item(flexAreaCalcRow.Area_Kentou, intRoom))
                frmMain.flexAreaCalc.Item(1, intRoom) = fRound_Cap(2, decKentou(intRoom))
            Next

            If L_W.PlanNo = 80 Then
            Else
                ' 「全体」の場合、「-」を表示
                For intRoom = 1 To 9
                    frmMain.flexAreaCalc.Item(11, intRoom) = "    -  "
                Next

                ' The per-area cells of row 11 get a dash, and the total cell of row 11 gets the
                ' user data stored at flexSelect cell (2, 17). With PlanNo 80, row 11 is left as
                ' it was.
                frmMain.flexAreaCalc.Item(11, 10) = frmMain.flexSelect.GetUserData(2, 17)
            End If

            For intRow = 0 To (frmMain.flexAreaCalc.Rows.Count - 1)
                For intCol = 0 To (frmMain.flexAreaCalc.Cols.Count - 1)
                    ' The whole grid, fixed row and column included, is copied into the pass's own
                    ' grid. flexAreaCalcArea must therefore have elements 1 to 6 with at least as
                    ' many rows and columns.
                    frmMain.flexAreaCalcArea(AreaCnt).Item(intRow, intCol) = frmMain.flexAreaCalc.Item(intRow, intCol)
                Next
            Next

            ' One Excel file per pass in the work folder. Any old copy is deleted first. Save
            ' errors are ignored under On Error Resume Next, and normal error handling is restored
            ' right after.
            strFile = gIni.strWorkFolder & "\flexArea_" & CStr(AreaCnt) & ".xls"
            If System.IO.File.Exists(strFile) Then
                System.IO.File.Delete(strFile)
            End If
            On Error Resume Next
            frmMain.flexAreaCalcArea(AreaCnt).SaveExcel(strFile, "AreaCalc", FileFlags.IncludeFixedCells Or FileFlags.VisibleOnly)
            On Error GoTo 0
        Next AreaCnt

        ' After the loop, flexAreaCalc holds pass 6, so pass 1 is copied back for display.
        AreaCnt = 1
        For intRow = 0 To frmMain.flexAreaCalc.Rows.Count - 1
            For intCol = 0 To frmMain.flexAreaCalc.Cols.Count - 1
                frmMain.flexAreaCalc.Item(intRow, intCol) = frmMain.flexAreaCalcArea(AreaCnt).Item(intRow, intCol)
            Next
        Next

        ' Row 3 takes the header row's height, and rows 3, 10 and 11 get fixed captions.
        frmMain.flexAreaCalc.Rows(3).HeightDisplay = frmMain.flexAreaCalc.Rows(0).HeightDisplay
        frmMain.flexAreaCalc.Rows(3).Caption = "　（内、個別部分）"

        frmMain.flexAreaCalc.Rows(10).Caption = "必要有効換気量(共用1)"
        frmMain.flexAreaCalc.Rows(11).Caption = "設計換気量(共用1)"

        ' Same backward scan and same rule as inside the loop, here used to set the final
        ' gintMaxAreaNo and gintMultiAreaSw for the option buttons.
        gintMaxAreaNo = 1
        intFlag = 1
        For intRow = frmMain.flexRoom.Rows.Count - 1 To 1 Step -1
            If CIntSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.Syousai)) = 0 Then
                If CIntSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.Area)) < gintMaxAreaNo Then
                    Exit For
                Else
                    intFlag = 1

                    If CDecSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomArea)) = 0 Then
                        If CIntSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.ApplyKbnCode)) = 3 Then
                            intFlag = 0
                        Else
                            If frmMain.flexRoom.Item(intRow, 11) = False And frmMain.flexRoom.Item(intRow, 12) = False Then intFlag = 0
                        End If
                    End If
                    If intFlag = 1 Then gintMaxAreaNo = CIntSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.Area))

                End If
            End If
        Next intRow

        If gintMaxAreaNo > 1 Then
            gintMultiAreaSw = 1
        Else
            gintMultiAreaSw = 0
        End If

        ' Buttons 2 to 6 are disabled first, then 2 to gintMaxAreaNo are re-enabled when several
        ' areas exist. Example: a maximum of 3 enables buttons 2 and 3 and leaves 4 to 6 off.
        For intRoom = 2 To 6
            frmMain.optApplyKbn(intRoom).Enabled = False
        Next

        If gintMultiAreaSw = 1 Then

            For intRoom = 2 To gintMaxAreaNo
                frmMain.optApplyKbn(intRoom).Enabled = True
            Next intRoom

        End If

        ' The display is refreshed only after the grid and buttons are final.
        frmMain.DispChg_AreaCalc()

    End Sub

    ''' <summary>
    ''' Fills flexRoom columns 15, 16 and 17 for one row. Column 15 is a rate, column 16 is RoomArea
    ''' × RoomHeight rounded with rule 0, and column 17 is that volume × Venti_After rounded with
    ''' rule 1. CalcFloor reads columns 15 and 17.
    ''' </summary>
    Public Sub CalcNeedQ(ByVal intRow As Short)
        Dim result As Decimal
        Dim intArea_Temp As Short
        Dim A1 As Decimal
        Dim str As Decimal
        Dim A2, A3 As Decimal
        Dim check As Boolean
        intArea_Temp = 0
        check = frmMain.optVentChk_1.Checked
        If check = True Then intArea_Temp = 1

        ' Column 14 is read with CDec, so non-numeric text there raises a conversion error rather
        ' than giving 0.
        A3 = CDec(frmMain.flexRoom.Item(intRow, 14))

        check = (intArea_Temp = 1)
        ' With optVentChk_1 checked, column 14 must be exactly 0.3, 0.5 or 0.7. The rate is then
        ' picked from that row of steps by the column 10 value. Example: 0.5 with column 10 at 4.2
        ' passes the 2.9 and 3.9 limits, falls under 5.8, and gives 0.3. Any other column 14 value
        ' leaves the rate at its default of 0.
        If check Then
            A2 = CDec(frmMain.flexRoom.Item(intRow, 10))
            Select Case A3
                Case 0.3D
                    If A2 < 3.5 Then
                        str = 0.3
                    ElseIf A2 < 6.9 Then
                        str = 0.2
                    ElseIf A2 < 13.8 Then
                        str = 0.1
                    Else
                        str = 0.05
                    End If
                Case 0.5D
                    If A2 < 2.9 Then
                        str = 0.5
                    ElseIf A2 < 3.9 Then
                        str = 0.4
                    ElseIf A2 < 5.8 Then
                        str = 0.3
                    ElseIf A2 < 11.5 Then
                        str = 0.2
                    Else
                        str = 0.1
                    End If
                Case 0.7D
                    If A2 < 2.7 Then
                        str = 0.7
                    ElseIf A2 < 3.3 Then
                        str = 0.6
                    ElseIf A2 < 4.1 Then
                        str = 0.5
                    ElseIf A2 < 5.4 Then
                        str = 0.4
                    ElseIf A2 < 8.1 Then
                        str = 0.3
                    ElseIf A2 < 16.1 Then
                        str = 0.2
                    Else
                        str = 0.1
                    End If
            End Select
        Else
            ' Unchecked, the column 14 value is used directly as the rate.
            str = A3
        End If

        frmMain.flexRoom.Item(intRow, 15) = str
        A2 = CDecSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomArea))

        '天井高さ
        A3 = CDecSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomHeight))

        ' Example: area 20 and height 2.4 give 48 (before rule 0 rounding). With Venti_After 0.5,
        ' column 17 becomes 24 (before rule 1 rounding).
        A1 = A2 * A3
        A1 = fRound_Cap(0, A1)

        frmMain.flexRoom.Item(intRow, 16) = A1

        A3 = CDecSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.Venti_After))

        result = A1 * A3
        result = fRound_Cap(1, result)

        frmMain.flexRoom.Item(intRow, 17) = result

    End Sub

    ''' <summary>
    ''' Rounds MyVal with the rule stored at tblMathMethod(intID). PositionS minus 1 is passed as
    ''' the position, clamped at 0. Method 1 to 4 maps to selector 9, 0, 2 or 1 for fRound, and any
    ''' other Method falls back to selector 0. Example: PositionS 2 passes position 1, and PositionS
    ''' 0 passes 0. CalcNeedQ and CalcFloor use ids 0, 1 and 2.
    ''' </summary>
    Public Function fRound_Cap(ByVal intID As Short, ByVal MyVal As Decimal) As Decimal
        Dim mySel As Short
        Dim Position As Short

        mySel = 0
        Position = 0

        Position = tblMathMethod(intID).PositionS - 1
        If Position < 0 Then Position = 0

        Select Case tblMathMethod(intID).Method
            Case 1 '実数
                mySel = 9
            Case 2 '四捨五入
                mySel = 0
            Case 3 '切捨
                mySel = 2
            Case 4 '切上
                mySel = 1
        End Select

        fRound_Cap = fRound(MyVal, Position, mySel)

    End Function

    ''' <summary>
    ''' Row indexes of flexAreaCalc. Floor (0) is the header row and Area_Kentou to EffectQ are rows
    ''' 1 to 11, the same numbers CalcFloor writes as literals.
    ''' </summary>
    Public Enum flexAreaCalcRow
        Floor = 0
        Area_Kentou
        Area_Taisyougai
        Area_Kobetu
        Area_Kyouyou
        Area_Kisai_Ari
        Area_Kisai_Nasi
        Area_Taisyou
        Area_Kiseki
        Area_AllVent
        Area_Need
        EffectQ
    End Enum
End Module
