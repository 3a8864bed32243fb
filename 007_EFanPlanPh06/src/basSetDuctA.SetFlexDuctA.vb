' Builds the flexDuctA grid of ventilated volumes and air quantities from tblRoom, one pass for
' each area number and floor. For each area number it walks floors 1 to 9 and reads that floor's
' rooms in SeqNumber order. It uses the per-area figures in flexAreaCalcArea to decide whether a
' room gets its own row, is skipped, or instead feeds one summary row for the floor. Data rows
' start at row 3, the grid grows one row ahead of writing, and it is trimmed to fit at the end.
' CalcNeedQforflexDuctA then finishes each row, and intSw decides whether per-floor area and Q
' totals are also summed.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic
Partial Module basSetDuctA
    ''' <summary>
    ''' intSw 0 or 3 ends the work after CalcNeedQforflexDuctA, and any other value also runs the
    ''' per-floor summing loop. The grid is reset to 4 rows, so data rows left by an earlier call
    ''' are discarded.
    ''' </summary>
    Public Sub SetFlexDuctA(ByRef intSw As Short)

        ' Only slots 0 to 8 are filled, one per floor, and slot 9 stays unset.
        Dim strFloor(9) As String
        Dim sngTotalArea As Decimal
        Dim sngQ As Decimal
        Dim sngFukuin As Decimal
        ' Per-floor totals indexed like strFloor, with index 9 collecting rows whose floor name
        ' matches no floor.
        Dim sngRoomArea_sum(9), sngnumFixedArea_sum(9) As Decimal
        Dim intFcount As Short
        Dim introw, intFloor, i As Short
        Dim intBuzaiRow As Short
        Dim intFloorNo As Short
        Dim intFloorIdx As Short

        Dim intAreaNoFlg As Short
        Dim sngFukuin_Sonota As Decimal
        Dim intRoomid As Short
        ' Holds up to 301 values gathered from flexBuzai column 14, cleared to 0 below before
        ' filling.
        Dim sKijyunA(300) As Integer
        Dim intKijyunACount As Short
        Dim intGetGuRm As Short
        Dim sngRoomHeight As Decimal
        Dim sngFloorHeight As Decimal
        Dim sngTaisyouArea As Decimal
        Dim intAreaCalcRow As Short
        Dim intSethani As Short
        Dim strBuf As String
        '==============================================================================
        '　処理概要：フレックスグリッドを設定する
        '　　　引数：intSw     1..質問有,    0..質問無
        '==============================================================================
        On Error GoTo SetFlexDuctA_Err

        'フロア名称設定
        strFloor(0) = L_W.Floor_1
        strFloor(1) = L_W.Floor_2
        strFloor(2) = L_W.Floor_3
        strFloor(3) = L_W.Floor_4
        strFloor(4) = L_W.Floor_5
        strFloor(5) = L_W.Floor_6
        strFloor(6) = L_W.Floor_7
        strFloor(7) = L_W.Floor_8
        strFloor(8) = L_W.Floor_9

        For i = 0 To 300
            sKijyunA(i) = 0
        Next i

        'フロア内在室
        intKijyunACount = 0
        ' For each flexSystem2 row whose column 10 equals 1, finds the first flexBuzai row whose
        ' column 2 matches column 9 and stores its column 14. Rows with no match add nothing, so
        ' entries stay packed from index 0.
        For intFloor = 1 To frmMain.flexSystem2.Rows.Count - 1
            If frmMain.flexSystem2(intFloor, 10) = 1 Then
                For intBuzaiRow = 1 To frmMain.flexBuzai.Rows.Count - 1
                    '空間名簿から該当する居室IDを検索してセット
                    If frmMain.flexBuzai(intBuzaiRow, 2) = frmMain.flexSystem2(intFloor, 9) Then
                        sKijyunA(intKijyunACount) = frmMain.flexBuzai(intBuzaiRow, 14)
                        intKijyunACount = intKijyunACount + 1
                        Exit For
                    End If
                Next intBuzaiRow
            End If
        Next intFloor

        intFcount = 0
        sngTotalArea = 0
        sngQ = 0
        intGetGuRm = 0
        intSethani = 0
        intRoomid = 0
        sngRoomHeight = 0
        intAreaCalcRow = 0
        ' Data rows start at row 3, and setting Rows.Count to 4 leaves exactly one empty data row
        ' ready for the first write.
        introw = 3
        frmMain.flexDuctA.Rows.Count = 4

        ' Loops over area numbers. Inside it intGetGuRm runs 0 to 8, addressing FloorID 1 to 9 and
        ' column intGetGuRm + 1 of that area's flexAreaCalcArea grid.
        For intAreaCalcRow = 1 To gintMaxAreaNo
            '室内在室
            intGetGuRm = 0
            Do
                ' The per-floor state is cleared before each query, so the summary row reflects
                ' only rooms of this floor.
                intFcount = 0
                sngTotalArea = 0
                sngQ = 0
                intSethani = 0
                intRoomid = 0
                sngRoomHeight = 0
                gcmd.CommandText = "select * from tblRoom " & _
                                   " WHERE FloorID=" & intGetGuRm + 1 & _
                                   " order by SeqNumber"
                gdbRD = gcmd.ExecuteReader
                '２．対象の空間が該当室に含まれるか否かを検索
                Do Until gdbRD.Read() = False

                    ' And binds tighter than Or, so a room matches when its AreaNo equals the
                    ' current area number, or when its AreaNo is 0 and the current area is 1.
                    ' AreaNo 0 rooms are thus handled together with area 1.
                    If intAreaCalcRow = CIntSafty(gdbRD("AreaNo").ToString) Or intAreaCalcRow = 1 _
                     And CIntSafty(gdbRD("AreaNo").ToString) = 0 Then
                        '対象外室は除外
                        '各種外気量を満足する各室の面積より大きい換気対象を計算
                        intAreaNoFlg = 0
                        If gdbRD("ApplyKbn") = 2 Then
                            intAreaNoFlg = 1
                        ElseIf gdbRD("ApplyKbn") = 1 Then
                            intAreaNoFlg = 1
                        ElseIf gdbRD("RoomArea") = 0 Then
                            '床面積が0の場合は対象外
                            intAreaNoFlg = 1
                        ElseIf gdbRD("ApplyKbn") = 3 Then
                            ' An ApplyKbn 3 room goes to the summary row when Kisai_Ari is above
                            ' 0. It also does so when Kisai_Ari is 0, Kobetu is above 0, and
                            ' Kobetu plus Kisai_Nasi equals Kentou, or else Taisyou. Example:
                            ' Kisai_Ari 0, Kobetu 30, Kisai_Nasi 70 and Kentou 100 give 100 = 100,
                            ' so the flag is 2.
                            If CDecSafty(frmMain.flexAreaCalcArea(intAreaCalcRow)(flexAreaCalcRow.Area_Kisai_Ari, intGetGuRm + 1)) > 0 Then
                                intAreaNoFlg = 2 '"1"二変えてください。"2"汚染室判定、出力
                                ' Each flagged room overwrites these values, so the summary row
                                ' uses the Ventilation, RoomHeight and RoomID of the last flagged
                                ' room in SeqNumber order.
                                sngQ = gdbRD("Ventilation")
                                sngRoomHeight = gdbRD("RoomHeight")
                                intRoomid = gdbRD("RoomID")
                                intSethani = 1

                            Else

                                If CDecSafty(frmMain.flexAreaCalcArea(intAreaCalcRow)(flexAreaCalcRow.Area_Kisai_Ari, intGetGuRm + 1)) = 0 _
                                And CDecSafty(frmMain.flexAreaCalcArea(intAreaCalcRow)(flexAreaCalcRow.Area_Kobetu, intGetGuRm + 1)) > 0 _
                                And CDecSafty(frmMain.flexAreaCalcArea(intAreaCalcRow)(flexAreaCalcRow.Area_Kobetu, intGetGuRm + 1)) + CDecSafty(frmMain.flexAreaCalcArea(intAreaCalcRow)(flexAreaCalcRow.Area_Kisai_Nasi, intGetGuRm + 1)) = CDecSafty(frmMain.flexAreaCalcArea(intAreaCalcRow)(flexAreaCalcRow.Area_Kentou, intGetGuRm + 1)) Then
                                    intAreaNoFlg = 2 '"1"二変えてください。"2"汚染室判定、出力
                                    sngQ = gdbRD("Ventilation")
                                    sngRoomHeight = gdbRD("RoomHeight")
                                    intRoomid = gdbRD("RoomID")
                                    intSethani = 1

                                ElseIf CDecSafty(frmMain.flexAreaCalcArea(intAreaCalcRow)(flexAreaCalcRow.Area_Kisai_Ari, intGetGuRm + 1)) = 0 _
                                    And CDecSafty(frmMain.flexAreaCalcArea(intAreaCalcRow)(flexAreaCalcRow.Area_Kobetu, intGetGuRm + 1)) > 0 _
                                    And CDecSafty(frmMain.flexAreaCalcArea(intAreaCalcRow)(flexAreaCalcRow.Area_Kobetu, intGetGuRm + 1)) + CDecSafty(frmMain.flexAreaCalcArea(intAreaCalcRow)(flexAreaCalcRow.Area_Kisai_Nasi, intGetGuRm + 1)) = CDecSafty(frmMain.flexAreaCalcArea(intAreaCalcRow)(flexAreaCalcRow.Area_Taisyou, intGetGuRm + 1)) Then
                                    intAreaNoFlg = 2 '"1"二変えてください。"2"汚染室判定、出力
                                    sngQ = gdbRD("Ventilation")
                                    sngRoomHeight = gdbRD("RoomHeight")
                                    intRoomid = gdbRD("RoomID")
                                    intSethani = 1
                                Else
                                    ' No test matched, so this ApplyKbn 3 room is written below as
                                    ' the whole-target row.
                                    intAreaNoFlg = 0
                                End If

                            End If
                        End If

                        ' Debug.Print output appears only in builds with DEBUG defined and does
                        ' not change the grid.
                        If intGetGuRm = 1 Then
                            Debug.Print("Area_Kentou=" & CDecSafty(frmMain.flexAreaCalcArea(intAreaCalcRow)(flexAreaCalcRow.Area_Kentou, intGetGuRm + 1)))
                            Debug.Print("Area_Taisyougai=" & CDecSafty(frmMain.flexAreaCalcArea(intAreaCalcRow)(flexAreaCalcRow.Area_Taisyougai, intGetGuRm + 1)))
                            Debug.Print("Area_Kobetu=" & CDecSafty(frmMain.flexAreaCalcArea(intAreaCalcRow)(flexAreaCalcRow.Area_Kobetu, intGetGuRm + 1)))
                            Debug.Print("Area_Kyouyou=" & CDecSafty(frmMain.flexAreaCalcArea(intAreaCalcRow)(flexAreaCalcRow.Area_Kyouyou, intGetGuRm + 1)))
                            Debug.Print("Area_Kisai_Ari=" & CDecSafty(frmMain.flexAreaCalcArea(intAreaCalcRow)(flexAreaCalcRow.Area_Kisai_Ari, intGetGuRm + 1)))
                            Debug.Print("Area_Kisai_Nasi=" & CDecSafty(frmMain.flexAreaCalcArea(intAreaCalcRow)(flexAreaCalcRow.Area_Kisai_Nasi, intGetGuRm + 1)))
                            Debug.Print("Area_Taisyou=" & CDecSafty(frmMain.flexAreaCalcArea(intAreaCalcRow)(flexAreaCalcRow.Area_Taisyou, intGetGuRm + 1)))
                        End If

                        '各室内未注意・対象外・詳細未指示・競合室、床面積が該当しない場合を除外
                        If intAreaNoFlg = 0 Then
                            frmMain.flexDuctA(introw, 0) = gdbRD("FloorNew").ToString

                            If gdbRD("ApplyKbn") = 3 Then
                                frmMain.flexDuctA(introw, 1) = "換気対象(全体)"
                            Else
                                frmMain.flexDuctA(introw, 1) = gdbRD("RoomName")
                            End If
                            ' A whole-target row takes Kisai_Nasi from the area grid as its area
                            ' when that value is positive, and otherwise the room's RoomArea.
                            If gdbRD("ApplyKbn") = 3 Then

                                If CDecSafty(frmMain.flexAreaCalcArea(intAreaCalcRow)(flexAreaCalcRow.Area_Kisai_Nasi, intGetGuRm + 1)) > 0 Then
                                    frmMain.flexDuctA(introw, 2) = CDecSafty(frmMain.flexAreaCalcArea(intAreaCalcRow)(flexAreaCalcRow.Area_Kisai_Nasi, intGetGuRm + 1))
                                Else
                                    frmMain.flexDuctA(introw, 2) = gdbRD("RoomArea")
                                End If

                            Else

                                frmMain.flexDuctA(introw, 2) = gdbRD("RoomArea")

                            End If
                            frmMain.flexDuctA(introw, 3) = gdbRD("RoomHeight")
                            ' The volume is area times height, read back from the grid through the
                            ' DuctAIndex columns and passed through fRound_Cap with 0. For
                            ' example, 20 × 2.5 gives 50 before rounding.
                            sngFukuin = CDecSafty(frmMain.flexDuctA.Item(introw, DuctAIndex.mcintDuctA_Area)) * CDecSafty(frmMain.flexDuctA.Item(introw, DuctAIndex.mcintDuctA_Height))
                            sngFukuin = fRound_Cap(0, sngFukuin)

                            frmMain.flexDuctA(introw, 4) = sngFukuin
                            sngTotalArea = sngTotalArea + sngFukuin
                            sngTaisyouArea = 0

                            sngTaisyouArea = CDecSafty(frmMain.flexDuctA.Item(introw, DuctAIndex.mcintDuctA_Area)) * CDecSafty(frmMain.flexDuctA.Item(introw, DuctAIndex.mcintDuctA_Height))
                            sngFukuin = fRound_Cap(0, sngTaisyouArea)
                            frmMain.flexDuctA(introw, 4) = sngFukuin
                            sngTotalArea = sngTotalArea + sngFukuin
                            frmMain.flexDuctA(introw, 5) = CsngMar2(gdbRD("Ventilation"))
                            frmMain.flexDuctA(introw, 9) = CIntSafty(gdbRD("AreaNo").ToString)

                            ' Column 6 is column 4 times Ventilation, passed through fRound_Cap
                            ' with 1. Column 7 is that value rounded again by fRound. With a
                            ' volume of 50 and Ventilation 0.5, the product is 25.
                            sngFukuin = frmMain.flexDuctA(introw, 4) * gdbRD("Ventilation")
                            sngFukuin = fRound_Cap(1, sngFukuin)
                            frmMain.flexDuctA(introw, 6) = sngFukuin
                            sngFukuin = fRound(sngFukuin, 0, 1, 0.01) '四捨五入
                            frmMain.flexDuctA(introw, 7) = sngFukuin
                            frmMain.flexDuctA(introw, 8) = "        -" '全部同じやから！！！！
                            frmMain.flexDuctA(introw, 10) = gdbRD("RoomID")
                            intFcount = 1

                            introw = introw + 1
                        End If

                        ' Keeps one spare row beyond introw so the next write lands in an existing
                        ' row. This runs for every matching room, whether it was written or not.
                        If Not frmMain.flexDuctA.Rows.Count > introw Then
                            frmMain.flexDuctA.Rows.Count = introw + 1
                        End If
                    End If
                Loop
                'データアダプタclose
                gdbRD.Close()

                '２－２．　２で該当の換気対象が有る場合
                If intSethani = 1 Then
                    ' The summary row takes its floor name from strFloor by floor index rather
                    ' than from the room record, and its area from Kisai_Nasi of the area grid.
                    frmMain.flexDuctA(introw, 0) = strFloor(intGetGuRm)
                    frmMain.flexDuctA(introw, 1) = "換気対象(その他)"

                    sngFukuin_Sonota = CDecSafty(frmMain.flexAreaCalcArea(intAreaCalcRow)(flexAreaCalcRow.Area_Kisai_Nasi, intGetGuRm + 1))

                    frmMain.flexDuctA(introw, 2) = sngFukuin_Sonota

                    sngFloorHeight = sngRoomHeight

                    frmMain.flexDuctA(introw, 3) = sngFloorHeight

                    sngFukuin = sngFukuin_Sonota * sngFloorHeight '面積按分×階高
                    sngFukuin = fRound_Cap(0, sngFukuin)
                    frmMain.flexDuctA(introw, 4) = sngFukuin

                    ' sngQ is Decimal, so comparing it with Nothing compares it with 0. Column 5
                    ' is left unchanged when the flagged room's Ventilation is 0.
                    If sngQ <> Nothing Then
                        frmMain.flexDuctA(introw, 5) = Format(sngQ, "0.00")
                    End If


                    ' Unlike room rows, column 9 holds the current area number, so a summary built
                    ' under area 1 shows 1 even if its rooms carry AreaNo 0.
                    frmMain.flexDuctA(introw, 9) = intAreaCalcRow
                    sngFukuin = frmMain.flexDuctA(introw, 4) * sngQ
                    sngFukuin = fRound_Cap(1, sngFukuin)
                    frmMain.flexDuctA(introw, 6) = sngFukuin
                    sngFukuin = fRound(sngFukuin, 0, 1, 0.01)
                    frmMain.flexDuctA(introw, 7) = sngFukuin
                    frmMain.flexDuctA(introw, 8) = "        -"
                    frmMain.flexDuctA(introw, 10) = intRoomid

                    introw = introw + 1
                    If Not frmMain.flexDuctA.Rows.Count > introw Then
                        frmMain.flexDuctA.Rows.Count = introw + 1
                    End If
                End If
                intGetGuRm = intGetGuRm + 1
            Loop While intGetGuRm <= 8
        Next intAreaCalcRow

        ' Drops the spare trailing row so that only written data rows remain from row 3 on.
        frmMain.flexDuctA.Rows.Count = introw

        '空調換算集計の以下の項目を設定
        '・対象外風量    合計
        '・ダクト使用㎡当りのＱ値 合計
        For introw = 3 To frmMain.flexDuctA.Rows.Count - 1
            ' Called once for each data row, after every row has been written.
            Call CalcNeedQforflexDuctA(introw)
        Next introw

        ' Values 0 and 3 stop here, and the per-floor totals below run only for other values.
        If intSw = 0 Or intSw = 3 Then
            Exit Sub
        End If

        For i = 0 To 9
            sngnumFixedArea_sum(i) = 0
        Next i

        For introw = 3 To frmMain.flexDuctA.Rows.Count - 1
            ' A row whose floor name matches none of the strFloor entries is summed under index 9.
            intFloorIdx = 9

            For intFloorNo = 0 To 8
                ' Matching uses the text in column 0. For room rows that text comes from FloorNew,
                ' and for summary rows it comes from strFloor.
                If frmMain.flexDuctA(introw, 0) = strFloor(intFloorNo) Then
                    intFloorIdx = intFloorNo
                    Exit For
                End If
            Next

            ' sngRoomArea_sum is not cleared by a loop, but as a local array it starts at zero on
            ' each call.
            sngRoomArea_sum(intFloorIdx) = sngRoomArea_sum(intFloorIdx) + CDecSafty(frmMain.flexDuctA(introw, DuctAIndex.mcintDuctA_Area))
            sngnumFixedArea_sum(intFloorIdx) = sngnumFixedArea_sum(intFloorIdx) + CDecSafty(frmMain.flexDuctA(introw, DuctAIndex.mcintDuctA_Q0))

        Next

        Exit Sub

SetFlexDuctA_Err:
        With Err()
            strBuf = "SetFlexDuctA"
            ' When ErrMsg returns True, execution resumes at the statement after the one that
            ' failed. Otherwise the sub ends without finishing the grid.
            If basCommon.ErrMsg(.Number, strBuf) = True Then
                Resume Next
            End If
        End With
    End Sub
End Module
