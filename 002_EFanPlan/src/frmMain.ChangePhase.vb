' Part of the main form that moves the program between its screens and prepares a selected job
' before another program is launched. EcoSet stores or loads a single record of Eco_W in
' MstEcoNew.DAT. ChangePhase is a state machine keyed on L_W.PhaseNo and the pressed button Index.
' Before it hands a job to LinkExe, it opens the project database to check plan groups, master
' dates and registration, and may stop the job and delete its work folder. setPhaseFlg resets the
' tblPhase flags from which tables hold rows, and ProcessPageInSyoki fills the initial screen from
' SYOKI.DAT.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports System.IO
Imports C1.Win.C1FlexGrid

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' A switch value of 1 writes Eco_W to the file and any other value reads it back, so 0 and 2
	''' both read. The file is opened in random mode with a record length of Len(Eco_W), so the
	''' whole structure is always stored as record 1.
	''' </summary>
	Public Sub EcoSet(ByVal intReadWriteSw As Short)
		On Error GoTo ErrorHandler
		
		Dim intFNo As Short
		Dim strFName As String
		
		' FreeFile returns a file number that is not in use, so this routine does not clash with
		' other files that are open.
		intFNo = FreeFile
		strFName = gIni.strMstaFolder & "\" & "MstEcoNew.DAT"
		
		If intReadWriteSw = 1 Then
			' The write branch opens the file for ReadWrite, which creates the file when it does
			' not yet exist, before record 1 is put.
			FileOpen(intFNo, strFName, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.LockWrite, Len(Eco_W))
			
			' Resume Next lets the Kill fail without reaching ErrorHandler, and the handler is set
			' again right after it.
			On Error Resume Next
			Kill(strFName)
			On Error GoTo ErrorHandler
			
			FilePut(intFNo, Eco_W, 1)
		Else
			FileOpen(intFNo, strFName, OpenMode.Random, OpenAccess.Read, OpenShare.LockWrite, Len(Eco_W))
			' When the file is shorter than one record, FileGet can fail here, and the handler
			' then decides whether execution goes on to FileClose.
			FileGet(intFNo, Eco_W, 1)
		End If
		FileClose(intFNo)
		
		On Error GoTo 0
		Exit Sub
		
' When ErrMsg returns True, Resume Next continues at the statement after the one that failed. For
' example, a failed FileGet still reaches FileClose, so the file number is released. When it
' returns False, the sub ends with the file still open.
ErrorHandler: 
		'エラー時の処理
		If ErrMsg(Err.Number, "EcoSet") Then
			On Error GoTo 0
			Resume Next
		End If
		On Error GoTo 0
		
	End Sub
	
	''' <summary>
	''' Index is the pressed button (0, 1 or PF5Key). The phase is 0 for the menu, 1 for the initial
	''' screen and 2 for the end confirmation. The sub sets blnUnload to True when the caller should
	''' unload the form, either because the program is quitting or because LinkExe has taken over.
	''' </summary>
	Private Sub ChangePhase(ByRef Index As Short, ByRef blnUnload As Boolean)
		Select Case L_W.PhaseNo
			
			Case 0
				Select Case Index
					Case 0
						L_WInit() 'Work変数初期化
						blnUnload = True
						'（メニュー）
					Case 1
						'（メニュー）⇒（初期画面）
						If ProcessPageOutSyoki = False Then
							' When either page step returns False, the sub leaves with PhaseNo
							' still 0, so the menu stays on screen.
							Exit Sub
						End If
						'⇒ルーチン選択／表示／引渡し
						If ProcessPageInStart = False Then
							Exit Sub
						End If
						
						' L_WInit runs before PhaseNo is set, so the reset of the work variables
						' cannot wipe the new phase that DisplayPage reads.
						L_WInit() 'Work変数初期化
						L_W.PhaseNo = 1
						'（初期画面）へ
						DisplayPage()
				End Select
				
				'（初期画面）
			Case 1
				Select Case Index
					Case 0 '終了
						L_WInit() 'Work変数初期化
						L_W.PhaseNo = 0
						'（メニュー）へ
						DisplayPage()
					Case 1 '開始
						
						'（初期画面）⇒処理開始表示
						If ProcessPageOutStart = False Then
							' When the initial-screen inputs cannot be taken over, the sub leaves
							' and PhaseNo stays 1, so the user remains on this screen.
							Exit Sub
						End If
						' 2016/05/28 due to 付加 フェーズチェック開始
						If L_W.JobNo = 2 Or L_W.JobNo = 4 Then
							' setPhaseFlg opens the project database from the work folder and
							' rewrites tblPhase before any job-specific checks run.
							setPhaseFlg()
						End If
						' end due to 付加
                        ' add start 2017/08/21 estimate
                        If gIni.intEcoMode = 0 Or gIni.intCustomer = EdCustomer.Est Then
                            ' add end 2017/08/21 estimate
                            Select Case L_W.JobNo ' 履歴呼び出し＋最新仕様見積も追加（高集x7台 低集すべて）
                                ' For auto-estimate and re-output jobs, the plan group stored in
                                ' the project's tblPlan must exist in the auto-estimate master,
                                ' and the control file must be present. Otherwise the job is
                                ' refused.
                                Case _M_Strings.EdJobNo.j自動見積書作成, _M_Strings.EdJobNo.j見積再出力
                                    Dim intmstCLDno As Short = 1
                                    Dim iErr1 As Short = 0
                                    ' When OpenKenDB fails, Err.Number stays nonzero and the
                                    ' queries are skipped. intmstCLDno then keeps its default of
                                    ' 1, which passes the check below.
                                    On Error Resume Next
                                    OpenKenDB(Trim(L_W.KanriNo), gIni.strDataFolder)
                                    '都合により、マスタも検索に変更 20160225 自動見積書の場合は最新マスタの整決
                                    If Err.Number = 0 Then
                                        gcmd.CommandText = "select * from tblPlan" 'RecordSetオブジェクト作成 
                                        gdbRD = gcmd.ExecuteReader
                                        ' An empty tblPlan sets PlanNo to 0 and leaves intmstCLDno
                                        ' at 1, so no master check follows.
                                        If gdbRD.HasRows = False Then ' 
                                            L_W.PlanNo = 0 '該当レコードがない場合、図面室情報に切り替える                            
                                        Else
                                            gdbRD.Read()
                                            intmstCLDno = CIntSafty(gdbRD("PlanGroupNo").ToString)
                                        End If
                                        gdbRD.Close()
                                        ' After the project database is closed, the last-write
                                        ' time of the target project folder is set back to
                                        ' gdtKenFolderUpdate, so this read-only access does not
                                        ' change that time. The same close-and-restore pattern is
                                        ' repeated throughout this sub.
                                        If gcnDatabase.State = ConnectionState.Open Then
                                            gcnDatabase.Close()
                                            If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                                                On Error Resume Next
                                                Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                                                On Error GoTo 0
                                            End If
                                        End If
                                    End If
                                    On Error GoTo 0
                                    iErr1 = 0
                                    ' Only group numbers above 1 need the extra master. For
                                    ' example, a PlanGroupNo of 3 requires MstHinAutoSP.mdb,
                                    ' MESC.ctl, and at least one tblHinGroupName_ACHRate row with
                                    ' GroupNo=3.
                                    If intmstCLDno > 1 Then '自動見積書、再出力で最新マスタが存在するか
                                        If My.Computer.FileSystem.FileExists(gIni.strMstaFolder & "\" & "MstHinAutoSP.mdb") = False Then '自動見積用Accessファイルが存在する場合
                                            iErr1 = 1 '上記DBが存在しない場合
                                        Else
                                            Dim App As String 'アプリケーション場所判定
                                            App = My.Application.Info.DirectoryPath
                                            ' When the program runs from a path that contains
                                            ' "\Program Files", the control file is looked for
                                            ' under LocalApplicationData\EfanPlan. Any other
                                            ' location uses a relative path, which is resolved
                                            ' against the current directory.
                                            If App.IndexOf("\Program Files") > 0 Then
                                                Dim strAppFldr As String
                                                Dim strAppData As String
                                                strAppData = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
                                                strAppFldr = ""
                                                If strAppData <> "" Then
                                                    strAppFldr = strAppData & "\EfanPlan"
                                                End If
                                                If My.Computer.FileSystem.FileExists(strAppFldr & "\MESC.ctl") = False Then
                                                    iErr1 = 1
                                                    ' Jumping to labAutoExit skips opening the master
                                                    ' database, because the check has already failed.
                                                    GoTo labAutoExit
                                                End If
                                            Else
                                                If My.Computer.FileSystem.FileExists("MESC.ctl") = False Then
                                                    iErr1 = 1
                                                    GoTo labAutoExit
                                                End If
                                            End If
                                            ' OpenAutoSPDB prepares gcnMstHinAutoSPDatabase, and
                                            ' the connection is assigned to the shared command
                                            ' before the query runs.
                                            OpenAutoSPDB() '******* 20160819 自動見積DBオープン⇒トランザクション コマンド実行
                                            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
                                            gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate " _
                                             & " WHERE GroupNo=" & CStr(intmstCLDno) _
                                             & " ORDER BY RecNo"
                                            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
                                            ' A group with no rows in the master counts as
                                            ' unsupported.
                                            If gdbRDMstHinAuto.HasRows = False Then ' 
                                                iErr1 = 1
                                            End If
                                            gdbRDMstHinAuto.Close()
                                            If gcnMstHinAutoSPDatabase.State = ConnectionState.Open Then
                                                gcnMstHinAutoSPDatabase.Close()
                                            End If
                                        End If
                                    End If
labAutoExit:
                                    ' A refused project loses its whole work-folder copy before
                                    ' the sub returns, and PhaseNo stays 1.
                                    If iErr1 = 1 Then
                                        Dim ErrMessage As String = ""
                                        ErrMessage = "この物件［ " & L_W.KanriNo & " ] は、お使いのV-upⅢでは開く事はできません。" & vbCrLf & "サンプル工業　換気扇ターまで お問い合わせください。"
                                        MsgBox(ErrMessage, MsgBoxStyle.Information, "物件確認")
                                        ''  ↓↓------ 20160206 add 始
                                        Directory.SetLastWriteTime(gIni.strWorkFolder & "\" & L_W.KanriNo, Now)
                                        My.Computer.FileSystem.DeleteDirectory(gIni.strWorkFolder & "\" & L_W.KanriNo, FileIO.DeleteDirectoryOption.DeleteAllContents)
                                        ''  ↑↓------ 20160206 add 終
                                        Exit Sub
                                    End If
                            End Select
                        End If 'end of entry customer new passage 20170705
						
						'チェック追加 作成済みの見積設定を不可とする 2012/04/17
                        Select Case L_W.JobNo ' 履歴呼び出し＋最新仕様見積も追加（高集x7台 自動見積のみ）
						    ' A second check for auto-estimate jobs only. The project is refused
						    ' when chkHinbanRegist or chkRevision_id returns 1.
						    Case _M_Strings.EdJobNo.j自動見積書作成
                                Dim intmstCLDno As Short = 1
                            Dim intmstCLno As Short = 0
                            Dim iErr1 As Short = 0
							On Error Resume Next
							OpenKenDB(Trim(L_W.KanriNo), gIni.strDataFolder)
                            '都合により、マスタも検索に変更 20160225 自動見積書の場合は最新マスタの整決
                            If Err.Number = 0 Then
                                gcmd.CommandText = "select * from tblPlan" 'RecordSetオブジェクト作成 
                                gdbRD = gcmd.ExecuteReader
                                If gdbRD.HasRows = False Then ' 
                                    intmstCLDno = 0
                                    intmstCLno = 0
                                Else
                                    gdbRD.Read()
                                    intmstCLDno = CIntSafty(gdbRD("PlanGroupNo").ToString)
                                    intmstCLno = CIntSafty(gdbRD("PlanNo").ToString)
                                End If
                                gdbRD.Close()
                                'DBクローズ
                                If gcnDatabase.State = ConnectionState.Open Then
                                    gcnDatabase.Close()
                                    If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                                        On Error Resume Next
                                        Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                                        On Error GoTo 0
                                    End If
                                End If
                            End If
							On Error GoTo 0
                            Dim intwk As Short = 0
                            ' chkRevision_id runs only when chkHinbanRegist returns 0. Any result
                            ' other than 1 from either check lets the job go on, so for example a
                            ' result of 2 from the first check skips the second check and does not
                            ' block the job.
                            intwk = chkHinbanRegist(L_W.KanriNo)
                            If intwk = 0 Then
                                intwk = chkRevision_id(L_W.KanriNo)
                            End If
                            If intwk = 1 Then
                                    Dim ErrMessage As String = ""
                                    ErrMessage = "この物件［ " & L_W.KanriNo & " ] は、お使いのV-upⅢでは開く事はできません。" & vbCrLf & "最新の V-upⅢにアップデートしてから、再度お試しください。"
                                    MsgBox(ErrMessage, MsgBoxStyle.Information, "物件確認")
                                    ''  ↓↓------ 20160206 add 始
                                    Directory.SetLastWriteTime(gIni.strWorkFolder & "\" & L_W.KanriNo, Now)
                                    My.Computer.FileSystem.DeleteDirectory(gIni.strWorkFolder & "\" & L_W.KanriNo, FileIO.DeleteDirectoryOption.DeleteAllContents)
                                    ''  ↑↓------ 20160206 add 終
                                    Exit Sub
                                End If
                        End Select
                        Select Case L_W.JobNo ' 履歴呼び出し＋最新仕様見積も追加（高集x7台 自動見積のみ）
                            ' The three Plan fields are cleared first, so a failed database open
                            ' leaves PlanEditDate empty and PlanGroupNoPre at 0.
                            Case _M_Strings.EdJobNo.j自動見積書作成
                                '20160401
                                L_W.PlanEditDate = ""
                                L_W.PlanGroupNoPre = 0
                                L_W.PlanFlg = ""
                                On Error Resume Next
                                OpenKenDB(Trim(L_W.KanriNo), gIni.strDataFolder)
                                If Err.Number = 0 Then
                                    gcmd.CommandText = "select * from tblBukken"
                                    gdbRD = gcmd.ExecuteReader
                                    If gdbRD.HasRows = False Then ' 
                                        ' A project without a tblBukken row is treated as edited
                                        ' today, in yyyy/MM/dd form.
                                        L_W.PlanEditDate = Format(Now, "yyyy/MM/dd")
                                    Else
                                        gdbRD.Read()
                                        L_W.PlanEditDate = Trim(gdbRD("EditDate").ToString)
                                    End If
                                    gdbRD.Close()
                                    '計画日
                                    L_W.PlanGroupNoPre = 0
                                    gcmd.CommandText = "select * from tblPlan"
                                    gdbRD = gcmd.ExecuteReader
                                    If gdbRD.HasRows = False Then ' 
                                        L_W.PlanGroupNoPre = 0
                                    Else
                                        gdbRD.Read()
                                        L_W.PlanGroupNoPre = CIntSafty(gdbRD("PlanGroupNo").ToString)
                                    End If
                                    gdbRD.Close()
                                Else
                                    ' When the project database did not open, group 0 is used, and
                                    ' the master lookup below is then made for GroupNo=0.
                                    L_W.PlanGroupNoPre = 0
                                End If
                                If gcnDatabase.State = ConnectionState.Open Then
                                    gcnDatabase.Close()
                                    If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                                        On Error Resume Next
                                        Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                                        On Error GoTo 0
                                    End If
                                End If
                                On Error GoTo 0
                            ' Every other job is stamped with today's date and group 0, so it
                            ' never counts as older than the master.
                            Case Else
                                L_W.PlanFlg = ""
                                L_W.PlanGroupNoPre = 0
                                L_W.PlanEditDate = Format(Now, "yyyy/MM/dd")
                        End Select
                        Select Case L_W.JobNo
                            Case _M_Strings.EdJobNo.j自動見積書作成
                                ' "ck" is the default result, and it becomes "UD" only in eco mode
                                ' 1 when the master has a newer update date.
                                L_W.PlanFlg = "ck"
                                If gIni.intEcoMode = 1 Then
                                    Dim strPlanDate As String = ""
                                    Dim strImportantPoint As String = "" '20161222
                                    Dim MessageStr As String = ""
                                    OpenAutoPESDB() 'PES自動見積DBオープン
                                    OpenAutoSPDB() 'SP自動見積DBオープン
                                    '20160507 基幹 変更箇所
                                    If L_W.PlanGroupNoPre = EdPESType.ePES Then
                                        gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
                                    Else
                                        gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
                                    End If
                                    gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate" _
                                        & " WHERE GroupNo=" & CStr(L_W.PlanGroupNoPre) _
                                        & " ORDER BY RecNo"
                                    gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
                                    ' Only the first row, in RecNo order, is used, because Exit Do
                                    ' leaves the loop after one Read. When there are no rows,
                                    ' strPlanDate stays "".
                                    Do While gdbRDMstHinAuto.Read()
                                        Dim dtHiduke As Date
                                        dtHiduke = Trim(gdbRDMstHinAuto("UpdateDate").ToString)
                                        strPlanDate = Format(dtHiduke, "yyyy/MM/dd")
                                        strImportantPoint = Trim(gdbRDMstHinAuto("Important").ToString) '20161222

                                        Exit Do
                                    Loop
                                    gdbRDMstHinAuto.Close()
                                    ' This is a string comparison. It matches date order only
                                    ' because both sides are zero-padded year/month/day text. An
                                    ' empty strPlanDate never compares as greater, so "ck" is
                                    ' kept. An empty PlanEditDate is smaller than any master date,
                                    ' so "UD" is set.
                                    If L_W.PlanEditDate < strPlanDate Then
                                        L_W.PlanFlg = "UD" '更新日付
                                    Else
                                        L_W.PlanFlg = "ck" '更新日付
                                    End If
                                    ' The warning appends the master's Important text from the
                                    ' same first row.
                                    If L_W.PlanFlg = "UD" Then '更新日付
                                        MessageStr = ""
                                        MessageStr = "本プランは、現在の客先仕様より以前に作成されています。" & vbCrLf &
                                            "使用品番、見積書追加品番などが変更されている可能性があります。" & vbCrLf &
                                            "仕様確認をして下さい。"
                                        MessageStr = MessageStr & vbCrLf & vbCrLf & "【重要Point】" & vbCrLf & "　" & strImportantPoint '20161222
                                        MsgBox(MessageStr, MsgBoxStyle.Information, "プラン作成日確認")
                                    End If
                                End If
                        End Select

                        Select Case L_W.JobNo
                            ' Only these four job types copy the reference-output setting from the
                            ' ini into the work variables.
                            Case _M_Strings.EdJobNo.j平面図入力, _M_Strings.EdJobNo.j高集熱負荷計算弁別選定, _M_Strings.EdJobNo.j自動見積書作成, _M_Strings.EdJobNo.j簡易負荷計算弁別選定
                                L_W.SankouOutLocal = gIni.intSankouOut
                        End Select

                        L_W.UndoMDBCnt = 1 'V3 20130831
                        Select Case L_W.JobNo
                            ' The project database is closed and its folder time restored before
                            ' the external program is started. The routing then sets PhaseNo 3 and
                            ' calls LinkExe.
                            Case _M_Strings.EdJobNo.j平面図入力, _M_Strings.EdJobNo.j見積再出力
                                ' add start estimate
                                ' add start 再印刷ルート全般　20171024！
                                If gcnDatabase.State = ConnectionState.Open Then
                                    gcnDatabase.Close()
                                    If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                                        On Error Resume Next
                                        Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                                        On Error GoTo 0
                                    End If
                                End If
                                ' add end
                                '図面室処理へ
                                L_W.PhaseNo = 3
                                ' On success the form unloads. On failure the phase goes back to
                                ' 1, so the initial screen stays usable.
                                If LinkExe() = True Then
                                    blnUnload = True
                                Else
                                    L_W.PhaseNo = 1
                                End If

                            ' Same hand-off as above, except that PhaseNo is set before the
                            ' database is closed.
                            Case _M_Strings.EdJobNo.j系統図入力, _M_Strings.EdJobNo.j内訳明細入力確認
                                '図面室処理へ
                                ' add start Folder Update
                                L_W.PhaseNo = 3
                                If gcnDatabase.State = ConnectionState.Open Then
                                    gcnDatabase.Close()
                                    If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                                        On Error Resume Next
                                        Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                                        On Error GoTo 0
                                    End If
                                End If
                                ' add end
                                If LinkExe() = True Then
                                    blnUnload = True
                                Else
                                    L_W.PhaseNo = 1
                                End If
                            ' Property-information jobs stay inside this form, and the work
                            ' variables are reset so the initial screen is shown again.
                            Case _M_Strings.EdJobNo.j物件情報
                                L_WInit() 'Work変数初期化
                                L_W.PhaseNo = 1
                                DisplayPage()
                                '（初期画面）へ
                            Case _M_Strings.EdJobNo.j見積作成_印刷
                                'ナショナルへ
                                L_W.PhaseNo = 13
                                ' Success exits at once and failure falls through to phase 1. The
                                ' effect is the same as the If/Else branches above.
                                If LinkExe() = True Then
                                    blnUnload = True
                                    Exit Sub
                                End If
                                L_W.PhaseNo = 1
                            Case _M_Strings.EdJobNo.jDXF読込
                                ' L_WInit clears the work variables before PhaseNo 15 is set, so
                                ' LinkExe receives the new phase with otherwise reset values.
                                L_WInit() 'Work変数初期化
                                'DXF読込へ
                                L_W.PhaseNo = 15
                                If LinkExe() = True Then
                                    blnUnload = True
                                    Exit Sub
                                End If
                                L_W.PhaseNo = 1
                        End Select
                    ' PF5 on the initial screen resets the work variables and unloads the form
                    ' without going back to the menu.
                    Case _M_Strings.FunctionKey.PF5Key '終了（キャンセル）
                        L_WInit()
                        blnUnload = True
                End Select
                '（終了確認表示）
            Case 2
                ' In the end-confirmation phase only PF5 does anything. Other buttons are ignored.
                Select Case Index
                    Case _M_Strings.FunctionKey.PF5Key
                        L_WInit() 'Work変数初期化
                        blnUnload = True
                End Select
        End Select
	End Sub
	
	''' <summary>
	''' Opens the project database in the work folder and tests only whether tables have rows. It
	''' then sets the tblPhase columns to 0 or 1. Every UPDATE has no WHERE clause, so each
	''' statement changes all rows of tblPhase. The connection is left open for later use of gcmd.
	''' </summary>
	Private Sub setPhaseFlg()
		Dim id As Short ' zumenID
		Dim pr_ck As Short = 0
		Dim ck As Short = 0
		Dim pr_ck2 As Short = 0
		Dim ck1 As Short = 0
		'2018-11-1４  （示通マスタ変更）
		OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
		gcmd.CommandText = "select * from tblRoom" 'RecordSetオブジェクト作成 
		gdbRD = gcmd.ExecuteReader
		If gdbRD.HasRows = False Then ' 
		Else
			pr_ck = 1
		End If
		gdbRD.Close()
		' id becomes 1 when tblZumen has any row, and only then is tblRoom checked for ZumenID=8.
		id = 0
		Dim id9 As Short = 0
		gcmd.CommandText = "select * from tblZumen"
		gdbRD = gcmd.ExecuteReader
		If gdbRD.HasRows = False Then ' 
		Else
			id = 1
		End If
		gdbRD.Close()
		If id = 1 Then
			gcmd.CommandText = "select * from tblRoom WHERE ZumenID=8"
			gdbRD = gcmd.ExecuteReader
			If gdbRD.HasRows = False Then
			Else
				id9 = 1
			End If
			gdbRD.Close()
		End If
		' Only PlanNo 80 gets the detailed recalculation. Every other plan number clears Planning,
		' CalcDuctSpec and CalcDuct.
		Select Case L_W.PlanNo
			Case 80 '計画目標 = "高集熱負荷計算弁別選定"
				' When rooms with ZumenID=8 exist, the three flags are cleared as in Case Else.
				' The other checks are skipped, and Edit1, Edit2, Print and Select are left
				' unchanged.
				If id9 = 1 Then
					gcmd.CommandText = "Update tblPhase SET mcintPhasePlanning = 0"
					gcmd.ExecuteNonQuery()
					gcmd.CommandText = "Update tblPhase SET mcintPhaseCalcDuctSpec = 0"
					gcmd.ExecuteNonQuery()
					gcmd.CommandText = "Update tblPhase SET mcintPhaseCalcDuct = 0"
					gcmd.ExecuteNonQuery()
					GoTo Back
				End If
				' pr_ck2, ck1 and ck record whether tblZukeiD, tblDevD and tblHinbanK have rows.
				' The flag updates below depend on these three values.
				gcmd.CommandText = "select * from tblZukeiD"
				gdbRD = gcmd.ExecuteReader
				If gdbRD.HasRows = False Then ' 
				Else
					pr_ck2 = 1
				End If
				gdbRD.Close()
				gcmd.CommandText = "select * from tblDevD"
				gdbRD = gcmd.ExecuteReader
				If gdbRD.HasRows = False Then ' 
				Else
					ck1 = 1
				End If
				gdbRD.Close()
				gcmd.CommandText = "select * from tblHinbanK"
				gdbRD = gcmd.ExecuteReader
				If gdbRD.HasRows = False Then ' 
				Else
					ck = 1
				End If
				gdbRD.Close()
				'*********************
				If pr_ck2 = 1 Then
					' The updates run in order, so a later statement wins. Print is first cleared
					' when tblZukeiD is empty, but it ends as 1 whenever tblHinbanK has rows,
					' because the ck branch runs afterwards.
					gcmd.CommandText = "Update tblPhase SET mcintPhasePlanning = 1"
					gcmd.ExecuteNonQuery()
				Else
					gcmd.CommandText = "Update tblPhase SET mcintPhasePlanning = 0"
					gcmd.ExecuteNonQuery()
					gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit1 = 0"
					gcmd.ExecuteNonQuery()
					gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit2 = 0"
					gcmd.ExecuteNonQuery()
					gcmd.CommandText = "Update tblPhase SET mcintPhasePrint = 0"
					gcmd.ExecuteNonQuery()
				End If
				' CalcDuctSpec is set to 1 by rows in either tblDevD or tblHinbanK, and it is
				' never cleared on this path. For example, rows in tblZukeiD only, with both other
				' tables empty, give Planning=1, Edit1=0, Edit2=0, Print=0 and Select=0, with
				' CalcDuctSpec and CalcDuct unchanged.
				If ck1 = 1 Then
					gcmd.CommandText = "Update tblPhase SET mcintPhaseCalcDuctSpec = 1"
					gcmd.ExecuteNonQuery()
				End If
				If ck = 1 Then
					gcmd.CommandText = "Update tblPhase SET mcintPhaseCalcDuctSpec = 1"
					gcmd.ExecuteNonQuery()
					gcmd.CommandText = "Update tblPhase SET mcintPhaseCalcDuct = 1"
					gcmd.ExecuteNonQuery()
					gcmd.CommandText = "Update tblPhase SET mcintPhasePrint = 1"
					gcmd.ExecuteNonQuery()
				Else
					gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit1 = 0"
					gcmd.ExecuteNonQuery()
					gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit2 = 0"
					gcmd.ExecuteNonQuery()
					gcmd.CommandText = "Update tblPhase SET mcintPhasePrint = 0"
					gcmd.ExecuteNonQuery()
				End If
				' Select is cleared on every PlanNo 80 path except the ZumenID=8 jump.
				gcmd.CommandText = "Update tblPhase SET mcintPhaseSelect = 0"
				gcmd.ExecuteNonQuery()
Back: 
			' The Back label sits at the end of the Case 80 block, so the GoTo simply leaves the
			' Select Case.
			Case Else
				gcmd.CommandText = "Update tblPhase SET mcintPhasePlanning = 0"
				gcmd.ExecuteNonQuery()
				gcmd.CommandText = "Update tblPhase SET mcintPhaseCalcDuctSpec = 0"
				gcmd.ExecuteNonQuery()
				gcmd.CommandText = "Update tblPhase SET mcintPhaseCalcDuct = 0"
				gcmd.ExecuteNonQuery()
		End Select
	End Sub
	
	
	''' <summary>
	''' Shows the initial-screen panel, hides the menu, and loads the first two lines of SYOKI.DAT
	''' into the matching text boxes. No error path is handled here, so the function always returns
	''' True when it finishes.
	''' </summary>
	Public Function ProcessPageInSyoki() As Boolean
		
		Dim i As Short
		Dim fn As Short
		Dim SyokiName As String
		Dim ctlSyoki As System.Windows.Forms.Control
		Dim strCTLName As String
		Dim strDAT(5) As String
		
		panSyoki.Visible = True
		gboxMenu.Visible = False
		lblAcro.Visible = False
		gboxKigen.Visible = False
		
		SyokiName = gIni.strUserFolder & "\SYOKI.DAT"
		' まだ存在していない（初めてシステム起動した）時には作成
		If My.Computer.FileSystem.FileExists(SyokiName) = False Then
			' On first use the user folder is created, and the file is seeded with six empty
			' lines, so the read below always finds lines to read.
			If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then
				My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
			End If
			fn = FreeFile()
			FileOpen(fn, SyokiName, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)
			For i = 0 To 5
				PrintLine(fn, "")
			Next i
			FileClose(fn)
		End If
		' 初期表示
		fn = FreeFile()
		FileOpen(fn, SyokiName, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
		For i = 0 To 1
			If EOF(fn) = False Then
				strDAT(i) = LineInput(fn)
				strCTLName = "txtSyoki_" & i
				' Controls are found by name, so a line is loaded only when a control named
				' txtSyoki_0 or txtSyoki_1 exists. A control that cannot be found is skipped.
				ctlSyoki = FindControl(Me, strCTLName)
				If ctlSyoki Is Nothing = False Then
					ctlSyoki.Text = strDAT(i)
				End If
			Else
				Exit For
			End If
		Next 
		FileClose(fn)

		' The SP initialisation button is shown only in eco mode 1.
		If gIni.intEcoMode = 1 Then
			cmdSP_Init.Visible = True
		Else
			cmdSP_Init.Visible = False
		End If
		
		ProcessPageInSyoki = True
		
	End Function
	
End Class
