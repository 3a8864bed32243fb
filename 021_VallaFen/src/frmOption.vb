' A settings dialog that shows five storage-folder paths, lets the user change each one only
' through a folder browser, and saves them on OK. Load copies the values from gIni and gMesc into
' D_In1–D_In5 and marks the form with a Tag. The first Activated event uses that Tag to set the
' layout once and make the boxes read-only. OK asks for confirmation, makes sure the PQ image path
' ends in a JpgPQ folder, copies the boxes back into gIni and gMesc, and calls WriteSettings on
' both. Cancel closes only after the user confirms.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Friend Class frmOption
	Inherits System.Windows.Forms.Form
	
	'*******************************************************************************
	'プロシージャ名 : cmdData_Click
	'機能           : 【フォルダ参照】ボタンクリック時の処理
	'                    「件名データ保存先ドライブ」を指定する。
	'引数           : なし
	'戻り値         : なし
	'備考           :
	'*******************************************************************************
	Private Sub cmdData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdData.Click
		
		' Any runtime error jumps to LocalError, where ErrMsg decides whether to continue.
		On Error GoTo LocalError
		
		'メッセージ表示
		FolderBrowserDialog1.Description = "「件名データ保存先ドライブ」を指定して下さい。"
		
		'初期フォルダを設定
		If D_In1.Text = "" Then
			' With an empty box, the browser starts at the part of the application folder path
			' that basCommon.AnsiLeftB returns for length 3; otherwise it starts at the current
			' value.
			FolderBrowserDialog1.SelectedPath = basCommon.AnsiLeftB(My.Application.Info.DirectoryPath, 3)
		Else 
			FolderBrowserDialog1.SelectedPath = D_In1.Text
		End If
		
		'ダイアログボックスを表示する
		If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then 
			'OKボタンがクリックされたとき、選択されたフォルダを選択する
			D_In1.Text = FolderBrowserDialog1.SelectedPath
		End If
		
		' Turns off the handler before Exit Sub, so a normal exit never falls into LocalError.
		On Error GoTo 0
		Exit Sub
		
LocalError: 
		' If ErrMsg returns True, Resume Next continues with the statement after the one that
		' failed, so execution still reaches Exit Sub; otherwise the handler is turned off and the
		' sub ends.
		If ErrMsg(Err.Number, "cmdData_Click") = True Then Resume Next
		On Error GoTo 0
	End Sub
	
	
	'UPGRADE_WARNING: イベント cmdEcoIn.Click は、Windows フォーム デザイナーのコードで呼び出されました。
	Private Sub cmdEcoIn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEcoIn.Click
		On Error GoTo LocalError
		
		'メッセージ表示
		FolderBrowserDialog1.Description = "「物件情報CSV読込先ドライブ」を指定して下さい。"
		
		'初期フォルダを設定
		If D_In4.Text = "" Then
			' Same start-folder rule as the other browse buttons, here for the property-info CSV
			' input box.
			FolderBrowserDialog1.SelectedPath = basCommon.AnsiLeftB(My.Application.Info.DirectoryPath, 3)
		Else 
			FolderBrowserDialog1.SelectedPath = D_In4.Text
		End If
		
		'ダイアログボックスを表示する
		If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then 
			'OKボタンがクリックされたとき、選択されたフォルダを選択する
			D_In4.Text = FolderBrowserDialog1.SelectedPath
		End If
		
		On Error GoTo 0
		Exit Sub
LocalError: 
		If ErrMsg(Err.Number, "cmdEcoIn_Click") = True Then Resume Next
		On Error GoTo 0
	End Sub
	
	
	'UPGRADE_WARNING: イベント cmdEcoOut.Click は、Windows フォーム デザイナーのコードで呼び出されました。
	Private Sub cmdEcoOut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEcoOut.Click
		
		On Error GoTo LocalError
		
		'メッセージ表示
		FolderBrowserDialog1.Description = "「見積情報データ出力先ドライブ」を指定して下さい。"
		
		'初期フォルダを設定
		If D_In5.Text = "" Then
			' Same start-folder rule, here for the quotation export box.
			FolderBrowserDialog1.SelectedPath = basCommon.AnsiLeftB(My.Application.Info.DirectoryPath, 3)
		Else 
			FolderBrowserDialog1.SelectedPath = D_In5.Text
		End If
		
		'ダイアログボックスを表示する
		If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then 
			'OKボタンがクリックされたとき、選択されたフォルダを選択する
			D_In5.Text = FolderBrowserDialog1.SelectedPath
		End If
		
		On Error GoTo 0
		Exit Sub
LocalError: 
		If ErrMsg(Err.Number, "cmdEcoOut_Click") = True Then Resume Next
		On Error GoTo 0
	End Sub
	
	
	'*******************************************************************************
	'プロシージャ名 : cmdExit_Click
	'機能           : 【ｷｬﾝｾﾙ】ボタンクリック時の処理
	'引数           : なし
	'戻り値         : なし
	'備考           :
	'*******************************************************************************
	'UPGRADE_WARNING: イベント cmdExit.Click は、Windows フォーム デザイナーのコードで呼び出されました。
	Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
		
		'メッセージ表示
		mstrMsg = "環境設定を変更しないで終了します。よろしいですか？"
		mstrAnser = CStr(MsgBox(mstrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, Me.Text))
		
		' Both sides go through CStr in the same way, so only the Cancel button matches.
		If mstrAnser = CStr(MsgBoxResult.Cancel) Then
			' Resetting DialogResult to None keeps the modal form open if the button had set a
			' result.
			Me.DialogResult = System.Windows.Forms.DialogResult.None
			Exit Sub
		End If
		Me.Close()
		
	End Sub
	
	'*******************************************************************************
	'プロシージャ名 : cmdOK_Click
	'機能           : 【OK】ボタンクリック時の処理
	'引数           : なし
	'戻り値         : なし
	'備考           :
	'*******************************************************************************
	'UPGRADE_WARNING: イベント cmdOK.Click は、Windows フォーム デザイナーのコードで呼び出されました。
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		Dim strFolderPath As String
		Dim strData() As String
		Dim nCount As Short
		Dim strDataFolder As String
		
		'メッセージ表示
		mstrMsg = "環境設定を変更をします。よろしいですか？"
		mstrAnser = CStr(MsgBox(mstrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, Me.Text))
		
		' Cancelling here leaves every setting and box unchanged.
		If mstrAnser = CStr(MsgBoxResult.Cancel) Then Exit Sub 
		
		'PQ画像ファイル読込み先
		ReDim strData(- 1)
		' Resets the working values before the PQ path is split.
		nCount = 0
		strDataFolder = ""
		strFolderPath = ""
		' The trimmed PQ path is split on backslashes into strData, and nCount is the number of
		' pieces, so strData(nCount - 1) is the last folder name.
		nCount = SplitStringByDelimiter(Trim(D_In2.Text), strData, "\")
		' Uppercasing makes the check case-insensitive. For example, "D:\Img\jpgpq" gives "JPGPQ"
		' and needs no change, while "D:\Img" gives "IMG", so "D:\Img\JpgPQ" is created and
		' written back to D_In2.
		strDataFolder = StrConv(strData(nCount - 1), VbStrConv.Uppercase)
		If strDataFolder <> "JPGPQ" Then
			'フォルダ名が「JpgPQ」ではない場合
			mstrMsg = "指定した PQ画像ﾌｧｲﾙ読込み先ﾌｫﾙﾀﾞに 「JpgPQﾌｫﾙﾀﾞ」を作成します。よろしいですか？"
			' Cancelling this second prompt aborts the whole save, not just the folder creation.
			mstrAnser = CStr(MsgBox(mstrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, Me.Text))
			
			If mstrAnser = CStr(MsgBoxResult.Cancel) Then Exit Sub 
			
			'ファイルパスの作成
			strFolderPath = Trim(D_In2.Text) & "\" & "JpgPQ"
			
			'フォルダパスを作成する
			My.Computer.FileSystem.CreateDirectory(strFolderPath)
			'初期表示フォルダ名を変更
			D_In2.Text = strFolderPath
		End If
		
		'設定を変更する
		gIni.strDataFolder = Trim(D_In1.Text) '件名データ
		' This value is read after any JpgPQ suffix was added, so the saved PQ path always
		' reflects the created folder.
		gIni.strPicPQFolder = Trim(D_In2.Text) 'PQ画像ファイル読込み先
		gIni.strPictWebFolder = Trim(D_In3.Text) '商品写真データ
		' The two eco paths are copied only in eco mode 1; in other modes gMesc keeps its earlier
		' values, but it is still written out below.
		If gIni.intEcoMode = 1 Then
			gMesc.strEcoIn = Trim(D_In4.Text) '物件情報CSV
			gMesc.strEcoOut = Trim(D_In5.Text) '見積情報エクスポート
		End If
		' Both settings objects are persisted only after every value has been copied, then the
		' dialog closes.
		Call gIni.WriteSettings()
		Call gMesc.WriteSettings()
		Me.Close()
		
	End Sub
	
	'*******************************************************************************
	'プロシージャ名 : cmdPict_Click
	'機能           : 【フォルダ参照】ボタンクリック時の処理
	'                    「写真データ保存先ドライブ」を指定する。
	'引数           : なし
	'戻り値         : なし
	'備考           :
	'*******************************************************************************
	
	'UPGRADE_WARNING: イベント cmdPict.Click は、Windows フォーム デザイナーのコードで呼び出されました。
	Private Sub cmdPict_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPict.Click
		On Error GoTo LocalError
		
		'メッセージ表示
		FolderBrowserDialog1.Description = "「商品写真データ保存先ドライブ」を指定して下さい。"
		
		'初期フォルダを設定
		If D_In3.Text = "" Then
			FolderBrowserDialog1.SelectedPath = basCommon.AnsiLeftB(My.Application.Info.DirectoryPath, 3)
		Else 
			FolderBrowserDialog1.SelectedPath = D_In3.Text
		End If
		
		'ダイアログボックスを表示する
		If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then 
			'OKボタンがクリックされたとき、選択されたフォルダを選択する
			D_In3.Text = FolderBrowserDialog1.SelectedPath
		End If
		On Error GoTo 0
		Exit Sub
LocalError: 
		If ErrMsg(Err.Number, "cmdPict_Click") = True Then Resume Next
		On Error GoTo 0
	End Sub
	
	'*******************************************************************************
	'プロシージャ名 : frmOption_Activated
	'機能           : フォームアクティブ化時の処理
	'引数           : なし
	'戻り値         : なし
	'備考           :
	'*******************************************************************************
	Private Sub frmOption_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		
		' Activated fires each time the form gains focus, so the Tag set in Load limits this setup
		' to the first activation, and clearing it at the end prevents repeats.
		If Me.Tag = "Prease Initialize" Then
			' The full layout is kept only when intEcoMode = 1, intCustomer = 0 and intEigyou = 0.
			' In any other case, frames 4 and 5 are hidden, both buttons move up to frame 4's old
			' top, and the form shrinks to a height of 490.
			If gIni.intEcoMode = 1 And gIni.intCustomer = 0 And gIni.intEigyou = 0 Then
			Else
				fraINISet4.Visible = False
				fraINISet5.Visible = False
				cmdOK.Top = fraINISet4.Top
				cmdExit.Top = fraINISet4.Top
				Me.Height = 490
			End If
			' Read-only boxes mean the paths change only through the browse buttons or the JpgPQ
			' step in OK.
			D_In1.ReadOnly = True
			D_In2.ReadOnly = True
			D_In3.ReadOnly = True
			D_In4.ReadOnly = True
			D_In5.ReadOnly = True
			Me.Tag = ""
		End If
		
	End Sub
	'*******************************************************************************
	'プロシージャ名 : frmOption_Load
	'機能           : フォーム表示時の処理
	'引数           : なし
	'戻り値         : なし
	'備考           :
	'*******************************************************************************
	Private Sub frmOption_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		'初期表示
		Me.Tag = "Prease Initialize"
		' Shows the current in-memory settings; nothing is saved until OK runs.
		D_In1.Text = gIni.strDataFolder '件名データ
		D_In2.Text = gIni.strPicPQFolder 'PQ画像ファイル読込み先
		D_In3.Text = gIni.strPictWebFolder '商品写真データ
		' The eco paths are loaded whatever the mode, even if Activated hides their frames.
		D_In4.Text = gMesc.strEcoIn '物件情報CSV
		D_In5.Text = gMesc.strEcoOut '見積情報エクスポート
	End Sub
	
	'UPGRADE_NOTE: ShowDialog はアップグレードされませんでした。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="B4BFF9E5-8775-49ED-8EA7-6A2A200752EC"' をクリックしてください。
	Public Sub ShowDialog_Renamed(ByRef frmParent As System.Windows.Forms.Form)
		
		' Shows this form modally and returns once it closes.
		Me.ShowDialog()
		
	End Sub
	
	
	'UPGRADE_WARNING: イベント cmdPQ.Click は、Windows フォーム デザイナーのコードで呼び出されました。
	Private Sub cmdPQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPQ.Click
		On Error GoTo LocalError
		
		'メッセージ表示
		FolderBrowserDialog1.Description = "「PQ画像ﾌｧｲﾙ読込み先ドライブ」を指定して下さい。"
		
		'初期フォルダを設定
		If D_In2.Text = "" Then
			' Same start-folder rule, here for the PQ image folder. OK may later append JpgPQ to
			' the chosen path.
			FolderBrowserDialog1.SelectedPath = basCommon.AnsiLeftB(My.Application.Info.DirectoryPath, 3)
		Else 
			FolderBrowserDialog1.SelectedPath = D_In2.Text
		End If
		
		'ダイアログボックスを表示する
		If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then 
			'OKボタンがクリックされたとき、選択されたフォルダを選択する
			D_In2.Text = FolderBrowserDialog1.SelectedPath
		End If
		On Error GoTo 0
		Exit Sub
LocalError: 
		If ErrMsg(Err.Number, "cmdPQ_Click") = True Then Resume Next
		On Error GoTo 0
	End Sub
End Class
