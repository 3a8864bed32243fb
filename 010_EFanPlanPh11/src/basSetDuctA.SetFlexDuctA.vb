' Builds the duct-sizing grid frmMain.flexDuctA from the room table and the per-area floor totals
' held in frmMain.flexAreaCalcArea. Rooms are read floor by floor for each area number. Each room
' either gets its own row, is left out, or is folded into a combined "換気対象(その他)" row for that
' floor. Each data row gets a volume and a ventilation amount, and then CalcNeedQforflexDuctA runs
' on every row. Unless intSw is 0 or 3, per-floor area and Q0 sums are then built in local arrays.
' All database access goes through the shared gcmd command and gdbRD reader, which must be closed
' before the next query.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module basSetDuctA

    ''' <summary>
    ''' intSw is only read. With 0 or 3 the routine stops once CalcNeedQforflexDuctA has run on
    ''' every row, and any other value also builds the per-floor totals.
    ''' </summary>
    Public Sub SetFlexDuctA(ByRef intSw As Short)

        Dim i As Short
        Dim j As Short
        Dim intFloor As Short
        Dim intRow As Short
        Dim intCount As Short
        Dim dbData1 As Decimal
        Dim dbData3 As Decimal
        Dim dbData4 As Decimal
        Dim dblData As Decimal
        Dim dblTotalArea(8) As Decimal
        Dim dblTotalQo(8) As Decimal
        Dim strFloorName(9) As String
        Dim intFloorIndex As Short
        Dim intSubRow As Short
        Dim intFIndex As Short
        Dim intAddFlg As Short
        Dim intMapNo(300) As Integer
        Dim dblOtherArea As Decimal
        Dim dblOtherHeight As Decimal

        ' Any run-time error jumps to ErrorHandler, which decides through ErrMsg whether to
        ' continue.
        On Error GoTo ErrorHandler

        ''// 2006/02/14 復活
        strFloorName(0) = L_W.Floor_1 '"１階"
        ' Index 0 to 8 lines up with FloorID 1 to 9 through intFloorIndex + 1. The same labels are
        ' written into the "その他" rows and later matched against column 0 to find each row's floor.
        strFloorName(1) = L_W.Floor_2 '"２階"
        strFloorName(2) = L_W.Floor_3 '"３階"
        strFloorName(3) = L_W.Floor_4 '"４階"
        strFloorName(4) = L_W.Floor_5 '"５階"
        strFloorName(5) = L_W.Floor_6 '"６階"
        strFloorName(6) = L_W.Floor_7 '"７階"
        strFloorName(7) = L_W.Floor_8 '"８階"
        strFloorName(8) = L_W.Floor_9 '"９階"


        '// 2005/12/16
        '室名選択
        For i = 0 To 300
            intMapNo(i) = 0
        Next

        ' Counts the intMapNo entries filled below, so matches land at positions 0, 1, 2 and so on
        ' in the order they are found.
        intCount = 0

        ' Only flexSystem2 rows whose column 6 equals 1 are considered. Each one takes column 14
        ' of the first flexBuzai row whose column 2 matches its column 5, and later matches are
        ' ignored.
        For i = 1 To frmMain.flexSystem2.Rows.Count - 1

            If frmMain.flexSystem2.Item(i, 6) = 1 Then

                For j = 1 To frmMain.flexBuzai.Rows.Count - 1

                    If frmMain.flexBuzai.Item(j, 2) = frmMain.flexSystem2.Item(i, 5) Then
                        intMapNo(intCount) = frmMain.flexBuzai.Item(j, 14)
                        intCount = intCount + 1
                        Exit For
                    End If

                Next j
            End If

        Next i

        intAddFlg = 0
        dbData1 = 0
        dbData3 = 0
        intFloorIndex = 0
        intSubRow = 0
        intFloor = 0
        dbData4 = 0
        i = 0


        '// 4階が追加 2003/05/22 '5階が追加 2005/12/16
        intRow = 3
        ' Resetting to 4 rows drops every data row from an earlier run but keeps rows 0 to 2, so
        ' output starts at intRow 3.
        frmMain.flexDuctA.Rows.Count = 4
        For i = 1 To gintMaxAreaNo
            ' Floors are visited in order inside each area, so all rows for area 1 come before any
            ' row for area 2.
            For intFloorIndex = 0 To 8
                intAddFlg = 0
                dbData1 = 0
                dbData3 = 0
                intSubRow = 0
                intFloor = 0
                dbData4 = 0

                ' The SeqNumber order sets the row order on the grid and decides which qualifying
                ' room's values the "その他" row ends up using.
                gcmd.CommandText = "select * from tblRoom  WHERE FloorID=" & intFloorIndex + 1 & " order by SeqNumber"
                gdbRD = gcmd.ExecuteReader
                Do While gdbRD.Read

                    ' Rooms with AreaNo 0 are treated as part of area 1, so they appear only in
                    ' the first pass of the area loop.
                    If i = CIntSafty(gdbRD.Item("AreaNo").ToString) Or (i = 1 And CIntSafty(gdbRD.Item("AreaNo").ToString) = 0) Then 'add 2007/05/16

                        ' intFIndex 0 gives the room its own row, 1 leaves it out, and 2 folds it
                        ' into the floor's "その他" row.
                        intFIndex = 0
                        If gdbRD.Item("ApplyKbn") = 2 Then
                            intFIndex = 1
                        ElseIf gdbRD.Item("ApplyKbn") = 1 Then
                            intFIndex = 1
                        ElseIf gdbRD.Item("RoomArea") = 0 Then
                            intFIndex = 1

                        ElseIf gdbRD.Item("ApplyKbn") = 3 Then

                            ' For ApplyKbn 3 the choice depends on this area's figures for the
                            ' current floor, which sit in column intFloorIndex + 1 of the area
                            ' grid.
                            If CDecSafty(frmMain.flexAreaCalcArea(i).Item(flexAreaCalcRow.Area_Kisai_Ari, intFloorIndex + 1)) > 0 Then

                                '全体 換気経路記入有り
                                intFIndex = 2

                                '換率（個別）
                                dbData3 = gdbRD.Item("Ventilation")
                                '天井高さ
                                dbData4 = gdbRD.Item("RoomHeight")
                                'ROOM　ID
                                intFloor = gdbRD.Item("RoomID")
                                ' Later qualifying rooms on the same floor overwrite dbData3,
                                ' dbData4 and intFloor, so the last one in SeqNumber order
                                ' supplies the "その他" row.
                                intSubRow = 1


                            ElseIf (CDecSafty(frmMain.flexAreaCalcArea(i).Item(flexAreaCalcRow.Area_Kisai_Ari, intFloorIndex + 1)) = 0) And (CDecSafty(frmMain.flexAreaCalcArea(i).Item(flexAreaCalcRow.Area_Kobetu, intFloorIndex + 1)) > 0) And _
                                   ((CDecSafty(frmMain.flexAreaCalcArea(i).Item(flexAreaCalcRow.Area_Kobetu, intFloorIndex + 1)) + _
                                   CDecSafty(frmMain.flexAreaCalcArea(i).Item(flexAreaCalcRow.Area_Kisai_Nasi, intFloorIndex + 1))) = _
                                   CDecSafty(frmMain.flexAreaCalcArea(i).Item(flexAreaCalcRow.Area_Kentou, intFloorIndex + 1))) Then

                                '全体 換気経路記入有り
                                intFIndex = 2

                                '換率（個別）
                                dbData3 = gdbRD.Item("Ventilation")
                                '天井高さ
                                dbData4 = gdbRD.Item("RoomHeight")
                                'ROOM　ID
                                intFloor = gdbRD.Item("RoomID")
                                ' Reached when Area_Kisai_Ari is zero and Area_Kobetu plus
                                ' Area_Kisai_Nasi equals Area_Kentou, for example 20 + 10 = 30. A
                                ' sum of 29 falls through to the Area_Taisyou test below.
                                intSubRow = 1

                            ElseIf (CDecSafty(frmMain.flexAreaCalcArea(i).Item(flexAreaCalcRow.Area_Kisai_Ari, intFloorIndex + 1)) = 0) And (CDecSafty(frmMain.flexAreaCalcArea(i).Item(flexAreaCalcRow.Area_Kobetu, intFloorIndex + 1)) > 0) And _
                                   ((CDecSafty(frmMain.flexAreaCalcArea(i).Item(flexAreaCalcRow.Area_Kobetu, intFloorIndex + 1)) + _
                                   CDecSafty(frmMain.flexAreaCalcArea(i).Item(flexAreaCalcRow.Area_Kisai_Nasi, intFloorIndex + 1))) = _
                                   CDecSafty(frmMain.flexAreaCalcArea(i).Item(flexAreaCalcRow.Area_Taisyou, intFloorIndex + 1))) Then

                                '全体 換気経路記入有り
                                intFIndex = 2

                                '換率（個別）
                                dbData3 = gdbRD.Item("Ventilation")
                                '天井高さ
                                dbData4 = gdbRD.Item("RoomHeight")
                                'ROOM　ID
                                intFloor = gdbRD.Item("RoomID")
                                ' Same test as above but against Area_Taisyou, so matching either
                                ' total is enough.
                                intSubRow = 1

                            Else
                                ' An ApplyKbn 3 room that passes none of the three tests gets a
                                ' row of its own, labelled as the whole-area target.
                                intFIndex = 0

                            End If
                        End If

                        ' Diagnostic output for the second floor only. It does not affect the grid
                        ' and appears only in debug builds.
                        If intFloorIndex = 1 Then
                            System.Diagnostics.Debug.Print("Area_Kentou=" & CDecSafty(frmMain.flexAreaCalcArea(i).Item(flexAreaCalcRow.Area_Kentou, intFloorIndex + 1)))
                            System.Diagnostics.Debug.Print("Area_Taisyougai=" & CDecSafty(frmMain.flexAreaCalcArea(i).Item(flexAreaCalcRow.Area_Taisyougai, intFloorIndex + 1)))
                            System.Diagnostics.Debug.Print("Area_Kobetu=" & CDecSafty(frmMain.flexAreaCalcArea(i).Item(flexAreaCalcRow.Area_Kobetu, intFloorIndex + 1)))
                            System.Diagnostics.Debug.Print("Area_Kyouyou=" & CDecSafty(frmMain.flexAreaCalcArea(i).Item(flexAreaCalcRow.Area_Kyouyou, intFloorIndex + 1)))
                            System.Diagnostics.Debug.Print("Area_Kisai_Ari=" & CDecSafty(frmMain.flexAreaCalcArea(i).Item(flexAreaCalcRow.Area_Kisai_Ari, intFloorIndex + 1)))
                            System.Diagnostics.Debug.Print("Area_Kisai_Nasi=" & CDecSafty(frmMain.flexAreaCalcArea(i).Item(flexAreaCalcRow.Area_Kisai_Nasi, intFloorIndex + 1)))
                            System.Diagnostics.Debug.Print("Area_Taisyou=" & CDecSafty(frmMain.flexAreaCalcArea(i).Item(flexAreaCalcRow.Area_Taisyou, intFloorIndex + 1)))
                        End If

                        ' Only intFIndex 0 reaches this point to get a row, while 1 is left out
                        ' and 2 is covered by the "その他" row.
                        If intFIndex = 0 Then

                            frmMain.flexDuctA.Item(intRow, 0) = gdbRD.Item("FloorNew").ToString
                            If gdbRD.Item("ApplyKbn") = 3 Then
                                frmMain.flexDuctA.Item(intRow, 1) = "換気対象(全体)"    'v11.3.0 MODIFIED 2006/04/27
                            Else
                                frmMain.flexDuctA.Item(intRow, 1) = gdbRD.Item("RoomName")
                            End If

                            '追加
                            If gdbRD.Item("ApplyKbn") = 3 Then
                                ' An ApplyKbn 3 room shows the area's no-entry area when that is
                                ' positive, and otherwise falls back to its own RoomArea.
                                If CDecSafty(frmMain.flexAreaCalcArea(i).Item(flexAreaCalcRow.Area_Kisai_Nasi, intFloorIndex + 1)) > 0 Then
                                    frmMain.flexDuctA.Item(intRow, 2) = CDecSafty(frmMain.flexAreaCalcArea(i).Item(flexAreaCalcRow.Area_Kisai_Nasi, intFloorIndex + 1))
                                Else
                                    frmMain.flexDuctA.Item(intRow, 2) = gdbRD.Item("RoomArea")
                                End If
                            Else
                                frmMain.flexDuctA.Item(intRow, 2) = gdbRD.Item("RoomArea")
                            End If

                            'ADD START 2016/3/23
                            frmMain.flexDuctA.Item(intRow, 3) = gdbRD.Item("RoomHeight")
                            'ADD END   2016/3/23

                            'ADD START 2016/3/25
                            dblData = CDecSafty(frmMain.flexDuctA.Item(intRow, DuctAIndex.mcintDuctA_Area)) * CDecSafty(frmMain.flexDuctA.Item(intRow, DuctAIndex.mcintDuctA_Height))
                            ' Volume is area times height before fRound_Cap, for example 12.5 ×
                            ' 2.4 = 30.0.
                            dblData = fRound_Cap(0, dblData)
                            'ADD END   2016/3/25
                            frmMain.flexDuctA.Item(intRow, 4) = dblData

                            dbData1 = dbData1 + dblData

                            Dim dblTotalArea_ As Decimal = CDec(0.0)
                            dblTotalArea_ = CDecSafty(frmMain.flexDuctA.Item(intRow, DuctAIndex.mcintDuctA_Area)) * CDecSafty(frmMain.flexDuctA.Item(intRow, DuctAIndex.mcintDuctA_Height))
                            dblData = fRound_Cap(0, dblTotalArea_)
                            frmMain.flexDuctA.Item(intRow, 4) = dblData
                            dbData1 = dbData1 + dblData

                            frmMain.flexDuctA.Item(intRow, 5) = CsngMar2(gdbRD.Item("Ventilation")) '//換気量maru MOD
                            frmMain.flexDuctA.Item(intRow, 9) = CIntSafty(gdbRD.Item("AreaNo").ToString) 'Add 2007/05/16
                            ' The volume is read back from column 4 of the grid and multiplied by
                            ' the room's Ventilation, for example 30.0 × 0.5 = 15.0 before
                            ' fRound_Cap mode 1.
                            dblData = (frmMain.flexDuctA.Item(intRow, 4) * gdbRD.Item("Ventilation"))

                            'Round処理を追加 2006/12/07
                            dblData = fRound_Cap(1, dblData)

                            frmMain.flexDuctA.Item(intRow, 6) = dblData

                            '小数点３位以下四捨五入 2006/02/28
                            dblData = fRound(dblData, 0, 1, 0.01)
                            ' Column 6 keeps the fRound_Cap result, and column 7 holds that same
                            ' value passed again through fRound with the 0.01 argument.
                            frmMain.flexDuctA.Item(intRow, 7) = dblData

                            frmMain.flexDuctA.Item(intRow, 8) = "        -"

                            '//2007/01/09 Add
                            frmMain.flexDuctA.Item(intRow, 10) = gdbRD.Item("RoomID")

                            intAddFlg = 1
                            intRow = intRow + 1
                        End If
                        ' Keeps at least one spare row below the next write position, so the next
                        ' Item assignment never goes past the end of the grid.
                        If frmMain.flexDuctA.Rows.Count <= intRow Then
                            frmMain.flexDuctA.Rows.Count = intRow + 1
                        End If
                    End If 'add
                Loop
                ' The shared reader must be closed here, because the next floor's query reuses
                ' gcmd.
                gdbRD.Close()

                ' Adds one combined row per floor and area when at least one ApplyKbn 3 room took
                ' the intFIndex 2 path.
                If intSubRow = 1 Then

                    frmMain.flexDuctA.Item(intRow, 0) = strFloorName(intFloorIndex)
                    frmMain.flexDuctA.Item(intRow, 1) = "換気対象(その他)"

                    ' The area is the area grid's no-entry total for this floor, not a sum of room
                    ' areas.
                    dblOtherArea = CDecSafty(frmMain.flexAreaCalcArea(i).Item(flexAreaCalcRow.Area_Kisai_Nasi, intFloorIndex + 1))
                    frmMain.flexDuctA.Item(intRow, 2) = dblOtherArea
                    ' The height comes from the last qualifying room, because no average is taken.
                    dblOtherHeight = dbData4
                    frmMain.flexDuctA.Item(intRow, 3) = dblOtherHeight

                    ''// Modify 2005/05/30
                    dblData = dblOtherArea * dblOtherHeight
                    dblData = fRound_Cap(0, dblData)
                    frmMain.flexDuctA.Item(intRow, 4) = dblData

                    ' Column 5 stays empty when the ventilation rate is zero, but the Q product
                    ' below still uses zero.
                    If dbData3 <> 0 Then
                        frmMain.flexDuctA.Item(intRow, 5) = VB.Format(dbData3, "0.00")
                    End If

                    ' Here the area number is the loop value i, so AreaNo 0 rooms folded into area
                    ' 1 are recorded as area 1.
                    frmMain.flexDuctA.Item(intRow, 9) = i
                    dblData = frmMain.flexDuctA.Item(intRow, 4) * dbData3

                    'Round処理を追加 2006/12/07
                    dblData = fRound_Cap(1, dblData)

                    frmMain.flexDuctA.Item(intRow, 6) = dblData

                    '小数点３位以下四捨五入 2006/02/28
                    dblData = fRound(dblData, 0, 1, 0.01)
                    frmMain.flexDuctA.Item(intRow, 7) = dblData

                    frmMain.flexDuctA.Item(intRow, 8) = "        -"

                    '//2007/01/09 Add
                    frmMain.flexDuctA.Item(intRow, 10) = intFloor

                    ' Follows the same spare-row rule as the per-room rows.
                    intRow = intRow + 1

                    If frmMain.flexDuctA.Rows.Count <= intRow Then
                        frmMain.flexDuctA.Rows.Count = intRow + 1
                    End If

                End If
            Next intFloorIndex
        Next i

        ' Trims the trailing spare row, so the last grid row is the last one written.
        frmMain.flexDuctA.Rows.Count = intRow

        For intRow = 3 To frmMain.flexDuctA.Rows.Count - 1
            ' Every data row from row 3 down is passed to CalcNeedQforflexDuctA after all rows
            ' exist.
            CalcNeedQforflexDuctA(intRow)
        Next

        ' For modes 0 and 3, the need calculation above is the final step.
        If intSw = 0 Or intSw = 3 Then
            Exit Sub
        End If

        For i = 0 To 5
            dblTotalQo(i) = 0
        Next

        '// 4階が追加　5階が追加

        For intRow = 3 To frmMain.flexDuctA.Rows.Count - 1
            ' A row whose column 0 matches none of the nine floor labels is added to slot 5.
            intCount = 5
            For j = 0 To 8
                If frmMain.flexDuctA.Item(intRow, 0) = strFloorName(j) Then
                    intCount = j
                    Exit For
                End If
            Next j

            '階ごとに面積合計を計算
            dblTotalArea(intCount) = dblTotalArea(intCount) + CDecSafty(frmMain.flexDuctA.Item(intRow, DuctAIndex.mcintDuctA_Area))
            ' Area and Q0 are read from the grid columns through DuctAIndex, so they reflect
            ' whatever CalcNeedQforflexDuctA left in those cells.
            dblTotalQo(intCount) = dblTotalQo(intCount) + CDecSafty(frmMain.flexDuctA.Item(intRow, DuctAIndex.mcintDuctA_Q0))
        Next

        On Error GoTo 0
        Exit Sub

ErrorHandler:    ' Error-handling routine. 

        ' A True result from ErrMsg takes the Resume Next path. Any other result falls through and
        ' closes the shared reader if it is still open, so later queries on gcmd are not held up
        ' by it.
        If ErrMsg(Err.Number, "SetFlexDuctA") Then
            On Error GoTo 0
            Resume Next
        End If
        On Error GoTo 0
        If gdbRD IsNot Nothing AndAlso Not gdbRD.IsClosed Then gdbRD.Close()

    End Sub

End Module
