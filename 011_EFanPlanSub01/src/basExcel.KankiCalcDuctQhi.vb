' Fills the worksheet in xlsSheet from the rows of frmMain.flexDuctC, writing one sheet row per
' grid row from row 9 onward, and looks up room area, height and volume in tblRoom for the first
' row of each room group. Grid column 11 holds the room ID, and adjacent rows with the same ID
' form a group. Only the group's first row gets the room data and the column K value. Supply and
' exhaust columns switch to a count marker when gintQ9 or gintQ90 is 1. Unused template rows up to
' row 308 are then deleted down to a minimum block size, and border lines are redrawn according to
' intSw.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module basExcel

    Public Sub KankiCalcDuctQhi(ByRef intSw As Short, ByVal intKyouyouLineCnt As Short)
        Dim lngEndRow As Short
        Dim lngEndRow_1 As Short
        Dim lngDelRow As Short

        Dim intOldLine As Integer = -1
        Dim dblValue As Decimal
        Dim decInQ As Decimal
        Dim decOutQ As Decimal
        Dim decQ0 As Decimal
        Dim decDuctTop As Decimal
        Dim intKikiFlg_N As Short
        Dim lngRow As Short
        Dim intCnt As Short = 0
        Dim strValue As String
        Dim lngEndRowCol1 As Integer
        Dim strText0 As String
        Dim strText1 As String
        Dim intVentiQ As Integer
        Dim intQ0Q9 As Integer
        Dim intKyukiCnt As Short
        Dim intHaikiCnt As Short
        Dim intVentiQ_N As Short
        Dim intSyubetu As Short
        Dim strFname As String
        Dim lngDuctTopRow As Short
        Dim intRow As Short
        Dim intDataRow As Short
        Dim intQvent As Short
        Dim intDuctQvent As Short
        Dim intQ0 As Short
        Dim intToku As Short
        Dim intKyouyouOver As Short
        Dim intRowSize As Short
        Const CONST_XLS_Qvent = 313
        Const CONST_XLS_DuctQvent = 612
        Const CONST_XLS_DuctQ0 = 613
        Const CONST_XLS_Toku = 308


        Const CONST_XLS_VENTI_ROW As Short = 9
        Dim lngRowSize As Short

        lngDuctTopRow = 0
        intDataRow = 0
        intQvent = CONST_XLS_Qvent
        intDuctQvent = CONST_XLS_DuctQvent
        intQ0 = CONST_XLS_DuctQ0
        intVentiQ_N = CONST_XLS_VENTI_ROW
        intToku = CONST_XLS_Toku
        intSyubetu = 0
        ' strFname is reused here and later holds cell addresses. The text from GetKankiSyubetu(0,
        ' 2) goes to G9, a column the row loop never writes.
        strFname = GetKankiSyubetu(intSyubetu, 2)

        xlsSheet.cells(intVentiQ_N, 7) = strFname
        intVentiQ = 0
        intQ0Q9 = 0
        intKyukiCnt = 0
        intHaikiCnt = 0
        intKikiFlg_N = 0

        ' When gintQ9 is 1, the header in row 8 column H labels the supply column by inlet count,
        ' and intVentiQ switches on the marker logic below. gintQ90 does the same for exhaust in
        ' column I.
        Select Case gintQ9
            Case 1
                xlsSheet.cells(intVentiQ_N - 1, 8) = "給気口による  給気口数      個 "
                intVentiQ = 1
        End Select
        Select Case gintQ90
            Case 1
                xlsSheet.cells(intVentiQ_N - 1, 9) = "排気口による  排気口数      個 "
                intQ0Q9 = 1
        End Select

        intKyukiCnt = 0
        intHaikiCnt = 0
        ' lngEndRow is the last template row (308) that the deletion reaches. gintXls_P is the
        ' shared sheet row cursor: it moves one row per grid row and is left one past the last
        ' written row.
        lngEndRow = intToku
        gintXls_P = intVentiQ_N
        ' Grid rows 0 and 1 are skipped. With no data rows the loop never runs, and lngEndRow_1
        ' stays 0.
        For lngRow = 2 To frmMain.flexDuctC.Rows.Count - 1
            lngEndRowCol1 = CInt(frmMain.flexDuctC.Item(lngRow, 11))

            ' intOldLine starts at -1, so the first row always opens a group. Only adjacent equal
            ' IDs group together, so an ID that reappears later starts a new group.
            If intOldLine <> lngEndRowCol1 Then

                intOldLine = lngEndRowCol1
                lngDuctTopRow = lngRow
            End If

            strText0 = frmMain.flexDuctC.Item(lngRow, 0)

            xlsSheet.cells(gintXls_P, 2) = strText0
            strText1 = frmMain.flexDuctC.Item(lngRow, 1)

            xlsSheet.cells(gintXls_P, 3) = "  " & strText1

            gcmd.CommandText = "select * from tblRoom " & _
                                 " WHERE RoomID=" & lngEndRowCol1 & " order by RoomID"
            gdbRD = gcmd.ExecuteReader
            Do While gdbRD.Read
                ' Room data is written only on the group's first row. If the query returns several
                ' records, the last one read wins.
                If lngRow = lngDuctTopRow Then
                    xlsSheet.cells(gintXls_P, 4) = gdbRD.Item("RoomArea")
                    strValue = gdbRD.Item("RoomHeight")
                    If Not (CDecSafty(strValue) = 0) Then
                        xlsSheet.cells(gintXls_P, 5) = gdbRD.Item("RoomHeight")
                    End If
                    dblValue = gdbRD.Item("Roomarea") * gdbRD.Item("Roomheight")
                    ''add start 2014/07/23 障害No.28515対応 'Round_Cap関数作成し、他の帳票と同じ処理にする
                    dblValue = fRound_Cap(0, dblValue)
                    ''end
                    strFname = "F" & gintXls_P
                    ' The F cell is set to text format, right-aligned (-4152) and shrink-to-fit,
                    ' so the formatted volume string is shown as written.
                    xlsSheet.Range(strFname).NumberFormatLocal = "@"
                    xlsSheet.Range(strFname).HorizontalAlignment = -4152
                    xlsSheet.Range(strFname).ShrinkToFit = True
                    xlsSheet.cells(gintXls_P, 6) = Format(dblValue, strFormat_0)
                Else
                    xlsSheet.cells(gintXls_P, 6) = ""
                End If
            Loop
            gdbRD.Close()
            decInQ = CDecSafty(frmMain.flexDuctC(lngRow, DuctCIndex.InQ))
            decOutQ = CDecSafty(frmMain.flexDuctC(lngRow, DuctCIndex.OutQ))
            decQ0 = CDecSafty(frmMain.flexDuctC(lngRow, DuctCIndex.Q0))

            If intVentiQ = 1 Then

                ' A row shows "1" instead of a flow when the IsSizen_EA flag is not 1 and it is
                ' not the case of zero InQ with nonzero OutQ. Rows with zero InQ and nonzero Q0
                ' always keep the number. Example: InQ 0, OutQ 0, Q0 0 and flag 0 give "1", and
                ' intKyukiCnt rises by one.
                If decInQ <> 0 Or decQ0 = 0 Then
                    intKikiFlg_N = basKikiFlg_N.IsSizen_EA(GetKikiFlg_N(frmMain.flexDuctC(lngRow, DuctCIndex.Hinban)))
                    If intKikiFlg_N = 1 Then
                        xlsSheet.cells(gintXls_P, 8) = Format(decInQ, "0.00")
                    ElseIf decInQ = 0 And decOutQ <> 0 Then
                        xlsSheet.cells(gintXls_P, 8) = Format(decInQ, "0.00")
                    Else
                        xlsSheet.cells(gintXls_P, 8).numberformatlocal = "0"
                        xlsSheet.cells(gintXls_P, 8) = "1"
                        intKyukiCnt = intKyukiCnt + 1
                    End If
                Else
                    xlsSheet.cells(gintXls_P, 8) = Format(decInQ, "0.00")
                End If
            Else
                xlsSheet.cells(gintXls_P, 8) = Format(decInQ, "0.00")
            End If

            If intQ0Q9 = 1 Then
                If decOutQ <> 0 Or decQ0 = 0 Then
                    intKikiFlg_N = basKikiFlg_N.IsSizen_EA(GetKikiFlg_N(frmMain.flexDuctC(lngRow, DuctCIndex.Hinban)))

                    ' This mirrors the supply test, but the flag check is reversed: flag 0 with
                    ' zero OutQ shows the number. Example: OutQ 0, InQ 0, Q0 0 and flag 1 give "1"
                    ' and count one exhaust outlet.
                    If intKikiFlg_N = 0 And decOutQ = 0 Then
                        xlsSheet.cells(gintXls_P, 9) = Format(decOutQ, "0.00")
                    ElseIf decOutQ = 0 And decInQ <> 0 Then
                        xlsSheet.cells(gintXls_P, 9) = Format(decOutQ, "0.00")
                    Else
                        xlsSheet.cells(gintXls_P, 9).numberformatlocal = "0"
                        xlsSheet.cells(gintXls_P, 9) = "1"
                        intHaikiCnt = intHaikiCnt + 1
                    End If
                Else
                    xlsSheet.cells(gintXls_P, 9) = Format(decOutQ, "0.00")
                End If
            Else
                xlsSheet.cells(gintXls_P, 9) = Format(decOutQ, "0.00")

            End If

            xlsSheet.cells(gintXls_P, 10) = Format(decQ0, "0.00")
            lngEndRow_1 = gintXls_P
            ' On the group's first row, a zero in grid column 5 leaves K as it is rather than
            ' clearing it. Later rows are always cleared.
            If lngRow = lngDuctTopRow Then
                decDuctTop = frmMain.flexDuctC(lngRow, 5)
            Else
                decDuctTop = 0
            End If
            If decDuctTop = 0 Then
                If lngRow <> lngDuctTopRow Then
                    xlsSheet.cells(gintXls_P, 11) = ""
                End If
            Else
                xlsSheet.cells(gintXls_P, 11) = Format(decDuctTop, "0.00")
            End If

            ' lngRowSize is 0 on the first row and negative after it, so gintXls_P - 1 +
            ' lngRowSize always points at the sheet row just above the group's first row. Example:
            ' a group starting at grid row 2, now at row 4 with gintXls_P 11, gives 11 - 1 - 2 =
            ' 8. Each row of the group redraws that same border.
            lngRowSize = lngDuctTopRow - lngRow
            If gintXls_P - 1 + lngRowSize > 0 Then
                strFname = "K" & Trim(Str(gintXls_P - 1 + lngRowSize)) & ":" & _
                    "K" & Trim(Str(gintXls_P - 1 + lngRowSize))
                With xlsSheet.range(strFname).borders(4)
                    .LineStyle = 1
                    .Weight = 1
                End With

                strFname = "C" & Trim(Str(gintXls_P - 1 + lngRowSize)) & ":" & _
                    "F" & Trim(Str(gintXls_P - 1 + lngRowSize))

                With xlsSheet.range(strFname).borders(4)
                    .LineStyle = 1
                    .Weight = 1
                End With

            End If

            gintXls_P = gintXls_P + 1
        Next lngRow
        ' intRow is the count of sheet rows written. Example: last row 14 gives 14 - 9 + 1 = 6.
        intRow = lngEndRow_1 - intVentiQ_N + 1
        intKyouyouOver = 0
        intRowSize = 20
        ' The 20-row block shrinks by each line of intKyouyouLineCnt beyond 20, but never below 5
        ' or below the rows written. With 20 or more rows written, the block equals intRow.
        ' Example: 23 lines and 6 rows give 20 - 3 = 17.
        If intKyouyouLineCnt > 20 Then
            intKyouyouOver = intKyouyouLineCnt - 20
        End If
        If intRow < 20 Then
            intRowSize = intRowSize - intKyouyouOver
            If intRowSize < 5 Then
                intRowSize = 5
            End If
            If intRowSize < intRow Then
                intRowSize = intRow
            End If
        Else
            intRowSize = intRow
        End If

        ' Deletion is skipped only when the last written row is exactly 308. Otherwise columns A:Q
        ' are removed from lngDelRow through 308, for example from 9 + 17 = 26. Once 20 or more
        ' rows are written, lngDelRow is the row just after the last one written.
        If Not lngEndRow_1 = lngEndRow Then
            If lngEndRow_1 < intVentiQ_N + 20 Then
                lngDelRow = intVentiQ_N + intRowSize
            Else
                lngDelRow = lngEndRow_1 + 1
            End If
            strFname = "A" & Trim(Str(lngDelRow)) & ":Q" & Trim(Str(lngEndRow))
            xlsSheet.range(strFname).Delete()
            If intSw >= 1 Then
                ' The blank padding rows that remain get the same K and C:F borders as the data
                ' rows. The loop starts at row 9 when no data row was written.
                For lngRow = If(lngEndRow_1 = 0, intVentiQ_N, lngEndRow_1) To lngDelRow - 1
                    strFname = "K" & Trim(Str(lngRow)) & ":" & _
                            "K" & Trim(Str(lngRow))
                    With xlsSheet.range(strFname).borders(4)
                        .LineStyle = 1
                        .Weight = 1
                    End With

                    strFname = "C" & Trim(Str(lngRow)) & ":" & _
                            "F" & Trim(Str(lngRow))

                    With xlsSheet.range(strFname).borders(4)
                        .LineStyle = 1
                        .Weight = 1
                    End With
                Next lngRow
            End If
        End If


        ' This uses lngDelRow from the deletion step, so row lngDelRow - 1 is the last kept row.
        ' Weight 3 is used here against weight 1 for the inner lines.
        If intSw = 2 Then   '縦一連表形式フォーム
            'ダクト合計長が最大の罫線(上部) 
            strFname = "B" & Trim(Str(lngDelRow - 1)) & ":" & _
                "K" & Trim(Str(lngDelRow - 1))
            With xlsSheet.range(strFname).borders(4)
                .LineStyle = 1
                .Weight = 3
            End With

            'タイトル罫線(上部)
            strFname = "B8:" & _
                "K8"
            With xlsSheet.range(strFname).borders(4)
                .LineStyle = 1
                .Weight = 3
            End With
        End If
    End Sub


End Module
