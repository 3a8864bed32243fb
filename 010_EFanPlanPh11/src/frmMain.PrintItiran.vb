' Builds a list workbook from an Excel template and then saves, previews or prints it, depending
' on strTarget ("Excel", "PREVIEW" or anything else for printing). PrintItiran first checks that
' the item table has rows. It copies the template from the master folder to a path built from
' KanriNo, opens it through Excel_App_Open, and lets KikiItiran_Print fill it. It then removes
' sheets whose names start with B before finishing. The target path is held in the shared fields
' gstrBookName and gstrBookNameSave, and gstrBookName is moved to a temporary folder if the first
' open fails, so the later copy-back and delete steps act on the path actually used.
Imports System.Text
Imports System.Math
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '=========================================================
    '一覧表
    '=========================================================
    Public Sub PrintItiran(ByRef strTarget As String)
        ' Errors that are not caught locally jump to PrintItiran_Err, which closes Excel only if
        ' blnExcelOpen was set.
        On Error GoTo PrintItiran_Err
        ' Stays 0 until the first failed open moves gstrBookName to the temporary folder; 1 then
        ' blocks a second retry and makes the result get copied back to gstrBookNameSave.
        Dim flg_TmpFolder As Integer
        Dim bln As Boolean
        Dim shtCnt As Short
        Dim i As Short
        Dim strMsg As String
        Dim tmp_path As String
        Dim strBook As String
        Dim strFileName As String
        Dim strTemplate As String '機器一覧・テンプレート
        Dim strSaveFolder As String '保存場所
        Dim StrPath As String
        Dim gStr() As String = {}
        Dim AppPath As String
        Dim ret As Integer
        Dim strShell As StringBuilder
        Dim temp As String
        Dim i1 As Short
        Dim blnExcelOpen As Boolean
        Cursor = Cursors.WaitCursor

        'ヘッダファイル設定の有無を判定
        If L_W.PlanNo < 50 Then
            gcmd.CommandText = "SELECT * FROM tblHinban"
        Else
            gcmd.CommandText = "SELECT * FROM tblHinbanK"
        End If
        gdbRD = gcmd.ExecuteReader

        bln = gdbRD.HasRows
        gdbRD.Close()
        If Not bln Then
            strMsg = "機器データがありません。"
            MsgBox(strMsg, MsgBoxStyle.OkOnly, "機器一覧表")
            Cursor = Cursors.Default
            Exit Sub
        End If

        StrPath = gIni.strMstaFolder

        ' "Excel" writes a 機器一覧 file into a Doc subfolder that is created if needed; preview and
        ' print use a Work file directly in the KanriNo folder, deleted at the end.
        If strTarget = "Excel" Then
            'エクセルの機器一覧の保存場所
            strSaveFolder = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)
            If Not My.Computer.FileSystem.DirectoryExists(strSaveFolder & "\Doc") Then
                My.Computer.FileSystem.CreateDirectory(strSaveFolder & "\Doc")
            End If

            ' Version 12 or higher selects .XLSX names, lower versions .XLS; the template choice
            ' below follows the same rule.
            If mintExcelVer >= 12 Then '2007
                gstrBookName = strSaveFolder & "\Doc\" & Trim(L_W.KanriNo) & "機器一覧.XLSX"
                gstrBookNameSave = strSaveFolder & "\Doc\" & Trim(L_W.KanriNo) & "機器一覧.XLSX"
            Else
                gstrBookName = strSaveFolder & "\Doc\" & Trim(L_W.KanriNo) & "機器一覧.XLS"
                gstrBookNameSave = strSaveFolder & "\Doc\" & Trim(L_W.KanriNo) & "機器一覧.XLS"
            End If
        Else
            'プレビュー・プリンター
            strSaveFolder = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)

            If mintExcelVer >= 12 Then '2007
                gstrBookName = strSaveFolder & "\" & Trim(L_W.KanriNo) & "Work.XLSX"
                gstrBookNameSave = strSaveFolder & "\" & Trim(L_W.KanriNo) & "Work.XLSX"
            Else
                gstrBookName = strSaveFolder & "\" & Trim(L_W.KanriNo) & "Work.XLS"
                gstrBookNameSave = strSaveFolder & "\" & Trim(L_W.KanriNo) & "Work.XLS"
            End If
        End If

        'テンプレート・エク
        If mintExcelVer >= 12 Then '2007
            strTemplate = "KikiAin0H.xlsx"
        Else
            strTemplate = "KikiAin0H.xls"
        End If

        If Not My.Computer.FileSystem.FileExists(StrPath & "\" & strTemplate) Then
            strMsg = "ファイルが見つかりません。" & ControlChars.CrLf & _
                     "  フォルダ：" & StrPath & ControlChars.CrLf & _
                    "  ファイル：" & strTemplate
            MsgBox(strMsg, MsgBoxStyle.OkOnly, "機器一覧表")
            Cursor = Cursors.Default
            Exit Sub
        End If
        'エクセル作成
        If My.Computer.FileSystem.FileExists(gstrBookName) Then
            ' Deletion errors, such as a locked file, are ignored here; the copy that follows then
            ' fails and reports that the file cannot be created.
            On Error Resume Next
            'コピー先に同じファイル名が存在すると
            'ファイルがコピーされない！！
            My.Computer.FileSystem.DeleteFile(gstrBookName)
            On Error GoTo 0
        End If
        ' Resume Next lets Err.Number decide the outcome of CopyFile instead of jumping to the
        ' handler.
        On Error Resume Next
        My.Computer.FileSystem.CopyFile(StrPath & "\" & strTemplate, gstrBookName, True)
        If Err.Number <> 0 Then
            strMsg = "ファイルが作成できません。" & ControlChars.CrLf & _
                    "  ファイル：" & gstrBookName
            MsgBox(strMsg, MsgBoxStyle.Critical, "機器一覧表")
            Cursor = Cursors.Default
            Exit Sub
        End If
        On Error GoTo 0
        ' Resume Next stays active through Excel_App_Open and Workbooks.Open, so a failed open
        ' leaves Err.Number set for the retry logic below.
        On Error Resume Next
        If Not Excel_App_Open(Me, "機器一覧表") Then Exit Sub
        blnExcelOpen = True

' On the first failure the template is copied into tmp_up2 under strTmpFolderV3 and opened from
' there; a second failure ends the run, while gstrBookNameSave keeps the original path.
ReTryBookOpen:
        xlsBook = xlsApp.Workbooks.Open(FileName:=gstrBookName)

        If Err.Number <> 0 Then
            If flg_TmpFolder = 0 Then
                flg_TmpFolder = 1
                tmp_path = gIni.strTmpFolderV3 & "\tmp_up2"
                '一時作業用フォルダ
                '無ければ作成
                On Error Resume Next
                If My.Computer.FileSystem.DirectoryExists(gIni.strTmpFolderV3) = False Then
                    My.Computer.FileSystem.CreateDirectory(gIni.strTmpFolderV3)
                End If

                If My.Computer.FileSystem.DirectoryExists(tmp_path) = False Then
                    My.Computer.FileSystem.CreateDirectory(tmp_path)
                End If
                On Error Resume Next
                If mintExcelVer >= 12 Then '2007
                    gstrBookName = tmp_path & "\" & Trim(L_W.KanriNo) & "機器一覧.XLSX"
                Else
                    gstrBookName = tmp_path & "\" & Trim(L_W.KanriNo) & "機器一覧.XLS"
                End If

                My.Computer.FileSystem.CopyFile(StrPath & "\" & strTemplate, gstrBookName, True)
                ' Resets the error number so the check after the retried open reflects only that
                ' attempt.
                Err.Number = 0
                GoTo ReTryBookOpen
            Else
                strMsg = "ExcelﾌｧｲﾙがOpenできません。" & ControlChars.CrLf & _
                        "  （" & gstrBookName & "）" & ControlChars.CrLf & _
                        "  処理を終了します。"
                MsgBox(strMsg, MsgBoxStyle.Critical, "機器一覧表")
                Cursor = Cursors.Default
                On Error GoTo 0
                Excel_App_Close()
                Exit Sub
            End If
        End If
        On Error GoTo 0
        ' Stored in the shared gintSheetCnt before KikiItiran_Print runs.
        gintSheetCnt = xlsBook.WorkSheets.Count
        Cursor = Cursors.WaitCursor

        '共通項目、見出しセット
        If KikiItiran_Print() = False Then
            xlsSheet = Nothing
            xlsBook.Close()
            xlsBook = Nothing
            Call Excel_App_Close()
            Cursor = Cursors.Default
            Exit Sub
        End If

        ' Turned off so that sheet deletion below does not ask for confirmation.
        xlsApp.DisplayAlerts = False
        'シートが複数の場合の処置
        shtCnt = xlsBook.WorkSheets.Count
        ' The upper bound is read once, and i -= 1 revisits the index a deleted sheet vacated;
        ' e.g. sheets A,B1,B2: i=2 deletes B1, i returns to 1 then 2 and deletes B2, then i=3
        ' exceeds the remaining count and the error ends the loop.
        For i = 1 To shtCnt
            On Error Resume Next
            xlsSheet = xlsBook.WorkSheets(i)
            If Err.Number <> 0 Then
                On Error GoTo PrintItiran_Err
                Exit For
            End If
            On Error GoTo PrintItiran_Err
            xlsSheet.Activate()
            If AnsiLeftB(xlsSheet.Name, 1) = "B" Then
                xlsSheet.Delete()
                i -= 1
            End If
        Next
        ' Reactivates the first remaining sheet so the result opens on it; skipped if no sheets
        ' remain.
        On Error Resume Next
        shtCnt = xlsBook.WorkSheets.Count
        If shtCnt > 0 Then
            xlsSheet = xlsBook.WorkSheets(1)
            xlsSheet.Activate()
        End If
        On Error GoTo 0

        ' Excel is made visible so the preview shows; errors are ignored so a cancelled preview or
        ' print does not reach the handler.
        If strTarget <> "Excel" Then
            xlsBook = xlsApp.Workbooks(1)
            xlsBook.WorkSheets(1).Select()
            xlsBook.Application.Visible = True

            On Error Resume Next
            If strTarget = "PREVIEW" Then
                xlsApp.Workbooks(1).WorkSheets.PrintPreview()
            Else
                xlsApp.Workbooks(1).WorkSheets.printout(Preview:=False)
            End If
            On Error GoTo 0
        End If
        If strTarget = "Excel" Then
            xlsBook.Save()
        End If
        xlsBook.Close()
        xlsBook = Nothing
        Call Excel_App_Close()
        blnExcelOpen = False
        Cursor = Cursors.Default
        If strTarget = "Excel" Then
            MsgBox("Excel出力が終了しました", MsgBoxStyle.OkOnly, "機器一覧表")
            ' EcoMode 0 or 1 offers to open the saved file right away.
            If gIni.intEcoMode = 1 Or gIni.intEcoMode = 0 Then
                '適用規格改正・ダイレクトにエクセルを起動しない
                If MsgBox("Excelを起動して、出力ﾌｧｲﾙを開きますか？" & ControlChars.CrLf, _
                    MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.YesNo + _
                    MsgBoxStyle.DefaultButton1, "機器一覧表") = MsgBoxResult.Yes Then
                    strBook = gstrBookName
                    strBook = """" & strBook & """"
                    i1 = SplitStringByDelimiter(strBook, gStr, "\")
                    strFileName = StrConv(gStr(i1 - 1), vbUpperCase, 0)
                    i1 = SplitStringByDelimiter(strFileName, gStr, ".")
                    temp = StrConv(gStr(i1 - 1), vbUpperCase, 0)
                    ' FindExecutable looks up the program associated with the file; a return above
                    ' 32 means one was found, and it is started with the quoted path so that
                    ' spaces survive.
                    strShell = New StringBuilder(255)
                    ret = FindExecutable(strBook, Nothing, strShell)
                    If ret > 32 Then
                        AppPath = strShell.ToString
                        strBook = gstrBookName
                        strBook = """" & strBook & """"
                        Shell(AppPath & " " & strBook, AppWinStyle.NormalFocus)
                    End If
                End If
            End If
            '保存
            If flg_TmpFolder = 1 Then
                On Error Resume Next
                My.Computer.FileSystem.CopyFile(gstrBookName, gstrBookNameSave, True)
                On Error GoTo 0
            End If
        Else
            ' The Work file used for preview or printing is removed once Excel has closed, with
            ' errors ignored.
            If gIni.intEcoMode = 1 And strTarget = "PRINTER" Then
                '一時ファイルを削除する場合
                On Error Resume Next
                My.Computer.FileSystem.DeleteFile(gstrBookName)
                On Error GoTo 0
            Else
                '一時ファイルを削除する場合
                On Error Resume Next
                My.Computer.FileSystem.DeleteFile(gstrBookName)
                On Error GoTo 0
            End If
        End If
        Exit Sub
PrintItiran_Err:
        ' The message is built first because the statements that follow reset Err.
        strMsg = "PrintItiran ERR=" & Format(Err.Number, "") & ControlChars.CrLf & ErrorToString(Err.Number)
        Cursor = Cursors.Default
        ' GoTo -1 clears the active exception, which lets Resume Next apply to the cleanup steps.
        On Error GoTo -1
        On Error Resume Next
        If blnExcelOpen Then
            If xlsBook IsNot Nothing Then xlsBook.Close(False)
            xlsBook = Nothing
            Call Excel_App_Close()
        End If
        MsgBox(strMsg, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error GoTo 0
    End Sub

End Class
