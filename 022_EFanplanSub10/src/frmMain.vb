' Builds a note-sheet workbook in Excel for one job, then closes the form. Load maps
' gMesc.MescMode onto gIni flags and tags the form "Initialize". The first activation then takes
' the job number from L_W, opens that job's database and runs ExcelAttent. ExcelAttent copies the
' template into the job folder, opens it, and calls Attention_Print to fill the sheet. It then
' deletes "B" sheets, saves, and offers to launch Excel. The methods share mstrKanriNo and the
' global Excel objects xlsApp, xlsBook and xlsSheet. The database must be open before
' Attention_Print reads tblBukken.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Friend Class frmMain
    Inherits System.Windows.Forms.Form


    '------------------------------------------------
    '   使用していない
    '------------------------------------------------

    Dim mintMode As Short
    ''' <summary>
    ''' Job number read from L_W.KanriNo on first activation; it names the job's work subfolder and
    ''' output file, and is trimmed when paths are built here.
    ''' </summary>
    Dim mstrKanriNo As String

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' Also called directly after ExcelAttent finishes, so the dialog always ends with Cancel,
        ' whether or not the sheet was produced.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    '概要：注記シート雛形を記入する
    Private Sub ExcelAttent()
        Dim i As Short
        Dim strTemp As String
        Dim strInDir As String
        Dim strInFile As String
        Dim strWorkDir As String

        Dim intMax As Short
        ' Local flag that marks the temp-folder fallback as taken; it limits the reopen retry to a
        ' single attempt.
        Dim mblnTrans As Boolean
        Dim strPath As String
        Dim strFile As String
        Dim strTmpDir As String
        Dim intCnt As Short
        Dim TmpArray(-1) As String

        On Error GoTo ExcelAttent_Err
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        mblnTrans = False

        'マスタフォルダのパス

        strInDir = gIni.strMstaFolder
        '計算書フォルダのパス

        strWorkDir = gIni.strWorkFolder & "\" & Trim(mstrKanriNo)
        ' gstrBookName is the path actually copied to and opened, and it may be redirected later.
        ' gstrBookNameSave keeps the job-folder path so a temp copy can be copied back. Example:
        ' work folder W and job number "123 " give W\123\123注記.XLS.
        gstrBookName = strWorkDir & "\" & Trim(mstrKanriNo) & "注記.XLS"

        gstrBookNameSave = strWorkDir & "\" & Trim(mstrKanriNo) & "注記.XLS"

        '雛形ファイル名
        strInFile = "AttentionList.XLS"
        ' A missing template stops the run before any existing output is deleted.
        If My.Computer.FileSystem.FileExists(strInDir & "\" & strInFile) = False Then '2013/06/25
            strTemp = "ファイルが見つかりません。" & vbCrLf
            strTemp = strTemp & "  フォルダ：" & strInDir & vbCrLf
            strTemp = strTemp & "  ファイル：" & strInFile
            MsgBox(strTemp, MsgBoxStyle.OkOnly, "注記ｼｰﾄ")
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        '計算書ファイルがある場合削除
        If My.Computer.FileSystem.FileExists(gstrBookName) = True Then
            ' Delete failures are ignored, because the copy below overwrites anyway.
            On Error Resume Next
            My.Computer.FileSystem.DeleteFile(gstrBookName)
            On Error GoTo 0

        End If

10:
        ' Retry target: on the second pass gstrBookName points into the temp folder, so the
        ' template is copied there afresh.
        On Error Resume Next
        'ファイル読込


        My.Computer.FileSystem.CopyFile(strInDir & "\" & strInFile, gstrBookName, True)
        ' Resume Next leaves the copy failure in Err instead of jumping to the handler.
        If Err.Number <> 0 Then
            strTemp = "ファイルが作成できません。" & vbCrLf
            strTemp = strTemp & "  ファイル：" & gstrBookName
            MsgBox(strTemp, MsgBoxStyle.Critical, "注記ｼｰﾄ")
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        On Error GoTo 0

        'ファイルを読み取り専用から書き込み可に
        IO.File.SetAttributes(gstrBookName, IO.FileAttributes.Archive)

        ' Resume Next here lets a failed Workbooks.Open be inspected below rather than reach
        ' ExcelAttent_Err.
        On Error Resume Next

        'Excel起動
        If Excel_App_Open(Me, "注記ｼｰﾄ") = False Then Exit Sub

        'ファイルを開く
        xlsBook = xlsApp.Workbooks.Open(FileName:=gstrBookName)
        If Err.Number <> 0 Then
            ' First failure: shut Excel, redirect the book path to tmp_up2 under strTmpFolderV3
            ' (creating folders as needed), and go back to copy and reopen. Second failure: report
            ' and quit.
            If mblnTrans = False Then
                mblnTrans = True
                Call Excel_App_Close()
                'エラーだった場合は、書き込み可にしたファイルをテンポラリフォルダにコピーし、
                'そのファイルをオープンする

                strTmpDir = gIni.strTmpFolderV3 & "\tmp_up2"
                '------------------------------------
                'フォルダの存在チェック
                '------------------------------------
                On Error Resume Next
                If My.Computer.FileSystem.DirectoryExists(gIni.strTmpFolderV3) = False Then
                    My.Computer.FileSystem.CreateDirectory(gIni.strTmpFolderV3)
                End If
                If My.Computer.FileSystem.DirectoryExists(strTmpDir) = False Then
                    My.Computer.FileSystem.CreateDirectory(strTmpDir)
                End If

                On Error GoTo 0

                gstrBookName = strTmpDir & "\" & Trim(mstrKanriNo) & "注記.XLS"

                ' Clears the error so the check after the retry reflects only the new attempt.
                Err.Number = 0
                GoTo 10
            Else
                strTemp = "ExcelﾌｧｲﾙがOpenできません。" & vbCrLf
                strTemp = strTemp & "  （" & gstrBookName & "）" & vbCrLf
                strTemp = strTemp & "  処理を終了します。"

                MsgBox(strTemp, MsgBoxStyle.Critical, "注記ｼｰﾄ")
                Me.Cursor = System.Windows.Forms.Cursors.Default
                On Error GoTo 0
                Call Excel_App_Close()
                Exit Sub
            End If

        End If
        On Error GoTo 0

        ' Global sheet count taken before Attention_Print runs.
        gintSheetCnt = xlsBook.WorkSheets.Count
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        '注記シートの作成

        If Attention_Print() = False Then

            ' Filling failed: the book is closed with no Save call and Excel is shut down.
            xlsSheet = Nothing
            xlsBook.Close()
            xlsBook = Nothing
            Call Excel_App_Close()
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ' Suppresses Excel's confirmation prompt on each sheet Delete.
        xlsApp.DisplayAlerts = False

        intMax = xlsBook.WorkSheets.Count

        ' The limit is fixed at the start, so after a delete i is stepped back to recheck the
        ' sheet that shifted down. Once i passes the shrunken count, WorkSheets(i) raises an error
        ' that ends the loop. Example: sheets B1, X, B2. i=1 deletes B1; i=1 keeps X; i=2 deletes
        ' B2. Then WorkSheets(2) fails with one sheet left.
        For i = 1 To intMax
            On Error Resume Next
            xlsSheet = xlsBook.WorkSheets(i)

            If Err.Number <> 0 Then
                On Error GoTo ExcelAttent_Err
                Exit For
            End If

            On Error GoTo ExcelAttent_Err
            xlsSheet.Activate()
            ' Each sheet whose name gives "B" from AnsiLeftB(name, 1) is deleted.
            If AnsiLeftB(xlsSheet.Name, 1) = "B" Then
                xlsSheet.Delete()
                i = i - 1
            End If
        Next

        xlsSheet = Nothing

        On Error Resume Next

        ' Makes the first remaining sheet active before saving, so the book opens on it.
        intMax = xlsBook.WorkSheets.Count
        If intMax > 0 Then
            xlsSheet = xlsBook.WorkSheets(1)
            xlsSheet.Activate()
            xlsSheet = Nothing
        End If
        On Error GoTo 0

        ' Saves to gstrBookName, which is the temp copy when the fallback was used.
        xlsBook.Save()
        xlsBook.Close()
        xlsBook = Nothing

        Call Excel_App_Close()


        Me.Cursor = System.Windows.Forms.Cursors.Default

        strTemp = "Excelを起動して、出力ﾌｧｲﾙを開きますか？" & vbCrLf

        ' Default button is No.
        If MsgBox(strTemp, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "注記ｼｰﾄ") = MsgBoxResult.Yes Then

            'File名の取得

            strTemp = gstrBookName
            strTemp = Chr(34) & strTemp & Chr(34)
            intCnt = SplitStringByDelimiter(strTemp, TmpArray, "\")

            strInFile = VB.StrConv(TmpArray(intCnt - 1), vbUpperCase)

            intCnt = SplitStringByDelimiter(strInFile, TmpArray, ".")
            strFile = VB.StrConv(TmpArray(intCnt - 1), vbUpperCase)


            'Excel起動ﾊﾟｽの取得
            Dim ExcelObj As New System.Text.StringBuilder(255)
            ' FindExecutable returns a value above 32 on success and then fills ExcelObj with the
            ' associated program. That program is started on the quoted book path without waiting.
            If FindExecutable(strTemp, vbNullString, ExcelObj) > 32 Then
                strPath = ExcelObj.ToString
                'Excelを起動する
                strTemp = gstrBookName
                strTemp = Chr(34) & strTemp & Chr(34)

                Shell(strPath & Chr(32) & strTemp, AppWinStyle.NormalFocus, False)
            End If


            '2013/06/25
            If mblnTrans = True Then
                'テンポラリのファイルを戻す
                '上書きする
                On Error Resume Next
                ' Copies the temp result over the job-folder path; the same copy runs in both
                ' branches, so the job folder receives the file either way.
                My.Computer.FileSystem.CopyFile(gstrBookName, gstrBookNameSave, True)
                On Error GoTo 0
            End If
            '-----

        Else
            If mblnTrans = True Then
                On Error Resume Next
                My.Computer.FileSystem.CopyFile(gstrBookName, gstrBookNameSave, True)
                On Error GoTo 0
            End If
        End If

        Exit Sub

ExcelAttent_Err:
        ' Shows the error number and text, then discards the open book through CloseAttentBook.
        strTemp = "ExcelAttent ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strTemp, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        Call CloseAttentBook()
        On Error GoTo 0
        Exit Sub
    End Sub

    ''' <summary>
    ''' Best-effort cleanup: errors are ignored, the book is closed without saving, and the globals
    ''' are released before Excel is shut.
    ''' </summary>
    Private Sub CloseAttentBook()
        On Error Resume Next
        xlsSheet = Nothing
        If Not xlsBook Is Nothing Then xlsBook.Close(SaveChanges:=False)
        xlsBook = Nothing
        Call Excel_App_Close()
        On Error GoTo 0
    End Sub

    Private Sub frmMain_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' The tag set in Load is cleared at once, so later activations (for example after a
        ' message box) do not rerun the work.
        If Me.Tag = "Initialize" Then
            Me.Tag = ""

            '見積り
            '見積書書式⇒注記シート書式へ織り込み

            mstrKanriNo = L_W.KanriNo

            ' No EFanPlan.mdb in the job folder means nothing to build, so the form cancels.
            If My.Computer.FileSystem.FileExists(gIni.strWorkFolder & "\" & mstrKanriNo & "\EFanPlan.mdb") = False Then '2013/06/25
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Else
                'ADOデータベースオープン

                If gcnDatabase.State = 1 Then
                    gcnDatabase.Close()
                End If
                OpenKenDB(mstrKanriNo, gIni.strWorkFolder)

                ' If Open_Check fails, the connection is closed and the form cancels without
                ' touching Excel.
                If Open_Check() = False Then

                    If gcnDatabase.State = 1 Then
                        gcnDatabase.Close()
                    End If
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
                Else
                    ExcelAttent()
                    cmdCancel_Click(cmdCancel, New System.EventArgs())
                End If

            End If
        End If
    End Sub

    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' "119" turns on eco mode only, "2" adds the customer flag, and "3" adds the sales flag.
        ' Any other value, or an empty one, leaves gIni unchanged.
        If gMesc.MescMode <> "" Then

            If gMesc.MescMode = "119" Then '２００４追加
                gIni.intEcoMode = 1
                gIni.intCustomer = 0
                gIni.intEigyou = 0
            ElseIf gMesc.MescMode = "2" Then '一元印刷の時
                gIni.intEcoMode = 1
                gIni.intCustomer = 1
                gIni.intEigyou = 0
            ElseIf gMesc.MescMode = "3" Then
                gIni.intEcoMode = 1
                gIni.intCustomer = 0
                gIni.intEigyou = 1
            End If

        End If
        Me.Tag = "Initialize"
    End Sub

    ''' <summary>
    ''' Returns True or False, untyped. It writes the job number to row 3, column 15 and the
    ''' property name to row 5, column 3 of the "B留意項目" sheet.
    ''' </summary>
    Public Function Attention_Print()


        '２００３修
        On Error GoTo ErrerTrap
        Attention_Print = True

        Dim KanName As String
        Dim SheetName As String

        Dim Bukkenmei As String

        KanName = Trim(mstrKanriNo)

        Bukkenmei = ""

        gcmd.CommandText = "select * from tblBukken"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
        Else
            ' Every row is read and the last row's Kenmei is kept; an empty table leaves the name
            ' blank.
            Do While gdbRD.Read()
                Bukkenmei = Trim(gdbRD.Item("Kenmei").ToString)
            Loop
        End If
        gdbRD.Close()

        '******************************************************

        SheetName = "B留意項目"

        ' xlsSheet is written right after, so ExSheetOpen2 must leave it set to the target sheet.
        If ExSheetOpen2(SheetName, "留意項目", SheetName) = False Then
            Attention_Print = False
            Exit Function
        End If

        xlsSheet.cells(3, 15) = KanName
        xlsSheet.cells(5, 3) = Bukkenmei

        xlsSheet = Nothing

        On Error GoTo 0
        Exit Function

ErrerTrap:
        ' When ErrMsg returns True, execution resumes after the failing line and the result stays
        ' True; otherwise it returns False.
        If ErrMsg(Err.Number, "Attention_Print") Then
            On Error GoTo 0
            Resume Next
        End If

        Attention_Print = False
        On Error GoTo 0
        Exit Function

    End Function

End Class
