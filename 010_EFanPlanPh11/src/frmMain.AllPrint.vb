' Handles the one-click batch print and the phase buttons of the main form. The batch handler
' reads per-group output switches from a master table and runs the option dialogs for each checked
' item. It then copies an Excel template to a work book and proves that the book opens. Next it
' calls each checked report routine in turn, reopens the book to delete helper sheets, and prints
' every worksheet. L_W.AllPrintSw is written as 1 before the dialogs, and each later exit path
' except the SUB01.DAT -999 path, including the error handler, writes it back as 0.
Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "全印刷"
    ''' <summary>
    ''' Sends every checked output into one workbook and prints it. Cancelling an option dialog, a
    ''' missing template, declining to overwrite, or a failed copy ends the method early. An Excel
    ''' start failure has the same effect. A failed open while finishing also ends it early.
    ''' </summary>
    Private Sub cmdAllPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAllPrint.Click
        Dim i, j, k As Short
        Dim intChkResu As Short
        Dim strMessage As String

        Dim SetSw As Short
        Dim strTytle As String
        Dim fFile_Name As String
        Dim strJpgSrc As String
        Dim TmpData() As Object
        Dim intFileNo As Short
        Dim intLine As Short

        Dim strZumen_C As String
        Dim intZumenMode As System.Windows.Forms.DialogResult
        Dim intPrintcnt As Short
        Dim intRetry As Integer
        Dim strOutFolder As String
        Dim strTempFile As String

        Dim intSheetCnt As Short
        Dim intSheetNo As Short
        Dim intZumen_Mode As Short

        ' i, j and k gate the duct diagram, the small duct calculation and the filter sheet. They
        ' start at 1, so all three stay allowed when the master query below returns no row.
        i = 1
        j = 1
        k = 1

        intPrintcnt = 0 'Add By 2014/01/16

        On Error GoTo PROC_ERR

        If chkSyu(0).CheckState = System.Windows.Forms.CheckState.Checked Then
            If chkFloorID_80() = False Then Exit Sub 'Add 2008/08/22
        End If

        ' The gates are read from the master only when intEcoMode is 1 and intCustomer and
        ' intEigyou are both 0; any other combination leaves all three at 1.
        If gIni.intEcoMode = 1 And gIni.intCustomer = 0 And gIni.intEigyou = 0 Then
            '一般版＆レンタル版の場合
            '全印刷時のマスタ選択による出力制御の設定
            '「マスタ無ければ出す」ではなく、常に選択したものを出す

            OpenAutoPESDB()
            OpenAutoSPDB()

            ' PlanGroupNo 1 reads the PES master connection, any other group the SP one; the same
            ' group number also filters the query.
            If L_W.PlanGroupNo = 1 Then
                gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
            Else
                gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            End If

            gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & CInt(L_W.PlanGroupNo) & " ORDER BY RecNo"
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
            ' Only the first row in RecNo order is used, since Exit Do leaves after one read. A
            ' column that converts to 0 switches its output off below.
            Do Until gdbRDMstHinAuto.Read = False
                i = CIntSafty(gdbRDMstHinAuto.Item("Prt_PES4").ToString)
                j = CIntSafty(gdbRDMstHinAuto.Item("Prt_PES5").ToString) '1:在り 0:無し
                k = CIntSafty(gdbRDMstHinAuto.Item("Prt_PES8").ToString)
                Exit Do
            Loop
            gdbRDMstHinAuto.Close()

        Else
            '屋外用の場合
            i = 1
            j = 1
            k = 1
        End If

        ' The energy check runs only when item 6 is enabled, allowed by j and checked. Nothing has
        ' been written yet at this point, so a False result needs no reset before exiting.
        If chkSyu(6).Enabled = False Then
        Else
            If j = 0 Then
            Else
                If chkSyu(6).CheckState = System.Windows.Forms.CheckState.Checked Then
                    If chkSyu(6).Enabled = False Then
                    Else
                        If chkENE_Flg() = False Then Exit Sub 'V4.0.0.0-18
                    End If
                End If
            End If
        End If

        ' The flag is raised and written before the option dialogs. Every later early exit
        ' therefore sets it back to 0 and calls WriteSettings again, as each branch below does.
        L_W.AllPrintSw = 1
        L_W.WriteSettings()

        If chkSyu(0).CheckState = System.Windows.Forms.CheckState.Checked Then
            If frmMituSitei.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                frmMituSitei.Dispose()
                L_W.AllPrintSw = 0
                L_W.WriteSettings()
                Exit Sub
            End If
            frmMituSitei.Dispose()
        End If

        If chkSyu(1).CheckState = System.Windows.Forms.CheckState.Checked Then
            If frmKankiSitei.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                frmKankiSitei.Dispose()
                L_W.AllPrintSw = 0
                L_W.WriteSettings()
                Exit Sub
            End If
            frmKankiSitei.Dispose()
        End If

        intZumen_Mode = 0
        ' The drawing-size dialog appears only if at least one layout preview button is enabled
        ' and at least one layout item is checked. Otherwise intZumen_Mode stays 0 and no layout
        ' drawing is output.
        If cmdPreview(2).Enabled = False And cmdPreview(3).Enabled = False Then
        Else
            If chkSyu(2).CheckState = System.Windows.Forms.CheckState.Checked Or _
               chkSyu(3).CheckState = System.Windows.Forms.CheckState.Checked Then
                Me.Enabled = True 'Add 2008/04/24 図面サイズ選択modeの時にdisenabledにしておくと、リプレース登録時、状態に戻らないことがある為
                frmChkZumen.intZumenMode = 3 '2012/02/16 Add For Disenable(非選択時）As VIDEO
                intZumenMode = frmChkZumen.ShowDialog()

                frmChkZumen.Dispose()
                If intZumenMode = System.Windows.Forms.DialogResult.Cancel Then
                    L_W.AllPrintSw = 0
                    L_W.WriteSettings()
                    Exit Sub
                Else
                    ' The first OutPut_C of tblZumenSitei decides the mode. An empty table gives
                    ' "9999", which is nonzero, so mode 1. A stored "0" gives mode 0, and both
                    ' OutJPEG calls below are then skipped.
                    strZumen_C = ""
                    gcmd.CommandText = "SELECT * FROM tblZumenSitei"
                    gdbRD = gcmd.ExecuteReader
                    If gdbRD.HasRows = False Then
                        strZumen_C = "9999" '該当無し
                    Else
                        Do Until gdbRD.Read = False
                            strZumen_C = Trim(gdbRD.Item("OutPut_C").ToString())
                            Exit Do
                        Loop
                    End If
                    gdbRD.Close()
                    If CLngSafty(strZumen_C) = 0 Then '該当無しの時は終了
                        intZumen_Mode = 0
                    Else
                        intZumen_Mode = 1
                    End If
                End If
            End If
        End If

        Call GetExcelVer()

        'Design用フォルダ
        strJpgSrc = gIni.strMstaFolder
        'Work用フォルダ
        strOutFolder = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)

        ' Excel version 12 or higher selects the .xlsx names, lower versions the .xls names. The
        ' template and book extensions must agree, because the template is copied straight onto
        ' the book name.
        If mintExcelVer >= 12 Then
            gstrBookName = strOutFolder & "\" & Trim(L_W.KanriNo) & "WorkAll.XLSX"
            gstrBookNameSave = strOutFolder & "\" & Trim(L_W.KanriNo) & "WorkAll.XLSX"
        Else
            gstrBookName = strOutFolder & "\" & Trim(L_W.KanriNo) & "WorkAll.XLS"
            gstrBookNameSave = strOutFolder & "\" & Trim(L_W.KanriNo) & "WorkAll.XLS"
        End If

        If mintExcelVer >= 12 Then
            fFile_Name = "KankiMituE.xlsx"
        Else
            fFile_Name = "KankiMituE.xls"
        End If

        ' The template must exist in the master folder. This is checked before Excel is started,
        ' so nothing needs closing on this exit.
        If My.Computer.FileSystem.FileExists(strJpgSrc & "\" & fFile_Name) = False Then
            strMessage = "ファイルが見つかりません。" & vbCrLf & "  フォルダ：" & strJpgSrc & vbCrLf & "  ファイル：" & fFile_Name
            MsgBox(strMessage, MsgBoxStyle.OkOnly, "一括印刷")
            Me.Cursor = System.Windows.Forms.Cursors.Default
            L_W.AllPrintSw = 0
            L_W.WriteSettings()
            Exit Sub
        End If

        '同一ファイル名があれば削除
        If My.Computer.FileSystem.FileExists(gstrBookName) Then
            strMessage = "前回作成したファイルが残っています。" & vbCrLf & "  ファイルを上書きします。" & vbCrLf & "よろしいですか？"
            intChkResu = MsgBox(strMessage, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "一括印刷")
            If intChkResu = MsgBoxResult.No Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                L_W.AllPrintSw = 0
                L_W.WriteSettings()
                Exit Sub
            Else
                On Error Resume Next
                My.Computer.FileSystem.DeleteFile(gstrBookName)
                On Error GoTo 0
            End If
        End If

        On Error Resume Next
        ' Err.Number is tested straight after the copy under Resume Next, so any copy failure
        ' stops the batch before Excel is started.
        My.Computer.FileSystem.CopyFile(strJpgSrc & "\" & fFile_Name, gstrBookName, True)
        If Err.Number <> 0 Then
            strMessage = "ファイルが作成できません。" & vbCrLf & "  ファイル：" & gstrBookName
            MsgBox(strMessage, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "一括印刷")
            Me.Cursor = System.Windows.Forms.Cursors.Default
            L_W.AllPrintSw = 0
            L_W.WriteSettings()
            Exit Sub
        End If
        On Error GoTo 0


        If Excel_App_Open(Me, "一括印刷") = False Then
            L_W.AllPrintSw = 0
            L_W.WriteSettings()
            Exit Sub
        End If

        On Error Resume Next
        ' The book is opened here only to prove it can be opened. On the first failure the
        ' template is copied again into a tmp_up2 folder under the V3 temp folder. gstrBookName is
        ' then switched to that copy and the loop retries. A second failure shows a message,
        ' closes Excel and leaves the loop.
        Do
            xlsBook = xlsApp.Workbooks.Open(FileName:=gstrBookName)
            If Err.Number <> 0 Then
                If intRetry = 0 Then
                    intRetry = 1
                    strTempFile = gIni.strTmpFolderV3 & "\tmp_up2"
                    On Error Resume Next
                    If My.Computer.FileSystem.DirectoryExists(gIni.strTmpFolderV3) = False Then
                        My.Computer.FileSystem.CreateDirectory(gIni.strTmpFolderV3)
                    End If
                    If My.Computer.FileSystem.DirectoryExists(strTempFile) = False Then
                        My.Computer.FileSystem.CreateDirectory(strTempFile)
                    End If

                    On Error GoTo 0
                    If mintExcelVer >= 12 Then
                        gstrBookName = strTempFile & "\" & Trim(L_W.KanriNo) & "WorkAll.XLSX"
                    Else
                        gstrBookName = strTempFile & "\" & Trim(L_W.KanriNo) & "WorkAll.XLS"
                    End If
                    My.Computer.FileSystem.CopyFile(strJpgSrc & "\" & fFile_Name, gstrBookName, True)

                    Err.Number = 0
                    On Error Resume Next
                Else
                    strMessage = "ExcelﾌｧｲﾙがOpenできません。" & vbCrLf & "  （" & gstrBookName & "）" & vbCrLf & "  処理を終了します。"
                    MsgBox(strMessage, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "一括印刷")
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    On Error GoTo 0
                    Excel_App_Close()
                    Exit Do
                End If
            Else
                Exit Do
            End If
        Loop
        On Error GoTo 0


        ' The test book is closed without saving and Excel is shut down, so the file is closed
        ' again before the report routines below run.
        On Error Resume Next
        xlsBook.Close(False)
        xlsBook = Nothing
        Excel_App_Close()
        On Error GoTo 0


        ' Set only after the open check, so it holds whichever path actually opened: the work
        ' folder or the temp copy. It is saved for the helpers below, which read it from the
        ' hand-over file.
        L_W.BookName = gstrBookName
        L_W.WriteSettings()

        ' Each checked item below calls its report routine and sets intPrintcnt to 1. That value
        ' later decides whether anything is printed at all.
        If chkSyu(0).CheckState = System.Windows.Forms.CheckState.Checked Then
            Call ExcelMitu() 'V1.17
            intPrintcnt = 1
        End If


        If chkSyu(1).CheckState = System.Windows.Forms.CheckState.Checked Then

            '＜全体計算書＞
            Call PrintKankiSub01(0)
            intPrintcnt = 1

            '＜消費電力量統計書＞
            SetSw = 0
            ReDim TmpData(5)
            intFileNo = 0
            intLine = 0

            strTytle = gIni.strUserFolder & "\SUB01.DAT"
            If My.Computer.FileSystem.FileExists(strTytle) = False Then

            Else
                intFileNo = FreeFile()
                FileOpen(intFileNo, strTytle, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)

                intLine = 0
                Do
                    If Not EOF(intFileNo) Then
                        TmpData(intLine) = LineInput(intFileNo)
                        Select Case intLine
                            Case 0
                                SetSw = CIntSafty(TmpData(intLine))
                        End Select
                    Else
                        Exit Do
                    End If
                    intLine = intLine + 1
                    If intLine > 0 Then Exit Do
                Loop
                FileClose(intFileNo)

                ' A first line of -999 deletes the work book, closes the form and ends the whole
                ' application with End, so no later output runs.
                If SetSw = -999 Then
                    On Error Resume Next
                    My.Computer.FileSystem.DeleteFile(gstrBookName)
                    On Error GoTo 0

                    Me.Close()
                    End
                End If

            End If

        End If

        'レイアウト図（１）
        If chkSyu(2).CheckState = System.Windows.Forms.CheckState.Checked Then
            If cmdPreview(2).Enabled = False Then
            Else
                ' A layout drawing needs an enabled preview button and mode 1 from the
                ' drawing-size table. OutJPEG is given 1 for the first drawing and 2 for the
                ' second.
                If intZumen_Mode = 0 Then
                Else
                    Call OutJPEG(1)
                    intPrintcnt = 1
                End If
            End If
        End If

        'レイアウト図（２）
        If chkSyu(3).Enabled = False Then
        Else
            If chkSyu(3).CheckState = System.Windows.Forms.CheckState.Checked Then
                If cmdPreview(3).Enabled = False Then
                Else
                    If intZumen_Mode = 0 Then
                    Else
                        Call OutJPEG(2)
                        intPrintcnt = 1
                    End If
                End If
            End If
        End If

        'リスト表
        If chkSyu(4).Enabled = False Then
        Else
            If chkSyu(4).CheckState = System.Windows.Forms.CheckState.Checked Then
                ' The form is disabled while the room list is written and enabled again
                ' afterwards.
                Me.Enabled = False 'Add 2010/07/09
                Call PrintRoomList("Excel")
                intPrintcnt = 1
                Me.Enabled = True 'Add 2010/07/09
            End If
        End If

        'ダクト系統図(大中小一括出力)
        If chkSyu(5).Enabled = False Then
        Else
            ' The duct diagram additionally needs i nonzero, just as the small duct calculation
            ' needs j and the filter sheet needs k plus a visible checkbox.
            If i = 0 Then
            Else
                If chkSyu(5).CheckState = System.Windows.Forms.CheckState.Checked Then
                    Call PrintDuctSub09(0)
                    intPrintcnt = 1
                End If
            End If
        End If

        'ダクト小計算出力
        If chkSyu(6).Enabled = False Then
        Else
            If j = 0 Then
            Else
                If chkSyu(6).CheckState = System.Windows.Forms.CheckState.Checked Then
                    Call PrintDuctSub08(0)
                    intPrintcnt = 1
                End If
            End If
        End If


        'フィルターチェック表：ID80追加
        'フィルター選定書２
        If chkSyu(9).Enabled = False Then
        Else
            If chkSyu(9).Visible = False Then
            Else
                If k = 0 Then
                Else
                    If chkSyu(9).CheckState = System.Windows.Forms.CheckState.Checked Then
                        Call PrintDuctSyuList("ExcelAll")
                        intPrintcnt = 1
                    End If
                End If
            End If
        End If

        ' After all reports, the book is reopened for finishing. The message frame stays in front
        ' and the form stays disabled until the end or an error.
        lblMess.Text = "後処理中！！"
        fraMess.Visible = True
        lblProcess.Text = ""
        lblProcess.Visible = True
        fraMess.BringToFront()
        Me.Enabled = False

        On Error Resume Next

        ' Excel is started a second time for this step. A start or open failure here also hides
        ' the frame, re-enables the form and resets the flag.
        If Excel_App_Open(Me, "一括印刷") = False Then
            fraMess.Visible = False
            Me.Enabled = True
            L_W.AllPrintSw = 0
            L_W.WriteSettings()
            Exit Sub
        End If
        xlsBook = xlsApp.Workbooks.Open(FileName:=gstrBookName)
        If Err.Number <> 0 Then
            strMessage = "ExcelﾌｧｲﾙがOpenできません。" & vbCrLf & "  （" & gstrBookName & "）" & vbCrLf & "  処理を終了します。"
            MsgBox(strMessage, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "一括印刷")
            Me.Cursor = System.Windows.Forms.Cursors.Default
            On Error GoTo 0
            Excel_App_Close()
            fraMess.Visible = False
            Me.Enabled = True
            L_W.AllPrintSw = 0
            L_W.WriteSettings()
            Exit Sub
        End If
        On Error GoTo 0

        ' gintSheetCnt is taken before the optional whole-building checklist sheet is added.
        gintSheetCnt = xlsBook.WorkSheets.Count

        '-----------------------------------------------------
        '全館の時だけ必要なシート作成用(2009/06/29ADD)
        If isZENSheet_Out(L_W.PlanGroupNo, intZumen_Mode) = 1 Then
            '2009/06/29 全館様用シート作成
            Call ExSheetOpen2("B全館チェックリスト", "全館チェックリスト", "B全館チェックリスト")
        End If
        '-----------------------------------------------------

        xlsApp.DisplayAlerts = False


        'シート削除
        intSheetCnt = xlsBook.WorkSheets.Count
        ' Alerts are off, so Delete does not prompt. Sheets whose names start with B are deleted,
        ' except those starting with BV. After each delete the index steps back, because the next
        ' sheet shifts into that position. Example: with A, B1, B2, C, B1 is deleted at 2, then B2
        ' is found at 2 and deleted, then C. The count check stops the loop once the index passes
        ' the shrinking sheet count.
        For intSheetNo = 1 To intSheetCnt
            If xlsBook.WorkSheets.Count < intSheetNo Then Exit For
            On Error Resume Next
            xlsSheet = xlsBook.WorkSheets(intSheetNo)
            If Err.Number <> 0 Then
                On Error GoTo PROC_ERR
                Exit For
            End If
            On Error GoTo PROC_ERR
            xlsSheet.Activate()
            If AnsiLeftB(xlsSheet.Name, 1) = "B" Then
                If AnsiLeftB(xlsSheet.Name, 2) = "BV" Then
                Else
                    On Error Resume Next
                    xlsSheet.Delete()
                    If Err.Number <> 0 Then
                        On Error GoTo PROC_ERR
                        Exit For
                    End If
                    intSheetNo = intSheetNo - 1
                End If
            End If
        Next intSheetNo

        'シート編集時の最初のシートを表示する
        On Error Resume Next
        intSheetCnt = xlsBook.WorkSheets.Count

        ' When any sheet is left, the first one is activated so the saved book opens on it.
        If intSheetCnt > 0 Then
            xlsSheet = xlsBook.WorkSheets(1)
            xlsSheet.Activate()
            xlsSheet = Nothing
        End If
        On Error GoTo 0
        '-----------------
        If intPrintcnt = 1 Then
            lblMess.Text = "印刷中・・・" & vbCrLf & " - しばらくお待ち下さい - "
            Me.Activate()
            Me.TopMost = True
            xlsBook = xlsApp.Workbooks(1)
            xlsBook.WorkSheets(1).Select()
            xlsBook.Application.Visible = True
            On Error Resume Next
            xlsApp.Workbooks(1).WorkSheets.printout(Preview:=False)
            On Error GoTo 0
        Else
            strMessage = "一括印刷する帳票がありませんでした。"
            MsgBox(strMessage, MsgBoxStyle.OkOnly, "一括印刷")
        End If

        ' The book is saved whether or not anything was printed, then closed with Excel, and the
        ' file is deleted from the work or temp folder.
        xlsBook.Save()
        On Error Resume Next
        xlsBook.Close()
        xlsBook = Nothing
        Call Excel_App_Close()
        On Error GoTo 0

        On Error Resume Next
        My.Computer.FileSystem.DeleteFile(gstrBookName)
        On Error GoTo 0

        fraMess.Visible = False
        Me.Cursor = System.Windows.Forms.Cursors.Default

        Me.TopMost = False
        Me.Activate()
        Me.Enabled = True

        ' On the normal path, BookName is cleared together with the flag so the next run starts
        ' empty.
        L_W.AllPrintSw = 0
        L_W.BookName = ""
        L_W.WriteSettings()

        Exit Sub
' Reports the error number and text, then closes Excel, enables the form and resets the flag.
PROC_ERR:
        strMessage = "cmdAllPrint ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Application.Info.Title)
        Resume PROC_CLEANUP
PROC_CLEANUP:
        ' Each cleanup step runs under Resume Next, so a book or Excel instance that is already
        ' closed does not stop the form and the flag from being restored.
        On Error Resume Next
        xlsBook.Close(False)
        xlsBook = Nothing
        Excel_App_Close()
        fraMess.Visible = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.TopMost = False
        Me.Enabled = True
        L_W.AllPrintSw = 0
        L_W.WriteSettings()

        On Error GoTo 0

    End Sub
#End Region

#Region "[進む][戻る][終了]ボタンクリック"
    ''' <summary>
    ''' Handles both Next and Exit. The late-bound Sender.name picks mode 1 for Exit and 2 for Next,
    ''' and that mode goes to ChangePhase with blnSave. The form closes only when blnSave is True
    ''' after that call.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cmdNext.Click, cmdExit.Click
        Dim blnSave As Boolean
        Dim intMode As Short

        If Sender.name = "cmdExit" Then intMode = 1 Else intMode = 2
        Me.Cursor = Cursors.WaitCursor
        Call ChangePhase(intMode, blnSave)
        Me.Cursor = Cursors.Default
        If blnSave = True Then Me.Close()
    End Sub

#End Region

End Class
