' Fills the flexDuctA grid from tblRoom. For each ventilation area number up to gintMaxAreaNo and
' each of nine floors, it reads that floor's rooms in SeqNumber order. It writes one row for each
' room that needs its own volume calculation, and adds one summary row for the floor when an
' ApplyKbn 3 room qualifies under the figures in flexAreaCalcArea. Rows are written from row 3
' down with a single running counter, and each finished row is then passed to
' CalcNeedQforflexDuctA. The shared command gcmd and reader gdbRD are reused for every query, so
' each reader is closed before the next one runs.
Imports C1.Win.C1FlexGrid 'FlexGrid用

Partial Friend Module basSetDuctA
    'フレキダクトを区別する
    Public Sub SetFlexDuctA(ByRef intSw As Short)
        'フレキダクトを区別する
        '引数
        'intSw   :0:フレキダクトモードではない
        '         1:フレキダクトモード追加する
        '         2:フレキダクトモード削除する
        '         3:フレキダクトモード印刷時
        Dim Rowcnt As Short
        Dim dblA(8) As Decimal
        Dim dblK As Decimal
        Dim dblFreeKtou(9) As Decimal '各クラス数分の面積集計エリア
        Dim dblFreeQ(9) As Decimal
        Dim intRow As Short
        Dim intFloor As Short
        Dim intRet As Short
        Dim intNumOfArea As Short
        Dim strFloorName(9) As String
        Dim Area As Short
        Dim intCntBuzai As Short
        Dim IntBuzaiRowNo(300) As Integer
        Dim intContinuToBuzai As Short
        Dim intSetRow As Short
        Dim dblSumCap As Decimal
        Dim dblRoomHeight As Decimal
        Dim dblCap As Decimal
        Dim dblCapWork As Decimal
        Dim dblAreaAc As Decimal
        Dim dblHeight As Decimal
        On Error GoTo ErrHandler
        ' strFloorName(i) holds the label for FloorID i+1. It names the summary rows and, in modes
        ' 1 and 2, maps each grid row back to its floor.
        strFloorName(0) = L_W.Floor_1
        strFloorName(1) = L_W.Floor_2
        strFloorName(2) = L_W.Floor_3
        strFloorName(3) = L_W.Floor_4
        strFloorName(4) = L_W.Floor_5
        strFloorName(5) = L_W.Floor_6
        strFloorName(6) = L_W.Floor_7
        strFloorName(7) = L_W.Floor_8
        strFloorName(8) = L_W.Floor_9

        For Rowcnt = 0 To 300
            IntBuzaiRowNo(Rowcnt) = 0
        Next

        intCntBuzai = 0
        For intRow = 1 To frmMain.flexSystem2.Rows.Count - 1
            If frmMain.flexSystem2(intRow, 9) = 1 Then
                For Rowcnt = 1 To frmMain.flexBuzai.Rows.Count - 1
                    'ルームＩＤチェック
                    If frmMain.flexBuzai(Rowcnt, 2) = frmMain.flexSystem2(intRow, 8) Then
                        IntBuzaiRowNo(intCntBuzai) = frmMain.flexBuzai(Rowcnt, 14)
                        intCntBuzai = intCntBuzai + 1
                        Exit For
                    End If
                Next Rowcnt
            End If
        Next intRow

        intSetRow = 0
        dblSumCap = 0
        dblK = 0
        intNumOfArea = 0
        intContinuToBuzai = 0
        Area = 0
        dblRoomHeight = 0
        intFloor = 0
        ' Data rows start at row 3. Rowcnt always points at the next row to write and carries on
        ' across all floors and area numbers.
        Rowcnt = 3

        ' Four rows leave rows 0 to 2 as they are and give room for the first write at row 3. Any
        ' older data rows are dropped.
        frmMain.flexDuctA.Rows.Count = 4
        For intFloor = 1 To gintMaxAreaNo

            For intNumOfArea = 0 To 8
                ' The per-floor state is reset here so a summary row appears only for a floor
                ' whose own rooms set intContinuToBuzai.
                intSetRow = 0
                dblSumCap = 0
                dblK = 0
                intContinuToBuzai = 0
                Area = 0
                dblRoomHeight = 0
                ' FloorID is 1-based while intNumOfArea is 0-based, so index 0 queries FloorID 1.
                gcmd.CommandText = "select * from tblRoom " & " WHERE FloorID=" & intNumOfArea + 1 & " order by SeqNumber"
                gdbRD = gcmd.ExecuteReader  'クエリー実行
                Do While gdbRD.Read
                    ' And binds tighter than Or, so a room with AreaNo 0 is taken only in the pass
                    ' for area number 1. For example, AreaNo 0 is skipped when intFloor is 2, and
                    ' AreaNo 2 is taken only when intFloor is 2.
                    If intFloor = CIntSafty(gdbRD("AreaNo").ToString) Or intFloor = 1 And CIntSafty(gdbRD("AreaNo").ToString) = 0 Then
                        '計算不要の室を除く
                        intRet = 0
                        ' intRet 1 leaves the room out of the grid, intRet 2 folds it into the
                        ' floor's summary row, and intRet 0 gives it a row of its own.
                        If gdbRD("ApplyKbn") = 2 Then
                            intRet = 1
                        ElseIf gdbRD("ApplyKbn") = 1 Then
                            intRet = 1
                        ElseIf gdbRD("RoomArea") = 0 Then
                            intRet = 1
                        ElseIf gdbRD("ApplyKbn") = 3 Then
                            '指定換気量
                            If CDecSafty(frmMain.flexAreaCalcArea(intFloor)(5, intNumOfArea + 1)) > 0 Then
                                '換気区域面積指定あり
                                intRet = 2
                                ' Each qualifying room overwrites dblK, dblRoomHeight and Area, so
                                ' only the last such room on the floor sets the summary row.
                                dblK = gdbRD("Ventilation")
                                dblRoomHeight = gdbRD("RoomHeight")
                                Area = gdbRD("RoomID")
                                intContinuToBuzai = 1
                            Else
                                ' With row 5 at zero, the room still goes to the summary row if
                                ' row 3 is positive and row 3 plus row 6 equals row 1, or, in the
                                ' next branch, row 7. For example, 20 plus 30 against 50 matches.
                                If CDecSafty(frmMain.flexAreaCalcArea(intFloor)(5, intNumOfArea + 1)) = 0 _
                                    And CDecSafty(frmMain.flexAreaCalcArea(intFloor)(3, intNumOfArea + 1)) > 0 _
                                    And (CDecSafty(frmMain.flexAreaCalcArea(intFloor)(3, intNumOfArea + 1)) + CDecSafty(frmMain.flexAreaCalcArea(intFloor)(6, intNumOfArea + 1))) = CDecSafty(frmMain.flexAreaCalcArea(intFloor)(1, intNumOfArea + 1)) Then
                                    '個別寸法入力時に、換気区域面積０で個別寸法が入力され,換気対象の室面積が一致するときのみ
                                    intRet = 2
                                    dblK = gdbRD("Ventilation")
                                    dblRoomHeight = gdbRD("RoomHeight")
                                    Area = gdbRD("RoomID")
                                    intContinuToBuzai = 1
                                ElseIf CDecSafty(frmMain.flexAreaCalcArea(intFloor)(5, intNumOfArea + 1)) = 0 _
                                    And CDecSafty(frmMain.flexAreaCalcArea(intFloor)(3, intNumOfArea + 1)) > 0 _
                                    And (CDecSafty(frmMain.flexAreaCalcArea(intFloor)(3, intNumOfArea + 1)) + CDecSafty(frmMain.flexAreaCalcArea(intFloor)(6, intNumOfArea + 1))) = CDecSafty(frmMain.flexAreaCalcArea(intFloor)(7, intNumOfArea + 1)) Then
                                    '個別寸法入力時に、換気区域面積０で個別寸法が入力され,換気対象の室面積が一致するときのみ
                                    intRet = 2
                                    dblK = gdbRD("Ventilation")
                                    dblRoomHeight = gdbRD("RoomHeight")
                                    Area = gdbRD("RoomID")
                                    intContinuToBuzai = 1
                                Else
                                    ' Otherwise an ApplyKbn 3 room gets its own row, labelled as
                                    ' the whole target.
                                    intRet = 0
                                End If
                            End If
                        End If
                        If intNumOfArea = 1 Then
                            ' Debug output only, for floor index 1; it does not change the grid.
                            Debug.Print("Area_Kentou=" & CDecSafty(frmMain.flexAreaCalcArea(intFloor)(1, intNumOfArea + 1)))
                            Debug.Print("Area_Taisyougai=" & CDecSafty(frmMain.flexAreaCalcArea(intFloor)(2, intNumOfArea + 1)))
                            Debug.Print("Area_Kobetu=" & CDecSafty(frmMain.flexAreaCalcArea(intFloor)(3, intNumOfArea + 1)))
                            Debug.Print("Area_Kyouyou=" & CDecSafty(frmMain.flexAreaCalcArea(intFloor)(4, intNumOfArea + 1)))
                            Debug.Print("Area_Kisai_Ari=" & CDecSafty(frmMain.flexAreaCalcArea(intFloor)(5, intNumOfArea + 1)))
                            Debug.Print("Area_Kisai_Nasi=" & CDecSafty(frmMain.flexAreaCalcArea(intFloor)(6, intNumOfArea + 1)))
                            Debug.Print("Area_Taisyou=" & CDecSafty(frmMain.flexAreaCalcArea(intFloor)(7, intNumOfArea + 1)))
                        End If

                        If intRet = 0 Then
                            'フレキダクトでない
                            frmMain.flexDuctA(Rowcnt, 0) = gdbRD("FloorNew").ToString  '階
                            If gdbRD("ApplyKbn") = 3 Then
                                frmMain.flexDuctA(Rowcnt, 1) = "換気対象(全体)"  '室名
                            Else
                                frmMain.flexDuctA(Rowcnt, 1) = gdbRD("RoomName")  '室名
                            End If

                            If gdbRD("ApplyKbn") = 3 Then
                                ' For ApplyKbn 3 the area comes from row 6 of the area calculation
                                ' when that value is positive, and otherwise from the room's own
                                ' RoomArea.
                                If CDecSafty(frmMain.flexAreaCalcArea(intFloor)(6, intNumOfArea + 1)) > 0 Then
                                    frmMain.flexDuctA(Rowcnt, 2) = CDecSafty(frmMain.flexAreaCalcArea(intFloor)(6, intNumOfArea + 1))
                                Else
                                    frmMain.flexDuctA(Rowcnt, 2) = gdbRD("RoomArea")
                                End If
                            Else
                                frmMain.flexDuctA(Rowcnt, 2) = gdbRD("RoomArea")
                            End If

                            frmMain.flexDuctA(Rowcnt, 3) = gdbRD("RoomHeight") '天井高さ
                            ' Column 4 is area times ceiling height, rounded by fRound_Cap mode 0.
                            ' For example, 12.5 by 2.4 gives 30 before rounding.
                            dblCap = CDecSafty(frmMain.flexDuctA(Rowcnt, 2)) * CDecSafty(frmMain.flexDuctA(Rowcnt, 3))
                            dblCap = fRound_Cap(0, dblCap)
                            frmMain.flexDuctA(Rowcnt, 4) = dblCap '容量計算用面積
                            dblSumCap = dblSumCap + dblCap
                            dblCapWork = 0
                            dblCapWork = CDecSafty(frmMain.flexDuctA(Rowcnt, 2)) * CDecSafty(frmMain.flexDuctA(Rowcnt, 3))
                            dblCap = fRound_Cap(0, dblCapWork)
                            frmMain.flexDuctA(Rowcnt, 4) = dblCap '容量計算用面積
                            dblSumCap = dblSumCap + dblCap
                            frmMain.flexDuctA(Rowcnt, 5) = CsngMar2(gdbRD("Ventilation")) '室換気量
                            frmMain.flexDuctA(Rowcnt, 9) = CIntSafty(gdbRD("AreaNo").ToString) '換気区域番号（＝マンション同一フォーム番号）

                            ' Required volume is column 4 times the room's Ventilation, rounded by
                            ' fRound_Cap mode 1. Column 7 is that value passed again through
                            ' fRound.
                            dblCap = frmMain.flexDuctA(Rowcnt, 4) * gdbRD("Ventilation")
                            dblCap = fRound_Cap(1, dblCap)
                            frmMain.flexDuctA(Rowcnt, 6) = dblCap '必要換気量
                            dblCap = fRound(dblCap, 0, 1, 0.01)
                            frmMain.flexDuctA(Rowcnt, 7) = dblCap '設定換気量
                            frmMain.flexDuctA(Rowcnt, 8) = "        -" '傾斜
                            ' Column 10 keeps the RoomID of the room the row was built from.
                            frmMain.flexDuctA(Rowcnt, 10) = gdbRD("RoomID") '容量計算済み
                            intSetRow = 1
                            Rowcnt = Rowcnt + 1
                        End If
                        ' Growing the grid whenever Rowcnt reaches Rows.Count keeps one spare row,
                        ' so the next write, including a summary row, stays inside the grid.
                        If frmMain.flexDuctA.Rows.Count <= Rowcnt Then
                            frmMain.flexDuctA.Rows.Count = Rowcnt + 1
                        End If
                    End If
                Loop
                ' The shared reader is closed before the next ExecuteReader on gcmd.
                gdbRD.Close()

                ' The summary row is added after all of the floor's rooms, so it follows their
                ' rows in the grid.
                If intContinuToBuzai = 1 Then

                    frmMain.flexDuctA(Rowcnt, 0) = strFloorName(intNumOfArea)  '階
                    frmMain.flexDuctA(Rowcnt, 1) = "換気対象(その他)"  '室名
                    ' Its area is row 6 of the area calculation and its height is the last
                    ' qualifying room's height. For example, 30 by 2.4 gives 72 before rounding.
                    dblAreaAc = CDecSafty(frmMain.flexAreaCalcArea(intFloor)(6, intNumOfArea + 1))
                    frmMain.flexDuctA(Rowcnt, 2) = dblAreaAc

                    dblHeight = dblRoomHeight
                    frmMain.flexDuctA(Rowcnt, 3) = dblHeight '天井高さ
                    dblCap = dblAreaAc * dblHeight
                    dblCap = fRound_Cap(0, dblCap)

                    frmMain.flexDuctA(Rowcnt, 4) = dblCap '容量計算用面積
                    ' The ventilation column stays blank when dblK is zero, while columns 6 and 7
                    ' are still computed from zero.
                    If dblK <> 0 Then
                        frmMain.flexDuctA(Rowcnt, 5) = Format(dblK, "0.00")   '室換気量
                    End If
                    ' Column 9 takes the pass's area number, not the room's AreaNo, so rooms with
                    ' AreaNo 0 show up under area number 1 here.
                    frmMain.flexDuctA(Rowcnt, 9) = intFloor  '換気区域番号（＝マンション同一フォーム番号）

                    dblCap = frmMain.flexDuctA(Rowcnt, 4) * dblK
                    dblCap = fRound_Cap(1, dblCap)
                    frmMain.flexDuctA(Rowcnt, 6) = dblCap '必要換気量
                    dblCap = fRound(dblCap, 0, 1, 0.01)
                    frmMain.flexDuctA(Rowcnt, 7) = dblCap '設定換気量
                    frmMain.flexDuctA(Rowcnt, 8) = "        -" '傾斜
                    frmMain.flexDuctA(Rowcnt, 10) = Area  '容量計算済み
                    Rowcnt = Rowcnt + 1
                    If frmMain.flexDuctA.Rows.Count <= Rowcnt Then
                        frmMain.flexDuctA.Rows.Count = Rowcnt + 1
                    End If

                End If
            Next
        Next intFloor
        ' Trimming to Rowcnt drops the spare row, leaving rows 3 to Rowcnt-1 as data.
        frmMain.flexDuctA.Rows.Count = Rowcnt
        '容量を計算する
        For Rowcnt = 3 To frmMain.flexDuctA.Rows.Count - 1
            ' Each data row is handed to CalcNeedQforflexDuctA only after the grid has reached its
            ' final size.
            Call CalcNeedQforflexDuctA(Rowcnt)
        Next Rowcnt
        ' Modes 0 and 3 stop once the grid is built; only modes 1 and 2 go on to the per-floor
        ' totals.
        If intSw = 0 Or intSw = 3 Then Exit Sub

        For Rowcnt = 0 To 9
            dblFreeQ(Rowcnt) = 0
        Next Rowcnt

        For Rowcnt = 3 To frmMain.flexDuctA.Rows.Count - 1
            ' A row whose floor label matches no floor name is counted in bucket 9.
            intFloor = 9

            For intNumOfArea = 0 To 8
                If frmMain.flexDuctA(Rowcnt, 0) = strFloorName(intNumOfArea) Then
                    intFloor = intNumOfArea
                    Exit For
                End If
            Next
            ' The area in column 2 and the set volume in column 7 are added into the bucket of the
            ' matched floor.
            dblFreeKtou(intFloor) = dblFreeKtou(intFloor) + CDecSafty(frmMain.flexDuctA(Rowcnt, 2))

            dblFreeQ(intFloor) = dblFreeQ(intFloor) + CDecSafty(frmMain.flexDuctA(Rowcnt, 7))
        Next Rowcnt

        ' The handler is turned off before the normal exit.
        On Error GoTo 0
        Exit Sub
ErrHandler:
        ' When ErrMsg returns True, execution resumes at the statement after the one that failed,
        ' so the fill carries on. Otherwise the routine ends.
        If ErrMsg(Err.Number, "SetFlexDuctA") Then
            On Error GoTo 0
            Resume Next
        End If
        On Error GoTo 0
    End Sub

End Module
