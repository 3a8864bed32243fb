' Builds the ventilation-calculation Excel workbook and then saves it, previews it or prints it,
' depending on the mode in intSw and the print switch L_W.AllPrintSw. It first fills in any
' missing room IDs in frmMain.flexSelect and reads the plan number from the database. For modes
' that do not use AllPrintSw, it then copies the KankiMituE template to the target path. It opens
' the book through the shared xlsApp/xlsBook objects and hands it to Kanki_Print to fill.
' Afterwards it removes sheets, protects sheets and outputs the book according to intSw, and
' gintPQ_NG redirects the flow to cleanup through the AAA and XLSend labels.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Partial Module basExcel

    Public Sub ExcelKanki(ByRef intSw As Short)
        Dim i As Short
        Dim k As Short

        Dim strDir As String
        Dim strTemp As String
        Dim strMst As String
        Dim strWk1 As String
        Dim objTmp As Object
        Dim strTmpDir As String
        Dim blnDir As Boolean
        Dim lngl As Short, lngn As Integer
        Dim strWk2 As String
        Dim strWk3 As String
        Dim n As Integer

        Dim strFrmName As String
        Dim strFile As String
        Dim strMsg As String
        Dim idx As Short

        On Error GoTo ErrorHandler

        'SQL文実行
        gcmd.CommandText = "SELECT * FROM tblRoom ORDER BY RoomID ASC;"
        ' The rows arrive in ascending RoomID order, so lngn ends as the highest RoomID (the last
        ' row read), or 0 when the table is empty.
        gdbRD = gcmd.ExecuteReader()
        If gdbRD.HasRows = False Then
            lngn = 0
        Else
            Do While gdbRD.Read()
                lngn = CInt(gdbRD.Item("RoomID"))
            Loop
        End If
        gdbRD.Close()


        Application.DoEvents()
        '/*****  室名未記入エラーチェック。
        For lngl = 3 To frmMain.flexSelect.Rows.Count - 1
            With frmMain.flexSelect
                If CLngSafty(.Item(lngl, SelectTextMatrixIndex.gcintSelectIdx_RoomID)) = 0 Then
                    '/**** 室名未記入エラ-の時は、データ数を自動登録。
                    lngn = lngn + 1
                    frmMain.flexSelect.SetData(lngl, 10, CStr(lngn))
                End If
            End With
        Next

        'ﾌﾟﾗﾝ番号読込み
        gcmd.CommandText = "select * from tblPlan"
        ' Each row overwrites PlanNo, so the last row returned wins. An empty table leaves PlanNo
        ' unchanged.
        gdbRD = gcmd.ExecuteReader()
        If gdbRD.HasRows = False Then
        Else
            While (gdbRD.Read())
                L_W.PlanNo = CShort(gdbRD.Item("PlanNo"))
            End While
        End If
        gdbRD.Close()

        'イ)機器データの読み込み--------------------------------------------------------------------------------------
        If intSw <> 3 Then
            If L_W.PlanNo > 50 Then
                gcmd.CommandText = "select * from tblHinbanK  order by GroopNo"
            Else
                gcmd.CommandText = "select * from tblHinban  order by RoomID"
            End If
            gdbRD = gcmd.ExecuteReader()
            With gdbRD
                blnDir = .HasRows
                .Close()
            End With

            ' For plan 70 the tblHinban result replaces the earlier tblHinbanK result, so only
            ' tblHinban decides whether the routine continues.
            If L_W.PlanNo = 70 Then
                gcmd.CommandText = "select * from tblHinban  order by RoomID"
                gdbRD = gcmd.ExecuteReader()
                With gdbRD
                    blnDir = .HasRows
                    .Close()
                End With
            End If

            If blnDir = False Then
                MsgBox("機器データがありません。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                Exit Sub
            End If
        End If

        frmMain.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Application.DoEvents()

        Call getPQKaisyaName()
        ' In both AllPrintSw branches, gstrBookName is built and then replaced by L_W.BookName,
        ' while gstrBookNameSave keeps the built path. No template is copied here, so that
        ' workbook must already exist.
        If L_W.AllPrintSw = 2 Then
            strTemp = getNots08()
            strDir = gIni.strWorkFolder + "\" + Trim(L_W.KanriNo)
            ' Excel versions below 12 get the .XLS extension and later versions get .XLSX. The
            ' same rule repeats for every path below.
            If mintExcelVer < 12 Then
                gstrBookName = strDir & "\Doc\" & Trim(L_W.KanriNo) & "(" & strTemp & ").XLS"
                gstrBookNameSave = strDir & "\Doc\" & Trim(L_W.KanriNo) & "(" & strTemp & ").XLS"
            Else
                gstrBookName = strDir & "\Doc\" & Trim(L_W.KanriNo) & "(" & strTemp & ").XLSX"
                gstrBookNameSave = strDir & "\Doc\" & Trim(L_W.KanriNo) & "(" & strTemp & ").XLSX"
            End If
            gstrBookName = L_W.BookName
        ElseIf L_W.AllPrintSw = 1 Then
            strDir = gIni.strWorkFolder + "\" + Trim(L_W.KanriNo)
            If mintExcelVer < 12 Then
                gstrBookName = strDir & "\" & Trim(L_W.KanriNo) & "WorkAll.XLS"
                gstrBookNameSave = strDir & "\" & Trim(L_W.KanriNo) & "WorkAll.XLS"
            Else
                gstrBookName = strDir & "\" & Trim(L_W.KanriNo) & "WorkAll.XLSX"
                gstrBookNameSave = strDir & "\" & Trim(L_W.KanriNo) & "WorkAll.XLSX"
            End If
            gstrBookName = L_W.BookName
        Else
            '/*****　ｴｸｾﾙﾃﾞｨﾚｸﾄﾘ生成。&EXE起動フォルダコ゚ーコピー。
            strMst = gIni.strMstaFolder
            ' Mode 0 writes the final workbook into the Doc subfolder, which is created if
            ' missing. The other modes use a Work file in the KanriNo folder and delete it after
            ' printing.
            If intSw = 0 Then
                strDir = gIni.strWorkFolder + "\" + Trim(L_W.KanriNo)
                If My.Computer.FileSystem.DirectoryExists(strDir + "\Doc") = False Then
                    My.Computer.FileSystem.CreateDirectory(strDir + "\Doc")
                End If
                If mintExcelVer < 12 Then
                    gstrBookName = strDir & "\Doc\" & Trim(L_W.KanriNo) & "換気計算.XLS"
                    gstrBookNameSave = strDir & "\Doc\" & Trim(L_W.KanriNo) & "換気計算.XLS"
                Else
                    gstrBookName = strDir & "\Doc\" & Trim(L_W.KanriNo) & "換気計算.XLSX"
                    gstrBookNameSave = strDir & "\Doc\" & Trim(L_W.KanriNo) & "換気計算.XLSX"
                End If
            Else
                strDir = gIni.strWorkFolder + "\" + Trim(L_W.KanriNo)
                If mintExcelVer < 12 Then
                    gstrBookName = strDir & "\" & Trim(L_W.KanriNo) & "Work.XLS"
                    gstrBookNameSave = strDir & "\" & Trim(L_W.KanriNo) & "Work.XLS"
                Else
                    gstrBookName = strDir & "\" & Trim(L_W.KanriNo) & "Work.XLSX"
                    gstrBookNameSave = strDir & "\" & Trim(L_W.KanriNo) & "Work.XLSX"
                End If

                If (gIni.intEcoMode = 1 And intSw = 2) Then
                    If L_W.AllPrintSw = 1 Then
                    Else
                    End If
                End If
            End If
            '/*****　存在チェック
            If mintExcelVer < 12 Then
                strFile = "KankiMituE.xls"
            Else
                strFile = "KankiMituE.xlsx"
            End If
            ' The template must exist in the master folder, otherwise the routine stops before
            ' touching the target file.
            If (My.Computer.FileSystem.FileExists(strMst & "\" & strFile) = False) Then
                strMsg = "ファイルが見つかりません。" + vbCrLf +
                                 "  フォルダ：" + strMst + vbCrLf +
                                 "  ファイル：" + strFile
                MsgBox(strMsg, MsgBoxStyle.OkOnly, "Excel変換")
                frmMain.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            Else
                If (My.Computer.FileSystem.FileExists(gstrBookName) = True) Then
                    strMsg = "前回作成したファイルが残っています。" + vbCrLf +
                                     "  ファイルを上書きします。" + vbCrLf +
                                     "よろしいですか？"
                    If MsgBox(strMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excel変換") = MsgBoxResult.No Then
                        frmMain.Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
                    ' Errors while deleting the old file are ignored, because the CopyFile that
                    ' follows overwrites the target anyway.
                    On Error Resume Next
                    My.Computer.FileSystem.DeleteFile(gstrBookName)
                    On Error GoTo 0
                End If
                On Error Resume Next
                ' Resume Next is active, so a copy failure only shows up in Err.Number, which is
                ' checked immediately afterwards.
                My.Computer.FileSystem.CopyFile(strMst + "\" + strFile, gstrBookName, True)
                If Err.Number <> 0 Then
                    strMsg = "ファイルが作成できません。" + vbCrLf +
                             "  ファイル：" + gstrBookName
                    MsgBox(strMsg, MsgBoxStyle.Critical, "Excel変換")
                    frmMain.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
                On Error GoTo 0
            End If
        End If


        'Excelブック情報設定
        On Error Resume Next
        ' Resume Next stays active across the open so that its failure can be read from Err.Number
        ' inside the loop.
        If (Excel_App_Open(frmMain, "Excel変換") = False) Then
            Exit Sub
        End If
        Do
            xlsBook = xlsApp.Workbooks.Open(FileName:=gstrBookName)
            If Err.Number <> 0 Then
                ' The retry happens at most once (n changes from 0 to 1) and only outside the
                ' AllPrintSw modes. The template is copied into tmp_up2 under the V3 temp folder,
                ' and the open is attempted again on that copy. A second failure, or any failure
                ' in the AllPrintSw modes, leaves the loop and ends the routine with a message.
                If n = 0 And L_W.AllPrintSw <> 2 And L_W.AllPrintSw <> 1 Then
                    n = 1

                    strTmpDir = gIni.strTmpFolderV3 + "\tmp_up2"
                    On Error Resume Next
                    If My.Computer.FileSystem.DirectoryExists(gIni.strTmpFolderV3) = False Then
                        My.Computer.FileSystem.CreateDirectory(gIni.strTmpFolderV3)
                    End If
                    If My.Computer.FileSystem.DirectoryExists(strTmpDir) = False Then
                        My.Computer.FileSystem.CreateDirectory(strTmpDir)
                    End If
                    On Error Resume Next

                    If mintExcelVer < 12 Then
                        gstrBookName = strTmpDir + "\" + Trim(L_W.KanriNo) + "換気計算.XLS"
                    Else
                        gstrBookName = strTmpDir + "\" + Trim(L_W.KanriNo) + "換気計算.XLSX"
                    End If
                    strMst = gIni.strMstaFolder
                    If mintExcelVer < 12 Then
                        strFile = "KankiMituE.xls"
                    Else
                        strFile = "KankiMituE.xlsx"
                    End If
                    My.Computer.FileSystem.CopyFile(strMst + "\" + strFile, gstrBookName, True)
                    ' Err.Number is cleared so that the next pass of the loop tests only the new
                    ' Open call.
                    Err.Number = 0
                Else
                    Exit Do
                End If
            Else
                GoTo OpenOK
            End If
        Loop

        strMsg = "ExcelﾌｧｲﾙがOpenできません。" + vbCrLf +
                         "  （" & gstrBookName & "）" + vbCrLf +
                         "  処理を終了します。"
        MsgBox(strMsg, MsgBoxStyle.Critical, "Excel変換")
        frmMain.Cursor = System.Windows.Forms.Cursors.Default
        On Error GoTo 0
        Call Excel_App_Close()
        Exit Sub
' Reached only after a successful open. The error handling resets here, so later failures jump to
' ErrorHandler.
OpenOK:
        On Error GoTo 0
        gintSheetCnt = xlsBook.WorkSheets.Count


        frmMain.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Application.DoEvents()
        ' Kanki_Print fills the opened book. If it returns False, the book is closed without
        ' saving and Excel is released.
        If Not Kanki_Print(intSw) Then
            xlsSheet = Nothing
            xlsBook.Close()
            xlsBook = Nothing
            Call Excel_App_Close()
            frmMain.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        If (gintPQ_NG = 1) Then
        End If

        Dim cSsheet As String
        Dim strRet() As String
        ReDim strRet(-1)

        ' Both AllPrintSw modes just save and close the book, and skip the sheet cleanup, preview,
        ' print and delete steps below.
        If L_W.AllPrintSw = 2 Then
            xlsBook.Save()

            On Error Resume Next
            xlsBook.Close()
            xlsBook = Nothing
            Call Excel_App_Close()
            On Error GoTo 0
            frmMain.Cursor = System.Windows.Forms.Cursors.Default
        ElseIf L_W.AllPrintSw = 1 Then
            xlsBook.Save()
            On Error Resume Next
            xlsBook.Close()
            xlsBook = Nothing
            Call Excel_App_Close()
            On Error GoTo 0
            frmMain.Cursor = System.Windows.Forms.Cursors.Default
        Else

            ' Alerts are switched off so that deleting sheets does not stop on Excel's
            ' confirmation dialog.
            xlsApp.DisplayAlerts = False

            If (gintPQ_NG = 1) Then
                GoTo AAA
            End If

            k = xlsBook.WorkSheets().Count
            ' Sheets whose names start with B are deleted, except those starting with BV. After a
            ' deletion, i is stepped back so that the sheet that moved into the same position is
            ' checked next. Because k is not reduced, the loop runs past the last sheet, and the
            ' failing WorkSheets(i) call ends it. For example, with A, B1, BV1: B1 is deleted, BV1
            ' is checked at index 2, and index 3 raises the error that exits the loop.
            For i = 1 To k
                On Error Resume Next
                xlsSheet = xlsBook.WorkSheets(i)
                If Err.Number <> 0 Then
                    On Error GoTo ErrorHandler
                    Exit For
                End If
                On Error GoTo ErrorHandler
                xlsSheet.Activate()
                If Left(xlsSheet.Name, 1) = "B" Then
                    If Left(xlsSheet.Name, 2) = "BV" Then
                    Else
                        On Error Resume Next
                        xlsSheet.Delete()
                        i = i - 1
                        ' When the first sheet was deleted and only one sheet remains, the loop
                        ' stops instead of continuing.
                        If i = 0 Then
                            If xlsBook.WorkSheets.Count = 1 Then
                                On Error GoTo 0
                                Exit For
                            End If
                        End If
                        On Error GoTo 0
                    End If
                End If
            Next
            xlsSheet = Nothing
            ' Protection is applied only to the saved mode-0 output, and only when the ini setting
            ' is 1. The password comes from the first tblProtectPASS row. An empty password leaves
            ' every sheet unprotected.
            If intSw = 0 Then
                If gIni.ExcelSheetProtects = 1 Then
                    cSsheet = ""
                    gcmdMst.CommandText = "select * from tblProtectPASS"
                    gdbRDMst = gcmdMst.ExecuteReader()
                    If gdbRDMst.HasRows = False Then
                    Else
                        While (gdbRDMst.Read())
                            cSsheet = Trim(gdbRDMst.Item("SheetProtectPASS").ToString)
                            Exit While
                        End While
                    End If
                    gdbRDMst.Close()

                    If (cSsheet <> "") Then
                        k = xlsBook.WorkSheets().Count
                        For i = 1 To k
                            xlsSheet = xlsBook.WorkSheets(i)
                            On Error Resume Next
                            ' All cells and shapes are locked before Protect so that the password
                            ' covers the whole sheet. Errors on individual sheets are ignored.
                            xlsSheet.Cells.Locked = True
                            For Each objTmp In xlsSheet.Shapes
                                objTmp.Locked = True
                            Next
                            xlsSheet.Protect(Password:=cSsheet)
                            On Error GoTo 0
                        Next
                    End If
                End If
            End If
            On Error Resume Next
            ' The first sheet is activated so that the book opens on it.
            k = xlsBook.WorkSheets().Count
            If k > 0 Then
                xlsSheet = xlsBook.WorkSheets(1)
                xlsSheet.Activate()
                xlsSheet = Nothing
            End If
            On Error GoTo 0
' When gintPQ_NG is 1, execution jumps here directly, skipping sheet cleanup and protection, and
' then jumps on to XLSend without printing or saving.
AAA:
            Application.DoEvents()
            frmMain.Hide()

            If (gintPQ_NG = 1) Then
                GoTo XLSend
            End If

            ' Excel is made visible for output. Modes 1 and 3 show a print preview of all sheets,
            ' and any other nonzero mode prints directly.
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
            If intSw = 0 Then
                ' Only mode 0 saves the book. The other modes print and later delete the file.
                xlsBook.Save()

            End If

            If (gIni.intEcoMode = 1 And intSw = 2) Then
                If L_W.AllPrintSw = 1 Then
                Else
                End If
            End If
XLSend:
            'Excelブック情報設定
            On Error Resume Next
            xlsBook.Close()
            xlsBook = Nothing
            Call Excel_App_Close()
            On Error GoTo 0


            frmMain.Cursor = System.Windows.Forms.Cursors.Default
            ' With gintPQ_NG set to 1, the produced file is deleted. In mode 0 the user is told
            ' the export has finished and is offered the chance to open the file. The other modes
            ' delete the work file.
            If (gintPQ_NG = 1) Then
                On Error Resume Next
                My.Computer.FileSystem.DeleteFile(gstrBookName)
                On Error GoTo 0
            ElseIf (intSw = 0) Then

                strMsg = "Excel出力が終了しました"
                MsgBox(strMsg, MsgBoxStyle.OkOnly, "換気計算書")

                If (gIni.intEcoMode = 1 Or gIni.intEcoMode = 0) Then
                    strMsg = "Excelを起動して、" + "出力ﾌｧｲﾙを開きますか？" + vbCrLf
                    If MsgBox(strMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "換気計算書") = MsgBoxResult.Yes Then
                        strWk2 = gstrBookName
                        strWk2 = """" + strWk2 + """"
                        strWk1 = "\"
                        ' The quoted path is split on the backslash to get the file name, and that
                        ' name is then split on the dot to get the extension.
                        idx = SplitStringByDelimiter(strWk2, strRet, strWk1)
                        strWk3 = StrConv(strRet(idx - 1), vbUpperCase)
                        strWk1 = "."
                        idx = SplitStringByDelimiter(strWk3, strRet, strWk1)
                        strFrmName = StrConv(strRet(idx - 1), vbUpperCase)
                        Dim objStr As New System.Text.StringBuilder(255)
                        strWk1 = Nothing
                        ' FindExecutable looks up the program associated with the file, and a
                        ' return value above 32 means it succeeded. That program is then started
                        ' with the quoted workbook path as its argument.
                        If (FindExecutable(strWk2, strWk1, objStr) > 32) Then
                            strFile = objStr.ToString()
                            strWk2 = gstrBookName
                            strWk2 = """" + strWk2 + """"
                            Process.Start(New ProcessStartInfo(strFile, strWk2))
                        End If
                    End If
                End If
            Else
                If (gIni.intEcoMode = 1 And intSw = 2) Then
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
            If (gintPQ_NG = 1) Then
            Else
                ' When the retry path was used (n = 1), the book built in the temp folder is
                ' copied to the originally intended path. A failed copy is ignored.
                If n = 1 Then
                    On Error Resume Next
                    My.Computer.FileSystem.CopyFile(gstrBookName, gstrBookNameSave, True)
                    On Error GoTo 0
                End If
            End If
        End If

        On Error GoTo 0
        Exit Sub
' The error number and its message text are shown, and then Resume Next continues with the
' statement after the one that failed, so the routine carries on instead of stopping.
ErrorHandler:
        strMsg = "ExcelKanki ERR=" & Format(Err.Number, "") + vbCrLf +
              ErrorToString(Err.Number)
        MsgBox(strMsg, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        Resume Next
        On Error GoTo 0
    End Sub

End Module
