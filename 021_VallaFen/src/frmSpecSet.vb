''' <summary>
''' Lets the user choose, for the spec items of two groups (GroupNo 20 and 30), which ones are
''' switched on for display and output, and saves those switches to a per-user copy of SpecDB.mdb.
''' Load lays out both grids and sets Tag to a marker. The first Activated event sees that marker,
''' makes sure the user folder and user database exist, and calls GetSpecSet, which fills the grids
''' from the master database and then overlays the switch values from the user database. OK asks for
''' confirmation and calls SetSpecSet; only a successful save closes the dialog with
''' DialogResult.OK. All database work shares the connection gcnMstSpec and the reader gdbRD.
''' </summary>
Public Class frmSpecSet

    '----------------------------------------------------------------------------------------------------
    'OK_Buttonクリックイベント
    '機能：　出力スペックを設定する
    '戻値：　なし
    '備考：　
    '----------------------------------------------------------------------------------------------------
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim intAns As Short

        ' Answering No leaves the dialog open and writes nothing.
        intAns = MsgBox("現在の設定を登録します。" & vbCrLf & "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "出力スペックの設定")
        If intAns = MsgBoxResult.No Then
            Exit Sub
        End If

        ' SetSpecSet shows its own error message when it fails, so the form just stays open for a
        ' retry or Cancel.
        If SetSpecSet() = False Then
            Exit Sub
        End If

        ' This tells the ShowDialog caller that the settings were saved.
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        ' Any edits in the grids are dropped; nothing is written to the user database.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

    Private Sub frmSpecSet_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' The marker is set at the end of InitilizeControls and cleared at the end of this block.
        ' The loading therefore runs once, on the first activation after Load, and not each time
        ' the form regains focus.
        If Me.Tag = "Prease Initialize" Then

            ' DoEvents lets the form paint before the slow database work starts.
            System.Windows.Forms.Application.DoEvents()

            ' Disabling the form and showing the wait cursor blocks input while both databases are
            ' read.
            Me.Enabled = False
            Me.Cursor = Cursors.WaitCursor

            If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then
                'ユーザフォルダが無ければ
                My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
            End If

            ' The user copy is created only when it is absent, so settings saved earlier survive
            ' when the dialog is reopened.
            If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & "SpecDB.mdb") = False Then
                'ユーザフォルダにAccessコピー
                My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\" & "SpecDB.mdb", gIni.strUserFolder & "\" & "SpecDB.mdb", True)
            End If

            ' The return value is ignored. On failure GetSpecSet has already shown a message, and
            ' the form is re-enabled with whatever rows were loaded.
            GetSpecSet()

            Me.Cursor = Cursors.Default
            Me.Enabled = True

            Me.Tag = ""

        End If
    End Sub

    Private Sub frmSpecSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        InitilizeControls()

    End Sub

    Private Sub InitilizeControls()

        ' Hidden columns 0 to 2 hold GroupNo, Field_Name and Hz_Flg. Columns 3 and 4 show the item
        ' name and unit, 5 to 7 hold the switches, and hidden columns 8 to 12 hold RecNo, DispNo,
        ' Spec_No, Spec_Field and DispForm. With five fixed columns, 0 to 4 are not editable, and
        ' since 5 and 7 have zero width, column 6 is the only editable column on screen.
        With flexSpec_20
            .Rows.Count = 2
            .Cols.Count = 13
            .Cols.Fixed = 5
            .Cols(0).WidthDisplay = 0
            .Cols(1).WidthDisplay = 0
            .Cols(2).WidthDisplay = 0
            .Cols(3).Caption = "項目名"
            .Cols(4).Caption = "単位"
            .Cols(5).Caption = "入力画面表示"
            .Cols(6).Caption = "　見積明細出力"
            .Cols(7).Caption = "機器一覧表出力"

            ' A Boolean column type makes the grid draw these cells as check boxes.
            .Cols(6).DataType = GetType(Boolean)
            .Cols(7).DataType = GetType(Boolean)

            .Cols(3).WidthDisplay = lblDummy.Width * 10
            .Cols(4).WidthDisplay = lblDummy.Width * 4
            .Cols(5).WidthDisplay = 0
            .Cols(6).WidthDisplay = lblDummy.Width * 8
            .Cols(7).WidthDisplay = 0
            .Cols(8).WidthDisplay = 0
            .Cols(9).WidthDisplay = 0
            .Cols(10).WidthDisplay = 0
            .Cols(11).WidthDisplay = 0
            .Cols(12).WidthDisplay = 0
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        End With


        ' Same layout as flexSpec_20, except that column 5 is also typed Boolean.
        With flexSpec_30
            .Rows.Count = 2
            .Cols.Count = 13
            .Cols.Fixed = 5
            .Cols(0).WidthDisplay = 0
            .Cols(1).WidthDisplay = 0
            .Cols(2).WidthDisplay = 0
            .Cols(3).Caption = "項目名"
            .Cols(4).Caption = "単位"
            .Cols(5).Caption = "入力画面表示"
            .Cols(6).Caption = "　見積明細出力"
            .Cols(7).Caption = "機器一覧表出力"

            .Cols(5).DataType = GetType(Boolean)
            .Cols(6).DataType = GetType(Boolean)
            .Cols(7).DataType = GetType(Boolean)

            .Cols(3).WidthDisplay = lblDummy.Width * 10
            .Cols(4).WidthDisplay = lblDummy.Width * 4
            .Cols(5).WidthDisplay = 0
            .Cols(6).WidthDisplay = lblDummy.Width * 8
            .Cols(7).WidthDisplay = 0
            .Cols(8).WidthDisplay = 0
            .Cols(9).WidthDisplay = 0
            .Cols(10).WidthDisplay = 0
            .Cols(11).WidthDisplay = 0
            .Cols(12).WidthDisplay = 0
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        End With

        ' Read by the Activated handler to trigger the one-time database load.
        Me.Tag = "Prease Initialize"

    End Sub

    '----------------------------------------------------------------------------------------------------
    'GetSpecSetファンクション
    '機能：　出力スペックを取得する
    '戻値：　なし
    '備考：　
    '----------------------------------------------------------------------------------------------------
    Public Function GetSpecSet() As Boolean

        Dim intCount As Short
        Dim gcmMstSpec As OleDb.OleDbCommand

        ' Any error jumps to GetSpecSet_Err, which shows the message, closes the reader and
        ' connection, and returns the default False.
        On Error GoTo GetSpecSet_Err

        'マスターデータベースから取得
        gcnMstSpec.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strMstaFolder & "\" & "SpecDB.mdb"
        ' The master database is read first, so the item list, its order and the default switch
        ' values all come from the master.
        gcnMstSpec.Open()

        gcmMstSpec = New OleDb.OleDbCommand
        gcmMstSpec.Connection = gcnMstSpec

        With flexSpec_20
            ' Cutting back to the header row keeps a reload from adding duplicate rows. Each
            ' record then adds one row, and intCount tracks its index from 1.
            .Rows.Count = 1

            intCount = 0

            gcmMstSpec.CommandText = "SELECT * FROM tbl_SpecSet WHERE GroupNo=20 ORDER BY RecNo"
            gdbRD = gcmMstSpec.ExecuteReader
            ' An empty result leaves the grid with only its header row.
            If gdbRD.HasRows = False Then
            Else
                Do While gdbRD.Read
                    .Rows.Count = .Rows.Count + 1
                    intCount = intCount + 1
                    .Item(intCount, 0) = CIntSafty(gdbRD.Item("GroupNo").ToString)
                    .Item(intCount, 1) = Trim(gdbRD.Item("Field_Name").ToString)
                    .Item(intCount, 2) = CIntSafty(gdbRD.Item("Hz_Flg").ToString)
                    .Item(intCount, 3) = Trim(gdbRD.Item("KoumokuName").ToString)
                    .Item(intCount, 4) = Trim(gdbRD.Item("Tan_Name").ToString)
                    ' The switch fields are stored as raw field values, while the other columns go
                    ' through CIntSafty or Trim.
                    .Item(intCount, 5) = gdbRD.Item("Disp_Sw")
                    .Item(intCount, 6) = gdbRD.Item("Mitu_Sw")
                    .Item(intCount, 7) = gdbRD.Item("Kiki_Sw")
                    .Item(intCount, 8) = CIntSafty(gdbRD.Item("RecNo").ToString)
                    .Item(intCount, 9) = CIntSafty(gdbRD.Item("DispNo").ToString)
                    .Item(intCount, 10) = CIntSafty(gdbRD.Item("Spec_No").ToString)
                    .Item(intCount, 11) = Trim(gdbRD.Item("Spec_Field").ToString)
                    .Item(intCount, 12) = Trim(gdbRD.Item("DispForm").ToString)

                    '//表示順位999なら非表示にする
                    If CIntSafty(gdbRD.Item("DispNo").ToString) = 999 Then
                        ' A row with zero height is hidden but stays in the grid, so SetSpecSet
                        ' still writes it back.
                        .Rows(intCount).HeightDisplay = 0

                    End If

                Loop
            End If
            gdbRD.Close()


        End With

        ' Same fill as above for group 30.
        With flexSpec_30
            .Rows.Count = 1

            intCount = 0

            gcmMstSpec.CommandText = "SELECT * FROM tbl_SpecSet WHERE GroupNo=30 ORDER BY RecNo"
            gdbRD = gcmMstSpec.ExecuteReader
            If gdbRD.HasRows = False Then
            Else
                Do While gdbRD.Read
                    .Rows.Count = .Rows.Count + 1
                    intCount = intCount + 1
                    .Item(intCount, 0) = CIntSafty(gdbRD.Item("GroupNo").ToString)
                    .Item(intCount, 1) = Trim(gdbRD.Item("Field_Name").ToString)
                    .Item(intCount, 2) = CIntSafty(gdbRD.Item("Hz_Flg").ToString)
                    .Item(intCount, 3) = Trim(gdbRD.Item("KoumokuName").ToString)
                    .Item(intCount, 4) = Trim(gdbRD.Item("Tan_Name").ToString)
                    .Item(intCount, 5) = gdbRD.Item("Disp_Sw")
                    .Item(intCount, 6) = gdbRD.Item("Mitu_Sw")
                    .Item(intCount, 7) = gdbRD.Item("Kiki_Sw")
                    .Item(intCount, 8) = CIntSafty(gdbRD.Item("RecNo").ToString)
                    .Item(intCount, 9) = CIntSafty(gdbRD.Item("DispNo").ToString)
                    .Item(intCount, 10) = CIntSafty(gdbRD.Item("Spec_No").ToString)
                    .Item(intCount, 11) = Trim(gdbRD.Item("Spec_Field").ToString)
                    .Item(intCount, 12) = Trim(gdbRD.Item("DispForm").ToString)

                    '//表示順位999なら非表示にする
                    If CIntSafty(gdbRD.Item("DispNo").ToString) = 999 Then
                        .Rows(intCount).HeightDisplay = 0

                    End If

                Loop
            End If
            gdbRD.Close()

        End With

        ' The connection is closed before its ConnectionString is changed, because an open
        ' OleDbConnection does not accept a new connection string.
        gcnMstSpec.Close()

        'ユーザーデータベースから取得
        '取得した値でデータを上書き
        gcnMstSpec.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\" & "SpecDB.mdb"
        ' The second pass reads the user copy and overwrites only the three switch columns of rows
        ' already loaded from the master.
        gcnMstSpec.Open()

        gcmMstSpec.Connection = gcnMstSpec

        Dim strFieldName As String = ""

        With flexSpec_20
            ' Each loaded row is looked up by its Field_Name. A row with no user record keeps the
            ' master defaults. For example, if the master has items A, B and C and the user
            ' database has only A and B, C shows the master's switches.
            For intCount = 1 To .Rows.Count - 1

                strFieldName = Trim(CStr(.Item(intCount, 1)))

                ' The command object is reused for every row, so the old parameter must be
                ' cleared. OleDb matches ? placeholders by position, not by name.
                gcmMstSpec.Parameters.Clear()
                gcmMstSpec.CommandText = "SELECT * FROM tbl_SpecSet WHERE Field_Name=? AND GroupNo=20 ORDER BY RecNo"
                gcmMstSpec.Parameters.AddWithValue("Field_Name", strFieldName)
                gdbRD = gcmMstSpec.ExecuteReader
                If gdbRD.HasRows = False Then
                Else
                    Do While gdbRD.Read
                        .Item(intCount, 5) = gdbRD.Item("Disp_Sw")
                        .Item(intCount, 6) = gdbRD.Item("Mitu_Sw")
                        .Item(intCount, 7) = gdbRD.Item("Kiki_Sw")

                        ' Only the first matching record, by RecNo, is used if duplicates exist.
                        Exit Do
                    Loop
                End If
                gdbRD.Close()

            Next intCount
        End With

        With flexSpec_30
            ' Same overlay for group 30.
            For intCount = 1 To .Rows.Count - 1

                strFieldName = Trim(CStr(.Item(intCount, 1)))

                gcmMstSpec.Parameters.Clear()
                gcmMstSpec.CommandText = "SELECT * FROM tbl_SpecSet WHERE Field_Name=? AND GroupNo=30 ORDER BY RecNo"
                gcmMstSpec.Parameters.AddWithValue("Field_Name", strFieldName)
                gdbRD = gcmMstSpec.ExecuteReader
                If gdbRD.HasRows = False Then
                Else
                    Do While gdbRD.Read
                        .Item(intCount, 5) = gdbRD.Item("Disp_Sw")
                        .Item(intCount, 6) = gdbRD.Item("Mitu_Sw")
                        .Item(intCount, 7) = gdbRD.Item("Kiki_Sw")

                        Exit Do
                    Loop
                End If
                gdbRD.Close()

            Next intCount

        End With

        gcnMstSpec.Close()

        ' Reached only when no error occurred; the error path leaves the result False.
        GetSpecSet = True
        On Error GoTo 0
        Exit Function

GetSpecSet_Err:
        MsgBox("出力スペックの取得に失敗しました。" & vbCrLf & Err.Description, MsgBoxStyle.Exclamation, "出力スペックの設定")
        ' Resume clears the error state before cleanup. On Error Resume Next lets the closes run
        ' even if the reader or connection is already closed.
        Resume GetSpecSet_Close
GetSpecSet_Close:
        On Error Resume Next
        gdbRD.Close()
        gcnMstSpec.Close()
        On Error GoTo 0

    End Function

    '----------------------------------------------------------------------------------------------------
    'SetSpecSetファンクション
    '機能：　出力スペック設定をユーザーDBへ保存する
    '戻値：　なし
    '備考：　
    '----------------------------------------------------------------------------------------------------
    Public Function SetSpecSet() As Boolean

        Dim intRow As Short
        Dim I As Short

        Dim intGroupNo As Short = 0
        Dim fxGet As C1.Win.C1FlexGrid.C1FlexGrid
        Dim boolFind As Boolean
        Dim gcmMstSpec As OleDb.OleDbCommand

        ' The result stays False unless both groups are written completely.
        SetSpecSet = False

        On Error GoTo SetSpecSet_Err

        'インストールフォルダのDBからコピー
        My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\" & "SpecDB.mdb", gIni.strUserFolder & "\" & "SpecDB.mdb", True)

        ' The user database has just been overwritten with the master copy, so the records found
        ' below are the master's and the saved values come entirely from the grids.
        gcnMstSpec.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\" & "SpecDB.mdb"
        gcnMstSpec.Open()

        gcmMstSpec = New OleDb.OleDbCommand
        gcmMstSpec.Connection = gcnMstSpec

        ' Pass 0 writes group 20 from flexSpec_20, and pass 1 writes group 30 from flexSpec_30.
        For I = 0 To 1

            If I = 0 Then
                intGroupNo = 20

                fxGet = flexSpec_20
            ElseIf I = 1 Then

                intGroupNo = 30

                fxGet = flexSpec_30
            End If


            With fxGet

                ' Row 0 is the header, so data starts at row 1, hidden rows included.
                For intRow = 1 To .Rows.Count - 1

                    '//項目のレコードがあるか確認
                    gcmMstSpec.Parameters.Clear()
                    ' This existence check by group and Field_Name decides whether a record must
                    ' be inserted before the UPDATE.
                    gcmMstSpec.CommandText = "SELECT * FROM tbl_SpecSet"
                    gcmMstSpec.CommandText = gcmMstSpec.CommandText & " WHERE GroupNo=" & intGroupNo
                    gcmMstSpec.CommandText = gcmMstSpec.CommandText & " AND Field_Name=?"
                    gcmMstSpec.Parameters.AddWithValue("Field_Name", Trim(.Item(intRow, 1)))
                    gdbRD = gcmMstSpec.ExecuteReader
                    boolFind = gdbRD.HasRows
                    gdbRD.Close()

                    ' The INSERT creates a bare record with only GroupNo and Field_Name, so the
                    ' UPDATE below has a row to match; the UPDATE fills in the rest.
                    If boolFind = False Then
                        gcmMstSpec.Parameters.Clear()
                        gcmMstSpec.CommandText = "INSERT INTO tbl_SpecSet (GroupNo,Field_Name) VALUES (" _
                        & intGroupNo & "," _
                        & "?)"
                        gcmMstSpec.Parameters.AddWithValue("Field_Name", Trim(.Item(intRow, 1)))
                        gcmMstSpec.ExecuteNonQuery()
                    End If


                    '//更新
                    '//項目はDispSw ,MituSw ,KikiSwのみ更新
                    '//上記以外の項目は、マスターからの値を使用するためデータを更新する必要無し
                    gcmMstSpec.Parameters.Clear()
                    gcmMstSpec.CommandText = "UPDATE tbl_SpecSet SET GroupNo=" & intGroupNo
                    ' The switch cell values are joined into the SQL text directly, not passed as
                    ' parameters.
                    gcmMstSpec.CommandText = gcmMstSpec.CommandText & " ,Disp_Sw=" & .Item(intRow, 5)
                    gcmMstSpec.CommandText = gcmMstSpec.CommandText & " ,Mitu_Sw=" & .Item(intRow, 6)
                    gcmMstSpec.CommandText = gcmMstSpec.CommandText & " ,Kiki_Sw=" & .Item(intRow, 7)

                    ' Only newly inserted records get Hz_Flg, KoumokuName and Tan_Name, since
                    ' existing records already carry them from the master copy.
                    If boolFind = False Then
                        ' An empty Hz_Flg cell leaves that field unset.
                        If .Item(intRow, 2) <> "" Then
                            gcmMstSpec.CommandText = gcmMstSpec.CommandText & " ,Hz_Flg=" & CIntSafty(.Item(intRow, 2))
                        End If
                        ' Parameters are added in the order their ? marks appear: KoumokuName,
                        ' Tan_Name, then Field_Name. For existing records only the Field_Name
                        ' parameter is added.
                        gcmMstSpec.CommandText = gcmMstSpec.CommandText & " ,KoumokuName=?"
                        ' Prefixing "" turns an empty cell into an empty string rather than a null
                        ' parameter.
                        gcmMstSpec.Parameters.AddWithValue("KoumokuName", "" & .Item(intRow, 3))
                        gcmMstSpec.CommandText = gcmMstSpec.CommandText & " ,Tan_Name=?"
                        gcmMstSpec.Parameters.AddWithValue("Tan_Name", "" & .Item(intRow, 4))
                    End If

                    ' RecNo is rewritten to the grid row index, so the saved order follows the
                    ' grid. For example, the record in row 3 gets RecNo 3 whatever its earlier
                    ' value.
                    gcmMstSpec.CommandText = gcmMstSpec.CommandText & " ,RecNo=" & intRow

                    gcmMstSpec.CommandText = gcmMstSpec.CommandText & " WHERE GroupNo=" & intGroupNo
                    gcmMstSpec.CommandText = gcmMstSpec.CommandText & " AND Field_Name=?"
                    gcmMstSpec.Parameters.AddWithValue("Field_Name", Trim(.Item(intRow, 1)))

                    gcmMstSpec.ExecuteNonQuery()

                Next

            End With
        Next I

        gcnMstSpec.Close()

        SetSpecSet = True
        On Error GoTo 0
        Exit Function

' SetSpecSet stays False, so the OK handler keeps the dialog open. Rows written before the error
' remain in the user database.
SetSpecSet_Err:
        MsgBox("出力スペックの登録に失敗しました。" & vbCrLf & Err.Description, MsgBoxStyle.Exclamation, "出力スペックの設定")
        Resume SetSpecSet_Close
SetSpecSet_Close:
        On Error Resume Next
        gdbRD.Close()
        gcnMstSpec.Close()
        On Error GoTo 0

    End Function

End Class
