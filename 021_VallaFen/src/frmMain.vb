' Acts as the main menu form: it sends menu buttons to dialogs or external programs, and on exit
' it saves settings, closes the shared database connections and starts EFanPlan.exe. Load checks
' CheckExecute and maps gMesc.MescMode onto gIni's mode values. It then sets Tag so that only the
' first Activated event does the one-time setup. mintUploadStart marks a close caused by handing
' off to another program; when it is 1, FormClosing skips its confirmation prompt and settings
' save but still closes child forms and connections.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class frmMain
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Set to 1 before Me.Close so that FormClosing treats the close as a hand-off, with no Yes/No
	''' prompt and no settings save.
	''' </summary>
	Dim mintUploadStart As Short
	''' <summary>
	''' Filled by InitiailizeControl; cmdSyori_Click finds the sender in this array to get its
	''' index.
	''' </summary>
	Private cmdSyori(11) As System.Windows.Forms.Button
	
	Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
        Dim swResult As Integer
        Dim strBuff As String
		
		L_WInit()

		L_W.PhaseNo = 1

		' The command line is the exe, JobNo, PhaseNo and KanriNo, separated by spaces, e.g.
		' "EFanPlan.exe 3 1 A01"; a KanriNo with inner spaces arrives as several arguments.
		' The exe folder is named: Shell does not look in the current folder on every platform.
		strBuff = """" & System.IO.Path.Combine(My.Application.Info.DirectoryPath, "EFanPlan.exe") & """"
		strBuff = strBuff & " " & CStr(L_W.JobNo)
		strBuff = strBuff & " " & CStr(L_W.PhaseNo)
		strBuff = strBuff & " " & Trim(L_W.KanriNo)

		' Settings are saved here because FormClosing skips its own save once mintUploadStart is
		' 1.
		Call L_WInit()
		Call gIni.WriteSettings()
		Call L_W.WriteSettings()
		
		'-- 階毎計算ﾃｰﾌﾞﾙを更新するためにexeを起動する
		If gcnDatabase.State = ConnectionState.Open Then
			Call gcnDatabase.Close()
			' When the main connection used the target data source, the folder's last-write time
			' is set back to gdtKenFolderUpdate after closing, and any error there is ignored so
			' the exit goes on.
			If gstrTargetKenDataSource = gcnDatabase.DataSource Then
				On Error Resume Next
				System.IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
				On Error GoTo 0
			End If
		End If
		If gcnMstDatabase.State = ConnectionState.Open Then Call gcnMstDatabase.Close()
		If gcnMstKaisyaDatabase.State = ConnectionState.Open Then Call gcnMstKaisyaDatabase.Close()
		If gcnMstRoomDatabase.State = ConnectionState.Open Then Call gcnMstRoomDatabase.Close()
		If gcnKenmeiDatabase.State = ConnectionState.Open Then Call gcnKenmeiDatabase.Close()
		' With Wait set to False, Shell starts EFanPlan.exe and returns its process ID without
		' waiting for it to end.
		swResult = Shell(strBuff, AppWinStyle.NormalFocus, False)

		If swResult = 0 Then
		Else 
			mintUploadStart = 1
		End If

		' With this flag at 1, the Close below runs FormClosing without the prompt or a second
		' save.
		mintUploadStart = 1
		Me.Close()

    End Sub

	'**********************************************************************************
	'   処理名　：メニューの実行
	'**********************************************************************************
	Private Sub cmdSyori_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdSyori_10.Click, cmdSyori_9.Click, cmdSyori_8.Click, cmdSyori_7.Click, cmdSyori_6.Click, cmdSyori_5.Click, cmdSyori_4.Click, cmdSyori_3.Click, cmdSyori_2.Click, cmdSyori_1.Click, cmdSyori_0.Click, cmdSyori_11.Click
		Dim strExe As String
		Dim i As Integer
		
		' Index starts at -1, so a sender not found in cmdSyori matches no Case and nothing runs.
		Dim Index As Integer = -1
		For i = 0 To UBound(cmdSyori, 1)
			If Sender.Equals(cmdSyori(i)) Then
				Index = i
				Exit For
			End If
		Next

		strExe = Space(260)
		
		Select Case Index
			
			'   会社名登録
			Case 0
                frmKaisya.ShowDialog_Renamed(Me)
                Call frmKaisya.Dispose()

			'   見積表紙登録
			Case 1
				Call MituSyoki()
			
			'   換気計算書印刷設定
			Case 2
                frmKankiSheet.ShowDialog_Renamed("INIT", Me)
                frmKankiSheet.Dispose()

			'   環境設定
			Case 3
                frmOption.ShowDialog_Renamed(Me)
                frmOption.Dispose()

			'   各種ユーザ設定値変更
			Case 4
				frmUserSet.ShowDialog(Me)
				frmUserSet = Nothing

			'   システムアップデート
			Case 5
				strExe = ""
				strExe = "EFanPlanUp00.EXE"
				' FileExists with a bare file name resolves against the current directory, not the
				' exe folder.
				If My.Computer.FileSystem.FileExists(strExe) = False Then
					mstrMsg = "EFanPlanUp00.EXE が見つかりません。" & vbNewLine
					MsgBox(mstrMsg, MsgBoxStyle.Exclamation, Me.Text)
				Else
					Dim si As New System.Diagnostics.ProcessStartInfo()
					si.UseShellExecute = True
					si.FileName = strExe
					Try
						' A Win32Exception from a failed start is shown in a message box, and the
						' form still closes with mintUploadStart set.
						System.Diagnostics.Process.Start(si)
					Catch ex As System.ComponentModel.Win32Exception
						MsgBox(strExe + "システムアップデート(" + strExe + ") が起動しませんでした。" + ex.Message, MsgBoxStyle.Exclamation, Me.Text)
					End Try
					mintUploadStart = 1
					Me.Close()
				End If

			'   件名管理表出力
			Case 6
				frmKanri.ShowDialog()
				frmKanri.Dispose()

			'   物件情報集計
			Case 7
				frmReport.ShowDialog()
				frmReport.Dispose()
			
			'   物件データ入出力
			Case 8
				frmDataCopy.ShowDialog()
				frmDataCopy.Dispose()
			
			'   プラン図レイアウト設定
			Case 9
			
			'   部屋種による機種設定
			Case 10
			
			'   プラン図用コメント登録
			Case 11
                frmPlanComment.ShowDialog(Me)
                Call frmPlanComment.Dispose()
		End Select
		
	End Sub
	
	''' <summary>
	''' Runs on every activation, but the Tag check limits the body to the first activation after
	''' Load; clearing Tag stops it repeating.
	''' </summary>
	Private Sub frmUtil_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

		If Me.Tag = "Prease Initialize" Then
			' Button 7 shows only for intEcoMode 1 with intCustomer and intEigyou both 0. For
			' example, MescMode "119" gives 1,0,0 and shows it, while "2" gives 1,1,0 and hides
			' it.
			If gIni.intEcoMode = 1 And gIni.intCustomer = 0 And gIni.intEigyou = 0 Then
				cmdSyori(7).Visible = True
			Else
				cmdSyori(7).Visible = False
			End If

			' Errors while creating the folder are ignored; MituSyoki writes SUB07.DAT into this
			' folder.
			If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then
				On Error Resume Next
				My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
				On Error GoTo 0
			End If
			
			Me.Tag = ""
		End If

	End Sub
	
	Private Sub frmUtil_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		'*******************************************************************************
		'   スタンドアロン対応
		'*******************************************************************************
		Dim swCheck As Boolean = CheckExecute()
		' End stops the whole process at once, so nothing below runs when CheckExecute fails.
		If swCheck = False Then
			Me.Close()
			End
		End If
		
		' An empty or unrecognised MescMode leaves gIni's mode values as they were loaded.
		If gMesc.MescMode = "" Then
			
		Else
			If gMesc.MescMode = "119" Then
				gIni.intEcoMode = 1
				gIni.intCustomer = 0
				gIni.intEigyou = 0
			ElseIf gMesc.MescMode = "2" Then
				gIni.intEcoMode = 1
				gIni.intCustomer = 1
				gIni.intEigyou = 0
			ElseIf gMesc.MescMode = "3" Then
				gIni.intEcoMode = 1
				gIni.intCustomer = 0
				gIni.intEigyou = 1
			Else
			End If
		End If
		
		' Marker read by the Activated handler to run its one-time setup.
		Me.Tag = "Prease Initialize"
		
		'-------------------------------------------------------------------------------
		' コントロールの初期化
		'-------------------------------------------------------------------------------
		Call InitiailizeControl()
        ' Position comes from gIni, but the size is fixed at 960x720 and locked by setting both
        ' MaximumSize and MinimumSize to it.
        Me.WindowState = CType(gIni.intWindowState, System.Windows.Forms.FormWindowState)
		Me.Top = gIni.lngTop
		Me.Left = gIni.lngLeft
        Me.Width = 960
        Me.Height = 720
		Me.MaximumSize = New System.Drawing.Size(Me.Width, Me.Height)
		Me.MinimumSize = New System.Drawing.Size(Me.Width, Me.Height)

	End Sub
	
	Private Sub frmUtil_FormClosing(ByVal eventSender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim Cancel As Boolean = e.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = e.CloseReason
		Dim frmChildren As System.Windows.Forms.Form
		
		If mintUploadStart = 1 Then
		Else
			' DefaultButton2 makes No the default, so pressing Enter cancels the close.
			If MsgBox("終了します。" & Chr(13) & Chr(10) & "よろしいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "V-upⅢ いい換気プラン") = MsgBoxResult.No Then
				e.Cancel = True
				Exit Sub
			End If
			
			Call L_WInit()
			
			' When maximized, only state 2 is stored, so the saved bounds stay those of the last
			' normal-state exit.
			If Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
				gIni.intWindowState = 2
			Else 
				gIni.intWindowState = 0
				gIni.lngLeft = Me.Left
				gIni.lngTop = Me.Top
				gIni.lngWidth = Me.Width
				gIni.lngHeight = Me.Height
			End If
			
			Call gIni.WriteSettings()
			Call L_W.WriteSettings()
		End If
		
		' Errors are ignored from here through the connection closes so that one failure does not
		' stop the rest.
		On Error Resume Next
		For	Each frmChildren In My.Application.OpenForms
			' Compared by Name so this form is not asked to close again.
			If frmChildren.Name <> Me.Name Then
				Call frmChildren.Close()
			End If
		Next 
		
		If gcnDatabase.State = ConnectionState.Open Then
			' gcmd is disposed before its connection closes.
			Call gcmd.Dispose()
			Call gcnDatabase.Close()
			If gstrTargetKenDataSource = gcnDatabase.DataSource Then
				On Error Resume Next
				System.IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
				On Error GoTo 0
			End If
		End If
		If gcnMstDatabase.State = ConnectionState.Open Then Call gcnMstDatabase.Close()
		If gcnMstKaisyaDatabase.State = ConnectionState.Open Then Call gcnMstKaisyaDatabase.Close()
		If gcnMstRoomDatabase.State = ConnectionState.Open Then Call gcnMstRoomDatabase.Close()
		If gcnKenmeiDatabase.State = ConnectionState.Open Then Call gcnKenmeiDatabase.Close()
		On Error GoTo 0
		
		e.Cancel = False
		
	End Sub

	'**********************************************************************************
	'   名称　　：見積表紙登録
	'**********************************************************************************
	Private Sub MituSyoki()
		' Replaces SUB07.DAT in the user folder with three lines (UTIL, a blank line, PlanNo),
		' then starts EFanPlanSub07.exe through ExeStart. Str puts a leading space before a
		' non-negative number, which Trim removes, so PlanNo 5 is written as "5".
		Dim strFile As String
		Dim strDat(4) As String
		Dim swFileID As Short
		
		strFile = gIni.strUserFolder & "\SUB07.DAT"
		If My.Computer.FileSystem.FileExists(strFile) = True Then My.Computer.FileSystem.DeleteFile(strFile)
		
		swFileID = FreeFile()
		' LockReadWrite keeps other processes out until FileClose, which runs before the program
		' is started.
		FileOpen(swFileID, strFile, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)
		
		PrintLine(swFileID, "UTIL")
		PrintLine(swFileID, "")
		PrintLine(swFileID, Trim(Str(L_W.PlanNo)))
		FileClose(swFileID)

        Dim strWork As String = "EFanPlanSub07.exe"
		Call ExeStart(strWork)

	End Sub
	
	''' <summary>
	''' Must run before any cmdSyori click, since the click handler finds the index only among the
	''' buttons stored here.
	''' </summary>
	Private Sub InitiailizeControl()

		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		Me.KeyPreview = True

		cmdSyori(0) = cmdSyori_0
		cmdSyori(1) = cmdSyori_1
		cmdSyori(2) = cmdSyori_2
		cmdSyori(3) = cmdSyori_3
		cmdSyori(4) = cmdSyori_4
		cmdSyori(5) = cmdSyori_5
		cmdSyori(6) = cmdSyori_6
		cmdSyori(7) = cmdSyori_7
		cmdSyori(8) = cmdSyori_8
		cmdSyori(9) = cmdSyori_9
		cmdSyori(10) = cmdSyori_10
		cmdSyori(11) = cmdSyori_11

		Me.Cursor = System.Windows.Forms.Cursors.Default
		
	End Sub
End Class
