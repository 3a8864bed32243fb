' Builds the ventilation device settings list as an Excel workbook from the rows of
' frmMain.flexSelect, then saves, previews or prints it. PrintKikiList picks the book path from
' L_W.AllPrintSw and strTarget. When needed, it copies the KankiMituE.xls template from the master
' folder, opens the book through the shared xlsApp, xlsBook and xlsSheet globals, and calls
' KikiList_Print to fill the sheet. KikiList_Print must run only after a book is open, because it
' writes through xlsSheet as set by ExSheetOpen2. PrintKikiList then saves or prints, closes the
' book, quits Excel and clears the globals on the normal, failure and error paths.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module basKikiList
    '-------------------------------------------------------------------------------
    '   機器設定一覧表の作成
    '
    '   ﾊﾟﾗﾒｰﾀ策-
    '
    '   戻り値
    '
    '   備考
    '-------------------------------------------------------------------------------
    Public Sub PrintKikiList(ByRef strTarget As String)
        ' strTarget chooses the output: "Excel" keeps a saved copy in the job's Doc folder,
        ' "PREVIEW" shows a print preview, and any other value prints, after which the working
        ' book is deleted. intCall stays 0 unless the first open fails and a tmp_up2 copy is used;
        ' later steps read it to decide whether to copy that book back.
        Dim intCall As Integer
        Dim i As Short
        Dim strKey As String
        Dim strPath As String

        Dim strNowFilePath As String : strNowFilePath = ""
        Dim strMsg As String
        Dim shtCnt As Short
        Dim strWork As String
        Dim str500_25 As String
        Dim arySplit(-1) As String
        Dim strPinName As String : strPinName = ""
        Dim strExeName As String
        Dim strFullPath As String
        Dim strTmpUpDir As String

        On Error GoTo PrintErr

        frmMain.Cursor = System.Windows.Forms.Cursors.WaitCursor


        ' A grid with exactly four rows is taken as holding no device data, so no book or Excel
        ' instance is touched.
        If frmMain.flexSelect.Rows.Count = 4 Then
            strMsg = "機器データがありません。"
            MsgBox(strMsg, MsgBoxStyle.OkOnly, "機器設定一覧表")
            frmMain.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If


        ' Mode 2 works on an existing book named by L_W.BookName and needs no template copy.
        ' gstrBookNameSave keeps the Doc path built from KanriNo and the getNots08 text, while
        ' gstrBookName ends as L_W.BookName.
        If L_W.AllPrintSw = 2 Then
            strWork = getNots08()
            strPath = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)
            '2015/10/02 工事情報1行目追加対応 ADD-----------------------------------------------------START
            gstrBookName = strPath & "\Doc\" _
                                            & Trim(L_W.KanriNo) & "(" & strWork & ").XLS"
            gstrBookNameSave = strPath & "\Doc\" _
                                            & Trim(L_W.KanriNo) & "(" & strWork & ").XLS"
            '2015/10/02 工事情報1行目追加対応 ADD-------------------------------------------------------END
            gstrBookName = L_W.BookName
        Else

            strNowFilePath = gIni.strMstaFolder

            ' For "Excel" the book is <work folder>\<KanriNo>\Doc\<KanriNo>機器設定一覧.XLS and is kept
            ' afterwards; other targets use <KanriNo>Work.XLS directly in the job folder, which is
            ' deleted after printing.
            If strTarget = "Excel" Then
                strPath = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)
                If Not My.Computer.FileSystem.DirectoryExists(strPath & "\Doc") Then
                    Call My.Computer.FileSystem.CreateDirectory(strPath & "\Doc")
                End If
                gstrBookName = strPath & "\Doc\" _
                    & Trim(L_W.KanriNo) & "機器設定一覧.XLS"
                gstrBookNameSave = strPath & "\Doc\" _
                    & Trim(L_W.KanriNo) & "機器設定一覧.XLS"
            Else
                strPath = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)
                gstrBookName = strPath & "\" & Trim(L_W.KanriNo) & "Work.XLS"
                gstrBookNameSave = strPath & "\" & Trim(L_W.KanriNo) & "Work.XLS"
            End If

            strPinName = "KankiMituE.xls"
            '------------------------------------------------------------------
            If Not My.Computer.FileSystem.FileExists(strNowFilePath & "\" & strPinName) Then
                strMsg = "ファイルが見つかりません。" & Chr(13) & Chr(10) _
                    & "  フォルダ：" & strNowFilePath _
                    & Chr(13) & Chr(10) & "  ファイル：" & strPinName
                MsgBox(strMsg, MsgBoxStyle.OkOnly, "機器設定一覧表")
                frmMain.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If

            ' Any old book is removed first; a failed delete is ignored, because CopyFile below
            ' overwrites and reports its own error.
            If My.Computer.FileSystem.FileExists(gstrBookName) Then
                On Error Resume Next
                Call My.Computer.FileSystem.DeleteFile(gstrBookName)
                On Error GoTo 0
            End If

            On Error Resume Next
            Call My.Computer.FileSystem.CopyFile( _
                 strNowFilePath & "\" & strPinName, gstrBookName, True)
            If Err.Number Then
                strMsg = "ファイルが作成できません。" & Chr(13) & Chr(10) _
                    & "  ファイル：" & gstrBookName
                MsgBox(strMsg, MsgBoxStyle.Critical, "機器設定一覧表")
                frmMain.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
            On Error GoTo 0

        End If


        ' Resume Next stays in force, so a failure in Excel_App_Open or in the Open call is read
        ' through Err.Number instead of jumping to PrintErr.
        On Error Resume Next
        If Excel_App_Open(frmMain, "機器設定一覧表") = False Then
            Exit Sub
        End If

        ' Opens the book at most twice. On the first failure the template (in mode 2 the existing
        ' book) is copied into tmp_up2 and opened from there with intCall = 1. A second failure
        ' leaves the loop and shows the error message.
        Do
            On Error Resume Next

            '============================================================
            'エクセルのシート　オープンする（順番）
            'エラーの場合
            xlsBook = xlsApp.Workbooks() _
                   .Open(FileName:=gstrBookName)
            If Err.Number Then
                If intCall = 0 Then
                    intCall = 1
                    'TMPフォルダ経由で作成(tmp_up2)
                    strTmpUpDir = gIni.strTmpFolderV3 & "\tmp_up2"
                    On Error Resume Next
                    If Not My.Computer.FileSystem.DirectoryExists(gIni.strTmpFolderV3) Then
                        Call My.Computer.FileSystem.CreateDirectory(gIni.strTmpFolderV3)
                    End If
                    If Not My.Computer.FileSystem.DirectoryExists(strTmpUpDir) Then
                        Call My.Computer.FileSystem.CreateDirectory(strTmpUpDir)
                    End If
                    On Error GoTo 0
                    ' The retry copy always uses the 機器設定一覧 name, even in mode 2 or for a print
                    ' target, so the later copy-back steps test intCall rather than the file name.
                    gstrBookName = strTmpUpDir & "\" & Trim(L_W.KanriNo) & "機器設定一覧.XLS"
                    If L_W.AllPrintSw = 2 Then
                        Call My.Computer.FileSystem.CopyFile(L_W.BookName, gstrBookName, True)
                    Else
                        Call My.Computer.FileSystem.CopyFile( _
                             strNowFilePath & "\" & strPinName, gstrBookName, True)
                    End If
                    ' Clearing the error lets the next pass through the loop judge only the second
                    ' open attempt.
                    Err.Number = 0
                Else
                    Exit Do
                End If
            Else
                ' A successful open jumps past the failure message to L0.
                GoTo L0
            End If
        Loop
        ' Reached only after the retry from tmp_up2 has also failed to open.
        strMsg = "ExcelﾌｧｲﾙがOpenできません。" & Chr(13) & Chr(10) _
            & "  （" & gstrBookName & "）" & Chr(13) & Chr(10) _
            & "  処理を終了します。"
        MsgBox(strMsg, MsgBoxStyle.Critical, "機器設定一覧表")
        frmMain.Cursor = System.Windows.Forms.Cursors.Default

        On Error GoTo 0
        xlsApp.Quit()
        xlsApp = Nothing
        Exit Sub
L0:
        On Error GoTo 0

        ' gintSheetCnt records how many sheets the opened book had before it is filled.
        gintSheetCnt = xlsBook.WorkSheets().Count

        frmMain.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' If filling fails, the book is closed and Excel quit with no explicit save, print or file
        ' cleanup.
        If KikiList_Print() = False Then
            xlsSheet = Nothing
            xlsBook.Close()
            xlsBook = Nothing
            xlsApp.Quit()
            xlsApp = Nothing

            frmMain.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If


        ' Mode 2 saves the book in place. When the tmp_up2 copy was used, the saved book is copied
        ' back over L_W.BookName so the original location holds the changes.
        If L_W.AllPrintSw = 2 Then
            xlsBook.Save()

            On Error Resume Next
            '============================================================
            '---EXCEL Book復帰
            xlsBook.Close()
            xlsBook = Nothing
            If intCall = 1 Then
                Call My.Computer.FileSystem.CopyFile(gstrBookName, L_W.BookName, True)
            End If
            '============================================================
            xlsApp.Quit()
            xlsApp = Nothing

            Call ProcessCheck()
            On Error GoTo 0

            frmMain.Cursor = System.Windows.Forms.Cursors.Default
        Else
            ' Alerts are turned off so the sheet deletions below run without Excel's confirmation
            ' prompt.
            xlsApp.DisplayAlerts = False


            shtCnt = xlsBook.WorkSheets().Count
            ' The upper bound stays at the starting count while i steps back after each delete.
            ' Example: sheets A, B1, B2, C give shtCnt 4. B1 and B2 are each removed at index 2, C
            ' is kept, and at i = 3 only two sheets remain, so WorkSheets(3) raises an error and
            ' the Err check leaves the loop.
            For i = 1 To shtCnt

                On Error Resume Next
                xlsSheet = xlsBook.WorkSheets(i)
                If Err.Number Then
                    On Error GoTo PrintErr
                    Exit For
                End If
                On Error GoTo PrintErr


                xlsSheet.Activate()

                ' Sheets whose name begins with "B", such as the "B常時換気" name passed to
                ' ExSheetOpen2, are removed from the output.
                If AnsiLeftB(xlsSheet.Name, 1) = "B" Then
                    xlsSheet.Delete()
                    i = i - 1
                End If

            Next i
            On Error Resume Next
            shtCnt = xlsBook.WorkSheets().Count
            ' After the deletions, the first remaining sheet is activated so the book opens on it.
            If shtCnt > 0 Then
                xlsSheet = xlsBook.WorkSheets(1)
                xlsSheet.Activate()
            End If
            On Error GoTo 0

            ' Preview and print act on every worksheet of the first open workbook; Excel is made
            ' visible first so the preview window can appear.
            If strTarget <> "Excel" Then
                xlsBook = xlsApp.Workbooks(1)

                xlsBook.WorkSheets(1).Select()

                xlsBook.Application.Visible = True

                On Error Resume Next
                If strTarget = "PREVIEW" Then
                    xlsApp.Workbooks(1).WorkSheets().PrintPreview()
                Else
                    xlsApp.Workbooks(1).WorkSheets().printout(Preview:=False)
                End If

                On Error GoTo 0
            End If

            ' Only the Excel target saves; a previewed or printed book is closed and then deleted.
            If strTarget = "Excel" Then
                xlsBook.Save()
            End If
            If xlsSheet Is Nothing = False Then
                xlsSheet = Nothing
            End If

            '============================================================
            '---EXCEL Book復帰
            xlsBook.Close()
            xlsBook = Nothing
            '============================================================
            xlsApp.Quit()
            xlsApp = Nothing

            frmMain.Cursor = System.Windows.Forms.Cursors.Default
            If strTarget = "Excel" Then
                MsgBox("Excel出力が終了しました", MsgBoxStyle.OkOnly, "機器設定一覧表")
                ' The offer to open the saved file is shown only when intEcoMode is 0 or 1.
                If gIni.intEcoMode = 1 Or gIni.intEcoMode = 0 Then
                    If MsgBox( _
                        "Excelを起動して、出力ﾌｧｲﾙを開きますか？" & Chr(13) & Chr(10) _
                        , MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 _
                        , "機器設定一覧表" _
                    ) = MsgBoxResult.Yes Then
                        strKey = gstrBookName
                        ' The path is wrapped in quotes so that spaces survive on the Shell
                        ' command line.
                        strKey = """" & strKey & """"
                        '-ﾌｧｲﾙ名のみの取り出し
                        shtCnt = SplitStringByDelimiter(strKey, arySplit, "\")
                        str500_25 = StrConv(arySplit(shtCnt - 1), VbStrConv.Uppercase)
                        shtCnt = SplitStringByDelimiter(str500_25, arySplit, ".")
                        strExeName = StrConv(arySplit(shtCnt - 1), VbStrConv.Uppercase)
                        Dim SB As New System.Text.StringBuilder(255)
                        Dim strFname As String = Nothing
                        ' The Windows FindExecutable call returns a value above 32 on success and
                        ' leaves the associated program's path in SB; otherwise no program is
                        ' started.
                        If FindExecutable(strKey, strFname, SB) > 32 Then
                            strFullPath = SB.ToString
                            strKey = gstrBookName
                            strKey = """" & strKey & """"
                            Shell(strFullPath & " " & strKey, AppWinStyle.NormalFocus)
                        End If
                    End If
                End If
                ' When the book was built in tmp_up2, it is copied to the Doc path held in
                ' gstrBookNameSave; errors from this copy are ignored.
                If intCall = 1 Then
                    On Error Resume Next
                    Call My.Computer.FileSystem.CopyFile(gstrBookName, gstrBookNameSave, True)
                    On Error GoTo 0
                End If
            Else
                ' Both branches delete the working book after preview or print and ignore any
                ' failure.
                If gIni.intEcoMode = 1 And strTarget = "PRINTER" Then '20110413
                    On Error Resume Next
                    Call My.Computer.FileSystem.DeleteFile(gstrBookName)
                    On Error GoTo 0
                Else
                    On Error Resume Next
                    Call My.Computer.FileSystem.DeleteFile(gstrBookName)
                    On Error GoTo 0
                End If
            End If
        End If
        Exit Sub

' Reports the error number and text, then releases the sheet, closes the book without saving and
' quits Excel, each only if it is still set.
PrintErr:
        strMsg = "PrintKikiList ERR=" & Format(Err.Number) & Chr(13) & Chr(10) _
            & ErrorToString(Err.Number)
        MsgBox(strMsg, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        frmMain.Cursor = System.Windows.Forms.Cursors.Default
        xlsSheet = Nothing
        If xlsBook Is Nothing = False Then
            xlsBook.Close(False)
            xlsBook = Nothing
        End If
        If xlsApp Is Nothing = False Then
            xlsApp.Quit()
            xlsApp = Nothing
        End If
        On Error GoTo 0
    End Sub

    '----------------------------------------------------------------------
    '   EXCEL印刷：機器設定一覧表
    '
    '   ﾊﾟﾗﾒｰﾀ策-
    '           失敗する場合はFalseになる
    '
    '   戻り値  True:正常 False:異常
    '
    '   備考
    '
    '----------------------------------------------------------------------
    Public Function KikiList_Print() As Object
        ' Fills the sheet opened by ExSheetOpen2 from grid rows 3 onward and returns True once the
        ' borders are drawn. The result starts as False, so an early exit, or an error that ErrMsg
        ' does not resume, returns False.
        Dim objFlex As C1.Win.C1FlexGrid.C1FlexGrid : objFlex = frmMain.flexSelect
        Dim wkFn03 As String
        Dim rowno As Short
        Dim strPerform_cd As String
        Dim lStr As Short
        Dim strFlow As String
        Dim sFuride As Short

        On Error GoTo KikiList_Print_err

        KikiList_Print = False

        wkFn03 = "B常時換気"

        ' When ExSheetOpen2 returns False, the function ends with False and writes nothing.
        If ExSheetOpen2(wkFn03, "常時換気機器設定一覧" _
                                 , wkFn03) = False Then
            Exit Function
        End If

        'Ver：バージョン
        xlsSheet.cells(1, 1) = Trim(L_W.VerNo)
        '機器設定一覧表
        xlsSheet.cells(2, 1) = "常　時　換　気　機　器　設　定　一　覧　表"
        '日時
        xlsSheet.cells(3, 10) = Format(Now, "yyyy年MM月dd日")
        '管理No：
        xlsSheet.cells(3, 1) = "管理No：" & Trim(L_W.KanriNo)
        '件　名：
        xlsSheet.cells(4, 1) = "件　名：" & Trim(L_W.Kenmei)
        'Hz
        xlsSheet.cells(4, 10) = L_W.Hz & "Hz"
        '罫線
        lStr = 6
        ' Example: with Rows.Count = 6, grid rows 3 to 5 go to sheet rows 6 to 8 and lStr ends at
        ' 9. Border index 3 is drawn only on rows 7 and 8, because of the lStr > 6 test, so the
        ' first data row keeps the template's line.
        For rowno = 3 To objFlex.Rows.Count - 1

            ' 6行で、空白行を設ける。（罫線があるため）
            If lStr > 6 Then
                strFlow = "A" & Trim(Str(lStr)) & ":J" & Trim(Str(lStr))
                With xlsSheet.range(strFlow).borders(3)
                    .LineStyle = 1
                End With
            End If

            ' Sheet columns 1 to 10 take grid columns 1, 2, 20, 23 (through GetHinban_P), 24, 26,
            ' 27, 30, 31 and 43.
            xlsSheet.cells(lStr, 1) = objFlex(rowno, 1)
            xlsSheet.cells(lStr, 2) = objFlex(rowno, 2)
            xlsSheet.cells(lStr, 3) = objFlex.Item(rowno, 20)
            strPerform_cd = GetHinban_P(objFlex.Item(rowno, 23))
            xlsSheet.cells(lStr, 4) = strPerform_cd
            ' Columns 24, 27 and 31 are copied only when CIntSafty gives a value above 0, so zero,
            ' blank or negative entries leave the cell empty.
            sFuride = CIntSafty(objFlex.Item(rowno, 24))
            If sFuride > 0 Then
                xlsSheet.cells(lStr, 5) = objFlex.Item(rowno, 24)
            End If

            xlsSheet.cells(lStr, 6) = objFlex.Item(rowno, 26)
            sFuride = CIntSafty(objFlex.Item(rowno, 27))
            If sFuride > 0 Then
                xlsSheet.cells(lStr, 7) = objFlex.Item(rowno, 27)
            End If
            xlsSheet.cells(lStr, 8) = objFlex.Item(rowno, 30)
            sFuride = CIntSafty(objFlex.Item(rowno, 31))
            If sFuride > 0 Then
                xlsSheet.cells(lStr, 9) = objFlex.Item(rowno, 31)
            End If

            xlsSheet.cells(lStr, 10) = objFlex.Item(rowno, 43)
            lStr = lStr + 1
        Next
        ' 6行で、空白行を設ける。（罫線があるため）
        strFlow = "A" & Trim(Str(lStr)) & ":J" & Trim(Str(lStr))
        With xlsSheet.range(strFlow).borders(3)
            .LineStyle = 1
        End With
        strFlow = "A" & Trim(Str(lStr)) & ":J" & Trim(Str(lStr))
        With xlsSheet.range(strFlow).borders(4)
            .LineStyle = 1
        End With

        ' Border indexes 1 and 2 span every row from 6 to lStr, so the frame grows with the number
        ' of grid rows.
        strFlow = "A6" & ":J" & Trim(Str(lStr))
        With xlsSheet.range(strFlow).borders(1)
            .LineStyle = 1
        End With
        strFlow = "A6" & ":J" & Trim(Str(lStr))
        With xlsSheet.range(strFlow).borders(2)
            .LineStyle = 1
        End With

        KikiList_Print = True

        ' The sheet reference is released here, and the caller sets its own reference when it
        ' walks the sheets.
        xlsSheet = Nothing

        On Error GoTo 0
        Exit Function

KikiList_Print_err:
        ' When ErrMsg returns True, execution resumes at the statement after the failing one, so
        ' one bad cell does not stop the rest; otherwise the function returns False.
        If ErrMsg(Err.Number, "KikiList_Print") Then
            On Error GoTo 0
            Resume Next
        End If
        On Error GoTo 0

    End Function

End Module
