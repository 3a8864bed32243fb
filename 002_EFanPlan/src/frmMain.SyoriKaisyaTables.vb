' Handles the main form's processing buttons, help buttons, web links and the arrow and Enter keys
' on the two initial-value boxes, and keeps the user copy of the company database up to date.
' cmdSyori turns the Next and Exit clicks into a phase number for ChangePhase. With Shift held on
' Exit at phase 0 it deletes the settings INI files and closes instead. cmdSyori_0_Click sets
' L_W.JobNo and then calls cmdSyori as if cmdNext had been clicked. ChkDBTableKaisya,
' ChkDBTableKaisya_kanki and ChkDBTableKaisya_PQ each set up and open the shared
' gcnMstKaisyaDatabase and reader gdbRD themselves and close the connection before they return, so
' none of them may run while another holds it open. ChkDBTableKaisya_PQ reads the PlanName_0
' column that ChkDBTableKaisya_kanki adds, so the kanki routine has to run first.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.FileIO

Imports C1.C1Zip
Imports System.IO
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 各種処理ボタンのクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdSyori(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        cmdNext.Click, cmdExit.Click, cmdExit1.Click
        Dim bolRet As Boolean
        Dim intPhase As Integer
        Dim btnName As String = sender.name
        Dim strINI_User As String
        Dim strINI_EXE As String
        Dim strINI_File As String
        Dim shtINI_Ope As Short
        Dim strFolders_Common As String
        Dim strFolders_EXE As String

        ' The EULA button is hidden for every click; only the "No" answer of the Shift reset
        ' prompt shows it again.
        cmdEULA.Visible = False

        'イベントの発生源となったオブジェクトでswitch
        Select Case btnName
            ' Maps the sender to a phase: cmdExit gives 0, cmdNext gives 1 and cmdExit1 gives 2;
            ' phase 0 at L_W.PhaseNo 0 is the only case that can reach the settings reset below.
            Case "cmdExit" : intPhase = 0   '1:V-upⅢ入力に進む 2:終了
            Case "cmdNext" : intPhase = 1
            Case "cmdExit1" : intPhase = 2

        End Select

        If intPhase = 0 Then
            If L_W.PhaseNo = 0 Then
                ' Holding Shift while clicking cmdExit on the first screen replaces the normal
                ' phase change with a full reset of the saved settings.
                If (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then
                    If MsgBox("V-upⅢ用の設定ファイルを クリアして終了します。" & vbCrLf _
                            & " ※各種の環境設定値は 初回インスト－ル時の状態となります。" & vbCrLf _
                            & vbCrLf _
                              & "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "V-upⅢ いい換気プラン") = vbNo Then
                        ' Puts back the EULA button hidden at the top, because the form stays open
                        ' on this path.
                        If L_W.PhaseNo = 0 Then cmdEULA.Visible = True
                        Exit Sub
                    End If

                    strINI_EXE = My.Application.Info.DirectoryPath
                    ' The per-user local application data folder holds the common INI files, in an
                    ' EfanPlan subfolder that is created if missing; if the folder path comes back
                    ' empty, the EXE folder is used instead.
                    strINI_User = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
                    strFolders_Common = ""
                    '共有フォルダを参照できない場合はEXEフォルダ
                    If strINI_User <> "" Then
                        If My.Computer.FileSystem.DirectoryExists(strINI_User & "\EfanPlan") = False Then
                            My.Computer.FileSystem.CreateDirectory(strINI_User & "\EfanPlan")
                        End If
                        strFolders_Common = strINI_User & "\EfanPlan"
                    Else
                        strFolders_Common = strINI_EXE
                    End If

                    shtINI_Ope = 0
                    'プログラムファイルを参照しているとき(通常インストールの時)
                    strFolders_EXE = My.Application.Info.DirectoryPath
                    ' IndexOf must be above 0, so a normal install such as "C:\Program Files\..."
                    ' (match at index 2) keeps shtINI_Ope at 0 and only the common folder is
                    ' cleared, while any other location (index -1) sets 1 so the copies beside the
                    ' EXE are deleted as well.
                    If strFolders_EXE.IndexOf("\Program Files") > 0 Then
                        shtINI_Ope = 0
                    Else
                        shtINI_Ope = 1
                    End If

                    '共通情報を記録するINIファイル
                    strINI_File = ""
                    ' Each of the four INI files is deleted only when it exists, so a missing file
                    ' is not an error and the reset can be repeated.
                    strINI_File = strFolders_Common & "\EFanPlan_10.ini"
                    If My.Computer.FileSystem.FileExists(strINI_File) Then
                        My.Computer.FileSystem.DeleteFile(strINI_File)
                    End If

                    '操作情報を記録するINIファイル(共通)
                    strINI_File = strFolders_Common & "\EFanLink_10.ini"
                    If My.Computer.FileSystem.FileExists(strINI_File) Then
                        My.Computer.FileSystem.DeleteFile(strINI_File)
                    End If

                    '入力データ最終更新日時記録ファイル
                    strINI_File = strFolders_Common & "\FanPlanLayout.ini"
                    If My.Computer.FileSystem.FileExists(strINI_File) Then
                        My.Computer.FileSystem.DeleteFile(strINI_File)
                    End If

                    '入力データ最終更新日時記録ファイル
                    strINI_File = strFolders_Common & "\FanPlanLayoutD.ini"
                    If My.Computer.FileSystem.FileExists(strINI_File) Then
                        My.Computer.FileSystem.DeleteFile(strINI_File)
                    End If

                    ' For a non-Program Files location the same four file names are also removed
                    ' from the EXE folder.
                    If shtINI_Ope = 1 Then
                        '共通情報を記録するINIファイル
                        strINI_File = strINI_EXE & "\EFanPlan_10.ini"
                        If My.Computer.FileSystem.FileExists(strINI_File) Then
                            My.Computer.FileSystem.DeleteFile(strINI_File)
                        End If

                        '操作情報を記録するINIファイル(共通)
                        strINI_File = strINI_EXE & "\EFanLink_10.ini"
                        If My.Computer.FileSystem.FileExists(strINI_File) Then
                            My.Computer.FileSystem.DeleteFile(strINI_File)
                        End If

                        '入力データ最終更新日時記録ファイル
                        strINI_File = strINI_EXE & "\FanPlanLayout.ini"
                        If My.Computer.FileSystem.FileExists(strINI_File) Then
                            My.Computer.FileSystem.DeleteFile(strINI_File)
                        End If

                        '入力データ最終更新日時記録ファイル
                        strINI_File = strINI_EXE & "\FanPlanLayoutD.ini"
                        If My.Computer.FileSystem.FileExists(strINI_File) Then
                            My.Computer.FileSystem.DeleteFile(strINI_File)
                        End If
                    End If

                    ' Records in a form field that the INI files were deleted, then closes without
                    ' calling ChangePhase.
                    mintINI_DelFg = 1
                    Close()
                    Exit Sub
                End If
            End If
        End If

        ' The wait cursor covers ChangePhase; the form closes only when bolRet holds True after
        ' that call.
        Cursor = Cursors.WaitCursor
        ChangePhase(intPhase, bolRet)
        Cursor = Cursors.Default

        If bolRet Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    '''   Enterで文字列を全選択する(GotFocus)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtSyoki_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSyoki_0.Enter, _
          txtSyoki_1.Enter

        ' Selects the box's whole text as it gains focus, so typing replaces the old value.
        SelectText(sender)
    End Sub

    ''' <summary>
    '''   KeyDown
    '''
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtSyoki_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSyoki_0.KeyDown, txtSyoki_1.KeyDown
        Dim KeyCode As Short = e.KeyCode
        Dim Shift As Short = e.KeyData \ &H10000
        Dim btnName As String = sender.name

        ' Return and Down move focus forward (txtSyoki_0 to txtSyoki_1 to cmdNext), and Up moves
        ' back one box; Up on the first box does nothing.
        Select Case KeyCode
            Case Keys.Return, Keys.Down
                Select Case btnName
                    Case "txtSyoki_0" : txtSyoki_1.Focus()
                    Case "txtSyoki_1" : cmdNext.Focus()
                End Select
            Case Keys.Up
                Select Case btnName

                    Case "txtSyoki_0"
                    Case "txtSyoki_1" : txtSyoki_0.Focus()
                End Select
        End Select

    End Sub

    ''' <summary>
    '''   機能説明
    '''   IN:
    '''   OUT:
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdHelp_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp_0.Click, _
        cmdHelp_1.Click, cmdHelp_2.Click, cmdHelp_3.Click
        Dim strExePass As String = "" 'アプリケーション格納ディレクトリ
        Dim strFName_Man As String = "" 'マニュアルファイル
        Dim pdfSplit() As String = New String() {}
        Dim pdfName As String = ""
        Dim intCnt As Short = 0
        Dim pdfApplication As String = ""
        Dim btnName As String
        Dim sbClass As System.Text.StringBuilder

        btnName = sender.name
        ' The last character of the button name picks the manual, e.g. cmdHelp_2 gives 2 and so
        ' the PQ calculation primer.
        Select Case CIntSafty(btnName.Substring(btnName.Length - 1, 1))
            Case 0 : strFName_Man = "\Manual.Pdf"  'マニュアル
            Case 1 : strFName_Man = "\V-upⅢ入門【簡易設計】.pdf" '入門【簡易設計】
            Case 2 : strFName_Man = "\V-upⅢ入門【ＰＱ計算】.Pdf" '入門【ＰＱ計算】
            Case 3 : strFName_Man = "\V-upⅢ入門【自由設計】.Pdf" '入門【自由設計】
        End Select

        strExePass = gIni.strDocFolder & strFName_Man
        ' The full path is split on "\" and its last part is upper-cased, e.g. "...\Manual.Pdf"
        ' becomes "MANUAL.PDF"; splitting that on "." leaves "PDF" in pdfName.
        intCnt = SplitStringByDelimiter(strExePass, pdfSplit, "\")
        strFName_Man = StrConv(pdfSplit(intCnt - 1), VbStrConv.Uppercase)
        intCnt = SplitStringByDelimiter(strFName_Man, pdfSplit, ".")
        pdfName = StrConv(pdfSplit(intCnt - 1), VbStrConv.Uppercase)

        sbClass = New System.Text.StringBuilder(255)
        ' The Win32 FindExecutable result is above 32 only when an application is registered for
        ' the file, and it writes that program's path into the 255-character buffer; otherwise the
        ' click does nothing.
        If FindExecutable(strExePass, Nothing, sbClass) > 32 Then
            pdfApplication = sbClass.ToString()
            ' The path is rebuilt from the upper-cased name with a "\" separator, because the
            ' leading backslash was dropped by the split; it is quoted so that spaces in the
            ' folder survive the Shell command line.
            strExePass = """" & gIni.strDocFolder & "\" & strFName_Man & """"
            Shell(pdfApplication & " " & strExePass, AppWinStyle.NormalFocus, False)
        End If

    End Sub

    ''' <summary>
    '''   機能説明
    '''   IN:
    '''   OUT:
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdSyori_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        cmdSyori_0.Click, cmdSyori_1.Click, cmdSyori_2.Click, cmdSyori_3.Click, cmdSyori_4.Click

        Dim btnName As String = sender.name

        '処理分岐
        Select Case btnName
            ' Each button sets the job number (1, 2, 3, 4 or 9) and then drives cmdSyori as a Next
            ' click, so the job always starts through phase 1.
            Case "cmdSyori_0" : L_W.JobNo = 1 '新しい案件を企画します
            Case "cmdSyori_1" : L_W.JobNo = 2 '現在作成中の案件を企画します
            Case "cmdSyori_2" : L_W.JobNo = 3 '過去の案件を参考として企画します
            Case "cmdSyori_3" : L_W.JobNo = 4 '入門【簡易設計】を開きます
            Case "cmdSyori_4" : L_W.JobNo = 9 '入門【自由設計】を開きます
        End Select

        cmdSyori(cmdNext, New System.EventArgs())

    End Sub

    ''' <summary>
    '''   機能説明
    '''   IN:
    '''   OUT:
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles _
       lblWeb_0.LinkClicked, lblWeb_1.LinkClicked, lblWeb_2.LinkClicked
        ' The link's own display text is passed to Process.Start as the target; a label with empty
        ' text is ignored.
        If sender.Text = "" Then Exit Sub

        Dim target As String = sender.Text
        sender.linkvisited = True
        System.Diagnostics.Process.Start(target)

    End Sub

    ''' <summary>
    '''   機能説明
    '''   IN:strKanriNo 管理№ 現在は案件№と一致
    '''   OUT:
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BukkenDataToWork(ByRef strKanriNo As String)

        ' Makes sure the work folder exists before the per-case subfolder is made inside it.
        If My.Computer.FileSystem.DirectoryExists(gIni.strWorkFolder) = False Then
            My.Computer.FileSystem.CreateDirectory(gIni.strWorkFolder)
        End If

        ' Errors while creating the case subfolder are passed over; the copy below still runs.
        On Error Resume Next
        If My.Computer.FileSystem.DirectoryExists(gIni.strWorkFolder & "\" & strKanriNo) = False Then
            My.Computer.FileSystem.CreateDirectory(gIni.strWorkFolder & "\" & strKanriNo)
        End If
        On Error GoTo 0

        ' Copies the case folder from the data folder into the work folder, overwriting files of
        ' the same name, so the work copy matches the stored data.
        My.Computer.FileSystem.CopyDirectory(gIni.strDataFolder & "\" & strKanriNo, gIni.strWorkFolder & "\" & strKanriNo, True)

    End Sub


    ''' <summary>
    ''' KaisyaDB会社テーブルにカラムを追加→会社テーブルを最新の状態に更新
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ChkDBTableKaisya()
        ' A user with no KaisyaDB.mdb gets a copy of the master database, and the table migration
        ' below is skipped for that run.
        If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then
            My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
        End If

        If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\KaisyaDB.mdb") = False Then
            My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\KaisyaDB.mdb", _
                gIni.strUserFolder & "\KaisyaDB.mdb", True)
            Exit Sub
        End If

        Dim obcmd As OleDb.OleDbCommand, obcmdInsert1 As OleDb.OleDbCommand
        Dim strDBName(10) As String
        Dim intCnt As Integer
        Dim intCol As Integer
        Dim strErrMsg As String

        On Error GoTo DB_ERR

        intCnt = 0

        With gcnMstKaisyaDatabase
            .ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\KaisyaDB.mdb"
            '会社情報更新
            .Open()
        End With

        obcmd = New OleDb.OleDbCommand
        obcmdInsert1 = New OleDb.OleDbCommand

        obcmd.Connection = gcnMstKaisyaDatabase
        obcmdInsert1.Connection = gcnMstKaisyaDatabase

        obcmd.CommandText = "select * from tblKaisyaNew"
        ' This probes for tblKaisyaNew. Error 5 is taken to mean the table is missing, so it is
        ' created from the master database and then filled. Any other result, including a
        ' successful read, closes the connection and returns, so rows are copied only when the
        ' table did not exist yet. From here on, Resume Next stays in force, so errors in the copy
        ' are passed over rather than reaching DB_ERR.
        On Error Resume Next
        gdbRD = obcmd.ExecuteReader()
        If Err.Number = 5 Then '呼び出し、プロシージャ引数が不正です
            If TblImportKaisya("tblKaisyaNew") = False Then
                If gcnMstKaisyaDatabase.State = ConnectionState.Open Then
                    gcnMstKaisyaDatabase.Close()
                End If
                Exit Sub
            End If
        Else
            If gcnMstKaisyaDatabase.State = ConnectionState.Open Then
                gcnMstKaisyaDatabase.Close()
            End If
            Exit Sub
        End If

        ' Each tblKaisya row, in Code order, is copied as Code and Name_0 to Name_8. The values
        ' are bound in order to the ten positional placeholders, so they must match the column
        ' order of tblKaisyaNew.
        obcmd.CommandText = "SELECT * FROM tblKaisya ORDER BY Code"
        gdbRD = obcmd.ExecuteReader()

        ' An empty tblKaisya leaves tblKaisyaNew with just what the import put there.
        If gdbRD.HasRows = False Then
        Else
            Do While gdbRD.Read()
                strDBName(0) = gdbRD("Code").ToString
                strDBName(1) = gdbRD("Name_0").ToString
                strDBName(2) = gdbRD("Name_1").ToString
                strDBName(3) = gdbRD("Name_2").ToString
                strDBName(4) = gdbRD("Name_3").ToString
                strDBName(5) = gdbRD("Name_4").ToString
                strDBName(6) = gdbRD("Name_5").ToString
                strDBName(7) = gdbRD("Name_6").ToString
                strDBName(8) = gdbRD("Name_7").ToString
                strDBName(9) = gdbRD("Name_8").ToString
                obcmdInsert1.CommandText = "insert into tblKaisyaNew values(?,?,?,?,?,?,?,?,?,?)"
                ' The one insert command is reused, so its parameters are cleared before each
                ' row's ten values are added.
                obcmdInsert1.Parameters.Clear()
                For intCol = 0 To 9
                    obcmdInsert1.Parameters.AddWithValue("?", strDBName(intCol))
                Next
                obcmdInsert1.ExecuteNonQuery()
                intCnt = intCnt + 1
            Loop
        End If

        gdbRD.Close()
        If gcnMstKaisyaDatabase.State = ConnectionState.Open Then
            gcnMstKaisyaDatabase.Close()
        End If
        On Error GoTo 0
        Exit Sub
DB_ERR:
        strErrMsg = "ChkDBTableKaisya ERR=" & Format(Err.Number, "")
        MsgBox(strErrMsg, MsgBoxStyle.Exclamation, "会社名DB更新")
        If gcnMstKaisyaDatabase.State = ConnectionState.Open Then
            gcnMstKaisyaDatabase.Close()
        End If
        On Error GoTo 0
    End Sub


    ''' <summary>
    '''機能説明
    ''' マスタフォルダーの会社DBから指定テーブルをユーザーの会社DBへ取り込む
    ''' </summary>
    ''' <remarks></remarks>
    Public Function TblImportKaisya(ByVal strTableName As String) As Boolean
        On Error GoTo QryError

        Dim obcmd As OleDb.OleDbCommand
        Dim strImportDB As String
        Dim intExecute As Integer = 1

        ' The Jet "[;database=path]." prefix lets SELECT INTO read the named table from the master
        ' KaisyaDB.mdb and create it, with its rows, in the database behind gcnMstKaisyaDatabase,
        ' which the caller must already have open.
        strImportDB = "[;database=" & gIni.strMstaFolder & "\KaisyaDB.mdb" & "]."
        obcmd = New OleDb.OleDbCommand
        obcmd.Connection = gcnMstKaisyaDatabase
        obcmd.CommandText = "select * into " & strTableName & " from " & strImportDB & strTableName

        ' Resume Next before the query; the function returns True only when the SELECT INTO
        ' succeeds.
        On Error Resume Next
        Err.Clear()
        obcmd.ExecuteNonQuery()

        TblImportKaisya = (Err.Number = 0)
        On Error GoTo 0

        Exit Function
' Reached only by errors raised before Resume Next is set; the function then reports failure.
QryError:
        On Error Resume Next
        TblImportKaisya = False
        On Error GoTo 0
    End Function


    ''' <summary>
    '''KaisyaDB会社テーブルにカラムを追加→会社テーブルを最新の状態に更新 V-upⅢ用
    ''' 既に整備している感機運名称3件を全てユーザーDBへ追加 環境設定で変更した分はテンプレート上書き保存前に個別にユーザーDBへ書き込み
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ChkDBTableKaisya_kanki()
        Dim obcmd As OleDb.OleDbCommand

        Dim shtCol As Short
        Dim shtExist As Short
        Dim intFile_No As Short
        Dim shtLine As Short '行№
        Dim strIniFileName As String

        Dim strKeyName As String
        Dim strLine As String '読込行
        Dim strErrMsg As String

        strErrMsg = ""


        On Error GoTo errSub

        '会社マスタを更新   
        With gcnMstKaisyaDatabase
            ' Opens the user KaisyaDB.mdb on the shared connection; the connection must not
            ' already be open.
            .ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\KaisyaDB.mdb"
            .Open()
        End With
        obcmd = New OleDb.OleDbCommand
        obcmd.Connection = gcnMstKaisyaDatabase
        Dim strField As String
        Dim strItigyo As String = "tblKaisyaNew"
        Dim strDataType As String = "String"
        strField = ""
        strField = "KankiName_0"

        ' Reads only the column names of tblKaisyaNew; when KankiName_0 already exists the whole
        ' block is skipped, so the columns are added and filled once.
        obcmd.CommandText = "select * from " & strItigyo
        gdbRD = obcmd.ExecuteReader()
        '追加するカラムがあるか確認
        shtExist = 0
        For shtCol = 0 To gdbRD.FieldCount - 1
            If gdbRD.GetName(shtCol) = strField Then shtExist = 1 : Exit For
        Next
        gdbRD.Close()

        If shtExist = 0 Then

            strField = "KankiName_0"
            ' Adds KankiName_0 to KankiName_2 and PlanName_0 as Jet String columns, one ALTER per
            ' column.
            obcmd.CommandText = "ALTER TABLE " & strItigyo & " ADD " & strField & " " & strDataType
            obcmd.ExecuteNonQuery()

            strField = "KankiName_1"
            obcmd.CommandText = "ALTER TABLE " & strItigyo & " ADD " & strField & " " & strDataType
            obcmd.ExecuteNonQuery()

            strField = "KankiName_2"
            obcmd.CommandText = "ALTER TABLE " & strItigyo & " ADD " & strField & " " & strDataType
            obcmd.ExecuteNonQuery()

            strField = "PlanName_0"
            obcmd.CommandText = "ALTER TABLE " & strItigyo & " ADD " & strField & " " & strDataType
            obcmd.ExecuteNonQuery()

            Dim strPlanName As String = ""
            ' Only the first line of SYOKI.DAT is used: the counter reaches 1 after one read and
            ' the loop ends, and that right-trimmed line becomes PlanName_0; a missing or empty
            ' file leaves it "".
            strIniFileName = gIni.strUserFolder & "\SYOKI.DAT"
            If My.Computer.FileSystem.FileExists(strIniFileName) Then
                intFile_No = FreeFile()

                'OPEN
                'INIファイルをオープンする
                FileOpen(intFile_No, strIniFileName, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)

                shtLine = 0  '読込行

                Do

                    If Not EOF(intFile_No) Then
                        '初期設定ファイル読込み
                        '１行毎にセクションを読み込む
                        '[DefValue]
                        '名称_1,名称_2,名称_3,名称_4,名称_5,名称_6,名称_7,名称_8,名称_9
                        '8 1-10
                        '1-20
                        'A4-縦
                        '11
                        strLine = LineInput(intFile_No)

                        strPlanName = RTrim(strLine)
                    Else
                        Exit Do
                    End If
                    shtLine = shtLine + 1
                    If shtLine > 0 Then
                        'End of key record.
                        Exit Do
                    End If

                Loop

                'ファイルクローズ
                FileClose(intFile_No)
            End If

            '名称32桁,計算モード(8,10、0,1):既定値1-10 1-2,空気量1-20 1-3,用紙配置0-2 1-4

            Dim strKankiName_0 As String = ""
            Dim strKankiName_1 As String = ""
            Dim strKankiName_2 As String = ""
            Dim shtRet As Short = 0
            ' Each MstKanki_E.DAT line holds a two-byte section, a two-character key from position
            ' 3, and the value from position 5.
            strIniFileName = gIni.strUserFolder & "\MstKanki_E.DAT"
            If My.Computer.FileSystem.FileExists(strIniFileName) Then
                intFile_No = FreeFile()

                'OPEN
                'INIファイルをオープンする
                FileOpen(intFile_No, strIniFileName, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)


                shtLine = 0  '読込行
                Dim shtSection As Short '[XXXX]
                Dim shtKey As Short 'KEY
                Do

                    If Not EOF(intFile_No) Then
                        '初期設定ファイル読込み
                        '１行毎にセクションを読み込む
                        '[DefValue]
                        '名称_1,名称_2,名称_3,名称_4,名称_5,名称_6,名称_7,名称_8,名称_9
                        '8 1-10
                        '1-20
                        'A4-縦
                        '11
                        strLine = LineInput(intFile_No)


                        '名称32桁,計算モード(8,10、0,1):既定値1-10 1-2,空気量1-20 1-3,用紙配置0-2 1-4
                        strKeyName = AnsiLeftB(strLine, 2)
                        ' Example: a line "0002ABC" gives section 0, key 2 and value "ABC", so
                        ' strKankiName_1 becomes "ABC". Key 0 reads a two-digit value into shtRet
                        ' instead.
                        shtSection = CIntSafty(strKeyName)

                        strKeyName = Mid(strLine, 3, 2)
                        shtKey = CIntSafty(strKeyName)

                        strKeyName = Mid(strLine, 5, Len(strLine))
                        Select Case shtSection

                            Case 0
                                Select Case shtKey
                                    Case 0

                                        shtRet = CIntSafty(Mid(strLine, 5, 2))
                                    Case 1
                                        strKankiName_0 = RTrim(strKeyName)
                                    Case 2
                                        strKankiName_1 = RTrim(strKeyName)
                                    Case 3
                                        strKankiName_2 = RTrim(strKeyName)
                                End Select

                            ' The first line whose section is not 0 ends the reading.
                            Case Else


                                Exit Do
                        End Select
                    End If
                    ' The counter also advances at end of file, so the loop always stops after at
                    ' most four passes and reads no more than four lines.
                    shtLine = shtLine + 1
                    If shtLine > 3 Then
                        'End of key record.
                        Exit Do
                    End If

                Loop

                'ファイルクローズ
                FileClose(intFile_No)
            End If

            ' The UPDATE has no WHERE, so the same three ventilation names and plan name are
            ' written into every company row; the four parameters follow the placeholder order.
            obcmd.CommandText = "UPDATE tblKaisyaNew SET " _
                              & "KankiName_0=? , " _
                              & "KankiName_1=? , " _
                              & "KankiName_2=? , " _
                              & "PlanName_0=?"
            obcmd.Parameters.AddWithValue("?", strKankiName_0)
            obcmd.Parameters.AddWithValue("?", strKankiName_1)
            obcmd.Parameters.AddWithValue("?", strKankiName_2)
            obcmd.Parameters.AddWithValue("?", strPlanName)
            obcmd.ExecuteNonQuery()

        End If

        ' Runs both when the columns were just added and when they already existed.
        If gcnMstKaisyaDatabase.State = ConnectionState.Open Then
            gcnMstKaisyaDatabase.Close()
        End If

        On Error GoTo 0
        Exit Sub
errSub:
        strErrMsg = "ChkDBTableKaisya_kanki ERR=" & Format(Err.Number, "")
        MsgBox(strErrMsg, MsgBoxStyle.Exclamation, "会社名DB更新")
        If gcnMstKaisyaDatabase.State = ConnectionState.Open Then
            gcnMstKaisyaDatabase.Close()
        End If
        On Error GoTo 0

    End Sub

    ''' <summary>
    '''KaisyaDB会社テーブルにカラムを追加→会社テーブルを最新の状態に更新 V-upⅡ用
    ''' 記録場所が違うので、PQの名称を移行
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ChkDBTableKaisya_PQ()
        Dim obcmd As OleDb.OleDbCommand
        Dim shtCol As Short '列№
        Dim shtExist As Short

        Dim strErrMsg As String
        Dim strField As String
        Dim strItigyo As String = "tblKaisyaNew"
        Dim strDataType As String = "String"
        strErrMsg = ""

        On Error GoTo DB_ERR


        '会社マスタを更新   
        With gcnMstKaisyaDatabase
            .ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\KaisyaDB.mdb"
            .Open()
        End With
        obcmd = New OleDb.OleDbCommand
        obcmd.Connection = gcnMstKaisyaDatabase

        strField = ""
        ' PQName_0 marks whether this step has run; once it exists the copy below is skipped for
        ' good.
        strField = "PQName_0"

        obcmd.CommandText = "select * from " & strItigyo
        gdbRD = obcmd.ExecuteReader()
        '追加するカラムがあるか確認
        shtExist = 0
        For shtCol = 0 To gdbRD.FieldCount - 1
            If gdbRD.GetName(shtCol) = strField Then shtExist = 1 : Exit For
        Next
        gdbRD.Close()

        If shtExist = 0 Then

            strField = "PQName_0"
            obcmd.CommandText = "ALTER TABLE " & strItigyo & " ADD " & strField & " " & strDataType
            obcmd.ExecuteNonQuery()

            Dim strCode As String
            Dim strOldPlanName_0 As String
            Dim lstPlanName As New System.Collections.Generic.List(Of String)
            strCode = ""
            strOldPlanName_0 = ""
            ' Reads PlanName_0 of every row, so that column must already exist. If it does not,
            ' the read fails into DB_ERR after PQName_0 has been added, and later runs skip the
            ' copy.
            obcmd.CommandText = "SELECT * FROM tblKaisyaNew ORDER BY Code"
            gdbRD = obcmd.ExecuteReader()

            If gdbRD.HasRows = False Then
            Else
                Do While gdbRD.Read()
                    ' Codes are gathered into a comma list and split again, so a code may not
                    ' contain a comma. Names are kept in a list in the same row order.
                    If strCode <> "" Then
                        strCode = strCode & ","
                        strOldPlanName_0 = strOldPlanName_0 & ","
                    End If
                    strCode = strCode & Trim(gdbRD("Code").ToString)
                    strOldPlanName_0 = strOldPlanName_0 & RTrim(gdbRD("PlanName_0").ToString)
                    lstPlanName.Add(RTrim(gdbRD("PlanName_0").ToString))
                Loop

            End If

            gdbRD.Close()
            Dim strNewName As String = ""
            Dim strRet() As String = New String() {}
            Dim strPQName As String() = New String() {}
            Dim shtPQ_RecCnt As Short
            Dim shtPQName_RecCnt As Short
            If strCode <> "" Then
                ' The split codes and the list of names are lined up by position. For example,
                ' rows A01 and B02 give "A01,B02", which splits into 2 codes, and A01 gets list
                ' item 0.
                shtPQ_RecCnt = SplitStringByDelimiter(strCode, strRet, ",")
                strPQName = lstPlanName.ToArray()
                shtPQName_RecCnt = strPQName.Length

                For shtCol = 0 To shtPQ_RecCnt - 1

                    obcmd.CommandText = "UPDATE tblKaisyaNew " & _
                        "SET PQName_0=? " & _
                        "WHERE Code=?"
                    ' The same command is reused for every row, so its parameters are cleared
                    ' first; the name is added before the code to match the SET and WHERE
                    ' placeholders.
                    obcmd.Parameters.Clear()
                    obcmd.Parameters.AddWithValue("?", strPQName(shtCol))
                    obcmd.Parameters.AddWithValue("?", strRet(shtCol))
                    obcmd.ExecuteNonQuery()
                Next
            End If

        End If

        If gcnMstKaisyaDatabase.State = ConnectionState.Open Then
            gcnMstKaisyaDatabase.Close()
        End If

        On Error GoTo 0
        Exit Sub
' Shows the error number and closes the shared connection, so a later routine can open it again.
DB_ERR:
        strErrMsg = "ChkDBTableKaisya_PQ ERR=" & Format(Err.Number, "")
        MsgBox(strErrMsg, MsgBoxStyle.Exclamation, "会社名DB更新")
        If gcnMstKaisyaDatabase.State = ConnectionState.Open Then
            gcnMstKaisyaDatabase.Close()
        End If
        On Error GoTo 0
    End Sub

End Class
