' Handles shutdown of the main form and produces the Excel output of the input-value list. On
' close, it writes a "-9" marker into SUB08.DAT in the user folder, closes each open database
' connection and, unless the task mode is 1, removes undo files from the work folder. ExcelEne
' picks a workbook path from L_W.AllPrintSw and intSw, copies the KankiMituE template there when
' it builds the path itself, and opens the book through the shared xlsApp/xlsBook objects.
' Ene_Print then fills the book, which is afterwards saved, previewed, printed or deleted.
' Excel_App_Open must succeed before any workbook call, and each branch that finishes or reports a
' failure after that calls Excel_App_Close.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    '終了
    Private Sub frmMain_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel is captured here and written back unchanged at the end, so this handler never
        ' vetoes the close.
        Dim Cancel As Boolean = eventArgs.Cancel
        ' Only a user-initiated close writes the marker file; closes for other reasons skip it and
        ' go straight to the connection cleanup.
        Select Case eventArgs.CloseReason
            Case System.Windows.Forms.CloseReason.UserClosing
                Dim strMsg As String
                Dim FileNo As Short
                ' The file is deleted first and then reopened in Output mode with a LockReadWrite
                ' share, so it ends up holding just the single line "-9", the same content Cancel
                ' writes.
                strMsg = gIni.strUserFolder & "\SUB08.DAT"
                If My.Computer.FileSystem.FileExists(strMsg) Then
                    My.Computer.FileSystem.DeleteFile(strMsg)
                End If
                FileNo = FreeFile()
                FileOpen(FileNo, strMsg, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)
                PrintLine(FileNo, "-9")
                FileClose(FileNo)
        End Select

        'DBは物理的に先に切断される
        'フォームを CommitTransactionを行っているデータベース接続に関連
        '付けた状態でコンポーネント上で Dispose を呼び出すと、データベース接続が切断されている
        'ため、（中略）エラーが発生します
        If gcnDatabase.State = ConnectionState.Open Then
            gcnDatabase.Close()
        End If
        '参照マスタもちょっと信用できないから終了時にクローズ
        If gcnMstDatabase.State = ConnectionState.Open Then
            gcnMstDatabase.Close()
        End If
        If gcnMstKaisyaDatabase.State = ConnectionState.Open Then
            gcnMstKaisyaDatabase.Close()
        End If
        If gcnMstRoomDatabase.State = ConnectionState.Open Then
            gcnMstRoomDatabase.Close()
        End If


        If gcnMstHinAutoSPDatabase.State = ConnectionState.Open Then
            gcnMstHinAutoSPDatabase.Close()
        End If

        ' Task mode 1 keeps the undo files; any other mode deletes every file matching "undo*.*"
        ' in the top level of the work folder.
        If gIni.intTASKMode = 1 Then
        Else
            Dim strPath As String
            strPath = gIni.strWorkFolder & "\Undo*.*"

            For Each strPath In My.Computer.FileSystem.GetFiles(gIni.strWorkFolder, FileIO.SearchOption.SearchTopLevelOnly, "undo*.*")
                System.IO.File.Delete(strPath)
            Next
        End If

        eventArgs.Cancel = Cancel
    End Sub

    '終了ボタンが押された時の処理
    Private Sub Cancel()
        ' Writes the same "-9" marker as a user close, then closes the form and ends the process
        ' with End, so nothing after this call runs.
        Dim strMsg As String
        Dim FileNo As Short
        strMsg = gIni.strUserFolder & "\SUB08.DAT"
        If My.Computer.FileSystem.FileExists(strMsg) Then
            My.Computer.FileSystem.DeleteFile(strMsg)
        End If
        FileNo = FreeFile()
        FileOpen(FileNo, strMsg, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)
        PrintLine(FileNo, "-9")
        FileClose(FileNo)

        Me.Close()
        End

    End Sub

    Public Sub cmdSA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    'Excel
    Public Sub ExcelEne(ByRef intSw As Short)
        On Error GoTo Err_

        Dim strExcelFromFileName As String  'Excel書式FROMファイル
        Dim strExcelToFileName As String    'Excelファイル格納folder
        Dim iRTN As Short
        Dim strFileName As String
        Dim strFileShort As String
        Dim strFileShortName As String
        Dim strEXEFiles As String
        Dim shtCNT As Short
        Dim i As Short

        Dim strResult As String

        Dim strPrt() As String

        Dim m_strWorkPath As String
        Dim strXlsName As String

        Dim intToErr As Integer
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Application.DoEvents()

        ' AllPrintSw 2 and 1 reuse a workbook path already stored in L_W.BookName and copy no
        ' template; any other value builds the path from L_W.KanriNo. gstrBookNameSave keeps the
        ' path first chosen, because the open retry below can move gstrBookName.
        If L_W.AllPrintSw = 2 Then
            strXlsName = getNots08()
            gstrBookName = L_W.BookName
            gstrBookNameSave = L_W.BookName
        ElseIf L_W.AllPrintSw = 1 Then
            'まとめ出力で履歴一覧表の場合はここ
            gstrBookName = L_W.BookName
            gstrBookNameSave = L_W.BookName
        Else
            strExcelFromFileName = gIni.strMstaFolder

            ' Example: KanriNo "A01 " with Excel 12 or later gives
            ' <work>\A01\Doc\A01一次エネルギー消費量入力値一覧表.XLSX, while versions below 12 get .XLS; the Doc
            ' subfolder is created if it is missing.
            If intSw = 0 Then     '一次エネルギー消費量入力値一覧表の場合はここ
                m_strWorkPath = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)
                If My.Computer.FileSystem.DirectoryExists(m_strWorkPath & "\Doc") = False Then
                    My.Computer.FileSystem.CreateDirectory(m_strWorkPath & "\Doc")
                End If
                If mintExcelVer >= 12 Then
                    gstrBookName = m_strWorkPath & "\Doc\" & Trim(L_W.KanriNo) & "一次エネルギー消費量入力値一覧表" & ".XLSX"
                    gstrBookNameSave = m_strWorkPath & "\Doc\" & Trim(L_W.KanriNo) & "一次エネルギー消費量入力値一覧表" & ".XLSX"
                Else
                    gstrBookName = m_strWorkPath & "\Doc\" & Trim(L_W.KanriNo) & "一次エネルギー消費量入力値一覧表" & ".XLS"
                    gstrBookNameSave = m_strWorkPath & "\Doc\" & Trim(L_W.KanriNo) & "一次エネルギー消費量入力値一覧表" & ".XLS"
                End If
            Else
                ' Other intSw values use a scratch book named <KanriNo>Work directly under the
                ' KanriNo folder; no directory is created for it here.
                m_strWorkPath = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)
                If mintExcelVer >= 12 Then
                    gstrBookName = m_strWorkPath & "\" & Trim(L_W.KanriNo) & "Work" & ".XLSX"
                    gstrBookNameSave = m_strWorkPath & "\" & Trim(L_W.KanriNo) & "Work" & ".XLSX"
                Else
                    gstrBookName = m_strWorkPath & "\" & Trim(L_W.KanriNo) & "Work" & ".XLS"
                    gstrBookNameSave = m_strWorkPath & "\" & Trim(L_W.KanriNo) & "Work" & ".XLS"
                End If

                If gIni.intEcoMode = 1 And intSw = 2 Then
                    If L_W.AllPrintSw = 1 Then
                    Else
                    End If
                End If

            End If

            ' The template name follows the same version rule as the output name, so the copied
            ' file's format matches its extension.
            If mintExcelVer >= 12 Then
                strExcelToFileName = "KankiMituE" & ".xlsx"
            Else
                strExcelToFileName = "KankiMituE" & ".xls"
            End If
            If Not My.Computer.FileSystem.FileExists(strExcelFromFileName & "\" & strExcelToFileName) Then
                strResult = "ファイルが見つかりません。" & vbCrLf & "  フォルダ：" & strExcelFromFileName & vbCrLf & "  ファイル：" & strExcelToFileName
                MsgBox(strResult, MsgBoxStyle.OkOnly, "Excel変換")
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If

            '前回残っているかもしれないファイルを削除
            If My.Computer.FileSystem.FileExists(gstrBookName) Then
                strResult = "前回作成したファイルが残っています。" & vbCrLf & "  " & "ファイルを上書きします。" & vbCrLf & "よろしいですか？"
                If MsgBox(strResult, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Excel変換") = MsgBoxResult.No Then
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
                On Error Resume Next
                My.Computer.FileSystem.DeleteFile(gstrBookName)
                On Error GoTo 0
            End If
            '読込みファイルをコピー
            On Error Resume Next
            ' Resume Next is in force, so Err.Number is tested right after the copy; any copy
            ' failure stops here with a message.
            My.Computer.FileSystem.CopyFile(strExcelFromFileName & "\" & strExcelToFileName, gstrBookName, True)

            If Err.Number Then
                strResult = "ファイルが作成できません。" & vbCrLf & "  ファイル：" & gstrBookName
                MsgBox(strResult, MsgBoxStyle.Critical, "Excel変換")
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
            On Error GoTo 0

        End If

        'ExcelのOpen
        On Error Resume Next
        ' From here errors are skipped, so the result of Workbooks.Open can be tested through
        ' Err.Number.
        If Excel_App_Open(Me, "Excel変換") = False Then Exit Sub 'ExcelApplクローズはModuleで実行


TOOLONG:
        ' On the first open failure for a self-built path, the template is copied again into
        ' tmp_up2 under the V3 temp folder and the open is retried from the label. intToErr allows
        ' this only once, so a second failure reaches the message. AllPrintSw 1 and 2 never retry.
        xlsBook = xlsApp.Workbooks.Open(FileName:=gstrBookName)  'Bookオープン
        If Err.Number Then '結果表示
            If intToErr = 0 And L_W.AllPrintSw <> 2 And L_W.AllPrintSw <> 1 Then
                Dim strCPTmRtName As String
                intToErr = 1
                strCPTmRtName = gIni.strTmpFolderV3 & "\tmp_up2"
                On Error Resume Next
                If My.Computer.FileSystem.DirectoryExists(gIni.strTmpFolderV3) = False Then My.Computer.FileSystem.CreateDirectory(gIni.strTmpFolderV3)
                If My.Computer.FileSystem.DirectoryExists(strCPTmRtName) = False Then My.Computer.FileSystem.CreateDirectory(strCPTmRtName)
                On Error GoTo 0
                If mintExcelVer >= 12 Then
                    gstrBookName = strCPTmRtName & "\" & Trim(L_W.KanriNo) & "一次エネルギー消費量入力値一覧表" & ".XLSX"
                    strExcelFromFileName = gIni.strMstaFolder
                    strExcelToFileName = "KankiMituE" & ".xlsx"
                Else
                    gstrBookName = strCPTmRtName & "\" & Trim(L_W.KanriNo) & "一次エネルギー消費量入力値一覧表" & ".XLS"
                    strExcelFromFileName = gIni.strMstaFolder
                    strExcelToFileName = "KankiMituE" & ".xls"
                End If
                On Error Resume Next
                My.Computer.FileSystem.CopyFile(strExcelFromFileName & "\" & strExcelToFileName, gstrBookName, True)

                ' Clearing Err lets the retried Open be judged on its own result rather than on
                ' the earlier failure.
                Err.Number = 0
                GoTo TOOLONG
            End If
            strResult = "ExcelﾌｧｲﾙがOpenできません。" & vbCrLf & "  （" & gstrBookName & "）" & vbCrLf & "  処理を終了します。"
            MsgBox(strResult, MsgBoxStyle.Critical, "Excel変換")
            Me.Cursor = System.Windows.Forms.Cursors.Default
            On Error GoTo 0
            Call Excel_App_Close()
            Exit Sub
        End If
        On Error GoTo 0

        ' gintSheetCnt holds the template's sheet count before Ene_Print runs.
        gintSheetCnt = xlsBook.WorkSheets.Count

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Application.DoEvents()

        ' A False result from Ene_Print closes the book without saving and releases Excel, leaving
        ' the copied file on disk.
        If Ene_Print(intSw) = False Then
            xlsSheet = Nothing
            xlsBook.Close()
            xlsBook = Nothing
            Call Excel_App_Close()

            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ReDim strPrt(-1)

        ' For batch output (AllPrintSw 2 or 1) the filled book is only saved and closed; no sheets
        ' are removed and nothing is shown.
        If L_W.AllPrintSw = 2 Then
            xlsBook.Save()
            On Error Resume Next
            xlsBook.Close()
            xlsBook = Nothing
            Call Excel_App_Close()
            On Error GoTo 0

            Me.Cursor = System.Windows.Forms.Cursors.Default
        Else
            If L_W.AllPrintSw = 1 Then
                xlsBook.Save()
                On Error Resume Next
                xlsBook.Close()
                xlsBook = Nothing
                Call Excel_App_Close()
                On Error GoTo 0
                Me.Cursor = System.Windows.Forms.Cursors.Default

            Else
                ' Alerts are turned off so that Sheet.Delete does not stop to ask for
                ' confirmation.
                xlsApp.DisplayAlerts = False

                shtCNT = xlsBook.WorkSheets.Count

                ' Sheets whose name starts with "B" but not "BV" are removed. After a delete, i
                ' steps back so the sheet that moved into slot i is checked next. The loop bound
                ' stays at the original count, so once i passes the shrinking count WorkSheets(i)
                ' raises an error and the loop exits. Example: sheets A, B1, C: i=1 keeps A, i=2
                ' deletes B1 and revisits 2 to keep C, i=3 fails and ends the loop.
                For i = 1 To shtCNT
                    On Error Resume Next


                    xlsSheet = xlsBook.WorkSheets(i)
                    If Err.Number Then
                        On Error GoTo Err_
                        Exit For
                    End If
                    On Error GoTo Err_

                    xlsSheet.Activate()
                    If AnsiLeftB(xlsSheet.Name, 1) = "B" Then
                        If AnsiLeftB(xlsSheet.Name, 2) = "BV" Then
                        Else
                            On Error Resume Next
                            xlsSheet.Delete()
                            i = i - 1

                            On Error GoTo 0
                        End If
                    End If

                Next i


                xlsSheet = Nothing

                On Error Resume Next
                ' The first remaining sheet is activated so the book opens on it; an empty book is
                ' left as is.
                shtCNT = xlsBook.WorkSheets.Count
                If shtCNT > 0 Then
                    xlsSheet = xlsBook.WorkSheets(1)
                    xlsSheet.Activate()
                    xlsSheet = Nothing
                End If
                On Error GoTo 0

                System.Windows.Forms.Application.DoEvents()


                ' intSw 1 or 3 makes Excel visible with a print preview; other nonzero values,
                ' such as 2, print all sheets directly. Errors from preview or print are ignored.
                If intSw <> 0 Then
                    xlsBook = xlsApp.Workbooks(1)
                    xlsBook.WorkSheets(1).Select()
                    xlsBook.Application.Visible = True
                    On Error Resume Next
                    If intSw = 1 Or intSw = 3 Then
                        xlsApp.Workbooks(1).WorkSheets.PrintPreview()
                    Else
                        xlsApp.Workbooks(1).WorkSheets.printout(Preview:=False)
                    End If
                    On Error GoTo 0
                End If

                ' Only intSw 0 saves the trimmed book; the preview and print modes close it
                ' without saving.
                If intSw = 0 Then
                    xlsBook.Save()
                End If

                If gIni.intEcoMode = 1 And intSw = 2 Then
                    If L_W.AllPrintSw = 1 Then
                    Else
                    End If
                End If

                On Error Resume Next
                xlsBook.Close()
                xlsBook = Nothing

                Call Excel_App_Close()
                On Error GoTo 0

                Me.Cursor = System.Windows.Forms.Cursors.Default

                If intSw = 0 Then
                    MsgBox("Excel出力が終了しました", MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "一次エネルギー消費量入力値一覧表")
                    If gIni.intEcoMode = 1 Or gIni.intEcoMode = 0 Then
                        ' The default button is No. FindExecutable returns a value above 32 on
                        ' success and fills objStr with the program associated with the file; that
                        ' program is then started via Shell with the quoted book path.
                        If MsgBox("Excelを起動して、出力ﾌｧｲﾙを開きますか？" & vbCrLf, vbQuestion + vbYesNo + vbDefaultButton2, "一次エネルギー消費量入力値一覧表") = vbYes Then
                            strFileName = gstrBookName
                            strFileName = """" & strFileName & """"
                            iRTN = SplitStringByDelimiter(strFileName, strPrt, "\")
                            strFileShort = StrConv(strPrt(iRTN - 1), vbUpperCase)
                            iRTN = SplitStringByDelimiter(strFileShort, strPrt, ".")
                            strFileShortName = StrConv(strPrt(iRTN - 1), vbUpperCase)
                            Dim objStr As New System.Text.StringBuilder(255)
                            If FindExecutable(strFileName, Nothing, objStr) > 32 Then
                                strEXEFiles = objStr.ToString()
                                strFileName = gstrBookName
                                strFileName = """" & strFileName & """"
                                Call Shell(strEXEFiles & " " & strFileName, AppWinStyle.NormalFocus)
                            End If
                        End If
                    End If
                Else
                    ' For nonzero intSw the work book is deleted after preview or print in both
                    ' branches, and a failed delete is ignored.
                    If gIni.intEcoMode = 1 And intSw = 2 Then
                        If L_W.AllPrintSw = 1 Then
                        Else
                        End If

                        On Error Resume Next
                        My.Computer.FileSystem.DeleteFile(gstrBookName)
                        On Error GoTo 0
                    Else
                        On Error Resume Next
                        My.Computer.FileSystem.DeleteFile(gstrBookName)
                        On Error GoTo 0
                    End If
                End If

                ' When the retry path was used, the book in tmp_up2 is copied back to
                ' gstrBookNameSave, the path first chosen; a failed copy is ignored.
                If intToErr = 1 Then
                    On Error Resume Next
                    My.Computer.FileSystem.CopyFile(gstrBookName, gstrBookNameSave, True)
                    On Error GoTo 0
                End If
            End If
        End If
        On Error GoTo 0

        Exit Sub
Err_:
        ' The handler reports the error, then closes the workbook unsaved and releases Excel.
        strResult = "ExcelDuct ERR=" & Format(Err.Number) & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strResult, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        ' GoTo -1 clears the active error, so the Resume Next that follows takes effect inside the
        ' handler while the cleanup runs.
        On Error GoTo -1
        On Error Resume Next
        xlsSheet = Nothing
        If Not xlsBook Is Nothing Then xlsBook.Close(False)
        xlsBook = Nothing
        Call Excel_App_Close()
        Me.Cursor = System.Windows.Forms.Cursors.Default
        On Error GoTo 0
    End Sub
End Class
