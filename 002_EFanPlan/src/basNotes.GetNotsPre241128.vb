' Imports a comma-separated notes export into the project database. A first pass reads the text
' line by line to note which data lines exist and how many lines there are. The file is then
' loaded into the main form's flex grid, and its rows are copied cell by cell into the tblNots
' tables: row 0 to tblNots01, row 1 to tblNots02, rows 2 and 4 to the two records of tblNots022,
' and row 7 to tblNots08. Selected values are also folded into tblBukken, tblNots03 and
' tblBukken3. frmMain.dgView is rebuilt from each table's field names, so view column n names the
' field that grid column n-1 is written to. All SQL is built as text on the shared gcmd and gdbRD
' objects, with each quoted text value passed through SqlEsc.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.IO
Imports System.Text
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.OleDb

Partial Module basNotes
    ''' <summary>
    ''' Neither argument is reassigned in the body, so passing them ByRef has no effect on the
    ''' caller. strKanriNo is only used as a value to store; the database itself is opened with
    ''' L_W.KanriNo.
    ''' </summary>
    Public Sub GetNotsPre241128(ByRef strFileName As String, ByRef strKanriNo As String)
        Dim Row As Short
        Dim sLine As String
        Dim w_Row As Short
        Dim strSikiti As String
        Dim nRec As Short
        Dim nFile As Short
        Dim flexNots As C1.Win.C1FlexGrid.C1FlexGrid
        Dim dgRow As DataGridViewRow
        Dim Col As Short
        Dim strCellValue As String
        ' strColName1 to strColName5 hold the text of particular file lines. An empty value means
        ' that slot was never filled, and later blocks test this to decide whether tblNots022
        ' record 1, record 2 and the tblNots03 records are written.
        Dim strColName, strColName1, strColName2, strColName3, strColName4, strColName5 As String
        Dim strSeq As String
        Dim intNotsCount As Integer
        Dim iii As Short
        Dim strtxt As String
        ' ico counts every line read, so after the read loop it equals the file's line count. It
        ' also steers which line positions are skipped while the slots are filled.
        Dim ico As Short
        Dim hitResu As Boolean
        Dim loopj As Integer
        ' nNotsNo is the tblNots03 record number being written, computed from the view row index
        ' in the contact loop below.
        Dim nNotsNo As Integer
        Dim strNotsValue1, strNotsValue2 As String

        ' A blank or space-only name returns before any file is opened or any table is touched.
        If (Trim(strFileName) = "") Then
            Exit Sub
        End If

        ' FreeFile supplies an unused file number for the legacy FileOpen, LineInput and EOF calls
        ' that follow.
        nFile = FreeFile()
        'ファイルのオープン
        FileOpen(nFile, strFileName, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite) 'Read Write Lock

        ' All slots start empty, because the chain below treats an empty slot as not yet filled.
        sLine = ""
        strColName1 = ""
        strColName2 = ""
        strColName3 = ""
        strColName4 = ""
        strColName5 = ""
        ico = 0

        Do Until EOF(nFile)
            ' ファイルの読み込み
            sLine = LineInput(nFile)
            ' Each slot takes the next line that arrives while it is still empty. A blank line
            ' leaves its slot empty, so the following line fills that slot instead, and every
            ' later slot shifts by one position.
            If strColName1 = "" Then
                strColName1 = sLine
            Else
                If strColName2 = "" Then
                    strColName2 = sLine
                Else
                    If strColName3 = "" Then
                        strColName3 = sLine
                    Else
                        If strColName4 = "" Then
                            ' When ico is 3, the fourth line is passed over, so strColName4 is
                            ' filled from the fifth line. That line is grid row 4, which becomes
                            ' tblNots022 record 2.
                            If ico = 3 Then
                            Else
                                strColName4 = sLine
                            End If
                        Else
                            If strColName5 = "" Then
                                ' Line positions 5 and 6 are passed over, so strColName5 is filled
                                ' from position 7. This matches grid row 7, which is copied into
                                ' tblNots08.
                                If ico = 5 Then
                                Else
                                    If ico = 6 Then
                                    Else
                                        strColName5 = sLine
                                    End If
                                End If
                            Else
                            End If
                        End If
                    End If
                End If

            End If
            ' Because the counter moves on every line, including blank ones and lines after all
            ' slots are full, the ico = 2 tests further down mean the file had exactly two lines.
            ico = ico + 1

        Loop

        ' Closing here releases the read/write lock taken at FileOpen before LoadGrid opens the
        ' same file.
        FileClose(nFile)

        Row = 0
        w_Row = 0

        ' flexNots and frmMain.flexNotes refer to the same control. The grid on the main form
        ' serves as the CSV parser, and its contents are replaced on every call.
        flexNots = frmMain.flexNotes
        With frmMain.flexNotes
            .Visible = False
            ' The grid is cut down to one fixed row before loading. Together with
            ' IncludeFixedCells, this places the first CSV line in row 0, so grid row numbers
            ' equal the line positions counted above.
            .Rows.Count = 1
            .Cols.Count = 1
            .Rows.Fixed = 1
            .Cols.Fixed = 0
        End With

        'フレックスグリッドコントロールへ読込
        flexNots.LoadGrid(strFileName, C1.Win.C1FlexGrid.FileFormatEnum.TextComma, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells, System.Text.Encoding.Default)

        'DB更新
        Call OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)

        ' If Open_Check fails, nothing is written. The connection is closed if it is open, and the
        ' folder timestamp is restored the same way as at the normal end.
        If Open_Check() = False Then
            If gcnDatabase.State = ConnectionState.Open Then
                gcnDatabase.Close()

                'データベースのあるフォルダの更新日を設定する --- 2009/12/16(WED) ADD START ←なんでフォルダなの？
                If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                    ' Any error from setting the directory time is ignored here, and normal error
                    ' handling resumes right after.
                    On Error Resume Next
                    ' The folder time is reset to gdtKenFolderUpdate only when the open
                    ' connection's data source is gstrTargetKenDataSource.
                    System.IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                    On Error GoTo 0
                End If
                'データベースのあるフォルダの更新日を設定する --- 2009/12/16(WED) ADD E N D
            End If
            Exit Sub
        End If

        '連動データ項目はデフォルト設定を行う
        Call ChkDBTable_Notes()

        'まず、日付、概要、作成者、

        strtxt = "tblNots01"
        ' The reader is used only for its field names; no rows are read from it.
        gcmd.CommandText = "select * from " & strtxt
        gdbRD = gcmd.ExecuteReader()
        ' The view's columns are rebuilt in field order, so the header text of view column n is
        ' the name of the table's (n+1)th field.
        frmMain.dgView.ColumnCount = 0
        frmMain.dgView.Rows.Clear()
        For iii = 0 To gdbRD.FieldCount - 1
            frmMain.dgView.Columns.Add("Column" & iii + 1, gdbRD.GetName(iii))
        Next iii
        ' The reader is closed before anything else runs, because the same command and connection
        ' are reused for every statement in this procedure.
        gdbRD.Close()

        gcmd.Parameters.Clear()
        ' After the delete and insert, the table holds exactly one row with RecNo 1. This is why
        ' the UPDATEs in the loop below can leave out a WHERE clause.
        gcmd.CommandText = "DELETE FROM " & strtxt
        gcmd.ExecuteNonQuery()
        gcmd.Parameters.Clear()
        strSikiti = "INSERT INTO " & strtxt & " (RecNo) VALUES (1)"
        gcmd.CommandText = strSikiti
        intNotsCount = gcmd.ExecuteNonQuery()

        ' View row 0 mirrors the single database row, so later blocks can read the imported values
        ' back by column index.
        frmMain.dgView.Rows.Add()
        dgRow = frmMain.dgView.Rows(0)

        Col = 1
        Row = 0

        ' Each pass copies grid cell (0, Col-1) into view column Col and into the field named by
        ' that column's header. For example, Col 29 reads grid column 28. View column 0, the first
        ' field, is never written.
        Do
            w_Row = CShort(Col - 1)
            strCellValue = flexNots.Item(Row, w_Row)

            strColName = Trim(Str(Col))

            ' Blank file cells are skipped, so those fields keep whatever the insert of RecNo 1
            ' left in them.
            If strCellValue <> "" Then

                ' The first copied value is replaced by strKanriNo, but only when the file's own
                ' first cell is non-blank.
                If Col = 1 Then
                    dgRow.Cells(Col).Value = strKanriNo
                    gcmd.Parameters.Clear()
                    gcmd.CommandText = "UPDATE " & strtxt & " SET " & _
                        frmMain.dgView.Columns(Col).HeaderText & " = '" & SqlEsc(strKanriNo) & "'"
                    gcmd.ExecuteNonQuery()
                Else
                    dgRow.Cells(Col).Value = strCellValue
                    gcmd.Parameters.Clear()
                    gcmd.CommandText = "UPDATE " & strtxt & " SET " & _
                        frmMain.dgView.Columns(Col).HeaderText & " = '" & SqlEsc(strCellValue) & "'"
                    gcmd.ExecuteNonQuery()
                End If

            End If
            Col = CShort(Col + 1)

            ' A two-line file copies view columns 1 to 67 (grid columns 0 to 66); any other file
            ' copies columns 1 to 76. The table must provide at least 68 or 77 fields for
            ' Columns(Col) to exist.
            If ico = 2 Then
                If Col > 67 Then
                    Exit Do
                End If
            Else
                If Col > 76 Then
                    Exit Do
                End If

            End If

        Loop

        ' The tblBukken and tblNots03 updates from row 0 run only when the view reports more than
        ' one row.
        If frmMain.dgView.Rows.Count > 1 Then
            dgRow = frmMain.dgView.Rows(0)

            'frmMain.dgView[1, 0].Value   客先名

            strtxt = "tblBukken"
            gcmd.CommandText = "select * from tblBukken"
            gdbRD = gcmd.ExecuteReader()
            ' Only HasRows is needed. An empty tblBukken gets a RecNo 1 row so the UPDATE below
            ' has a row to change.
            hitResu = gdbRD.HasRows
            gdbRD.Close()
            If hitResu = False Then
                gcmd.Parameters.Clear()
                gcmd.CommandText = "DELETE FROM " & strtxt
                gcmd.ExecuteNonQuery()

                gcmd.Parameters.Clear()
                gcmd.CommandText = "INSERT INTO " & strtxt & " (RecNo) VALUES (1)"
                gcmd.ExecuteNonQuery()
            End If

            gcmd.Parameters.Clear()

            ' When the first cell is blank, the no-op "KanriNo = KanriNo" still opens the SET
            ' clause. Every later fragment can then start with a comma without checking whether it
            ' comes first.
            If Trim$(frmMain.dgView(1, 0).Value) <> "" Then
                gcmd.CommandText = "UPDATE " & strtxt & " SET " & _
                "KanriNo  = '" & SqlEsc(Trim$(frmMain.dgView(1, 0).Value)) & "'"
            Else
                gcmd.CommandText = "UPDATE " & strtxt & " SET KanriNo = KanriNo"
            End If
            ' View column 58 came from grid column 57 of row 0. A blank value is stored as a
            ' single space rather than left empty, a pattern used for every text field in this
            ' procedure.
            If Trim$(frmMain.dgView(58, 0).Value) <> "" Then
                gcmd.CommandText = gcmd.CommandText & _
                " ,Person  = '" & SqlEsc(Trim$(frmMain.dgView(58, 0).Value)) & "'"
            Else
                gcmd.CommandText = gcmd.CommandText & _
                " ,Person  = ' '"
            End If
            'frmMain.dgView[29, 0].Value   工事名称
            If Trim$(frmMain.dgView(29, 0).Value) <> "" Then
                gcmd.CommandText = gcmd.CommandText & _
                " ,Kenmei  = '" & SqlEsc(RTrim$(frmMain.dgView(29, 0).Value)) & "'"
            Else
                gcmd.CommandText = gcmd.CommandText & _
                " ,Kenmei  = ' '"
            End If

            ' 場所省略コードの更新
            gcmd.CommandText = gcmd.CommandText & " ,LocationCodeNew=9"

            'ファイアーエリアコードの更新
            gcmd.CommandText = gcmd.CommandText & " ,FireAreaCode=9"


            'frmMain.dgView[31, 0].Value   電源ヘルツ
            If Trim$(frmMain.dgView(31, 0).Value) = "50Hz" Then
                ' Only the exact trimmed texts "50Hz" and "60Hz" map to codes 0 and 1. Any other
                ' value leaves PowerSourceCode unchanged.
                gcmd.CommandText = gcmd.CommandText & _
                " ,PowerSourceCode = 0"
            ElseIf Trim$(frmMain.dgView(31, 0).Value) = "60Hz" Then
                gcmd.CommandText = gcmd.CommandText & _
                " ,PowerSourceCode = 1"
            End If
            '換気回数コード
            Select Case Trim$(frmMain.dgView(43, 0).Value)
                ' The three listed rates map to codes 0, 1 and 2. The match is exact, including
                ' the full-width letter in the unit.
                Case "0.3回/ｈ"
                    gcmd.CommandText = gcmd.CommandText & _
                    " ,VentilationCountCode = 0"
                Case "0.5回/ｈ"
                    gcmd.CommandText = gcmd.CommandText & _
                    " ,VentilationCountCode = 1"
                Case "0.7回/ｈ"
                    gcmd.CommandText = gcmd.CommandText & _
                    " ,VentilationCountCode = 2"
                ' Blank or unrecognised ventilation text falls back to code 1, the same code as
                ' the 0.5 rate.
                Case Else
                    gcmd.CommandText = gcmd.CommandText & _
                    " ,VentilationCountCode = 1"
            End Select
            'frmMain.dgView[35, 0].Value   1F面積
            gcmd.CommandText = gcmd.CommandText & _
            " ,Area1F = " & CSngSafty(frmMain.dgView(35, 0).Value)
            'frmMain.dgView[36, 0].Value   2F面積
            gcmd.CommandText = gcmd.CommandText & _
            " ,Area2F = " & CSngSafty(frmMain.dgView(36, 0).Value)
            'frmMain.dgView[37, 0].Value   3F面積
            gcmd.CommandText = gcmd.CommandText & _
            " ,Area3F = " & CSngSafty(frmMain.dgView(37, 0).Value)
            'frmMain.dgView[34, 0].Value   地下面積
            gcmd.CommandText = gcmd.CommandText & _
            " ,AreaB1F = " & CSngSafty(frmMain.dgView(34, 0).Value)
            ' ADD START 2005/07/09
            ' 建材を「新建材適用」にセットする　@@@
            gcmd.CommandText = gcmd.CommandText & _
                " ,KenzaiCode = 1"


            '保守票名称(Notes項目名)="摘要"
            If Trim$(frmMain.dgView(10, 0).Value) <> "" Then
                gcmd.CommandText = gcmd.CommandText & _
                " ,Sesyu  = '" & SqlEsc(Trim$(frmMain.dgView(10, 0).Value)) & "'"
            Else
                gcmd.CommandText = gcmd.CommandText & _
                " ,Sesyu  = ' '"
            End If

            ' HiLoCode, like LocationCodeNew, FireAreaCode and KenzaiCode above, is set to a fixed
            ' value whatever the file contains.
            gcmd.CommandText = gcmd.CommandText & _
            " ,HiLoCode = 9"

            ' This UPDATE has no WHERE clause, so it changes every tblBukken row. When the row was
            ' inserted just above, that is the single RecNo 1 row.
            intNotsCount = gcmd.ExecuteNonQuery()

            'tblNots03
            'フリガナ
            strtxt = "tblNots03"
            gcmd.Parameters.Clear()
            ' tblNots03 is emptied and reseeded with RecNo 1, so the contact loop further down
            ' finds that row already present.
            gcmd.CommandText = "DELETE FROM " & strtxt
            gcmd.ExecuteNonQuery()

            gcmd.Parameters.Clear()
            strSikiti = "INSERT INTO " & strtxt & " (RecNo) VALUES (1)"
            gcmd.CommandText = strSikiti
            intNotsCount = gcmd.ExecuteNonQuery()

            gcmd.Parameters.Clear()
            ' "SET RecNo=1" writes back the key's own value and gives each following fragment a
            ' clause to follow with a comma.
            gcmd.CommandText = "UPDATE " & strtxt & " SET RecNo=1 "

            '先方(担当者)自社担当者 無し
            If Trim$(frmMain.dgView(2, 0).Value) <> "" Then
                ' Aite receives the untrimmed value passed through AnsiLeftB with 50, while
                ' Aite_New receives the full trimmed text.
                gcmd.CommandText = gcmd.CommandText & _
                " ,Aite  = '" & SqlEsc(AnsiLeftB(frmMain.dgView(2, 0).Value, 50)) & "'"
                gcmd.CommandText = gcmd.CommandText & _
                " ,Aite_New  = '" & SqlEsc(Trim$(frmMain.dgView(2, 0).Value)) & "'"
            Else
                gcmd.CommandText = gcmd.CommandText & _
                " ,Aite  = ' '"
                gcmd.CommandText = gcmd.CommandText & _
                " ,Aite_New  = ' '"
            End If


            '御中
            If Trim$(frmMain.dgView(4, 0).Value) <> "" Then
                gcmd.CommandText = gcmd.CommandText & _
                " ,Tan  = '" & SqlEsc(Trim$(frmMain.dgView(4, 0).Value)) & "'"
            Else
                gcmd.CommandText = gcmd.CommandText & _
                " ,Tan  = ' '"
            End If

            If Trim$(frmMain.dgView(8, 0).Value) <> "" Then
                gcmd.CommandText = gcmd.CommandText & _
                " ,Adress  = '" & SqlEsc(Trim$(frmMain.dgView(8, 0).Value)) & "'"
            Else
                gcmd.CommandText = gcmd.CommandText & _
                " ,Adress  = ' '"
            End If

            If Trim$(frmMain.dgView(5, 0).Value) <> "" Then
                gcmd.CommandText = gcmd.CommandText & _
                " ,Tel  = '" & SqlEsc(Trim$(frmMain.dgView(5, 0).Value)) & "'"
            Else
                gcmd.CommandText = gcmd.CommandText & _
                " ,Tel  = ' '"
            End If

            If Trim$(frmMain.dgView(6, 0).Value) <> "" Then
                gcmd.CommandText = gcmd.CommandText & _
                " ,Fax  = '" & SqlEsc(Trim$(frmMain.dgView(6, 0).Value)) & "'"
            Else
                gcmd.CommandText = gcmd.CommandText & _
                " ,Fax  = ' '"
            End If
            '部課
            If Trim$(frmMain.dgView(3, 0).Value) <> "" Then
                gcmd.CommandText = gcmd.CommandText & _
                " ,Buka  = '" & SqlEsc(Trim$(frmMain.dgView(3, 0).Value)) & "'"
            Else
                gcmd.CommandText = gcmd.CommandText & _
                " ,Buka  = ' '"
            End If

            ' The WHERE clause limits this UPDATE to the RecNo 1 row seeded just above.
            gcmd.CommandText = gcmd.CommandText & _
            " WHERE RecNo=1"

            intNotsCount = gcmd.ExecuteNonQuery()


        End If

        ' tblNots02 takes its values from grid row 1, the file's second line, using the same
        ' rebuild, clear and seed sequence as tblNots01.
        strtxt = "tblNots02"
        gcmd.CommandText = "select * from " & strtxt
        gdbRD = gcmd.ExecuteReader()
        frmMain.dgView.ColumnCount = 0
        frmMain.dgView.Rows.Clear()
        For iii = 0 To gdbRD.FieldCount - 1
            frmMain.dgView.Columns.Add("Column" & iii + 1, gdbRD.GetName(iii))
        Next iii
        gdbRD.Close()

        gcmd.Parameters.Clear()
        gcmd.CommandText = "DELETE FROM " & strtxt
        gcmd.ExecuteNonQuery()
        gcmd.Parameters.Clear()
        gcmd.CommandText = "INSERT INTO " & strtxt & " (RecNo) VALUES (1)"
        gcmd.ExecuteNonQuery()

        ' No Rows.Add precedes this line, so the code takes whatever row is at index 0 after
        ' Rows.Clear.
        dgRow = frmMain.dgView.Rows(0)

        Col = 1
        Row = 1

        Do
            w_Row = CShort(Col - 1)
            strCellValue = flexNots.Item(Row, w_Row)

            strColName = Trim(Str(Col))

            If strCellValue <> "" Then

                ' As for tblNots01, only non-blank cells are written, and the UPDATE relies on the
                ' table holding its single RecNo 1 row.
                dgRow.Cells(Col).Value = strCellValue
                gcmd.Parameters.Clear()
                gcmd.CommandText = "UPDATE " & strtxt & " SET " & _
                    frmMain.dgView.Columns(Col).HeaderText & " = '" & SqlEsc(strCellValue) & "'"
                gcmd.ExecuteNonQuery()

            End If
            Col = CShort(Col + 1)

            ' A two-line file stops after view column 67; any other file copies up to view column
            ' 120, grid column 119.
            If ico = 2 Then
                If Col > 67 Then
                    Exit Do
                End If
            Else
                If Col > 120 Then
                    Exit Do
                End If

            End If

        Loop

        '御見積連絡書を書き込む
        If strColName3 <> "" Then
            ' tblNots022 is rebuilt only when a third data line was found in the read pass. Grid
            ' row 2 fills record 1.
            strtxt = "tblNots022"

            gcmd.CommandText = "select * from " & strtxt
            gdbRD = gcmd.ExecuteReader()
            frmMain.dgView.ColumnCount = 0
            frmMain.dgView.Rows.Clear()
            For iii = 0 To gdbRD.FieldCount - 1
                frmMain.dgView.Columns.Add("Column" & iii + 1, gdbRD.GetName(iii))
            Next iii
            gdbRD.Close()

            gcmd.Parameters.Clear()
            gcmd.CommandText = "DELETE FROM " & strtxt
            gcmd.ExecuteNonQuery()

            gcmd.Parameters.Clear()
            gcmd.CommandText = "INSERT INTO " & strtxt & " (RecNo) VALUES (1)"
            gcmd.ExecuteNonQuery()

            frmMain.dgView.Rows.Add()
            dgRow = frmMain.dgView.Rows(0)

            Col = 1
            Row = 2

            Do
                w_Row = CShort(Col - 1)
                strCellValue = flexNots.Item(Row, w_Row)

                strColName = Trim(Str(Col))

                ' Unlike tblNots01 and tblNots02, every column is written here. Blank cells become
                ' a single space, so no field in columns 1 to 54 keeps an old value.
                If strCellValue <> "" Then

                    dgRow.Cells(Col).Value = strCellValue
                    gcmd.Parameters.Clear()
                    ' The WHERE clause is needed because this table may also receive a RecNo 2 row
                    ' from grid row 4.
                    gcmd.CommandText = "UPDATE " & strtxt & " SET " & _
                        frmMain.dgView.Columns(Col).HeaderText & " = '" & SqlEsc(strCellValue) & "'" & _
                        " WHERE RecNo=1"
                    gcmd.ExecuteNonQuery()
                Else
                    dgRow.Cells(Col).Value = strCellValue
                    gcmd.Parameters.Clear()
                    gcmd.CommandText = "UPDATE " & strtxt & " SET " & _
                        frmMain.dgView.Columns(Col).HeaderText & " = ' ' WHERE RecNo=1"
                    gcmd.ExecuteNonQuery()
                End If

                Col = CShort(Col + 1)

                ' This table always copies view columns 1 to 54, whatever the line count.
                If Col > 54 Then
                    Exit Do
                End If

            Loop

            '特記事項（御見積書・仕様書・概算機器費のもの）
            If strColName4 <> "" Then

                ' Record 2 is added only when the fifth line (grid row 4) filled strColName4. It
                ' is written with the same 54-column rule as record 1.
                gcmd.Parameters.Clear()
                gcmd.CommandText = "INSERT INTO " & strtxt & " (RecNo) VALUES (2)"
                gcmd.ExecuteNonQuery()
                frmMain.dgView.Rows.Add()

                If strColName3 = "" Then
                    dgRow = frmMain.dgView.Rows(0)
                Else
                    ' This view row mirrors RecNo 2 and is later read by the contact loop as loopj
                    ' 1.
                    dgRow = frmMain.dgView.Rows(1)
                End If

                Col = 1
                Row = 4

                Do
                    w_Row = CShort(Col - 1)
                    strCellValue = flexNots.Item(Row, w_Row)

                    strColName = Trim(Str(Col))

                    If strCellValue <> "" Then

                        dgRow.Cells(Col).Value = strCellValue
                        gcmd.Parameters.Clear()
                        gcmd.CommandText = "UPDATE " & strtxt & " SET " & _
                            frmMain.dgView.Columns(Col).HeaderText & " = '" & SqlEsc(strCellValue) & "'" & _
                            " WHERE RecNo=2"
                        gcmd.ExecuteNonQuery()

                    Else
                        dgRow.Cells(Col).Value = strCellValue
                        gcmd.Parameters.Clear()
                        gcmd.CommandText = "UPDATE " & strtxt & " SET " & _
                            frmMain.dgView.Columns(Col).HeaderText & " = ' ' WHERE RecNo=2"
                        gcmd.ExecuteNonQuery()

                    End If

                    Col = CShort(Col + 1)

                    If Col > 54 Then
                        Exit Do
                    End If

                Loop
            End If


            ' This block reads view row 0, which now holds tblNots022 record 1, and overwrites
            ' several tblBukken fields set earlier from tblNots01.
            If frmMain.dgView.Rows.Count > 1 Then
                dgRow = frmMain.dgView.Rows(0)
                strtxt = "tblBukken"

                'frmMain.dgView[1, 0].Value    品名・仕様

                gcmd.Parameters.Clear()
                ' KanriNo now comes from the trimmed strKanriNo argument, not from a view cell.
                ' The statement again has no WHERE clause, so it changes every tblBukken row.
                gcmd.CommandText = "UPDATE " & strtxt & " SET " & _
                    "KanriNo  = '" & SqlEsc(Trim$(strKanriNo)) & "'"

                If Trim$(frmMain.dgView(1, 0).Value) <> "" Then
                    gcmd.CommandText = gcmd.CommandText & _
                    " ,MituClient  = '" & SqlEsc(Trim$(frmMain.dgView(1, 0).Value)) & "'"
                Else
                    gcmd.CommandText = gcmd.CommandText & _
                    " ,MituClient  = ' '"
                End If


                '工事場所
                If Trim$(frmMain.dgView(49, 0).Value) <> "" Then
                    ' Siten joins column 49 and column 2 with a space, for example "A" and "B"
                    ' give "A B". If column 49 is blank, Siten becomes a single space even when
                    ' column 2 has text.
                    strSikiti = Trim$(frmMain.dgView(49, 0).Value)

                    If Trim$(frmMain.dgView(2, 0).Value) <> "" Then
                        strSikiti = strSikiti & " " & Trim$(frmMain.dgView(2, 0).Value)
                    End If
                    gcmd.CommandText = gcmd.CommandText & _
                    " ,Siten  = '" & SqlEsc(strSikiti) & "'"
                Else
                    gcmd.CommandText = gcmd.CommandText & _
                    " ,Siten  = ' '"
                End If

                ' Busyo is always reset to a single space.
                gcmd.CommandText = gcmd.CommandText & _
                " ,Busyo  = ' '"


                '保守票名称(Notes項目名)="摘要"
                If Trim$(frmMain.dgView(9, 0).Value) <> "" Then
                    ' Sesyu is taken from column 9 of the tblNots022 view, replacing the value
                    ' written earlier from tblNots01 column 10.
                    gcmd.CommandText = gcmd.CommandText & _
                    " ,Sesyu  = '" & SqlEsc(Trim$(frmMain.dgView(9, 0).Value)) & "'"
                Else
                    gcmd.CommandText = gcmd.CommandText & _
                    " ,Sesyu  = ' '"
                End If


                'frmMain.dgView[3, 0].Value   担当者名(会社名+受付担当者名)
                If Trim$(frmMain.dgView(3, 0).Value) <> "" Then
                    gcmd.CommandText = gcmd.CommandText & _
                    " ,Tantou  = '" & SqlEsc(Trim$(frmMain.dgView(3, 0).Value)) & "'"
                Else
                    gcmd.CommandText = gcmd.CommandText & _
                    " ,Tantou  = ' '"
                End If

                '郵便番号
                If Trim$(frmMain.dgView(14, 0).Value) <> "" Then
                    strSikiti = Trim$(frmMain.dgView(14, 0).Value)

                    ' Only the first hyphen is removed. For "123-4567", InStr gives 4, so "123"
                    ' and "4567" are joined into "1234567"; a second hyphen would stay.
                    iii = InStr(strSikiti, "-")
                    If iii > 0 Then
                        strSikiti = Mid$(strSikiti, 1, iii - 1) & _
                        Mid$(strSikiti, iii + 1, Len(strSikiti))
                    End If


                    gcmd.CommandText = gcmd.CommandText & _
                    " ,Yuubin  = '" & SqlEsc(strSikiti) & "'"
                Else
                    gcmd.CommandText = gcmd.CommandText & _
                    " ,Yuubin  = ' '"
                End If

                '場所(住所)
                If Trim$(frmMain.dgView(7, 0).Value) <> "" Then
                    gcmd.CommandText = gcmd.CommandText & _
                    " ,Address  = '" & SqlEsc(Trim$(frmMain.dgView(7, 0).Value)) & "'"
                Else
                    gcmd.CommandText = gcmd.CommandText & _
                    " ,Address  = ' '"
                End If
                '仮処置全角文字を削除(20文字まで)
                If Trim$(frmMain.dgView(4, 0).Value) <> "" Then
                    strSikiti = Trim$(frmMain.dgView(4, 0).Value)
                    nRec = 0

                    ' Values that AnsiLenB measures at 20 or less are stored as they are. Longer
                    ' ones are first cut before a half-width "(" found after index 2, and failing
                    ' that, before a full-width "（".
                    If AnsiLenB(strSikiti) > 20 Then
                        ' IndexOf starts at index 2 and returns -1 when there is no match. The ">
                        ' 2" test also rejects a bracket found exactly at index 2. For
                        ' "012-345-6789(main)" the bracket is at 12, leaving "012-345-6789".
                        nRec = strSikiti.IndexOf("(", 2)
                        If nRec > 2 Then
                            strSikiti = strSikiti.Substring(0, nRec)
                        Else
                            nRec = strSikiti.IndexOf("（", 2)
                            If nRec > 2 Then
                                strSikiti = strSikiti.Substring(0, nRec)
                            Else
                                strSikiti = AnsiLeftB(strSikiti, 20)
                            End If
                        End If
                        ' This second cut applies even after a bracket cut, so the stored Tel
                        ' never exceeds the AnsiLeftB limit of 20.
                        strSikiti = AnsiLeftB(strSikiti, 20)
                    End If

                    gcmd.CommandText = gcmd.CommandText & _
                    " ,Tel  = '" & SqlEsc(Trim$(strSikiti)) & "'"
                Else
                    gcmd.CommandText = gcmd.CommandText & _
                    " ,Tel  = ' '"
                End If

                'FAX
                '仮処置全角文字と全角(をを削除(20文字まで)
                If Trim$(frmMain.dgView(5, 0).Value) <> "" Then
                    strSeq = Trim$(frmMain.dgView(5, 0).Value)
                    nRec = 0

                    ' FAX follows the same rules as Tel, using strSeq for the working copy.
                    If AnsiLenB(strSeq) > 20 Then
                        nRec = strSeq.IndexOf("(", 2)
                        If nRec > 2 Then
                            strSeq = strSeq.Substring(0, nRec)
                        Else
                            nRec = strSeq.IndexOf("（", 2)
                            If nRec > 2 Then
                                strSeq = strSeq.Substring(0, nRec)
                            Else
                                strSeq = AnsiLeftB(strSeq, 20)
                            End If
                        End If
                        strSeq = AnsiLeftB(strSeq, 20)
                    End If

                    gcmd.CommandText = gcmd.CommandText & _
                    " ,Fax  = '" & SqlEsc(Trim$(strSeq)) & "'"
                Else
                    gcmd.CommandText = gcmd.CommandText & _
                    " ,Fax  = ' '"
                End If

                ' Without a WHERE clause, every tblBukken row receives these values.
                intNotsCount = gcmd.ExecuteNonQuery()

                'tblNots03
                'フリガナ
                loopj = 0
                strtxt = "tblNots03"

                ' loopj 0 reads view row 0 (grid row 2). loopj 1 reads view row 1 (grid row 4) and
                ' runs only when strColName4 is set.
                For loopj = 0 To 1

                    If loopj = 1 And strColName4 = "" Then
                        Exit For
                    End If

                    dgRow = frmMain.dgView.Rows(loopj)

                    ' Each view row can supply up to three contact records. Row 0 gives RecNo 1, 2
                    ' and 3, and row 1 gives RecNo 4, 5 and 6, through 3*loopj plus 1, 2 or 3.
                    nNotsNo = 3 * loopj + 1

                    ' The row is inserted first if it is missing, because an UPDATE whose WHERE
                    ' matches no row changes nothing and reports no error.
                    gcmd.CommandText = "select * from " & strtxt & " WHERE RecNo=" & nNotsNo
                    gdbRD = gcmd.ExecuteReader()
                    hitResu = gdbRD.HasRows
                    gdbRD.Close()
                    If hitResu = False Then
                        gcmd.Parameters.Clear()
                        gcmd.CommandText = "INSERT INTO " & strtxt & " (RecNo) VALUES (" & nNotsNo & ")"
                        gcmd.ExecuteNonQuery()
                    End If

                    gcmd.Parameters.Clear()
                    ' As before, "SET RecNo=n" restates the key so the field fragments below can
                    ' all begin with a comma.
                    gcmd.CommandText = "UPDATE " & strtxt & " SET RecNo=" & nNotsNo

                    '先方(担当者)自社担当者

                    strSikiti = Trim$(frmMain.dgView(1, loopj).Value)

                    ' The name is built from columns 1, 49 and 2, each added with a separating
                    ' space only when non-blank. Column 2 is also stored separately in Buka.
                    If Trim$(frmMain.dgView(49, loopj).Value) <> "" Then
                        strSikiti = strSikiti & " " & Trim$(frmMain.dgView(49, loopj).Value)
                    End If

                    If Trim$(frmMain.dgView(2, loopj).Value) <> "" Then
                        strSikiti = strSikiti & " " & Trim$(frmMain.dgView(2, loopj).Value)
                    End If

                    If Trim$(strSikiti) <> "" Then
                        gcmd.CommandText = gcmd.CommandText & _
                        " ,Aite  = '" & SqlEsc(AnsiLeftB(strSikiti, 50)) & "'"

                        gcmd.CommandText = gcmd.CommandText & _
                        " ,Aite_New  = '" & SqlEsc(Trim$(strSikiti)) & "'"
                    Else
                        gcmd.CommandText = gcmd.CommandText & _
                        " ,Aite  = ' '"

                        gcmd.CommandText = gcmd.CommandText & _
                        " ,Aite_New  = ' '"

                    End If

                    '御中
                    If Trim$(frmMain.dgView(3, loopj).Value) <> "" Then
                        gcmd.CommandText = gcmd.CommandText & _
                        " ,Tan  = '" & SqlEsc(Trim$(frmMain.dgView(3, loopj).Value)) & "'"
                    Else
                        gcmd.CommandText = gcmd.CommandText & _
                        " ,Tan  = ' '"
                    End If

                    If Trim$(frmMain.dgView(7, loopj).Value) <> "" Then
                        gcmd.CommandText = gcmd.CommandText & _
                        " ,Adress  = '" & SqlEsc(Trim$(frmMain.dgView(7, loopj).Value)) & "'"
                    Else
                        gcmd.CommandText = gcmd.CommandText & _
                        " ,Adress  = ' '"
                    End If

                    If Trim$(frmMain.dgView(4, loopj).Value) <> "" Then
                        gcmd.CommandText = gcmd.CommandText & _
                        " ,Tel  = '" & SqlEsc(Trim$(frmMain.dgView(4, loopj).Value)) & "'"
                    Else
                        gcmd.CommandText = gcmd.CommandText & _
                        " ,Tel  = ' '"
                    End If

                    If Trim$(frmMain.dgView(5, loopj).Value) <> "" Then
                        gcmd.CommandText = gcmd.CommandText & _
                        " ,Fax  = '" & SqlEsc(Trim$(frmMain.dgView(5, loopj).Value)) & "'"
                    Else
                        gcmd.CommandText = gcmd.CommandText & _
                        " ,Fax  = ' '"
                    End If
                    '部課
                    If Trim$(frmMain.dgView(2, loopj).Value) <> "" Then
                        gcmd.CommandText = gcmd.CommandText & _
                        " ,Buka  = '" & SqlEsc(Trim$(frmMain.dgView(2, loopj).Value)) & "'"
                    Else
                        gcmd.CommandText = gcmd.CommandText & _
                        " ,Buka  = ' '"
                    End If

                    gcmd.CommandText = gcmd.CommandText & _
                    " WHERE RecNo=" & nNotsNo

                    intNotsCount = gcmd.ExecuteNonQuery()


                    'frmMain.dgView[17, loopj].Value   御客先担当者

                    If Trim$(frmMain.dgView(17, loopj).Value) <> "" Then

                        ' The second contact block (RecNo 2 or 5) is written only when column 17
                        ' is non-blank. Otherwise any existing row with that number is left as it
                        ' is.
                        nNotsNo = 3 * loopj + 2
                        gcmd.CommandText = "select * from " & strtxt & " WHERE RecNo=" & nNotsNo
                        gdbRD = gcmd.ExecuteReader()
                        hitResu = gdbRD.HasRows
                        gdbRD.Close()
                        If hitResu = False Then
                            gcmd.Parameters.Clear()
                            gcmd.CommandText = "INSERT INTO " & strtxt & " (RecNo) VALUES (" & nNotsNo & ")"
                            gcmd.ExecuteNonQuery()
                        End If

                        gcmd.Parameters.Clear()
                        gcmd.CommandText = "UPDATE " & strtxt & " SET RecNo=" & nNotsNo
                        'frmMain.dgView[51, loopj].Value  工事場所
                        strSikiti = Trim$(frmMain.dgView(17, loopj).Value)

                        ' This block takes its name parts from columns 17, 51 and 18, and its
                        ' other fields from columns 19 to 23.
                        If Trim$(frmMain.dgView(51, loopj).Value) <> "" Then
                            strSikiti = strSikiti & " " & Trim$(frmMain.dgView(51, loopj).Value)
                        End If

                        If Trim$(frmMain.dgView(18, loopj).Value) <> "" Then
                            strSikiti = strSikiti & " " & Trim$(frmMain.dgView(18, loopj).Value)
                        End If

                        If Trim$(strSikiti) <> "" Then
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Aite  = '" & SqlEsc(AnsiLeftB(strSikiti, 50)) & "'"

                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Aite_New  = '" & SqlEsc(Trim$(strSikiti)) & "'"
                        Else
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Aite  = ' '"

                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Aite_New  = ' '"


                        End If


                        '御中
                        If Trim$(frmMain.dgView(19, loopj).Value) <> "" Then
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Tan  = '" & SqlEsc(Trim$(frmMain.dgView(19, loopj).Value)) & "'"
                        Else
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Tan  = ' '"
                        End If

                        If Trim$(frmMain.dgView(23, loopj).Value) <> "" Then
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Adress  = '" & SqlEsc(Trim$(frmMain.dgView(23, loopj).Value)) & "'"
                        Else
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Adress  = ' '"
                        End If

                        If Trim$(frmMain.dgView(20, loopj).Value) <> "" Then
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Tel  = '" & SqlEsc(Trim$(frmMain.dgView(20, loopj).Value)) & "'"
                        Else
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Tel  = ' '"
                        End If

                        If Trim$(frmMain.dgView(21, loopj).Value) <> "" Then
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Fax  = '" & SqlEsc(Trim$(frmMain.dgView(21, loopj).Value)) & "'"
                        Else
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Fax  = ' '"
                        End If
                        '部課
                        If Trim$(frmMain.dgView(18, loopj).Value) <> "" Then
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Buka  = '" & SqlEsc(Trim$(frmMain.dgView(18, loopj).Value)) & "'"
                        Else
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Buka  = ' '"
                        End If

                        gcmd.CommandText = gcmd.CommandText & _
                        " WHERE RecNo=" & nNotsNo

                        intNotsCount = gcmd.ExecuteNonQuery()
                    End If

                    'frmMain.dgView[33, loopj].Value
                    If Trim$(frmMain.dgView(33, loopj).Value) <> "" Then

                        ' The third contact block (RecNo 3 or 6) depends on column 33. It takes
                        ' its name from columns 33, 53 and 34, and its other fields from columns
                        ' 35 to 39.
                        nNotsNo = 3 * loopj + 3
                        gcmd.CommandText = "select * from " & strtxt & " WHERE RecNo=" & nNotsNo
                        gdbRD = gcmd.ExecuteReader()
                        hitResu = gdbRD.HasRows
                        gdbRD.Close()
                        If hitResu = False Then
                            gcmd.Parameters.Clear()
                            gcmd.CommandText = "INSERT INTO " & strtxt & " (RecNo) VALUES (" & nNotsNo & ")"
                            gcmd.ExecuteNonQuery()
                        End If

                        gcmd.Parameters.Clear()
                        gcmd.CommandText = "UPDATE " & strtxt & " SET RecNo=" & nNotsNo
                        'frmMain.dgView[53, loopj].Value  工事場所
                        strSikiti = Trim$(frmMain.dgView(33, loopj).Value)

                        If Trim$(frmMain.dgView(53, loopj).Value) <> "" Then
                            strSikiti = strSikiti & " " & Trim$(frmMain.dgView(53, loopj).Value)
                        End If

                        If Trim$(frmMain.dgView(34, loopj).Value) <> "" Then
                            strSikiti = strSikiti & " " & Trim$(frmMain.dgView(34, loopj).Value)
                        End If

                        If Trim$(strSikiti) <> "" Then
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Aite  = '" & SqlEsc(AnsiLeftB(strSikiti, 50)) & "'"

                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Aite_New  = '" & SqlEsc(Trim$(strSikiti)) & "'"
                        Else
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Aite  = ' '"

                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Aite_New  = ' '"


                        End If


                        '御中
                        If Trim$(frmMain.dgView(35, loopj).Value) <> "" Then
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Tan  = '" & SqlEsc(Trim$(frmMain.dgView(35, loopj).Value)) & "'"
                        Else
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Tan  = ' '"
                        End If

                        If Trim$(frmMain.dgView(39, loopj).Value) <> "" Then
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Adress  = '" & SqlEsc(Trim$(frmMain.dgView(39, loopj).Value)) & "'"
                        Else
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Adress  = ' '"
                        End If

                        If Trim$(frmMain.dgView(36, loopj).Value) <> "" Then
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Tel  = '" & SqlEsc(Trim$(frmMain.dgView(36, loopj).Value)) & "'"
                        Else
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Tel  = ' '"
                        End If

                        If Trim$(frmMain.dgView(37, loopj).Value) <> "" Then
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Fax  = '" & SqlEsc(Trim$(frmMain.dgView(37, loopj).Value)) & "'"
                        Else
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Fax  = ' '"
                        End If
                        '部課
                        If Trim$(frmMain.dgView(34, loopj).Value) <> "" Then
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Buka  = '" & SqlEsc(Trim$(frmMain.dgView(34, loopj).Value)) & "'"
                        Else
                            gcmd.CommandText = gcmd.CommandText & _
                            " ,Buka  = ' '"
                        End If

                        gcmd.CommandText = gcmd.CommandText & _
                        " WHERE RecNo=" & nNotsNo

                        intNotsCount = gcmd.ExecuteNonQuery()

                    End If

                Next

            End If
        End If

        '2007/03/06 非表示CHK
        If strColName5 = "" Then
            ' Once strColName5 has been replaced by a non-blank string, the check below always
            ' passes. tblNots08 is therefore rebuilt even when the file has no eighth line.
            strColName5 = " "
            strColName5 = " , , , , "
        End If
        'END 2007/03/06

        'tblNots08に書き込み
        If strColName5 <> "" Then
            strtxt = "tblNots08"
            gcmd.CommandText = "select * from " & strtxt
            gdbRD = gcmd.ExecuteReader()
            frmMain.dgView.ColumnCount = 0
            frmMain.dgView.Rows.Clear()
            For iii = 0 To gdbRD.FieldCount - 1
                frmMain.dgView.Columns.Add("Column" & iii + 1, gdbRD.GetName(iii))
            Next iii
            gdbRD.Close()

            gcmd.Parameters.Clear()
            gcmd.CommandText = "DELETE FROM " & strtxt
            gcmd.ExecuteNonQuery()

            gcmd.Parameters.Clear()
            gcmd.CommandText = "INSERT INTO " & strtxt & " (RecNo) VALUES (1)"
            gcmd.ExecuteNonQuery()

            frmMain.dgView.Rows.Add()
            dgRow = frmMain.dgView.Rows(0)

            Col = 1
            ' tblNots08 takes its values from grid row 7, view columns 1 to 5 (grid columns 0 to
            ' 4), and writes blank cells as a single space.
            Row = 7

            Do
                w_Row = CShort(Col - 1)
                strCellValue = flexNots.Item(Row, w_Row)

                strColName = Trim(Str(Col))

                If strCellValue <> "" Then

                    dgRow.Cells(Col).Value = strCellValue
                    gcmd.Parameters.Clear()
                    gcmd.CommandText = "UPDATE " & strtxt & " SET " & _
                        frmMain.dgView.Columns(Col).HeaderText & " = '" & SqlEsc(strCellValue) & "'" & _
                        " WHERE RecNo=1"
                    gcmd.ExecuteNonQuery()
                Else
                    dgRow.Cells(Col).Value = strCellValue

                    ' This branch overwrites the field with a space under WHERE RecNo=1, matching
                    ' the single row seeded above.
                    gcmd.CommandText = "UPDATE " & strtxt & " SET " & _
                        frmMain.dgView.Columns(Col).HeaderText & " = ' ' WHERE RecNo=1"
                    gcmd.ExecuteNonQuery()
                End If

                Col = CShort(Col + 1)

                If Col > 5 Then
                    Exit Do
                End If

            Loop

            strNotsValue1 = ""
            strNotsValue2 = ""

            gcmd.CommandText = "select * from tblNots08"
            ' On Error Resume Next stays in force from here through the final folder-time step.
            ' Any failing statement in that range is skipped and execution continues with the next
            ' one.
            On Error Resume Next
            gdbRD = gcmd.ExecuteReader()

            If gdbRD.HasRows = False Then
            Else
                Do While gdbRD.Read
                    ' Only the row with RecNo 1 is used, and the loop stops at the first such row.
                    ' Blank WebHouse values are normalised to an empty string.
                    If gdbRD("RecNo") = 1 Then
                        If Trim(gdbRD("WebHouse_N1").ToString) = "" Then
                            strNotsValue1 = ""
                        Else
                            strNotsValue1 = Trim(gdbRD("WebHouse_N1").ToString)
                        End If
                        If Trim(gdbRD("WebHouse_N2").ToString) = "" Then
                            strNotsValue2 = ""
                        Else
                            strNotsValue2 = Trim(gdbRD("WebHouse_N2").ToString)
                        End If
                        Exit Do
                    End If
                Loop
            End If
            gdbRD.Close()

            gcmd.CommandText = "select * from tblBukken3"
            gdbRD = gcmd.ExecuteReader()
            hitResu = gdbRD.HasRows
            gdbRD.Close()

            ' tblBukken3 gets a RecNo 1 row when it is empty, so the WHERE RecNo=1 update below
            ' has a target.
            If hitResu = False Then
                gcmd.Parameters.Clear()
                gcmd.CommandText = "INSERT INTO tblBukken3 (RecNo) VALUES (1)"
                gcmd.ExecuteNonQuery()
            End If

            ' The first fragment opens with "SET" and the second continues with a comma. Both
            ' fields are always written, with blank ones stored as a single space.
            gcmd.CommandText = "UPDATE tblBukken3"

            If Trim(strNotsValue1) <> "" Then
                gcmd.CommandText = gcmd.CommandText & _
                " SET WebHouse_N1  = '" & SqlEsc(Trim(strNotsValue1)) & "'"
            Else
                gcmd.CommandText = gcmd.CommandText & _
                " SET WebHouse_N1 = ' '"
            End If

            If Trim(strNotsValue2) <> "" Then
                gcmd.CommandText = gcmd.CommandText & _
                " ,WebHouse_N2  = '" & SqlEsc(Trim(strNotsValue2)) & "'"
            Else
                gcmd.CommandText = gcmd.CommandText & _
                " ,WebHouse_N2 = ' '"
            End If

            gcmd.CommandText = gcmd.CommandText & _
            " WHERE RecNo=1"

            gcmd.ExecuteNonQuery()
        End If

        'END DB更新

        gcnDatabase.Close()

        'マスタデータベースの場合
        'マスタデータベースとつながるDirのアップデート日を記録する

        If gstrTargetKenDataSource = gcnDatabase.DataSource Then
            ' After the connection is closed, the folder time is restored just as on the early
            ' exit path, with any error from the directory call ignored.
            On Error Resume Next
            System.IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
            On Error GoTo 0

        End If

    End Sub

    'SQL文字列リテラル用に単一引用符を重ねる
    Private Function SqlEsc(ByVal strText As String) As String
        ' Doubles each single quote so a value can sit inside a quoted SQL literal, for example
        ' "it's" becomes "it''s". The field names taken from view headers are not passed through
        ' this function.
        Return Replace(strText, "'", "''")
    End Function

End Module
