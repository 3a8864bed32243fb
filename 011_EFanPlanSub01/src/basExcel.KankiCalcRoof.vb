' Fills the ceiling-space measures sheet of the ventilation calculation workbook. KankiCalcRoof
' reads building settings from tblBukken and the qualifying rooms of floors 1 to 9 from tblRoom,
' using the shared gcmd command and gdbRD reader. It then opens a template through ExSheetOpen and
' writes into the module-level xlsSheet. The count of listed rooms picks the wide or narrow
' template and where the header cells go. The tblBukken Floor value decides which of rows 6 to 10
' get labels and notes, and which unused rows are deleted at the end.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDB
Partial Module basExcel
	
    '------------------------------------------------------------

	
	
	
	
    '-------------------------------------------------------------------------
	Private Sub KankiCalcRoof(ByRef intHantei As Short)  '20170615
		
		Dim intDan As Short
		' First holds the listed room names, where the index is the room's order and PosY is the
		' count. Later it is reused as scratch for the texts written to rows 6 to 10, where
		' indexes 6 to 10 match the sheet rows.
		Dim strBuf(300) As String
        Dim strFloor() As String
		Dim strKenzai4 As String

        Dim i As Short, L As Short, j As Short, C As Short
        Dim RowFrom As Short
        Dim intKenzai4 As Short
        Dim PosY As Short, CellMin As Short
        Dim strFlr As String
        Dim strRoofMin As String
        Dim intMaxFloor As Short
        Dim iMinFloor As Short
        Dim iMaxFloor As Short
        Dim intNyuDan As Short

        ReDim strFloor(9)
        iMinFloor = 0
        iMaxFloor = 0
        ' Floor display names, where the index is the floor number minus 1.
        strFloor(0) = L_W.Floor_1
		strFloor(1) = L_W.Floor_2
		strFloor(2) = L_W.Floor_3
		strFloor(3) = L_W.Floor_4
		strFloor(4) = L_W.Floor_5
		strFloor(5) = L_W.Floor_6
		strFloor(6) = L_W.Floor_7
		strFloor(7) = L_W.Floor_8
		strFloor(8) = L_W.Floor_9

        gcmd.CommandText = "select * from tblBukken "
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
        Else
            ' Every row is read and the last row's values are kept. If the table is empty,
            ' intNyuDan stays 0, so no row labels are written and no rows are deleted later.
            Do Until gdbRD.Read = False
                strFlr = gdbRD("Floor")
                intNyuDan = CIntSafty(strFlr)

                strKenzai4 = gdbRD("Kenzai4")
                intKenzai4 = CIntSafty(strKenzai4)

                strFlr = gdbRD("RoofMin")
                iMinFloor = CIntSafty(strFlr)

                strFlr = gdbRD("RoofMax")
                iMaxFloor = CIntSafty(strFlr)

            Loop
        End If
        gdbRD.Close()

        '居室扱いフラグ 20171108
        PosY = 0
        ' CellMin counts rooms with ApplyKbn 3. These rooms are not listed, but they still count
        ' toward whether the material note is written.
        CellMin = 0
        intDan = 1
        Do Until intDan > 9
            strFlr = strFloor(intDan - 1)

            ' Selects rooms on this floor that have a KikiType flag set or an entered area, in
            ' SeqNumber order, so names appear in input order floor by floor.
            gcmd.CommandText = "select * from tblRoom WHERE ZumenID<9 AND FloorID=" & intDan & " AND ( KikiType_0=1 OR KikiType_1=1 OR RoomAreaInputM2>0 ) ORDER BY SeqNumber"
            gdbRD = gcmd.ExecuteReader

            If gdbRD.HasRows = False Then
            Else
                Do Until gdbRD.Read = False
                    strFlr = gdbRD("ApplyKbn").ToString
                    If CIntSafty(strFlr) = 3 Then
                        CellMin = CellMin + 1
                    Else
                        ' PosY is both the next free index and the running count of listed rooms.
                        strBuf(PosY) = Trim(gdbRD("RoomName").ToString)
                        L = intDan
                        PosY = PosY + 1

                    End If
                Loop
            End If
            gdbRD.Close()

            intDan = intDan + 1
        Loop
        '20180118

        If PosY > 10 Then
            ' More than 10 listed rooms selects the W template, whose header and deletable range
            ' reach column W. Otherwise the H template is used, which reaches column M.
            strFlr = "B天井裏等の措置W"
        Else
            strFlr = "B天井裏等の措置H"
        End If

        ' If the sheet cannot be opened, the routine returns before showing the progress message
        ' or writing anything.
        If ExSheetOpen(strFlr, "天井裏等の措置") = False Then
            Exit Sub
        End If

        frmMain.lblProcess.Text = "換気計算書 天井裏等の措置 出力中 "
        frmMain.fraMess.BringToFront()
        ' Lets the progress label repaint before the long run of cell writes.
        Application.DoEvents()
        frmMain.Cursor = Cursors.WaitCursor
		
        ' ''図面№、版№の出力
        strFlr = L_W.KanriNo

        ' The header cells sit in different columns per template: KanriNo goes in row 2, column 22
        ' or 13, and VerNo in row 1, column 23 or 13.
        If PosY > 10 Then
            gXls_Col = 22
        Else
            gXls_Col = 13
        End If
        xlsSheet.cells(2, gXls_Col) = L_W.KanriNo

        If PosY > 10 Then
            gXls_Col = 23
        Else
            gXls_Col = 13
        End If
        xlsSheet.cells(1, gXls_Col) = L_W.VerNo

		' Names go across row 4 starting at column D. The cap at index 19 stops at column W, so at
		' most 20 names fit in the table.
		For intDan = 0 To PosY
            If intDan > 19 Then
                Exit For
            End If
			xlsSheet.cells(4, 4 + intDan) = strBuf(intDan)
		Next intDan
		
        ' Overflowing names are listed instead. For example, with PosY 23, indexes 20 to 22 are
        ' joined as "a,b,c" into cell N19, under the notice in M18.
        If PosY > 20 Then
            strFlr = "以下の部屋は、表に印字されていません。"
            xlsSheet.cells(18, 13) = strFlr
            strFlr = ""
            For intDan = 20 To PosY - 1 '印字できない部屋があるので、それに相当した影とする
                strFlr = strFlr & strBuf(intDan)
                If intDan <> PosY - 1 Then strFlr = strFlr & ","
            Next intDan
            xlsSheet.cells(19, 14) = strFlr
        End If
		
        If L_W.Kenzai = 1 Then
            '2005.11.27 適マーク追加
            If PosY = 0 And CellMin = 0 Then
            Else
                ' Each pass re-queries tblBukken and uses only the first row's KenzaiNote, or the
                ' default text when that note is blank or the table is empty, so rows 6 to 10 all
                ' get the same text.
                For intDan = 6 To 10
                    strFlr = "Ｆ☆☆☆以上の建材を使用"

                    gcmd.CommandText = "select * from tblBukken"
                    gdbRD = gcmd.ExecuteReader
                    If gdbRD.HasRows = False Then
                        strBuf(intDan) = strFlr
                    Else
                        Do Until gdbRD.Read = False
                            If Trim(gdbRD("KenzaiNote").ToString) = "" Then
                                strBuf(intDan) = strFlr
                            Else
                                strBuf(intDan) = gdbRD("KenzaiNote").ToString
                            End If
                            Exit Do

                        Loop
                    End If
                    gdbRD.Close()

                    xlsSheet.cells(intDan, 4) = strBuf(intDan)
                Next intDan
            End If
		ElseIf intHantei = 1 Then   '外張り断熱
			' External-insulation case: column D of rows 6 to 10 is cleared.
			For intDan = 6 To 10
                xlsSheet.cells(intDan, 4) = ""
			Next intDan
		Else
			' Rows are filled from 11 minus intNyuDan down to 10. The top row is the top floor's
			' ceiling space, middle rows pair one floor's ceiling with the next floor's
			' underfloor, and row 10 is the lowest floor's underfloor. For example, 3 fills rows 7
			' to 10.
			Select Case intNyuDan    '入力された点検口のある天井裏設置階を判定して更に文字列にセット
                Case 1
                    strBuf(9) = "給気機による給気量(A)＞排気機による排気量(B)により、" & L_W.Floor_1 & "天井裏は居室より負圧に措置済み"
                    xlsSheet.cells(9, 4) = strBuf(9)
                    strBuf(10) = "給気機による給気量(A)＞排気機による排気量(B)により、" & L_W.Floor_1 & "床裏は居室より負圧に措置済み"
                    xlsSheet.cells(10, 4) = strBuf(10)
                Case 2
                    strBuf(8) = "給気機による給気量(A)＞排気機による排気量(B)により、" & L_W.Floor_2 & "天井裏は居室より負圧に措置済み"
                    xlsSheet.cells(8, 4) = strBuf(8)
                    strBuf(9) = "給気機による給気量(A)＞排気機による排気量(B)により、" & L_W.Floor_1 & "天井裏(" & L_W.Floor_2 & "床裏)は居室より負圧に措置済み"
                    xlsSheet.cells(9, 4) = strBuf(9)
                    strBuf(10) = "給気機による給気量(A)＞排気機による排気量(B)により、" & L_W.Floor_1 & "床裏は居室より負圧に措置済み"
                    xlsSheet.cells(10, 4) = strBuf(10)
                Case 3
                    strBuf(7) = "給気機による給気量(A)＞排気機による排気量(B)により、" & L_W.Floor_3 & "天井裏は居室より負圧に措置済み"
                    xlsSheet.cells(7, 4) = strBuf(7)
                    strBuf(8) = "給気機による給気量(A)＞排気機による排気量(B)により、" & L_W.Floor_2 & "天井裏(" & L_W.Floor_3 & "床裏)は居室より負圧に措置済み"
                    xlsSheet.cells(8, 4) = strBuf(8)
                    strBuf(9) = "給気機による給気量(A)＞排気機による排気量(B)により、" & L_W.Floor_1 & "天井裏(" & L_W.Floor_2 & "床裏)は居室より負圧に措置済み"
                    xlsSheet.cells(9, 4) = strBuf(9)
                    strBuf(10) = "給気機による給気量(A)＞排気機による排気量(B)により、" & L_W.Floor_1 & "床裏は居室より負圧に措置済み"
                    xlsSheet.cells(10, 4) = strBuf(10)
                Case 4
                    strBuf(6) = "給気機による給気量(A)＞排気機による排気量(B)により、" & L_W.Floor_4 & "天井裏は居室より負圧に措置済み"
                    xlsSheet.cells(6, 4) = strBuf(6)
                    strBuf(7) = "給気機による給気量(A)＞排気機による排気量(B)により、" & L_W.Floor_3 & "天井裏(" & L_W.Floor_4 & "床裏)は居室より負圧に措置済み"
                    xlsSheet.cells(7, 4) = strBuf(7)
                    strBuf(8) = "給気機による給気量(A)＞排気機による排気量(B)により、" & L_W.Floor_2 & "天井裏(" & L_W.Floor_3 & "床裏)は居室より負圧に措置済み"
                    xlsSheet.cells(8, 4) = strBuf(8)
                    strBuf(9) = "給気機による給気量(A)＞排気機による排気量(B)により、" & L_W.Floor_1 & "天井裏(" & L_W.Floor_2 & "床裏)は居室より負圧に措置済み"
                    xlsSheet.cells(9, 4) = strBuf(9)
                    strBuf(10) = "給気機による給気量(A)＞排気機による排気量(B)により、" & L_W.Floor_1 & "床裏は居室より負圧に措置済み"
                    xlsSheet.cells(10, 4) = strBuf(10)
                Case 5
                    ' Floor numbers are formatted with a B prefix below ground: -2 gives "B2Ｆ" and
                    ' 3 gives "3Ｆ". Case 5 always uses rows 8 to 10, whatever the span between
                    ' RoofMin and RoofMax.
                    strFlr = "" : If iMaxFloor < 0 Then strFlr = "B" & iMaxFloor * -1 & "Ｆ" Else strFlr = iMaxFloor & "Ｆ"
                    strKenzai4 = "" : If iMinFloor < 0 Then strKenzai4 = "B" & iMinFloor * -1 & "Ｆ" Else strKenzai4 = iMinFloor & "Ｆ"

                    strBuf(8) = "給気機による給気量(A)＞排気機による排気量(B)により、" & strFlr & "天井裏は居室より負圧に措置済み"
                    xlsSheet.cells(8, 4) = strBuf(8)
                    strBuf(9) = "給気機による給気量(A)＞排気機による排気量(B)により、" & strKenzai4 & "天井裏(" & strFlr & "床裏)は居室より負圧に措置済み"
                    xlsSheet.cells(9, 4) = strBuf(9)
                    strBuf(10) = "給気機による給気量(A)＞排気機による排気量(B)により、" & strKenzai4 & "床裏は居室より負圧に措置済み"
                    xlsSheet.cells(10, 4) = strBuf(10)
            End Select
		End If
		
        ' Row labels in column B use the same row layout as the notes above.
        Select Case intNyuDan
            Case 1
                strBuf(8) = L_W.Floor_1 & "小屋裏"
                xlsSheet.cells(9, 2) = strBuf(8)
                strBuf(8) = L_W.Floor_1 & "床裏"
                xlsSheet.cells(10, 2) = strBuf(8)
            Case 2
                strBuf(8) = L_W.Floor_2 & "小屋裏"
                xlsSheet.cells(8, 2) = strBuf(8)
                strBuf(8) = L_W.Floor_1 & "天井裏"
                xlsSheet.cells(9, 2) = strBuf(8)
                strBuf(8) = L_W.Floor_1 & "床裏"
                xlsSheet.cells(10, 2) = strBuf(8)
            Case 3
                strBuf(8) = L_W.Floor_3 & "小屋裏"
                xlsSheet.cells(7, 2) = strBuf(8)
                strBuf(8) = L_W.Floor_2 & "天井裏"
                xlsSheet.cells(8, 2) = strBuf(8)
                strBuf(8) = L_W.Floor_1 & "天井裏"
                xlsSheet.cells(9, 2) = strBuf(8)
                strBuf(8) = L_W.Floor_1 & "床裏"
                xlsSheet.cells(10, 2) = strBuf(8)
            Case 4
                strBuf(8) = L_W.Floor_4 & "小屋裏"
                xlsSheet.cells(6, 2) = strBuf(8)
                strBuf(8) = L_W.Floor_3 & "天井裏"
                xlsSheet.cells(7, 2) = strBuf(8)
                strBuf(8) = L_W.Floor_2 & "天井裏"
                xlsSheet.cells(8, 2) = strBuf(8)
                strBuf(8) = L_W.Floor_1 & "天井裏"
                xlsSheet.cells(9, 2) = strBuf(8)
                strBuf(8) = L_W.Floor_1 & "床裏"
                xlsSheet.cells(10, 2) = strBuf(8)
            Case 5
                strFlr = "" : If iMaxFloor < 0 Then strFlr = "B" & iMaxFloor * -1 & "Ｆ" Else strFlr = iMaxFloor & "Ｆ"
                ' Finds the floor below the top one, skipping 0 because no floor 0 exists. So 4
                ' gives "3Ｆ" and 1 gives -1, "B1Ｆ". With RoofMin 1 and RoofMax 4, row 9 reads
                ' "1Ｆ～3Ｆ天井裏".
                i = iMaxFloor - 1 : If i = 0 Then i = -1
                strKenzai4 = "" : If i < 0 Then strKenzai4 = "B" & i * -1 & "Ｆ" Else strKenzai4 = i & "Ｆ"
                strRoofMin = "" : If iMinFloor < 0 Then strRoofMin = "B" & iMinFloor * -1 & "Ｆ" Else strRoofMin = iMinFloor & "Ｆ"

                strBuf(8) = strFlr & "小屋裏"
                xlsSheet.cells(8, 2) = strBuf(8)
                strBuf(8) = strRoofMin & "～" & strKenzai4 & "天井裏"
                xlsSheet.cells(9, 2) = strBuf(8)
                strBuf(8) = strRoofMin & "床裏"
                xlsSheet.cells(10, 2) = strBuf(8)
        End Select

        Select Case intNyuDan
            Case 1
                ' RowFrom to C is the block left empty above. 1 uses rows 9 and 10, so rows 6 to 8
                ' go; 2 and 5 drop rows 6 and 7; 3 drops row 6; 4 uses all five rows.
                RowFrom = 6 : C = 8
            Case 2
                RowFrom = 6 : C = 7
            Case 3
                RowFrom = 6 : C = 6
            Case 4
            Case 5
                RowFrom = 6 : C = 7
        End Select

        ' Deletion comes last because Delete shifts the lower rows up, and every earlier write
        ' relies on fixed row numbers. Value 0 (no tblBukken row or Floor 0) and 4 skip it.
        If intNyuDan <> 4 And intNyuDan <> 0 Then
            If PosY > 10 Then
                strFlr = "A" & Trim(Str(RowFrom)) & ":W" & Trim(Str(C))
            Else
                strFlr = "A" & Trim(Str(RowFrom)) & ":M" & Trim(Str(C))
            End If
            xlsSheet.range(strFlr).Delete()
        End If

    End Sub
End Module
