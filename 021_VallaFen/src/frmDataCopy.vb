' Exports and imports property data folders as password-protected zip files, showing the stored
' properties in a checkbox grid. When the form is first activated, it fills and sorts the grid and
' restores the saved output password. The start button stages each checked property's database,
' drawings and picture folder in a temp folder, zips them with the password and copies the result
' to a chosen folder as a .VDS3 file. Selecting the input option imports such a file: it unzips
' the file into the data folder, reloads the grid and then switches back to output. The password
' is kept in a text file in the user folder, written by SetPWD and read back by GetPWD.
Option Strict Off
Option Explicit On
Friend Class frmDataCopy
	Inherits System.Windows.Forms.Form
	
	Private mfrmParent As System.Windows.Forms.Form
	
	Private mcintSortFlg1 As Short
	''' <summary>
	''' Each sort flag holds the next direction for one column's header click: 0 sorts ascending
	''' next, 1 sorts descending next.
	''' </summary>
	Private mcintSortFlg2 As Short
	Private mcintSortFlg3 As Short
    Private mcintSortFlg4 As Short
	''' <summary>
	''' Scratch folder under the V3 temp folder, set on first activation. Zips are built here on
	''' export and copied here before opening on import.
	''' </summary>
	Private mstrTempDir As String
	''' <summary>
	''' Indexable copies of the two radio buttons, filled in InitilizeControls so code can check
	''' them by index.
	''' </summary>
	Private optSyori(1) As System.Windows.Forms.RadioButton
	
	Private Sub InitilizeControls()
		
		optSyori(0) = optSyori_0
		optSyori(1) = optSyori_1
		
		With flexBukken
			' One header row plus one blank data row. Activation removes the blank row again if
			' loading finds no data.
			.Rows.Count = 2
			.Cols.Count = 8
			.Rows.Fixed = 1
			.Cols.Fixed = 0
			
			.SetData(0, 0, "")
			.SetData(0, 1, "選択")
			.SetData(0, 2, "管理No")
			.SetData(0, 3, "件名")
            .SetData(0, 4, "修正日")
			.SetData(0, 5, "プラン名")
			
			' Column widths are multiples of lblDummy's width, so they scale with that label's
			' font.
			.Cols(1).WidthDisplay = lblDummy.Width * 2
			.Cols(2).WidthDisplay = lblDummy.Width * 8
			.Cols(3).WidthDisplay = lblDummy.Width * 10
            .Cols(4).WidthDisplay = lblDummy.Width * 7
            .Cols(5).WidthDisplay = lblDummy.Width * 18
			' Columns 0, 6 and 7 are hidden by giving them zero width.
			.Cols(0).WidthDisplay = 0
			.Cols(6).WidthDisplay = 0
			.Cols(7).WidthDisplay = 0
			
			.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
			.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
			
            ' A Boolean column is drawn by C1FlexGrid as a checkbox. Column 1 is the selection
            ' mark read by the export and toggled by the click and key handlers.
            CType(.Cols(1), C1.Win.C1FlexGrid.Column).DataType = GetType(Boolean)
            CType(.Cols(2), C1.Win.C1FlexGrid.Column).DataType = GetType(String)
            CType(.Cols(3), C1.Win.C1FlexGrid.Column).DataType = GetType(String)
            CType(.Cols(4), C1.Win.C1FlexGrid.Column).DataType = GetType(String)
            CType(.Cols(5), C1.Win.C1FlexGrid.Column).DataType = GetType(String)
			
		End With
		
	End Sub
	
	''' <summary>
	''' cmdChk_0 checks every data row and cmdChk_1 clears every one. The current row is saved and
	''' restored so the highlight does not move.
	''' </summary>
	Private Sub cmdChk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChk_0.Click, cmdChk_1.Click
		Dim intFlg As Short
		Dim intI As Short
		Dim intSaveRow As Short
		
		Select Case eventSender.name
			Case "cmdChk_0"
				intFlg = 0
			Case "cmdChk_1"
				intFlg = 1
		End Select
		
		intSaveRow = flexBukken.Row
		
		flexBukken.Col = 1
		For intI = 1 To flexBukken.Rows.Count - 1
			flexBukken.Row = intI
			If intFlg = 0 Then
				flexBukken.SetData(intI, 1, True)
			Else
				flexBukken.SetData(intI, 1, False)
			End If
		Next 
		
		flexBukken.Row = intSaveRow
		flexBukken.Focus()
	End Sub
	
	''' <summary>
	''' The password is saved only when it is non-blank, so an empty box leaves the stored file as
	''' it was.
	''' </summary>
	Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
		gIni.WriteSettings()
		
		If Trim(txtPWD.Text) <> "" Then
			SetPWD()
		End If
		
		Me.Close()
		
	End Sub
	
	Private Sub cmdStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStart.Click
		Dim strKanriNo As String
		
		Dim strFile As String
		
		Dim strSrcDir As String
		Dim strZipPath As String
		Dim intCnt As Short
		Dim intSaveRow As Short
		Dim intFlg As Short
		
		Dim strZipOutPath As String
		
		Dim intI As Short
		Dim intJ As Short
		
		Dim strCopyFilePath As String
		
		' Finds whether any row is checked. intFlg becomes 1 at the first checked row, and the
		' scan stops there.
		intSaveRow = flexBukken.Row
		
		flexBukken.Col = 1
		For intI = 1 To flexBukken.Rows.Count - 1
			flexBukken.Row = intI
			If flexBukken.Item(intI, 1) = True Then
				intFlg = 1
				Exit For
			End If
		Next 
		flexBukken.Row = intSaveRow
		
		If intFlg = 0 Then
			mstrMsg = "出力する物件が１件も選択されていません。"
			MsgBox(mstrMsg, MsgBoxStyle.Exclamation, Me.Text)
			flexBukken.Focus()
			Exit Sub
		End If
		
		If Trim(txtPWD.Text) = "" Then
			mstrMsg = "出力パスワードが設定されていません。"
			MsgBox(mstrMsg, MsgBoxStyle.Exclamation, Me.Text)
			txtPWD.Focus()
			Exit Sub
		End If
		
		FolderBrowserDialog1.Description = "「物件データ出力先ドライブ」を指定して下さい。"
		
		' With no remembered folder, the dialog starts at the first three bytes of the program
		' path, which is normally the drive root.
		If gIni.strDataCopyFolder = "" Then
            FolderBrowserDialog1.SelectedPath = AnsiLeftB(My.Application.Info.DirectoryPath, 3)
		Else
			FolderBrowserDialog1.SelectedPath = gIni.strDataCopyFolder
		End If
		
		If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			gIni.strDataCopyFolder = FolderBrowserDialog1.SelectedPath
			txtFileName.Text = FolderBrowserDialog1.SelectedPath
		Else
			txtFileName.Text = ""
		End If
		
		' A cancelled dialog blanks the file-name box, which ends the export here.
		If Trim(txtFileName.Text) <> "" Then
			gIni.strDataCopyFolder = Trim(txtFileName.Text)
		Else
			mstrMsg = "出力先指定がされませんでした。" & vbNewLine & "物件データ出力処理を中止します。"
			MsgBox(mstrMsg, MsgBoxStyle.Exclamation, Me.Text)
			flexBukken.Focus()
			Exit Sub
		End If
		
		flexBukken.Col = 1
		For intI = 1 To flexBukken.Rows.Count - 1
			flexBukken.Row = intI
			If flexBukken.Item(intI, 1) = True Then
				' Column 2 holds the management number. It names the source folder, the staging
				' folder and the output file; for example, 123 gives source data\123 and output
				' 123.VDS3.
				strKanriNo = Trim(flexBukken.Item(intI, 2))
				
				strFile = strKanriNo & ".VDT3"
				
				strZipOutPath = strKanriNo & ".VDS3"
				
				strSrcDir = gIni.strDataFolder & "\" & strKanriNo
				
				strZipPath = gIni.strTmpFolderV3 & "\" & strKanriNo
				
				intJ = 0
				
				' The database, up to four drawing images (numbered 1 to 4) and the Pic folder are
				' copied into the staging folder. Only the staged copies are changed and zipped.
				My.Computer.FileSystem.CreateDirectory(strZipPath)
				My.Computer.FileSystem.CopyFile(strSrcDir & "\EFanPlan.mdb", strZipPath & "\EFanPlan.mdb", True)
				
				For intJ = 1 To 4
					If My.Computer.FileSystem.FileExists(strSrcDir & "\図面" & CStr(intJ) & ".jpg") Then
						My.Computer.FileSystem.CopyFile(strSrcDir & "\図面" & CStr(intJ) & ".jpg", strZipPath & "\図面" & CStr(intJ) & ".jpg", True)
					End If
				Next 
				
				If My.Computer.FileSystem.DirectoryExists(strSrcDir & "\Pic") Then
					Call My.Computer.FileSystem.CopyDirectory(strSrcDir & "\Pic", strZipPath & "\Pic")
				End If
				
				' Only in eco mode 1 with customer setting 0 is the staged data changed before
				' zipping: the Person field is blanked and the plan group may be reset.
				If gIni.intEcoMode = 1 And gIni.intCustomer = 0 Then
					' The temp base folder is passed here, which is the folder under which the
					' staging folder was created.
					Call OpenKenDB(strKanriNo, gIni.strTmpFolderV3)
					
					gcmd.CommandText = "UPDATE tblBukken set Person=''"
					Call gcmd.ExecuteNonQuery()
					
					
					Dim iPlanGroupNo, iPlanNo As Short
					iPlanGroupNo = 0
					iPlanNo = 0
					gcmd.CommandText = "select * from tblPlan"
					gdbRD = gcmd.ExecuteReader
					Do While gdbRD.Read
						' Only the first tblPlan row is read, because of the Exit Do. With no
						' rows, both numbers stay 0 and the group step is skipped.
						iPlanGroupNo = Trim(gdbRD("PlanGroupNo").ToString)
						iPlanNo = Trim(gdbRD("PlanNo").ToString)
						Exit Do
					Loop 
					gdbRD.Close()
					
					Dim iFlgOpen As Short
					
					iFlgOpen = 0
					If iPlanGroupNo > 1 Then
						' The auto SP database is opened only if it was closed. iFlgOpen records
						' this so that only a connection opened here is closed afterwards.
						If gcnMstHinAutoSPDatabase.State = ConnectionState.Closed Then
							Call OpenAutoSPDB()
							iFlgOpen = 1
						End If
						
						Dim iMode As Short
						iMode = 0
						gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
						gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & iPlanGroupNo & " ORDER BY RecNo"
						gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
						Do While gdbRDMstHinAuto.Read
							' Only the mode of the lowest RecNo row for the group is used. If no
							' row matches, the mode stays 0 and the plan is left unchanged.
							iMode = Trim(gdbRDMstHinAuto("Mode").ToString)
							Exit Do
						Loop 
						
						gdbRDMstHinAuto.Close()
						
						' Mode 1 moves the plan to group 1, then DataChg_AddBuzai is run for the
						' first plan number.
						If iMode = 1 Then
							gcmd.CommandText = "UPDATE tblPlan set PlanGroupNo=1"
							Call gcmd.ExecuteNonQuery()
							
							If iMode = 1 Then
								gcmd.CommandText = "UPDATE tblPlan set PlanGroupNo=1"
								Call gcmd.ExecuteNonQuery()
								
								Call DataChg_AddBuzai(iPlanNo)
							End If
						End If
						
						If iFlgOpen = 1 Then
							If gcnMstHinAutoSPDatabase.State = ConnectionState.Open Then
								gcnMstHinAutoSPDatabase.Close()
							End If
						End If
					End If
					gcnDatabase.Close()
					' After the staged database is closed, if it was the tracked target data
					' source, that folder's last-write time is set back to the stored value.
					' Failures here are ignored.
					If gstrTargetKenDataSource = gcnDatabase.DataSource Then
						On Error Resume Next 
						System.IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
						On Error GoTo 0
					End If
				End If
				
				' The zip is first built in the scratch folder under the .ZIP name and only then
				' copied out under the .VDS3 name.
				strCopyFilePath = mstrTempDir & "\" & strKanriNo & ".ZIP"
				
				m_Zip.Create(strCopyFilePath)
				
				' The password is set after Create and before AddFolder, so the entries added by
				' AddFolder are written with it.
				m_Zip.Password = txtPWD.Text
				intCnt = 0
				Call AddFolder(strZipPath, 0)
				m_Zip.Close()
				
				' Errors from the copy, delete and cleanup steps are caught instead of raised. A
				' failed copy shows the error and ends the export, so rows after it are not
				' processed.
				On Error Resume Next
				
				My.Computer.FileSystem.CopyFile(strCopyFilePath, gIni.strDataCopyFolder & "\" & strZipOutPath, True)
				If Err.Number <> 0 Then
					mstrMsg = "物件データの出力に失敗しました。" & vbNewLine & Err.Description & vbNewLine & "物件データ出力処理を中止します。"
					On Error GoTo 0
					MsgBox(mstrMsg, MsgBoxStyle.Exclamation, Me.Text)
					flexBukken.Focus()
					Exit Sub
				End If
				My.Computer.FileSystem.DeleteFile(strCopyFilePath)
				My.Computer.FileSystem.DeleteDirectory(strZipPath, FileIO.DeleteDirectoryOption.DeleteAllContents)
				
				On Error GoTo 0
				
			End If
		Next 
		' Reached only when every checked row was exported. All checkmarks are then cleared.
		mstrMsg = "物件データを、エクスポートしました。"
		MsgBox(mstrMsg, MsgBoxStyle.Information, Me.Text)
		
		For intI = 1 To flexBukken.Rows.Count - 1
			flexBukken.Row = intI
			flexBukken.SetData(intI, 1, False)
		Next 
		
		flexBukken.Row = intSaveRow
		
		flexBukken.Focus()
	End Sub
	
	
	Private Sub flexBukken_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexBukken.Click
		' A click on a data row outside the checkbox column moves the cursor to column 1 and
		' toggles that row's mark, so any cell of a row selects it.
		If flexBukken.MouseRow > 0 Then
			If flexBukken.Col <> 1 Then
				flexBukken.Col = 1
				If flexBukken.Item(flexBukken.MouseRow, 1) = True Then
					flexBukken.Item(flexBukken.MouseRow, 1) = False
				Else
					flexBukken.Item(flexBukken.MouseRow, 1) = True
				End If
				Exit Sub
			End If
		End If
		
		' Header clicks sort by the current column, switching direction on each click. Column 1
		' and data-row clicks in column 1 do nothing here.
		Select Case flexBukken.Col
			Case 1 'クリックされた列がチェックボックス列ならば
			Case 2
				If flexBukken.MouseRow = 0 Then
					If mcintSortFlg1 = 0 Then
						flexBukken.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 2)
						mcintSortFlg1 = 1
					Else
						flexBukken.Sort(C1.Win.C1FlexGrid.SortFlags.Descending, 2)
						mcintSortFlg1 = 0
					End If
					' After sorting, the cursor goes back to the first data row.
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
	
	Private Sub flexBukken_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexBukken.DoubleClick
		
		flexBukken.Col = 1
		' Double-clicking toggles the current row's mark, like the Return key.
		If flexBukken.Item(flexBukken.Row, 1) = True Then
			flexBukken.SetData(flexBukken.Row, 1, False)
		Else
			flexBukken.SetData(flexBukken.Row, 1, True)
		End If
		
	End Sub
	
	Private Sub flexBukken_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flexBukken.KeyDown
		
		Dim KeyCode As Short = e.KeyCode
		
		Select Case KeyCode
			Case System.Windows.Forms.Keys.Return 'リターンキー
				
				flexBukken.Col = 1
				If flexBukken.Item(flexBukken.Row, 1) = True Then
					flexBukken.SetData(flexBukken.Row, 1, False)
				Else
					flexBukken.SetData(flexBukken.Row, 1, True)
				End If
				
		End Select
		
	End Sub
	
	Private Sub frmDataCopy_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		Dim strMsg As String

		' The Tag set in Load makes this block run on the first activation only. Clearing the Tag
		' at the end keeps later activations from reloading the grid.
		If Me.Tag = "Prease Initialize" Then
			
			m_Zip = New C1.C1Zip.C1ZipFile()
			' The zip object and the scratch folder are prepared here. Folder-creation errors are
			' ignored, and any later file operations then fail instead.
			mstrTempDir = gIni.strTmpFolderV3 & "\tmp_up2"
			
			On Error Resume Next
			If Not My.Computer.FileSystem.DirectoryExists(gIni.strTmpFolderV3) Then
				Call My.Computer.FileSystem.CreateDirectory(gIni.strTmpFolderV3)
			End If
			
			If Not My.Computer.FileSystem.DirectoryExists(mstrTempDir) Then
				Call My.Computer.FileSystem.CreateDirectory(mstrTempDir)
			End If
			On Error GoTo 0
			
			lblMess.Text = "物件データ読込中！！　しばらくお待ち下さい。"
			
			' DoEvents lets the waiting message paint before the load, which may be slow.
			System.Windows.Forms.Application.DoEvents()
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			
			If GetBukken(flexBukken) = False Then
				
				Me.Tag = ""
                strMsg = "データは一件も有りません。"
                MsgBox(strMsg, MsgBoxStyle.Exclamation, My.Application.Info.Title)
				
				lblMess.Text = ""
				Me.Cursor = System.Windows.Forms.Cursors.Default
				
				' When nothing loads, a data row whose management number is blank is removed, so
				' only the header remains.
				If flexBukken.Rows.Count > 1 Then
					If Trim(flexBukken.Item(1, 2)) = "" Then
						flexBukken.Rows.Count = 1
					End If
				End If
				
			End If
			
			flexBukken.Col = 4
			' The grid is sorted newest first by column 4. Setting its flag to 0 makes the first
			' header click sort ascending.
			flexBukken.Sort(C1.Win.C1FlexGrid.SortFlags.Descending, 4)
			mcintSortFlg4 = 0
			
			flexBukken.Col = 1
			
			If flexBukken.Rows.Count > 1 Then
				flexBukken.Row = 1
			End If
			
			' Mode 0 reads the password file from the user folder and leaves it in place.
			Me.txtPWD.Text = GetPWD(0)
			
			lblMess.Text = ""
			Me.Cursor = System.Windows.Forms.Cursors.Default
			Me.Tag = ""
			System.Windows.Forms.Application.DoEvents()
			
		End If
	End Sub
	
	Private Sub frmDataCopy_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Call InitilizeControls()

        Me.Tag = "Prease Initialize"

    End Sub
	
	''' <summary>
	''' Fires for the button being checked and for the one being unchecked. Only the checked one
	''' acts, so switching options runs the work once.
	''' </summary>
	Private Sub optSyori_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSyori_0.CheckedChanged, optSyori_1.CheckedChanged
		Dim intFlgSyori As Short
		
		Select Case eventSender.name
			Case "optSyori_0" '出力
				intFlgSyori = 0
			Case "optSyori_1" '入力
				intFlgSyori = 1
		End Select
		
		If eventSender.Checked Then
			Dim strMsg As String
			Dim strCurDir As String
			Dim strInputPass As String
			
			Select Case intFlgSyori
				Case 0
					flexBukken.Enabled = True
					cmdStart.Enabled = True
					Exit Sub
				Case 1
					' Input mode locks the grid and the start button during the import. Every exit
					' path below unlocks them and checks the output option again.
					flexBukken.Enabled = False
					cmdStart.Enabled = False
			End Select
			
			With OpenFileDialog1
				.Title = "ファイル指定"
				.CheckFileExists = True
				.ReadOnlyChecked = False
				.RestoreDirectory = True
				.InitialDirectory = gIni.strDataCopyFolder
				.FileName = ""
                .Filter = "V-upsanⅢﾌｧｲﾙ（*.vds3;*.vdt3)|*.vds3;*.vdt3"
                .FilterIndex = 1
				
				If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
					txtFileName.Text = .FileName
					txtFileName.SelectionStart = Len(txtFileName.Text)
				Else
					txtFileName.Text = ""
				End If
			End With
			
			If Trim(txtFileName.Text) <> "" Then
				Dim strFileName As String
				Dim strKanriNo As String
				Dim strDestFileName As String
				Dim strFolder As String
				Dim strExt As String
				
				strFileName = GetFileName(Trim(txtFileName.Text))
				
				' The management number is the file name up to its first dot, and the extension is
				' the last four bytes in upper case; for example, 123.vds3 gives 123 and VDS3.
				strKanriNo = Strings.Left(strFileName, InStr(strFileName, ".") - 1)
				strExt = UCase(AnsiRightB(strFileName, 4))
				
				m_Pas = ""
				' Only .VDS3 files ask for a password, and an empty answer cancels. For .VDT3
				' files m_Pas stays empty.
				If strExt = "VDS3" Then
					strInputPass = InputBox("ファイルパスワードを入力して下さい。", "パスワード入力", "")
					If strInputPass = "" Then
						optSyori(0).Checked = True
						flexBukken.Enabled = True
						cmdStart.Enabled = True
						Exit Sub
					Else
						m_Pas = strInputPass
					End If
				End If
				
				' Confirmation is asked only when both the folder and its database exist. A folder
				' without the database is overwritten without asking.
				If My.Computer.FileSystem.DirectoryExists(gIni.strDataFolder & "\" & strKanriNo) Then
					If My.Computer.FileSystem.FileExists(gIni.strDataFolder & "\" & strKanriNo & "\EFanplan.mdb") Then
						strMsg = "指定したデータ（管理No）は既にV-upⅢのデータとして登録されています。" & vbNewLine & "　管理No： " & strKanriNo & vbNewLine & "データを上書きしますか？"
						If MsgBox(strMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "物件データ入力") = MsgBoxResult.No Then
							optSyori(0).Checked = True
							flexBukken.Enabled = True
							cmdStart.Enabled = True
							flexBukken.Focus()
							Exit Sub
						End If
					End If
				End If
				
				My.Computer.FileSystem.CreateDirectory(gIni.strDataFolder & "\" & strKanriNo)
				
				strDestFileName = gIni.strDataFolder & "\" & strKanriNo & "\" & strFileName
				strFolder = gIni.strDataFolder & "\" & strKanriNo & "\"
				If (Not strFolder.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString)) Then
					strFolder = strFolder & System.IO.Path.DirectorySeparatorChar
				End If
				
				strCurDir = mstrTempDir & "\" & strKanriNo & ".ZIP"
				
				' The chosen file is copied into the scratch folder as a .ZIP and opened there, so
				' the source file is only read.
				My.Computer.FileSystem.CopyFile(Trim(txtFileName.Text), (strCurDir), True)
				
				Try
					m_Zip.Open(strCurDir)
				Catch
					MessageBox.Show("無効な V-upⅢデータファイルです。" & "別のファイルを選択してください。")
					My.Computer.FileSystem.DeleteFile(strCurDir)
					optSyori(0).Checked = True
					flexBukken.Enabled = True
					cmdStart.Enabled = True
					flexBukken.Focus()
					Exit Sub
				End Try
				
				Call UpdateDisplay()
				
				Dim LvEnumVal As System.Collections.IEnumerator
				' Each ListView1 item's Tag must hold a C1ZipEntry, as filled by UpdateDisplay
				' from the opened zip.
				LvEnumVal = ListView1.Items.GetEnumerator
				Dim itm As ListViewItem
				Dim ze As C1.C1Zip.C1ZipEntry
				Dim ExtractPath As String
				Dim Drc As String
				
				Do While LvEnumVal.MoveNext = True
					itm = LvEnumVal.Current
					ze = itm.Tag
					
					' The stored password is applied to the archive when an entry does not accept
					' the current one.
					If ze.CheckPassword = False Then
						m_Zip.Password = m_Pas
					End If
					' The entry's own subfolder is kept under the property folder; for example,
					' Pic\a.jpg goes to data\123\Pic\a.jpg.
					ExtractPath = strFolder & System.IO.Path.GetFileName(ze.FileName)
					Drc = System.IO.Path.GetDirectoryName(ze.FileName)
					If Drc <> "" Then
						ExtractPath = strFolder & Drc & System.IO.Path.DirectorySeparatorChar & System.IO.Path.GetFileName(ze.FileName)
					End If
					' Any entry whose path resolves outside the property folder, such as one
					' starting with ..\, stops the import before anything more is written.
					If Not IsPathInFolder(ExtractPath, strFolder) Then
						strMsg = "このファイルは使用できません。" & vbNewLine & "Zip ファイルからのエントリの抽出エラーです。"
						MsgBox(strMsg, MsgBoxStyle.Information, "物件データ入力")
						m_Zip.Close()
						My.Computer.FileSystem.DeleteFile(strCurDir)
						optSyori(0).Checked = True
						flexBukken.Enabled = True
						cmdStart.Enabled = True
						flexBukken.Focus()
						Exit Sub
					End If
					If Drc <> "" Then
						If Not My.Computer.FileSystem.DirectoryExists(strFolder & Drc) Then
							Call My.Computer.FileSystem.CreateDirectory(strFolder & Drc)
						End If
					End If
					Try
						m_Zip.Entries.Extract(ze.FileName, ExtractPath)
						
					Catch ex As C1.C1Zip.ZipFileException
						' A wrong password is recognised by searching the inner exception's text
						' for the library's decryption message. Other failures get the general
						' extraction message.
						If ex.InnerException.ToString.IndexOf("パスワードが不正です：データを復号化できません。") > 0 Then
							strMsg = "パスワードが違います。" & vbNewLine & "　　このファイルは使用できません。"
						Else
							strMsg = "このファイルは使用できません。" & vbNewLine & "Zip ファイルからのエントリの抽出エラーです。"
						End If
						MsgBox(strMsg, MsgBoxStyle.Information, "物件データ入力")
						m_Zip.Close()
						My.Computer.FileSystem.DeleteFile(strCurDir)
						optSyori(0).Checked = True
						flexBukken.Enabled = True
						cmdStart.Enabled = True
						flexBukken.Focus()
						Exit Sub
					End Try
				Loop 
				
				m_Zip.Close()
				My.Computer.FileSystem.DeleteFile(strCurDir)
				
				' The folder of the imported file is remembered as the starting folder for the
				' next export and import.
				gIni.strDataCopyFolder = GetFilePath(Trim(txtFileName.Text))
				
				lblMess.Text = "物件データ読込中！！　しばらくお待ち下さい。"
				
				System.Windows.Forms.Application.DoEvents()
				Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
				
				If GetBukken(flexBukken) = False Then
					lblMess.Text = ""
					Me.Cursor = System.Windows.Forms.Cursors.Default
					Me.Tag = ""
					Exit Sub
				End If
				
				flexBukken.Col = 4
				flexBukken.Sort(C1.Win.C1FlexGrid.SortFlags.Descending, 4)
				mcintSortFlg4 = 0
				
				flexBukken.Col = 1
				
				flexBukken.Row = 1
				
				lblMess.Text = ""
				Me.Cursor = System.Windows.Forms.Cursors.Default
				
				MessageBox.Show("物件データ 管理No.　 :　 " & strKanriNo.ToString & vbNewLine & _
                            "は、正常にインポートされました。", _
                            "物件データ入出力", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
			End If
			
			' Checking the output option fires this handler again for option 0, which unlocks the
			' grid.
			optSyori(0).Checked = True
			flexBukken.Enabled = True
			cmdStart.Enabled = True
		End If
		
	End Sub
	
	''' <summary>
	''' Returns True only if strPath, fully resolved, lies inside strBase. The trailing separator
	''' keeps data\12 from matching data\123\x, the comparison ignores case, and any path the
	''' resolver rejects gives False.
	''' </summary>
	Private Function IsPathInFolder(ByVal strPath As String, ByVal strBase As String) As Boolean
		Try
			Dim strFullBase As String = System.IO.Path.GetFullPath(strBase)
			If Not strFullBase.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString) Then
				strFullBase = strFullBase & System.IO.Path.DirectorySeparatorChar
			End If
			Return System.IO.Path.GetFullPath(strPath).StartsWith(strFullBase, StringComparison.OrdinalIgnoreCase)
		Catch
			Return False
		End Try
	End Function
	
	Private Sub txtPWD_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPWD.KeyPress
		Dim KeyAscii As Integer
		Dim strMsg As String
		'エラーの場合、次のステップへ移動
		On Error GoTo LABEL_txtnow_KeyDown
		
		KeyAscii = Asc(eventArgs.KeyChar)
		'KeyAsciiの値に応じた処理
		Select Case KeyAscii
			' Control codes such as Backspace pass through unchanged.
			Case 0 To 31 
				'キーが押されていない場合と、制御キーが押された場合は、pass
				On Error GoTo 0
			' Printable ASCII codes 33 to 126 are allowed. Selecting one character first makes
			' each typed key overwrite the next character. Space, codes above 126 and values
			' outside that range fall to Case Else and are blocked.
			Case 65 To 90, 97 To 122 
				txtPWD.SelectionLength = 1
			Case 33 To 47 
				txtPWD.SelectionLength = 1
			Case 48 To 57 
				txtPWD.SelectionLength = 1
			Case 58 To 64 
				txtPWD.SelectionLength = 1
			Case 91 To 96 
				txtPWD.SelectionLength = 1
			Case 123 To 126 
				txtPWD.SelectionLength = 1
			Case Else
				'上記キー以外はキー入力を無効にする
				KeyAscii = 0
		End Select
		' Code 0 with Handled set stops the key from reaching the text box.
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then eventArgs.Handled = True
		Exit Sub
		
' Errors in this handler only record their description and are not reported.
LABEL_txtnow_KeyDown: 
        strMsg = Err.Description
    End Sub
	
	Private Sub txtPWD_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPWD.Leave
		Dim strMsg As String
		
		' A character count that differs from the byte count is treated as multi-byte input, which
		' is rejected, and focus returns to the box.
		If Len(txtPWD.Text) <> AnsiLenB(txtPWD.Text) Then
			strMsg = "半角英数文字 10桁までの入力にして下さい。" & vbNewLine & "　　漢字が含まれています。"
			MsgBox(strMsg, MsgBoxStyle.Exclamation, "パスワード設定")
			txtPWD.Focus()
		End If
	End Sub
	
    ''' <summary>
    ''' Writes one line per password byte. Each line is the 26-letter base string with its i-th
    ''' letter replaced by password byte i. For example, "ab" writes "aWERTY…M" and then "QbERTY…M".
    ''' </summary>
    Private Sub SetPWD()
        Dim strPath As String
        Dim strpwd As String
        Dim intLen As Short
        Dim i As Short
        Dim intFile As Short
        Dim strbase As String
        Dim strnew As String

        If Trim(txtPWD.Text) = "" Then
            Exit Sub
        End If

        strPath = gIni.strUserFolder & "\" & "vpdt.a"

        If My.Computer.FileSystem.FileExists(strPath) Then
            My.Computer.FileSystem.DeleteFile(strPath)
        End If

        strpwd = Trim(txtPWD.Text)

        intLen = AnsiLenB(strpwd)
        strbase = "QWERTYUIOPASDFGHJKLZXCVBNM"

        intFile = FreeFile()
        ' Output mode creates the file anew, and the old file has already been deleted above.
        FileOpen(intFile, strPath, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)

        For i = 1 To intLen
            If i = 1 Then
                strnew = ""
            Else
                strnew = AnsiLeftB(strbase, i - 1)
            End If

            strnew = strnew & AnsiMidB(strpwd, i, 1)
            strnew = strnew & AnsiRightB(strbase, AnsiLenB(strbase) - i)

            PrintLine(intFile, strnew)

        Next i

        FileClose(intFile)

    End Sub
	
    ''' <summary>
    ''' Mode 0 reads the file in the user folder. Mode 1 reads the one in the data folder and
    ''' deletes it after reading. A missing file gives "".
    ''' </summary>
    Private Function GetPWD(ByRef intMode As Short) As String
        Dim strPath As String
        Dim strxpwdpwd As String
        Dim strxpwd(10) As String
        Dim i As Short
        Dim strChar As String
        Dim intFile As Short

        GetPWD = ""

        If intMode = 0 Then
            strPath = gIni.strUserFolder & "\" & "vpdt.a"
        Else
            strPath = gIni.strDataFolder & "\" & "vpdt.a"
        End If

        If Not My.Computer.FileSystem.FileExists(strPath) Then
            GetPWD = ""
            Exit Function
        End If

        strxpwdpwd = ""

        intFile = FreeFile()
        FileOpen(intFile, strPath, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)

        ' At most ten lines are read, so only the first ten password bytes can come back.
        For i = 0 To 9
            If Not EOF(intFile) Then
                'ファイル終了までを読込み
                strxpwd(i) = LineInput(intFile)
                ' Takes byte i+1 of line i, the position where SetPWD placed password byte i+1.
                strChar = AnsiMidB(Trim(strxpwd(i)), (i + 1), 1)
                strxpwdpwd = strxpwdpwd & strChar
            Else
                Exit For
            End If
        Next i

        FileClose(intFile)

        GetPWD = strxpwdpwd

        If intMode = 1 Then
            My.Computer.FileSystem.DeleteFile(strPath)
        End If

    End Function

End Class
