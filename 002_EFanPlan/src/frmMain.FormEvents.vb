' Runs the main form's lifecycle. Load restores window placement and mode flags. The first
' Activated event copies newer updater programs and a DLL from the master folder, creates user
' folders and databases, reads running-cost settings and adds a missing tblColorName table, then
' shows the start page or follows command-line job and phase arguments. ProcessPageOutSyoki offers
' recovery of an unfinished job once, saves the designer entries and makes sure the master file
' and ledger tables exist. Closing confirms, saves settings, then closes other forms and the
' shared connections. The Tag value "Initialize" and the flags mintStartINI_Chk and
' mintUploadStart control which of these steps run.
Imports EFanPlan.basCommon
Imports EFanPlan.basFanPlanning
Imports System.Data.OleDb
Imports System.IO
Imports C1.C1Zip
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.Form

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False when the user chooses to recover the previous job, whether or not LinkExe
    ''' succeeds, so the caller does not continue; returns True after the files and tables have been
    ''' prepared.
    ''' </summary>
    Public Function ProcessPageOutSyoki() As Boolean

        Dim intCt1 As Short
        Dim intCt2 As Short
        Dim Filenum As Short
        Dim strFileName As String
        Dim ret As Boolean

        ret = False
        ' mintStartINI_Chk is set to 0 at startup in frmMain_Activated and set to 1 here, so the
        ' recovery prompt and the field reset run only on the first call after startup.
        If mintStartINI_Chk = 0 Then
            mintStartINI_Chk = 1

            ' Recovery is offered only when a job number is stored and its work folder still holds
            ' EFanPlan.mdb, which this code treats as a job that was not closed normally.
            If Trim(L_W.KanriNo) <> "" Then
                If My.Computer.FileSystem.DirectoryExists(gIni.strWorkFolder & "\" & L_W.KanriNo) Then
                    If My.Computer.FileSystem.FileExists(gIni.strWorkFolder & "\" & L_W.KanriNo & "\" & "EFanPlan.mdb") Then
                        If MsgBox("前回処理した物件が正常に終了されていません。" & vbCrLf & _
                               "　　管理No= " & L_W.KanriNo & vbCrLf & _
                               "データを復活しますか？", _
                          MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, _
                          "V-upⅢ いい換気プラン") = MsgBoxResult.Yes Then

                            MsgBox("物件情報画面を表示します。" & vbCrLf & "必要に応じて データ保存してください。", MsgBoxStyle.Information, _
                                "V-upⅢ いい換気プラン")
                            ' Phase 3 is the job information phase, the same value the command
                            ' line can pass to go straight there.
                            L_W.PhaseNo = 3
                            If LinkExe() Then
                                Me.Close()
                                ' The form is closing, so ret stays False and the caller stops.
                                Return ret
                            End If
                            Return ret
                        End If
                    End If
                End If
            End If

            ' Reached when there is nothing to recover or the user answers No, so the working
            ' record starts empty for a new job.
            Call L_WInit()

            L_W.Ratio = 0#
            L_W.OffsetX = 0#
            L_W.OffsetY = 0#
            L_W.RoomHeight = 0
            L_W.FloorName = ""
            L_W.RoomMat = 0
            L_W.VerNo = ""
            L_W.PrnPlanSw = 0
            L_W.RoomHeight = 0

        End If

        ' Taken after the reset above, so the designer typed on this page survives into the new
        ' working record.
        L_W.Parson = Trim(txtSyoki_1.Text)  '設計者

        strFileName = gIni.strUserFolder & "\" & "SYOKI.DAT"

        'ローカルユーザーデータに保存
        Filenum = FreeFile()
        ' The file is opened for output and locked for reading and writing, so it is replaced on
        ' every call and no other process can read it while it is being written.
        FileOpen(Filenum, strFileName, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)

        ' The loop runs twice, so the file always holds four lines: both text boxes, then both
        ' again.
        For intCt2 = 0 To 1
            PrintLine(Filenum, txtSyoki_0.Text)
            PrintLine(Filenum, txtSyoki_1.Text)
        Next

        FileClose(Filenum)

        strFileName = gIni.strUserFolder & "\" & "MstKanki_E.DAT"

        ' An existing user copy is never overwritten, so local edits to MstKanki_E.DAT persist
        ' across runs.
        If My.Computer.FileSystem.FileExists(strFileName) = False Then
            'コピー先にファイルが存在しないとき
            On Error Resume Next

            '読込
            My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\" & "MstKanki_E.DAT", strFileName, True)
            ' With Resume Next active, a failed copy (for example a missing master file) only
            ' shows up in Err.Number, and a default file is then built instead.
            If Err.Number <> 0 Then

                '機種コード,台数
                Filenum = FreeFile()
                FileOpen(Filenum, strFileName, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)

                ' The default file has one header line, then two-digit group codes followed by
                ' two-digit item numbers, 34 lines in all. For example, group "01" and item 7 give
                ' "01" & Format(7, "00") = "0107".
                PrintLine(Filenum, "000001")
                For intCt1 = 1 To 3
                    PrintLine(Filenum, "00" & Format(intCt1, "00"))
                Next

                '製品型番,台数
                For intCt1 = 1 To 10
                    PrintLine(Filenum, "01" & Format(intCt1, "00"))
                Next

                '吸込口位置、フード台数
                For intCt1 = 1 To 10
                    PrintLine(Filenum, "02" & Format(intCt1, "00"))
                Next

                '一括スイッチ、調光スイッチ台数
                For intCt1 = 1 To 10
                    PrintLine(Filenum, "03" & Format(intCt1, "00"))
                Next

                FileClose(Filenum)
            End If

            ' Turns error trapping back on, so failures in the table checks below raise normally.
            On Error GoTo 0

        End If

        'テーブルがなければ、作成、あればバックアップ
        '台帳
        Call ChkDBTableKaisya()

        'テーブルがなければ、作成、あればバックアップ
        '機器データ
        Call ChkDBTableKaisya_kanki()

        'テーブルがなければ、作成,あればバックアップ
        '特定納材
        Call ChkDBTableKaisya_PQ()

        ' Hides the one-touch setup button when a new job starts.
        If cmdSP_Init.Visible Then
            ' ワンタッチの不具合修正(フロア/部屋追加時に、下段のリストが表示される不具合２）
            ' 新規起動時に ワンタッチ初期設定を表示しない。
            cmdSP_Init.Visible = False
        End If

        ret = True
        Return ret

    End Function

    Private Sub プラン作成修正ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Runs on every activation, but the Tag test limits the work to the first activation after
    ''' Load; Tag is cleared on each exit path.
    ''' </summary>
    Private Sub frmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        Dim strPrgName As String
        Dim strPrgNameN As String
        Dim strDocName As String

        Dim strOS_Name As String            ' OS
        Dim OS As OperatingSystem           ' OS情報取得用

        Dim strOS_NameN As String            ' OS名（更新後）
        Dim OSN As OperatingSystem           'OS情報取得用（更新後）

        Dim cnnOleDb As OleDbConnection
        Dim cmdOleDb As OleDbCommand
        Dim strDSN As String

        Dim dt As DataTable
        Dim dr As DataRow
        Dim blnExists As Boolean
        Dim strTableName As String

        If Me.Tag = "Initialize" Then
            Me.Cursor = Cursors.WaitCursor

            ' When chkVup2Proc returns False, another instance is reported and the process ends at
            ' once. Tag is cleared first so no later activation repeats this block.
            If chkVup2Proc() = False Then
                Me.Tag = ""
                MsgBox("既に「V-upⅢ いい換気プラン」が起動されています。", MsgBoxStyle.OkOnly, Me.Text)
                End
            End If

            ' A length of 1 means only the program path was passed, which is a normal interactive
            ' start.
            If Environment.GetCommandLineArgs().Length = 1 Then 'コマンドライン引数なし

                ' The file ending in "N" is a newly delivered updater. It replaces
                ' EFanPlanUp00.EXE only when its timestamp is later. Resume Next lets a failed
                ' copy pass silently.
                strPrgName = My.Application.Info.DirectoryPath & "\EFanPlanUp00N.EXE"
                strPrgNameN = My.Application.Info.DirectoryPath & "\EFanPlanUp00.EXE"
                On Error Resume Next
                If My.Computer.FileSystem.FileExists(strPrgName) Then
                    'つなぎプロ前プログラムが所在する場合、作成日時が異なっていれば
                    If FileSystem.FileDateTime(strPrgName) > FileSystem.FileDateTime(strPrgNameN) Then
                        ' The OS name is worked out from platform and version. For example,
                        ' version 6.1 on Win32NT has major 6 and minor 1, so it is named
                        ' "Windows7".
                        OS = Environment.OSVersion
                        strOS_Name = "不明"
                        Select Case OS.Platform
                            Case PlatformID.Win32Windows  'Windows95(=0),Millenniumエディション(=90)
                                If OS.Version.Major = 4 Then
                                    Select Case OS.Version.Minor
                                        Case 0      'Windows95
                                            strOS_Name = "Windows 95"
                                        Case 10     'Windows98
                                            strOS_Name = "Windows 98"
                                        Case 90     'Windows Millenniumエディション
                                            strOS_Name = "Windows Me"
                                    End Select
                                End If
                            Case PlatformID.Win32NT  'Windows NT 4.0 (=3)
                                If OS.Version.Major = 4 Then
                                    strOS_Name = "Windows NT 4.0"
                                ElseIf OS.Version.Major = 5 Then
                                    'Windows2000(=0), XP(=1) Server2003(=2)
                                    Select Case OS.Version.Minor
                                        Case 0      'Windows2000
                                            strOS_Name = "Windows 2000"
                                        Case 1      'Windows XP
                                            strOS_Name = "Windows XP"
                                        Case 2      'Windows Server 2003
                                            strOS_Name = "Windows Server 2003"
                                    End Select
                                ElseIf OS.Version.Major >= 6 Then
                                    'Windows7=6.1
                                    'Windows8
                                    Select Case OS.Version.Minor
                                        Case 0      'Windows Vista
                                            strOS_Name = "Windows Vista"
                                        Case Else   '上記以外
                                            strOS_Name = "Windows7"
                                    End Select
                                End If
                        End Select
                        ' Any major version of 6 or above takes this branch, whatever name was
                        ' chosen. The copy then shows the standard file dialogs, and if the user
                        ' cancels, nothing happens instead of an error being raised.
                        If strOS_Name = "Windows Vista" Or strOS_Name = "Windows7" Or OS.Version.Major >= 6 Then
                            My.Computer.FileSystem.CopyFile(strPrgName, strPrgNameN, FileIO.UIOption.AllDialogs, FileIO.UICancelOption.DoNothing)
                        Else
                            ' Older systems overwrite the target silently.
                            My.Computer.FileSystem.CopyFile(strPrgName, strPrgNameN, True)
                        End If
                    End If
                End If
                On Error GoTo 0
                ' The same replacement step for the "S" updater pair, using its own variables.
                strPrgName = My.Application.Info.DirectoryPath & "\EFanPlanUp00SN.EXE"
                strPrgNameN = My.Application.Info.DirectoryPath & "\EFanPlanUp00S.EXE"
                On Error Resume Next
                If My.Computer.FileSystem.FileExists(strPrgName) Then
                    'サーバーコピー前プログラムが所在する場合、作成日時が異なっていれば
                    If FileSystem.FileDateTime(strPrgName) > FileSystem.FileDateTime(strPrgNameN) Then
                        OSN = Environment.OSVersion
                        strOS_NameN = "不明"
                        Select Case OSN.Platform
                            Case PlatformID.Win32Windows  'Windows95(=0),Millenniumエディション(=90)
                                If OSN.Version.Major = 4 Then
                                    Select Case OSN.Version.Minor
                                        Case 0      'Windows95
                                            strOS_NameN = "Windows 95"
                                        Case 10     'Windows98
                                            strOS_NameN = "Windows 98"
                                        Case 90     'Windows Millenniumエディション
                                            strOS_NameN = "Windows Me"
                                    End Select
                                End If
                            Case PlatformID.Win32NT  'Windows NT 4.0 (=3)
                                If OSN.Version.Major = 4 Then
                                    strOS_NameN = "Windows NT 4.0"
                                ElseIf OSN.Version.Major = 5 Then
                                    'Windows2000(=0), XP(=1) Server2003(=2)
                                    Select Case OSN.Version.Minor
                                        Case 0      'Windows2000
                                            strOS_NameN = "Windows 2000"
                                        Case 1      'Windows XP
                                            strOS_NameN = "Windows XP"
                                        Case 2      'Windows Server 2003
                                            strOS_NameN = "Windows Server 2003"
                                    End Select
                                ElseIf OSN.Version.Major >= 6 Then
                                    'Windows7=6.1
                                    'Windows8
                                    Select Case OSN.Version.Minor
                                        Case 0      'Windows Vista
                                            strOS_NameN = "Windows Vista"
                                        Case Else   '上記以外
                                            strOS_NameN = "Windows7"
                                    End Select
                                End If
                        End Select
                        If strOS_NameN = "Windows Vista" Or strOS_NameN = "Windows7" Or OSN.Version.Major >= 6 Then
                            My.Computer.FileSystem.CopyFile(strPrgName, strPrgNameN, FileIO.UIOption.AllDialogs, FileIO.UICancelOption.DoNothing)
                        Else
                            My.Computer.FileSystem.CopyFile(strPrgName, strPrgNameN, True)
                        End If
                    End If
                End If
                On Error GoTo 0

                'dll配置処理
                strDocName = "\DXF2Vup.dll"
                On Error Resume Next
                ' DXF2Vup.dll in the program folder is refreshed from the master folder when the
                ' master copy is newer, or copied when the program folder lacks it. If the master
                ' folder has no copy, nothing changes.
                If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & strDocName) Then
                    If My.Computer.FileSystem.FileExists(gIni.strMstaFolder & strDocName) Then
                        'つなぎプロ本体フォルダ\DXF2Vup.dllが存在する場合
                        'つなぎプロ本体フォルダのDXF2Vup.dllの作成日時の方が新しい場合、ワークフォルダにコピー
                        If FileSystem.FileDateTime(gIni.strMstaFolder & strDocName) > _
                            FileSystem.FileDateTime(My.Application.Info.DirectoryPath & strDocName) Then
                            My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & strDocName, My.Application.Info.DirectoryPath & strDocName, True)
                        End If
                    End If
                Else
                    '.exeフォルダにDXF2Vup.dllが存在しない場合
                    If My.Computer.FileSystem.FileExists(gIni.strMstaFolder & strDocName) Then
                        My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & strDocName, My.Application.Info.DirectoryPath & strDocName, True)
                    End If
                End If
                On Error GoTo 0


                'データフォルダないときは作成
                On Error Resume Next
                ' The user folder must exist before the database copies below, which write into
                ' it.
                If Not My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) Then 'ローカルユーザーフォルダ
                    My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
                End If
                On Error GoTo 0

                On Error Resume Next
                If Not My.Computer.FileSystem.DirectoryExists(gIni.strPicPQFolder) Then 'ローカルユーザー下の \PQフォルダ
                    My.Computer.FileSystem.CreateDirectory(gIni.strPicPQFolder)
                End If
                On Error GoTo 0

                'データベースファイルないときはコピー
                strDocName = "\MethodDB.mdb"
                On Error Resume Next
                ' The master databases are copied only if missing, so the user's existing data is
                ' never replaced.
                If Not My.Computer.FileSystem.FileExists(gIni.strUserFolder & strDocName) Then
                    My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & strDocName, gIni.strUserFolder & strDocName, True)
                End If
                On Error GoTo 0

                'データベースファイルないときはコピー(RunCostDB追加)
                strDocName = "\RunCostDB.mdb"
                On Error Resume Next
                If Not My.Computer.FileSystem.FileExists(gIni.strUserFolder & strDocName) Then
                    My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & strDocName, gIni.strUserFolder & strDocName, True)
                End If
                On Error GoTo 0

                ''''テーブルtblColorName(tblCost)が追加されていない場合の処理
                '台帳フォルダーを開く
                cnnOleDb = New OleDbConnection()
                cmdOleDb = New OleDbCommand()
                blnExists = False
                strTableName = "tblCost"

                ' strDocName still holds "\RunCostDB.mdb" here, so both connection strings point
                ' at the user copy of RunCostDB.
                strDSN = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                         gIni.strUserFolder & strDocName

                cnnOleDb.ConnectionString = strDSN
                ' ReadRunCostTable opens and closes the connection itself, so the same connection
                ' object can be opened again just below.
                Call ReadRunCostTable(cnnOleDb, cmdOleDb, strTableName)

                '台帳フォルダーを開く
                strDSN = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                         gIni.strUserFolder & strDocName

                cnnOleDb.ConnectionString = strDSN
                ' Error trapping is off here, so a failure to open the user RunCostDB raises an
                ' exception from this handler.
                cnnOleDb.Open()
                cmdOleDb.Connection = cnnOleDb
                strTableName = "tblColorName"
                blnExists = False

                'データベース内のテーブル一覧を取得する
                dt = cnnOleDb.GetOleDbSchemaTable( _
                    OleDbSchemaGuid.Tables, _
                    New Object() {Nothing, Nothing, Nothing, "TABLE"})

                'すべてのデータテーブルをロードする
                For Each dr In dt.Rows

                    ' Column index 2 of the Tables schema rowset is TABLE_NAME.
                    If strTableName = dr(2) Then
                        blnExists = True
                        Exit For
                    End If
                Next dr

                If blnExists = False Then
                    'tblColorNameが無ければマスタからコピー
                    ' MstDataにデータがあれば、データをコピーする。
                    Dim sDataSouceDB As String
                    Dim intRecCnt1 As Short

                    '--- マスターの データベースパスを作成 ---
                    intRecCnt1 = 1
                    ' Jet SQL lets a table in another database file be named as
                    ' [;database=path].table. That is how the master RunCostDB is read here
                    ' without a second connection.
                    sDataSouceDB = "[;database=" & gIni.strMstaFolder & "\RunCostDB.mdb]."

                    ' SELECT INTO creates tblColorName in the user database and copies every
                    ' master row into it in one statement.
                    cmdOleDb.CommandText = "select * into " & strTableName & " from " _
                                               & sDataSouceDB & strTableName
                    cmdOleDb.ExecuteNonQuery()

                End If

                cnnOleDb.Close()

                On Error GoTo 0
                ' Allows the recovery check in ProcessPageOutSyoki to run on its first call.
                mintStartINI_Chk = 0
                L_W.PhaseNo = 0
                DisplayPage()

            Else  'コマンドライン引数あり

                Me.Tag = ""

                'StartUpコマンドライン
                'JobNo,PhaseNo,【KanriNo】（物件情報で登録した管理Ｎｏを設定する場合、省略可）

                L_W.JobNo = CIntSafty(Environment.GetCommandLineArgs()(1).ToString)
                If Environment.GetCommandLineArgs().Length > 2 Then
                    L_W.PhaseNo = CIntSafty(Environment.GetCommandLineArgs()(2).ToString)
                End If

                ' An upper bound of 3 means exactly three arguments after the program path. For
                ' example, "prog 12 3 A01" sets JobNo 12, PhaseNo 3 and KanriNo "A01".
                If Environment.GetCommandLineArgs().GetUpperBound(0) = 3 Then
                    L_W.KanriNo = Trim(Environment.GetCommandLineArgs()(3).ToString)
                End If

                Select Case L_W.PhaseNo
                    ' Phase 3 needs no preparation, so it falls straight through to DisplayPage.
                    Case 3 '物件情報入力フェーズ
                    Case 0, 1 '初期起動
                        '0:初期起動（ロック情報あり）
                        '1:初期起動（ロック情報なし）
                        '物件情報の「管理番号/物件名/設計者/保存世代数」の初期表示
                        If ProcessPageInStart() = False Then
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                End Select

                If L_W.MenuSw = 1 Then
                End If

                DisplayPage()

            End If
            Me.Cursor = Cursors.Default
            Me.Tag = ""
        End If
    End Sub

    ''' <summary>
    ''' Reads the first row of the cost table into gIni. The defaults are used when the table has
    ''' no rows or cannot be read.
    ''' </summary>
    Private Sub ReadRunCostTable(ByVal cnnOleDb As OleDbConnection, ByVal cmdOleDb As OleDbCommand, ByVal strTableName As String)
        Dim LukOleDbDr1 As OleDbDataReader = Nothing

        Try
            ' The connection is opened here and always closed in Finally, so the caller gets it
            ' back closed even on error.
            cnnOleDb.Open()
            cmdOleDb.Connection = cnnOleDb
            cmdOleDb.CommandText = "select * from " & strTableName

            'デフォルトデータにRecordがある場合
            LukOleDbDr1 = cmdOleDb.ExecuteReader

            'すべてのレコードをロードする
            If LukOleDbDr1.HasRows = False Then
                '新規(データが１件もない場合)

                gIni.sngRunCost = 31                  '電気料金
                gIni.intTax = 10                      '消費税率（未登録）= 10%
                gIni.intTaxDispFlg = 0                '消費税率計算方法（未登録）-> 内 税
            Else

                ' Only the first row is used, because the loop exits after one read.
                While LukOleDbDr1.Read()
                    gIni.sngRunCost = CSngSafty(LukOleDbDr1("RunCost").ToString)
                    gIni.intTax = CIntSafty(LukOleDbDr1("ConsTax").ToString)
                    gIni.intTaxDispFlg = CIntSafty(LukOleDbDr1("TaxDispFlg").ToString)
                    Exit While
                End While
            End If
        Catch ex As Exception
            ' The same defaults as the no-rows case, so any read error (missing table or missing
            ' column) still leaves usable values in gIni.
            gIni.sngRunCost = 31
            gIni.intTax = 10
            gIni.intTaxDispFlg = 0
        Finally
            If LukOleDbDr1 IsNot Nothing Then
                LukOleDbDr1.Close()
            End If
            cnnOleDb.Close()
        End Try
    End Sub

    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    ''' <summary>
    ''' Asks for confirmation, saves settings, then closes the other forms and the open database
    ''' connections. The original e.Cancel value is kept and put back at the end, so the form closes
    ''' unless the user says No.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim blnCancel As Boolean
        Dim rep As Form
        Dim cColsingReason As CloseReason

        blnCancel = e.Cancel                'Cancelの初期値を退避する。
        cColsingReason = e.CloseReason

        ' After the updater has been started, the prompt and the saving of settings are skipped,
        ' but the other forms and the connections are still closed at L_END.
        If mintUploadStart = 1 Then
            GoTo L_END              'アップロード処理時は後処理スキップ
        End If

        ' When mintINI_DelFg is 1, the prompt and the saving of settings are skipped.
        If (mintINI_DelFg = 1) Then
            GoTo L_post_process
        End If

        '終了時に確認メッセージを表示
        If MsgBox("終了します。" + vbCrLf + "よろしいですか？", _
                  MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, _
                  "V-upⅢ いい換気プラン") = MsgBoxResult.No Then

            ' The close is cancelled and the handler exits before the cleanup, so every form and
            ' connection stays open.
            e.Cancel = True
            If L_W.PhaseNo = 0 Then
                cmdEULA.Visible = True
            End If
            Exit Sub

        Else
            L_WInit()

            'ウインドウの位置および大きさを記憶
            If Me.WindowState = FormWindowState.Maximized Then
                ' The value 2 matches FormWindowState.Maximized. frmMain_Load assigns this number
                ' straight back to WindowState, so a maximized window reopens maximized. Position
                ' and size are stored only for a normal window.
                gIni.intWindowState = 2
            Else
                gIni.intWindowState = 0
                gIni.lngLeft = Me.Left
                gIni.lngTop = Me.Top
                gIni.lngWidth = Me.Width
                gIni.lngHeight = Me.Height
            End If

            'フォームのデフォルト値を保存する
            gIni.WriteSettings()
            '物件情報の「管理番号/物件名/設計者」の初期表示（前回の情報を設定するため）
            L_W.WriteSettings()

        End If

L_post_process:
L_END:
        On Error Resume Next
        ' The open forms are copied to an array first, because closing a form while enumerating
        ' OpenForms would change the collection during the loop.
        Dim arrForms(My.Application.OpenForms.Count - 1) As Form
        Call DirectCast(My.Application.OpenForms, System.Collections.ICollection).CopyTo(arrForms, 0)
        For Each rep In arrForms
            'OpenFormsのすべてのフォームのNameをテストする
            '他に開いているフォームでのName値がメインフォームと一致しないものならば閉じる
            If rep.Name <> Me.Name Then
                rep.Close()
            End If
        Next

        'データーベースのクローズ
        If gcnDatabase.State = ConnectionState.Open Then
            gcmd.Dispose()
            gcnDatabase.Close()
            '更新日時のみを戻す処理
            '特殊処理_強制終了時対策
            '条件を元に復帰
            If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                On Error Resume Next
                System.IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                On Error GoTo 0
            End If
        End If

        If gcnMstDatabase.State = ConnectionState.Open Then
            gcnMstDatabase.Close()
        End If

        If gcnMstRoomDatabase.State = ConnectionState.Open Then
            gcnMstRoomDatabase.Close()
        End If

        If gcnKenmeiDatabase.State = ConnectionState.Open Then
            gcnKenmeiDatabase.Close()
        End If
        On Error GoTo 0
        ' Puts back the Cancel value from entry, so the cleanup above does not change whether the
        ' form closes.
        e.Cancel = blnCancel        'Cancelの初期値を反映する。

    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim blnRet As Boolean

        ' Setting the current directory to the program folder makes relative paths, such as the
        ' updater name checked in cmdUpdate_Click, resolve there.
        My.Computer.FileSystem.CurrentDirectory = My.Application.Info.DirectoryPath

        blnRet = CheckExecute()
        If Not blnRet Then
            Me.Close()
            End
        End If

        ' Only the modes "119", "2" and "3" change the flags. All three set intEcoMode to 1, and
        ' "2" or "3" also set intCustomer or intEigyou. Any other value leaves the stored settings
        ' unchanged.
        If gMesc.MescMode <> "" Then
            Select Case gMesc.MescMode
                Case "119"
                    gIni.intEcoMode = 1
                    gIni.intCustomer = 0
                    gIni.intEigyou = 0
                Case "2"
                    gIni.intEcoMode = 1
                    gIni.intCustomer = 1
                    gIni.intEigyou = 0
                Case "3"
                    gIni.intEcoMode = 1
                    gIni.intCustomer = 0
                    gIni.intEigyou = 1
            End Select
        End If

        ' This marker makes the first frmMain_Activated run the one-time startup work.
        Me.Tag = "Initialize"

        Call InitiailizeControl()

        L_W.PhaseNo = 0

        ' The stored number is used directly as the window state, 0 for normal or 2 for maximized,
        ' as written in frmMain_FormClosing.
        Me.WindowState = gIni.intWindowState
        Me.Top = gIni.lngTop
        Me.Left = gIni.lngLeft

        ' Setting the same maximum and minimum size fixes the form at its designed width and
        ' height, so it cannot be resized.
        Me.MaximumSize = New System.Drawing.Size(Me.Width, Me.Height)
        Me.MinimumSize = New System.Drawing.Size(Me.Width, Me.Height)

    End Sub

    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        Dim PSI As System.Diagnostics.ProcessStartInfo
        Dim strUpdateName As String = ""

        strUpdateName = "EFanPlanUp00.EXE"

        ' The relative name is checked in the current directory, which frmMain_Load sets to the
        ' program folder.
        If Not My.Computer.FileSystem.FileExists(strUpdateName) Then
            mstrMsg = strUpdateName & " が見つかりません。" & vbCrLf
            MsgBox(mstrMsg, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        PSI = New System.Diagnostics.ProcessStartInfo
        PSI.UseShellExecute = True
        PSI.FileName = strUpdateName

        Try
            System.Diagnostics.Process.Start(PSI)
        Catch eX As System.ComponentModel.Win32Exception
            MsgBox(strUpdateName & "システムアップデート(" & strUpdateName & ") " _
                 & "が起動しませんでした。" & eX.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try

        ' Set even when the updater failed to start, so the close below skips the prompt and the
        ' saving of settings.
        mintUploadStart = 1

        Me.Close()
    End Sub

    ''' <summary>
    ''' Always returns True and does not read intBeforePhase.
    ''' </summary>
    Public Function ProcessPageInUtil(ByRef intBeforePhase As Short) As Boolean

        Dim ret As Boolean

        ret = False

        ret = True
        Return ret

    End Function

End Class
