' Lists records in a grid and exports the checked ones, writing each as one comma-separated line
' of double-quoted fields, with a status cell per row showing whether that row's export succeeded.
' Load marks the form for first-time setup, Activated moves focus to the grid, and the grid's
' first GotFocus loads the rows, clears every check and sorts by the column-4 date. The export
' handler picks the rows and writes them through DataOut into EXPORT2.TMP in the application
' folder, then copies that file over the chosen target. DataOut gathers each record's fields from
' its grid row and from databases it opens for that record, using the shared globals gcmd, gdbRD
' and gcnDatabase.
Imports VB = Microsoft.VisualBasic
Imports System.IO
Friend Class frmReport
	Inherits System.Windows.Forms.Form
	Dim mfrmParent As System.Windows.Forms.Form
	''' <summary>
	''' Per-column sort direction for header clicks. A value of 0 means the next click sorts
	''' ascending and sets the flag to 1; a value of 1 means descending and resets it to 0. Flg1
	''' serves column 2, Flg2 column 3, Flg3 column 5 and Flg4 column 4.
	''' </summary>
	Dim mcintSortFlg1 As Short
	Dim mcintSortFlg2 As Short
	Dim mcintSortFlg3 As Short
	Dim mcintSortFlg4 As Short

	''' <summary>
	''' Sets up one header row and eight columns, none of them fixed. Column 0 holds the text status
	''' (済み or 未処理) set by the export, column 1 holds the check box, and columns 6 and 7 are hidden
	''' at zero width. DataOut reads the plan number from column 6. Column widths are multiples of
	''' lblDummy's width.
	''' </summary>
	Private Sub InitilizeControls()
		' Header row plus one data row to start with; GotFocus later passes the grid to GetBukken.
		flexBukken.Rows.Count = 2
		flexBukken.Cols.Count = 8
		flexBukken.Rows.Fixed = 1
		flexBukken.Cols.Fixed = 0

		flexBukken.SetData(0, 0, "処理")
		flexBukken.SetData(0, 1, "選択")
		flexBukken.SetData(0, 2, "管理No")
		flexBukken.SetData(0, 3, "件名")
		flexBukken.SetData(0, 4, "修正日")
		flexBukken.SetData(0, 5, "プラン名")

		flexBukken.Cols(1).WidthDisplay = lblDummy.Width * 2
		flexBukken.Cols(2).WidthDisplay = lblDummy.Width * 8
		flexBukken.Cols(3).WidthDisplay = lblDummy.Width * 10
		flexBukken.Cols(4).WidthDisplay = lblDummy.Width * 7
		flexBukken.Cols(5).WidthDisplay = lblDummy.Width * 18
		flexBukken.Cols(6).WidthDisplay = 0
		flexBukken.Cols(7).WidthDisplay = 0

		flexBukken.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
		flexBukken.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None

		' A Boolean column shows as a check box; the click and Enter handlers toggle it because
		' BeforeEdit blocks editing.
		flexBukken.Cols(1).DataType = GetType(System.Boolean)
		flexBukken.Cols(2).DataType = GetType(String)
		flexBukken.Cols(3).DataType = GetType(String)
		flexBukken.Cols(4).DataType = GetType(String)
		flexBukken.Cols(5).DataType = GetType(String)
	End Sub

	''' <summary>
	''' Resets every status cell to blank with black text, which makes all checked rows eligible for
	''' the selected-rows export again. It also clears the file name, so the next export asks for a
	''' file and writes headers.
	''' </summary>
	Private Sub cmdCls_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCls.Click
		Dim intRow As Short
		Dim newStyle As C1.Win.C1FlexGrid.CellStyle
		Dim newRange As C1.Win.C1FlexGrid.CellRange
		For intRow = 1 To flexBukken.Rows.Count - 1
			flexBukken.SetData(intRow, 0, "")
			newStyle = flexBukken.Styles.Add("Black")
			newStyle.ForeColor = System.Drawing.Color.Black
			newRange = flexBukken.GetCellRange(intRow, 0, intRow, 0)
			newRange.Style = newStyle
		Next intRow
		txtFileName.Text = ""
	End Sub

	Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Two buttons share this handler: cmdOut_0 exports checked rows whose status is blank, and
	''' cmdOut_1 re-exports rows marked 未処理 by an earlier failed attempt. Output goes to EXPORT2.TMP
	''' first and is copied over the target only when the row loop finishes without a raised error.
	''' </summary>
	Private Sub cmdOut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOut_1.Click, cmdOut_0.Click
		Const STR_NODOUBLE As Short = 0
		Const STR_REMAKE As Short = 1
		Dim flgStr As Short
		Dim flgSel As Short
		Dim flgFirst As Short
		Dim intRow As Short
		Dim intFnOut As Short
		Dim GenlogFileNameout2 As Short
		Dim intErrNumber As Integer

		Dim strFileName As String
		' A value of 1 means the target already has content to keep, so it is copied into the temp
		' file and new lines are appended without headers. Only a file picked through the dialog
		' below sets this to 0. So with a name already in txtFileName, exporting ten rows after
		' five earlier ones leaves two header lines and fifteen data lines.
		Dim intFileSicle As Short = 1
		' The clicked button's Name picks the mode; eventSender is late-bound here.
		Select Case CStr(eventSender.name)

			Case "cmdOut_0"
				flgStr = 0
			Case "cmdOut_1"
				flgStr = 1
		End Select

		If flgStr = 0 Then
			flgSel = 0
			For intRow = 1 To flexBukken.Rows.Count - 1
				flexBukken.Row = intRow
				' A row qualifies when it is checked and its status cell is blank, so rows already
				' marked 済み or 未処理 are skipped until cmdCls clears them.
				If flexBukken.Item(flexBukken.Row, 1) = True And Trim(flexBukken.Item(flexBukken.Row, 0)) = "" Then
					flgSel = 1
					Exit For
				End If
			Next intRow
			If flgSel = 0 Then
				intErrNumber = MsgBox("出力するデータが指定されていません。", MsgBoxStyle.Critical, "物件情報出力")
				Exit Sub
			End If
			If Me.txtFileName.Text = "" Then
				' Repeats until a name is kept. Cancel leaves the handler, and answering No to the
				' overwrite question clears the name and shows the dialog again.
				Do While True
					intFileSicle = 0
					With SaveFileDialog1
						.CheckPathExists = True
						.CheckPathExists = True
						.RestoreDirectory = False
						.RestoreDirectory = False
						.Filter = "物件情報集計ﾃﾞｰﾀﾌｧｲﾙ（*.txt)|*.txt|物件情報集計ﾃﾞｰﾀﾌｧｲﾙ（*.csv)|*.csv"

                        On Error Resume Next
                        .InitialDirectory = My.Application.Info.DirectoryPath
						.FileName = "Bukken"
						On Error GoTo 0
						' Under Resume Next, an error raised while evaluating the If condition
						' continues at the first statement inside the block. The Err.Number test
						' therefore keeps a failed dialog from being taken as OK.
						On Error Resume Next
						If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
							If Err.Number <> 0 Then
								Exit Sub
							End If
							Me.txtFileName.Text = .FileName
						Else
							Exit Sub
						End If
					End With
					If My.Computer.FileSystem.FileExists(Me.txtFileName.Text) Then
						intErrNumber = MsgBox("指定したﾌｧｲﾙは既に存在します。" & Chr(13) & Chr(10) & _
							"ﾌｧｲﾙが上書きされます。よろしいですか？" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & _
							"「いいえ」を押すとﾌｧｲﾙ名を再設定できます。", _
							MsgBoxStyle.YesNo + MsgBoxStyle.Question, "物件情報出力")
						If intErrNumber = MsgBoxResult.No Then
							Me.txtFileName.Text = ""
							GoTo CONTINUE_DO_1
						End If
					End If
					Exit Do
CONTINUE_DO_1:
				Loop
			End If
		Else
			' Re-export mode ignores the check boxes and takes any row whose status is 未処理;
			' txtFileName is used as it stands and intFileSicle stays 1.
			flgSel = 0
            For intRow = 1 To flexBukken.Rows.Count - 1
                flexBukken.Row = intRow
                If flexBukken.Item(flexBukken.Row, 0) = "未処理" Then
                    flgSel = 1
                    Exit For
                End If
            Next intRow
			If flgSel = 0 Then
				intErrNumber = MsgBox("出力するデータが指定されていません。", MsgBoxStyle.Critical, "物件情報出力")
				Exit Sub
			End If
		End If
		' The form stays disabled while rows are written and is re-enabled on each exit path
		' below.
		Me.Enabled = False
		Dim bolFileSicle As Boolean = False
		Dim intErrorName As Integer
		strFileName = Me.txtFileName.Text

		On Error Resume Next
		' Opening the target for input with LockReadWrite holds it locked against other access for
		' the whole export; nothing is read from it.
		intFnOut = FreeFile()
		FileOpen(intFnOut, strFileName, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite)
		intErrorName = Err.Number
		On Error GoTo 0
		' Error 53 is the runtime's File not found: an empty file is created, then reopened so the
		' lock is held the same way.
		If intErrorName = 53 Then 'ファイルが存在しない場合
			FileOpen(intFnOut, strFileName, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite)
			FileClose(intFnOut)
			FileOpen(intFnOut, strFileName, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite)
		ElseIf intErrorName <> 0 Then
			intErrNumber = MsgBox(ErrorToString(intErrorName) & Chr(13) & Chr(10) & "ﾌｧｲﾙのｵｰﾌﾟﾝに失敗しました。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
			Me.Enabled = True
			Exit Sub
		End If

		On Error Resume Next
		' When appending, the target is released and any old temp file removed. The target is then
		' copied to the temp and locked again, and the temp is opened for append so earlier lines
		' stay ahead of the new ones.
		If intFileSicle = 1 Then
			FileClose(intFnOut)
			Kill(My.Application.Info.DirectoryPath & "\EXPORT2.TMP")
			' Any On Error statement clears Err, so a failed Kill of a missing temp file does not
			' count; Err.Number below reflects only errors from the copy and opens that follow.
			On Error GoTo 0
			On Error Resume Next
			FileCopy(strFileName, My.Application.Info.DirectoryPath & "\EXPORT2.TMP")
			intFnOut = FreeFile()
			FileOpen(intFnOut, strFileName, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite)

            GenlogFileNameout2 = FreeFile()

            FileOpen(GenlogFileNameout2, My.Application.Info.DirectoryPath & "\EXPORT2.TMP", OpenMode.Append, OpenAccess.Write, OpenShare.LockReadWrite)
		Else

			' For a new file the temp is opened for output, which drops any leftover content.
			GenlogFileNameout2 = FreeFile()
			FileOpen(GenlogFileNameout2, My.Application.Info.DirectoryPath & "\EXPORT2.TMP", OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite)
		End If
		intErrorName = Err.Number
		On Error GoTo 0
		If intErrorName <> 0 Then
			intErrNumber = MsgBox(ErrorToString(intErrorName) & Chr(13) & Chr(10) & "TMPﾌｧｲﾙのｵｰﾌﾟﾝに失敗しました。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
			FileClose(intFnOut)
			Me.Enabled = True
			Exit Sub
		End If
		' Headers are written only for a file chosen in the dialog. The first line is six commas
		' followed by 依頼元, which places that label over field 6 of the 27 columns named on the
		' second line.
		If intFileSicle = 0 Then
			Dim strization As String
			strization = ",,,"
			strization = strization & "," & ",,依頼元"
			PrintLine(GenlogFileNameout2, strization)
			strization = "管理番号,作成者,作成日,ルート,"
			strization = strization & "業態,見積書の宛先,見積のご依頼先会社,支店(営),"
			strization = strization & "部署,担当,TEL,FAX,"
			strization = strization & "地域,都道府県,市町村,番地,"
			strization = strization & "代理店名,支店(営),工事店名,工務店,"
			strization = strization & "物件名,換気回数,換気方式,見積金額,"
			strization = strization & "納期,住居形態,棟数"
			PrintLine(GenlogFileNameout2, strization)
		End If
		' From here any raised error, including one passed up from DataOut, jumps to ERR_DATAOUT.
		' That path skips copying the temp over the target, so the target keeps its earlier
		' content.
		On Error GoTo ERR_DATAOUT
		Select Case flgStr
			Case STR_NODOUBLE
				flexBukken.Col = 1
				For flgFirst = 1 To flexBukken.Rows.Count - 1
					flexBukken.Row = flgFirst
					If flexBukken.Item(flexBukken.Row, 1) = True And Trim(flexBukken.Item(flexBukken.Row, 0)) = "" Then
						intRow = flexBukken.Row
						' DataOut writes one line to the temp file. True marks the row 済み in
						' black; False marks it 未処理 in red so the re-export button can retry it.
						If DataOut(intRow, GenlogFileNameout2) = True Then
							flexBukken.SetData(flexBukken.Row, 0, "済み")
							Dim newStyle As C1.Win.C1FlexGrid.CellStyle = flexBukken.Styles.Add("Black")
							newStyle.ForeColor = System.Drawing.Color.Black
							Dim newRange As C1.Win.C1FlexGrid.CellRange = flexBukken.GetCellRange(flgFirst, 0, flgFirst, 0)
							newRange.Style = newStyle
						Else
							flexBukken.SetData(flexBukken.Row, 0, "未処理")
							Dim newStyle As C1.Win.C1FlexGrid.CellStyle = flexBukken.Styles.Add("Red")
							newStyle.ForeColor = System.Drawing.Color.Red
							Dim newRange As C1.Win.C1FlexGrid.CellRange = flexBukken.GetCellRange(flgFirst, 0, flgFirst, 0)
							newRange.Style = newStyle
						End If
					End If
				Next flgFirst

			Case STR_REMAKE
				For flgFirst = 1 To flexBukken.Rows.Count - 1
					flexBukken.Row = flgFirst
					' Rows are picked by status alone here, whether or not they are checked.
					If flexBukken.Item(flexBukken.Row, 0) = "未処理" Then
						intRow = flexBukken.Row
						If DataOut(intRow, GenlogFileNameout2) = True Then
							flexBukken.SetData(flexBukken.Row, 0, "済み")
							Dim newStyle As C1.Win.C1FlexGrid.CellStyle = flexBukken.Styles.Add("Black")
							newStyle.ForeColor = System.Drawing.Color.Black
							Dim newRange As C1.Win.C1FlexGrid.CellRange = flexBukken.GetCellRange(flgFirst, 0, flgFirst, 0)
							newRange.Style = newStyle
						Else
							flexBukken.SetData(flexBukken.Row, 0, "未処理")
							Dim newStyle As C1.Win.C1FlexGrid.CellStyle = flexBukken.Styles.Add("Red")
							newStyle.ForeColor = System.Drawing.Color.Red
							Dim newRange As C1.Win.C1FlexGrid.CellRange = flexBukken.GetCellRange(flgFirst, 0, flgFirst, 0)
							newRange.Style = newStyle
						End If
					End If
				Next flgFirst
		End Select
		On Error GoTo 0
		Me.Enabled = True
		' The target is closed before the copy because its LockReadWrite handle would block
		' overwriting it. The temp file then replaces the target's whole content and is deleted.
		FileClose(intFnOut)
		FileClose(GenlogFileNameout2)
		FileCopy(My.Application.Info.DirectoryPath & "\EXPORT2.TMP", strFileName)
		Kill(My.Application.Info.DirectoryPath & "\EXPORT2.TMP")
		Me.lblMess.Text = ""

		intErrNumber = MsgBox("データ出力完了！！", MsgBoxStyle.Information, "物件情報出力")
		Exit Sub
' Resets the cursor because DataOut sets the wait cursor and an error raised inside it leaves it
' set.
ERR_DATAOUT:
		Me.Enabled = True
		FileClose(intFnOut)
		FileClose(GenlogFileNameout2)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		intErrNumber = MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Application.Info.Title)
	End Sub

	''' <summary>
	''' cmdSelect_0 checks every data row and cmdSelect_1 unchecks them all; GotFocus also calls
	''' this with cmdSelect_1 after loading.
	''' </summary>
	Private Sub cmdSelect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelect_1.Click, cmdSelect_0.Click
		Const STR_ALLSELECT As Short = 0
		Const STR_REFUSE As Short = 1
		Dim flgAll As Short
		Dim intRow As Short
		Select Case CStr(eventSender.name)
			Case "cmdSelect_0"
				flgAll = STR_ALLSELECT
			Case "cmdSelect_1"
				flgAll = STR_REFUSE
		End Select
		flexBukken.Col = 1
		For intRow = 1 To flexBukken.Rows.Count - 1
			If flgAll = STR_ALLSELECT Then
				flexBukken.SetData(intRow, 1, True)
			Else
				flexBukken.SetData(intRow, 1, False)
			End If
		Next intRow
	End Sub

	''' <summary>
	''' Cancelling every edit keeps the cells read-only; the check box changes only through the
	''' Click and Enter handlers.
	''' </summary>
	Private Sub flexBukken_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexBukken.BeforeEdit
        e.Cancel = True
    End Sub

	''' <summary>
	''' Clicking a data row in column 1 flips its check. Clicking the header of column 2, 3, 4 or 5
	''' sorts by that column, alternating direction through that column's own flag, and then moves
	''' the current row to the first data row.
	''' </summary>
	Private Sub flexBukken_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexBukken.Click
		Select Case flexBukken.Col
			Case 1
				If flexBukken.MouseRow > 0 Then
					If flexBukken.Item(flexBukken.MouseRow, 1) = True Then
						flexBukken.Item(flexBukken.MouseRow, 1) = False
					Else
						flexBukken.Item(flexBukken.MouseRow, 1) = True
					End If
                End If

            Case 2
                If flexBukken.MouseRow = 0 Then
                    If mcintSortFlg1 = 0 Then
                        flexBukken.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 2)
                        mcintSortFlg1 = 1
                    Else
                        flexBukken.Sort(C1.Win.C1FlexGrid.SortFlags.Descending, 2)
                        mcintSortFlg1 = 0
                    End If
                    flexBukken.Row = 1
                End If


            Case 3
                If flexBukken.MouseRow = 0 Then
                    If mcintSortFlg2 = 0 Then
                        flexBukken.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 3)
                        mcintSortFlg2 = 1
                    Else
                        flexBukken.Sort(C1.Win.C1FlexGrid.SortFlags.Descending, 3)
                        mcintSortFlg2 = 0
                    End If
                    flexBukken.Row = 1
                End If


            Case 5
                If flexBukken.MouseRow = 0 Then
                    If mcintSortFlg3 = 0 Then
                        flexBukken.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 5)
                        mcintSortFlg3 = 1
                    Else
                        flexBukken.Sort(C1.Win.C1FlexGrid.SortFlags.Descending, 5)
                        mcintSortFlg3 = 0
                    End If
                    flexBukken.Row = 1
                End If


            Case 4
                If flexBukken.MouseRow = 0 Then
                    If mcintSortFlg4 = 0 Then
                        flexBukken.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 4)
                        mcintSortFlg4 = 1
                    Else
                        flexBukken.Sort(C1.Win.C1FlexGrid.SortFlags.Descending, 4)
                        mcintSortFlg4 = 0
                    End If
                    flexBukken.Row = 1
                End If

        End Select
    End Sub

	''' <summary>
	''' Runs the one-time load on the first focus after Load set the Tag marker; clearing the Tag
	''' afterwards stops later focus changes from reloading.
	''' </summary>
	Private Sub flexBukken_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexBukken.GotFocus
		If Me.Tag = "Prease Initialize" Then
			Me.lblMess.Text = "物件データ読込中！！　しばらくお待ち下さい。"
			' Lets the label repaint before the load starts.
			System.Windows.Forms.Application.DoEvents()
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			' A False result from GetBukken is treated as having no records: the form reports it
			' and closes.
			If Not GetBukken(flexBukken) Then
				Me.Tag = ""
				Call MsgBox("データは一件も有りません。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
				Me.lblMess.Text = ""
				Me.Cursor = System.Windows.Forms.Cursors.Default
				Me.Close()
				Exit Sub
			End If
			Call cmdSelect_Click(Me.cmdSelect_1, New System.EventArgs())
			flexBukken.Col = 4
			' Sorts newest first by column 4 and sets that column's flag to 0, so the next header
			' click there sorts ascending.
			flexBukken.Sort(C1.Win.C1FlexGrid.SortFlags.Descending, 4)
			mcintSortFlg4 = 0
			flexBukken.Col = 1
			flexBukken.Row = 1
			Me.lblMess.Text = ""
			Me.Cursor = System.Windows.Forms.Cursors.Default
			Me.Tag = ""
		End If
	End Sub

	''' <summary>
	''' Enter flips the check on the current row, the keyboard counterpart of clicking column 1.
	''' </summary>
	Private Sub flexBukken_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flexBukken.KeyDown
		Dim KeyCode As System.Windows.Forms.Keys = e.KeyCode
		Select Case KeyCode
			Case System.Windows.Forms.Keys.Enter
				flexBukken.Col = 1
                If flexBukken.Item(flexBukken.Row, 1) = True Then
                    flexBukken.SetData(flexBukken.Row, 1, False)
                Else
                    flexBukken.SetData(flexBukken.Row, 1, True)
                End If
		End Select
    End Sub

	''' <summary>
	''' Moving focus to the grid raises its GotFocus, which performs the first load while the Tag
	''' marker is still set.
	''' </summary>
	Private Sub frmReport_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		If Me.Tag = "Prease Initialize" Then
			System.Windows.Forms.Application.DoEvents()
			flexBukken.Focus()
		End If
	End Sub

    ''' <summary>
    ''' Tag acts as a one-shot flag that Activated and GotFocus check, so the data load waits until
    ''' the form is shown.
    ''' </summary>
    Private Sub frmReport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call InitilizeControls()
        Me.Tag = "Prease Initialize"

    End Sub

    ''' <summary>
    ''' Builds one output line for grid row intRow and writes it to file number intFnOut. Fields 0,
    ''' 2, 20 and 22 come from grid columns 2, 4, 3 and 5. The rest come from Get_Kakaku and from
    ''' the record's own database, read in three passes where later passes overwrite earlier values.
    ''' Returns True after writing and False when a query result cannot be read.
    ''' </summary>
    Public Function DataOut(ByRef intRow As Short, ByRef intFnOut As Short) As Boolean
        Dim intRecCnt As Integer
        Dim strWork As String
        ' Only indices 0 to 26 are written, matching the 27 header columns; entries never set go
        ' out as empty quoted strings.
        Dim strKobetuData(30) As String
        Dim strDQ As String
        Dim intIdx As Short

        strDQ = Chr(34)
        DataOut = False
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        strKobetuData(0) = Trim(flexBukken.Item(intRow, 2))
        strKobetuData(2) = Trim(flexBukken.Item(intRow, 4))
        strKobetuData(20) = RTrim(flexBukken.Item(intRow, 3))
        strKobetuData(22) = Trim(flexBukken.Item(intRow, 5))

        basFanPlanning.L_W.PlanNo = basCommon.CIntSafty(flexBukken.Item(intRow, 6))

        ' From here, errors while opening the databases and reading are skipped, but a query that
        ' fails ends the row unwritten. Note that the On
        ' Error GoTo 0 inside the loops below turns that off again.
        On Error Resume Next

        Call basCommon.OpenMstDB()

        ' The record's database is chosen by its management number in field 0.
        Call basCommon.OpenKenDB(strKobetuData(0), gIni.strDataFolder)

        '入力書類で未履歴の項目を読み込み
        gcmd.CommandText = "SELECT * FROM tblBukken"
        gdbRD = gcmd.ExecuteReader
        ' A query that throws under Resume Next leaves gdbRD as it was, either Nothing or a reader
        ' already closed, so this test sends that failure to DATAOUT_FAIL.
        If gdbRD Is Nothing OrElse gdbRD.IsClosed Then GoTo DATAOUT_FAIL
        If gdbRD.HasRows Then
            ' If several rows come back, the last row's values are kept.
            While gdbRD.Read()
                strKobetuData(1) = gdbRD("Person").ToString                                                               '作成者
                ' Year, month and day are padded to 4, 2 and 2 digits, joined with slashes and
                ' stored in field 24.
                strKobetuData(24) = VB.Format(gdbRD("Nyy"), "0000") & "/" & _
                                    VB.Format(gdbRD("Nmm"), "00") & "/" & _
                                    VB.Format(gdbRD("Ndd"), "00")                                                         '作成日
                ' Codes 0 to 5 map to regions Ⅰ to Ⅵ; any other code leaves field 12 as it was,
                ' and the ventilation codes below work the same way for field 21.
                Select Case gdbRD("LocationCode")                                                                   '地域コード
                    Case 0
                        strKobetuData(12) = "Ⅰ地域"
                    Case 1
                        strKobetuData(12) = "Ⅱ地域"
                    Case 2
                        strKobetuData(12) = "Ⅲ地域"
                    Case 3
                        strKobetuData(12) = "Ⅳ地域"
                    Case 4
                        strKobetuData(12) = "Ⅴ地域"
                    Case 5
                        strKobetuData(12) = "Ⅵ地域"
                End Select
                Select Case gdbRD("VentilationCountCode")                                                           '換気回数コード
                    Case 0
                        strKobetuData(21) = "0.3"
                    Case 1
                        strKobetuData(21) = "0.5"
                    Case 2
                        strKobetuData(21) = "0.7"
                End Select
            End While
        End If
        gdbRD.Close()
        '購入希望者情報集計兼用紙のデータを読み込み
        gcmd.CommandText = "SELECT * FROM tblNots01"
        gdbRD = gcmd.ExecuteReader
        If gdbRD Is Nothing OrElse gdbRD.IsClosed Then GoTo DATAOUT_FAIL
        If gdbRD.HasRows Then
            While gdbRD.Read()
                strKobetuData(5) = gdbRD("2").ToString                                                                  '施主名
                strKobetuData(8) = gdbRD("3").ToString                                                                  '担当者
                strKobetuData(9) = gdbRD("4").ToString                                                                  '電話番号
                strKobetuData(10) = gdbRD("5").ToString                                                                 'FAXNo
                strKobetuData(11) = gdbRD("6").ToString                                                                 'ﾒｰﾙｱﾄﾞﾚｽ
                '建設地の都道府県、市町村、番地を補正
                strWork = gdbRD("8").ToString
                intIdx = InStr(strWork, "県")
                If intIdx = 0 Then
                    intIdx = InStr(strWork, "都")
                    If Microsoft.VisualBasic.Left(strWork, 3) = "京都府" Then
                        intIdx = 3
                    End If
                End If
                If intIdx = 0 Then
                    intIdx = InStr(strWork, "府")
                End If
                If intIdx = 0 Then
                    intIdx = InStr(strWork, "道")
                End If
                If intIdx > 0 Then
                    strKobetuData(13) = Microsoft.VisualBasic.Left(strWork, intIdx) '都道府県
                    strWork = Microsoft.VisualBasic.Mid(strWork, intIdx + 1, Microsoft.VisualBasic.Len(strWork))
                End If
                ' With no prefecture marker the whole text is searched for the city; if no city
                ' marker is found either, all of it lands in field 15.
                intIdx = InStr(strWork, "市")
                If intIdx = 0 Then
                    intIdx = InStr(strWork, "町")
                End If
                If intIdx = 0 Then
                    intIdx = InStr(strWork, "村")
                End If
                If intIdx = 0 Then
                    intIdx = InStr(strWork, "区")
                End If
                If intIdx > 0 Then
                    strKobetuData(14) = Microsoft.VisualBasic.Left(strWork, intIdx) '市町村
                    strWork = Microsoft.VisualBasic.Mid(strWork, intIdx + 1, Microsoft.VisualBasic.Len(strWork))
                End If
                strKobetuData(15) = strWork                                                                             '番地
                strKobetuData(16) = gdbRD("28").ToString                                                                '事業者名1
                strKobetuData(17) = gdbRD("18").ToString                                                                '事業者名2
                strKobetuData(18) = gdbRD("26").ToString                                                                '工事店名
                strKobetuData(19) = gdbRD("27").ToString                                                                '工務店名
            End While
        End If
        gdbRD.Close()
        '集計兼用紙の登録データーをチェック、あればデータで更新
        gcmd.CommandText = "SELECT * FROM tblBukken"
        gdbRD = gcmd.ExecuteReader
        If gdbRD Is Nothing OrElse gdbRD.IsClosed Then GoTo DATAOUT_FAIL
        If gdbRD.HasRows Then
            While gdbRD.Read()
                If Trim(gdbRD("Sesyu").ToString) <> "" Then
                    strKobetuData(5) = Trim(gdbRD("Sesyu").ToString)
                End If

                On Error Resume Next

                If Trim(gdbRD("MituClient").ToString) <> "" Then
                    strKobetuData(6) = Trim(gdbRD("MituClient").ToString)
                End If

                On Error GoTo 0


                On Error Resume Next

                If Trim(gdbRD("Tantou").ToString) <> "" Then
                    strKobetuData(9) = Trim(gdbRD("Tantou").ToString)                                               '担当者
                End If
                If Trim(gdbRD("Tel").ToString) <> "" Then
                    strKobetuData(10) = Trim(gdbRD("Tel").ToString)                                                 'TEL
                End If
                If Trim(gdbRD("Fax").ToString) <> "" Then
                    strKobetuData(11) = Trim(gdbRD("Fax").ToString)                                                 'FAX
                End If

                If Trim(gdbRD("Area").ToString) <> "" Then
                    strKobetuData(13) = Trim(gdbRD("Area").ToString)                                                '地域
                End If
                If Trim(gdbRD("Address").ToString) <> "" Then
                    strWork = gdbRD("Address").ToString
                Else
                    strWork = ""
                End If
                '都道府県、市町村、番地のセット
                intIdx = InStr(strWork, "県")
                If intIdx = 0 Then
                    intIdx = InStr(strWork, "都")
                End If
                If intIdx = 0 Then
                    intIdx = InStr(strWork, "府")
                End If
                If intIdx = 0 Then
                    intIdx = InStr(strWork, "道")
                End If
                If intIdx > 0 Then
                    strWork = Microsoft.VisualBasic.Mid(strWork, intIdx + 1, Microsoft.VisualBasic.Len(strWork))
                End If
                intIdx = InStr(strWork, "市")
                If intIdx = 0 Then
                    intIdx = InStr(strWork, "町")
                End If
                If intIdx = 0 Then
                    intIdx = InStr(strWork, "村")
                End If
                If intIdx = 0 Then
                    intIdx = InStr(strWork, "区")
                End If
                If intIdx > 0 Then
                    strKobetuData(14) = Microsoft.VisualBasic.Left(strWork, intIdx)                                     '市町村
                    strWork = Microsoft.VisualBasic.Mid(strWork, intIdx + 1, Microsoft.VisualBasic.Len(strWork))
                End If
                strKobetuData(15) = Trim(strWork)                                                                       '番地
                ' Field 16 becomes a single space whenever this pass reads a row.
                strKobetuData(16) = " "

                If Trim(gdbRD("Siten").ToString) <> "" Then
                    strKobetuData(17) = Trim(gdbRD("Siten").ToString)                                                   '事業者名1
                End If
                If Trim(gdbRD("Eigyou").ToString) <> "" Then
                    strKobetuData(18) = Trim(gdbRD("Eigyou").ToString)                                                  '事業者名2
                End If
                If Trim(gdbRD("Busyo").ToString) <> "" Then
                    strKobetuData(19) = Trim(gdbRD("Busyo").ToString)                                                   '工事店名
                End If

                On Error GoTo 0

            End While
        End If
        gdbRD.Close()

        strKobetuData(4) = ""       '修正日(将来、件名情報修正時に再計算値をセットする場合があるため、使用してます。)
        strKobetuData(3) = ""       '見積依頼ルート
        strKobetuData(7) = ""       '見積書宛先


        intRecCnt = Get_Kakaku()    '価格のセット

        ' Str puts a leading space before a non-negative number, which Trim removes: 12345 gives
        ' "12345".
        strKobetuData(23) = Trim(Str(intRecCnt))

        strKobetuData(25) = ""      '返信予定日(将来的に返信一覧を読み取り、最終返信日をセットする必要があるため、使用してます。)
        strKobetuData(26) = ""      '納期(


        On Error GoTo 0

        strWork = ""
        intIdx = 0

        ' Each of fields 0 to 26 is wrapped in double quotes and joined with commas, with none
        ' after the last; three fields a, empty and b would read "a","","b".
        Do
            strWork = strWork & strDQ & strKobetuData(intIdx) & strDQ
            If intIdx <> 26 Then
                strWork = strWork & ","
            End If
            intIdx = intIdx + 1
        Loop Until intIdx > 26

        PrintLine(intFnOut, strWork)

        lblMess.Text = "管理番号：" & strKobetuData(0) & "  件名：" & strKobetuData(20) & "  物件情報出力中"
        System.Windows.Forms.Application.DoEvents()

        ' Scrolls so the exported row sits about 26 rows below the top: row 40 gives TopRow 14,
        ' and any row up to 27 gives TopRow 1. The caller set flexBukken.Row to this same row.
        flexBukken.RowSel = intRow
        If flexBukken.Row - 26 > 1 Then
            flexBukken.TopRow = flexBukken.Row - 26
        Else
            flexBukken.TopRow = 1
        End If

        '出力後マスタを閉じる
        If gcnDatabase.State = ConnectionState.Open Then
            gcnDatabase.Close()
            If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                On Error Resume Next
                System.IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                On Error GoTo 0
            End If
        End If


        Me.Cursor = System.Windows.Forms.Cursors.Default

        DataOut = True
        Exit Function
' Reached only from the reader checks. It cleans up the same way as the success path but returns
' False, which the caller shows as 未処理 in red.
DATAOUT_FAIL:
        If gcnDatabase.State = ConnectionState.Open Then
            gcnDatabase.Close()
            If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                System.IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
            End If
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Function

	Function Open_Check2() As Boolean
        Exit Function

    End Function

End Class
