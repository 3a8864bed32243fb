' Produces the route-by-route duct combination workbook. It copies the Excel master template into
' the job's work folder, opens it through the shared xlsApp/xlsBook objects, and has Duct_Print
' fill it. Depending on L_W.AllPrintSw and intSw, it then saves, previews, prints, deletes or
' offers to open the result. The path travels in the shared gstrBookName and gstrBookNameSave
' fields. Excel_App_Open must succeed before the book is opened, and Excel_App_Close is called on
' every exit after that point.
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
	
	
    Public Sub ExcelDuct(ByRef intSw As Short)
        Dim Ret As Integer
        Dim Excel_open_cnt As Integer
        Dim i As Short
        Dim aaa As Short
        Dim strMsg As String
        Dim strMstaFolder As String

        Dim strROverPath As String
        Dim SFN As String
        Dim SExt As String
        Dim gFunction As String
        Dim strFILE_MSTAD As String

        ' This is the default handler, but many later steps switch to On Error Resume Next and
        ' check Err.Number themselves, so not every failure reaches ErrExcelDuct.
        On Error GoTo ErrExcelDuct:

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()

        '----- ファイルコピー＆Bookオープン

        If L_W.AllPrintSw = 2 Then
            '1ファンで複数帳票印刷中対応
            gFunction = getNots08()
            ' When AllPrintSw is 2 or 1, the book named in L_W.BookName is used as it is. No
            ' template is copied and no overwrite prompt is shown.
            gstrBookName = L_W.BookName
            gstrBookNameSave = L_W.BookName
        ElseIf L_W.AllPrintSw = 1 Then
            'Excel出力まとめて作成用追加
            gstrBookName = L_W.BookName
            gstrBookNameSave = L_W.BookName

        Else
            'マスタの所在するフォルダ取得
            strMstaFolder = gIni.strMstaFolder
            '作業フォルダ、作業フォルダ名取得
            If intSw = 0 Then
                'Excel出力
                strROverPath = gIni.strWorkFolder & "\" & Trim$(L_W.KanriNo)
                ' Excel output goes into a Doc subfolder under workFolder\KanriNo, and that
                ' subfolder is created on first use.
                If Not My.Computer.FileSystem.DirectoryExists(strROverPath & "\" & "Doc") Then
                    My.Computer.FileSystem.CreateDirectory(strROverPath & "\" & "Doc")
                End If

                ' A version of 12 or higher selects the .XLSX name. For example, a KanriNo of "
                ' A12 " trims to workFolder\A12\Doc\A12経路別ダクト組合せ表.XLSX.
                If mintExcelVer >= 12 Then
                    'Excel2007の場合
                    gstrBookName = strROverPath + "\Doc\" & Trim(L_W.KanriNo) & "経路別ダクト組合せ表.XLSX"
                    'ブック名 上書き
                    gstrBookNameSave = strROverPath + "\Doc\" & Trim(L_W.KanriNo) & "経路別ダクト組合せ表.XLSX"

                Else
                    'Excel2003の場合
                    gstrBookName = strROverPath + "\Doc\" & Trim(L_W.KanriNo) & "経路別ダクト組合せ表.XLS"
                    'ブック名 上書き
                    gstrBookNameSave = strROverPath + "\Doc\" & Trim(L_W.KanriNo) & "経路別ダクト組合せ表.XLS"
                End If
            Else
                'Work出力
                strROverPath = gIni.strWorkFolder & "\" & Trim$(L_W.KanriNo)

                If mintExcelVer >= 12 Then
                    'Excel2007の場合
                    gstrBookName = strROverPath + "\" & Trim(L_W.KanriNo) & "Work.XLSX"
                    gstrBookNameSave = strROverPath + "\" & Trim(L_W.KanriNo) & "Work.XLSX"
                Else
                    'Excel2003の場合
                    gstrBookName = strROverPath + "\" & Trim(L_W.KanriNo) & "Work.XLS"
                    gstrBookNameSave = strROverPath + "\" & Trim(L_W.KanriNo) & "Work.XLS"
                End If


                '*** ECモード用のWorkファイルに上書き
                If gIni.intEcoMode = 1 And intSw = 2 Then
                    If L_W.AllPrintSw = 1 Then
                    Else

                    End If
                End If

            End If


            If mintExcelVer >= 12 Then
                'Excel2007の場合
                strFILE_MSTAD = "KankiMituE.xlsx"
            Else

                'Excel2003の場合
                strFILE_MSTAD = "KankiMituE.xls"
            End If
            ' A missing template stops the run before Excel is started, so only the cursor needs
            ' restoring.
            If Not My.Computer.FileSystem.FileExists(strMstaFolder & "\" & strFILE_MSTAD) Then

                strMsg = "ファイルが見つかりません。" _
                    & vbCrLf & "  フォルダ：" & strMstaFolder _
                    & vbCrLf & "  ファイル：" & strFILE_MSTAD
                MsgBox(strMsg, vbOKOnly, "Excel変換")
                Me.Cursor = Cursors.Default
                Exit Sub

            End If

            ' Answering No leaves the old file untouched. A failed delete is ignored because the
            ' copy below overwrites anyway.
            If My.Computer.FileSystem.FileExists(gstrBookName) Then
                strMsg = "前回作成したファイルが残っています。" _
                        & vbCrLf & "  ファイルを上書きします。" _
                        & vbCrLf & "よろしいですか？"
                If MsgBox(strMsg, vbYesNo + vbQuestion, "Excel変換") = vbNo Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                On Error Resume Next
                My.Computer.FileSystem.DeleteFile(gstrBookName)
                On Error GoTo 0
            End If

            On Error Resume Next
            ' The copy runs with overwrite True and is checked through Err.Number, because Resume
            ' Next is active.
            My.Computer.FileSystem.CopyFile(strMstaFolder & "\" & strFILE_MSTAD, gstrBookName, True)
            If Err.Number <> 0 Then
                strMsg = "ファイルが作成できません。" _
                        & vbCrLf & "  ファイル：" & gstrBookName
                MsgBox(strMsg, vbCritical, "Excel変換")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            On Error GoTo 0
        End If

        On Error Resume Next
        If Excel_App_Open(Me, "Excel変換") = False Then
            Exit Sub
        End If

Excel_Open:
        ' On the first failure in single-report mode, a fresh template copy is placed in
        ' strTmpFolderV3\tmp_up2 and the open is retried on that path. Excel_open_cnt = 1 limits
        ' this to one retry. A second failure, or any failure in batch modes, goes to ERRXLS.
        xlsBook = xlsApp.Workbooks.Open(Filename:=gstrBookName)
        If Err.Number <> 0 Then
            If Excel_open_cnt = 0 And L_W.AllPrintSw <> 2 And L_W.AllPrintSw <> 1 Then
                Excel_open_cnt = 1

                Dim backup_gstrWorkNo As String = gIni.strTmpFolderV3 & "\tmp_up2"


                On Error Resume Next
                'TMPフォルダ作成
                If Not My.Computer.FileSystem.DirectoryExists(gIni.strTmpFolderV3) Then
                    My.Computer.FileSystem.CreateDirectory(gIni.strTmpFolderV3)
                End If
                'CHILD(バックアップコピー用フォルダ)作成　

                If Not My.Computer.FileSystem.DirectoryExists(backup_gstrWorkNo) Then
                    My.Computer.FileSystem.CreateDirectory(backup_gstrWorkNo)
                End If

                On Error Resume Next

                If mintExcelVer >= 12 Then
                    'Excel2007の場合
                    gstrBookName = backup_gstrWorkNo + "\" & Trim(L_W.KanriNo) & "経路別ダクト組合せ表.XLSX"
                    strMstaFolder = gIni.strMstaFolder
                    strFILE_MSTAD = "KankiMituE.xlsx"

                Else
                    'Excel2003の場合
                    gstrBookName = backup_gstrWorkNo + "\" & Trim(L_W.KanriNo) & "経路別ダクト組合せ表.XLS"
                    strMstaFolder = gIni.strMstaFolder
                    strFILE_MSTAD = "KankiMituE.xls"
                End If
                'コピー実行
                My.Computer.FileSystem.CopyFile(strMstaFolder & "\" & strFILE_MSTAD, gstrBookName, True)
                ' Clearing the error means the check after the retry reflects only the reopen.
                Err.Number = 0
            Else
                GoTo ERRXLS
            End If
            GoTo Excel_Open
        End If

        On Error GoTo 0

        'Bookのシート数取得
        gintSheetCnt = xlsBook.WorkSheets.Count

        Me.Cursor = Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()


        ' If Duct_Print reports failure, the book is closed without being saved and Excel is
        ' released.
        If Duct_Print(intSw) = False Then
            xlsSheet = Nothing
            xlsBook.Close()
            xlsBook = Nothing
            Call Excel_App_Close()
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If


        Dim a() As String = New String() {}
        Dim lg As Short
        '>>>>> All Print　Start MOD =========================================================>>2013/10/29
        If L_W.AllPrintSw = 2 Then

            ' Batch modes only save and close, leaving the file for the caller. Nothing is
            ' printed, deleted or launched.
            xlsBook.Save()
            '終了処理
            On Error Resume Next
            xlsBook.Close()
            xlsBook = Nothing
            Call Excel_App_Close()
            On Error GoTo 0
            Me.Cursor = Cursors.Default

        ElseIf L_W.AllPrintSw = 1 Then
            xlsBook.Save()
            '終了処理
            On Error Resume Next
            xlsBook.Close()
            xlsBook = Nothing
            Call Excel_App_Close()
            On Error GoTo 0
            Me.Cursor = Cursors.Default

        ElseIf L_W.AllPrintSw <> 1 Then

            ' Alerts are disabled so that Excel does not ask for confirmation on each sheet Delete
            ' below.
            xlsApp.DisplayAlerts = False 'アラート無効
            lg = xlsBook.WorkSheets.Count
            ' This loop deletes sheets whose AnsiLeftB prefix is "B" but not "BV". After a delete,
            ' i is stepped back, because later sheets shift down one index. For example, with
            ' sheets A,B1,BV,C and lg=4: B1 is removed at i=2, BV is then read at i=2, C at i=3,
            ' and i=4 raises an error that exits the loop.
            For i = 1 To lg
                On Error Resume Next
                xlsSheet = xlsBook.WorkSheets(i)
                If Err.Number <> 0 Then
                    On Error GoTo ErrExcelDuct
                    Exit For
                End If
                On Error GoTo ErrExcelDuct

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
            lg = xlsBook.WorkSheets.Count '経路別

            ' Activating the first remaining sheet means the saved or printed book starts there.
            If lg > 0 Then
                xlsSheet = xlsBook.WorkSheets(1)
                xlsSheet.Activate()
                xlsSheet = Nothing
            End If
            On Error GoTo 0

            Application.DoEvents()


            ' Any mode other than 0 shows Excel. Values 1 and 3 preview, and other values print
            ' directly without a preview.
            If intSw <> 0 Then
                xlsBook = xlsApp.Workbooks(1)
                xlsBook.WorkSheets(1).Select()
                xlsBook.Application.Visible = True

                On Error Resume Next
                If intSw = 1 Or intSw = 3 Then '3)PreviewのときSelectを追加
                    xlsApp.Workbooks(1).WorkSheets.PrintPreview()
                Else
                    xlsApp.Workbooks(1).WorkSheets.printout(Preview:=False)
                End If
                On Error GoTo 0
            End If


            If intSw = 0 Then
                ' Only Excel output mode keeps the file. The other modes delete it after closing.
                xlsBook.Save()
            End If


            '*** ECモード用のWorkファイルに上書き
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
            Me.Cursor = Cursors.Default


            'Excel_Openモード
            If intSw = 0 Then
                ' The open offer defaults to No. The associated program is found through
                ' FindExecutable, and a result above 32 means one was found.
                MsgBox("Excel出力が終了しました", vbOKOnly, "経路別ダクト組合せ表")

                If gIni.intEcoMode = 1 Or gIni.intEcoMode = 0 Then

                    If MsgBox("Excelを起動して、出力ﾌｧｲﾙを開きますか？" + vbCrLf, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "経路別ダクト組合せ表") = vbYes Then

                        SFN = gstrBookName
                        ' File name with quotes added
                        SFN = """" & SFN & """"
                        ' SplitStringByDelimiter returns the part count, so a(aaa - 1) is the last
                        ' part: first the file name, then its extension.
                        aaa = SplitStringByDelimiter(SFN, a, "\")

                        gFunction = StrConv(a(aaa - 1), VbStrConv.Uppercase)
                        aaa = SplitStringByDelimiter(gFunction, a, ".")

                        SExt = StrConv(a(aaa - 1), VbStrConv.Uppercase)


                        'APIで関連付けされているアプリケーション名を返す

                        Dim r As StringBuilder = New StringBuilder(255)
                        Dim strFn As String = Nothing
                        Ret = FindExecutable(SFN, strFn, r)

                        If Ret > 32 Then
                            strMsg = r.ToString
                            'ファイル名
                            SFN = gstrBookName
                            ' File name with quotes added
                            SFN = """" & SFN & """"
                            ' The associated program is launched with the quoted book path as its
                            ' argument.
                            Call Shell(strMsg & " " & SFN, AppWinStyle.NormalFocus, False)
                        End If
                    End If

                End If
            Else
                '*** ECモード用のWorkファイルに上書き
                If gIni.intEcoMode = 1 And intSw = 2 Then
                    If L_W.AllPrintSw = 1 Then
                    Else

                    End If
                    On Error Resume Next
                    My.Computer.FileSystem.DeleteFile(gstrBookName)
                    On Error GoTo 0
                Else
                    On Error Resume Next
                    ' Preview and print modes delete the work copy whether or not eco mode
                    ' applies, so nothing is left behind in the work folder.
                    My.Computer.FileSystem.DeleteFile(gstrBookName)
                    On Error GoTo 0
                End If
            End If


            'タイムスタンプ反映
            If Excel_open_cnt = 1 Then
                On Error Resume Next
                My.Computer.FileSystem.CopyFile(gstrBookName, gstrBookNameSave, True)
                On Error GoTo 0
            End If
        End If
        '<<<<<  All Print　END   ADD  <<<<      2013/10/29

        On Error GoTo 0
        Exit Sub
ERRXLS:
        ' This point is reached only when opening the book has failed, so Excel is released
        ' without closing any workbook.
        MsgBox("ExcelﾌｧｲﾙがOpenできません。" + vbCrLf + "  （" + gstrBookName + "）" + vbCrLf + "  処理を終了します。", MsgBoxStyle.Critical, "Excel変換")
        Me.Cursor = Cursors.Default
        On Error GoTo 0
        Call Excel_App_Close()

        Exit Sub

ErrExcelDuct:
        ' Unexpected errors are reported with their number and text, and the method then returns.
        strMsg = "ExcelDuct ERR=" & Format(Err.Number) & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Application.Info.Title)
        On Error GoTo 0
        Exit Sub

    End Sub

End Class
