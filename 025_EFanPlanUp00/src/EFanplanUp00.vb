' Lets the user choose one .VDU3 update archive, through the file dialog or by dropping it on
' List1, checks it, and leaves the update itself to the separate program EFanPlanUp00S.exe.
' File_Ck copies the archive into the tmp_up work folder as a .ZIP, validates it with C1Zip,
' extracts it and compares extracted sizes before enabling Start. start_instNew passes the path
' and List1's position to the subprogram in SUBUp00S.DAT, waits for it, then reads the result from
' that file and a file list from SUBUp00SList.DAT. Load and the first Activated event must run
' first, since they create m_Zip and set the work folder.
Imports C1.C1Zip
Imports System.IO
Imports System.Text
Public Class EFanplanUp00
    
    ''' <summary>
    ''' Work folder strTmpFolderV3\tmp_up, set on the first activation; File_Ck extracts into it and
    ''' file_del deletes it with all its contents.
    ''' </summary>
    Private mstrTempDir As String                            'テンポラリディレクトリ
    ''' <summary>
    ''' 0 while List1 (current status) is shown, 1 while List2 (history of applied archives) is
    ''' shown; cmdRireki_Click toggles it and cmdStart_Click resets it to 0.
    ''' </summary>
    Private mintRireki As Short
    ''' <summary>
    ''' Set to 0 on load and to 1 the first time List1 receives focus.
    ''' </summary>
    Private mintLoad_On As Short                 'BackUp領域
    ''' <summary>
    ''' Second choice for the file dialog's starting folder, used only when D_in is empty.
    ''' </summary>
    Private mstrUpDir As String
    Private mstrRarName As String

    
    ''' <summary>
    ''' Confirms with the user, runs EFanPlanUp00S.exe on the archive named in D_in and reports the
    ''' result. The hand-off goes through SUBUp00S.DAT: this method writes the archive path and
    ''' List1's screen position, and after the subprogram exits the first line read back is taken as
    ''' a count. If that line still equals the path written here, the run is reported as failed.
    ''' </summary>
    Public Function start_instNew() As Boolean
        
        Dim iRtn As Short
        Dim strRc As String
        Dim strName As String
        Dim strName2 As String
        Dim strMsg As String
        Dim strMsgTitle As String = ""
        Dim iWk As Short
        Dim wk_File As String
        Dim wk_FileList As String
        Dim wk_fileno As Short
        Dim Wk_Line() As String
        Dim work_top As Short
        Dim work_left As Short

        '修正前の旧ﾌｧｲﾙが常に1つなので
        Dim strLineprog As String
        Dim strLineMdata As String

        Dim sr As StreamReader
        Dim InTxtData As String

        '========================================
        '   ｱｯﾌﾟﾃﾞｰﾄするﾌｧｲﾙ数により処理を分岐
        '========================================

        '////////////////////////////
        '1ファイルのみアップデート
        '////////////////////////////

        strMsg = "V-upⅢ いい換気プランのアップデートを開始します。" & vbCrLf & vbCrLf

        ' optSyori_0 only changes the wording of the confirmation; the choice is not written to
        ' the hand-off file.
        If optSyori_0.Checked = True Then
            strMsg = strMsg & "    最新ファイルのみ更新します。" & vbCrLf
            strMsg = strMsg & "　　（プログラム、マスターデータは全て更新）" & vbCrLf & vbCrLf
        Else
            strMsg = strMsg & "    全てのファイルを更新します。" & vbCrLf & vbCrLf
        End If
        strMsg = strMsg & "よろしいですか？"
        strMsgTitle = "V-upⅢ いい換気プランアップデート"

        ' Answering No clears the chosen file and List1, so the user has to pick the archive
        ' again.
        If MsgBox(strMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, strMsgTitle) = MsgBoxResult.No Then
            '選択で[いいえ]を選択時、ファイル指定画面に戻す。
            '(アップデートファイル,対象ﾌｧｲﾙリストクリア)
            List1.Items.Clear()
            D_in.Text = ""
            Exit Function
        End If

        iRtn = 0
        cmdStart.Enabled = False
        cmdZyoho.Enabled = False
        ' The form and both buttons stay disabled from here until the result files have been
        ' removed at the end.
        Me.Enabled = False

        ' Only Wk_Line(0) is ever filled, since the read loop below stops after one line.
        ReDim Wk_Line(4)
        ' Both hand-off files live in the user folder: SUBUp00S.DAT carries the input and the
        ' result, SUBUp00SList.DAT the file list reported back.
        wk_File = gIni.strUserFolder & "\SUBUp00S.DAT"
        wk_FileList = gIni.strUserFolder & "\SUBUp00SList.DAT"
        wk_fileno = 0
        work_top = 0
        work_left = 0

        '　メインプログラムがわのサブプロが取得するファイルが残っていたら削除しておく.
        If My.Computer.FileSystem.FileExists(wk_File) Then
            ' Removed before writing and again after the run, so each run starts without a
            ' leftover file.
            My.Computer.FileSystem.DeleteFile(wk_File)
        End If

        'V-upⅢのサブルーチンの為, メインの座標も計算してくれる.
        work_top = Me.Top + fraSyori.Top + List1.Top
        work_left = Me.Left + fraSyori.Left + List1.Left

        ' Writes three lines: the trimmed archive path, then List1's top and left, e.g. form top
        ' 100 + frame 20 + list 30 = 150. The file is closed before the subprogram starts, because
        ' LockReadWrite would keep it from opening the file.
        wk_fileno = FreeFile()
        FileOpen(wk_fileno, wk_File, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256) ' 256Byte出力バッファ
        PrintLine(wk_fileno, Trim(D_in.Text))
        PrintLine(wk_fileno, CStr(work_top))
        PrintLine(wk_fileno, CStr(work_left))
        FileClose(wk_fileno)

       
        '=========================================
        '   'subprocess起動
        '=========================================
        Call ExeStart_Update("EFanPlanUp00S.exe")

        ' If the subprogram could not be started, ExeStart_Update returns at once and the file
        ' still holds the path written above, which the check below turns into -9.
        iRtn = 0

        '      ******* インストール結果表示処理　********
        wk_fileno = FreeFile()

        ' Opened for reading only; the loop ends after one pass, whatever was read.
        FileOpen(wk_fileno, wk_File, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256) ' 256Byte出力バッファ

        '１ﾌｧｲﾙ目
        iWk = 0

        Do
            If EOF(wk_fileno) = False Then
                Wk_Line(iWk) = LineInput(wk_fileno)

                Select Case iWk
                    Case 0
                        '１行目はﾃﾞｰﾀﾍﾞｰｽのバージョンを表しているので
                        'ﾀﾞｳﾝﾛｰﾄﾞしたzipﾌｧｲﾙでなくてはならない
                        If Wk_Line(iWk) = Trim(D_in.Text) Then
                            ' A first line identical to the path written before the run means the
                            ' subprogram left the file unchanged, which is counted as failure.
                            iRtn = -9
                        Else
                            ' Otherwise the line is converted with CIntSafty; 0 leads to the
                            ' "already up to date" message, any other value to "completed".
                            iRtn = CIntSafty(Wk_Line(iWk))

                        End If


                End Select
            Else
                ' An empty file leaves iRtn at 0, which is reported as "nothing to update".
                Exit Do
            End If

            iWk = iWk + 1

        Loop Until iWk > 0

        FileClose(wk_fileno)

        If iRtn = -9 Then
            MsgBox("バージョンアップできませんでした。" & vbCrLf & "再試行してください。")
            lblMsg.Text = "バージョンアップ失敗"
        Else

            ' The list file is optional; when present, its Shift-JIS lines replace List1's
            ' contents, one item per line.
            If My.Computer.FileSystem.FileExists(wk_FileList) Then
                List1.Items.Clear()

                sr = New System.IO.StreamReader(wk_FileList, System.Text.Encoding.GetEncoding("shift_jis"))
                While sr.Peek() > -1
                    InTxtData = sr.ReadLine()

                    List1.Items.Add(InTxtData)

                End While
                'ファイルを閉じる
                sr.Close()

            End If

            If iRtn = 0 Then
                MsgBox("バージョンアップするファイルがありませんでした。最新状態です。")
            Else
                MsgBox("バージョンアップが完了しました。" & vbCrLf & "　更新ファイルが別にある場合は処理を繰り返してください。")
            End If
            lblMsg.Text = "バージョンアップ完了"
        End If


        'アップデートログ用ﾌｧｲﾙを削除しておく。
        If My.Computer.FileSystem.FileExists(wk_File) Then
            ' Both hand-off files are removed after every run that was not declined, so a later
            ' run cannot read an old result.
            My.Computer.FileSystem.DeleteFile(wk_File)
        End If

        If My.Computer.FileSystem.FileExists(wk_FileList) Then
            My.Computer.FileSystem.DeleteFile(wk_FileList)
        End If


        cmdStart.Enabled = True
        cmdZyoho.Enabled = True
        Me.Enabled = True
    End Function

    
    Public Function start_inst() As Boolean


    End Function


    ''' <summary>
    ''' Deletes the extracted work folder before closing, and tells the user to restart V-upⅢ.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdExit.Click

        file_del()
        MsgBox("V-upⅢ を終了します。" & vbCrLf & "  V-upⅢ を再度、起動し直してください。", MsgBoxStyle.Information, "修正ファイルアップデート")
        Me.Close()

    End Sub


    ''' <summary>
    ''' Picks the update archive with the file dialog; a .VDU3 choice runs File_Ck at once, while
    ''' any other extension or a cancel clears the path, the work folder and List1.
    ''' </summary>
    Private Sub cmdPath_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdPath.Click

        With OpenFileDialog1


            .Title = "ファイル指定"
            .CheckFileExists = True
            .ReadOnlyChecked = True

            ' Starting folder: the text in D_in, else mstrUpDir, else a root built from the
            ' leading part of the application's path.
            If Trim(D_in.Text) <> "" Then    'ユーザーが指定している場合
                .InitialDirectory = Trim(D_in.Text)
            ElseIf mstrUpDir <> "" Then
                .InitialDirectory = mstrUpDir
            Else
                .InitialDirectory = AnsiLeftB(My.Application.Info.DirectoryPath, 1) & ":\"
            End If

            ' An empty path also clears the dialog's remembered file name.
            If Trim(D_in.Text) = "" Then
                .FileName = ""
            End If

            .Filter = "V-upⅢ いい換気プラン用更新ファイル(*.VDU3)|*.VDU3"

            .FilterIndex = 1

            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                D_in.Text = .FileName
                txtFileName.Text = .FileName

                ' A path ending in a backslash stays in D_in without any check.
                If Strings.Right(D_in.Text, 1) <> "\" Then
                    ' The extension is compared after UCase, so x.vdu3 is accepted as well.
                    If UCase(System.IO.Path.GetExtension(D_in.Text)) = ".VDU3" Then

                        'ファイル確認処理
                        File_Ck()

                    Else
                        MsgBox("V-upⅢ用のアップデートファイルではありません。" & vbCrLf & "ファイルを再選択してください。")
                        D_in.Text = ""
                        Call file_del()
                        '対象ファイルリストをクリア
                        List1.Items.Clear()
                        On Error GoTo 0
                    End If
                End If
            Else
                ' Cancel also drops the earlier choice, so Start then reports that no file is
                ' specified.
                D_in.Text = ""
                Call file_del()
                '対象ファイルリストをクリア
                List1.Items.Clear()
                On Error GoTo 0
            End If
        End With

        Exit Sub

    End Sub

    Private Sub cmdPath_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles cmdPath.KeyDown
    End Sub
    ''' <summary>
    ''' Switches between List1 and List2 and sets the caption to name the list that a further click
    ''' would show.
    ''' </summary>
    Private Sub cmdRireki_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdRireki.Click

        If mintRireki = 0 Then
            List1.Visible = False
            List2.Visible = True
            mintRireki = 1
            cmdRireki.Text = "ｱｯﾌﾟﾃﾞｰﾄ済みﾌｧｲﾙ表示"
        Else
            List1.Visible = True
            List2.Visible = False
            mintRireki = 0
            cmdRireki.Text = "更新済の「VDU3ﾌｧｲﾙ」表示"
        End If

    End Sub
    ''' <summary>
    ''' Runs the update for the chosen archive, then removes the work folder, records the archive in
    ''' List2 and clears D_in; Start stays disabled until File_Ck accepts another archive.
    ''' </summary>
    Private Sub cmdStart_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdStart.Click
        Dim retcode As Short

        List1.Visible = True
        List2.Visible = False
        mintRireki = 0

        If Trim(D_in.Text) = "" Then
            MsgBox("アップデートファイルが指定されていません。", MsgBoxStyle.OkOnly, "修正ファイルアップデート")
            Exit Sub
        End If

        ' Outcome messages are shown inside start_instNew; the history entry below is added after
        ' every call, whether the update failed, succeeded or was declined.
        retcode = start_instNew()

        Call file_del()

        List2.Items.Add(D_in.Text)

        cmdRireki.Text = "更新済の「VDU3ﾌｧｲﾙ」表示"
        cmdRireki.Visible = True

        D_in.Text = ""
        cmdStart.Enabled = False

    End Sub
    Private Sub cmdStart_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles cmdStart.KeyDown

    End Sub

    Private Sub cmdZyoho_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdZyoho.Click

        frmJYOHO2.ShowDialog()

    End Sub
    ''' <summary>
    ''' F4, F1, F5 and F8 act as shortcuts for the file, start, info and history buttons, each only
    ''' while that button is enabled; the same mapping is repeated for D_in and for the form.
    ''' </summary>
    Private Sub cmdZyoho_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles cmdZyoho.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = CShort(eventArgs.KeyData \ &H10000)

        Select Case KeyCode
            Case Keys.F4
                If cmdPath.Enabled Then Call cmdPath_Click(cmdPath, New System.EventArgs())
            Case Keys.F1
                If cmdStart.Enabled Then Call cmdStart_Click(cmdStart, New System.EventArgs())
            Case Keys.F5
                If cmdZyoho.Enabled Then Call cmdZyoho_Click(cmdZyoho, New System.EventArgs())
            Case Keys.F8
                If cmdRireki.Enabled Then Call cmdRireki_Click(cmdRireki, New System.EventArgs())
        End Select

    End Sub
    ''' <summary>
    ''' Same shortcut mapping as on cmdZyoho, for when the path box has focus.
    ''' </summary>
    Private Sub D_in_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles D_in.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = CShort(eventArgs.KeyData \ &H10000)

        Select Case KeyCode
            Case Keys.F4
                If cmdPath.Enabled Then Call cmdPath_Click(cmdPath, New System.EventArgs())
            Case Keys.F1
                If cmdStart.Enabled Then Call cmdStart_Click(cmdStart, New System.EventArgs())
            Case Keys.F5
                If cmdZyoho.Enabled Then Call cmdZyoho_Click(cmdZyoho, New System.EventArgs())
            Case Keys.F8
                If cmdRireki.Enabled Then Call cmdRireki_Click(cmdRireki, New System.EventArgs())
        End Select

    End Sub
    ''' <summary>
    ''' The body runs once: Load sets Tag to "Initialize" and the first activation clears it. The
    ''' work folder path has to be set here before File_Ck or file_del use it.
    ''' </summary>
    Private Sub EfanplanUpdate_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If Me.Tag = "Initialize" Then
            Me.Tag = ""
            mstrTempDir = gIni.strTmpFolderV3 & "\tmp_up"

            ' Errors while creating the folders are ignored here; File_Ck creates the work folder
            ' again if it is missing.
            On Error Resume Next
            If My.Computer.FileSystem.DirectoryExists(gIni.strTmpFolderV3) = False Then
                My.Computer.FileSystem.CreateDirectory(gIni.strTmpFolderV3)
            End If
            If My.Computer.FileSystem.DirectoryExists(mstrTempDir) = False Then
                My.Computer.FileSystem.CreateDirectory(mstrTempDir)
            End If
            On Error GoTo 0
            ' Header line of the history list, stamped with the session's start time; each run
            ' appends its archive path below it.
            List2.Items.Add("更新済みファイル(" & Now & ")")
            List2.Items.Add("")
        End If

    End Sub
    ''' <summary>
    ''' Form-level copy of the shortcut mapping.
    ''' </summary>
    Private Sub frmUpdate_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = CShort(eventArgs.KeyData \ &H10000)

        Select Case KeyCode
            Case Keys.F4
                If cmdPath.Enabled Then Call cmdPath_Click(cmdPath, New System.EventArgs())
            Case Keys.F1
                If cmdStart.Enabled Then Call cmdStart_Click(cmdStart, New System.EventArgs())
            Case Keys.F5
                If cmdZyoho.Enabled Then Call cmdZyoho_Click(cmdZyoho, New System.EventArgs())
            Case Keys.F8
                If cmdRireki.Enabled Then Call cmdRireki_Click(cmdRireki, New System.EventArgs())
        End Select
        ' With KeyPreview the form sees the key first; a handled F-key does not reach D_in_KeyDown a second time.
        If KeyCode = Keys.F1 Or KeyCode = Keys.F4 Or KeyCode = Keys.F5 Or KeyCode = Keys.F8 Then eventArgs.Handled = True

    End Sub
    ''' <summary>
    ''' Tag "Initialize" lets the first Activated event set up the work folder; InitilizeControls
    ''' creates m_Zip, which File_Ck needs.
    ''' </summary>
    Private Sub frmUpdate_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        ChDrive(My.Application.Info.DirectoryPath)
        ChDir(My.Application.Info.DirectoryPath)

        'アクティブフォームのｷｰｲﾍﾞﾝﾄ起動域に使用.
        Me.Tag = "Initialize"

        '制御用ﾌﾗｸﾞを初期化
        mintLoad_On = 0

        'ControlsのInitialize
        Call InitilizeControls()

        'WindowStateを復元.
        Me.WindowState = gIni.intWindowState
        ' Position and window state are restored from gIni.
        Me.Top = gIni.lngTop
        Me.Left = gIni.lngLeft

        'フォーム寸法変更禁止.
        Me.MaximumSize = New Size(Me.Width, Me.Height)
        ' Minimum and maximum both set to the current size keep the form from being resized.
        Me.MinimumSize = New Size(Me.Width, Me.Height)

    End Sub

    Private Sub frmUpdate_FormClosing(ByVal eventSender As Object, ByVal eventArgs As FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Accepts one dropped file with the extension .VDU3 and checks it as the dialog path does; a
    ''' path ending in a backslash is ignored without a message.
    ''' </summary>
    Private Sub List1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles List1.DragDrop
        Dim files() As String

        files = CType(e.Data.GetData(DataFormats.FileDrop), String())
        ' Several files are refused outright, and the earlier path and list stay as they were.
        If files.Length > 1 Then
            MsgBox("複数のファイルが指定されています。" & vbCrLf & "ドラッグ可能なファイルは 1ファイルです。", MsgBoxStyle.OkOnly, "ファイル指定")
            Exit Sub
        End If

        If Strings.Right(files(0), 1) <> "\" Then
            If UCase(System.IO.Path.GetExtension(files(0))) = ".VDU3" Then
                D_in.Text = files(0)
                txtFileName.Text = files(0)

                ' ファイル実体を確認する.
                Call File_Ck()
            Else
                MsgBox("V-upⅢ用のアップデートファイルではありません。" & vbCrLf & "ファイルを再選択してください。", MsgBoxStyle.OkOnly, "ファイル指定")
                D_in.Text = ""
                Call file_del()
                '対象ファイルリストをクリア
                List1.Items.Clear()
                On Error GoTo 0
            End If
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Shows the copy cursor only when every dropped path is an existing file, so folders are
    ''' refused before DragDrop runs.
    ''' </summary>
    Private Sub List1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles List1.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim files() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
            For Each file As String In files
                'ファイル以外のものの場合、許可しない
                If Not System.IO.File.Exists(file) Then
                    e.Effect = DragDropEffects.None
                    Exit Sub
                End If
            Next
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub List1_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles List1.Enter

        If mintLoad_On = 0 Then
            mintLoad_On = 1
        End If

    End Sub

    ''' <summary>
    ''' Routes the menu command through the same exit path as the button.
    ''' </summary>
    Private Sub mnufunc_Click(ByRef Index As Short) 'V-UP3ソースより移植

        '---  終了 ---
        Call cmdExit_Click(cmdExit, New System.EventArgs())

    End Sub


    ''' <summary>
    ''' Checks the archive in D_in and, if it passes, extracts it into the work folder and shows a
    ''' summary in List1. Every rejection shows a message, deletes the work folder and clears List1.
    ''' cmdStart and cmdZyoho are disabled at the start and enabled again only when the size check
    ''' at the end passes.
    ''' </summary>
    Public Sub File_Ck() 'V-upⅢ ZipUtils.voの Check()より移植

        ' Entry counts for the folders PROG, MDATA, PICDATA, DOC, JPGPQ and PICWEB; they decide
        ' whether the archive is accepted and fill the summary lines.
        Dim n As Short    'UPｼﾉﾌｧｲﾙの数
        Dim d As Short    'データのフォルダ数
        Dim p As Short    '写真のフォルダ数
        Dim t As Short    '説明書のフォルダ数
        Dim o As Short    'PQ書き出しのフォルダ数
        Dim w As Short    '写真書き出しのフォルダ数

        Dim strMsg As String = ""
        Dim strFolder, strTarget As String
        Dim item As C1.C1Zip.C1ZipEntry
        Dim lvitem As ListViewItem
        Dim fpath1, fpath2, fname As String
        Dim f As FileInfo
        Dim sizefile1, sizefile2 As Integer

        Dim strFileName, strTmpDir1, strTmp1 As String

        Dim nRet As Short
        Dim e As C1.C1Zip.ZipFileException

        'ワーク変数の初期化
        n = 0 : d = 0 : p = 0 : t = 0 : o = 0 : w = 0

        'ボタンを使用禁止にする
        cmdStart.Enabled = False
        cmdZyoho.Enabled = False

        ' Starts from an empty work folder, so files from an earlier archive cannot mix with this
        ' one.
        If Not My.Computer.FileSystem.DirectoryExists(mstrTempDir) Then
            My.Computer.FileSystem.CreateDirectory(mstrTempDir)
        Else
            file_del()
            My.Computer.FileSystem.CreateDirectory(mstrTempDir)
        End If
        strFileName = Path.GetFileName(D_in.Text)

        ' Copy name is the file name up to one character before its first dot: UP01.VDU3 gives
        ' IndexOf 4 and Substring(0, 3) = UP0, copied as tmp_up\UP0.ZIP.
        strTmpDir1 = strFileName.Substring(0, strFileName.IndexOf(".") - 1)
        strTmp1 = mstrTempDir & "\" & strTmpDir1 & ".ZIP"
        ' Overwrites any earlier copy; the chosen archive is only read.
        My.Computer.FileSystem.CopyFile(Trim(D_in.Text), strTmp1, True)

        ' Decompress zip file.
        m_Pas = ""

        Try
            ' An archive that the zip library cannot open is reported as not being an update file.
            m_Zip.Open(strTmp1)
        Catch
            MsgBox("指定したファイルは V-upⅢ いい換気プラン用更新ファイルではありません。" _
                & vbCr _
                & "V-upⅢ いい換気プラン用更新ﾌｧｲﾙを指定して下さい。", vbOKOnly, Me.Text)
            file_del()
            List1.Items.Clear()
            Exit Sub
        End Try

        'ファイルに壊れたものが含まれていないか check
        For Each item In m_Zip.Entries()

            ' CRC check over every entry before anything is extracted; the first bad entry stops
            ' the check.
            If Not (item.CheckCRC32) = True Then
                'CRC32エラー発生
                MsgBox("指定したファイルには CRCチェックに問題があるファイルが含まれています。" _
                & vbCrLf & "    " & item.FileName _
                & " エントリにはエラーが含まれています。" & vbCrLf _
                & "V-upⅢ いい換気プラン用更新ﾌｧｲﾙを再度指定して下さい。", vbOKOnly, Me.Text)

                file_del()
                List1.Items.Clear()
                Exit Sub
            End If

        Next item

        'ファイルに壊れたものが含まれていないか check(3)：0バイトのファイルの存在をチェック
        nRet = 0
        For Each item In m_Zip.Entries()
            fpath1 = Path.GetFileName(item.FileName)
            fpath2 = Path.GetDirectoryName(item.FileName)
            ' Only entries inside a folder are size-checked; entries at the top of the archive may
            ' be empty.
            If fpath2 <> "" And fpath1 <> "" Then    'ファイル指定有り
                ' Either size being zero rejects the whole archive.
                If item.SizeUncompressed = 0 Or item.SizeCompressed = 0 Then
                    MsgBox("指定したファイルは壊れている可能性があります。" _
                    & vbCrLf & "   「 " & fpath1 _
                    & " 」 「0」バイトのファイルです。" _
                    & vbCrLf & vbCrLf _
                    & "V-upⅢ いい換気プラン用更新ﾌｧｲﾙを再度指定して下さい。", vbOKOnly, Me.Text)
                    file_del()

                    List1.Items.Clear()
                    Exit Sub
                End If
            End If
        Next item

        'ファイルリストに表示(Procedure分処理a)
        UpdateDisplay()

        ' Counts are taken from ListView1, whose item Tags are read back as zip entries.
        n = 0 : d = 0 : p = 0 : t = 0 : o = 0 : w = 0

        For Each lvitem In ListView1.Items
            item = lvitem.Tag
            fname = Path.GetFileName(item.FileName)
            fpath1 = Path.GetDirectoryName(item.FileName)
            If fpath1 <> "" And fname <> "" Then    'ファイル指定有り
                ' Folder names compare case-insensitively, and only entries directly inside one of
                ' these six folders count: PROG\SUB\a.exe has the directory PROG\SUB and is not
                ' counted.
                Select Case UCase(fpath1)
                    Case "PROG"
                        n = n + 1
                    Case "MDATA"
                        d = d + 1
                    Case "PICDATA"
                        p = p + 1
                    Case "DOC"
                        t = t + 1
                    Case "JPGPQ"
                        o = o + 1
                    Case "PICWEB"
                        w = w + 1
                End Select
            End If
        Next

        ' With no entry in any known folder, the archive is treated as not being an update file
        ' even though it opened and passed the CRC check.
        If (n = 0 And d = 0 And p = 0 And t = 0 And o = 0 And w = 0) Then
            MsgBox("指定したファイルは V-upⅢ いい換気プラン用更新ファイルではありません。" _
                & vbCr & "V-upⅢ いい換気プラン用更新ﾌｧｲﾙを指定して下さい。", vbOKOnly, Me.Text)
            file_del()
            List1.Items.Clear()
        Else
            strFolder = ""

            '一時解凍(テンポラリディレクトリ)
            For Each lvitem In ListView1.Items
                item = lvitem.Tag
                strTarget = Path.GetFileName(item.FileName)
                fname = Path.GetFileName(item.FileName)
                fpath2 = Path.GetDirectoryName(item.FileName)

                ' Extract files according to file attributes.
                nRet = 0
                ' A file at the top of the archive (the notes EFanPlanUp.txt that frmJYOHO2 lists) goes to tmp_up itself.
                If fpath2 = "" And strTarget <> "" Then m_Zip.Entries.Extract(item.FileName, mstrTempDir & "\" & strTarget)

                If fpath2 <> "" And strTarget <> "" Then    'ファイル指定有り

                    ' strTarget is cleared, so an entry in an unknown folder keeps an empty target
                    ' and skips the size check below.
                    strFolder = "" : strTarget = ""

                    ' Under the entry's own folder name: 024 copies from tmp_up\<entry name>, and file names are case-sensitive here.
                    Select Case UCase(fpath2)
                        Case "PROG"
                            strFolder = mstrTempDir & "\" & fpath2
                            strTarget = strFolder & System.IO.Path.DirectorySeparatorChar & System.IO.Path.GetFileName(item.FileName)
                        Case "MDATA"
                            strFolder = mstrTempDir & "\" & fpath2
                            strTarget = strFolder & System.IO.Path.DirectorySeparatorChar & System.IO.Path.GetFileName(item.FileName)
                        Case "PICDATA"
                            strFolder = mstrTempDir & "\" & fpath2
                            strTarget = strFolder & System.IO.Path.DirectorySeparatorChar & System.IO.Path.GetFileName(item.FileName)

                        Case "DOC"
                            strFolder = mstrTempDir & "\" & fpath2
                            strTarget = strFolder & System.IO.Path.DirectorySeparatorChar & System.IO.Path.GetFileName(item.FileName)
                        Case "JPGPQ"
                            strFolder = mstrTempDir & "\" & fpath2
                            strTarget = strFolder & System.IO.Path.DirectorySeparatorChar & System.IO.Path.GetFileName(item.FileName)
                        Case "PICWEB"
                            strFolder = mstrTempDir & "\" & fpath2
                            strTarget = strFolder & System.IO.Path.DirectorySeparatorChar & System.IO.Path.GetFileName(item.FileName)

                    End Select

                    If Not My.Computer.FileSystem.DirectoryExists(strFolder) Then
                        My.Computer.FileSystem.CreateDirectory(strFolder)
                    End If

                    Try
                        ' An extraction error skips only this entry's size check; the loop goes on
                        ' with the next entry.
                        m_Zip.Entries.Extract(item.FileName, strTarget)
                    Catch e
                        GoTo SkipUnzip
                    End Try

                    ' ビジー状態を除去するために OS にからの制御を移します。
                    Windows.Forms.Application.DoEvents()

                End If

                sizefile1 = 0 : sizefile2 = 0
                ' Compares the extracted file's length with the size recorded in the archive; a
                ' mismatch or a zero length leaves the loop with nRet = 1.
                If fpath2 <> "" And strTarget <> "" Then    '一時解凍
                    f = My.Computer.FileSystem.GetFileInfo(strTarget)
                    sizefile1 = f.Length
                    sizefile2 = item.SizeUncompressed

                    ' 指定されたソースファイルがあれば、サイズの確認をする.
                    If sizefile1 <> sizefile2 Then    'サイズチェック
                        nRet = 1
                        Exit For
                    End If
                    If sizefile1 = 0 Then    'サイズチェック
                        nRet = 1
                        Exit For
                    End If
                End If
SkipUnzip:
            Next

            ' nRet is reset for every entry, so it is 1 here only when the loop was left through
            ' one of the size checks.
            If nRet = 1 Then
                MsgBox("指定したファイルは壊れている可能性があります。" _
                     & vbCr & vbLf & "   ファイルサイズが異常なものが含まれています。" _
                    & vbCr & vbLf & vbCr & vbLf & "V-upⅢ いい換気プラン用更新ﾌｧｲﾙを再度指定して下さい。", vbOKOnly, Me.Text)

                file_del()
                List1.Items.Clear()
                Exit Sub
            Else

                'ファイル処理ボタンを使用可にする
                cmdStart.Enabled = True
                cmdZyoho.Enabled = True

                ' The summary lists only folders that had entries, e.g. n = 3 and d = 0 give only
                ' the program line.
                List1.Items.Clear()
                List1.Items.Add("V-upⅢ いい換気プランのアップデートの準備が完了しました。")

                If n <> 0 Then
                    List1.Items.Add("　　更新プログラム数：" & Str(n) & "個")
                End If
                If d <> 0 Then
                    List1.Items.Add("　　更新ﾏｽﾀｰﾃﾞｰﾀ数 ：" & Str(d) & "個")
                End If
                If p <> 0 Then
                    List1.Items.Add("　　更新写真ﾃﾞｰﾀ数 ：" & Str(p) & "個")
                End If
                If t <> 0 Then
                    List1.Items.Add("　　更新説明ﾃﾞｰﾀ数 ：" & Str(t) & "個")
                End If
                If o <> 0 Then
                    List1.Items.Add("　　更新PQ画像ﾃﾞｰﾀ数 ：" & Str(o) & "個")
                End If
                If w <> 0 Then
                    List1.Items.Add("　　更新写真画像ﾃﾞｰﾀ数 ：" & Str(w) & "個")
                End If
                List1.Items.Add("「ｱｯﾌﾟﾃﾞｰﾄ開始」ボタンを押して下さい。")
                List1.Items.Add("")

            End If

        End If


        Exit Sub

    End Sub
    ''' <summary>
    ''' Removes the whole work folder; errors such as a missing folder are ignored, so it is called
    ''' before checks, on rejection, after a run and on exit.
    ''' </summary>
    Public Sub file_del() 'V-upⅢ GlobalVad.voより移植

        On Error Resume Next
        My.Computer.FileSystem.DeleteDirectory(mstrTempDir, FileIO.DeleteDirectoryOption.DeleteAllContents)

        On Error GoTo 0
    End Sub

    Private Sub InitilizeControls()
        '------------------------------
        '   コントロールの初期化
        '------------------------------

        '選択ファイル名を表示するテキストボックスを読み取り専用に
        txtFileName.ReadOnly = True

        'ZipオブジェクトのInstance生成
        m_Zip = New C1ZipFile


        'ドロップインの宣言
        With List1
            ' Lets List1 receive the drops handled by List1_DragEnter and List1_DragDrop.
            .AllowDrop = True
        End With


    End Sub

    ''' <summary>
    ''' Starts the named program and blocks until it exits, polling once a second while the form is
    ''' disabled. If the start fails, the form is re-enabled and the method returns at once without
    ''' a message.
    ''' </summary>
    Public Sub ExeStart_Update(ByRef strProgName As String)

        'VB6のbasCommonからの移植.

        'プロセスの生成.
        Me.Enabled = False

        Dim startProcess As New Process()
        Dim rc As Short
        Dim args As String() = New String(-1) {}

        ' When the name splits on a space into more than one part, the first part is the program
        ' and the second the argument string.
        rc = SplitStringByDelimiter(strProgName, args, " ")
        If rc > 1 Then
            startProcess.StartInfo.FileName = args(0)
            startProcess.StartInfo.Arguments = args(1)
        Else
            startProcess.StartInfo.FileName = args(0)
        End If

        'プロセスを起動.
        Try
            startProcess.Start()

        Catch e As Exception
            Me.Enabled = True
            Exit Sub
        End Try

        ' Nothing else runs on the form's thread until the subprogram exits.
        Do Until startProcess.HasExited = True
            Threading.Thread.Sleep(1000)

        Loop

        startProcess.Close()
        startProcess.Dispose()

        Me.Enabled = True
        ' -1 and -2 are HWND_TOPMOST and HWND_NOTOPMOST, and &H40, &H1 and &H2 are SWP_SHOWWINDOW,
        ' SWP_NOSIZE and SWP_NOMOVE, so the pair brings the form to the front without moving or
        ' resizing it and leaves it not top-most.
        SetWindowPos(Me.Handle.ToInt32, -1, 0, 0, 0, 0, &H40 Or &H1 Or &H2)                  ' DESKTOP.INI が AOT 設定してあるとSUBが最小化できないため, ここで AOT 復帰 '(05/09/09)
        SetWindowPos(Me.Handle.ToInt32, -2, 0, 0, 0, 0, &H40 Or &H1 Or &H2)                  ' この２行は forceActivateMainForm() Window OnTop Off と同じ.

    End Sub

End Class
