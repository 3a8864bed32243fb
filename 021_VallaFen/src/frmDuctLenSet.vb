' Lets the user review and edit duct length settings per duct type and diameter: the rounding
' method and an added length. The settings live in a per-user Access database (MethodDB.mdb),
' which is copied from the master folder on first use. On its first activation the form loads the
' user's rows into a grid and appends any GroupNo=1 rows from the shared master database that the
' user lacks. A button can instead reset the grid to those master rows. OK writes every grid row
' back to the user database, matching rows by Syu and Code.
Imports C1.Win.C1FlexGrid

Public Class frmDuctLenSet

    ''' <summary>
    ''' Column indexes shared by both grids. ID, Syu and Code_S are kept at zero width. Code_S holds
    ''' a copy of Code and is the second sort key after Syu.
    ''' </summary>
    Private Enum DuctList
        SyuruiName = 0      'ダクト種類名
        Code = 1			'ダクトサイズ(径)
        Method = 2
        AddLen = 3
        ID = 4
        Syu = 5
        Code_S = 6
    End Enum
    ''' <summary>
    ''' ID of the first row loaded from the user table (rows come ordered by ID, so it is the
    ''' lowest). Reset rows are numbered upward from it.
    ''' </summary>
    Dim mintStartID As Short


    ''' <summary>
    ''' Saves each grid row to the user database. A row whose Syu and Code pair is not yet in
    ''' tblDuct_Method is inserted and given its group and name fields first. Every row then gets
    ''' its Method, AddLen and ID overwritten.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim db As New OleDb.OleDbConnection
        Dim cmd As New OleDb.OleDbCommand
        Dim bChk As Boolean
        Dim dr As OleDb.OleDbDataReader
        Dim t As String = "tblDuct_Method"
        Dim shtID As Short
        Dim strWork As String = ""
        Dim strWork2 As String = ""
        Dim sngWork As Single
        Dim shtWork As Short = 0
        Dim shtMeth As Short
        Dim shtMethod As Short = 0
        Dim strDBname As String = "MethodDB.mdb"
        Dim strCNstr As String

        ' Opens the same per-user copy that the Activated handler creates or copies from the
        ' master folder.
        strCNstr = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                   "Data Source=" & gIni.strUserFolder & "\" & strDBname
        With db
            .ConnectionString = strCNstr
            .Open()
        End With

        cmd.Connection = db

        ' Row 0 is the fixed header row, so data rows start at 1.
        For shtMethod = 1 To flexDuctLenList.Rows.Count - 1
            ' The display text is turned back into the stored code: "0.5m単位切上げ" gives 1, "1m単位切上げ"
            ' gives 2, and an empty or other cell gives 0.
            shtMeth = 0
            If flexDuctLenList(shtMethod, 2) = "0.5m単位切上げ" Then shtMeth = 1
            If flexDuctLenList(shtMethod, 2) = "1m単位切上げ" Then shtMeth = 2
            '
            cmd.Parameters.Clear()
            ' Syu goes through a positional parameter while Code is spliced in as an integer.
            ' Together the two values identify the row.
            cmd.CommandText = "select * from tblDuct_Method WHERE Syu=? AND Code=" & CIntSafty(flexDuctLenList(shtMethod, DuctList.Code))
            cmd.Parameters.AddWithValue("@Syu", Trim(flexDuctLenList(shtMethod, DuctList.Syu)))
            dr = cmd.ExecuteReader()
            bChk = dr.HasRows
            dr.Close()

            ' The INSERT only fills Syu and Code, so the UPDATE right after it fills the group
            ' number, group name and type name on that new row.
            If bChk = False Then
                cmd.Parameters.Clear()
                cmd.CommandText = "INSERT INTO tblDuct_Method (Syu,Code) VALUES (?," & _
                                        CIntSafty(flexDuctLenList(shtMethod, DuctList.Code)) & _
                                    ")"
                cmd.Parameters.AddWithValue("@Syu", Trim(flexDuctLenList(shtMethod, DuctList.Syu)))
                cmd.ExecuteNonQuery()
                cmd.Parameters.Clear()
                ' OleDb binds "?" placeholders by position, not by name. The three AddWithValue
                ' calls must therefore stay in the order Syu, SyuruiName, then the WHERE Syu.
                cmd.CommandText = "Update " & t & " Set GroupNo=1 ," & _
                                    " GroupName='" & "PES標準" & "' ," & _
                                    " Syu=? ," & _
                                    " SyuruiName=? ," & _
                                    " Code=" & CIntSafty(flexDuctLenList(shtMethod, DuctList.Code)) & _
                                    " WHERE Syu=? AND Code=" & CIntSafty(flexDuctLenList(shtMethod, DuctList.Code))
                cmd.Parameters.AddWithValue("@Syu", Trim(flexDuctLenList(shtMethod, DuctList.Syu)))
                cmd.Parameters.AddWithValue("@SyuruiName", Trim(flexDuctLenList(shtMethod, DuctList.SyuruiName)))
                cmd.Parameters.AddWithValue("@WhereSyu", Trim(flexDuctLenList(shtMethod, DuctList.Syu)))
                cmd.ExecuteNonQuery()
            End If
            ' This update runs for existing and newly inserted rows alike, so every row ends up
            ' holding the grid's current method, added length and ID.
            cmd.Parameters.Clear()
            cmd.CommandText = "Update " & t & " Set Method=" & CStr(shtMeth) & " ," & _
                                " AddLen=" & CSngSafty(flexDuctLenList(shtMethod, DuctList.AddLen)) & " ," & _
                                " ID=" & CIntSafty(flexDuctLenList(shtMethod, DuctList.ID)) & _
                                " WHERE Syu=? AND Code=" & CIntSafty(flexDuctLenList(shtMethod, DuctList.Code))
            cmd.Parameters.AddWithValue("@Syu", Trim(flexDuctLenList(shtMethod, DuctList.Syu)))
            cmd.ExecuteNonQuery()
            '
        Next shtMethod
        db.Close()

        ' The dialog result tells the caller that the edits were saved.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel_Button's own DialogResult is set to None in InitiailizeControl, so this handler is
    ''' what sets Cancel and closes the form.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Activated fires on every activation. The "Initialize" Tag set in Load limits this work to
    ''' the first one, and the Tag is cleared at the end.
    ''' </summary>
    Private Sub frmDuctLenSet_Activated(sender As System.Object, e As System.EventArgs) Handles Me.Activated
        If Me.Tag = "Initialize" Then
            Dim shtID As Short
            Dim bChk As Boolean
            Dim dr As OleDb.OleDbDataReader
            Dim t As String
            Dim shtSeq As Short
            Dim strCNstr As String
            Dim strWork As String = ""
            Dim strWork2 As String = ""
            Dim shtCod As Short = 0
            '
            'ダクト長さ余裕率DB用
            Dim shtMethod As Short = 0
            '
            Dim db As New OleDb.OleDbConnection
            Dim cmd As New OleDb.OleDbCommand

            '
            If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then
                My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
            End If
            '
            Dim strDBfileName As String = "MethodDB.mdb"
            '
            If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & strDBfileName) = False Then
                My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\" & strDBfileName, gIni.strUserFolder & "\" & strDBfileName, True)
            End If

            strDBfileName = gIni.strUserFolder & "\" & strDBfileName
            strCNstr = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                       "Data Source=" & gIni.strUserFolder & "\" & "MethodDB.mdb"
            With db
                .ConnectionString = strCNstr
                .Open()
            End With

            cmd.Connection = db

            ' Rows come in descending ID order, so the first row read holds the highest ID in use.
            cmd.CommandText = "select * from tblDuct_Method ORDER BY ID DESC"
            dr = cmd.ExecuteReader()
            If dr.HasRows = False Then
                ' This seed is only used for an empty table; after the +1 below, the first ID
                ' handed out is 64.
                shtID = 100 - 1 - 36
                GoTo SetmRS
            End If
            While dr.Read()
                shtID = CIntSafty(dr("ID").ToString)
                Exit While
            End While

SetmRS:
            dr.Close()
            ' shtID is now the next free ID, for example 121 when the highest stored ID is 120.
            shtID = shtID + 1
            ' A Z9 row is added only when the table has none. It takes the next free ID, and shtID
            ' moves past it.
            cmd.CommandText = "select * from tblDuct_Method WHERE Syu='Z9' ORDER BY ID"
            dr = cmd.ExecuteReader()
            bChk = dr.HasRows
            dr.Close()

            If bChk = False Then

                cmd.CommandText = "INSERT INTO tblDuct_Method (Syu) VALUES ('" & "Z9" & "')"
                cmd.ExecuteNonQuery()
                ' The inserted row is found again by Syu='Z9', which is why only Syu goes into the
                ' INSERT.
                cmd.CommandText = "UPDATE tblDuct_Method SET GroupNo=1, GroupName='" & "PES標準" & "', ID=" & CStr(shtID) & ", SyuruiName='Q-hiファン用2層管ダクト', Code=100, Method=1, AddLen=1 WHERE Syu='" & "Z9" & "'"
                cmd.ExecuteNonQuery()
                shtID = shtID + 1
            End If
            t = "tblDuct_Method"
            '
            cmd.CommandText = "Update " & t & " SET Syu='" & "Z0" & "' WHERE Syu='Z'"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "Update " & t & " SET Syu='" & "W0" & "' WHERE Syu='Y1'"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "Update " & t & " SET Syu='" & "X2" & "' WHERE Syu='Y0'"
            cmd.ExecuteNonQuery()
            ' Rows load in ascending ID order. Because the Z9 row is guaranteed above, at least
            ' one row loads and mintStartID gets set.
            cmd.CommandText = "select * from " & t & " ORDER BY ID"
            dr = cmd.ExecuteReader()
            If dr.HasRows = False Then GoTo SearchMiss
            While dr.Read()

                'ロード
                flexDuctLenList.Rows.Count = flexDuctLenList.Rows.Count + 1
                shtSeq = shtSeq + 1
                '
                '
                flexDuctLenList(shtSeq, DuctList.ID) = dr("ID")
                ' The first row read has the lowest ID.
                If shtSeq = 1 Then mintStartID = dr("ID")
                flexDuctLenList(shtSeq, DuctList.SyuruiName) = dr("SyuruiName")
                flexDuctLenList(shtSeq, DuctList.Syu) = dr("Syu")
                ' The same Y1 and Y0 renames are applied to the displayed value.
                If flexDuctLenList(shtSeq, DuctList.Syu) = "Y1" Then flexDuctLenList(shtSeq, DuctList.Syu) = "W0"
                If flexDuctLenList(shtSeq, DuctList.Syu) = "Y0" Then flexDuctLenList(shtSeq, DuctList.Syu) = "X2"
                flexDuctLenList(shtSeq, DuctList.Code) = dr("Code")
                flexDuctLenList(shtSeq, DuctList.Code_S) = dr("Code")
                ' Stored method 1 or 2 becomes the matching combo text; any other value leaves the
                ' cell empty.
                If dr("Method") = 1 Then flexDuctLenList(shtSeq, DuctList.Method) = "0.5m単位切上げ"
                If dr("Method") = 2 Then flexDuctLenList(shtSeq, DuctList.Method) = "1m単位切上げ"
                flexDuctLenList(shtSeq, DuctList.AddLen) = dr("AddLen")
            End While
SearchMiss:
            dr.Close()
            '
            db.Close()


            '
            'PES標準のパラメータを追加
            '
            Call OpenAutoPESDB()   'PESDB open
            '
            t = "tblDuct_Method"      'ダクト長さ余裕率DB
            '
            flexDuctLenListCALROLIA.Rows.Count = 1
            flexDuctLenListCALROLIA.Redraw = False
            '
            'ダクト余裕率レコードセット作成
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
            gcmdMstHinAuto.CommandText = "select * from " & t & " WHERE GroupNo=1" & " ORDER BY ID"
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
            If gdbRDMstHinAuto.HasRows = False Then GoTo SearchMissCALROLIA      'PES標準データ無し
            '
            'ダクト余裕率登録
            While gdbRDMstHinAuto.Read()
                ' Each master row gets its own grid row; shtSeq is recomputed from the row count,
                ' so the value left over from the first grid does not matter.
                flexDuctLenListCALROLIA.Rows.Count = flexDuctLenListCALROLIA.Rows.Count + 1          'ダクト余裕率対象行追加
                shtSeq = flexDuctLenListCALROLIA.Rows.Count - 1
                'ダクト余裕率登録
                flexDuctLenListCALROLIA(shtSeq, DuctList.ID) = mintStartID + (shtSeq - 1)
                flexDuctLenListCALROLIA(shtSeq, DuctList.SyuruiName) = gdbRDMstHinAuto("SyuruiName")
                flexDuctLenListCALROLIA(shtSeq, DuctList.Syu) = gdbRDMstHinAuto("Syu")
                If flexDuctLenListCALROLIA(shtSeq, DuctList.Syu) = "Y1" Then flexDuctLenListCALROLIA(shtSeq, DuctList.Syu) = "W0"
                If flexDuctLenListCALROLIA(shtSeq, DuctList.Syu) = "Y0" Then flexDuctLenListCALROLIA(shtSeq, DuctList.Syu) = "X2"
                ' The master database is not renamed like the user table, so all three old codes,
                ' including Z, are mapped here to keep the keys comparable.
                If flexDuctLenListCALROLIA(shtSeq, DuctList.Syu) = "Z" Then flexDuctLenListCALROLIA(shtSeq, DuctList.Syu) = "Z0"
                flexDuctLenListCALROLIA(shtSeq, DuctList.Code) = gdbRDMstHinAuto("Code")
                flexDuctLenListCALROLIA(shtSeq, DuctList.Code_S) = gdbRDMstHinAuto("Code")
                If gdbRDMstHinAuto("Method") = 1 Then flexDuctLenListCALROLIA(shtSeq, DuctList.Method) = "0.5m単位切上げ"
                If gdbRDMstHinAuto("Method") = 2 Then flexDuctLenListCALROLIA(shtSeq, DuctList.Method) = "1m単位切上げ"
                flexDuctLenListCALROLIA(shtSeq, DuctList.AddLen) = gdbRDMstHinAuto("AddLen")
            End While
SearchMissCALROLIA:
            gdbRDMstHinAuto.Close()

            Dim shtLoopCnt As Short = 0                                 'テーブル検索用変数
            Dim strLoopSyu As String = ""                               'テーブル検索用変数
            Dim shtLoopCord As Short = 0                                'テーブル検索用変数
            Dim shtFindData As Short = 0                                'テーブル検索用変数
            Dim shtFindDataLoop As Short = 0                            'テーブル検索用変数
            Dim shtNewDataLoop As Short = 0                             'テーブル検索用変数
            '
            shtLoopCnt = 0
            strLoopSyu = ""
            shtLoopCord = 0
            shtFindData = 0
            shtFindDataLoop = 0
            shtNewDataLoop = 0
            '新規データ検索
            For shtLoopCnt = 1 To flexDuctLenListCALROLIA.Rows.Count - 1
                strLoopSyu = CStr(flexDuctLenListCALROLIA(shtLoopCnt, DuctList.Syu))     '定型余裕率DBとワークのシンボル確認用
                shtLoopCord = CShort(flexDuctLenListCALROLIA(shtLoopCnt, DuctList.Code)) '定型余裕率DBとワークのコード確認用
                shtFindData = 0
                For shtFindDataLoop = 1 To flexDuctLenList.Rows.Count - 1           'データ検索用ループ
                    If strLoopSyu = flexDuctLenList(shtFindDataLoop, DuctList.Syu) Then     '定型余裕率DBとワークのシンボルが同じ
                        If shtLoopCord = flexDuctLenList(shtFindDataLoop, DuctList.Code) Then
                            '定型余裕率DBとワークのコードが同じ場合
                            shtFindData = 1
                            Exit For
                        End If
                    End If
                Next shtFindDataLoop
                ' A master row with no user match is appended to the visible grid with a fresh ID
                ' from shtID. On OK it is then saved through the insert branch.
                If shtFindData = 0 Then         '定型余裕率がPESと完全一致しない場合にPESからマスタ取得
                    '標準PESからワーク（ｆｌｅｘ）のデータをセット
                    flexDuctLenList.Rows.Count = flexDuctLenList.Rows.Count + 1
                    shtNewDataLoop = flexDuctLenList.Rows.Count - 1
                    ' IDs keep counting from the value left after the load and any Z9 insert, so
                    ' they do not repeat IDs already in the user table.
                    flexDuctLenList(shtNewDataLoop, DuctList.ID) = shtID
                    shtID = shtID + 1
                    flexDuctLenList(shtNewDataLoop, DuctList.SyuruiName) = flexDuctLenListCALROLIA(shtLoopCnt, DuctList.SyuruiName)
                    flexDuctLenList(shtNewDataLoop, DuctList.Syu) = flexDuctLenListCALROLIA(shtLoopCnt, DuctList.Syu)
                    flexDuctLenList(shtNewDataLoop, DuctList.Code) = flexDuctLenListCALROLIA(shtLoopCnt, DuctList.Code)
                    flexDuctLenList(shtNewDataLoop, DuctList.Code_S) = flexDuctLenListCALROLIA(shtLoopCnt, DuctList.Code_S)
                    flexDuctLenList(shtNewDataLoop, DuctList.Method) = flexDuctLenListCALROLIA(shtLoopCnt, DuctList.Method)
                    flexDuctLenList(shtNewDataLoop, DuctList.AddLen) = flexDuctLenListCALROLIA(shtLoopCnt, DuctList.AddLen)
                    shtSeq = shtSeq + 1
                End If
            Next shtLoopCnt

            ' Appended rows end up at the bottom, so the grid is sorted by Syu and then by the
            ' Code_S copy of the diameter.
            Dim eOrder As C1.Win.C1FlexGrid.SortFlags = SortFlags.Ascending Or SortFlags.IgnoreCase
            With flexDuctLenList
                .Sort(eOrder, DuctList.Syu, DuctList.Code_S)
            End With
            ' Clearing the Tag stops later activations from loading and appending the rows again.
            Me.Tag = ""
        End If
    End Sub

    ''' <summary>
    ''' The Tag makes the first Activated event run the data load once the grids are set up.
    ''' </summary>
    Private Sub frmDuctLenSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Tag = "Initialize"
        Call InitiailizeControl()
    End Sub

    ''' <summary>
    ''' Gives both grids the same seven-column layout so that the DuctList indexes mean the same
    ''' thing in each, and hides the lookup grid.
    ''' </summary>
    Private Sub InitiailizeControl()

        With flexDuctLenList
            .Rows.Count = 1
            'Column数指定
            .Cols.Count = 7
            '固定するヘッダを_行
            .Rows.Fixed = 1
            ' The type name and diameter columns are fixed header columns, leaving Method and
            ' AddLen as the columns to edit.
            .Cols.Fixed = 2
            '
            .SelectionMode = SelectionModeEnum.Cell
            .Styles.Focus.BackColor = System.Drawing.Color.Lavender
            .Styles.Editor.BackColor = System.Drawing.Color.Lavender
            'ソート禁止
            .ShowSortPosition = ShowSortPositionEnum.None
            '
            .Cols(DuctList.SyuruiName).Caption = "　　設　定　箇　所"
            .Cols(DuctList.Code).Caption = " ﾀﾞｸﾄ径" & vbCrLf & "　　φ"
            .Cols(DuctList.Method).Caption = "　端数処理"
            .Cols(DuctList.AddLen).Caption = "加算" & vbCrLf & "長さ"

            .Rows(0).HeightDisplay = 30 'ヘッダ幅を長く
            .Cols(DuctList.SyuruiName).WidthDisplay = 180
            .Cols(DuctList.Code).WidthDisplay = 50
            .Cols(DuctList.Method).WidthDisplay = 150
            .Cols(DuctList.AddLen).WidthDisplay = 50
            ' A width of zero hides the ID, Syu and Code_S key columns while they stay readable
            ' from code.
            .Cols(DuctList.ID).WidthDisplay = 0
            .Cols(DuctList.Syu).WidthDisplay = 0
            .Cols(DuctList.Code_S).WidthDisplay = 0
            '
            .Cols(DuctList.Method).ComboList = "0.5m単位切上げ|1m単位切上げ"
            .Cols(DuctList.AddLen).DataType = GetType(Single)
            '
            .AllowMerging = AllowMergingEnum.FixedOnly
            .Cols(DuctList.SyuruiName).AllowMerging = True
            .AllowSorting = AllowSortingEnum.None
        End With
        '
        With flexDuctLenListCALROLIA
            .Rows.Count = 1
            'Column数指定
            .Cols.Count = 7
            '固定するヘッダを_行
            .Rows.Fixed = 1
            .Cols.Fixed = 2
            '
            .SelectionMode = SelectionModeEnum.Cell
            .Styles.Focus.BackColor = System.Drawing.Color.Lavender
            .Styles.Editor.BackColor = System.Drawing.Color.Lavender
            'ソート禁止
            .ShowSortPosition = ShowSortPositionEnum.None
            '
            .Cols(DuctList.SyuruiName).Caption = "　　設　定　箇　所"
            .Cols(DuctList.Code).Caption = " ﾀﾞｸﾄ径" & vbCrLf & "　　φ"
            .Cols(DuctList.Method).Caption = "　端数処理"
            .Cols(DuctList.AddLen).Caption = "加算" & vbCrLf & "長さ"

            '
            .Rows(0).HeightDisplay = 30 'ヘッダ幅を長く
            .Cols(DuctList.SyuruiName).WidthDisplay = 180
            .Cols(DuctList.Code).WidthDisplay = 50
            .Cols(DuctList.Method).WidthDisplay = 150
            .Cols(DuctList.AddLen).WidthDisplay = 50
            .Cols(DuctList.ID).WidthDisplay = 0
            .Cols(DuctList.Syu).WidthDisplay = 0
            .Cols(DuctList.Code_S).WidthDisplay = 0
            '
            .Cols(DuctList.Method).ComboList = "0.5m単位切上げ|1m単位切上げ"
            .Cols(DuctList.AddLen).DataType = GetType(Single)
            '
            .AllowMerging = AllowMergingEnum.FixedOnly
            .Cols(DuctList.SyuruiName).AllowMerging = True
            .AllowSorting = AllowSortingEnum.None
            ' This grid is only read by the Activated handler to find master rows missing from the
            ' user data.
            .Visible = False
        End With
        '
        Cancel_Button.DialogResult = DialogResult.None
    End Sub

    ''' <summary>
    ''' Replaces the whole visible grid with the GroupNo=1 rows from the master database, using the
    ''' same renames and method texts as the Activated handler. Nothing is written until OK is
    ''' pressed.
    ''' </summary>
    Private Sub cmdCALROLIA_Click(sender As System.Object, e As System.EventArgs) Handles cmdCALROLIA.Click
        Dim strSyu As String = ""
        Dim shtCod As String = ""
        Dim shtMethod As Short = 0
        Dim shtRowCount As Short = 0
        Dim strDBname As String
        Dim shtCnt As Short = 0
        Dim eOrder As C1.Win.C1FlexGrid.SortFlags

        Call OpenAutoPESDB()   'PESDB open

        '一旦初期化
        flexDuctLenList.Rows.Count = 1
        flexDuctLenList.Redraw = False
        strDBname = "tblDuct_Method"
        '
        'ダクト余裕率レコードセット作成
        gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        gcmdMstHinAuto.CommandText = "select * from " & strDBname & " WHERE GroupNo=1" & " ORDER BY ID"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
        If gdbRDMstHinAuto.HasRows = False Then GoTo SearchMissCALROLIA1
        '
        'ダクト余裕率登録
        While gdbRDMstHinAuto.Read()
            flexDuctLenList.Rows.Count = flexDuctLenList.Rows.Count + 1         'ダクト余裕率対象行追加
            shtRowCount = shtRowCount + 1
            'ダクト余裕率登録
            flexDuctLenList(shtRowCount, DuctList.ID) = mintStartID + (shtRowCount - 1)
            flexDuctLenList(shtRowCount, DuctList.SyuruiName) = gdbRDMstHinAuto("SyuruiName")
            flexDuctLenList(shtRowCount, DuctList.Syu) = gdbRDMstHinAuto("Syu")
            If flexDuctLenList(shtRowCount, DuctList.Syu) = "Y1" Then flexDuctLenList(shtRowCount, DuctList.Syu) = "W0"
            If flexDuctLenList(shtRowCount, DuctList.Syu) = "Y0" Then flexDuctLenList(shtRowCount, DuctList.Syu) = "X2"
            If flexDuctLenList(shtRowCount, DuctList.Syu) = "Z" Then flexDuctLenList(shtRowCount, DuctList.Syu) = "Z0"
            flexDuctLenList(shtRowCount, DuctList.Code) = gdbRDMstHinAuto("Code")
            flexDuctLenList(shtRowCount, DuctList.Code_S) = gdbRDMstHinAuto("Code")
            If gdbRDMstHinAuto("Method") = 1 Then flexDuctLenList(shtRowCount, DuctList.Method) = "0.5m単位切上げ"
            If gdbRDMstHinAuto("Method") = 2 Then flexDuctLenList(shtRowCount, DuctList.Method) = "1m単位切上げ"
            flexDuctLenList(shtRowCount, DuctList.AddLen) = gdbRDMstHinAuto("AddLen")
        End While
SearchMissCALROLIA1:
        gdbRDMstHinAuto.Close()
        '
        eOrder = C1.Win.C1FlexGrid.SortFlags.Ascending Or C1.Win.C1FlexGrid.SortFlags.IgnoreCase
        With flexDuctLenList
            .Sort(eOrder, DuctList.Syu, DuctList.Code_S)
        End With
        ' Redraw was turned off before the rows were added and is turned back on here. The shared
        ' master connection is closed after its rows have been read.
        flexDuctLenList.Redraw = True
        gcnMstHinAutoPESDatabase.Close()
    End Sub
End Class
