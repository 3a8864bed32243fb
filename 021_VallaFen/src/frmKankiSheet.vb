''' <summary>
''' Lets the user pick one of three note patterns and enter up to three company names, and keeps
''' them in MstKanki_E.DAT in the user folder. Load stores an initialisation marker in Tag and
''' builds the control arrays. The first Activated after that reads the file once, then clears the
''' marker. Register checks the names, rewrites the whole file and puts its own button name in Tag
''' before closing, so a caller can tell a save from a plain exit. Each record is a two-digit group,
''' a two-digit item, then the text.
''' </summary>
Friend Class frmKankiSheet
    Inherits System.Windows.Forms.Form
    Dim mintPlanNo As Short
    Dim mstrType As String
    Dim mfrmParent As System.Windows.Forms.Form
    ''' <summary>
    ''' One-based pattern number: the combo index plus one, written to and read from the 0000 header
    ''' record.
    ''' </summary>
    Public mintPtnNo As Short
    Private fraPtn(2) As System.Windows.Forms.GroupBox
    Private txtKaisya(2) As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Index 0-9 is page one, 10-19 page two and 20-29 page three, matching records in groups 01,
    ''' 02 and 03.
    ''' </summary>
    Public txtBikou(29) As System.Windows.Forms.TextBox
	'パターンの変更
	Private Sub cboPlan_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPtn.SelectedIndexChanged
		
		Dim intI As Short
		Dim idx As Short
		'All Hide
		For intI = 0 To 2
			' All frames are hidden first so that only the chosen pattern's frame stays visible.
			fraPtn(intI).Visible = False
		Next 
		
		idx = CShort(cboPtn.SelectedIndex)
		'パターンNo保存
		mintPtnNo = idx + 1
		
		fraPtn(idx).Visible = True
		fraPtn(idx).Text = cboPtn.Text
		' Errors from moving focus are ignored, so changing the selection never brings up an error
		' box.
		On Error Resume Next
		cmdRegist.Focus()
		On Error GoTo 0
	End Sub
	
	Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click

		Me.Close()
	End Sub
	
	Private Sub cmdRegist_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRegist.Click
		
		On Error GoTo ErrorHandler
		
		Dim msg As String
		Dim ButtonPushed As MsgBoxResult
		Dim intI As Short
		
		For intI = 0 To 2
			' MaxLength limits the count of characters, while this limits the AnsiLenB result to
			' 40, which the message calls 20 kanji.
			If AnsiLenB(txtKaisya(intI).Text) > 40 Then
				msg = "会社名は漢字20文字以内にして下さい。"
				MsgBox(msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly)
				txtKaisya(intI).Focus()
				On Error GoTo 0
				Exit Sub
			End If
		Next 
		
		msg = "登録してよろしいですか？"
		ButtonPushed = MsgBox(msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo)
		' Answering No writes nothing and keeps the form open.
		If ButtonPushed = MsgBoxResult.No Then
			txtKaisya(0).Focus()
			On Error GoTo 0
			Exit Sub
		End If
		
		Dim strPath As String
		Dim FileNo As Short
		strPath = gIni.strUserFolder & "\MstKanki_E.DAT"
		
		FileNo = FreeFile()
		' Output mode truncates the file, so every save writes the complete set of 34 records.
		FileOpen(FileNo, strPath, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)
		
		' Header record, e.g. pattern 2 gives "000002".
		PrintLine(FileNo, "0000" & Format(Me.mintPtnNo, "00"))
		
		For intI = 0 To 2
			' Company k is written as "00" plus k and its text, e.g. "0002" plus the second name.
			PrintLine(FileNo, "00" & Format(intI + 1, "00") & txtKaisya(intI).Text)
		Next 

		For intI = 0 To 9
			' Group n, item k holds txtBikou((n-1)*10 + k-1); e.g. group 02, item 05 holds
			' txtBikou(14).
			PrintLine(FileNo, "01" & Format(intI + 1, "00") & txtBikou(intI).Text)
		Next 
		For intI = 0 To 9
			PrintLine(FileNo, "02" & Format(intI + 1, "00") & txtBikou(intI + 10).Text)
		Next 
		For intI = 0 To 9
			PrintLine(FileNo, "03" & Format(intI + 1, "00") & txtBikou(intI + 20).Text)
		Next 
		
		FileClose(FileNo)
		
		
		' The exit button leaves Tag empty, because Activated cleared it, so only a save closes
		' the form with this value.
		Me.Tag = cmdRegist.Name
		Me.Close()
		
		On Error GoTo 0
		Exit Sub
		
ErrorHandler: 
		msg = "cmdRegist_Click ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
		MsgBox(msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, My.Application.Info.Title)
		On Error Resume Next
		' Closing is done under Resume Next because the error may have happened before the file
		' was opened.
		FileClose(FileNo)
		On Error GoTo 0

	End Sub
	
	Private Sub frmKankiSheet_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

		On Error GoTo ErrHandler
		
		Dim msg As String
		Dim idx As Short
		
		Dim strData As String
		Dim intKBN1 As Short
		Dim intKBN2 As Short
		Dim intCount As Short
		Dim FileNo As Short
		Dim blnExistPtnData As Boolean
		Dim strPath As String
		Dim strTmp As String
		
		' Activated fires whenever the form gains focus, so this marker limits loading to the
		' first activation after Load.
		If Me.Tag = "Prease Initialize" Then
		
			System.Windows.Forms.Application.DoEvents()
			
			' The form stays disabled with a wait cursor until ExitHandler or ErrHandler restores
			' it.
			Me.Enabled = False
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			
			'注記文読込み
			strPath = gIni.strUserFolder & "\MstKanki_E.DAT"
			If My.Computer.FileSystem.FileExists(strPath) = False Then
				'ファイルがないならコピー
				On Error Resume Next
				' A missing user file is copied from the master folder, overwriting any existing
				' file.
				My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\MstKanki_E.DAT", strPath, True)
				' If the copy failed, a skeleton is written instead: pattern 1 and every record
				' key with empty text.
				If Err.Number <> 0 Then
					FileNo = FreeFile()
					FileOpen(FileNo, strPath, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)
					PrintLine(FileNo, "000001")
					For intCount = 1 To 3
						PrintLine(FileNo, "00" & Format(intCount, "00"))
					Next
					For intCount = 1 To 10
						PrintLine(FileNo, "01" & Format(intCount, "00"))
					Next 
					For intCount = 1 To 10
						PrintLine(FileNo, "02" & Format(intCount, "00"))
					Next 
					For intCount = 1 To 10
						PrintLine(FileNo, "03" & Format(intCount, "00"))
					Next 
					FileClose(FileNo)
				End If
				On Error GoTo ErrHandler
			End If

			strPath = gIni.strUserFolder & "\MstKanki_E.DAT"
			FileNo = FreeFile()
			FileOpen(FileNo, strPath, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
			' This allows up to 35 lines, one more than the 34 a full file holds; reading stops
			' early at end of file.
			For idx = 0 To 34
				If Not EOF(FileNo) Then
					strData = LineInput(FileNo)
					strTmp = Mid(strData, 1, 2)
					intKBN1 = CIntSafty(strTmp)
					strTmp = Mid(strData, 3, 2)
					intKBN2 = CIntSafty(strTmp)
					' Example: "0103abc" gives group 1, item 3 and text "abc", which goes into
					' txtBikou(2).
					strTmp = Mid(strData, 5, Len(strData))

					Select Case intKBN1
						Case 0			'会社名
							If intKBN2 = 0 Then
								' The header stores the pattern number in characters 5-6.
								mintPtnNo = CIntSafty(Mid(strData, 5, 2))
							Else
								' An item number outside 1-3 makes the index invalid, and the
								' error goes to ErrHandler.
								Me.txtKaisya(intKBN2 - 1).Text = strTmp
								txtKaisya(intKBN2 - 1).ImeMode = System.Windows.Forms.ImeMode.[On]
							End If
						' Groups other than 0-3 match no case and are skipped.
						Case 1			'注記ページ-1
							Me.txtBikou(intKBN2 - 1).Text = strTmp
							txtBikou(intKBN2 - 1).ImeMode = System.Windows.Forms.ImeMode.[On]
						Case 2			'注記ページ-2
							Me.txtBikou(10 + intKBN2 - 1).Text = strTmp
							txtBikou(10 + intKBN2 - 1).ImeMode = System.Windows.Forms.ImeMode.[On]
						Case 3			'注記ページ-3
							Me.txtBikou(20 + intKBN2 - 1).Text = strTmp
							txtBikou(20 + intKBN2 - 1).ImeMode = System.Windows.Forms.ImeMode.[On]
					End Select

				Else
					Exit For
				End If
			Next 
			FileClose(FileNo)
			' A missing or zero header falls back to pattern 1. Setting SelectedIndex runs
			' cboPlan_SelectedIndexChanged, which shows the matching frame.
			If mintPtnNo = 0 Then mintPtnNo = 1
			cboPtn.SelectedIndex = mintPtnNo - 1
			
			blnExistPtnData = True

			' The shared master database connection is closed here if it is open.
			If gcnMstDatabase.State = ConnectionState.Open Then
				gcnMstDatabase.Close()
			End If
			
			Me.Tag = ""
		End If
		
' Every activation ends here, not only the first, so focus returns to the first company box each
' time the form is activated.
ExitHandler: 
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Enabled = True
		txtKaisya(0).Focus()
		On Error GoTo 0
		Exit Sub
		
ErrHandler: 
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Enabled = True
		msg = "Form_Activate ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
		MsgBox(msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, My.Application.Info.Title)
		On Error Resume Next
		FileClose(FileNo)
		On Error GoTo 0
	End Sub
	
	Private Sub frmKankiSheet_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		' Activated checks this exact text, so both must stay the same.
		Me.Tag = "Prease Initialize"

		InitilizeControls()
		
	End Sub

	Public Overloads Sub ShowDialog_Renamed(ByRef strType As String, ByRef frmParent As System.Windows.Forms.Form)
		' The parent form argument is not stored.
		Me.mstrType = strType
		ShowDialog()
	End Sub
	
	''' <summary>
	''' Copies the designer controls into the arrays so handlers can use them by index; Activated
	''' depends on this having run.
	''' </summary>
	Private Sub InitilizeControls()
		
		Dim idx As Short
		
		txtKaisya(0) = txtKaisya_0
		txtKaisya(1) = txtKaisya_1
		txtKaisya(2) = txtKaisya_2
		
		txtBikou(0) = txtBikou_0
		txtBikou(1) = txtBikou_1
		txtBikou(2) = txtBikou_2
		txtBikou(3) = txtBikou_3
		txtBikou(4) = txtBikou_4
		txtBikou(5) = txtBikou_5
		txtBikou(6) = txtBikou_6
		txtBikou(7) = txtBikou_7
		txtBikou(8) = txtBikou_8
		txtBikou(9) = txtBikou_9
		
		txtBikou(10) = txtBikou_10
		txtBikou(11) = txtBikou_11
		txtBikou(12) = txtBikou_12
		txtBikou(13) = txtBikou_13
		txtBikou(14) = txtBikou_14
		txtBikou(15) = txtBikou_15
		txtBikou(16) = txtBikou_16
		txtBikou(17) = txtBikou_17
		txtBikou(18) = txtBikou_18
		txtBikou(19) = txtBikou_19
		
		txtBikou(20) = txtBikou_20
		txtBikou(21) = txtBikou_21
		txtBikou(22) = txtBikou_22
		txtBikou(23) = txtBikou_23
		txtBikou(24) = txtBikou_24
		txtBikou(25) = txtBikou_25
		txtBikou(26) = txtBikou_26
		txtBikou(27) = txtBikou_27
		txtBikou(28) = txtBikou_28
		txtBikou(29) = txtBikou_29
		
		fraPtn(0) = fraPtn_0
		fraPtn(1) = fraPtn_1
		fraPtn(2) = fraPtn_2
		
		With txtKaisya(0)
			.Text = ""
			.MaxLength = 40
		End With
		
		With txtKaisya(1)
			.Text = ""
			.MaxLength = 40
		End With
		
		With txtKaisya(2)
			.Text = ""
			.MaxLength = 40
		End With
		
		' All three frames share one position and overlap; only one is visible at a time.
		With fraPtn(0)
			.Top = 117
			.Left = 8
			.Visible = True
		End With
		
		'0
		For idx = 0 To 9
			With txtBikou(idx)
				.Text = ""
				.Left = 3
				If idx = 0 Then
					.Top = 24
				Else
					' Lines are stacked from top 24, each one under the line before; e.g. height
					' 19 gives tops 24, 43, 62.
					.Top = txtBikou(idx - 1).Top + txtBikou(idx - 1).Height
				End If
				' Note lines can't be edited here; editing is done through cmdEdit.
				.ReadOnly = True
			End With
		Next 

		With fraPtn(1)
			.Top = 117
			.Left = 8
			.Visible = False
		End With
		
		'1
		For idx = 10 To 19
			With txtBikou(idx)
				.Text = ""
				.Left = 3
				If idx = 10 Then
					.Top = 24
				Else
					.Top = txtBikou(idx - 1).Top + txtBikou(idx - 1).Height
				End If
				.ReadOnly = True
			End With
		Next 

		With fraPtn(2)
			.Top = 117
			.Left = 8
			.Visible = False
		End With
		
		'2
		For idx = 20 To 29
			With txtBikou(idx)
				.Text = ""
				.Left = 3
				If idx = 20 Then
					.Top = 24
				Else
					.Top = txtBikou(idx - 1).Top + txtBikou(idx - 1).Height
				End If
				.ReadOnly = True
			End With
		Next 
		
		With cboPtn
			' Item order must match fraPtn indexes 0-2, because the selection handler uses
			' SelectedIndex as the frame index.
			.Items.Add("パターン１")
			.Items.Add("パターン２")
			.Items.Add("パターン３")
		End With
	End Sub
	
	'パターン切り替え
	Private Sub optPlan_Click(ByRef Index As Short)
		Dim intI As Short
		'All Hide
		For intI = 0 To 2
			fraPtn(intI).Visible = False
		Next 
		
		' Shows only the frame whose index was passed in, the same way the combo handler does.
		fraPtn(Index).Visible = True
	End Sub
	
	Private Sub cmdEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEdit.Click
		'内容編集ボタンの押下
        frmKankiSheetEdit.ShowDialog()
        ' Disposing after the modal dialog means the next use of frmKankiSheetEdit gets a new
        ' default instance.
        frmKankiSheetEdit.Dispose()
	End Sub
	
	'注記ページのKeyDownイベント
	Private Sub txtBikou_0_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtBikou_0.KeyDown, txtBikou_9.KeyDown, txtBikou_8.KeyDown, txtBikou_7.KeyDown, txtBikou_6.KeyDown, txtBikou_5.KeyDown, txtBikou_4.KeyDown, txtBikou_3.KeyDown, txtBikou_2.KeyDown, txtBikou_1.KeyDown, txtBikou_19.KeyDown, txtBikou_18.KeyDown, txtBikou_17.KeyDown, txtBikou_16.KeyDown, txtBikou_15.KeyDown, txtBikou_14.KeyDown, txtBikou_13.KeyDown, txtBikou_12.KeyDown, txtBikou_11.KeyDown, txtBikou_10.KeyDown, txtBikou_29.KeyDown, txtBikou_28.KeyDown, txtBikou_27.KeyDown, txtBikou_26.KeyDown, txtBikou_25.KeyDown, txtBikou_24.KeyDown, txtBikou_23.KeyDown, txtBikou_22.KeyDown, txtBikou_21.KeyDown, txtBikou_20.KeyDown

		Dim KeyCode As Short = eventArgs.KeyCode
		Dim ShiftKey As Short = eventArgs.KeyData \ &H10000
		Dim idx As Short = 0
		Dim msg As String
		Dim strName As String

		strName = eventSender.name
		
		On Error GoTo ErrorHandler
		
		' The sender's name gives its array index; a name not listed leaves idx at 0.
		Select Case strName
			'***パターン０
			Case "txtBikou_0"
				idx = 0
			Case "txtBikou_1"
				idx = 1
			Case "txtBikou_2"
				idx = 2
			Case "txtBikou_3"
				idx = 3
			Case "txtBikou_4"
				idx = 4
			Case "txtBikou_5"
				idx = 5
			Case "txtBikou_6"
				idx = 6
			Case "txtBikou_7"
				idx = 7
			Case "txtBikou_8"
				idx = 8
			Case "txtBikou_9"
				idx = 9
				'***パターン１
			Case "txtBikou_10"
				idx = 10
			Case "txtBikou_11"
				idx = 11
			Case "txtBikou_12"
				idx = 12
			Case "txtBikou_13"
				idx = 13
			Case "txtBikou_14"
				idx = 14
			Case "txtBikou_15"
				idx = 15
			Case "txtBikou_16"
				idx = 16
			Case "txtBikou_17"
				idx = 17
			Case "txtBikou_18"
				idx = 18
			Case "txtBikou_19"
				idx = 19
				'***パターン２
			Case "txtBikou_20"
				idx = 20
			Case "txtBikou_21"
				idx = 21
			Case "txtBikou_22"
				idx = 22
			Case "txtBikou_23"
				idx = 23
			Case "txtBikou_24"
				idx = 24
			Case "txtBikou_25"
				idx = 25
			Case "txtBikou_26"
				idx = 26
			Case "txtBikou_27"
				idx = 27
			Case "txtBikou_28"
				idx = 28
			Case "txtBikou_29"
				idx = 29
		End Select
		
		Select Case KeyCode
			Case System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.Down
				' Each page's last line moves to Register and its first line moves to Exit, so
				' focus never moves into a hidden page.
				If (idx = 9) Or (idx = 19) Or (idx = 29) Then
					cmdRegist.Focus()
				Else
					txtBikou(idx + 1).Focus()
				End If
			Case System.Windows.Forms.Keys.Up
				If (idx = 0) Or (idx = 10) Or (idx = 20) Then
					cmdExit.Focus()
				Else
					txtBikou(idx - 1).Focus()
				End If
		End Select
		On Error GoTo 0
		Exit Sub
		
ErrorHandler: 
		msg = "txtBikou_KeyDown ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
		MsgBox(msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, My.Application.Info.Title)
		On Error GoTo 0
	End Sub
	
	'会社名のKeyDownイベント
	Private Sub txtKaisya_0_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtKaisya_0.KeyDown, txtKaisya_2.KeyDown, txtKaisya_1.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim ShiftKey As Short = eventArgs.KeyData \ &H10000
		Dim idx As Short = 0
		Dim msg As String
		Dim strName As String
		
		strName = eventSender.name
		
		On Error GoTo ErrorHandler
		
		Select Case strName
			Case "txtKaisya_0"
				idx = 0
			Case "txtKaisya_1"
				idx = 1
			Case "txtKaisya_2"
				idx = 2
		End Select
		
		Select Case KeyCode
			Case System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.Down
				' Enter or Down on the last company box moves to the pattern combo; Up on the
				' first box does nothing.
				If idx = txtKaisya.GetUpperBound(0) Then
					cboPtn.Focus()
				Else
					txtKaisya(idx + 1).Focus()
				End If
			Case System.Windows.Forms.Keys.Up
				If idx = txtKaisya.GetLowerBound(0) Then
				Else
					txtKaisya(idx - 1).Focus()
				End If
		End Select
		On Error GoTo 0
		Exit Sub
		
ErrorHandler: 
		msg = "txtKaisya_KeyDown ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
		MsgBox(msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, My.Application.Info.Title)
		On Error GoTo 0
	End Sub
End Class
