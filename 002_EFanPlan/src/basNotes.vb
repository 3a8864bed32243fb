' Imports one notes CSV file into the work database. The file is read twice, both times in the
' encoding chosen by intUTF8 (the default code page or UTF-8). The first read, line by line,
' records which record lines exist; the second loads the file into the hidden flexNotes grid
' through LoadGrid. GetNots then takes fixed grid rows into tables: row 0 into tblNots01, row 1
' into tblNots02, rows 2 and 4 into tblNots022, and row 7 into tblNots08. Each row's cells are
' staged in frmMain.dgView, whose columns are rebuilt from each table's field names, and each
' written cell gets its own UPDATE. The staged values are then read back by column index to fill
' summary fields in tblBukken, tblNots03 and tblBukken3, with every statement going through the
' shared gcmd and gcnDatabase.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports C1.C1Zip
Imports System.IO
Imports System.IO.File
Imports System.Data.SqlClient
Imports System.Text


Partial Module basNotes

    ''' <summary>
    ''' A blank or whitespace file name returns at once with nothing opened. intUTF8 0 reads the
    ''' file with FileOpen and Encoding.Default, and 1 reads it as UTF-8 through ADODB.Stream. Any
    ''' other value skips both reads and the LoadGrid call. strKanriNo replaces the file's first
    ''' column when tblNots01 is filled, and it becomes tblBukken.KanriNo in the tblNots022 branch.
    ''' Neither ByRef argument is reassigned.
    ''' </summary>
    Public Sub GetNots(ByRef strFileName As String, ByRef strKanriNo As String, Optional ByVal intUTF8 As Short = 0)
        ' Slots 1 to 5 end up holding the first, second, third, fifth and eighth file lines (see
        ' the read loops). Later code tests only whether they are empty, to decide which sections
        ' to import.
        Dim strF(67) As String
        Dim strFF As String
        Dim intFF As Short
        Dim strItems As String
        ' Counts every line read, so after reading it equals the file's line count. A value of 2
        ' shortens the tblNots01 and tblNots02 field loops to 67 fields.
        Dim intF As Short
        Dim intR As Short
        Dim intC As Short
        Dim intN As Short

        Dim strTableNM As String
        Dim fg As C1FlexGrid

        Dim strSQL As String
        Dim dgvR As DataGridViewRow
        ' dgView is the staging area for the whole import. Each section rebuilds its columns from
        ' one table's field names and holds the imported row(s), and later sections read values
        ' back with .Item(column, row).
        With frmMain.dgView
            strItems = ""
            intF = 0

            If Trim(strFileName) = "" Then
                Exit Sub
            End If

            Select Case intUTF8

                    ' UNICODE
                Case 0
                    intFF = FreeFile()
                    ' LockReadWrite keeps other processes from opening the file during this loop.
                    ' FileClose runs before LoadGrid opens the same file a second time.
                    FileOpen(intFF, strFileName, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite)
                    strFF = ""
                    For intN = 0 To 66
                        strF(intN) = ""
                    Next

                    intF = 0
                    Do Until EOF(intFF)
                        strFF = LineInput(intFF)
                        If strF(1) = "" Then
                            strF(1) = strFF
                        ElseIf strF(2) = "" Then
                            strF(2) = strFF
                        ElseIf strF(3) = "" Then
                            strF(3) = strFF
                        ElseIf strF(4) = "" Then
                            If intF = 3 Then
                            Else
                                strF(4) = strFF
                            End If
                        ElseIf strF(5) = "" Then
                            If intF = 5 Then
                            Else
                                If intF = 6 Then
                                Else
                                    strF(5) = strFF
                                End If
                            End If
                        Else
                        End If
                        ' Incremented for skipped lines too, so the tests for 3, 5 and 6 refer to
                        ' zero-based line positions.
                        intF = intF + 1
                    Loop
                    FileClose(intFF)

                ' Only strF(1) to strF(5) are cleared in this branch, and strItems briefly holds
                ' the path passed to LoadFromFile.
                Case 1
                    ' UTF8
                    intF = 0

                    strItems = strFileName
                    strF(1) = ""
                    strF(2) = ""
                    strF(3) = ""
                    strF(4) = ""
                    strF(5) = ""

                    ' adoStream is an untyped late-bound COM object, so every member call below is
                    ' resolved at run time.
                    Dim adoStream
                    '必要な参照設定：Microsoft ActiveX Data Objects 2.5 Library'
                    'Option StrictはOFFにしないとコンパイルエラーになります'
                    adoStream = CreateObject("ADODB.Stream")
                    ' Charset is set before the stream is opened and loaded, so ReadText decodes
                    ' the content as UTF-8.
                    adoStream.Charset = "UTF-8"
                    adoStream.Open()
                    adoStream.LoadFromFile(strItems)


                    ' ReadText(-2) returns one line per call; the slot rules are the same as in
                    ' the default-encoding loop above.
                    Do While Not adoStream.EOS
                        ' １行読み込み

                        strFF = adoStream.ReadText(-2)
                        If strF(1) = "" Then
                            strF(1) = strFF
                        ElseIf strF(2) = "" Then
                            strF(2) = strFF
                        ElseIf strF(3) = "" Then
                            strF(3) = strFF
                        ElseIf strF(4) = "" Then
                            If intF = 3 Then
                            Else
                                strF(4) = strFF
                            End If
                        ElseIf strF(5) = "" Then
                            If intF = 5 Then
                            Else
                                If intF = 6 Then
                                Else
                                    strF(5) = strFF
                                End If
                            End If
                        Else
                        End If
                        intF = intF + 1

                    Loop

                    ' The stream is closed and released before the grid reads the same file.
                    adoStream.Close()
                    adoStream = Nothing

            End Select

            intR = 0
            intN = 0
            fg = frmMain.flexNotes
            ' The grid is hidden and cut down to one fixed row and no fixed columns. LoadGrid with
            ' IncludeFixedCells then puts the first file line in row 0 and each later line in the
            ' next row, so grid row numbers equal zero-based file line numbers.
            With fg
                .Visible = False
                .Rows.Count = 1
                .Cols.Count = 1
                .Rows.Fixed = 1
                .Cols.Fixed = 0
            End With

            Select Case intUTF8

                Case 0
                    ' The encoding here must match the one used in the line read above, or
                    ' non-ASCII cell text is decoded differently from the slot check.
                    fg.LoadGrid(strFileName, FileFormatEnum.TextComma, FileFlags.IncludeFixedCells, System.Text.Encoding.Default)

                Case 1
                    fg.LoadGrid(strFileName, FileFormatEnum.TextComma, FileFlags.IncludeFixedCells, System.Text.Encoding.UTF8)

            End Select


            ' The database is chosen by L_W.KanriNo and the work folder, not by the strKanriNo
            ' argument.
            Call OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
            ' When Open_Check fails, the connection is closed if it is open. If it pointed at the
            ' target data source, the folder's last-write time is reset, with any error from that
            ' reset ignored, and nothing is imported.
            If Not Open_Check() Then
                If gcnDatabase.State = ConnectionState.Open Then
                    gcnDatabase.Close()
                    If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                        On Error Resume Next
                        Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                        On Error GoTo 0
                    End If
                End If
                Exit Sub
            End If

            Call ChkDBTable_Notes()

            Dim intRtn As Integer
            Dim strCMD As String

            Dim blResult As Boolean

            '基本情報
            strTableNM = "tblNots01"

            ' select * is used only to learn tblNots01's field names. The reader is closed before
            ' the next statement because gcmd and its connection run every command in this method.
            gcmd.CommandText = "select * from " & strTableNM
            gdbRD = gcmd.ExecuteReader

            '列見出し取得
            .ColumnCount = 0
            .Rows.Clear()
            Dim i As Integer
            For i = 0 To gdbRD.FieldCount - 1
                ' Column k of dgView gets field k's name as HeaderText. The per-cell UPDATEs take
                ' the column name from that text, so a dgView column index equals the table's
                ' field index.
                .Columns.Add("Column" & (i + 1), gdbRD.GetName(i))
            Next

            gdbRD.Close()

            ' Emptying the table and seeding one RecNo 1 row means the UPDATEs below, which have
            ' no WHERE clause, change exactly that row.
            gcmd.Parameters.Clear()
            gcmd.CommandText = "DELETE FROM " & strTableNM
            gcmd.ExecuteNonQuery()
            gcmd.Parameters.Clear()
            strSQL = "INSERT INTO " & strTableNM & " (RecNo) VALUES (1)"
            gcmd.CommandText = strSQL


            intRtn = gcmd.ExecuteNonQuery
            ' One blank row holds the imported values. intR = 0 reads the file's first line.
            .Rows.Add()
            dgvR = .Rows(0)
            intC = 1
            intR = 0

            '2020/03/05 コメント削除 ADD
            Dim temp_str As String
            '#2020/03/05 コメント削除 ADD

            Do Until False


                ' Grid column intC - 1 goes to dgView and table field intC, so file column 0 lands
                ' in field 1 and field 0 is never written here. For example, intC = 58 takes file
                ' column 57 and writes the field named by Columns(58).HeaderText.
                intN = intC - 1

                strItems = fg.GetData(intR, intN)
                If strItems <> "" Then
                    '2020/04/22 コメント出力対応 MODIFY -------------------------------
                    temp_str = strItems
                    ' Replace is case-sensitive and matches anywhere inside the text, so "true"
                    ' and "false" become "1" and "0" while "True" is left as is.
                    strItems = temp_str.Replace("true", "1")
                    temp_str = strItems
                    strItems = temp_str.Replace("false", "0")
                    '#2020/04/22 コメント出力対応 MODIFY ------------------------------
                End If
                strCMD = Trim(Str(intC))

                ' Empty cells are skipped, so those fields keep what the seeding INSERT left. When
                ' the file has any value in the first column, strKanriNo is stored instead, so
                ' .Item(1, 0) later reads the argument rather than the file.
                If strItems <> "" Then
                    If intC = 1 Then
                        dgvR.Cells(intC).Value = strKanriNo
                        gcmd.Parameters.Clear()
                        ' The column name is inserted from HeaderText as plain text; only the
                        ' value passes through SqlQuote.
                        gcmd.CommandText = "UPDATE " & strTableNM & " SET " & .Columns(intC).HeaderText & " = '" & SqlQuote(strKanriNo) & "'"
                        intRtn = gcmd.ExecuteNonQuery
                    Else
                        dgvR.Cells(intC).Value = strItems
                        gcmd.Parameters.Clear()
                        gcmd.CommandText = "UPDATE " & strTableNM & " SET " & .Columns(intC).HeaderText & " = '" & SqlQuote(strItems) & "'"
                        intRtn = gcmd.ExecuteNonQuery
                    End If

                End If

                intC = intC + 1
                ' intF = 2 means the file had exactly two lines; then fields 1 to 67 (file columns
                ' 0 to 66) are imported, otherwise fields 1 to 76. These tests are the loop's only
                ' exit.
                If intF = 2 Then

                    If intC > 67 Then
                        Exit Do
                    End If


                Else
                    If intC > 76 Then
                        Exit Do
                    End If
                End If
            Loop

            ' Gate for the tblBukken and tblNots03 summaries. They read staged row 0, whose column
            ' n holds file column n - 1 of the first line.
            If .Rows.Count > 1 Then
                dgvR = .Rows(0)

                ' tblBukken is cleared and seeded with RecNo 1 only when it has no rows. Existing
                ' rows are kept, and the UPDATE below has no WHERE clause, so it changes every one
                ' of them.
                strTableNM = "tblBukken"
                gcmd.CommandText = "select * from tblBukken"
                gdbRD = gcmd.ExecuteReader
                blResult = gdbRD.HasRows
                gdbRD.Close()
                If blResult = False Then
                    gcmd.Parameters.Clear()
                    gcmd.CommandText = "DELETE FROM " & strTableNM
                    'Delete文を実行
                    intRtn = gcmd.ExecuteNonQuery
                    gcmd.Parameters.Clear()
                    gcmd.CommandText = "INSERT INTO " & strTableNM & " (RecNo) VALUES (1)"
                    intRtn = gcmd.ExecuteNonQuery
                End If

                gcmd.Parameters.Clear()

                ' Both branches start the SET list, KanriNo = KanriNo being a no-op, so every
                ' later field can be appended with a leading comma.
                If Trim(CStr(.Item(1, 0).Value)) <> "" Then
                    gcmd.CommandText = "UPDATE " & strTableNM & " SET KanriNo  = '" & SqlQuote(Trim(CStr(.Item(1, 0).Value))) & "'"
                Else
                    gcmd.CommandText = "UPDATE " & strTableNM & " SET KanriNo  = KanriNo"
                End If

                If Trim(CStr(.Item(58, 0).Value)) <> "" Then
                    strItems = Trim(CStr(.Item(58, 0).Value))

                    intN = 0
                    ' Person is cut before the first half-width "(" found from the third character
                    ' on. InStr is one-based, so intN is the count of characters before the
                    ' bracket. Example: "ABCD(x)" gives InStr 5, intN 4 and Person "ABCD". A
                    ' bracket at position 3, or none (InStr 0, intN -1), fails intN > 2. The
                    ' full-width bracket is then tried the same way, and if both fail the text
                    ' goes through AnsiLeftB with 20.
                    intN = InStr(3, strItems, "(") - 1

                    If intN > 2 Then
                        strItems = strItems.Substring(0, intN)
                    Else
                        intN = InStr(3, strItems, "（") - 1
                        If intN > 2 Then
                            strItems = strItems.Substring(0, intN)
                        Else
                            strItems = AnsiLeftB(strItems, 20)
                        End If
                    End If

                    gcmd.CommandText = gcmd.CommandText & " ,Person  = '" & SqlQuote(Trim(strItems)) & "'"

                Else
                    ' Blank source fields are written as a single space rather than an empty
                    ' string, here and in every section below.
                    gcmd.CommandText = gcmd.CommandText & " ,Person  = ' '"
                End If

                ' RTrim keeps any leading spaces of Kenmei, unlike the fields that use Trim.
                If Trim(CStr(.Item(29, 0).Value)) <> "" Then
                    gcmd.CommandText = gcmd.CommandText & " ,Kenmei  = '" & SqlQuote(RTrim(CStr(.Item(29, 0).Value))) & "'"
                Else
                    gcmd.CommandText = gcmd.CommandText & " ,Kenmei  = ' '"
                End If

                ' LocationCodeNew, FireAreaCode and HiLoCode always get 9 and KenzaiCode gets 1,
                ' whatever the file holds.
                gcmd.CommandText = gcmd.CommandText & " ,LocationCodeNew=9"
                gcmd.CommandText = gcmd.CommandText & " ,FireAreaCode=9"
                ' PowerSourceCode is set only for exactly "50Hz" (0) or "60Hz" (1); any other text
                ' leaves the stored value unchanged.
                If Trim(CStr(.Item(31, 0).Value)) = "50Hz" Then
                    gcmd.CommandText = gcmd.CommandText & " ,PowerSourceCode = 0"
                ElseIf Trim(CStr(.Item(31, 0).Value)) = "60Hz" Then
                    gcmd.CommandText = gcmd.CommandText & " ,PowerSourceCode = 1"
                End If

                ' The three ventilation texts map to 0, 1 and 2. Any other text, blank included,
                ' falls back to 1, the same as "0.5回/ｈ".
                Select Case Trim(.Item(43, 0).Value)
                    Case "0.3回/ｈ"
                        gcmd.CommandText = gcmd.CommandText & " ,VentilationCountCode = 0"
                    Case "0.5回/ｈ"
                        gcmd.CommandText = gcmd.CommandText & " ,VentilationCountCode = 1"
                    Case "0.7回/ｈ"
                        gcmd.CommandText = gcmd.CommandText & " ,VentilationCountCode = 2"
                    Case Else
                        gcmd.CommandText = gcmd.CommandText & " ,VentilationCountCode = 1"
                End Select

                ' Areas pass through CSngSafty and CStr and are written as unquoted numbers.
                ' Staged columns 34 to 37 feed B1F, 1F, 2F and 3F.
                gcmd.CommandText = gcmd.CommandText & " ,Area1F = " & CStr(CSngSafty(.Item(35, 0).Value))
                gcmd.CommandText = gcmd.CommandText & " ,Area2F = " & CStr(CSngSafty(.Item(36, 0).Value))
                gcmd.CommandText = gcmd.CommandText & " ,Area3F = " & CStr(CSngSafty(.Item(37, 0).Value))
                gcmd.CommandText = gcmd.CommandText & " ,AreaB1F = " & CStr(CSngSafty(.Item(34, 0).Value))
                gcmd.CommandText = gcmd.CommandText & " ,KenzaiCode = 1"

                ' Sesyu set here from column 10 is overwritten later from tblNots022 column 9 when
                ' that section runs.
                If Trim(CStr(.Item(10, 0).Value)) <> "" Then
                    gcmd.CommandText = gcmd.CommandText & " ,Sesyu  = '" & SqlQuote(Trim(CStr(.Item(10, 0).Value))) & "'"
                Else
                    gcmd.CommandText = gcmd.CommandText & " ,Sesyu  = ' '"
                End If

                gcmd.CommandText = gcmd.CommandText & " ,HiLoCode = 9"

                intRtn = gcmd.ExecuteNonQuery

                '相手先1
                strTableNM = "tblNots03"
                gcmd.Parameters.Clear()
                ' tblNots03 is emptied so only RecNo 1 exists. The UPDATE starts with the no-op
                ' SET RecNo=1 so each field can follow after a comma, and it ends with WHERE
                ' RecNo=1.
                gcmd.CommandText = "DELETE FROM " & strTableNM
                'Delete文を実行
                intRtn = gcmd.ExecuteNonQuery
                gcmd.Parameters.Clear()
                strSQL = "INSERT INTO " & strTableNM & " (RecNo) VALUES (1)"
                gcmd.CommandText = strSQL


                intRtn = gcmd.ExecuteNonQuery
                gcmd.Parameters.Clear()
                gcmd.CommandText = "UPDATE " & strTableNM & " SET RecNo=1 "

                ' Staged columns 2, 4, 8, 5, 6 and 3 fill Aite, Tan, Adress, Tel, Fax and Buka.
                ' Aite keeps the untrimmed text cut by AnsiLeftB at 50, and Aite_New holds the
                ' whole trimmed text.
                If Trim(CStr(.Item(2, 0).Value)) <> "" Then
                    '2021/06/02 メンテダイアログ改良 MODIFY -------------------------------
                    gcmd.CommandText = gcmd.CommandText & " ,Aite  = '" & SqlQuote(AnsiLeftB(CStr(.Item(2, 0).Value), 50)) & "'"

                    gcmd.CommandText = gcmd.CommandText & " ,Aite_New  = '" & SqlQuote(Trim(CStr(.Item(2, 0).Value))) & "'"

                    '#2021/06/02 メンテダイアログ改良 MODIFY ------------------------------
                Else
                    gcmd.CommandText = gcmd.CommandText & " ,Aite  = ' '"
                    '2021/06/02 メンテダイアログ改良 ADD -------------------------------
                    gcmd.CommandText = gcmd.CommandText & " ,Aite_New  = ' '"
                    '#2021/06/02 メンテダイアログ改良 ADD ------------------------------
                End If

                If Trim(CStr(.Item(4, 0).Value)) <> "" Then
                    gcmd.CommandText = gcmd.CommandText & " ,Tan  = '" & SqlQuote(Trim(CStr(.Item(4, 0).Value))) & "'"
                Else
                    gcmd.CommandText = gcmd.CommandText & " ,Tan  = ' '"
                End If

                If Trim(CStr(.Item(8, 0).Value)) <> "" Then
                    gcmd.CommandText = gcmd.CommandText & " ,Adress  = '" & SqlQuote(Trim(CStr(.Item(8, 0).Value))) & "'"
                Else
                    gcmd.CommandText = gcmd.CommandText & " ,Adress  = ' '"
                End If

                If Trim(CStr(.Item(5, 0).Value)) <> "" Then
                    gcmd.CommandText = gcmd.CommandText & " ,Tel  = '" & SqlQuote(Trim(CStr(.Item(5, 0).Value))) & "'"
                Else
                    gcmd.CommandText = gcmd.CommandText & " ,Tel  = ' '"
                End If

                If Trim(CStr(.Item(6, 0).Value)) <> "" Then
                    gcmd.CommandText = gcmd.CommandText & " ,Fax  = '" & SqlQuote(Trim(CStr(.Item(6, 0).Value))) & "'"
                Else
                    gcmd.CommandText = gcmd.CommandText & " ,Fax  = ' '"
                End If

                If Trim(CStr(.Item(3, 0).Value)) <> "" Then
                    gcmd.CommandText = gcmd.CommandText & " ,Buka  = '" & SqlQuote(Trim(CStr(.Item(3, 0).Value))) & "'"
                Else
                    gcmd.CommandText = gcmd.CommandText & " ,Buka  = ' '"
                End If
                gcmd.CommandText = gcmd.CommandText & " WHERE RecNo=1"

                intRtn = gcmd.ExecuteNonQuery

            End If
            '担当者
            strTableNM = "tblNots02"

            ' tblNots02 repeats the tblNots01 pattern for grid row 1, the file's second line. Its
            ' columns are rebuilt from the field names, the table is reseeded with RecNo 1, and
            ' each non-empty cell gets one unfiltered UPDATE.
            gcmd.CommandText = "select * from " & strTableNM
            gdbRD = gcmd.ExecuteReader

            '列見出し取得
            .ColumnCount = 0
            .Rows.Clear()
            For i = 0 To gdbRD.FieldCount - 1
                .Columns.Add("Column" & (i + 1), gdbRD.GetName(i))
            Next

            gdbRD.Close()

            gcmd.Parameters.Clear()
            gcmd.CommandText = "DELETE FROM " & strTableNM
            gcmd.ExecuteNonQuery()

            gcmd.Parameters.Clear()
            gcmd.CommandText = "INSERT INTO " & strTableNM & " (RecNo) VALUES (1)"
            gcmd.ExecuteNonQuery()

            dgvR = .Rows(0)
            intC = 1
            ' Row 1 of the grid; the column mapping is the same shift by one as in tblNots01, but
            ' no cell is replaced by strKanriNo here.
            intR = 1

            Do Until False

                intN = intC - 1

                strItems = fg.GetData(intR, intN)
                If strItems <> "" Then
                    '2020/04/22 コメント出力対応 MODIFY -------------------------------
                    temp_str = strItems
                    strItems = temp_str.Replace("true", "1")
                    temp_str = strItems
                    strItems = temp_str.Replace("false", "0")
                    '#2020/04/22 コメント出力対応 MODIFY ------------------------------
                End If
                strCMD = Trim(Str(intC))

                If strItems <> "" Then
                    dgvR.Cells(intC).Value = strItems

                    gcmd.Parameters.Clear()
                    gcmd.CommandText = "UPDATE " & strTableNM & " SET " & .Columns(intC).HeaderText & " = '" & SqlQuote(strItems) & "'"
                    gcmd.ExecuteNonQuery()
                End If

                intC = intC + 1
                ' Fields 1 to 67 when the file had two lines, otherwise fields 1 to 120.
                If intF = 2 Then

                    If intC > 67 Then
                        Exit Do
                    End If

                Else
                    If intC > 120 Then
                        Exit Do
                    End If
                End If

            Loop

            ' strF(3) has text only when a third line was read, so tblNots022 is imported only
            ' then. Its first record comes from grid row 2 and an optional second from grid row 4.
            If strF(3) <> "" Then

                '追加工事
                strTableNM = "tblNots022"

                gcmd.CommandText = "select * from " & strTableNM
                gdbRD = gcmd.ExecuteReader

                '列見出し取得
                .ColumnCount = 0
                .Rows.Clear()
                For i = 0 To gdbRD.FieldCount - 1
                    .Columns.Add("Column" & (i + 1), gdbRD.GetName(i))
                Next

                gdbRD.Close()
                gcmd.Parameters.Clear()
                ' Unlike tblNots01 and tblNots02, every field from 1 to 54 is written here, blanks
                ' as a single space. Each UPDATE is limited to RecNo 1 because a RecNo 2 row may
                ' be added next.
                gcmd.CommandText = "DELETE FROM " & strTableNM
                gcmd.ExecuteNonQuery()
                gcmd.Parameters.Clear()
                gcmd.CommandText = "INSERT INTO " & strTableNM & " (RecNo) VALUES (1)"
                gcmd.ExecuteNonQuery()

                ' After Rows.Clear this added row is row 0, holding the first tblNots022 record.
                .Rows.Add()
                dgvR = .Rows(0)
                intC = 1
                intR = 2
                Do Until False


                    intN = intC - 1

                    strItems = fg.GetData(intR, intN)
                    If strItems <> "" Then
                        '2020/04/22 コメント出力対応 MODIFY -------------------------------
                        temp_str = strItems
                        strItems = temp_str.Replace("true", "1")
                        temp_str = strItems
                        strItems = temp_str.Replace("false", "0")
                        '#2020/04/22 コメント出力対応 MODIFY ------------------------------
                    End If
                    strCMD = Trim(Str(intC))

                    If strItems <> "" Then
                        dgvR.Cells(intC).Value = strItems


                        gcmd.Parameters.Clear()
                        gcmd.CommandText = "UPDATE " & strTableNM & " SET " & .Columns(intC).HeaderText & " = '" & SqlQuote(strItems) & "' WHERE RecNo=1"
                        gcmd.ExecuteNonQuery()
                    Else
                        dgvR.Cells(intC).Value = strItems

                        gcmd.Parameters.Clear()
                        gcmd.CommandText = "UPDATE " & strTableNM & " SET " & .Columns(intC).HeaderText & " = ' ' WHERE RecNo=1"
                        gcmd.ExecuteNonQuery()
                    End If

                    intC = intC + 1

                    ' Fields 1 to 54 (file columns 0 to 53) are always written, whatever the value
                    ' of intF.
                    If intC > 54 Then
                        Exit Do
                    End If

                Loop

                ' A second record is imported only when strF(4), the fifth file line, was read. It
                ' becomes RecNo 2 and staged row 1, and its UPDATEs target RecNo 2 so they leave
                ' RecNo 1 untouched.
                If strF(4) <> "" Then
                    gcmd.Parameters.Clear()
                    gcmd.CommandText = "INSERT INTO " & strTableNM & " (RecNo) VALUES (2)"
                    gcmd.ExecuteNonQuery()


                    .Rows.Add()
                    If strF(3) = "" Then
                        dgvR = .Rows(0)
                    Else
                        dgvR = .Rows(1)
                    End If
                    intC = 1
                    intR = 4
                    Do Until False


                        intN = intC - 1

                        strItems = fg.GetData(intR, intN)
                        If strItems <> "" Then
                            '2020/04/22 コメント出力対応 MODIFY -------------------------
                            temp_str = strItems
                            strItems = temp_str.Replace("true", "1")
                            temp_str = strItems
                            strItems = temp_str.Replace("false", "0")
                            '#2020/04/22 コメント出力対応 MODIFY -------------------------
                        End If
                        strCMD = Trim(Str(intC))

                        If strItems <> "" Then
                            dgvR.Cells(intC).Value = strItems

                            gcmd.Parameters.Clear()
                            gcmd.CommandText = "UPDATE " & strTableNM & " SET " & .Columns(intC).HeaderText & " = '" & SqlQuote(strItems) & "' WHERE RecNo=2"
                            gcmd.ExecuteNonQuery()
                        Else
                            dgvR.Cells(intC).Value = strItems

                            gcmd.Parameters.Clear()
                            gcmd.CommandText = "UPDATE " & strTableNM & " SET " & .Columns(intC).HeaderText & " = ' ' WHERE RecNo=2"
                            gcmd.ExecuteNonQuery()
                        End If

                        intC = intC + 1

                        If intC > 54 Then
                            Exit Do
                        End If

                    Loop
                End If

                ' Summary from the tblNots022 staging rows: tblBukken contact fields come from row
                ' 0, and tblNots03 gets up to three records per staged row.
                If .Rows.Count > 1 Then
                    dgvR = .Rows(0)
                    strTableNM = "tblBukken"

                    gcmd.Parameters.Clear()
                    ' KanriNo comes from the argument, not the file. With no WHERE clause, every
                    ' tblBukken row is updated, after the earlier tblBukken update.
                    gcmd.CommandText = "UPDATE " & strTableNM & " SET KanriNo  = '" & SqlQuote(Trim(strKanriNo)) & "'"

                    If Trim(CStr(.Item(1, 0).Value)) <> "" Then
                        gcmd.CommandText = gcmd.CommandText & " ,MituClient  = '" & SqlQuote(Trim(CStr(.Item(1, 0).Value))) & "'"
                    Else
                        gcmd.CommandText = gcmd.CommandText & " ,MituClient  = ' '"
                    End If

                    '2021/05/21 メンテダイアログ改良 ADD -------------------------------
                    ' 工事名追加対応
                    If Trim(CStr(.Item(49, 0).Value)) <> "" Then
                        ' Siten joins staged columns 49 and 2 with a space, but only when column
                        ' 49 has text; column 2 alone leaves Siten as a single space.
                        strItems = Trim(CStr(.Item(49, 0).Value))
                        If Trim(CStr(.Item(2, 0).Value)) <> "" Then
                            strItems = strItems & " " & Trim(CStr(.Item(2, 0).Value))
                        End If
                        gcmd.CommandText = gcmd.CommandText & " ,Siten  = '" & SqlQuote(strItems) & "'"
                    Else
                        gcmd.CommandText = gcmd.CommandText & " ,Siten  = ' '"
                    End If
                    '#2021/05/21 メンテダイアログ改良 ADD ------------------------------
                    gcmd.CommandText = gcmd.CommandText & " ,Busyo  = ' '"

                    ' This overwrites the Sesyu written from tblNots01 column 10, because this
                    ' statement runs later.
                    If Trim(CStr(.Item(9, 0).Value)) <> "" Then
                        gcmd.CommandText = gcmd.CommandText & " ,Sesyu  = '" & SqlQuote(Trim(CStr(.Item(9, 0).Value))) & "'"
                    Else
                        gcmd.CommandText = gcmd.CommandText & " ,Sesyu  = ' '"
                    End If

                    If Trim(CStr(.Item(3, 0).Value)) <> "" Then
                        gcmd.CommandText = gcmd.CommandText & " ,Tantou  = '" & SqlQuote(Trim(CStr(.Item(3, 0).Value))) & "'"
                    Else
                        gcmd.CommandText = gcmd.CommandText & " ,Tantou  = ' '"
                    End If

                    If Trim(CStr(.Item(14, 0).Value)) <> "" Then
                        strItems = Trim(CStr(.Item(14, 0).Value))
                        ' Only the first hyphen is removed. "123-4567" gives InStr 4, and Mid(1,
                        ' 3) "123" plus Mid(5) "4567" make "1234567", while "12-34-56" becomes
                        ' "1234-56".
                        intN = InStr(strItems, "-")
                        If intN > 0 Then
                            strItems = Mid(strItems, 1, intN - 1) & Mid(strItems, intN + 1, Len(strItems))
                        End If
                        gcmd.CommandText = gcmd.CommandText & " ,Yuubin  = '" & SqlQuote(strItems) & "'"
                    Else
                        gcmd.CommandText = gcmd.CommandText & " ,Yuubin  = ' '"
                    End If

                    If Trim(CStr(.Item(7, 0).Value)) <> "" Then
                        gcmd.CommandText = gcmd.CommandText & " ,Address  = '" & SqlQuote(Trim(CStr(.Item(7, 0).Value))) & "'"
                    Else
                        gcmd.CommandText = gcmd.CommandText & " ,Address  = ' '"
                    End If

                    If Trim(CStr(.Item(4, 0).Value)) <> "" Then
                        strItems = Trim(CStr(.Item(4, 0).Value))
                        intN = 0
                        ' Tel is shortened only when AnsiLenB exceeds 20. IndexOf is zero-based
                        ' and starts at index 2, so intN is the count of characters before the
                        ' bracket, and -1 means none. The text is cut before "(" when intN > 2,
                        ' else before the full-width bracket, else through AnsiLeftB; AnsiLeftB
                        ' with 20 is then applied again in every case. Example:
                        ' "0000-0000-0000(xxxxxx)" has "(" at index 14 and becomes
                        ' "0000-0000-0000".
                        If AnsiLenB(strItems) > 20 Then
                            intN = strItems.IndexOf("(", 2)
                            If intN > 2 Then
                                strItems = strItems.Substring(0, intN)
                            Else
                                intN = strItems.IndexOf("（", 2)
                                If intN > 2 Then
                                    strItems = strItems.Substring(0, intN)
                                Else
                                    strItems = AnsiLeftB(strItems, 20)
                                End If
                            End If
                            strItems = AnsiLeftB(strItems, 20)
                        End If

                        gcmd.CommandText = gcmd.CommandText & " ,Tel  = '" & SqlQuote(Trim(strItems)) & "'"
                    Else
                        gcmd.CommandText = gcmd.CommandText & " ,Tel  = ' '"
                    End If

                    If Trim(CStr(.Item(5, 0).Value)) <> "" Then
                        strItems = Trim(CStr(.Item(5, 0).Value))
                        intN = 0
                        ' Fax uses the same cutting rules as Tel, taken from staged column 5.
                        If AnsiLenB(strItems) > 20 Then
                            intN = strItems.IndexOf("(", 2)
                            If intN > 2 Then
                                strItems = strItems.Substring(0, intN)
                            Else
                                intN = strItems.IndexOf("（", 2)
                                If intN > 2 Then
                                    strItems = strItems.Substring(0, intN)
                                Else
                                    strItems = AnsiLeftB(strItems, 20)
                                End If
                            End If
                            strItems = AnsiLeftB(strItems, 20)
                        End If

                        gcmd.CommandText = gcmd.CommandText & " ,Fax  = '" & SqlQuote(Trim(strItems)) & "'"
                    Else
                        gcmd.CommandText = gcmd.CommandText & " ,Fax  = ' '"
                    End If
                    intRtn = gcmd.ExecuteNonQuery

                    i = 0
                    strTableNM = "tblNots03"
                    Dim intSS As Integer
                    ' Each staged row i gives tblNots03 records RecNo 3i+1, 3i+2 and 3i+3, so row
                    ' 0 gives 1 to 3 and row 1 gives 4 to 6. The second pass runs only when
                    ' strF(4) was read. The three records read column groups 16 apart: 1/17/33,
                    ' 2/18/34, 3/19/35, 7/23/39, 4/20/36 and 5/21/37, plus 49/51/53 joined into
                    ' Aite.
                    For i = 0 To 1
                        If i = 1 And strF(4) = "" Then
                            Exit For
                        End If

                        dgvR = .Rows(i)

                        intSS = 3 * i + 1
                        ' No rows are deleted here. A record is inserted only when its RecNo is
                        ' missing and is then updated in place, so the RecNo 1 row created earlier
                        ' is reused.
                        gcmd.CommandText = "select * from " & strTableNM & " WHERE RecNo=" & intSS
                        gdbRD = gcmd.ExecuteReader
                        blResult = gdbRD.HasRows
                        gdbRD.Close()
                        If blResult = False Then
                            gcmd.Parameters.Clear()
                            gcmd.CommandText = "INSERT INTO " & strTableNM & " (RecNo) VALUES (" & intSS & ")"
                            'INSERT文を実行
                            gcmd.ExecuteNonQuery()
                        End If
                        gcmd.Parameters.Clear()
                        ' SET RecNo to its own value lets each field follow with a comma; the
                        ' WHERE clause appended at the end limits the change to this one record.
                        gcmd.CommandText = "UPDATE " & strTableNM & " SET RecNo=" & intSS

                        ' Aite joins staged columns 1, 49 and 2 with single spaces, skipping a
                        ' blank 49 or 2, so "A", "", "B" gives "A B". A blank column 1 leaves a
                        ' leading space, which only Aite_New trims away.
                        strItems = Trim(CStr(.Item(1, i).Value))
                        If Trim(CStr(.Item(49, i).Value)) <> "" Then
                            strItems = strItems & " " & Trim(CStr(.Item(49, i).Value))
                        End If
                        If Trim(CStr(.Item(2, i).Value)) <> "" Then
                            strItems = strItems & " " & Trim(CStr(.Item(2, i).Value))
                        End If
                        If Trim(strItems) <> "" Then
                            '2021/06/02 メンテダイアログ改良 MODIFY -------------------------------
                            gcmd.CommandText = gcmd.CommandText & " ,Aite  = '" & SqlQuote(AnsiLeftB(strItems, 50)) & "'"
                            gcmd.CommandText = gcmd.CommandText & " ,Aite_New  = '" & SqlQuote(Trim(strItems)) & "'"
                            '#2021/06/02 メンテダイアログ改良 MODIFY ------------------------------
                        Else
                            gcmd.CommandText = gcmd.CommandText & " ,Aite  = ' '"
                            ' 2021/06/02 メンテダイアログ改良 ADD -------------------------------
                            gcmd.CommandText = gcmd.CommandText & " ,Aite_New  = ' '"
                            '#2021/06/02 メンテダイアログ改良 ADD ------------------------------
                        End If
                        If Trim(CStr(.Item(3, i).Value)) <> "" Then
                            gcmd.CommandText = gcmd.CommandText & " ,Tan  = '" & SqlQuote(Trim(CStr(.Item(3, i).Value))) & "'"
                        Else
                            gcmd.CommandText = gcmd.CommandText & " ,Tan  = ' '"
                        End If
                        If Trim(CStr(.Item(7, i).Value)) <> "" Then
                            gcmd.CommandText = gcmd.CommandText & " ,Adress  = '" & SqlQuote(Trim(CStr(.Item(7, i).Value))) & "'"
                        Else
                            gcmd.CommandText = gcmd.CommandText & " ,Adress  = ' '"
                        End If
                        If Trim(CStr(.Item(4, i).Value)) <> "" Then
                            gcmd.CommandText = gcmd.CommandText & " ,Tel  = '" & SqlQuote(Trim(CStr(.Item(4, i).Value))) & "'"
                        Else
                            gcmd.CommandText = gcmd.CommandText & " ,Tel  = ' '"
                        End If
                        If Trim(CStr(.Item(5, i).Value)) <> "" Then
                            gcmd.CommandText = gcmd.CommandText & " ,Fax  = '" & SqlQuote(Trim(CStr(.Item(5, i).Value))) & "'"
                        Else
                            gcmd.CommandText = gcmd.CommandText & " ,Fax  = ' '"
                        End If
                        If Trim(CStr(.Item(2, i).Value)) <> "" Then
                            gcmd.CommandText = gcmd.CommandText & " ,Buka  = '" & SqlQuote(Trim(CStr(.Item(2, i).Value))) & "'"
                        Else
                            gcmd.CommandText = gcmd.CommandText & " ,Buka  = ' '"
                        End If
                        gcmd.CommandText = gcmd.CommandText & " WHERE RecNo=" & intSS

                        intRtn = gcmd.ExecuteNonQuery

                        ' The second record for this staged row is written only when column 17 has
                        ' text; its fields come from 17, 51, 18, 19, 23, 20 and 21.
                        If Trim(CStr(.Item(17, i).Value)) <> "" Then
                            intSS = 3 * i + 2
                            gcmd.CommandText = "select * from " & strTableNM & " WHERE RecNo=" & intSS
                            gdbRD = gcmd.ExecuteReader
                            blResult = gdbRD.HasRows
                            gdbRD.Close()
                            If blResult = False Then
                                gcmd.Parameters.Clear()
                                gcmd.CommandText = "INSERT INTO " & strTableNM & " (RecNo) VALUES (" & intSS & ")"
                                'INSERT文を実行
                                gcmd.ExecuteNonQuery()
                            End If
                            gcmd.Parameters.Clear()
                            gcmd.CommandText = "UPDATE " & strTableNM & " SET RecNo=" & intSS
                            strItems = Trim(CStr(.Item(17, i).Value))
                            If Trim(CStr(.Item(51, i).Value)) <> "" Then
                                strItems = strItems & " " & Trim(CStr(.Item(51, i).Value))
                            End If
                            If Trim(CStr(.Item(18, i).Value)) <> "" Then
                                strItems = strItems & " " & Trim(CStr(.Item(18, i).Value))
                            End If
                            If Trim(strItems) <> "" Then
                                '2021/06/02 メンテダイアログ改良 MODIFY -------------------------------
                                gcmd.CommandText = gcmd.CommandText & " ,Aite  = '" & SqlQuote(AnsiLeftB(strItems, 50)) & "'"
                                gcmd.CommandText = gcmd.CommandText & " ,Aite_New  = '" & SqlQuote(Trim(strItems)) & "'"
                                '#2021/06/02 メンテダイアログ改良 MODIFY ------------------------------
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Aite  = ' '"
                                ' 2021/06/02 メンテダイアログ改良 ADD -------------------------------
                                gcmd.CommandText = gcmd.CommandText & " ,Aite_New  = ' '"
                                '#2021/06/02 メンテダイアログ改良 ADD ------------------------------
                            End If
                            If Trim(CStr(.Item(19, i).Value)) <> "" Then
                                gcmd.CommandText = gcmd.CommandText & " ,Tan  = '" & SqlQuote(Trim(CStr(.Item(19, i).Value))) & "'"
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Tan  = ' '"
                            End If
                            If Trim(CStr(.Item(23, i).Value)) <> "" Then
                                gcmd.CommandText = gcmd.CommandText & " ,Adress  = '" & SqlQuote(Trim(CStr(.Item(23, i).Value))) & "'"
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Adress  = ' '"
                            End If
                            If Trim(CStr(.Item(20, i).Value)) <> "" Then
                                gcmd.CommandText = gcmd.CommandText & " ,Tel  = '" & SqlQuote(Trim(CStr(.Item(20, i).Value))) & "'"
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Tel  = ' '"
                            End If
                            If Trim(CStr(.Item(21, i).Value)) <> "" Then
                                gcmd.CommandText = gcmd.CommandText & " ,Fax  = '" & SqlQuote(Trim(CStr(.Item(21, i).Value))) & "'"
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Fax  = ' '"
                            End If
                            If Trim(CStr(.Item(18, i).Value)) <> "" Then
                                gcmd.CommandText = gcmd.CommandText & " ,Buka  = '" & SqlQuote(Trim(CStr(.Item(18, i).Value))) & "'"
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Buka  = ' '"
                            End If
                            gcmd.CommandText = gcmd.CommandText & " WHERE RecNo=" & intSS

                            intRtn = gcmd.ExecuteNonQuery

                        End If
                        ' The third record is written only when column 33 has text. Aite is built
                        ' from 33, 53 and 34, and Tan, Adress, Tel, Fax and Buka come from 35, 39,
                        ' 36, 37 and 34.
                        If Trim(CStr(.Item(33, i).Value)) <> "" Then
                            intSS = 3 * i + 3
                            gcmd.CommandText = "select * from " & strTableNM & " WHERE RecNo=" & intSS
                            gdbRD = gcmd.ExecuteReader
                            blResult = gdbRD.HasRows
                            gdbRD.Close()
                            If blResult = False Then
                                gcmd.Parameters.Clear()
                                gcmd.CommandText = "INSERT INTO " & strTableNM & " (RecNo) VALUES (" & intSS & ")"
                                'INSERT文を実行
                                gcmd.ExecuteNonQuery()
                            End If
                            gcmd.Parameters.Clear()
                            gcmd.CommandText = "UPDATE " & strTableNM & " SET RecNo=" & intSS
                            strItems = Trim(CStr(.Item(33, i).Value))
                            If Trim(CStr(.Item(53, i).Value)) <> "" Then
                                strItems = strItems & " " & Trim(CStr(.Item(53, i).Value))
                            End If
                            If Trim(CStr(.Item(34, i).Value)) <> "" Then
                                strItems = strItems & " " & Trim(CStr(.Item(34, i).Value))
                            End If
                            If Trim(strItems) <> "" Then
                                '2021/06/02 メンテダイアログ改良 MODIFY -------------------------------
                                gcmd.CommandText = gcmd.CommandText & " ,Aite  = '" & SqlQuote(AnsiLeftB(strItems, 50)) & "'"
                                gcmd.CommandText = gcmd.CommandText & " ,Aite_New  = '" & SqlQuote(Trim(strItems)) & "'"
                                '#2021/06/02 メンテダイアログ改良 MODIFY ------------------------------
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Aite  = ' '"
                                '2021/06/02 メンテダイアログ改良 ADD -------------------------------
                                gcmd.CommandText = gcmd.CommandText & " ,Aite_New  = ' '"
                                '#2021/06/02 メンテダイアログ改良 ADD ------------------------------
                            End If
                            If Trim(CStr(.Item(35, i).Value)) <> "" Then
                                gcmd.CommandText = gcmd.CommandText & " ,Tan  = '" & SqlQuote(Trim(CStr(.Item(35, i).Value))) & "'"
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Tan  = ' '"
                            End If
                            If Trim(CStr(.Item(39, i).Value)) <> "" Then
                                gcmd.CommandText = gcmd.CommandText & " ,Adress  = '" & SqlQuote(Trim(CStr(.Item(39, i).Value))) & "'"
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Adress  = ' '"
                            End If
                            If Trim(CStr(.Item(36, i).Value)) <> "" Then
                                gcmd.CommandText = gcmd.CommandText & " ,Tel  = '" & SqlQuote(Trim(CStr(.Item(36, i).Value))) & "'"
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Tel  = ' '"
                            End If
                            If Trim(CStr(.Item(37, i).Value)) <> "" Then
                                gcmd.CommandText = gcmd.CommandText & " ,Fax  = '" & SqlQuote(Trim(CStr(.Item(37, i).Value))) & "'"
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Fax  = ' '"
                            End If
                            If Trim(CStr(.Item(34, i).Value)) <> "" Then
                                gcmd.CommandText = gcmd.CommandText & " ,Buka  = '" & SqlQuote(Trim(CStr(.Item(34, i).Value))) & "'"
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Buka  = ' '"
                            End If
                            gcmd.CommandText = gcmd.CommandText & " WHERE RecNo=" & intSS

                            intRtn = gcmd.ExecuteNonQuery

                        End If

                    Next
                End If
            End If
            ' When no eighth line was read, strF(5) gets a placeholder, so the test below always
            ' passes and tblNots08 is always rebuilt from grid row 7.
            If strF(5) = "" Then
                strF(5) = " "
                strF(5) = " , , , , "
            End If

            If strF(5) <> "" Then
                '閉鎖確認表
                strTableNM = "tblNots08"

                ' tblNots08 takes fields 1 to 5 from grid row 7, the file's eighth line, into its
                ' single RecNo 1 row, with blanks written as a single space.
                gcmd.CommandText = "select * from " & strTableNM
                gdbRD = gcmd.ExecuteReader

                '列見出し取得
                .ColumnCount = 0
                .Rows.Clear()
                For i = 0 To gdbRD.FieldCount - 1
                    .Columns.Add("Column" & (i + 1), gdbRD.GetName(i))
                Next

                gdbRD.Close()

                gcmd.Parameters.Clear()
                gcmd.CommandText = "DELETE FROM " & strTableNM
                gcmd.ExecuteNonQuery()
                gcmd.Parameters.Clear()
                gcmd.CommandText = "INSERT INTO " & strTableNM & " (RecNo) VALUES (1)"
                gcmd.ExecuteNonQuery()


                .Rows.Add()
                dgvR = .Rows(0)
                intC = 1
                intR = 7

                Do Until False


                    intN = intC - 1

                    strItems = fg.GetData(intR, intN)
                    If strItems <> "" Then
                        '2020/04/22 コメント出力対応 MODIFY -------------------------------
                        temp_str = strItems
                        strItems = temp_str.Replace("true", "1")
                        temp_str = strItems
                        strItems = temp_str.Replace("false", "0")
                        '#2020/04/22 コメント出力対応 MODIFY -------------------------------
                    End If
                    strCMD = Trim(Str(intC))

                    If strItems <> "" Then
                        dgvR.Cells(intC).Value = strItems

                        gcmd.Parameters.Clear()
                        gcmd.CommandText = "UPDATE " & strTableNM & " SET " & .Columns(intC).HeaderText & " = '" & SqlQuote(strItems) & "' WHERE RecNo=1"
                        gcmd.ExecuteNonQuery()
                    Else
                        dgvR.Cells(intC).Value = strItems

                        gcmd.CommandText = "UPDATE " & strTableNM & " SET " & .Columns(intC).HeaderText & " = ' ' WHERE RecNo=1"
                        gcmd.ExecuteNonQuery()
                    End If

                    intC = intC + 1
                    If intC > 5 Then
                        Exit Do
                    End If

                Loop

                ' WebHouse_N1 and WebHouse_N2 are read back from the tblNots08 row just written
                ' and then copied into tblBukken3.
                Dim strWebhouse_N1 As String
                Dim strWebhouse_N2 As String

                strWebhouse_N1 = ""
                strWebhouse_N2 = ""

                gcmd.CommandText = "select * from tblNots08"
                ' From here, errors are skipped until On Error GoTo 0 at the end of the method, so
                ' a failing read or statement is passed over and the remaining steps still run.
                On Error Resume Next
                gdbRD = gcmd.ExecuteReader
                If gdbRD.HasRows = False Then
                Else
                    Do While (gdbRD.Read())
                        ' Only the RecNo 1 row is used, and the loop stops at the first match.
                        If gdbRD.Item("RecNo") = 1 Then

                            If Trim(gdbRD.Item("WebHouse_N1").ToString) = "" Then
                                strWebhouse_N1 = ""
                            Else
                                strWebhouse_N1 = Trim(gdbRD.Item("WebHouse_N1").ToString)
                            End If

                            If Trim(gdbRD.Item("WebHouse_N2").ToString) = "" Then
                                strWebhouse_N2 = ""
                            Else
                                strWebhouse_N2 = Trim(gdbRD.Item("WebHouse_N2").ToString)
                            End If
                            Exit Do
                        End If
                    Loop
                End If

                gdbRD.Close()

                blResult = False
                gcmd.CommandText = "select * from tblBukken3"
                gdbRD = gcmd.ExecuteReader
                blResult = gdbRD.HasRows
                gdbRD.Close()
                ' tblBukken3 gets a RecNo 1 row only when it is empty. If it holds rows but none
                ' with RecNo 1, the WHERE RecNo=1 update changes nothing.
                If blResult = False Then
                    gcmd.Parameters.Clear()
                    gcmd.CommandText = "INSERT INTO tblBukken3 (RecNo) VALUES (1)"
                    gcmd.ExecuteNonQuery()
                End If
                gcmd.CommandText = "UPDATE tblBukken3"
                If Trim(strWebhouse_N1) <> "" Then
                    gcmd.CommandText = gcmd.CommandText & " SET WebHouse_N1  = '" & SqlQuote(Trim(strWebhouse_N1)) & "'"
                Else
                    gcmd.CommandText = gcmd.CommandText & " SET WebHouse_N1 = ' '"
                End If
                If Trim(strWebhouse_N2) <> "" Then
                    gcmd.CommandText = gcmd.CommandText & " ,WebHouse_N2  = '" & SqlQuote(Trim(strWebhouse_N2)) & "'"
                Else
                    gcmd.CommandText = gcmd.CommandText & " ,WebHouse_N2 = ' '"
                End If
                gcmd.CommandText = gcmd.CommandText & " WHERE RecNo=1"
                gcmd.ExecuteNonQuery()

            End If

            ' Runs on every completed import, recording the intUTF8 value (0 or 1) in CSV_UTF8 as
            ' an unquoted number, after inserting RecNo 1 if tblBukken3 is empty.
            blResult = False
            gcmd.CommandText = "select * from tblBukken3"
            gdbRD = gcmd.ExecuteReader
            blResult = gdbRD.HasRows
            gdbRD.Close()
            If blResult = False Then
                gcmd.Parameters.Clear()
                gcmd.CommandText = "INSERT INTO tblBukken3 (RecNo) VALUES (1)"
                gcmd.ExecuteNonQuery()
            End If
            gcmd.CommandText = "UPDATE tblBukken3"
            gcmd.CommandText = gcmd.CommandText & " SET CSV_UTF8=" & intUTF8
            gcmd.CommandText = gcmd.CommandText & " WHERE RecNo=1"
            gcmd.ExecuteNonQuery()


            ' The shared connection is closed once all tables are written. When it pointed at
            ' gstrTargetKenDataSource, the folder's last-write time is set back to
            ' gdtKenFolderUpdate, and any error from that is ignored.
            gcnDatabase.Close()

            If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                On Error Resume Next
                Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                On Error GoTo 0
            End If

        End With
    End Sub

    ' SQL文字列リテラル用に単一引用符をエスケープする
    Private Function SqlQuote(ByVal strValue As String) As String
        ' Doubles each single quote so the value can sit inside a '...' SQL literal; for example,
        ' it's becomes it''s. No other character is changed.
        Return Strings.Replace(strValue, "'", "''")
    End Function

End Module
