Partial Module basNotes
    ''' <summary>
    ''' Returns at once when strFileName is blank. Otherwise the whole file is read before any
    ''' database work starts. strKanriNo replaces the first field of the first line, and it is
    ''' written again to tblBukken.KanriNo when the third line is present. On every path that passes
    ''' Open_Check the connection is closed at the end. When Open_Check fails, an open connection is
    ''' closed and nothing is written.
    ''' </summary>
    Sub GetNots_Pre151214(ByRef strFileName As String, ByRef strKanriNo As String)
        '   輸入内容の読み込み

        Dim buffer As String = ""
        Dim i As Short
        Dim rFlg As Boolean
        Dim lngRow As Integer
        Dim sField1, sField2, sField3, sField4, sField5, strFieldNo As String
        ' Counts every line read, blank lines included. The skip rules below test it while
        ' reading. After the loop it holds the file's total line count, and later loops use it to
        ' choose their field limits.
        Dim iTani As Short
        Dim iField As Short
        Dim iPos As Short
        Dim iCol As Integer
        Dim lngRecNo As Integer
        Dim lngRet As Integer
        Dim strData As String
        Dim strWork As String
        Dim dgrow As DataGridViewRow
        Dim strSql1 As String

        Dim strNotsTable As String         '20170126


        '-------------------------------------------

        If Trim(strFileName) = "" Then Exit Sub

        ' FreeFile supplies an unused file number for the FileOpen/LineInput/EOF/FileClose calls
        ' that follow.
        i = FreeFile()
        ' LockReadWrite stops other processes from opening the file for reading or writing until
        ' FileClose runs.
        FileOpen(i, strFileName, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite)

        sField1 = "" : sField2 = "" : sField3 = "" : sField4 = "" : sField5 = ""
        iTani = 0

        '------------ファイル読込---------------------------------
        Do While Not EOF(i)
            buffer = LineInput(i)
            ' Each line goes into the first slot that is still empty. A blank line leaves its slot
            ' empty, so the next line tries that same slot. For an 8-line file with no blank
            ' lines, lines are taken at iTani 0, 1, 2, 4 and 7 into sField1 to sField5. Lines at
            ' iTani 3, 5 and 6 are dropped, and nothing after sField5 is kept.
            If sField1 = "" Then                    ' 20140219
                sField1 = buffer
            Else
                If sField2 = "" Then
                    sField2 = buffer
                Else
                    If sField3 = "" Then
                        sField3 = buffer
                    Else
                        If sField4 = "" Then
                            ' The line read when iTani is 3 never fills sField4. With three
                            ' earlier non-blank lines, this means the fourth line is dropped and
                            ' the fifth line becomes sField4.
                            If iTani = 3 Then       '20140401
                                'skip
                            Else
                                sField4 = buffer
                            End If
                        Else
                            If sField5 = "" Then
                                ' Lines read when iTani is 5 or 6 never fill sField5. In a file
                                ' with no blank lines, the 8th line is the first that can land
                                ' there.
                                If iTani = 5 Then       '20140401
                                    'skip
                                Else
                                    If iTani = 6 Then     '20140308

                                    Else        '20140401
                                        sField5 = buffer
                                    End If        '20140401

                                End If
                            Else
                            End If
                        End If
                    End If
                End If
            End If
            ' Counts every line, including lines that are skipped or ignored after all slots are
            ' full. For a two-line file iTani ends at 2, which later shortens the tblNots01 and
            ' tblNots02 field loops to 67 fields.
            iTani = iTani + 1
        Loop


        ' The file is closed before any database work, so the lock is released even when
        ' Open_Check fails below.
        FileClose(i)

        ' Opens the work database for the current project. The result is tested only through
        ' Open_Check: on True, all tables are written; otherwise the Else branch at the end closes
        ' the connection and leaves.
        OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)

        If Open_Check() = True Then           ' '20150528
            '------------------------こっからDB書き込み
            strNotsTable = "tblNots01"        '20170126

            ' This query is run only to read the column names of tblNots01, which become the grid
            ' headers and the column names in the UPDATE statements below.
            gcmd.CommandText = "select * from " & strNotsTable
            gdbRD = gcmd.ExecuteReader

            ' Columns are named Column1, Column2 and so on, with header text set to the database
            ' column name. Grid column k therefore stands for table column k, and the loops below
            ' rely on this.
            frmMain.dgView.ColumnCount = 0 : frmMain.dgView.Rows.Clear()
            For iCol = 0 To gdbRD.FieldCount - 1
                frmMain.dgView.Columns.Add("Column" & (iCol + 1), gdbRD.GetName(iCol))
            Next
            ' The reader is closed before gcmd runs another command; a connection cannot execute a
            ' new command while a data reader is still open on it.
            gdbRD.Close()

            gcmd.Parameters.Clear()
            ' Emptying the table and inserting one RecNo 1 row lets the later UPDATEs, which have
            ' no WHERE clause, change exactly that one row.
            gcmd.CommandText = "DELETE FROM " & strNotsTable
            gcmd.ExecuteNonQuery()

            gcmd.Parameters.Clear()
            strSql1 = "INSERT INTO " & strNotsTable & " (RecNo) VALUES (1)"
            gcmd.CommandText = strSql1
            lngRet = gcmd.ExecuteNonQuery()

            ' Adds the grid row that mirrors the database row. Row 0 is filled cell by cell while
            ' the table is updated.
            frmMain.dgView.Rows.Add()               '20140319
            dgrow = frmMain.dgView.Rows(0)

            iField = 1
            Do
                strData = GetField(sField1, iField, ",")
                If strData <> "" Then
                    ' A field that starts with a double quote is re-parsed with the quote as
                    ' separator, and its second piece is kept.
                    If strData.Substring(0, 1) = """" Then
                        strData = GetField(strData, 2, """")
                    End If
                End If
                strFieldNo = Trim(Str(iField))

                If strData <> "" Then
                    ' Whenever field 1 of the line is non-empty, the passed strKanriNo is stored
                    ' instead of the file's value, in both the grid and the table. When field 1 is
                    ' empty, its cell stays blank.
                    If iField = 1 Then     'インデックス番号がExcel取り込みカウントと同じにすること
                        dgrow.Cells(iField).Value = strKanriNo

                        gcmd.Parameters.Clear()
                        ' The column name comes from the grid header, that is, from the table
                        ' schema. The value is bound to the single ? placeholder.
                        gcmd.CommandText = "UPDATE " & strNotsTable & " SET " & frmMain.dgView.Columns(iField).HeaderText & " = ?"        '20150707
                        gcmd.Parameters.AddWithValue("?", strKanriNo & "")
                        gcmd.ExecuteNonQuery()
                    Else
                        dgrow.Cells(iField).Value = strData
                        gcmd.Parameters.Clear()
                        gcmd.CommandText = "UPDATE " & strNotsTable & " SET " & frmMain.dgView.Columns(iField).HeaderText & " = ?"
                        gcmd.Parameters.AddWithValue("?", strData)
                        gcmd.ExecuteNonQuery()
                    End If
                End If
                iField = iField + 1
                ' For a two-line file fields 1 to 67 are written, otherwise fields 1 to 76.
                ' tblNots01 needs more columns than the last index used, or Columns(iField) fails.
                If iTani = 2 Then     '20161014
                    If iField > 67 Then Exit Do
                Else
                    If iField > 76 Then Exit Do       '20140218
                End If
            Loop

            '------------------tblBukken----------------------------------

            If frmMain.dgView.Rows.Count > 1 Then
                ' Grid row 0 still holds the tblNots01 layout here. Every column index below is a
                ' tblNots01 column position, not a tblBukken one.
                dgrow = frmMain.dgView.Rows(0)
                strNotsTable = "tblBukken"
                gcmd.CommandText = "select * from tblBukken"
                gdbRD = gcmd.ExecuteReader
                ' tblBukken is reset only when it has no rows. An existing row is kept and then
                ' updated in place, unlike the DELETE-then-INSERT used for the import tables.
                rFlg = gdbRD.HasRows
                gdbRD.Close()

                If rFlg = False Then
                    gcmd.Parameters.Clear()
                    gcmd.CommandText = "DELETE FROM " & strNotsTable
                    gcmd.ExecuteNonQuery()

                    gcmd.Parameters.Clear()
                    gcmd.CommandText = "INSERT INTO " & strNotsTable & " (RecNo) VALUES (1)"
                    gcmd.ExecuteNonQuery()
                End If

                gcmd.Parameters.Clear()
                ' Cell 1 holds strKanriNo only if field 1 of the line was non-empty. Otherwise the
                ' clause KanriNo = KanriNo keeps the stored value and still gives the statement a
                ' first SET item to follow.
                If Trim(frmMain.dgView(1, 0).Value) <> "" Then
                    gcmd.CommandText = "UPDATE " & strNotsTable & " SET KanriNo  = ?"
                    ' The ? placeholders are bound by position. Each clause must be appended
                    ' together with its AddWithValue, in the same order, or values land in the
                    ' wrong columns.
                    gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(1, 0).Value))
                Else
                    gcmd.CommandText = "UPDATE " & strNotsTable & " SET KanriNo  = KanriNo"
                End If

                If Trim(frmMain.dgView(58, 0).Value) <> "" Then
                    gcmd.CommandText = gcmd.CommandText & " ,Person  = ?"
                    gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(58, 0).Value))
                Else
                    ' An empty source cell is stored as a single space, not as NULL. The same
                    ' convention is used for every text column in these updates.
                    gcmd.CommandText = gcmd.CommandText & " ,Person  = ' '"
                End If

                If Trim(frmMain.dgView(29, 0).Value) <> "" Then         '1725-1727 inserted
                    gcmd.CommandText = gcmd.CommandText & " ,Kenmei  = ?"
                    ' Only trailing spaces are removed from Kenmei; leading spaces are kept,
                    ' unlike the fully trimmed columns.
                    gcmd.Parameters.AddWithValue("?", RTrim(frmMain.dgView(29, 0).Value))
                Else
                    gcmd.CommandText = gcmd.CommandText & " ,Kenmei  = ' '"
                End If

                ' LocationCodeNew and FireAreaCode are set to 9 whatever the file contains.
                gcmd.CommandText = gcmd.CommandText & " ,LocationCodeNew=9"
                gcmd.CommandText = gcmd.CommandText & " ,FireAreaCode=9"

                ' Only the exact texts 50Hz and 60Hz set PowerSourceCode, to 0 and 1. Any other
                ' value adds no clause, so the stored code is left unchanged.
                If Trim(frmMain.dgView(31, 0).Value) = "50Hz" Then                       '' 20131230
                    gcmd.CommandText = gcmd.CommandText & " ,PowerSourceCode = 0"                '''''20131226
                ElseIf Trim(frmMain.dgView(31, 0).Value) = "60Hz" Then                  '20131226
                    gcmd.CommandText = gcmd.CommandText & " ,PowerSourceCode = 1"                '''''20131226
                End If

                ' The three listed rates map to codes 0, 1 and 2. Any other text, including an
                ' empty cell, gives code 1, the same as the 0.5 rate.
                Select Case Trim(frmMain.dgView(43, 0).Value)    '20131226
                    Case "0.3回/ｈ"
                        gcmd.CommandText = gcmd.CommandText & " ,VentilationCountCode = 0"
                    Case "0.5回/ｈ"
                        gcmd.CommandText = gcmd.CommandText & " ,VentilationCountCode = 1"
                    Case "0.7回/ｈ"
                        gcmd.CommandText = gcmd.CommandText & " ,VentilationCountCode = 2"
                    Case Else
                        gcmd.CommandText = gcmd.CommandText & " ,VentilationCountCode = 1"
                End Select

                ' The floor areas are written into the SQL text as CSngSafty results rather than
                ' as parameters. No ? is added for them, so parameter order is unaffected.
                gcmd.CommandText = gcmd.CommandText & " ,Area1F = " & CSngSafty(frmMain.dgView(35, 0).Value)
                gcmd.CommandText = gcmd.CommandText & " ,Area2F = " & CSngSafty(frmMain.dgView(36, 0).Value)
                gcmd.CommandText = gcmd.CommandText & " ,Area3F = " & CSngSafty(frmMain.dgView(37, 0).Value)
                ' AreaB1F is read from column 34, just before the 1F to 3F columns 35 to 37.
                gcmd.CommandText = gcmd.CommandText & " ,AreaB1F = " & CSngSafty(frmMain.dgView(34, 0).Value)

                gcmd.CommandText = gcmd.CommandText & " ,KenzaiCode = 1"

                If Trim(frmMain.dgView(10, 0).Value) <> "" Then                          '' 20131230
                    gcmd.CommandText = gcmd.CommandText & " ,Sesyu  = ?"
                    gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(10, 0).Value))
                Else
                    gcmd.CommandText = gcmd.CommandText & " ,Sesyu  = ' '"
                End If
                gcmd.CommandText = gcmd.CommandText & " ,HiLoCode = 9"                  ''''20131216
                ' This UPDATE has no WHERE clause, so it changes every row of tblBukken.
                lngRet = gcmd.ExecuteNonQuery()
                '----------------------tblNots03-------------------------------------
                strNotsTable = "tblNots03"      '20170126
                gcmd.Parameters.Clear()
                ' tblNots03 is reset to a single RecNo 1 row. This happens only in this block; the
                ' contact loop further down inserts any other RecNo rows it needs.
                gcmd.CommandText = "DELETE FROM " & strNotsTable
                gcmd.ExecuteNonQuery()

                gcmd.Parameters.Clear()
                strSql1 = "INSERT INTO " & strNotsTable & " (RecNo) VALUES (1)"
                gcmd.CommandText = strSql1
                lngRet = gcmd.ExecuteNonQuery()

                gcmd.Parameters.Clear()
                ' SET RecNo=1 is a placeholder first item, so every optional clause after it can
                ' start with a comma.
                gcmd.CommandText = "UPDATE " & strNotsTable & " SET RecNo=1 "        '2150901
                If Trim(frmMain.dgView(2, 0).Value) <> "" Then                               '' 20131230
                    gcmd.CommandText = gcmd.CommandText & " ,Aite  = ?"
                    ' Aite receives the untrimmed cell cut by AnsiLeftB to 50, while Aite_New
                    ' receives the full trimmed text.
                    gcmd.Parameters.AddWithValue("?", AnsiLeftB(frmMain.dgView(2, 0).Value, 50))
                    gcmd.CommandText = gcmd.CommandText & " ,Aite_New  = ?"
                    gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(2, 0).Value))
                Else
                    gcmd.CommandText = gcmd.CommandText & " ,Aite  = ' '"
                    gcmd.CommandText = gcmd.CommandText & " ,Aite_New  = ' '"
                End If

                If Trim(frmMain.dgView(4, 0).Value) <> "" Then                                   '' 20131230
                    gcmd.CommandText = gcmd.CommandText & " ,Tan  = ?"
                    gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(4, 0).Value))
                Else
                    gcmd.CommandText = gcmd.CommandText & " ,Tan  = ' '"
                End If
                If Trim(frmMain.dgView(8, 0).Value) <> "" Then                                   '' 20131230
                    gcmd.CommandText = gcmd.CommandText & " ,Adress  = ?"
                    gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(8, 0).Value))
                Else
                    gcmd.CommandText = gcmd.CommandText & " ,Adress  = ' '"
                End If
                If Trim(frmMain.dgView(5, 0).Value) <> "" Then                                   '' 20131230
                    gcmd.CommandText = gcmd.CommandText & " ,Tel  = ?"
                    gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(5, 0).Value))
                Else
                    gcmd.CommandText = gcmd.CommandText & " ,Tel  = ' '"
                End If
                If Trim(frmMain.dgView(6, 0).Value) <> "" Then                                   '' 20131230
                    gcmd.CommandText = gcmd.CommandText & " ,Fax  = ?"
                    gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(6, 0).Value))
                Else
                    gcmd.CommandText = gcmd.CommandText & " ,Fax  = ' '"
                End If
                If Trim(frmMain.dgView(3, 0).Value) <> "" Then                                   '' 20131230
                    gcmd.CommandText = gcmd.CommandText & " ,Buka  = ?"
                    gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(3, 0).Value))
                Else
                    gcmd.CommandText = gcmd.CommandText & " ,Buka  = ' '"
                End If

                ' Unlike the tblBukken update, this one is restricted to the RecNo 1 row.
                gcmd.CommandText = gcmd.CommandText & " WHERE RecNo=1"
                lngRet = gcmd.ExecuteNonQuery()
            End If

            '----------------------------------tblnots02----------------------------------------

            strNotsTable = "tblNots02"
            '-------------nots2--------------------
            gcmd.CommandText = "select * from " & strNotsTable
            ' tblNots02 is written whether or not the tblBukken block ran. The grid is rebuilt to
            ' its layout, so the tblNots01 values in the grid are discarded.
            gdbRD = gcmd.ExecuteReader

            ' Here the grid is cleared and its columns rebuilt, but no row is added before Rows(0)
            ' is used below.
            frmMain.dgView.ColumnCount = 0 : frmMain.dgView.Rows.Clear()
            For iCol = 0 To gdbRD.FieldCount - 1
                frmMain.dgView.Columns.Add("Column" & (iCol + 1), gdbRD.GetName(iCol))
            Next
            gdbRD.Close()

            ' As with tblNots01, a single RecNo 1 row makes the WHERE-less UPDATEs below affect
            ' only that row.
            gcmd.Parameters.Clear()
            gcmd.CommandText = "DELETE FROM " & strNotsTable
            gcmd.ExecuteNonQuery()
            gcmd.Parameters.Clear()
            gcmd.CommandText = "INSERT INTO " & strNotsTable & " (RecNo) VALUES (1)"
            gcmd.ExecuteNonQuery()

            '------------

            dgrow = frmMain.dgView.Rows(0)
            iField = 1
            Do

                strData = GetField(sField2, iField, ",")

                If strData <> "" Then
                    If strData.Substring(0, 1) = """" Then
                        strData = GetField(strData, 2, """")
                    End If
                End If
                strFieldNo = Trim(Str(iField))

                If strData <> "" Then
                    dgrow.Cells(iField).Value = strData
                    gcmd.Parameters.Clear()
                    gcmd.CommandText = "UPDATE " & strNotsTable & " SET " & frmMain.dgView.Columns(iField).HeaderText & " = ?"
                    gcmd.Parameters.AddWithValue("?", strData)
                    gcmd.ExecuteNonQuery()
                End If

                iField = iField + 1
                ' For a two-line file fields 1 to 67 are written, otherwise fields 1 to 120.
                If iTani = 2 Then    '= 20161214
                    If iField > 67 Then Exit Do
                Else
                    If iField > 120 Then Exit Do           '20140602

                End If
            Loop

            '----------------------nots22-----------------------
            If sField3 <> "" Then
                ' tblNots022 and the contact updates that follow run only when the file supplied a
                ' third line.
                strNotsTable = "tblNots022"
                gcmd.CommandText = "select * from " & strNotsTable
                gdbRD = gcmd.ExecuteReader

                frmMain.dgView.ColumnCount = 0 : frmMain.dgView.Rows.Clear()
                For iCol = 0 To gdbRD.FieldCount - 1
                    frmMain.dgView.Columns.Add("Column" & (iCol + 1), gdbRD.GetName(iCol))
                Next
                gdbRD.Close()

                '------------

                gcmd.Parameters.Clear()
                gcmd.CommandText = "DELETE FROM " & strNotsTable
                gcmd.ExecuteNonQuery()

                gcmd.Parameters.Clear()
                gcmd.CommandText = "INSERT INTO " & strNotsTable & " (RecNo) VALUES (1)"
                gcmd.ExecuteNonQuery()

                ' Row 0 of the grid mirrors RecNo 1, and a second row added below mirrors RecNo 2.
                frmMain.dgView.Rows.Add()               '20140319

                dgrow = frmMain.dgView.Rows(0)

                iField = 1
                Do
                    strData = GetField(sField3, iField, ",")
                    If strData <> "" Then
                        If strData.Substring(0, 1) = """" Then
                            strData = GetField(strData, 2, """")
                        End If
                    End If

                    strFieldNo = Trim(Str(iField))
                    If strData <> "" Then
                        dgrow.Cells(iField).Value = strData             '一度書き込んだDATAはentryしないとcellに残るのでclearする。20161208
                        gcmd.Parameters.Clear()
                        gcmd.CommandText = "UPDATE " & strNotsTable & " SET " & frmMain.dgView.Columns(iField).HeaderText & " = ? WHERE RecNo=1" 'ヘッダーなし 161208
                        gcmd.Parameters.AddWithValue("?", strData)
                        gcmd.ExecuteNonQuery()
                    Else
                        dgrow.Cells(iField).Value = strData             '一度書き込んだDATAはentryしないとcellに残るのでclearする。20161208
                        gcmd.Parameters.Clear()
                        ' This statement has no ? placeholder, so any parameters left in the
                        ' collection are not used by it.
                        gcmd.CommandText = "UPDATE " & strNotsTable & " SET " & frmMain.dgView.Columns(iField).HeaderText & " = ' ' WHERE RecNo=1" 'ヘッダーなし 161208

                        gcmd.ExecuteNonQuery()

                    End If
                    iField = iField + 1
                    ' Fields 1 to 54 are written, whatever the line count.
                    If iField > 54 Then Exit Do          '20140520  hedder無しだが　全部入ってるk

                Loop
                If sField4 <> "" Then
                    '--------insert tblnots022-------20140401追加
                    gcmd.Parameters.Clear()
                    gcmd.CommandText = "INSERT INTO " & strNotsTable & " (RecNo) VALUES (2)"
                    gcmd.ExecuteNonQuery()
                    frmMain.dgView.Rows.Add()               '20140319
                    If sField3 = "" Then
                        dgrow = frmMain.dgView.Rows(0)
                    Else
                        dgrow = frmMain.dgView.Rows(1)
                    End If

                    iField = 1
                    Do
                        strData = GetField(sField4, iField, ",")
                        If strData <> "" Then
                            If strData.Substring(0, 1) = """" Then
                                strData = GetField(strData, 2, """")
                            End If
                        End If
                        strFieldNo = Trim(Str(iField))
                        If strData <> "" Then
                            dgrow.Cells(iField).Value = strData
                            gcmd.Parameters.Clear()
                            gcmd.CommandText = "UPDATE " & strNotsTable & " SET " & frmMain.dgView.Columns(iField).HeaderText & " = ? WHERE RecNo=2"
                            gcmd.Parameters.AddWithValue("?", strData)
                            gcmd.ExecuteNonQuery()
                        Else
                            dgrow.Cells(iField).Value = strData
                            gcmd.Parameters.Clear()
                            gcmd.CommandText = "UPDATE " & strNotsTable & " SET " & frmMain.dgView.Columns(iField).HeaderText & " = ' ' WHERE RecNo=2"
                            gcmd.ExecuteNonQuery()
                        End If
                        iField = iField + 1
                        If iField > 54 Then Exit Do
                    Loop          '20140520  hedder無しだが　全部入ってるk
                End If

                '------------------tblBukken----------------------------------

                If frmMain.dgView.Rows.Count > 1 Then
                    dgrow = frmMain.dgView.Rows(0)
                    strNotsTable = "tblBukken"
                    gcmd.Parameters.Clear()
                    ' KanriNo here comes straight from the strKanriNo argument, not from the grid.
                    gcmd.CommandText = "UPDATE " & strNotsTable & " SET KanriNo  = ?"
                    gcmd.Parameters.AddWithValue("?", Trim(strKanriNo))

                    If Trim(frmMain.dgView(1, 0).Value) <> "" Then
                        gcmd.CommandText = gcmd.CommandText & " ,MituClient  = ?"
                        gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(1, 0).Value))
                    Else
                        gcmd.CommandText = gcmd.CommandText & " ,MituClient  = ' '"
                    End If

                    ' Siten joins column 49 and column 2 with a space, for example Branch and Dept
                    ' give "Branch Dept". If column 49 is empty, Siten is a single space even when
                    ' column 2 has text.
                    If Trim(frmMain.dgView(49, 0).Value) <> "" Then
                        strWork = Trim(frmMain.dgView(49, 0).Value)
                        If Trim(frmMain.dgView(2, 0).Value) <> "" Then
                            strWork = strWork & " " & Trim(frmMain.dgView(2, 0).Value)
                        End If
                        gcmd.CommandText = gcmd.CommandText & " ,Siten  = ?"
                        gcmd.Parameters.AddWithValue("?", strWork)
                    Else
                        gcmd.CommandText = gcmd.CommandText & " ,Siten  = ' '"

                    End If
                    ' Busyo is cleared to a single space on every import.
                    gcmd.CommandText = gcmd.CommandText & " ,Busyo  = ' '"
                    If Trim(frmMain.dgView(9, 0).Value) <> "" Then      '2161208
                        gcmd.CommandText = gcmd.CommandText & " ,Sesyu  = ?"
                        gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(9, 0).Value))
                    Else
                        gcmd.CommandText = gcmd.CommandText & " ,Sesyu  = ' '"
                    End If

                    If Trim(frmMain.dgView(3, 0).Value) <> "" Then
                        gcmd.CommandText = gcmd.CommandText & " ,Tantou  = ?"
                        gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(3, 0).Value))
                    Else
                        gcmd.CommandText = gcmd.CommandText & " ,Tantou  = ' '"
                    End If

                    If Trim(frmMain.dgView(14, 0).Value) <> "" Then   '20161208
                        strWork = Trim(frmMain.dgView(14, 0).Value)
                        ' Only the first hyphen is removed. For 123-4567, InStr returns 4 and the
                        ' two Mid calls give 123 and 4567, so 1234567 is stored. For 1-2-3 the
                        ' result is 12-3.
                        iPos = InStr(strWork, "-")
                        If iPos > 0 Then
                            strWork = Mid(strWork, 1, iPos - 1) & Mid(strWork, iPos + 1, Len(strWork))
                        End If
                        gcmd.CommandText = gcmd.CommandText & " ,Yuubin  = ?"
                        gcmd.Parameters.AddWithValue("?", strWork)
                    Else
                        gcmd.CommandText = gcmd.CommandText & " ,Yuubin  = ' '"
                    End If

                    If Trim(frmMain.dgView(7, 0).Value) <> "" Then                                   ''' 20131230
                        gcmd.CommandText = gcmd.CommandText & " ,Address  = ?"
                        gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(7, 0).Value))
                    Else
                        gcmd.CommandText = gcmd.CommandText & " ,Address  = ' '"
                    End If
                    If Trim(frmMain.dgView(4, 0).Value) <> "" Then                                   '' 20131230
                        Dim strTel As String = Trim(frmMain.dgView(4, 0).Value)     '1611269
                        Dim iCount As Short = 0

                        ' When AnsiLenB reports more than 20, the number is cut before a
                        ' half-width or full-width opening parenthesis found after index 2. For
                        ' example, 03-1234-5678(main office) keeps 03-1234-5678. If neither
                        ' parenthesis is found, AnsiLeftB cuts the text to 20.
                        If AnsiLenB(strTel) > 20 Then           ''用度&field max20byte
                            iCount = strTel.IndexOf("(", 2)
                            If iCount > 2 Then
                                strTel = strTel.Substring(0, iCount)
                            Else
                                iCount = strTel.IndexOf("（", 2)
                                If iCount > 2 Then
                                    strTel = strTel.Substring(0, iCount)
                                Else
                                    strTel = AnsiLeftB(strTel, 20)
                                End If
                            End If
                            ' The cut is applied once more after the parenthesis cut, so a prefix
                            ' that is still longer is also limited to 20.
                            strTel = AnsiLeftB(strTel, 20)
                        End If      'end of 1611269

                        gcmd.CommandText = gcmd.CommandText & " ,Tel  = ?"
                        gcmd.Parameters.AddWithValue("?", Trim(strTel))
                    Else
                        gcmd.CommandText = gcmd.CommandText & " ,Tel  = ' '"
                    End If
                    If Trim(frmMain.dgView(5, 0).Value) <> "" Then                                   '' 20131230
                        gcmd.CommandText = gcmd.CommandText & " ,Fax  = ?"
                        gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(5, 0).Value))
                    Else
                        gcmd.CommandText = gcmd.CommandText & " ,Fax  = ' '"
                    End If

                    ' Writes the tblBukken update.
                    lngRet = gcmd.ExecuteNonQuery()
                    '----------------------tblNots03-------------------------------------
                    lngRow = 0
                    strNotsTable = "tblNots03"   '20170126
                    For lngRow = 0 To 1
                        If lngRow = 1 And sField4 = "" Then Exit For
                        dgrow = frmMain.dgView.Rows(lngRow)

                        lngRecNo = 3 * lngRow + 1

                        ' The row is inserted only if it is missing. tblNots03 is not emptied
                        ' here, so existing rows are updated in place and rows for contacts that
                        ' are absent now are left as they were.
                        gcmd.CommandText = "select * from " & strNotsTable & " WHERE RecNo=" & lngRecNo
                        gdbRD = gcmd.ExecuteReader
                        rFlg = gdbRD.HasRows
                        gdbRD.Close()

                        If rFlg = False Then
                            gcmd.Parameters.Clear()
                            gcmd.CommandText = "INSERT INTO " & strNotsTable & " (RecNo) VALUES (" & lngRecNo & ")"
                            gcmd.ExecuteNonQuery()
                        End If

                        gcmd.Parameters.Clear()
                        ' SET RecNo=n is a placeholder first item, so the optional clauses can
                        ' each start with a comma.
                        gcmd.CommandText = "UPDATE " & strNotsTable & " SET RecNo=" & lngRecNo
                        '1723-1727   change 
                        strWork = Trim(frmMain.dgView(1, lngRow).Value)
                        ' Aite joins columns 1, 49 and 2 with single spaces, skipping empty ones
                        ' after the first. Client, Branch and Dept give "Client Branch Dept". If
                        ' all three are empty, both Aite columns get a single space.
                        If Trim(frmMain.dgView(49, lngRow).Value) <> "" Then
                            strWork = strWork & " " & Trim(frmMain.dgView(49, lngRow).Value)
                        End If
                        If Trim(frmMain.dgView(2, lngRow).Value) <> "" Then
                            strWork = strWork & " " & Trim(frmMain.dgView(2, lngRow).Value)
                        End If

                        '---1723-1727

                        If Trim(strWork) <> "" Then     '20161214
                            gcmd.CommandText = gcmd.CommandText & " ,Aite  = ?"
                            gcmd.Parameters.AddWithValue("?", AnsiLeftB(strWork, 50))
                            gcmd.CommandText = gcmd.CommandText & " ,Aite_New  = ?"
                            gcmd.Parameters.AddWithValue("?", Trim(strWork))
                        Else
                            gcmd.CommandText = gcmd.CommandText & " ,Aite  = ' '"
                            gcmd.CommandText = gcmd.CommandText & " ,Aite_New  = ' '"
                        End If

                        If Trim(frmMain.dgView(3, lngRow).Value) <> "" Then
                            gcmd.CommandText = gcmd.CommandText & " ,Tan  = ?"
                            gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(3, lngRow).Value))
                        Else
                            gcmd.CommandText = gcmd.CommandText & " ,Tan  = ' '"
                        End If

                        '-----------------------------------------------
                        If Trim(frmMain.dgView(7, lngRow).Value) <> "" Then
                            gcmd.CommandText = gcmd.CommandText & " ,Adress  = ?"
                            gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(7, lngRow).Value))
                        Else
                            gcmd.CommandText = gcmd.CommandText & " ,Adress  = ' '"
                        End If
                        '----------------------------------------------

                        If Trim(frmMain.dgView(4, lngRow).Value) <> "" Then
                            gcmd.CommandText = gcmd.CommandText & " ,Tel  = ?"
                            gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(4, lngRow).Value))
                        Else
                            gcmd.CommandText = gcmd.CommandText & " ,Tel  = ' '"
                        End If
                        If Trim(frmMain.dgView(5, lngRow).Value) <> "" Then
                            gcmd.CommandText = gcmd.CommandText & " ,Fax  = ?"
                            gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(5, lngRow).Value))
                        Else
                            gcmd.CommandText = gcmd.CommandText & " ,Fax  = ' '"
                        End If
                        '----------------------------------------------

                        If Trim(frmMain.dgView(2, lngRow).Value) <> "" Then
                            gcmd.CommandText = gcmd.CommandText & " ,Buka  = ?"
                            gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(2, lngRow).Value))
                        Else
                            gcmd.CommandText = gcmd.CommandText & " ,Buka  = ' '"
                        End If

                        gcmd.CommandText = gcmd.CommandText & " WHERE RecNo=" & lngRecNo
                        lngRet = gcmd.ExecuteNonQuery()

                        ' The second contact is written only when column 17 has text. Its columns
                        ' are the first contact's plus 16 (1→17, 2→18, 3→19, 4→20, 5→21, 7→23),
                        ' with column 51 taking the place of 49.
                        If Trim(frmMain.dgView(17, lngRow).Value) <> "" Then      '20140610
                            lngRecNo = 3 * lngRow + 2

                            gcmd.CommandText = "select * from " & strNotsTable & " WHERE RecNo=" & lngRecNo
                            gdbRD = gcmd.ExecuteReader
                            rFlg = gdbRD.HasRows
                            gdbRD.Close()

                            If rFlg = False Then
                                gcmd.Parameters.Clear()
                                gcmd.CommandText = "INSERT INTO " & strNotsTable & " (RecNo) VALUES (" & lngRecNo & ")"
                                gcmd.ExecuteNonQuery()
                            End If

                            gcmd.Parameters.Clear()
                            gcmd.CommandText = "UPDATE " & strNotsTable & " SET RecNo=" & lngRecNo
                            ' Aite is built as for the first contact: columns 17, 51 and 18 joined
                            ' by spaces.
                            strWork = Trim(frmMain.dgView(17, lngRow).Value)
                            If Trim(frmMain.dgView(51, lngRow).Value) <> "" Then     '1725-1727inset
                                strWork = strWork & " " & Trim(frmMain.dgView(51, lngRow).Value)
                            End If

                            If Trim(frmMain.dgView(18, lngRow).Value) <> "" Then              '1723 inset
                                strWork = strWork & " " & Trim(frmMain.dgView(18, lngRow).Value)
                            End If

                            If Trim(strWork) <> "" Then    '20161214

                                gcmd.CommandText = gcmd.CommandText & " ,Aite  = ?"
                                gcmd.Parameters.AddWithValue("?", AnsiLeftB(strWork, 50))
                                gcmd.CommandText = gcmd.CommandText & " ,Aite_New  = ?"
                                gcmd.Parameters.AddWithValue("?", Trim(strWork))
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Aite  = ' '"
                                gcmd.CommandText = gcmd.CommandText & " ,Aite_New  = ' '"
                            End If

                            If Trim(frmMain.dgView(19, lngRow).Value) <> "" Then            'inset 1723
                                gcmd.CommandText = gcmd.CommandText & " ,Tan  = ?"
                                gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(19, lngRow).Value))
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Tan  = ' '"
                            End If

                            '-----------------------------------------------
                            If Trim(frmMain.dgView(23, lngRow).Value) <> "" Then
                                gcmd.CommandText = gcmd.CommandText & " ,Adress  = ?"
                                gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(23, lngRow).Value))
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Adress  = ' '"
                            End If
                            '-----------------------------------------------

                            If Trim(frmMain.dgView(20, lngRow).Value) <> "" Then            'inset 1723
                                gcmd.CommandText = gcmd.CommandText & " ,Tel  = ?"
                                gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(20, lngRow).Value))
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Tel  = ' '"
                            End If
                            If Trim(frmMain.dgView(21, lngRow).Value) <> "" Then            'inset 1723
                                gcmd.CommandText = gcmd.CommandText & " ,Fax  = ?"
                                gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(21, lngRow).Value))
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Fax  = ' '"
                            End If
                            '-----------------------------------------------

                            If Trim(frmMain.dgView(18, lngRow).Value) <> "" Then            'inset 1723
                                gcmd.CommandText = gcmd.CommandText & " ,Buka  = ?"
                                gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(18, lngRow).Value))
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Buka  = ' '"
                            End If

                            gcmd.CommandText = gcmd.CommandText & " WHERE RecNo=" & lngRecNo
                            lngRet = gcmd.ExecuteNonQuery()

                        End If


                        ' The third contact is written only when column 33 has text. It uses
                        ' another 16-column shift (33, 34, 35, 36, 37, 39), with column 53 in the
                        ' place of 49.
                        If Trim(frmMain.dgView(33, lngRow).Value) <> "" Then       '20141004
                            lngRecNo = 3 * lngRow + 3

                            gcmd.CommandText = "select * from " & strNotsTable & " WHERE RecNo=" & lngRecNo
                            gdbRD = gcmd.ExecuteReader
                            rFlg = gdbRD.HasRows
                            gdbRD.Close()

                            If rFlg = False Then
                                gcmd.Parameters.Clear()
                                gcmd.CommandText = "INSERT INTO " & strNotsTable & " (RecNo) VALUES (" & lngRecNo & ")"
                                gcmd.ExecuteNonQuery()
                            End If

                            gcmd.Parameters.Clear()
                            gcmd.CommandText = "UPDATE " & strNotsTable & " SET RecNo=" & lngRecNo
                            strWork = Trim(frmMain.dgView(33, lngRow).Value)
                            If Trim(frmMain.dgView(53, lngRow).Value) <> "" Then
                                strWork = strWork & " " & Trim(frmMain.dgView(53, lngRow).Value)
                            End If
                            If Trim(frmMain.dgView(34, lngRow).Value) <> "" Then
                                strWork = strWork & " " & Trim(frmMain.dgView(34, lngRow).Value)
                            End If
                            If Trim(strWork) <> "" Then
                                gcmd.CommandText = gcmd.CommandText & " ,Aite  = ?"
                                gcmd.Parameters.AddWithValue("?", AnsiLeftB(strWork, 50))
                                gcmd.CommandText = gcmd.CommandText & " ,Aite_New  = ?"
                                gcmd.Parameters.AddWithValue("?", Trim(strWork))
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Aite  = ' '"
                                gcmd.CommandText = gcmd.CommandText & " ,Aite_New  = ' '"
                            End If

                            If Trim(frmMain.dgView(35, lngRow).Value) <> "" Then
                                gcmd.CommandText = gcmd.CommandText & " ,Tan  = ?"
                                gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(35, lngRow).Value))
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Tan  = ' '"
                            End If

                            '-----------------------------------------------
                            If Trim(frmMain.dgView(39, lngRow).Value) <> "" Then
                                gcmd.CommandText = gcmd.CommandText & " ,Adress  = ?"
                                gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(39, lngRow).Value))
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Adress  = ' '"
                            End If
                            '-----------------------------------------------

                            If Trim(frmMain.dgView(36, lngRow).Value) <> "" Then
                                gcmd.CommandText = gcmd.CommandText & " ,Tel  = ?"
                                gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(36, lngRow).Value))
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Tel  = ' '"
                            End If
                            If Trim(frmMain.dgView(37, lngRow).Value) <> "" Then
                                gcmd.CommandText = gcmd.CommandText & " ,Fax  = ?"
                                gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(37, lngRow).Value))
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Fax  = ' '"
                            End If
                            '-----------------------------------------------

                            If Trim(frmMain.dgView(34, lngRow).Value) <> "" Then
                                gcmd.CommandText = gcmd.CommandText & " ,Buka  = ?"
                                gcmd.Parameters.AddWithValue("?", Trim(frmMain.dgView(34, lngRow).Value))
                            Else
                                gcmd.CommandText = gcmd.CommandText & " ,Buka  = ' '"
                            End If

                            gcmd.CommandText = gcmd.CommandText & " WHERE RecNo=" & lngRecNo
                            lngRet = gcmd.ExecuteNonQuery()
                        End If
                    Next
                End If
            End If
            '---------------------------note01 write-----------------------------------------
            If sField5 = "" Then        '20140515 復活
                ' A missing fifth line becomes a single space, so the tblNots08 block below always
                ' runs and its column is written on every import.
                sField5 = " "
            End If
            If sField5 <> "" Then
                ' tblNots08 is reset to one RecNo 1 row, and the grid is rebuilt to its layout as
                ' for the other tables.
                strNotsTable = "tblNots08"        '20170126
                gcmd.CommandText = "select * from " & strNotsTable
                gdbRD = gcmd.ExecuteReader

                frmMain.dgView.ColumnCount = 0 : frmMain.dgView.Rows.Clear()
                For iCol = 0 To gdbRD.FieldCount - 1
                    frmMain.dgView.Columns.Add("Column" & (iCol + 1), gdbRD.GetName(iCol))
                Next
                gdbRD.Close()

                gcmd.Parameters.Clear()
                gcmd.CommandText = "DELETE FROM " & strNotsTable
                gcmd.ExecuteNonQuery()

                gcmd.Parameters.Clear()
                gcmd.CommandText = "INSERT INTO " & strNotsTable & " (RecNo) VALUES (1)"
                gcmd.ExecuteNonQuery()

                frmMain.dgView.Rows.Add()               '20140319
                dgrow = frmMain.dgView.Rows(0)

                iField = 1
                Do
                    ' GetField is applied to a single space when the file had no fifth line;
                    ' either branch below then sets column 1.
                    strData = GetField(sField5, iField, ",")
                    If strData <> "" Then
                        If strData.Substring(0, 1) = """" Then
                            strData = GetField(strData, 2, """")
                        End If
                    End If
                    strFieldNo = Trim(Str(iField))
                    If strData <> "" Then
                        dgrow.Cells(iField).Value = strData
                        gcmd.Parameters.Clear()
                        gcmd.CommandText = "UPDATE " & strNotsTable & " SET " & frmMain.dgView.Columns(iField).HeaderText & " = ? WHERE RecNo=1"
                        gcmd.Parameters.AddWithValue("?", strData)
                        gcmd.ExecuteNonQuery()
                    Else
                        dgrow.Cells(iField).Value = strData
                        gcmd.CommandText = "UPDATE " & strNotsTable & " SET " & frmMain.dgView.Columns(iField).HeaderText & " = ' ' WHERE RecNo=1"
                        gcmd.ExecuteNonQuery()

                    End If
                    iField = iField + 1
                    If iField > 1 Then Exit Do
                Loop
            End If

            '-------------------------------------------------------------------------------
            gcnDatabase.Close()
            ' When the database just written is the project's target data source, the project
            ' folder's last-write time is set to gdtKenFolderUpdate. Any error from this call is
            ' ignored.
            If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                On Error Resume Next
                System.IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                On Error GoTo 0
            End If
        Else
            ' Open_Check failed. The connection is closed only if it is open, the same folder
            ' timestamp step is run, and the method returns without writing any table.
            If gcnDatabase.State = ConnectionState.Open Then
                gcnDatabase.Close()
                If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                    On Error Resume Next
                    System.IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                    On Error GoTo 0
                End If
            End If
            Exit Sub
        End If

    End Sub
End Module
