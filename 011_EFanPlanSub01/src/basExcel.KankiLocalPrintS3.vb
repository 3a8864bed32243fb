' Writes the ventilation summary lists into Excel pages, making three passes over the
' frmMain.flexRoomK grid for rows whose trimmed item name is C01, C02 and C03 in turn. Each
' matching row has its room name, fan number, EI name and up to five numeric values copied onto a
' page cloned by ExSheetOpen2 from a template sheet in the book "Bプラン図". Each pass opens a new
' page at its first matching row, and again whenever the previous row was written at sheet row 48.
' Each new page advances the shared counter intPageNo. Every written grid row has that page number
' stored back into its SheetNo column.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Module basExcel

    ''' <summary>
    ''' intPageNo comes in as the last page already used and goes back to the caller advanced by one
    ''' for each page opened here. It is unchanged if no row is C01, C02 or C03.
    ''' </summary>
    Private Sub KankiLocalPrint_S3(ByRef intPageNo As Short)
        '   局所判定書（換気回数一覧表）作成()

        Dim i As Short
        ' In every xlsSheet.cells call below, intC is the sheet row and intR is the sheet column.
        ' intC = 48 also serves as the signal to open a new page.
        Dim intC As Short
        Dim intR As Short
        Dim NeedQ As Decimal
        ' First data row on a fresh page. It is reset to 14, 16 and 15 for the three sections.
        Dim setEndRow As Short
        ' Counts the matching rows in the current section. Only its test against zero matters, to
        ' spot the first match.
        Dim flag As Short
        '室名建具チェック時に使用
        Dim preRn As String
        Dim curRn As String

        '-------------------------------------------------------------------- 2016/08/19 START
        Dim sheetName As String
        Dim addName As String
        Dim bookName As String
        '-------------------------------------------------------------------- 2016/08/19  END

        i = 0
        intC = 0
        intR = 0
        flag = 0

        preRn = ""
        curRn = ""

        NeedQ = 0

        setEndRow = 14

        flag = 0

        '---------------------------------------------------------
        '換気回数（一覧）
        '---------------------------------------------------------
        '初期値は「0」とする
        For i = 1 To frmMain.flexRoomK.Rows.Count - 1 'UPGRADE_WARNING: frmMain に既定のインスタンスを使用すると--->ランタイムでエラーが発生する可能性があります。 を参照してください。
            ' Trim makes an item name with trailing blanks still match the Case labels.
            curRn = Trim(frmMain.flexRoomK.Item(i, flexRoomKIndex.ItemName))
            Select Case curRn
                Case "C01"
                    ' On the first match, intC is forced to 48 so the page-break test below opens
                    ' a page, whatever row value the previous section left behind.
                    If flag = 0 Then intC = 48 'begin Step 01
                ' Rows with any other item name jump to Next without writing cells or touching
                ' their SheetNo.
                Case Else : GoTo KankiL3
            End Select

            flag = flag + 1

            ' intC is 48 either at a section's first match or after the previous row was written
            ' at row 48. For C01, data starts at row 14, so rows 14 to 48 hold 35 entries and the
            ' 36th goes to row 14 of the next page.
            If intC = 48 Then 'begin step 01
                intPageNo = intPageNo + 1
                intC = 0
            End If
            If intC = 0 Then

                '2016/08/19 START ----------------------------------------------------------------------------------------------
                sheetName = "B換気回数（一覧）"
                addName = "換気回数（一覧）" & "(p_" & intPageNo & ")"
                bookName = "Bプラン図"
                ' The template is copied under a name such as 換気回数（一覧）(p_3). If this returns False
                ' the routine ends at once, skipping the later sections, and intPageNo keeps the
                ' increment it already received.
                If ExSheetOpen2(sheetName, addName, bookName) = False Then Exit Sub
                '2016/08/19 E N D  ---------------------------------------------------------------------------------------------

                frmMain.lblProcess.Text = "局所判定書 換気量算定一覧表 出力中" & vbNewLine & _
                                            "（換気回数）"
                frmMain.fraMess.BringToFront()
                ' DoEvents lets the progress label and frame repaint before the cell writes start.
                System.Windows.Forms.Application.DoEvents()
                frmMain.Cursor = Cursors.WaitCursor

                ' Header block in column 9: row 1 gets the version, row 2 the control number with
                ' the 管理No. prefix, row 3 the page number.
                intC = 1
                intR = 9
                xlsSheet.cells(intC, intR) = L_W.VerNo
                intC = 2
                intR = 9
                xlsSheet.cells(intC, intR) = "管理No." & Trim(L_W.KanriNo)
                intC = 3
                intR = 9
                xlsSheet.cells(intC, intR) = intPageNo

                ' Leaves intC on the first data row. Later matches on the same page step down one
                ' row each.
                intC = setEndRow

            Else
                intC = intC + 1
            End If

            intR = 2
            xlsSheet.cells(intC, intR) = frmMain.flexRoomK.Item(i, flexRoomKIndex.RoomName)

            intR = 3
            xlsSheet.cells(intC, intR) = frmMain.flexRoomK.Item(i, flexRoomKIndex.FanNo)

            intR = 4
            xlsSheet.cells(intC, intR) = frmMain.flexRoomK.Item(i, flexRoomKIndex.EIName)

            intR = 5
            ' C01 places In_0 to In_3 in columns 5 to 8 and NeedQ in column 9. A zero result
            ' writes nothing, so the template's cell is kept, and the same holds for every numeric
            ' column.
            NeedQ = CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.In_0))
            If NeedQ <> 0 Then
                xlsSheet.cells(intC, intR) = NeedQ
            End If

            intR = 6
            NeedQ = CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.In_1))
            If NeedQ <> 0 Then
                xlsSheet.cells(intC, intR) = NeedQ
            End If

            intR = 7
            NeedQ = CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.In_2))
            If NeedQ <> 0 Then
                xlsSheet.cells(intC, intR) = NeedQ
            End If

            intR = 8
            NeedQ = CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.In_3))
            If NeedQ <> 0 Then
                xlsSheet.cells(intC, intR) = NeedQ
            End If

            intR = 9
            NeedQ = CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.NeedQ))
            If NeedQ <> 0 Then
                xlsSheet.cells(intC, intR) = NeedQ
            End If

            'シート№の確保
            frmMain.flexRoomK.Item(i, flexRoomKIndex.SheetNo) = intPageNo


' Skipped rows land here, so the page-break test and the row cursor only ever move on matching
' rows.
KankiL3:
        Next
        '---------------------------------------------------------
        '人員密度（一覧）
        '---------------------------------------------------------
        setEndRow = 16
        ' Second section: data starts at row 16, which gives 33 rows per page before the break at
        ' 48.
        flag = 0
        For i = 1 To frmMain.flexRoomK.Rows.Count - 1 'UPGRADE_WARNING: frmMain に既定のインスタンスを使用すると--->ランタイムでエラーが発生する可能性があります。 を参照してください。
            curRn = Trim(frmMain.flexRoomK.Item(i, flexRoomKIndex.ItemName))
            Select Case curRn
                Case "C02"
                    ' As in the first section, the first C02 row forces a new page, so C02 never
                    ' shares a page with C01.
                    If flag = 0 Then intC = 48 'begin Step 01
                Case Else : GoTo KankiL4
            End Select

            flag = flag + 1

            If intC = 48 Then 'begin step 01
                intPageNo = intPageNo + 1
                intC = 0
            End If
            If intC = 0 Then

                '2016/08/19 START ----------------------------------------------
                sheetName = "B人員密度（一覧）"
                addName = "人員密度（一覧）" & "(p_" & intPageNo & ")"
                bookName = "Bプラン図"
                If ExSheetOpen2(sheetName, addName, bookName) = False Then Exit Sub
                '2016/08/19 E N D  -------------------------------------------------

                frmMain.lblProcess.Text = "局所判定書 換気量算定一覧表 出力中" & vbNewLine & _
                                            "（人員密度）"
                frmMain.fraMess.BringToFront()
                System.Windows.Forms.Application.DoEvents()
                frmMain.Cursor = Cursors.WaitCursor

                intC = 1
                intR = 9
                xlsSheet.cells(intC, intR) = L_W.VerNo
                intC = 2
                intR = 9
                xlsSheet.cells(intC, intR) = "管理No." & Trim(L_W.KanriNo)
                intC = 3
                intR = 9
                xlsSheet.cells(intC, intR) = intPageNo

                intC = setEndRow

            Else
                intC = intC + 1
            End If

            intR = 2
            xlsSheet.cells(intC, intR) = frmMain.flexRoomK.Item(i, flexRoomKIndex.RoomName)

            intR = 3
            xlsSheet.cells(intC, intR) = frmMain.flexRoomK.Item(i, flexRoomKIndex.FanNo)

            intR = 4
            xlsSheet.cells(intC, intR) = frmMain.flexRoomK.Item(i, flexRoomKIndex.EIName)

            intR = 5
            ' C02 uses a different column order: In_2 goes to column 5, In_0 to 6, In_1 to 7, In_3
            ' to 8 and NeedQ to 9.
            NeedQ = CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.In_2))
            If NeedQ <> 0 Then
                xlsSheet.cells(intC, intR) = NeedQ
            End If

            intR = 6
            NeedQ = CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.In_0))
            If NeedQ <> 0 Then
                xlsSheet.cells(intC, intR) = NeedQ
            End If

            intR = 7
            NeedQ = CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.In_1))
            If NeedQ <> 0 Then
                xlsSheet.cells(intC, intR) = NeedQ
            End If

            intR = 8
            NeedQ = CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.In_3))
            If NeedQ <> 0 Then
                xlsSheet.cells(intC, intR) = NeedQ
            End If

            intR = 9
            NeedQ = CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.NeedQ))
            If NeedQ <> 0 Then
                xlsSheet.cells(intC, intR) = NeedQ
            End If

            'シート№の確保
            frmMain.flexRoomK.Item(i, flexRoomKIndex.SheetNo) = intPageNo


KankiL4:
        Next
        '---------------------------------------------------------
        '占有面積（一覧）
        '---------------------------------------------------------
        setEndRow = 15
        ' Third section: data starts at row 15, giving 34 rows per page. This layout is one column
        ' narrower than the first two.
        flag = 0
        For i = 1 To frmMain.flexRoomK.Rows.Count - 1 'UPGRADE_WARNING: frmMain に既定のインスタンスを使用すると--->ランタイムでエラーが発生する可能性があります。 を参照してください。
            curRn = Trim(frmMain.flexRoomK.Item(i, flexRoomKIndex.ItemName))
            Select Case curRn
                Case "C03"
                    ' The first C03 row starts its own page, using the same intC = 48 trigger as
                    ' the sections above.
                    If flag = 0 Then intC = 48 'begin Step 01
                Case Else : GoTo KankiL5
            End Select

            flag = flag + 1

            If intC = 48 Then 'begin step 01
                intPageNo = intPageNo + 1
                intC = 0
            End If
            If intC = 0 Then

                '2016/08/19 START ----------------------------------------------
                sheetName = "B占有面積（一覧）"
                addName = "占有面積（一覧）" & "(p_" & intPageNo & ")"
                bookName = "Bプラン図"
                If ExSheetOpen2(sheetName, addName, bookName) = False Then Exit Sub
                '2016/08/19 E N D  ----------------------------------------------

                frmMain.lblProcess.Text = "局所判定書 換気量算定一覧表 出力中" & vbNewLine & _
                                            "（占有面積）"
                frmMain.fraMess.BringToFront()
                System.Windows.Forms.Application.DoEvents()
                frmMain.Cursor = Cursors.WaitCursor

                intC = 1
                ' On this template the header block sits in column 8 instead of column 9.
                intR = 8
                xlsSheet.cells(intC, intR) = L_W.VerNo
                intC = 2
                intR = 8
                xlsSheet.cells(intC, intR) = "管理No." & Trim(L_W.KanriNo)
                intC = 3
                intR = 8
                xlsSheet.cells(intC, intR) = intPageNo

                intC = setEndRow

            Else
                intC = intC + 1
            End If

            intR = 2
            xlsSheet.cells(intC, intR) = frmMain.flexRoomK.Item(i, flexRoomKIndex.RoomName)

            intR = 3
            xlsSheet.cells(intC, intR) = frmMain.flexRoomK.Item(i, flexRoomKIndex.FanNo)

            intR = 4
            xlsSheet.cells(intC, intR) = frmMain.flexRoomK.Item(i, flexRoomKIndex.EIName)

            intR = 5
            ' C03 writes In_1 to column 5, In_0 to 6, In_2 to 7 and NeedQ to 8. In_3 is not
            ' printed in this section.
            NeedQ = CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.In_1))
            If NeedQ <> 0 Then
                xlsSheet.cells(intC, intR) = NeedQ
            End If

            intR = 6
            NeedQ = CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.In_0))
            If NeedQ <> 0 Then
                xlsSheet.cells(intC, intR) = NeedQ
            End If

            intR = 7
            NeedQ = CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.In_2))
            If NeedQ <> 0 Then
                xlsSheet.cells(intC, intR) = NeedQ
            End If

            intR = 8
            NeedQ = CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.NeedQ))
            If NeedQ <> 0 Then
                xlsSheet.cells(intC, intR) = NeedQ
            End If
            'シート№の確保
            frmMain.flexRoomK.Item(i, flexRoomKIndex.SheetNo) = intPageNo


' Reaching the end of this loop finishes the routine. intPageNo then holds the number of the last
' page opened, for the caller to continue from.
KankiL5:
        Next
    End Sub

End Module
