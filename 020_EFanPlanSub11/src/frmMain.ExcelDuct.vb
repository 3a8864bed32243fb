' Writes a cancel marker file and closes the program, records which notification button and which
' side (exhaust or supply) is selected, and builds the air-conditioner duct list workbook in
' Excel. ExcelDuct copies a master template to a path chosen by intSw and mintExcelVer. It then
' opens the copy through Excel_App_Open, has Duct_Print fill it, and removes sheets whose names
' start with "B" but not "BV". Depending on intSw, it then saves, previews or prints the book, and
' it closes Excel through Excel_App_Close. If the copy cannot be opened, the template is copied
' again into a temp folder and opened from there.
Option Strict Off
Option Explicit On

Imports System.Text
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form
#Region "初期処理 CANCEL"
	''' <summary>
	''' Deletes any old SUB11.DAT in the user folder and writes a single line "-9" to it, opened
	''' with an exclusive lock. It then closes the form and terminates the whole process with End,
	''' so no code after it runs.
	''' </summary>
	Private Sub Cancel()
		Dim strSoundFile As String
		Dim fnum As Short
		strSoundFile = gIni.strUserFolder & "\SUB11.DAT"
        If My.Computer.FileSystem.FileExists(strSoundFile) Then My.Computer.FileSystem.DeleteFile(strSoundFile)
        fnum = FreeFile()
        FileOpen(fnum, strSoundFile, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)
        PrintLine(fnum, "-9")
        FileClose(fnum)
        Me.Close()
        End
	End Sub
#End Region
#Region "属性情報　通知書 Click"
    Public Sub cmdNoti_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmdNoti_0.Click, _
            cmdNoti_1.Click, _
            cmdNoti_2.Click, _
            cmdNoti_3.Click, _
            cmdNoti_4.Click, _
            cmdNoti_5.Click, _
            cmdNoti_6.Click, _
            cmdNoti_7.Click

       Dim Index As Short
        'ノッチ選択 : 押されたボタンのノッチ (1～) を選ぶ
        If sender Is Nothing Then Exit Sub
        ' The button index is the name suffix after "cmdNoti_", so cmdNoti_3 gives 3 and
        ' SelectNoti becomes 4. The eight buttons therefore map to notches 1 to 8. A non-numeric
        ' suffix would make CShort throw.
        Index = CShort(Mid(sender.Name, Len("cmdNoti_") + 1))
        SelectNoti = Index + 1
    End Sub
#End Region
#Region "風量計算書 Click"
    Public Sub cmdRA_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmdRA.Click
        '排気側に切り替える
        SelectRASA = 0
        ' Gold marks the active side and the other button is reset to the default colour, so after
        ' either click exactly one of the pair is highlighted.
        cmdRA.BackColor = System.Drawing.Color.Gold
        cmdSA.BackColor = System.Windows.Forms.Control.DefaultBackColor
    End Sub
#End Region
#Region "換気量計算書 Click"
    Public Sub cmdSA_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmdSA.Click
        '給気側に切り替える
        SelectRASA = 1
        cmdSA.BackColor = System.Drawing.Color.Gold
        cmdRA.BackColor = System.Windows.Forms.Control.DefaultBackColor
    End Sub
#End Region

#Region "空調機ダクト一覧表作成"
    ''' <summary>
    ''' intSw 0 saves the book under the job's Doc folder and offers to open it. Any other value
    ''' uses a Work file that is previewed (1 or 3) or printed, then deleted. L_W.AllPrintSw = 2
    ''' skips the template copy and only fills and saves the book named in L_W.BookName.
    ''' </summary>
    Public Sub ExcelDuct(ByRef intSw As Short)
        Dim i As Integer
        On Error GoTo ExcelDuct_Err
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        ' i becomes 1 only when the temp-folder fallback in the open loop is used; the end of the
        ' method checks it to copy the result back to gstrBookNameSave.
        i = 0
        Dim intCnt As Short
        Dim strMSG As String
        Dim strMyFolder, strMasterFolder As String
        Dim strBook As String
        Dim intSheetCnt As Short
        Dim strOpt, strTmp As String
        Dim strPar() As String
        Dim retc As Short
        Dim strIniFile, strAppName As String

        'ダクト情報充足率参照表 プリント処理
        If L_W.AllPrintSw = 2 Then
            strTmp = getNots08()
            ' In this mode the existing book is opened directly, so no template is checked or
            ' copied.
            gstrBookName = L_W.BookName
            gstrBookNameSave = L_W.BookName
        Else
            strMasterFolder = gIni.strMstaFolder
            If intSw = 0 Then
                strMyFolder = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)
                If Not My.Computer.FileSystem.DirectoryExists(strMyFolder & "\Doc") Then
                    My.Computer.FileSystem.CreateDirectory(strMyFolder & "\Doc")
                End If
                ' Version 12 or later selects the .XLSX name and the xlsx template, otherwise
                ' .XLS. gstrBookNameSave keeps this target even if gstrBookName is later
                ' redirected to the temp folder.
                If mintExcelVer >= 12 Then
                    gstrBookName = strMyFolder & "\Doc\" & Trim(L_W.KanriNo) & "空調機ダクト一覧表.XLSX"
                    gstrBookNameSave = strMyFolder & "\Doc\" & Trim(L_W.KanriNo) & "空調機ダクト一覧表.XLSX"
                Else
                    gstrBookName = strMyFolder & "\Doc\" & Trim(L_W.KanriNo) & "空調機ダクト一覧表.XLS"
                    gstrBookNameSave = strMyFolder & "\Doc\" & Trim(L_W.KanriNo) & "空調機ダクト一覧表.XLS"
                End If
            Else
                strMyFolder = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)
                If mintExcelVer >= 12 Then
                    gstrBookName = strMyFolder & "\" & Trim(L_W.KanriNo) & "Work.XLSX"
                    gstrBookNameSave = strMyFolder & "\" & Trim(L_W.KanriNo) & "Work.XLSX"
                Else
                    gstrBookName = strMyFolder & "\" & Trim(L_W.KanriNo) & "Work.XLS"
                    gstrBookNameSave = strMyFolder & "\" & Trim(L_W.KanriNo) & "Work.XLS"
                End If
                If gIni.intEcoMode = 1 And intSw = 2 Then
                    If L_W.AllPrintSw = 1 Then
                    Else
                    End If
                End If
            End If

            If mintExcelVer >= 12 Then
                strBook = "KankiMituE.xlsx"
            Else
                strBook = "KankiMituE.xls"
            End If

            ' Without the template, nothing can be built, so the method reports the folder and
            ' file and stops with the cursor restored.
            If Not My.Computer.FileSystem.FileExists(strMasterFolder & "\" & strBook) Then
                strMSG = "ファイルが見つかりません。" & vbCrLf _
                                    & "  フォルダ：" & strMasterFolder & vbCrLf _
                                    & "  ファイル：" & strBook
                MsgBox(strMSG, MsgBoxStyle.OkOnly, "Excel変換")
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If

            ' An existing output needs confirmation; answering No aborts. A failed delete is
            ' ignored because CopyFile below overwrites anyway.
            If My.Computer.FileSystem.FileExists(gstrBookName) Then
                strMSG = "前回作成したファイルが残っています。" & vbCrLf _
                                    & "  ファイルを上書きします。" & vbCrLf _
                                    & "よろしいですか？"
                If MsgBox(strMSG, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Excel変換") = MsgBoxResult.No Then
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                Else
                    On Error Resume Next
                    My.Computer.FileSystem.DeleteFile(gstrBookName)
                    On Error GoTo ExcelDuct_Err
                End If
            End If

            ' Copy errors are trapped through Err.Number instead of the handler, so a locked or
            ' unwritable target gives a specific message.
            On Error Resume Next
            My.Computer.FileSystem.CopyFile(strMasterFolder & "\" & strBook, gstrBookName, True)
            If Err.Number Then
                strMSG = "ファイルが作成できません。" & vbCrLf _
                                    & "  ファイル：" & gstrBookName
                MsgBox(strMSG, MsgBoxStyle.Critical, "Excel変換")
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
            On Error GoTo ExcelDuct_Err
        End If

        ' Resume Next stays active through Excel_App_Open and Workbooks.Open, so an open failure
        ' shows up in Err.Number rather than jumping to ExcelDuct_Err.
        On Error Resume Next
        If Not Excel_App_Open(Me, "Excel変換") Then Exit Sub

        ' Runs at most twice. A failed first open (when not AllPrintSw 2) redirects gstrBookName
        ' to tmp_up2 under strTmpFolderV3, copies the template there and retries with i = 1. A
        ' second failure leaves the loop for the error message, and success jumps to L1.
        Do
            xlsBook = xlsApp.Workbooks.Open(FileName:=gstrBookName)
            If Err.Number Then
                If i = 0 And Not L_W.AllPrintSw = 2 Then '作成の場合
                    i = 1
                    '出力先ﾌｧｲﾙ名＆移動先フォルダ設定
                    strTmp = gIni.strTmpFolderV3 & "\tmp_up2"
                    On Error Resume Next
                    If Not My.Computer.FileSystem.DirectoryExists(gIni.strTmpFolderV3) Then _
                                    My.Computer.FileSystem.CreateDirectory(gIni.strTmpFolderV3)
                    If Not My.Computer.FileSystem.DirectoryExists(strTmp) Then My.Computer.FileSystem.CreateDirectory(strTmp)
                    On Error GoTo ExcelDuct_Err
                    If mintExcelVer >= 12 Then
                        gstrBookName = strTmp & "\" & Trim(L_W.KanriNo) & "空調機ダクト一覧表.XLSX"
                        strMasterFolder = gIni.strMstaFolder
                        strBook = "KankiMituE.xlsx"
                    Else
                        gstrBookName = strTmp & "\" & Trim(L_W.KanriNo) & "空調機ダクト一覧表.XLS"
                        strMasterFolder = gIni.strMstaFolder
                        strBook = "KankiMituE.xls"
                    End If
                    My.Computer.FileSystem.CopyFile(strMasterFolder & "\" & strBook, gstrBookName, True)
                    On Error Resume Next
                    Err.Number = 0
                Else
                    Exit Do
                End If
            Else
                GoTo L1
            End If
        Loop

        strMSG = "ExcelﾌｧｲﾙがOpenできません。" & vbCrLf _
                            & "  （" & gstrBookName & "）" & vbCrLf _
                            & "  処理を終了します。"
        MsgBox(strMSG, MsgBoxStyle.Critical, "Excel変換")
        Me.Cursor = System.Windows.Forms.Cursors.Default
        On Error GoTo ExcelDuct_Err
        Call Excel_App_Close()
        Exit Sub

L1:
        On Error GoTo ExcelDuct_Err

        ' The sheet count is stored in a shared variable before Duct_Print runs.
        gintSheetCnt = xlsBook.WorkSheets.Count()

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()

        ' When Duct_Print fails, the book is closed without saving and Excel is shut down.
        If Not Duct_Print(intSw) Then
            xlsSheet = Nothing
            xlsBook.Close()
            xlsBook = Nothing
            Call Excel_App_Close()
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        'メモリ確保
        ReDim strPar(-1)

        ' In the AllPrintSw 2 mode the filled book is saved in place and no sheets are removed.
        If L_W.AllPrintSw = 2 Then
            xlsBook.Save()
            On Error Resume Next
            xlsBook.Close()
            xlsBook = Nothing
            Call Excel_App_Close()
            On Error GoTo 0
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        xlsApp.DisplayAlerts = False
        intSheetCnt = xlsBook.WorkSheets.Count()
        ' Deletes sheets named "B…" except "BV…"; DisplayAlerts = False stops Excel asking for
        ' confirmation. After a delete, intCnt steps back so the sheet that moved into that slot
        ' is checked next. The upper bound is fixed at the start, so after deletions
        ' WorkSheets(intCnt) fails and Err ends the loop. Example: 5 sheets with sheet 2 deleted
        ' gives 4 left, and index 5 then fails.
        For intCnt = 1 To intSheetCnt
            'シートを選択する
            On Error Resume Next
            xlsSheet = xlsBook.WorkSheets(intCnt)
            If Err.Number Then Exit For

            On Error GoTo ExcelDuct_Err
            xlsSheet.Activate()
            If AnsiLeftB(xlsSheet.Name, 1) = "B" Then
                If AnsiLeftB(xlsSheet.Name, 2) = "BV" Then
                Else
                    On Error Resume Next
                    xlsSheet.Delete()
                    intCnt = intCnt - 1
                    On Error GoTo 0
                End If
            End If
        Next intCnt
        xlsSheet = Nothing

        On Error Resume Next
        intSheetCnt = xlsBook.WorkSheets.Count()
        ' Activates the first remaining sheet so the saved or shown book opens on it.
        If intSheetCnt > 0 Then
            xlsSheet = xlsBook.WorkSheets(1)
            xlsSheet.Activate()
            xlsSheet = Nothing
        End If
        On Error GoTo 0

        System.Windows.Forms.Application.DoEvents()
        ' Any nonzero intSw makes Excel visible. Values 1 and 3 preview all sheets and others
        ' print directly; errors here are ignored.
        If intSw Then
            xlsBook = xlsApp.Workbooks(1)
            xlsBook.WorkSheets(1).Select()
            xlsBook.Application.Visible = True
            On Error Resume Next
            If intSw = 1 Or intSw = 3 Then 'プレビュー
                xlsApp.Workbooks(1).WorkSheets.PrintPreview()
            Else
                xlsApp.Workbooks(1).WorkSheets.printout(Preview:=False)
            End If
            On Error GoTo 0
        End If

        ' Only intSw 0 keeps the output, so only that path saves.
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
        '通常モードは自動起動
        If intSw = 0 Then
            MsgBox("Excel出力が終了しました", MsgBoxStyle.OkOnly, "空調機ダクト一覧表")
            If gIni.intEcoMode = 1 Or gIni.intEcoMode = 0 Then
                If MsgBox("Excelを起動して、出力ﾌｧｲﾙを開きますか？" & vbCrLf, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "経路別ダクト組合せ表") = MsgBoxResult.Yes Then   '保存パスとファイル名の区切り
                    strTmp = gstrBookName   'ファイル名
                    strTmp = """" & strTmp & """"
                    ' SplitStringByDelimiter returns the piece count, so strPar(intCnt - 1) is the
                    ' last piece. The quoted path split on "\" gives the file name with the
                    ' closing quote, and that name split on "." gives the extension.
                    intCnt = SplitStringByDelimiter(strTmp, strPar, "\")
                    strIniFile = StrConv(strPar(intCnt - 1), VbStrConv.Uppercase)
                    intCnt = SplitStringByDelimiter(strIniFile, strPar, ".")
                    strAppName = StrConv(strPar(intCnt - 1), VbStrConv.Uppercase)
                    Dim stbFileName As StringBuilder = New StringBuilder(255)
                    ' FindExecutable returns a value above 32 on success and fills stbFileName
                    ' with the program associated with the file. Shell then starts it with the
                    ' quoted path in a normal focused window.
                    If FindExecutable(strTmp, Nothing, stbFileName) > 32 Then
                        strMSG = stbFileName.ToString
                        '起動するファイルを開く
                        strTmp = gstrBookName   'ファイル名
                        strTmp = """" & strTmp & """"
                        Shell(strMSG & " " & strTmp, 1)
                    End If
                End If
            End If
        Else
            ' For every nonzero intSw, the printed or previewed file is deleted, with errors
            ' ignored.
            If gIni.intEcoMode = 1 And intSw = 2 Then
                If L_W.AllPrintSw = 1 Then
                Else
                End If
                On Error Resume Next
                My.Computer.FileSystem.DeleteFile(gstrBookName)
                On Error GoTo ExcelDuct_Err
            Else
                On Error Resume Next
                My.Computer.FileSystem.DeleteFile(gstrBookName)
                On Error GoTo ExcelDuct_Err
            End If
        End If
        ' When the fallback wrote the book to the temp folder, it is copied to the intended target
        ' gstrBookNameSave.
        If i = 1 Then
            On Error Resume Next
            My.Computer.FileSystem.CopyFile(gstrBookName, gstrBookNameSave, True)
            On Error GoTo ExcelDuct_Err
        End If
        On Error GoTo 0
        Exit Sub
' Reports the error number and text. On Error GoTo -1 clears the active error so that Resume Next
' covers the cleanup, which closes the book without saving and shuts Excel.
ExcelDuct_Err:
        strMSG = "ExcelDuct ERR=" & Format(Err.Number) & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strMSG, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error GoTo -1
        On Error Resume Next
        xlsSheet = Nothing
        If Not xlsBook Is Nothing Then xlsBook.Close(False)
        xlsBook = Nothing
        If Not xlsApp Is Nothing Then Call Excel_App_Close()
        Me.Cursor = System.Windows.Forms.Cursors.Default
        On Error GoTo 0
    End Sub
#End Region


End Class
