' Shows the main form's start screen in one of two phases, picked by L_W.PhaseNo: initial setup or
' the processing menu. InitiailizeControl lays out the controls once, and DisplayPage shows the
' set of controls for the current phase. ProcessPageInStart then checks that the licence document
' has been accepted and that the usage period has not run out, and compares a downloaded version
' file with the version stored in a local table. ProcessPageOutStart runs the job picked from the
' menu (L_W.JobNo) and records the chosen management number in L_W.KanriNo. These methods share
' the gIni settings, the gcnDatabase connection and the mintInfoSw flag, which remembers whether
' the version check has already run.
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid
Imports System.Net

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets fixed pixel positions and start-up state under a wait cursor, and opens the master
    ''' database through OpenMstDB part way through.
    ''' </summary>
    Private Sub InitiailizeControl()

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.KeyPreview = True
        With picPageSyoki
            .TabStop = False
            .Dock = System.Windows.Forms.DockStyle.Fill
        End With
        cmdDataIn.Visible = False
        With panSyoki
            .Location = New Point(245, 200)
        End With
        With gboxMenu
            .Location = New Point(120, 151)
        End With
        With gboxKigen
            .Location = New Point(80, 160)
        End With
        panDoc.BorderStyle = BorderStyle.None
        ' Puts the note label 3 px below the menu group box and lines up their left edges, so
        ' gboxMenu must already be in place.
        lblAcro.Top = gboxMenu.Top + gboxMenu.Height + 3
        lblAcro.Left = gboxMenu.Left
        lblAcro.Visible = False
        lblAcro.Text = "※マニュアル表示にはAcrobat Readerが必要です。"
        With lblTytle_0
            .Text = "V-upⅢ いい換気プラン　" &
                     "Ver." & My.Application.Info.Version.Major & "." &
                           Format(My.Application.Info.Version.Minor, "00") & "." &
                           My.Application.Info.Version.Revision
        End With

        Call OpenMstDB()

        With lblWeb_0
            .Text = "https://corp.vendor.example/hvac/pes/"
        End With

        With lblWeb_1
            .Text = "https://home.vendor.example/air/kanki/119/"
        End With

        ' The setup text boxes are limited to 25 and 10 characters and start empty.
        With txtSyoki_0
            .MaxLength = 25
            .Text = ""
        End With
        With txtSyoki_1
            .MaxLength = 10
            .Text = ""
        End With
        ' Places the licence button 5 px under panSyoki with their right edges lined up, so
        ' panSyoki's location has to be set first.
        With cmdEULA
            .Visible = False
            .Top = panSyoki.Top + panSyoki.Height + 5
            .Left = panSyoki.Left + panSyoki.Width - cmdEULA.Width

            .TabStop = False
        End With
        With cmdSP_Init
            .Visible = False
        End With

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' First hides every control that belongs to one phase, so the Select that follows only has to
    ''' switch on the current phase's controls. A PhaseNo that matches neither case leaves them all
    ''' hidden and only SetVerNo runs.
    ''' </summary>
    Public Sub DisplayPage()

        picPageSyoki.Visible = False
        cmdHelp_0.Visible = False
        cmdHelp_1.Visible = False
        cmdHelp_3.Visible = False
        panDoc.Visible = False
        gboxKigen.Visible = False
        cmdEULA.Visible = False

        Select Case L_W.PhaseNo
            Case P_Init

                picPageSyoki.Visible = True
                picPageSyoki.BringToFront()

                panSyoki.Visible = True

                gboxMenu.Visible = False
                lblAcro.Visible = False
                lblKigen.Visible = False

                ' In setup cmdExit quits the program; in the menu it reads "back", and cmdExit1
                ' moves into cmdNext's place to act as the exit.
                cmdExit.Text = "終了"

                cmdNext.Visible = True

                cmdExit1.Visible = False

                cmdEULA.Visible = True

            Case P_Syori

                picPageSyoki.Visible = True
                picPageSyoki.BringToFront()

                panSyoki.Visible = False

                gboxMenu.Visible = True
                lblAcro.Visible = True

                cmdExit.Text = "戻る"

                cmdNext.Visible = False

                cmdExit1.Location = cmdNext.Location
                cmdExit1.Text = "終了"
                cmdExit1.Visible = True

                cmdHelp_0.Visible = True
                cmdHelp_1.Visible = True
                cmdHelp_3.Visible = True
                panDoc.Visible = True

                ' Closes the project database when the menu is shown. If it was the target
                ' project's data source, the folder's last-write time is set back to the saved
                ' gdtKenFolderUpdate, and any error from doing so is ignored.
                If gcnDatabase.State = ConnectionState.Open Then
                    gcnDatabase.Close()
                    If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                        On Error Resume Next
                        IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                        On Error GoTo 0
                    End If
                End If

        End Select

        Select Case L_W.PhaseNo

            Case P_Init
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                Me.Text = "V-upⅢ いい換気プラン - 初期設定"
                stbMain.Items(0).Text = "【初期設定】　会社名を登録して下さい。"
                ' Setup-page processing runs under a wait cursor; afterwards the company-name box
                ' gets focus and its text is selected.
                ProcessPageInSyoki()
                Me.Cursor = System.Windows.Forms.Cursors.Default
                txtSyoki_0.Focus()
                SelectText(txtSyoki_0)
            Case P_Syori
                Me.Text = "V-upⅢ いい換気プラン - 処理メニュー"
                stbMain.Items(0).Text = "【処理メニュー】　処理を選択して下さい。"
                ' The Boolean result is not used here, and the method may close the form itself.
                ProcessPageInStart()
                Me.Cursor = System.Windows.Forms.Cursors.Default
                cmdSyori_0.Focus()

        End Select
        SetVerNo()
    End Sub

    ''' <summary>
    ''' Runs, in order, the licence check, the expiry check and the one-time online version check.
    ''' It returns False only when the licence document is missing or the user declines it; in both
    ''' cases the form is closed.
    ''' </summary>
    Public Function ProcessPageInStart() As Boolean

        ProcessPageInStart = False

        Dim strNowDate, strLimitDate, strDate As String
        Dim intInfoSw As Short
        Dim dtPPW As Date
        strNowDate = ""
        Const strDocFolder = "EULA.VDE3"
        Dim strPath As String = gIni.strDocFolder & "\" & strDocFolder

        '使用許諾文書チェック
        If Not My.Computer.FileSystem.FileExists(strPath) Then
            MsgBox("使用許諾文書が存在しません。", MsgBoxStyle.Information, "使用許諾")
            Me.Close()
            Exit Function
        End If
        ' Uses the licence file's last-write time as its version. Forcing the Gregorian calendar
        ' fixes a yyyy/MM/dd form, so plain string comparison orders the dates correctly.
        Dim datLastWriteTime As Date = IO.File.GetLastWriteTime(strPath)
        strNowDate = Format(datLastWriteTime, "yyyy/MM/dd")
        Dim cultureJP As System.Globalization.CultureInfo = Globalization.CultureInfo.CreateSpecificCulture("ja-JP")
        cultureJP.DateTimeFormat.Calendar = New Globalization.GregorianCalendar()
        strNowDate = String.Format(cultureJP, "{0:yyyy/MM/dd}", datLastWriteTime)
        intInfoSw = 0
        ' Asks again for acceptance when no acceptance date is stored or the stored date is older
        ' than the document's date.
        If gIni.strEULA = "" Then
            intInfoSw = 1
        Else
            If gIni.strEULA < strNowDate Then
                intInfoSw = 1
            End If
        End If

        If intInfoSw = 1 Then
            strDate = ""
            frmEULA.mintMode = 1
            ' Cancel clears the stored acceptance and saves it before closing, so the dialog
            ' appears at the next start; OK stores the document date.
            If frmEULA.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                frmEULA.Dispose()
                gIni.strEULA = ""
                gIni.WriteSettings()
                Me.Close()
                Exit Function
            Else
                gIni.strEULA = strNowDate
                gIni.WriteSettings()
            End If
            frmEULA.Dispose()
        End If

        ' Today as yyyyMMdd and the limit built from Eco_W after EcoSet(0) fills it. Padding turns
        ' month 3 and day 7 into "03" and "07", so both strings are eight digits and compare like
        ' dates.
        strNowDate = Format(Today, "yyyyMMdd")
        strNowDate = String.Format(cultureJP, "{0:yyyyMMdd}", Today)
        Call EcoSet(0)
        strLimitDate = Format(Eco_W.Dyy, "0000") & Format(Eco_W.Dmm, "00") & Format(Eco_W.Ddd, "00")
        lblKigen.Text = "本ソフトウェアの使用期限：" & Format(Eco_W.Dyy, "0000") & "年" & Format(Eco_W.Dmm, "00") & "月" &
                        Format(Eco_W.Ddd, "00") & "日"
        lblKigen.Visible = True
        ' Once the limit has passed, only the expiry group is shown and the menu is hidden.
        If strNowDate > strLimitDate Then
            gboxKigen.Visible = True
            panSyoki.Visible = False
            gboxMenu.Visible = False
            lblAcro.Visible = False
        Else
            gboxKigen.Visible = False
            panSyoki.Visible = False
            gboxMenu.Visible = True
            lblAcro.Visible = True
        End If
        Dim StrPath_Host As String
        StrPath_Host = "https://update.vendor.example/material/?img="

        Dim intRetryCount As Short = 0               'ダウンロードリトライカウンタ
        Dim strPath_Destination As String            '転送先Path
        Dim f As Short = 0
        Dim strFileName As String                    'ダウンロード対象ファイル名
        strFileName = "V-up3Version.dat"

        strPath_Destination = gIni.strWorkFolder & "\" & strFileName

        Dim intNetwork As Short = 0                 '0:ネットワーク不通 1:疎通可能

        ' mintInfoSw is 1 after the version file has been read and 2 after a failed download, so
        ' the check runs at most once after one of those results.
        If mintInfoSw > 0 Then
            ProcessPageInStart = True
            Exit Function
        End If
        If Not My.Computer.FileSystem.DirectoryExists(gIni.strWorkFolder) Then
            My.Computer.FileSystem.CreateDirectory(gIni.strWorkFolder)
        End If

        ' Deletes any old copy so that the existence test further down only sees a file from this
        ' download.
        If My.Computer.FileSystem.FileExists(strPath_Destination) Then
            My.Computer.FileSystem.DeleteFile(strPath_Destination)
        End If

        intNetwork = 0
        '
        '  ダウンロード開始
        If My.Computer.Network.IsAvailable = True Then
            intNetwork = 1
        Else
            intNetwork = 0
        End If

        ' When the network is unavailable the file no longer exists, so control reaches ChkExit
        ' with mintInfoSw still 0 and the check is tried again next time.
        If intNetwork <> 1 Then GoTo DownloadCheck
DownloadStart:
        strPath_Destination = gIni.strWorkFolder & "\" & strFileName
        ' Overwrite is False because the target was deleted above; the timeout is 500 ms.
        Try
            'ダウンロードの試み
            My.Computer.Network.DownloadFile(
                StrPath_Host & strFileName,
                strPath_Destination, False, 500)
        Catch Exp As Exception
            ' On error 5 for the first time, switches TLS and sets f to 999, which makes
            ' DownloadCheck retry once. f is set to 1 before the retry, so a second error 5 only
            ' increments it and no loop occurs. Any failure clears the path so the existence test
            ' fails.
            If Err.Number = 5 Then
                If f = 0 Then
                    'TLS1.2 プロトコル強制
                    Protocol_12()
                    f = 999
                Else
                    f = f + 1
                End If
            End If
            mintInfoSw = 2
            strPath_Destination = ""
        End Try
DownloadCheck:
        '
        '  ダウンロード完了確認 
        '
        If f = 999 Then
            f = 1
            GoTo DownloadStart
        End If

        If Not My.Computer.FileSystem.FileExists(strPath_Destination) Then
            GoTo ChkExit                          '2024/01/09
        End If

        ' Marks the check as done before reading, so a read error still blocks later checks.
        mintInfoSw = 1
        'ファイルオープン
        Dim strVerLast As String = ""
        Dim strVerDisp As String = ""
        Dim shtFileReadNo As Short = 0
        shtFileReadNo = FreeFile()
        ' Reads only the first line; if reading fails the value is empty and the comparison is
        ' skipped.
        FileOpen(shtFileReadNo, strPath_Destination, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
        Try
            strVerLast = LineInput(shtFileReadNo)
        Catch ex As Exception
            strVerLast = ""
        Finally
            FileClose(shtFileReadNo)
        End Try
        '______________________________________________________
        If Trim(strVerLast) <> "" Then
            ' Takes the first row's yymmdd value from tblDispVer in the AutoPES database and
            ' closes the connection afterwards.
            OpenAutoPESDB()

            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase

            gcmdMstHinAuto.CommandText = "select * from tblDispVer"

            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader

            While gdbRDMstHinAuto.Read

                strVerDisp = Trim(gdbRDMstHinAuto("yymmdd").ToString)
                Exit While

            End While

            gdbRDMstHinAuto.Close()

            If gcnMstHinAutoPESDatabase.State = ConnectionState.Open Then
                gcnMstHinAutoPESDatabase.Close()
            End If
            ' Both strings are converted with CDate; the notice appears only when the downloaded
            ' date is later than the local one.
            If Trim(strVerDisp) <> "" Then
                dtPPW = CDate(strVerLast)
                Dim dtPPWC As Date = CDate(strVerDisp)
                If dtPPWC < dtPPW Then
                    MsgBox("V-upⅢの最新のアップデートが公開されています。" & vbCrLf &
                           "最新版に更新することをお勧めします。", MsgBoxStyle.Information, "お知らせ")
                End If
            End If
        End If

        '____________________________________________________

ChkExit:
        ' Every path that reaches this label returns True, including offline runs and failed
        ' downloads.
        ProcessPageInStart = True

    End Function

    ''' <summary>
    ''' Replaces the process-wide ServicePointManager protocol setting with TLS 1.1 or 1.2, which
    ''' affects later HTTPS calls; an exception leaves the setting as it was.
    ''' </summary>
    Private Sub Protocol_12()

        Try
            ServicePointManager.SecurityProtocol = (System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12)
        Catch ex As Exception
            '失敗したとき何もしない
        End Try

    End Sub

    ''' <summary>
    ''' Runs the job chosen on the menu. It returns False when a dialog is cancelled, or when
    ''' ProcessPageInUtil fails, and True otherwise.
    ''' </summary>
    Public Function ProcessPageOutStart() As Boolean

        ProcessPageOutStart = False

        Dim strKanriNo As String = ""
        Dim ans As DialogResult
        Dim strNotesFfn, strFileName, strDest As String

        strNotesFfn = ""
        strFileName = ""
        strDest = ""
        Dim strPath As String = ""
        Dim intUTF8 As Short = 0

        Select Case L_W.JobNo
            ' Both jobs open the new-project dialog. The file name and UTF-8 flag are read only
            ' when intEcoMode is 1. So_NewBukken loads the data into the work area and returns
            ' before any folders are made.
            Case SetKenmei, So_NewBukken
                ans = frmBukkenNew.ShowDialog(Me)
                If ans = DialogResult.OK Then
                    strKanriNo = frmBukkenNew.strKanriNo
                    strFileName = ""
                    If gIni.intEcoMode = 1 Then
                        strFileName = Trim(frmBukkenNew.strFileName)
                        intUTF8 = frmBukkenNew.intUTF8
                    End If
                End If
                frmBukkenNew.Dispose()
                If ans = DialogResult.Cancel Then Exit Function
                If L_W.JobNo = So_NewBukken Then
                    Call BukkenDataToWork(strKanriNo)
                    L_W.KanriNo = strKanriNo        '  処理中の管理No.
                    ProcessPageOutStart = True
                    Exit Function
                End If
                If Not My.Computer.FileSystem.DirectoryExists(gIni.strWorkFolder) Then
                    My.Computer.FileSystem.CreateDirectory(gIni.strWorkFolder)
                End If
                On Error Resume Next
                ' Makes a work folder per management number, ignoring creation errors, then
                ' overwrites its EFanPlan.mdb with a fresh copy of the master template.
                If Not My.Computer.FileSystem.DirectoryExists(gIni.strWorkFolder & "\" & strKanriNo) Then
                    My.Computer.FileSystem.CreateDirectory(gIni.strWorkFolder & "\" & strKanriNo)
                End If
                On Error GoTo 0
                My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\EFanPlanOriginal.mdb",
                    gIni.strWorkFolder & "\" & strKanriNo & "\EFanPlan.mdb", True)

                L_W.KanriNo = strKanriNo        '  処理中の管理No.
                ' In eco mode GetNots imports the chosen file into the new project, with
                ' fraNotsRead shown as a busy notice while it runs.
                If gIni.intEcoMode = 1 Then
                    fraNotsRead.Visible = True
                    Me.Cursor = Cursors.WaitCursor
                    Call GetNots(strFileName, strKanriNo, intUTF8)
                    fraNotsRead.Visible = False
                    Me.Cursor = Cursors.Default
                End If
                Dim strEKenmeiDB As String
                ' Copies EKenmeiDB.mdb from the master folder only when the data folder has none,
                ' so an existing file is kept.
                On Error Resume Next
                strEKenmeiDB = gIni.strDataFolder & "\EKenmeiDB.mdb"
                If Not My.Computer.FileSystem.FileExists(strEKenmeiDB) Then
                    My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\EKenmeiDB.mdb",
                        gIni.strDataFolder & "\EKenmeiDB.mdb", True)
                End If


            ' Edit, delete and print share frmBukken and differ by strMode; delete records the
            ' number but does not load the project into the work area.
            Case So_ModBukken
                frmBukken.strMode = "修正"
                ans = frmBukken.ShowDialog(Me)
                strKanriNo = frmBukken.strKanriNo
                frmBukken.Dispose()
                If ans = DialogResult.Cancel Then Exit Function
                Call BukkenDataToWork(strKanriNo)
                L_W.KanriNo = strKanriNo        '  処理中の管理No.
            Case So_DelBukken
                frmBukken.strMode = "削除"
                ans = frmBukken.ShowDialog(Me)
                strKanriNo = frmBukken.strKanriNo
                frmBukken.Dispose()
                If ans = DialogResult.Cancel Then Exit Function
                L_W.KanriNo = strKanriNo        '  処理中の管理No.
            Case So_PrintOut
                frmBukken.strMode = "印刷"
                ans = frmBukken.ShowDialog(Me)
                strKanriNo = frmBukken.strKanriNo
                frmBukken.Dispose()
                If ans = DialogResult.Cancel Then Exit Function
                Call BukkenDataToWork(strKanriNo)
                L_W.KanriNo = strKanriNo        '  処理中の管理No.
            ' After the utility page succeeds, the project database is closed and the folder
            ' timestamp is restored in the same way as in DisplayPage.
            Case So_Utility
                If ProcessPageInUtil(1) = False Then Exit Function
                If gcnDatabase.State = ConnectionState.Open Then
                    gcnDatabase.Close()
                    If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                        On Error Resume Next
                        IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                        On Error GoTo 0
                    End If
                End If

        End Select

        ProcessPageOutStart = True

    End Function

End Class
