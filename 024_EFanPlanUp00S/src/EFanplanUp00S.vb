' Applies an update package: it reads its parameters from SUBUp00S.DAT in the user folder, opens
' the matching ZIP in the temporary tmp_up folder, copies each listed archive entry into a
' destination folder picked by the entry's top-level folder, and then writes a result back to the
' same DAT file. Control runs from Load, which tags the form, to the first Activated, which reads
' and checks the parameters, places the form at the parent window's position, opens the ZIP
' through File_Ck and clicks cmdStart itself. cmdStart_Click runs start_inst and records either
' the copied-file count or -9, along with the on-screen log. The DAT file works both ways: on
' entry it holds file name, top and left, and on exit it holds the outcome.
Option Strict Off
Option Explicit On
Imports C1.C1Zip
Partial Public Class EFanplanUp00S
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set in Activated to gIni.strTmpFolderV3 plus "\tmp_up"; both the ZIP lookup and the copy
    ''' sources are built from it.
    ''' </summary>
    Private mstrTempDir As String
    Private mstrUpDir As String
    Private mstrRarName As String
    Private mstrUpdateFileName As String
    ''' <summary>
    ''' mintTop and mintLeft come from the second and third lines of SUBUp00S.DAT and place the
    ''' borderless form over the parent window.
    ''' </summary>
    Private mintTop As Short
    Private mintLeft As Short
    ''' <summary>
    ''' Walks ListView1, whose item tags must be C1ZipEntry objects, and copies each qualifying
    ''' entry from the extracted temp tree to its destination. count is ByRef so the caller gets the
    ''' number of files copied. Every outcome (in use, copy failed, already newest, copied) becomes
    ''' a line in List1. No value is assigned to the function name.
    ''' </summary>
    Function start_inst(ByRef count As Short) As Boolean
        Dim FDate As String
        Dim buff As String
        Dim errMessage As String
        Dim fname As String
        Dim fnames As String
        Dim DirName As String
        Dim St_Vol As String
        Dim Li As ListViewItem
        Dim zipItem As C1.C1Zip.C1ZipEntry

        buff = ""
        FDate = ""
        St_Vol = ""
        count = 0

        '***** インストール処理 *****
        For Each Li In ListView1.Items
            '目的ファイルの存在チェック
            zipItem = CType(Li.Tag, C1ZipEntry)
            ' fname is later overwritten with the full destination path, so fnames keeps the bare
            ' name for the log and the in-use checks.
            fname = System.IO.Path.GetFileName(zipItem.FileName)
            fnames = System.IO.Path.GetFileName(zipItem.FileName)
            'アップデートするフォルダより奥のパスを抽出する
            DirName = System.IO.Path.GetDirectoryName(zipItem.FileName)

            ' Entries at the archive root (no directory) or ending in a separator (no file name)
            ' are skipped without a log line.
            If DirName <> "" And fname <> "" Then
                St_Vol = ""
                fname = ""
                ' Only a single folder level matches a case, compared case-insensitively. For
                ' example "prog\a.dll" gives "PROG", but "PROG\sub\a.dll" gives "PROG\sub" and
                ' falls to Case Else.
                Select Case UCase(DirName)
                    Case "PROG"
                        St_Vol = My.Application.Info.DirectoryPath
                        fname = St_Vol & System.IO.Path.DirectorySeparatorChar & System.IO.Path.GetFileName(zipItem.FileName)
                        FDate = Format(zipItem.Date, "yyyy/MM/dd HH:mm:ss")
                        If My.Computer.FileSystem.FileExists(fname) = True Then
                            buff = Format(FileDateTime(fname), "yyyy/MM/dd HH:mm:ss")
                        Else
                            buff = "0000/00/00 00:00:00"
                        End If
                        '暫定処置
                        If optSyori_1.Checked = True Then
                            buff = "0000/00/00 00:00:00"
                        End If
                        ' This unconditional reset makes every PROG file compare as older, so it
                        ' is always copied whatever the dates or the optSyori_1 setting.
                        buff = "0000/00/00 00:00:00"
                        ' These three names are the updater and its zip library, so they are never
                        ' overwritten and are logged as in use.
                        If UCase(fnames) = "C1.C1ZIP.4.DLL" Or UCase(fnames) = "EFANPLANUP00.EXE" Then
                            errMessage = "このファイルは使用中です。"
                            List1.Items.Add(fnames & vbTab & "×" & " " & errMessage)
                            Continue For
                        ElseIf UCase(fnames) = "EFANPLANUP00S.EXE" Then
                            errMessage = "このファイルは使用中です。"
                            List1.Items.Add(fnames & vbTab & "×" & " " & errMessage)
                            Continue For
                        End If

                    Case "MDATA"
                        ' MESC.CTL goes next to the program, unless the program sits under
                        ' "\Program Files". In that case it goes to LocalApplicationData\EfanPlan.
                        ' All other MDATA files go to gIni.strMstaFolder.
                        If UCase(fnames) = "MESC.CTL" Then
                            St_Vol = My.Application.Info.DirectoryPath
                            '****************************************
                            'パスにProgram Files
                            '****************************************
                            Dim MainDirectory As String
                            MainDirectory = My.Application.Info.DirectoryPath
                            ' Needs the match past index 0, so a path that begins with "\Program
                            ' Files" does not count.
                            If MainDirectory.IndexOf("\Program Files") > 0 Then
                                Dim CommonDocPath As String
                                'ユーザーデータ\アプリケーションデータ
                                CommonDocPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
                                Dim AF As String
                                AF = ""
                                If CommonDocPath <> "" Then
                                    St_Vol = CommonDocPath & "\EfanPlan"
                                End If
                            End If
                        Else
                            St_Vol = gIni.strMstaFolder
                        End If
                        fname = St_Vol & System.IO.Path.DirectorySeparatorChar & System.IO.Path.GetFileName(zipItem.FileName)
                        FDate = Format(zipItem.Date, "yyyy/MM/dd HH:mm:ss")
                        If My.Computer.FileSystem.FileExists(fname) = True Then
                            buff = Format(FileDateTime(fname), "yyyy/MM/dd HH:mm:ss")
                        Else
                            buff = "0000/00/00 00:00:00"
                        End If
                        '暫定処置
                        If optSyori_1.Checked = True Then
                            buff = "0000/00/00 00:00:00"
                        End If
                        ' As with PROG, MDATA files are always copied. The remaining folders copy
                        ' only newer files unless optSyori_1 is checked.
                        buff = "0000/00/00 00:00:00"
                    Case "PICDATA"
                        St_Vol = gIni.strPictFolder
                        fname = St_Vol & System.IO.Path.DirectorySeparatorChar & System.IO.Path.GetFileName(zipItem.FileName)
                        FDate = Format(zipItem.Date, "yyyy/MM/dd HH:mm:ss")
                        If My.Computer.FileSystem.FileExists(fname) = True Then
                            buff = Format(FileDateTime(fname), "yyyy/MM/dd HH:mm:ss")
                        Else
                            buff = "0000/00/00 00:00:00"
                        End If
                        '暫定処置
                        If optSyori_1.Checked = True Then
                            buff = "0000/00/00 00:00:00"
                        End If
                    Case "DOC"
                        St_Vol = gIni.strDocFolder
                        fname = St_Vol & System.IO.Path.DirectorySeparatorChar & System.IO.Path.GetFileName(zipItem.FileName)
                        FDate = Format(zipItem.Date, "yyyy/MM/dd HH:mm:ss")
                        If My.Computer.FileSystem.FileExists(fname) = True Then
                            buff = Format(FileDateTime(fname), "yyyy/MM/dd HH:mm:ss")
                        Else
                            buff = "0000/00/00 00:00:00"
                        End If
                        '暫定処置
                        If optSyori_1.Checked = True Then
                            buff = "0000/00/00 00:00:00"
                        End If

                    Case "JPGPQ"
                        St_Vol = gIni.strPicPQFolder
                        fname = St_Vol & System.IO.Path.DirectorySeparatorChar & System.IO.Path.GetFileName(zipItem.FileName)
                        FDate = Format(zipItem.Date, "yyyy/MM/dd HH:mm:ss")
                        If My.Computer.FileSystem.FileExists(fname) = True Then
                            buff = Format(FileDateTime(fname), "yyyy/MM/dd HH:mm:ss")
                        Else
                            buff = "0000/00/00 00:00:00"
                        End If
                        '暫定処置
                        If optSyori_1.Checked = True Then
                            buff = "0000/00/00 00:00:00"
                        End If
                    Case "PICWEB"
                        St_Vol = gIni.strPictWebFolder
                        fname = St_Vol & System.IO.Path.DirectorySeparatorChar & System.IO.Path.GetFileName(zipItem.FileName)
                        FDate = Format(zipItem.Date, "yyyy/MM/dd HH:mm:ss")
                        If My.Computer.FileSystem.FileExists(fname) = True Then
                            buff = Format(FileDateTime(fname), "yyyy/MM/dd HH:mm:ss")
                        Else
                            buff = "0000/00/00 00:00:00"
                        End If
                        '暫定処置
                        If optSyori_1.Checked = True Then
                            buff = "0000/00/00 00:00:00"
                        End If
                    Case Else
                        ' Unknown folders are skipped silently and also miss the DoEvents call
                        ' below.
                        Continue For
                End Select


                'バージョンアップ処理
                If FDate > buff Then
                    ' The guarding comparison is on strings. Because both sides are zero-padded
                    ' "yyyy/MM/dd HH:mm:ss", string order matches time order, and the all-zero
                    ' placeholder sorts below any real timestamp, so a missing target file is
                    ' always copied.
                    Try
                        Dim fname1 As String
                        ' The source is tmp_up joined with the entry's full relative path, so the
                        ' archive must already be extracted there with its folder layout.
                        fname1 = mstrTempDir & System.IO.Path.DirectorySeparatorChar & zipItem.FileName
                        ' Overwrite is True, so an existing target is replaced rather than raising
                        ' an error.
                        My.Computer.FileSystem.CopyFile(fname1, fname, True)
                    Catch ex As Exception
                        errMessage = "このファイルは使用できません。"
                        ' A failed copy logs the current count without incrementing it and moves
                        ' on to the next item.
                        List1.Items.Add(fnames & vbTab & "(" & count & ")" & vbTab & "×" & " " & errMessage)
                        Continue For
                    End Try

                    count = count + 1
                    List1.Items.Add(fnames & vbTab & "(" & count & ")" & vbTab & "○" & vbTab & St_Vol)
                Else
                    List1.Items.Add(fnames & vbTab & "×" & " " & "既に最新ﾌｧｲﾙが存在します。")
                End If
                ' Lets List1 repaint between copies, because this runs on the UI thread.
                System.Windows.Forms.Application.DoEvents()
            End If
        Next
        ' A blank line then the completion text; both end up in the saved list file.
        List1.Items.Add("")
        List1.Items.Add("バージョンアップ完了")
    End Function

    Private Sub cmdStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStart.Click
        Dim CancelFlag As Short
        Dim Count As Short
        Dim Filename As String
        Dim Handle As Short
        List1.Visible = True
        Count = 0
        ' CShort turns False into 0 and True into -1, so only a False result takes the success
        ' branch below.
        CancelFlag = CShort(start_inst(Count))
        'ログの書き込み
        Filename = gIni.strUserFolder & "\" & "SUBUp00S.DAT"
        Dim ListFileName As String
        ListFileName = gIni.strUserFolder & "\" & "SUBUp00SList.DAT"
        Handle = 0
        ' Both output files are deleted first, so a stale list never survives a failed run.
        If My.Computer.FileSystem.FileExists(Filename) = True Then
            My.Computer.FileSystem.DeleteFile(Filename)
        End If
        If My.Computer.FileSystem.FileExists(ListFileName) = True Then
            My.Computer.FileSystem.DeleteFile(ListFileName)
        End If
        If CancelFlag = 0 Then
            Handle = FreeFile()
            ' The DAT file now carries the result in place of the input parameters: a single line
            ' holding the copied count.
            FileOpen(Handle, Filename, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)
            PrintLine(Handle, CStr(Count))
            FileClose(Handle)
            ' The log is written in Shift_JIS, one List1 line per file line, for the Japanese
            ' status text.
            Dim Enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
            Using sw As New System.IO.StreamWriter(ListFileName, False, Enc)
                For i As Integer = 0 To List1.Items.Count - 1
                    sw.WriteLine(List1.Items(i))
                Next
            End Using
        Else
            Handle = FreeFile()
            FileOpen(Handle, Filename, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)
            ' -9 is the failure marker written on every abort path in this form.
            PrintLine(Handle, "-9")
            FileClose(Handle)

        End If
        ' Closing the form ends the update; Activated triggers this handler itself through
        ' PerformClick.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Activated fires on every activation. The "Initialize" tag set in Load, cleared at once,
    ''' makes this body run only the first time.
    ''' </summary>
    Private Sub EfanplanUpdate_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        '初期設定
        If Me.Tag = "Initialize" Then
            Me.Tag = ""

            mstrTempDir = gIni.strTmpFolderV3 & "\" & "tmp_up"
            If System.Environment.GetCommandLineArgs.Length = 1 Then
            Else
            End If

            Me.Tag = ""
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' The form stays invisible (zero size, zero opacity) until the parameters check out.
            Me.Height = 0
            Me.Width = 0
            Me.Opacity = 0
            Dim RetLine(5) As String
            Dim FName As String
            Dim Hande As Short
            Dim count As Short
            Hande = 0
            count = 0
            FName = gIni.strUserFolder & "\" & "SUBUp00S.DAT"
            ' With no parameter file, Cancel writes -9 and ends the process.
            If My.Computer.FileSystem.FileExists(FName) = False Then
                Cancel()
                Exit Sub
            End If

            Hande = FreeFile()
            FileOpen(Hande, FName, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
            count = 0
            ' Reads at most three lines (count 0 to 2) and stops early at end of file. In that
            ' case the later fields keep their previous values.
            Do Until count > 2
                If EOF(Hande) = False Then
                    RetLine(count) = LineInput(Hande)
                    Select Case count
                        Case 0 'ファイル名チェック
                            mstrUpdateFileName = Trim(RetLine(count))
                        Case 1 '親ウィンドウのTopセット
                            mintTop = CIntSafty(RetLine(count))
                        Case 2 '親ウィンドウのLeftセット
                            mintLeft = CIntSafty(RetLine(count))
                        Case Else
                    End Select
                Else
                    Exit Do
                End If
                count = count + 1
            Loop
            FileClose(Hande)

            ' An empty or missing first line counts as empty here, since Nothing equals "" in
            ' Visual Basic string comparison. The run then reports -9 and closes.
            If mstrUpdateFileName = "" Then
                FName = gIni.strUserFolder & "\" & "SUBUp00S.DAT"
                If My.Computer.FileSystem.FileExists(FName) = True Then
                    My.Computer.FileSystem.DeleteFile(FName)
                End If
                Hande = FreeFile()
                FileOpen(Hande, FName, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)
                PrintLine(Hande, "-9")
                FileClose(Hande)
                Me.Close()
                Exit Sub
            End If

            'ファイルの有り無しチェック 
            Dim FileTitle As String
            Dim FileName1 As String
            Dim tmpFilename As String
            'Etc の下位フォルダの確定
            FileTitle = System.IO.Path.GetFileName(mstrUpdateFileName)
            ' The length is one less than the dot's index, so the character before the dot is
            ' dropped too. For example "ABC12.LZH" has its dot at 5, gives "ABC1" and looks for
            ' tmp_up\ABC1.ZIP. A name with no dot, or a leading dot, throws here.
            FileName1 = FileTitle.Substring(0, FileTitle.IndexOf(".") - 1)

            tmpFilename = mstrTempDir & "\" & FileName1 & ".ZIP"

            If My.Computer.FileSystem.FileExists(tmpFilename) = False Then
                FName = gIni.strUserFolder & "\" & "SUBUp00S.DAT"
                If My.Computer.FileSystem.FileExists(FName) = True Then
                    My.Computer.FileSystem.DeleteFile(FName)
                End If
                Hande = FreeFile()
                FileOpen(Hande, FName, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)
                PrintLine(Hande, "-9")
                FileClose(Hande)
                Me.Close()
                Exit Sub
            End If
            Me.Tag = ""

            ' The form is resized to exactly fit List1 at the origin, so only the log shows, at
            ' the parent's saved position.
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            Me.Left = mintLeft
            Me.Top = mintTop
            Me.Width = List1.Width
            Me.Height = List1.Height
            With List1
                .Top = 0
                .Left = 0
                .Visible = True
            End With
            With D_in
                .Text = mstrUpdateFileName
            End With
            Me.Show()

            List1.Enabled = False

            Me.Opacity = 1

            List1.BringToFront()
            System.Windows.Forms.Application.DoEvents()
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            m_Zip = New C1ZipFile
            ' m_Zip must be created before File_Ck opens the archive. The PerformClick that
            ' follows starts the copy with no user input.
            Call File_Ck()

            '自動実行
            cmdStart.PerformClick()
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Switches drive and current folder to the program directory, so relative paths resolve there,
    ''' then arms the one-time Activated setup.
    ''' </summary>
    Private Sub frmUpdate_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ChDrive(My.Application.Info.DirectoryPath)
        ChDir(My.Application.Info.DirectoryPath)
        Me.Tag = "Initialize"
        InitilizeControls()
    End Sub

    ''' <summary>
    ''' Writes back the same Cancel value, so closing is never blocked.
    ''' </summary>
    Private Sub frmUpdate_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Writes the -9 failure marker in place of any existing parameter file. After Close, End stops
    ''' the whole process at once, so nothing after the call site runs.
    ''' </summary>
    Private Sub Cancel()
        Dim Filename As String
        Dim Handle As Short
        Filename = gIni.strUserFolder & "\" & "SUBUp00S.DAT"
        If My.Computer.FileSystem.FileExists(Filename) = True Then
            My.Computer.FileSystem.DeleteFile(Filename)
        End If
        Handle = FreeFile()
        FileOpen(Handle, Filename, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)
        PrintLine(Handle, "-9")
        FileClose(Handle)
        Me.Close()
        End
    End Sub

    ''' <summary>
    ''' Derives the ZIP name from D_in.Text with the same one-character-short rule as Activated, so
    ''' both must stay in step. It opens the archive into m_Zip and cancels the whole run if opening
    ''' fails.
    ''' </summary>
    Public Sub File_Ck()


        Dim FileTitle As String
        Dim FileName1 As String
        Dim tmpFilename As String
        Dim FCheck As Short
        Dim FCFlg As Short
        Dim FCount As Short
        Dim NewCount As Short
        Dim OldCount As Short
        Dim UpCount As Short
        Dim St_Vol As String

        St_Vol = ""
        FCheck = 0
        FCFlg = 0
        FCount = 0
        NewCount = 0
        OldCount = 0
        UpCount = 0

        'Etc の下位フォルダの確定
        FileTitle = System.IO.Path.GetFileName(D_in.Text)
        FileName1 = FileTitle.Substring(0, FileTitle.IndexOf(".") - 1)

        tmpFilename = mstrTempDir & "\" & FileName1 & ".ZIP"

        m_Pas = ""
        Try
            ' Any open failure, such as a missing or corrupt file, goes to Cancel, which ends the
            ' process.
            m_Zip.Open(tmpFilename)
        Catch
            Cancel()
            Exit Sub
        End Try

        UpdateDisplay()
    End Sub

    ''' <summary>
    ''' Removes tmp_up with everything in it. On Error Resume Next swallows any failure, such as the
    ''' folder being absent or locked.
    ''' </summary>
    Public Sub file_del()
        On Error Resume Next
        My.Computer.FileSystem.DeleteDirectory(mstrTempDir, Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Only makes txtFileName read-only; it is called once from Load.
    ''' </summary>
    Private Sub InitilizeControls()

        txtFileName.ReadOnly = True

    End Sub
End Class
