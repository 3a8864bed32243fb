''' <summary>
''' Lists the property folders found under gIni.strDataFolder in the flexBukken grid, filters them
''' by KanriNo and Kenmei, and hands the chosen one back through strKanriNo and L_W with an OK or
''' Cancel dialog result. When EKenmeiDB.mdb exists in the data folder, ListBukkenNew and
''' GetBukkenNew first look up each folder's summary in tblKenmei through gcmdKen, and open the
''' folder's own database only for the remaining columns. Otherwise ListBukken and GetBukken open
''' every folder's database through OpenKenDB and query it with gcmd. All four share one
''' grid-building pattern and the ItiranCol layout, and they close gcnDatabase after each folder.
''' Load sets Tag to "Initialize" so that Activated builds the grid, runs the first listing and then
''' an unfiltered search exactly once. When L_W.JobNo is 3, OK also deletes the chosen folder and
''' its tblKenmei row after a confirmation.
''' </summary>
Friend Class frmBukken
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public result set by cmdOK_Click to the trimmed KanriNo of the selected row or, when that
    ''' row has none, to the typed txtKanriNo text.
    ''' </summary>
    Public strKanriNo As String
    ''' <summary>
    ''' Read in Activated to choose the lblMode caption and colours. Only four values change the
    ''' label; any other value leaves its text as it was, on a black foreground.
    ''' </summary>
    Public strMode As String

    Private mcintSortFlg1 As Short
    Private mcintSortFlg2 As Short
    ''' <summary>
    ''' Reset to 0 by every listing and search right after the grid has been sorted by EditDate
    ''' descending.
    ''' </summary>
    Private mcintSortFlg3 As Short
    Private mcintSortFlg4 As Short
    Private mcintSortFlg5 As Short

    ''' <summary>
    ''' Column indexes of flexBukken, numbered 0 to 7 in declaration order, which matches the eight
    ''' columns set up in Activated. PlanNo (6) and RowNo (7) get zero width there, so they carry
    ''' values for cmdOK_Click without being shown.
    ''' </summary>
    Private Enum ItiranCol
        KanriNo = 0
        Kenmei
        EditDate
        PlanName
        Comment
        VerNo
        PlanNo
        RowNo
    End Enum

    ''' <summary>
    ''' Prepares gcmdKen for one statement. Old parameters are cleared first so values from an
    ''' earlier call never carry over, and then one parameter is added per value. The ? placeholders
    ''' are filled in the order the values are passed, so for "Update tblKenmei SET Kenmei = ? WHERE
    ''' KanriNo=?" the name must come before the folder name.
    ''' </summary>
    Private Sub SetKenCommand(ByVal strSQL As String, ByVal ParamArray values() As Object)
        gcmdKen.Parameters.Clear()
        gcmdKen.CommandText = strSQL
        For Each value As Object In values
            gcmdKen.Parameters.AddWithValue("?", value)
        Next
    End Sub

    ''' <summary>
    ''' Fills the grid by opening every subfolder's database in turn. It is used when EKenmeiDB.mdb
    ''' is absent. It returns False, after showing a message, when no folder produced a row, and
    ''' True otherwise.
    ''' </summary>
    Private Function ListBukken() As Boolean
        Dim strDir As String
        Dim intRow As Integer

        Dim intRowCount As Integer

        ListBukken = False

        Me.Cursor = Cursors.WaitCursor

        ' Setting Rows.Count to 1 drops every data row under the fixed header, and setting it to 2
        ' adds one empty spare row. Each added folder fills the spare row (Count - 1) and appends
        ' a new spare, and the last spare is removed after the loop. With two folders the count
        ' goes 2, 3, 4 and then back to 3, leaving the header and two data rows.
        flexBukken.Rows.Count = 1
        flexBukken.Rows.Count = 2
        ' With FileAttribute.Directory, Dir also returns plain files, so each name is checked
        ' again with GetAttr below. Dir() with no argument at the loop end moves to the next name
        ' and returns "" when none remain.
        strDir = Dir(gIni.strDataFolder & "\*", FileAttribute.Directory)

        Do Until strDir = ""
            If strDir <> "." And strDir <> ".." Then
                If (GetAttr(gIni.strDataFolder & "\" & strDir) And FileAttribute.Directory) = _
                    FileAttribute.Directory Then

                    ' A folder whose database cannot be opened gets no row, because the error
                    ' jumps to end_do before the spare row is taken.
                    On Error Resume Next
                    OpenKenDB(strDir, gIni.strDataFolder)
                    If Err.Number <> 0 Then
                        On Error GoTo 0
                        GoTo end_do
                    End If
                    On Error GoTo 0

                    ' Takes the spare row, then appends a new spare for the next folder.
                    intRow = flexBukken.Rows.Count - 1
                    flexBukken.Rows.Count = flexBukken.Rows.Count + 1
                    ' Cells get a leading space for display, which is why cmdOK_Click and the
                    ' searches Trim cells before comparing them.
                    flexBukken(intRow, ItiranCol.KanriNo) = " " & strDir

                    ' Only the first row of each table is read. A table with no rows leaves the
                    ' matching cells blank.
                    gcmd.CommandText = "select * from tblBukken"
                    gdbRD = gcmd.ExecuteReader()
                    If Not gdbRD.HasRows Then
                        flexBukken(intRow, ItiranCol.Kenmei) = ""
                        flexBukken(intRow, ItiranCol.EditDate) = ""
                    Else
                        gdbRD.Read()
                        flexBukken(intRow, ItiranCol.Kenmei) = " " & RTrim(gdbRD.Item("Kenmei").ToString)
                        flexBukken(intRow, ItiranCol.EditDate) = gdbRD.Item("EditDate").ToString
                    End If
                    gdbRD.Close()

                    gcmd.CommandText = "select * from tblPlan"
                    gdbRD = gcmd.ExecuteReader()
                    If Not gdbRD.HasRows Then
                        flexBukken(intRow, ItiranCol.PlanName) = ""
                        flexBukken(intRow, ItiranCol.PlanNo) = ""
                    Else
                        gdbRD.Read()
                        flexBukken(intRow, ItiranCol.PlanName) = " " & gdbRD.Item("PlanName").ToString
                        flexBukken(intRow, ItiranCol.PlanNo) = " " & gdbRD.Item("PlanNo").ToString
                    End If
                    gdbRD.Close()

                    Dim temptxtVer As String
                    ' Any error while querying or reading tblVer is passed over, leaving the VerNo
                    ' cell empty for this folder.
                    On Error Resume Next
                    gcmd.CommandText = "select * from tblVer"
                    gdbRD = gcmd.ExecuteReader()

                    If Not gdbRD.HasRows Then
                    Else
                        gdbRD.Read()
                        temptxtVer = gdbRD.Item("Ver").ToString()
                        flexBukken(intRow, ItiranCol.VerNo) = " " & temptxtVer
                    End If
                    gdbRD.Close()
                    On Error GoTo 0

                    ' RowNo keeps the row's position from before sorting; the EditDate sort below
                    ' moves rows but not this value.
                    flexBukken(intRow, ItiranCol.RowNo) = intRow

                    ' The comment column is filled from tblBukken3 only when TblCheck_Comment
                    ' returns True for it; otherwise the column is set empty.
                    If TblCheck_Comment("tblBukken3") Then
                        gcmd.CommandText = "select * from tblBukken3"
                        gdbRD = gcmd.ExecuteReader()
                        If Not gdbRD.HasRows Then
                            flexBukken(intRow, ItiranCol.Comment) = ""
                        Else
                            gdbRD.Read()
                            flexBukken(intRow, ItiranCol.Comment) = " " & gdbRD.Item("ken_Comment").ToString
                        End If
                        gdbRD.Close()
                    Else
                        flexBukken(intRow, ItiranCol.Comment) = ""
                    End If

                    ' Closes this folder's connection before the next OpenKenDB. If the closed
                    ' source is gstrTargetKenDataSource, the last-write time of
                    ' gstrTargetKenFolder is set back to gdtKenFolderUpdate, and a failure to set
                    ' it is ignored.
                    If gcnDatabase.State = ConnectionState.Open Then
                        gcnDatabase.Close()
                        If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                            On Error Resume Next
                            IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                            On Error GoTo 0
                        End If
                    End If

                End If
            End If
' Every skipped or finished folder arrives here. Error handling is returned to normal before Dir()
' fetches the next name.
end_do:
            On Error GoTo 0
            strDir = Dir()
        Loop

        ' Removes the trailing spare row, so a Count of 1 afterwards means no folder produced a
        ' row.
        flexBukken.Rows.Count = flexBukken.Rows.Count - 1

        If flexBukken.Rows.Count = 1 Then
            MsgBox("データは一件も有りません。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Me.Cursor = Cursors.Default
            Exit Function
        Else
            ' Newest first: the EditDate column's sort flag is set to Descending and Sort with
            ' UseColSort applies it. The current cell is then put on the first data row, column 0.
            flexBukken.Row = 1
            flexBukken.Cols(ItiranCol.EditDate).Sort = C1.Win.C1FlexGrid.SortFlags.Descending
            flexBukken.Sort(C1.Win.C1FlexGrid.SortFlags.UseColSort, ItiranCol.EditDate)
            mcintSortFlg3 = 0
            flexBukken.Col = 0
            flexBukken.Row = 1
        End If

        ' Repeats the per-folder close in case a connection is still open after the loop.
        If gcnDatabase.State = ConnectionState.Open Then
            gcnDatabase.Close()
            If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                On Error Resume Next
                IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                On Error GoTo 0
            End If
        End If

        Me.Cursor = Cursors.Default

        ListBukken = True

    End Function

    ''' <summary>
    ''' Cache-first version of ListBukken, used when EKenmeiDB.mdb exists. A folder with a tblKenmei
    ''' row takes its columns from that row and opens its own database only for the comment. A
    ''' folder without one is read entirely from its own database. Afterwards the routine deletes
    ''' tblKenmei rows whose folder no longer holds EFanPlan.mdb, and it returns False only when no
    ''' row was added.
    ''' </summary>
    Private Function ListBukkenNew() As Boolean
        Dim strFNmDB As String
        Dim strDir As String
        Dim intRow As Integer
        Dim intRowDGCount As Integer
        Dim intOK As Short
        Dim intRowCount As Integer
        Dim TempStr As String
        Dim TempArray As Object
        Dim i As Integer

        ListBukkenNew = False

        Me.Cursor = Cursors.WaitCursor

        flexBukken.Rows.Count = 1
        flexBukken.Rows.Count = 2
        strDir = Dir(gIni.strDataFolder & "\*", FileAttribute.Directory)

        Do Until strDir = ""
            If strDir <> "." And strDir <> ".." Then
                If (GetAttr(gIni.strDataFolder & "\" & strDir) And FileAttribute.Directory) = _
                    FileAttribute.Directory Then

                    ' intOK becomes 1 when the tblKenmei row was found and copied to the grid. It
                    ' stays 0 when the folder has to be read from its own database.
                    intOK = 0
                    SetKenCommand("select * from tblKenmei WHERE KanriNo=?", strDir)
                    ' The lookup runs under Resume Next, which stays in effect until one of the
                    ' branches below resets it.
                    On Error Resume Next
                    gdbRD = gcmdKen.ExecuteReader
                    If Not gdbRD.HasRows Then
                    Else
                        gdbRD.Read()
                        intRow = flexBukken.Rows.Count - 1
                        flexBukken.Rows.Count = flexBukken.Rows.Count + 1
                        flexBukken(intRow, ItiranCol.KanriNo) = " " & Trim(gdbRD.Item("KanriNo").ToString)
                        flexBukken(intRow, ItiranCol.VerNo) = " " & Trim(gdbRD.Item("Ver").ToString)
                        flexBukken(intRow, ItiranCol.Kenmei) = " " & RTrim(gdbRD.Item("Kenmei").ToString)
                        flexBukken(intRow, ItiranCol.EditDate) = " " & Trim(gdbRD.Item("EditDate").ToString)
                        ' The cached row holds the plan name in its Plan field, whereas the folder
                        ' databases use PlanName in tblPlan.
                        flexBukken(intRow, ItiranCol.PlanName) = " " & Trim(gdbRD.Item("Plan").ToString)
                        flexBukken(intRow, ItiranCol.PlanNo) = " " & Trim(gdbRD.Item("PlanNo").ToString)
                        flexBukken(intRow, ItiranCol.RowNo) = intRow
                        intOK = 1
                    End If
                    gdbRD.Close()
                    gcmdKen.Parameters.Clear()
                    ' Not in the cache: the folder's own database is read the same way ListBukken
                    ' reads it.
                    If intOK = 0 Then
                        On Error Resume Next
                        OpenKenDB(strDir, gIni.strDataFolder)
                        If Err.Number <> 0 Then
                            On Error GoTo 0
                            GoTo end_do
                        End If
                        On Error GoTo 0

                        intRow = flexBukken.Rows.Count - 1
                        flexBukken.Rows.Count = flexBukken.Rows.Count + 1
                        flexBukken(intRow, ItiranCol.KanriNo) = " " & strDir

                        gcmd.CommandText = "select * from tblPlan"
                        gdbRD = gcmd.ExecuteReader()
                        If Not gdbRD.HasRows Then
                            flexBukken(intRow, ItiranCol.PlanName) = ""
                            flexBukken(intRow, ItiranCol.PlanNo) = ""
                        Else
                            gdbRD.Read()
                            flexBukken(intRow, ItiranCol.PlanName) = " " & gdbRD.Item("PlanName").ToString
                            flexBukken(intRow, ItiranCol.PlanNo) = " " & gdbRD.Item("PlanNo").ToString
                        End If
                        gdbRD.Close()

                        gcmd.CommandText = "select * from tblBukken"
                        gdbRD = gcmd.ExecuteReader()
                        If Not gdbRD.HasRows Then
                            flexBukken(intRow, ItiranCol.Kenmei) = ""
                            flexBukken(intRow, ItiranCol.EditDate) = ""
                        Else
                            gdbRD.Read()
                            flexBukken(intRow, ItiranCol.Kenmei) = " " & RTrim(gdbRD.Item("Kenmei").ToString)
                            flexBukken(intRow, ItiranCol.EditDate) = " " & gdbRD.Item("EditDate").ToString
                        End If
                        gdbRD.Close()

                        Dim temptxtVer As String
                        On Error Resume Next
                        gcmd.CommandText = "select * from tblVer"
                        gdbRD = gcmd.ExecuteReader()

                        If Not gdbRD.HasRows Then
                        Else
                            gdbRD.Read()
                            temptxtVer = gdbRD.Item("Ver").ToString()
                            ' Version text of six or more characters is cut so that it starts at
                            ' "Ver". For "Plan Ver3.1", IndexOf returns 5 and Length is 11, so
                            ' Substring(5, 6) gives "Ver3.1". If "Ver" is absent, IndexOf returns
                            ' -1 and Substring raises, so under Resume Next temptxtVer keeps the
                            ' whole text.
                            If Len(temptxtVer) >= 6 Then
                                temptxtVer = temptxtVer.Substring((temptxtVer.IndexOf("Ver")), (temptxtVer.Length - (temptxtVer.IndexOf("Ver"))))
                            End If
                            flexBukken(intRow, ItiranCol.VerNo) = " " & temptxtVer
                        End If
                        gdbRD.Close()
                        On Error GoTo 0

                        flexBukken(intRow, ItiranCol.RowNo) = intRow

                        If TblCheck_Comment("tblBukken3") Then
                            gcmd.CommandText = "select * from tblBukken3"
                            gdbRD = gcmd.ExecuteReader()
                            If Not gdbRD.HasRows Then
                                flexBukken(intRow, ItiranCol.Comment) = ""
                            Else
                                gdbRD.Read()
                                flexBukken(intRow, ItiranCol.Comment) = " " & gdbRD.Item("ken_Comment").ToString
                            End If
                            gdbRD.Close()
                        Else
                            flexBukken(intRow, ItiranCol.Comment) = ""
                        End If
                    Else
                        On Error Resume Next
                        OpenKenDB(strDir, gIni.strDataFolder)
                        If Err.Number <> 0 Then
                            On Error GoTo 0
                            GoTo end_do
                        End If
                        On Error GoTo 0
                        If TblCheck_Comment("tblBukken3") Then
                            gcmd.CommandText = "select * from tblBukken3"
                            gdbRD = gcmd.ExecuteReader()
                            If Not gdbRD.HasRows Then
                                flexBukken(intRow, ItiranCol.Comment) = ""
                            Else
                                gdbRD.Read()
                                flexBukken(intRow, ItiranCol.Comment) = " " & gdbRD.Item("ken_Comment").ToString
                            End If
                            gdbRD.Close()
                        Else
                            flexBukken(intRow, ItiranCol.Comment) = ""
                        End If
                    End If

                    ' Same per-folder close and folder-time restore as in ListBukken.
                    If gcnDatabase.State = ConnectionState.Open Then
                        gcnDatabase.Close()
                        If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                            On Error Resume Next
                            IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                            On Error GoTo 0
                        End If
                    End If

                End If
            End If
end_do:
            On Error GoTo 0
            strDir = Dir()
        Loop
        ' Removes the trailing spare row, as in ListBukken.
        flexBukken.Rows.Count = flexBukken.Rows.Count - 1

        'EKenmeiDBのKanriNoの消し込みをする
        gcmdKen.CommandText = "select * from tblKenmei"
        On Error Resume Next
        gdbRD = gcmdKen.ExecuteReader
        ' dgView serves as a scratch list. Its columns and rows are reset, and each KanriNo whose
        ' folder lacks EFanPlan.mdb is added to it. The deletes wait until the reader is closed
        ' because SetKenCommand reuses gcmdKen, the same command the reader came from.
        intRowDGCount = 0
        dgView.ColumnCount = 0
        dgView.Rows.Clear()
        dgView.Columns.Add("Column1", "KanriNo")
        Do While gdbRD.Read()
            ' Stops collecting once any error has been raised since Resume Next was set, because
            ' Err.Number stays non-zero.
            If Err.Number <> 0 Then Exit Do
            strFNmDB = gIni.strDataFolder & "\" & Trim(gdbRD("KanriNo").ToString) & "\EFanPlan.mdb"
            If Not My.Computer.FileSystem.FileExists(strFNmDB) Then
                dgView.Rows.Add()
                dgView.Item(0, intRowDGCount).Value = gdbRD("KanriNo").ToString
                intRowDGCount += 1
            End If
        Loop
        gdbRD.Close()

        ' Each stale KanriNo gets its own parameterised delete, in the order it was collected.
        If intRowDGCount > 0 Then
            For i = 0 To intRowDGCount - 1
                SetKenCommand("delete * from tblKenmei WHERE KanriNo=?", dgView.Item(0, i).Value)
                gcmdKen.ExecuteNonQuery()
                gcmdKen.Parameters.Clear()
            Next i
        End If

        ' With no rows, the tblKenmei connection is closed here, since the close at the end of the
        ' function is skipped on this path.
        If flexBukken.Rows.Count = 1 Then
            MsgBox("データは一件も有りません。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Me.Cursor = Cursors.Default
            If gcnKenmeiDatabase.State = ConnectionState.Open Then
                gcnKenmeiDatabase.Close()
            End If
            Exit Function
        Else
            flexBukken.Row = 1
            flexBukken.Cols(ItiranCol.EditDate).Sort = C1.Win.C1FlexGrid.SortFlags.Descending
            flexBukken.Sort(C1.Win.C1FlexGrid.SortFlags.UseColSort, ItiranCol.EditDate)
            mcintSortFlg3 = 0
            flexBukken.Col = 0
            flexBukken.Row = 1
        End If

        Me.Cursor = Cursors.Default

        ListBukkenNew = True

        ' Closes the folder connection, restoring the folder time as in the loop, and then the
        ' tblKenmei connection.
        If gcnDatabase.State = ConnectionState.Open Then
            gcnDatabase.Close()
            If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                On Error Resume Next
                IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                On Error GoTo 0
            End If
        End If
        If gcnKenmeiDatabase.State = ConnectionState.Open Then
            gcnKenmeiDatabase.Close()
        End If
        On Error GoTo 0
    End Function

    ''' <summary>
    ''' Cancel still runs UpdateKenmei and stores the list checkbox in gIni.intKenList, so that
    ''' value is kept the same way as on OK.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.UpdateKenmei()
        gIni.intKenList = chkItiran.CheckState
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

	Private Sub cmdData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdData.Click
		' Errors go to ErrSect, where ErrMsg decides what happens. A True result resumes at the
		' statement after the failing one; otherwise the handler ends the Sub.
		On Error GoTo ErrSect

        Dim FolderBrowserDialog1 As FolderBrowserDialog
        Dim strDataFolder As String

        ' Snapshot of the folder taken before the dialog. If the dialog is cancelled or the same
        ' folder is picked, the comparison below is false and nothing is relisted.
        strDataFolder = gIni.strDataFolder

        FolderBrowserDialog1 = New FolderBrowserDialog()
        FolderBrowserDialog1.SelectedPath = gIni.strDataFolder
        FolderBrowserDialog1.ShowNewFolderButton = False
        FolderBrowserDialog1.Description = "物件データ保存先フォルダを選択して下さい。"
        If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            gIni.strDataFolder = FolderBrowserDialog1.SelectedPath
        End If

        If strDataFolder <> gIni.strDataFolder Then
            lblDataFolder.Text = "件名ﾃﾞｰﾀ保存先：" & gIni.strDataFolder
            ' With chkItiran checked, the list is not filled automatically, so a new folder only
            ' clears the grid. Otherwise the grid is rebuilt from the new folder: by ListBukkenNew
            ' when the folder holds EKenmeiDB.mdb, and by ListBukken when it does not.
            If chkItiran.CheckState = CheckState.Checked Then
                If flexBukken.Rows.Count > 1 Then
                    flexBukken.Rows.Count = 1
                End If
            Else
                If Not My.Computer.FileSystem.FileExists(gIni.strDataFolder & "\EKenmeiDB.mdb") Then
                    If Not ListBukken() Then
                        Exit Sub
                    End If
                Else
                    OpenBukkenDB()
                    If Not ListBukkenNew() Then
                        Exit Sub
                    End If
                    If gcnKenmeiDatabase.State = ConnectionState.Open Then
                        gcnKenmeiDatabase.Close()
                    End If
                End If
            End If
        End If

        Me.txtKanriNo.Focus()

		On Error GoTo 0
		Exit Sub
ErrSect: 
		If ErrMsg(Err.Number, "cmdData_Click") = True Then
			On Error GoTo 0
			Resume Next
		End If
		On Error GoTo 0
	End Sub

	''' <summary>
	''' UpdateKenmei runs only when the grid has data rows. The same EKenmeiDB.mdb test then chooses
	''' GetBukken or GetBukkenNew, both of which filter by the two text boxes.
	''' </summary>
	Private Sub cmdKensaku_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKensaku.Click
        If flexBukken.Rows.Count > 1 Then
            Me.UpdateKenmei()
        End If

        If Not My.Computer.FileSystem.FileExists(gIni.strDataFolder & "\EKenmeiDB.mdb") Then
            If Not GetBukken() Then
                Exit Sub
            End If
        Else
            OpenBukkenDB()
            If Not GetBukkenNew() Then
                Exit Sub
            End If
            If gcnKenmeiDatabase.State = ConnectionState.Open Then
                gcnKenmeiDatabase.Close()
            End If
        End If
       
        Exit Sub

    End Sub

    ''' <summary>
    ''' Works out the chosen property and its plan from the selected row or the typed KanriNo, then
    ''' closes with OK.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim filename As String
        Dim strDBName As String
        ' With only the header row, OK does nothing, even if a KanriNo has been typed.
        If flexBukken.Rows.Count = 1 Then
            Exit Sub
        Else
            ' Assigns the form field strKanriNo, not a local variable, with the display space
            ' trimmed.
            strKanriNo = Trim(flexBukken.Item(flexBukken.Row, ItiranCol.KanriNo))
        End If

        ' There are three cases: the selected row has no KanriNo, it differs from the typed one,
        ' or both agree. Only the case where they agree calls UpdateKenmei.
        If Trim(strKanriNo) = "" Or Trim(strKanriNo) <> Trim(txtKanriNo.Text) Then
            If Trim(strKanriNo) = "" Then
                ' The typed KanriNo is used when the selected row has none. Its folder and
                ' EFanPlan.mdb must both exist; otherwise a message is shown and the form stays
                ' open.
                filename = gIni.strDataFolder & "\" & Trim(txtKanriNo.Text)

                If Not My.Computer.FileSystem.DirectoryExists(filename) Then
                    MsgBox("指定の管理Noの物件がありません。")
                    Exit Sub
                End If
                If Not My.Computer.FileSystem.FileExists(filename & "\EFanPlan.mdb") Then
                    MsgBox("指定の管理Noの物件がありません。")
                    Exit Sub
                End If
                strKanriNo = Trim(txtKanriNo.Text)

                ' Errors from opening and reading are passed over. When OpenKenDB fails,
                ' Err.Number is non-zero, the read is skipped and L_W keeps its previous plan.
                On Error Resume Next
                strDBName = Trim(txtKanriNo.Text)
                OpenKenDB(strDBName, gIni.strDataFolder)
                If Err.Number = 0 Then
                    gcmd.CommandText = "select * from tblPlan"
                    gdbRD = gcmd.ExecuteReader()
                    If Not gdbRD.HasRows Then
                        ' With no tblPlan row, PlanNo becomes 0 but PlanName is left unchanged.
                        L_W.PlanNo = 0
                    Else
                        gdbRD.Read()
                        L_W.PlanNo = gdbRD.Item("PlanNo").ToString
                        L_W.PlanName = gdbRD.Item("PlanName").ToString
                    End If

                    gdbRD.Close()

                    If gcnDatabase.State = ConnectionState.Open Then
                        gcnDatabase.Close()
                        If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                            On Error Resume Next
                            IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                            On Error GoTo 0
                        End If
                    End If
                    On Error GoTo 0
                End If
            Else
                If Not Trim(strKanriNo) = "" Then
                    ' The plan comes from the selected row. A non-zero PlanNo that differs from
                    ' L_W.PlanNo replaces both PlanNo and PlanName, a zero clears both, and an
                    ' equal non-zero value leaves L_W as it is. For example, with L_W.PlanNo at 2
                    ' and a row whose CIntSafty value is 5, L_W takes 5 and the row's trimmed
                    ' PlanName.
                    If CIntSafty(flexBukken.Item(flexBukken.Row, ItiranCol.PlanNo)) <> 0 And L_W.PlanNo <> CIntSafty(flexBukken.Item(flexBukken.Row, ItiranCol.PlanNo)) Then
                        L_W.PlanNo = CIntSafty(flexBukken.Item(flexBukken.Row, ItiranCol.PlanNo))
                        L_W.PlanName = Trim(flexBukken.Item(flexBukken.Row, ItiranCol.PlanName))
                    End If
                    If CIntSafty(flexBukken.Item(flexBukken.Row, ItiranCol.PlanNo)) = 0 Then
                        L_W.PlanNo = 0
                        L_W.PlanName = ""
                    End If
                Else
                    MsgBox("物件が選択されていません。")
                    Exit Sub
                End If

            End If
        Else
            ' Same plan rule as above, for the case where the selection and the typed KanriNo
            ' agree.
            If CIntSafty(flexBukken.Item(flexBukken.Row, ItiranCol.PlanNo)) <> 0 And L_W.PlanNo <> CIntSafty(flexBukken.Item(flexBukken.Row, ItiranCol.PlanNo)) Then
                L_W.PlanNo = CIntSafty(flexBukken.Item(flexBukken.Row, ItiranCol.PlanNo))
                L_W.PlanName = Trim(flexBukken.Item(flexBukken.Row, ItiranCol.PlanName))
            End If
            If CIntSafty(flexBukken.Item(flexBukken.Row, ItiranCol.PlanNo)) = 0 Then
                L_W.PlanNo = 0
                L_W.PlanName = ""
            End If
            Me.UpdateKenmei()
        End If

       
        ' The checkbox state is stored on every path that reaches the close.
        gIni.intKenList = chkItiran.CheckState

        ' When L_W.JobNo is 3, the chosen folder is deleted after a Yes/No prompt whose default
        ' button is No. The dialog result is OK whichever answer is given.
        If L_W.JobNo = 3 Then
            L_W.KanriNo = strKanriNo
            If MsgBox("物件を削除すると全てのデータが消えます。" & Chr(13) & Chr(10) & "この物件を本当に削除しますか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.Yes Then
                On Error Resume Next
                ' Any open folder connection is closed first, with the usual folder-time restore,
                ' before the folder is removed.
                If gcnDatabase.State = ConnectionState.Open Then
                    gcnDatabase.Close()
                    If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                        On Error Resume Next
                        IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                        On Error GoTo 0
                    End If
                End If
                ' The folder goes to the recycle bin, with only error dialogs shown. Then, if the
                ' cache exists, the folder's tblKenmei row is removed as well.
                My.Computer.FileSystem.DeleteDirectory(gIni.strDataFolder & "\" & Trim(L_W.KanriNo), FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)

                If My.Computer.FileSystem.FileExists(gIni.strDataFolder & "\EKenmeiDB.mdb") Then
                    OpenBukkenDB()
                    SetKenCommand("delete from tblKenmei WHERE KanriNo=?", Trim(L_W.KanriNo))
                    gcmdKen.ExecuteNonQuery()
                    gcmdKen.Parameters.Clear()
                    If gcnKenmeiDatabase.State = ConnectionState.Open Then
                        gcnKenmeiDatabase.Close()
                    End If
                End If

            End If
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Activated fires each time the form gains focus, so the setup runs only while Tag is
    ''' "Initialize", the value Load sets.
    ''' </summary>
    Private Sub frmBukken_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        If Me.Tag = "Initialize" Then


            Dim pstrDir, Dirひな形 As String
            Dim intOK As Short

            With flexBukken
                ' Eight columns, one fixed header row for the captions below, and no fixed column.
                .Rows.Count = 2
                .Cols.Count = 8
                .Rows.Fixed = 1
                .Cols.Fixed = 0

                .Item(0, ItiranCol.KanriNo) = "管理No"
                .Item(0, ItiranCol.Kenmei) = "件名"
                .Item(0, ItiranCol.EditDate) = "更新日"
                .Item(0, ItiranCol.PlanName) = "換気プラン名"
                .Item(0, ItiranCol.Comment) = "コメント"
                .Item(0, ItiranCol.VerNo) = "Ver No."

                ' Selection always covers whole rows, and the user can resize columns only.
                .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.RowRange
                .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
                .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Columns

                .Cols(ItiranCol.KanriNo).WidthDisplay = 96
                .Cols(ItiranCol.Kenmei).WidthDisplay = 168
                .Cols(ItiranCol.EditDate).WidthDisplay = 80
                .Cols(ItiranCol.PlanName).WidthDisplay = 208
                .Cols(ItiranCol.Comment).WidthDisplay = 208
                .Cols(ItiranCol.VerNo).WidthDisplay = 103
                ' PlanNo and RowNo are hidden by zero width but still hold values.
                .Cols(ItiranCol.PlanNo).WidthDisplay = 0
                .Cols(ItiranCol.RowNo).WidthDisplay = 0
            End With

            lblDataFolder.Text = "件名ﾃﾞｰﾀ保存先：" & gIni.strDataFolder

            ' With intEcoMode at 1 and both intCustomer and intEigyou at 0, intKenList is forced
            ' to 1. The checkbox therefore starts checked (1 is CheckState.Checked) and no list is
            ' loaded.
            If gIni.intEcoMode = 1 And gIni.intCustomer = 0 And gIni.intEigyou = 0 Then
                gIni.intKenList = 1
            End If
            chkItiran.CheckState = gIni.intKenList

            intOK = 0
            ' Tag is cleared before any listing, so message boxes or the search below that
            ' re-activate the form do not rerun this setup.
            Me.Tag = ""

            If chkItiran.CheckState = CheckState.Checked Then
            Else
                ' When EKenmeiDB.mdb is missing, a copy is made from gIni.strMstaFolder with
                ' errors ignored. This first listing still uses ListBukken, because the test was
                ' made before the copy.
                If Not My.Computer.FileSystem.FileExists(gIni.strDataFolder & "\EKenmeiDB.mdb") Then

                    On Error Resume Next
                    pstrDir = gIni.strDataFolder & "\EKenmeiDB.mdb"
                    If Not My.Computer.FileSystem.FileExists(pstrDir) Then
                        My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\EKenmeiDB.mdb", gIni.strDataFolder & "\EKenmeiDB.mdb", True)
                    End If
                    On Error GoTo 0

                    If Not ListBukken() Then
                        intOK = 1
                    End If
                Else
                    OpenBukkenDB()
                    If Not ListBukkenNew() Then
                        intOK = 1
                    End If
                    If gcnKenmeiDatabase.State = ConnectionState.Open Then
                        gcnKenmeiDatabase.Close()
                    End If
                End If
                ' Both filters are emptied before the search call, so GetBukken or GetBukkenNew
                ' runs over all folders without filtering.
                Me.txtKanriNo.Text = ""
                Me.txtKenName.Text = ""

                ' The search is skipped when the listing returned False, that is, when it found no
                ' rows.
                If intOK = 1 Then
                Else
                    Call cmdKensaku_Click(cmdKensaku, New System.EventArgs())
                End If
            End If

            Me.lblMode.ForeColor = System.Drawing.Color.Black
            ' Each of the four mode strings sets its own caption and background. Only the delete
            ' mode also switches the text to white.
            Select Case strMode
                Case "修正"
                    Me.lblMode.Text = "修　　正"
                    Me.lblMode.BackColor = System.Drawing.Color.Cyan
                Case "ｺﾋﾟｰ修正"
                    Me.lblMode.Text = "ｺﾋﾟｰ修正"
                    Me.lblMode.BackColor = System.Drawing.Color.Lime
                Case "印刷"
                    Me.lblMode.Text = "印    刷"
                    Me.lblMode.BackColor = System.Drawing.Color.Yellow
                Case "削除"
                    Me.lblMode.Text = "物件削除"
                    Me.lblMode.BackColor = System.Drawing.Color.Red
                    Me.lblMode.ForeColor = System.Drawing.Color.White
            End Select

            ' With the list turned off, focus goes straight to the KanriNo box so a number can be
            ' typed.
            If chkItiran.CheckState = CheckState.Checked Then
                txtKanriNo.Focus()
            End If

            Me.Tag = ""
        End If


    End Sub


    ''' <summary>
    ''' Load only marks the form; the grid setup waits for the first Activated.
    ''' </summary>
    Private Sub frmBukken_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Tag = "Initialize"
    End Sub

    ''************************************************************************
    ''検索開始した時と、OKを押した時に件名DB（EKenmeiDB）の該当物件を更新する
    ''************************************************************************
    Public Sub UpdateKenmei()
        'DBをオープンしている場合はクローズ
        If gcnKenmeiDatabase.State = ConnectionState.Open Then
            ' If the tblKenmei connection is already open, it is closed and the Sub ends here
            ' without the steps below.
            gcnKenmeiDatabase.Close()
            Exit Sub
        End If

        ' Nothing is done when the grid has no data rows.
        If flexBukken.Rows.Count = 1 Then
            Exit Sub
        End If

        ' Errors from the copy, from OpenBukkenDB and from the close are all passed over.
        On Error Resume Next

        Dim fileName As String
        fileName = gIni.strDataFolder & "\EKenmeiDB.mdb"
        ' A missing EKenmeiDB.mdb is copied from gIni.strMstaFolder before OpenBukkenDB runs. The
        ' only work between the open and the close is whatever OpenBukkenDB itself performs.
        If Not My.Computer.FileSystem.FileExists(fileName) Then
            My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\EKenmeiDB.mdb", gIni.strDataFolder & "\EKenmeiDB.mdb", True)
        End If

        OpenBukkenDB()

        If gcnKenmeiDatabase.State = ConnectionState.Open Then
            gcnKenmeiDatabase.Close()
        End If
        On Error GoTo 0
    End Sub


    ''' <summary>
    ''' Search that does not use the cache. A folder is added when its name contains the txtKanriNo
    ''' text and its tblBukken Kenmei contains the txtKenName text; an empty box matches everything.
    ''' Returns False when nothing matched.
    ''' </summary>
    Private Function GetBukken() As Boolean
        Dim strDir As String
        Dim intRow As Integer
        Dim intOK As Short
        Dim strFnmDB As String

        Dim intRowCount As Integer
        Dim intImageCount As Integer

        Dim strKanriNo As String

        GetBukken = False

        strKanriNo = Trim(txtKanriNo.Text)
        Dim strKenmei As String
        strKenmei = Trim(txtKenName.Text)

        Me.Cursor = Cursors.WaitCursor

        flexBukken.Rows.Count = 1
        flexBukken.Rows.Count = 2
        strDir = Dir(gIni.strDataFolder & "\*", FileAttribute.Directory)

        Do Until strDir = ""
            If strDir <> "." And strDir <> ".." Then
                If (GetAttr(gIni.strDataFolder & "\" & strDir) And FileAttribute.Directory) = _
                    FileAttribute.Directory Then
                    ' The KanriNo filter is tested on the folder name before opening, so folders
                    ' that do not match are never opened. With "12", folders "A120" and "12B"
                    ' match but "1-2" does not.
                    If (strKanriNo <> "") And InStr(strDir, strKanriNo) = 0 Then
                        GoTo end_do
                    End If
                    On Error Resume Next
                    OpenKenDB(strDir, gIni.strDataFolder)
                    If Err.Number <> 0 Then
                        On Error GoTo 0
                        GoTo end_do
                    End If
                    On Error GoTo 0

                    ' intOK is 0 when a row was added, 1 when tblBukken is empty, and 2 when
                    ' Kenmei does not contain the filter. Only 0 goes on to fill the other
                    ' columns; 1 and 2 leave the folder out.
                    intOK = 0

                    gcmd.CommandText = "select * from tblBukken"
                    gdbRD = gcmd.ExecuteReader()
                    If Not gdbRD.HasRows Then
                        intOK = 1
                    Else
                        gdbRD.Read()
                        If (strKenmei <> "") And InStr(gdbRD.Item("Kenmei").ToString, strKenmei) = 0 Then
                            intOK = 2
                        Else
                            intRow = flexBukken.Rows.Count - 1
                            flexBukken.Rows.Count = flexBukken.Rows.Count + 1
                            flexBukken.Item(intRow, ItiranCol.KanriNo) = " " & strDir
                            flexBukken.Item(intRow, ItiranCol.Kenmei) = " " & RTrim(gdbRD.Item("Kenmei").ToString)
                            flexBukken.Item(intRow, ItiranCol.EditDate) = " " & gdbRD.Item("EditDate").ToString
                        End If

                    End If
                    gdbRD.Close()

                    If intOK = 0 Then
                        gcmd.CommandText = "select * from tblPlan"
                        gdbRD = gcmd.ExecuteReader()
                        If Not gdbRD.HasRows Then
                            flexBukken.Item(intRow, ItiranCol.PlanName) = ""
                            flexBukken.Item(intRow, ItiranCol.PlanNo) = ""
                        Else
                            gdbRD.Read()
                            flexBukken.Item(intRow, ItiranCol.PlanName) = " " & gdbRD.Item("PlanName").ToString
                            flexBukken.Item(intRow, ItiranCol.PlanNo) = " " & gdbRD.Item("PlanNo").ToString
                        End If
                        gdbRD.Close()

                        flexBukken.Item(intRow, ItiranCol.RowNo) = intRow

                        Dim temptxtVer As String
                        On Error Resume Next
                        gcmd.CommandText = "select * from tblVer"
                        gdbRD = gcmd.ExecuteReader()

                        If Not gdbRD.HasRows Then
                        Else
                            gdbRD.Read()
                            temptxtVer = gdbRD.Item("Ver").ToString()
                            flexBukken.Item(intRow, ItiranCol.VerNo) = " " & temptxtVer
                        End If
                        gdbRD.Close()
                        On Error GoTo 0

                        If TblCheck_Comment("tblBukken3") Then
                            gcmd.CommandText = "select * from tblBukken3"
                            gdbRD = gcmd.ExecuteReader()
                            If Not gdbRD.HasRows Then
                                flexBukken.Item(intRow, ItiranCol.Comment) = ""
                            Else
                                gdbRD.Read()
                                flexBukken.Item(intRow, ItiranCol.Comment) = " " & gdbRD.Item("ken_Comment").ToString
                            End If
                            gdbRD.Close()
                        Else
                            flexBukken.Item(intRow, ItiranCol.Comment) = ""
                        End If
                    End If

                    ' Closes this folder's connection, with the folder-time restore, whether or
                    ' not a row was added.
                    If gcnDatabase.State = ConnectionState.Open Then
                        gcnDatabase.Close()
                        If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                            On Error Resume Next
                            IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                            On Error GoTo 0
                        End If
                    End If
                End If
            End If
end_do:
            On Error GoTo 0
            strDir = Dir()
        Loop

        flexBukken.Rows.Count = flexBukken.Rows.Count - 1

        ' No match: a message is shown, focus goes to the KanriNo box and the function returns
        ' False.
        If flexBukken.Rows.Count = 1 Then
            MsgBox("該当のデータはありません。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Me.Cursor = Cursors.Default
            txtKanriNo.Focus()
            Exit Function
        Else
            ' Same descending EditDate sort as the listings; focus then moves to the grid so the
            ' arrow keys pick a row.
            flexBukken.Row = 1
            flexBukken.Cols(ItiranCol.EditDate).Sort = C1.Win.C1FlexGrid.SortFlags.Descending
            flexBukken.Sort(C1.Win.C1FlexGrid.SortFlags.UseColSort, ItiranCol.EditDate)
            mcintSortFlg3 = 0
            flexBukken.Col = 0
            flexBukken.Row = 1
            flexBukken.Focus()
        End If

        If gcnDatabase.State = ConnectionState.Open Then
            gcnDatabase.Close()
            If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                On Error Resume Next
                IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                On Error GoTo 0
            End If
        End If

        Me.Cursor = Cursors.Default

        GetBukken = True

    End Function

    ''' <summary>
    ''' Cache-first search. For each folder, intOK is 1 when the cached row matched and the folder's
    ''' EFanPlan.mdb exists. It is 2 when the cached row was rejected or its file is missing, and
    ''' the folder is then skipped. It is 0 when there is no cached row, and the folder is then
    ''' searched the way GetBukken does it.
    ''' </summary>
    Private Function GetBukkenNew() As Boolean
        Dim strDir As String
        Dim intRow As Integer
        Dim intOK As Short
        Dim strFnmDB As String

        Dim intRowCount As Integer
        Dim intImageCount As Integer

        Dim strKanriNo As String
        Dim strKenmei As String
        Dim i As Integer

        strKanriNo = Trim(txtKanriNo.Text)
        strKenmei = Trim(txtKenName.Text)

        GetBukkenNew = False

        Me.Cursor = Cursors.WaitCursor

        flexBukken.Rows.Count = 1
        flexBukken.Rows.Count = 2
        strDir = Dir(gIni.strDataFolder & "\*", FileAttribute.Directory)

        Do Until strDir = ""
            If strDir <> "." And strDir <> ".." Then
                If (GetAttr(gIni.strDataFolder & "\" & strDir) And FileAttribute.Directory) = _
                    FileAttribute.Directory Then

                    strFnmDB = gIni.strDataFolder & "\" & strDir & "\EFanPlan.mdb"
                    If (strKanriNo <> "") And InStr(strDir, strKanriNo) = 0 Then
                        GoTo end_do
                    End If
                    intOK = 0
                    ' intRow is reset for each folder, so the version check at the end sees a
                    ' non-zero row only when this folder added one.
                    intRow = 0
                    SetKenCommand("select * from tblKenmei WHERE KanriNo=?", strDir)
                    ' The Resume Next set here stays in effect through the cache-hit branch below.
                    ' Errors there, including any from OpenKenDB, are passed over until a later On
                    ' Error GoTo 0.
                    On Error Resume Next
                    gdbRD = gcmdKen.ExecuteReader
                    If Not gdbRD.HasRows Then
                    Else
                        gdbRD.Read()
                        If (strKenmei <> "") And InStr(gdbRD.Item("Kenmei").ToString, strKenmei) = 0 Then
                            intOK = 2
                        Else
                            ' A cached row whose folder no longer has EFanPlan.mdb is skipped, but
                            ' the row stays in tblKenmei; only ListBukkenNew deletes such rows.
                            If Not My.Computer.FileSystem.FileExists(gIni.strDataFolder & "\" & Trim(strDir) & "\EFanPlan.mdb") Then
                                intOK = 2
                            Else
                                intRow = flexBukken.Rows.Count - 1
                                flexBukken.Rows.Count = flexBukken.Rows.Count + 1
                                flexBukken.Item(intRow, ItiranCol.KanriNo) = " " & Trim(gdbRD.Item("KanriNo").ToString)
                                flexBukken.Item(intRow, ItiranCol.VerNo) = " " & Trim(gdbRD.Item("Ver").ToString)
                                flexBukken.Item(intRow, ItiranCol.Kenmei) = " " & RTrim(gdbRD.Item("Kenmei").ToString)
                                flexBukken.Item(intRow, ItiranCol.EditDate) = " " & Trim(gdbRD.Item("EditDate").ToString)
                                flexBukken.Item(intRow, ItiranCol.PlanName) = " " & Trim(gdbRD.Item("Plan").ToString)
                                flexBukken.Item(intRow, ItiranCol.PlanNo) = " " & Trim(gdbRD.Item("PlanNo").ToString)
                                flexBukken.Item(intRow, ItiranCol.RowNo) = intRow
                                intOK = 1
                            End If
                        End If
                    End If
                    gdbRD.Close()
                    gcmdKen.Parameters.Clear()
                    ' Cache hit: the plan and comment always come from the folder's database, and
                    ' tblBukken is compared with the cached values.
                    If intOK = 1 Then
                        OpenKenDB(strDir, gIni.strDataFolder)
                        gcmd.CommandText = "select * from tblPlan"
                        gdbRD = gcmd.ExecuteReader()
                        If Not gdbRD.HasRows Then
                            flexBukken.Item(intRow, ItiranCol.PlanName) = ""
                            flexBukken.Item(intRow, ItiranCol.PlanNo) = ""
                        Else
                            gdbRD.Read()
                            flexBukken.Item(intRow, ItiranCol.PlanName) = " " & gdbRD.Item("PlanName").ToString
                            flexBukken.Item(intRow, ItiranCol.PlanNo) = " " & gdbRD.Item("PlanNo").ToString
                        End If
                        gdbRD.Close()
                        If TblCheck_Comment("tblBukken3") Then
                            gcmd.CommandText = "select * from tblBukken3"
                            gdbRD = gcmd.ExecuteReader()
                            If Not gdbRD.HasRows Then
                                flexBukken.Item(intRow, ItiranCol.Comment) = ""
                            Else
                                gdbRD.Read()
                                flexBukken.Item(intRow, ItiranCol.Comment) = " " & gdbRD.Item("ken_Comment").ToString
                            End If
                            gdbRD.Close()
                        Else
                            flexBukken.Item(intRow, ItiranCol.Comment) = ""
                        End If
                        gcmd.CommandText = "select * from tblBukken"
                        gdbRD = gcmd.ExecuteReader()
                        If Not gdbRD.HasRows Then
                        Else
                            gdbRD.Read()
                            ' The grid cell holds " " plus the cached Kenmei, so it is compared
                            ' with " " plus the database Kenmei. On a difference, both the grid
                            ' and tblKenmei are updated. A blank Kenmei is written as a
                            ' single-space literal rather than through a parameter.
                            If RTrim(flexBukken.Item(intRow, ItiranCol.Kenmei)) <> " " & RTrim(gdbRD.Item("Kenmei").ToString) Then
                                flexBukken.Item(intRow, ItiranCol.Kenmei) = " " & RTrim(gdbRD.Item("Kenmei").ToString)
                                If Trim(gdbRD.Item("Kenmei").ToString) = "" Then
                                    SetKenCommand("Update tblKenmei SET Kenmei = ' ' WHERE KanriNo=?", strDir)
                                Else
                                    SetKenCommand("Update tblKenmei SET Kenmei = ? WHERE KanriNo=?", RTrim(gdbRD.Item("Kenmei").ToString), strDir)
                                End If
                                gcmdKen.ExecuteNonQuery()
                                gcmdKen.Parameters.Clear()
                            End If
                            ' EditDate is compared with both sides trimmed, and a difference
                            ' updates both the cell and tblKenmei.
                            If Trim(flexBukken.Item(intRow, ItiranCol.EditDate)) <> Trim(gdbRD.Item("EditDate").ToString) Then
                                flexBukken.Item(intRow, ItiranCol.EditDate) = " " & Trim(gdbRD.Item("EditDate").ToString)
                                SetKenCommand("Update tblKenmei SET EditDate = ? WHERE KanriNo=?", Trim(gdbRD.Item("EditDate").ToString), strDir)
                                gcmdKen.ExecuteNonQuery()
                                gcmdKen.Parameters.Clear()
                            End If
                        End If
                        gdbRD.Close()
                    End If
                    ' No cached row: folders without EFanPlan.mdb are skipped before any open. The
                    ' rest follow the GetBukken path, and intOK is reused there with GetBukken's
                    ' meanings.
                    If intOK = 0 Then
                        If Not My.Computer.FileSystem.FileExists(gIni.strDataFolder & "\" & Trim(strDir) & "\EFanPlan.mdb") Then
                            GoTo end_do
                        End If

                        On Error Resume Next
                        OpenKenDB(strDir, gIni.strDataFolder)
                        If Err.Number <> 0 Then
                            On Error GoTo 0
                            GoTo end_do
                        End If
                        On Error GoTo 0

                        intOK = 0

                        gcmd.CommandText = "select * from tblBukken"
                        gdbRD = gcmd.ExecuteReader()
                        If Not gdbRD.HasRows Then
                            intOK = 1
                        Else
                            gdbRD.Read()
                            If (strKenmei <> "") And InStr(gdbRD.Item("Kenmei").ToString, strKenmei) = 0 Then
                                intOK = 2
                            Else
                                intRow = flexBukken.Rows.Count - 1
                                flexBukken.Rows.Count = flexBukken.Rows.Count + 1
                                flexBukken.Item(intRow, ItiranCol.KanriNo) = " " & strDir
                                flexBukken.Item(intRow, ItiranCol.Kenmei) = " " & RTrim(gdbRD.Item("Kenmei").ToString)
                                flexBukken.Item(intRow, ItiranCol.EditDate) = " " & gdbRD.Item("EditDate").ToString
                            End If

                        End If
                        gdbRD.Close()

                        If intOK = 0 Then
                            gcmd.CommandText = "select * from tblPlan"
                            gdbRD = gcmd.ExecuteReader()
                            If Not gdbRD.HasRows Then
                                flexBukken.Item(intRow, ItiranCol.PlanName) = ""
                                flexBukken.Item(intRow, ItiranCol.PlanNo) = ""
                            Else
                                gdbRD.Read()
                                flexBukken.Item(intRow, ItiranCol.PlanName) = " " & gdbRD.Item("PlanName").ToString
                                flexBukken.Item(intRow, ItiranCol.PlanNo) = " " & gdbRD.Item("PlanNo").ToString
                            End If
                            gdbRD.Close()

                            flexBukken.Item(intRow, ItiranCol.RowNo) = intRow

                            If TblCheck_Comment("tblBukken3") Then
                                gcmd.CommandText = "select * from tblBukken3"
                                gdbRD = gcmd.ExecuteReader()
                                If Not gdbRD.HasRows Then
                                    flexBukken.Item(intRow, ItiranCol.Comment) = ""
                                Else
                                    gdbRD.Read()
                                    flexBukken.Item(intRow, ItiranCol.Comment) = " " & gdbRD.Item("ken_Comment").ToString
                                End If
                                gdbRD.Close()
                            Else
                                flexBukken.Item(intRow, ItiranCol.Comment) = ""
                            End If
                        End If
                    End If
                    ' Any row added for this folder with an empty VerNo gets its version from
                    ' tblVer. OpenKenDB is called again for this, under Resume Next.
                    If intRow > 0 AndAlso Trim(flexBukken.Item(intRow, ItiranCol.VerNo)) = "" Then
                        Dim temptxtVer As String
                        On Error Resume Next
                        OpenKenDB(strDir, gIni.strDataFolder)
                        gcmd.CommandText = "select * from tblVer"
                        gdbRD = gcmd.ExecuteReader()

                        If Not gdbRD.HasRows Then
                        Else
                            gdbRD.Read()
                            temptxtVer = gdbRD.Item("Ver").ToString()
                            flexBukken.Item(intRow, ItiranCol.VerNo) = " " & temptxtVer
                        End If
                        gdbRD.Close()
                        On Error GoTo 0
                    End If

                    ' Per-folder close and folder-time restore, as in the other routines.
                    If gcnDatabase.State = ConnectionState.Open Then
                        gcnDatabase.Close()
                        If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                            On Error Resume Next
                            IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                            On Error GoTo 0
                        End If
                    End If
                End If
            End If
end_do:
            On Error GoTo 0
            strDir = Dir()
        Loop

        flexBukken.Rows.Count = flexBukken.Rows.Count - 1

        ' No match: a message is shown, the cache connection is closed and the function returns
        ' False.
        If flexBukken.Rows.Count = 1 Then
            MsgBox("該当のデータはありません。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
            txtKanriNo.Focus()
            Me.Cursor = Cursors.Default
            If gcnKenmeiDatabase.State = ConnectionState.Open Then
                gcnKenmeiDatabase.Close()
            End If
            Exit Function
        Else
            flexBukken.Row = 1
            flexBukken.Cols(ItiranCol.EditDate).Sort = C1.Win.C1FlexGrid.SortFlags.Descending
            flexBukken.Sort(C1.Win.C1FlexGrid.SortFlags.UseColSort, ItiranCol.EditDate)
            mcintSortFlg3 = 0
            flexBukken.Col = 0
            flexBukken.Row = 1
            flexBukken.Focus()
        End If

        Me.Cursor = Cursors.Default

        GetBukkenNew = True

        ' Closes the folder connection and then the tblKenmei connection, and resets error
        ' handling.
        If gcnDatabase.State = ConnectionState.Open Then
            gcnDatabase.Close()
            If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                On Error Resume Next
                IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                On Error GoTo 0
            End If
        End If
        If gcnKenmeiDatabase.State = ConnectionState.Open Then
            gcnKenmeiDatabase.Close()
        End If
        On Error GoTo 0
    End Function

    ''' <summary>
    ''' Enter in either filter box runs the search through cmdKensaku. The arrow keys move focus
    ''' between the KanriNo box, the Kenmei box and the search button.
    ''' </summary>
    Private Sub txtKanriNo_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtKanriNo.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        Select Case KeyCode
            Case System.Windows.Forms.Keys.Enter
                Me.cmdKensaku.PerformClick()
            Case System.Windows.Forms.Keys.Down
                Me.txtKenName.Focus()
        End Select

    End Sub

    Private Sub txtKenName_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtKenName.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        Select Case KeyCode
            Case System.Windows.Forms.Keys.Enter
                Me.cmdKensaku.PerformClick()

            Case System.Windows.Forms.Keys.Down
                Me.cmdKensaku.Focus()

            Case System.Windows.Forms.Keys.Up
                Me.txtKanriNo.Focus()
        End Select

    End Sub
    ''' <summary>
    ''' Clears both filters and focuses the KanriNo box; the grid keeps its rows until the next
    ''' search.
    ''' </summary>
    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        txtKanriNo.Text = ""
        txtKenName.Text = ""
        txtKanriNo.Focus()
    End Sub
End Class
