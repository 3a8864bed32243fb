' Runs one estimate job without user input and then closes. Load sets the company-mode flags and
' marks Tag, so the first Activated reads and checks SUB06.DAT, opens the work, master and
' estimate databases and calls PrintMitu. PrintMitu fills the workbook through Init_Print,
' Main_Print and End_Print, then saves, previews or prints it and always shuts Excel down. Every
' failure goes through Cancel, and every close, successful or not, ends in FormClosing, which
' closes whichever of the three connections is open.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

''' <summary>
''' 見積書発行: started by 010 (PrintMituSub06) with SUB06.DAT in the user folder (KanriNo, mode
''' 0 printer / 1 preview / 2 Excel, PlanNo, then recipient, branch and person). It writes the
''' estimate into a copy of Msta\KankiMituE.xlsx, prints or previews it or keeps it, and closes.
''' On a bad hand-over or a failure SUB06.DAT is rewritten to the single line "-9".
''' </summary>
Partial Friend Class frmMain

    '/////////////////////////////////////////////////////////////////////////
    '//   フォームロード
    '/////////////////////////////////////////////////////////////////////////
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '画面処理と、MESCが異なる部分をモード設定において吸収する。
        If gMesc.MescMode = "119" Then
            ' Only MESC modes "119", "2" and "3" change the flags; any other mode leaves the gIni
            ' values as loaded.
            gIni.intEcoMode = 1
            gIni.intCustomer = 0
            gIni.intEigyou = 0
        ElseIf gMesc.MescMode = "2" Then
            gIni.intEcoMode = 1
            gIni.intCustomer = 1
            gIni.intEigyou = 0
        ElseIf gMesc.MescMode = "3" Then
            gIni.intEcoMode = 1
            gIni.intCustomer = 0
            gIni.intEigyou = 1
        End If

        ' The first Activated event runs the hand-over once.
        Me.Tag = "Initialize"
    End Sub

    '/////////////////////////////////////////////////////////////////////////
    '//   フォームアクティベート
    '/////////////////////////////////////////////////////////////////////////
    Private Sub frmMain_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        Dim fnum As Short
        Dim i As Short
        Dim strFilePass As String
        Dim strBUFFER As String

        ' Activated fires again whenever the window regains focus, and clearing Tag keeps the
        ' hand-over and printing from running twice.
        If Me.Tag <> "Initialize" Then Exit Sub
        Me.Tag = ""

        ' ***** 引数ファイル読込み *****
        mstrKanriNo = ""
        mintMode = -1
        mintPlanNo = 0
        strFilePass = gIni.strUserFolder & "\SUB06.DAT"
        If My.Computer.FileSystem.FileExists(strFilePass) Then
            fnum = FreeFile()
            FileOpen(fnum, strFilePass, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
            ' At most six lines are read. A shorter file leaves the later fields unchanged, and a
            ' missing mode or plan line fails the check below.
            For i = 0 To 5
                If EOF(fnum) Then Exit For
                strBUFFER = LineInput(fnum)
                Select Case i
                    Case 0
                        mstrKanriNo = Trim(strBUFFER)
                    Case 1
                        ' A non-numeric mode line leaves mintMode at -1, which the check rejects.
                        If IsNumeric(strBUFFER) Then mintMode = CIntSafty(strBUFFER)
                    Case 2
                        mintPlanNo = CIntSafty(strBUFFER)
                    Case 3
                        mstrAite(0) = Trim(strBUFFER)
                    Case 4
                        mstrSiten(0) = Trim(strBUFFER)
                    Case 5
                        mstrTan(0) = Trim(strBUFFER)
                End Select
            Next
            FileClose(fnum)
        End If

        ' ***** パラメータチェック *****
        If mstrKanriNo = "" Or mstrKanriNo = "-9" Or mintMode < 0 Or mintMode > 2 Or mintPlanNo = 0 Then
            Call Cancel()
            Exit Sub
        End If

        ' 管理ファイルの確認
        If My.Computer.FileSystem.FileExists(gIni.strWorkFolder & "\" & mstrKanriNo & "\EFanPlan.mdb") = False Then
            Call Cancel()
            Exit Sub
        End If

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        lblProcess.Text = "見積書出力中・・・"
        System.Windows.Forms.Application.DoEvents()

        ' Open DB
        If gcnDatabase.State = ConnectionState.Open Then
            gcnDatabase.Close()
        End If
        OpenKenDB(mstrKanriNo, gIni.strWorkFolder)
        If Open_Check() = False Then
            Call Cancel()
            Exit Sub
        End If
        OpenMstDB()
        OpenEstDB()

        L_W.KanriNo = mstrKanriNo
        L_W.PlanNo = mintPlanNo
        txtKanriNo.Text = mstrKanriNo
        ' PrintMitu reads gintPrnSw, not mintMode, to choose between saving, previewing and
        ' printing.
        gintPrnSw = mintMode
        mintBuCnt = 1
        mintBuCntNow = 0

        If PrintMitu() = False Then
            Call Cancel()
            Exit Sub
        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Close()
    End Sub

    '/////////////////////////////////////////////////////////////////////////
    '//   見積書出力（表紙・明細・機器表をブックへ）
    '/////////////////////////////////////////////////////////////////////////
    Private Function PrintMitu() As Boolean
        Dim strWorkPath As String
        Dim strTemplate As String
        Dim i As Short

        PrintMitu = False
        On Error GoTo Err_

        ' In AllPrintSw 1 and 2 the caller's workbook (L_W.BookName) is written directly.
        If L_W.AllPrintSw = 1 Or L_W.AllPrintSw = 2 Then
            gstrBookName = L_W.BookName
        Else
            strWorkPath = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)
            If gintPrnSw = 2 Then
                If My.Computer.FileSystem.DirectoryExists(strWorkPath & "\Doc") = False Then
                    My.Computer.FileSystem.CreateDirectory(strWorkPath & "\Doc")
                End If
                ' For management number A1 in mode 2, the kept book is
                ' WorkFolder\A1\Doc\A1見積書.XLSX.
                gstrBookName = strWorkPath & "\Doc\" & Trim(L_W.KanriNo) & "見積書.XLSX"
            Else
                gstrBookName = strWorkPath & "\" & Trim(L_W.KanriNo) & "Work.XLSX"
            End If
            strTemplate = gIni.strMstaFolder & "\KankiMituE.xlsx"
            If My.Computer.FileSystem.FileExists(strTemplate) = False Then
                MsgBox("ファイルが見つかりません。" & vbCrLf & "  ファイル：" & strTemplate, MsgBoxStyle.OkOnly, "見積書発行")
                Exit Function
            End If
            ' Overwrite is on, so an earlier estimate or work copy with the same name is replaced.
            My.Computer.FileSystem.CopyFile(strTemplate, gstrBookName, True)
        End If
        gstrBookNameSave = gstrBookName

        ' A failure here or a missing template returns False without passing through Close_.
        If Excel_App_Open(Me, "見積書発行") = False Then Exit Function
        xlsBook = xlsApp.Workbooks.Open(FileName:=gstrBookName)
        gintSheetCnt = xlsBook.WorkSheets.Count

        If Init_Print() = False Then GoTo Close_
        If Main_Print() = False Then GoTo Close_
        Call End_Print()

        If L_W.AllPrintSw = 1 Or L_W.AllPrintSw = 2 Then
            xlsBook.Save()
        Else
            ' The template sheets (names starting with "B") leave the output.
            xlsApp.DisplayAlerts = False
            ' Deleting shifts later sheets down, so the loop runs from the last sheet backwards.
            For i = xlsBook.WorkSheets.Count To 1 Step -1
                ' The count check keeps at least one sheet, because Excel cannot delete a
                ' workbook's last sheet.
                If VB.Left(xlsBook.WorkSheets(i).Name, 1) = "B" And xlsBook.WorkSheets.Count > 1 Then
                    xlsBook.WorkSheets(i).Delete()
                End If
            Next i
            xlsSheet = Nothing
            If gintPrnSw = 2 Then
                xlsBook.Save()
            ElseIf gintPrnSw = 1 Then
                xlsBook.WorkSheets.PrintPreview()
            Else
                xlsBook.WorkSheets.PrintOut(Preview:=False)
            End If
        End If
        PrintMitu = True

Close_:
        ' Cleanup runs after success and after errors, and Resume Next lets each step run even if
        ' an earlier one fails.
        On Error Resume Next
        xlsSheet = Nothing
        xlsBook.Close(False)
        xlsBook = Nothing
        Call Excel_App_Close()
        ' The preview/print work copy is not kept.
        If gintPrnSw <> 2 And L_W.AllPrintSw <> 1 And L_W.AllPrintSw <> 2 Then
            My.Computer.FileSystem.DeleteFile(gstrBookName)
        End If
        Exit Function

Err_:
        ' Resuming at Close_ shuts Excel down and returns False, which makes the caller run
        ' Cancel.
        Call ErrMsg(Err.Number, "PrintMitu")
        Resume Close_
    End Function

    '/////////////////////////////////////////////////////////////////////////
    '//   エラー終了（SUB06.DAT に -9 を返す）
    '/////////////////////////////////////////////////////////////////////////
    Private Sub Cancel()
        Dim strMsg As String
        Dim FileNo As Short

        strMsg = gIni.strUserFolder & "\SUB06.DAT"
        If My.Computer.FileSystem.FileExists(strMsg) Then
            My.Computer.FileSystem.DeleteFile(strMsg)
        End If
        ' Output mode starts the file empty, so the caller reads back the single line "-9".
        FileNo = FreeFile()
        FileOpen(FileNo, strMsg, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)
        PrintLine(FileNo, "-9")
        FileClose(FileNo)

        Me.Cursor = System.Windows.Forms.Cursors.Default
        ' Closing raises FormClosing, which closes any database connections already opened.
        Me.Close()
    End Sub

    '終了
    Private Sub frmMain_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Each connection is checked first because Cancel can close the form before some of them
        ' are opened.
        If gcnDatabase.State = ConnectionState.Open Then
            gcnDatabase.Close()
        End If
        If gcnMstDatabase.State = ConnectionState.Open Then
            gcnMstDatabase.Close()
        End If
        If gcnEstDatabase.State = ConnectionState.Open Then
            gcnEstDatabase.Close()
        End If
    End Sub
End Class
