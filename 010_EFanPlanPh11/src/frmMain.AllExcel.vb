' Exports the job's documents to Excel in one click. It checks the ticked chkSyu boxes, gathers
' choices through dialogs and tables, then makes one pass per book in cnt: the KankiMituE template
' is copied into the job's Doc folder, the writer routines fill it, and sheets whose names start
' with B but not BV are removed before saving. After each main book, the same pass builds separate
' books for the ticked duct, energy, air-conditioner duct and duct-length outputs, and on the
' first pass runs the VA output. gstrBookName and gstrBookNameSave name the current file, and L_W
' carries BookName, AllPrintSw, AllPrint_BuCntNow and VA_OutSW to the writers through
' WriteSettings. xlsBook and xlsSheet are opened through xlsApp between Excel_App_Open and
' Excel_App_Close, and any unhandled error lands at EXCEL_ERROR01.
Option Strict Off
Option Explicit On
Imports System.Text
Imports EFanPlanPh11.basFanPlanning

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole export on the UI thread. The form is disabled only around each working call
    ''' and re-enabled between steps. L_W.AllPrintSw and L_W.VA_OutSW are put back to 0 only at the
    ''' normal end and in EXCEL_ERROR01, so an early Exit Sub leaves them as last written.
    ''' </summary>
    Private Sub cmdAllExcel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAllExcel.Click
        Dim strFileF As String
        Dim strFileTo As String
        Dim strMstFile As String
        Dim strFCheck As String = ""
        Dim strMsg As String
        Dim strZumen As String
        Dim intChoice As Short
        Dim intRet As System.Windows.Forms.DialogResult
        Dim i As Short
        ' Starts at 0 and becomes 1 the first time a workbook fails to open. All four open blocks
        ' share it, so the temp-folder retry happens at most once per click. Once it is 1, every
        ' later block also copies its saved book to gstrBookNameSave.
        Dim int54Mode As Integer

        Dim strKanriNo As String

        Dim intZumen As Short

        ' Number of main books to build; each book is one pass of the i2 loop, and 0 means the
        ' loop body never runs.
        Dim cnt As Short
        ' Holds the pass index that the writers receive through L_W.AllPrint_BuCntNow.
        Dim cntd As Short
        Dim i2 As Short
        Dim iMituCnt As Short
        ' Becomes 1 when any output that needs the main book will actually run. If it stays 0, a
        ' pass either builds only the VA-only book or goes straight to the ancillary books.
        Dim iMitu As Short
        Dim iMax As Short

        Dim strMSTA As String
        Dim strFolderData As String
        Dim strFolderTmp As String

        ' Each of these four flags is 1 only when its box is both ticked and enabled, and each is
        ' recomputed on every pass.
        Dim intDuctFlg As Short
        Dim intENE_Flg As Short
        Dim intAcDuctFlg As Short
        Dim intDuctSyuFlg As Short

        cnt = 0
        cntd = 0
        i2 = 0

        ' Until the first On Error Resume Next below, any runtime error jumps to EXCEL_ERROR01,
        ' which closes Excel and resets the L_W switches.
        On Error GoTo EXCEL_ERROR01

        ' Validation runs before any dialog or file work, so a failed check leaves nothing to
        ' undo.
        If chkSyu(0).CheckState = System.Windows.Forms.CheckState.Checked Then
            If chkFloorID_80() = False Then Exit Sub
        End If
        ' chkENE_Flg is asked only when box 6 is enabled. A ticked but disabled box skips this
        ' check, and the energy flag later ignores it as well.
        If (chkSyu(6).CheckState = System.Windows.Forms.CheckState.Checked) Then
            If chkSyu(6).Enabled <> True Then
                '環境設定
            Else
                If chkENE_Flg() = False Then Exit Sub
            End If
        End If

        If chkSyu(0).CheckState = System.Windows.Forms.CheckState.Checked Then
            ' Only this mode combination needs the estimate-data output folder. A blank setting
            ' shows a message and aborts. Otherwise the folder, and a subfolder named by AnsiLeftB
            ' of lblKanriNo with length 4, are created when missing.
            If gIni.intEcoMode = 1 And gIni.intCustomer = 0 And gIni.intEigyou = 0 Then
                strKanriNo = ""
                '見積情報データ保存先フォルダの確認（新規）
                If Trim(gMesc.strEcoOut) = "" Then
                    MsgBox("見積情報データ出力先フォルダが設定されていません。" & vbCrLf & vbCrLf & _
                            "補助機能 の 『環境設定』 で" & vbCrLf & _
                            "  「見積情報データ出力先フォルダ」 を設定して下さい。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                    Exit Sub
                End If
                If My.Computer.FileSystem.DirectoryExists(gMesc.strEcoOut) = False Then
                    Call My.Computer.FileSystem.CreateDirectory(gMesc.strEcoOut)
                End If
                strKanriNo = AnsiLeftB(Me.lblKanriNo.Text, 4)
                If My.Computer.FileSystem.DirectoryExists(gMesc.strEcoOut & "\" & strKanriNo) = False Then
                    Call My.Computer.FileSystem.CreateDirectory(gMesc.strEcoOut & "\" & strKanriNo)
                End If

            End If
        End If

        ' VA_OutSW is 1 only when box 7 is ticked without box 0. In that case the first pass must
        ' still build a book for ExcelMitu, even though no estimate output was chosen.
        If chkSyu(0).Checked = False And chkSyu(7).Checked = True Then
            L_W.VA_OutSW = 1
        Else
            L_W.VA_OutSW = 0
        End If

        ' Cancelling either settings dialog aborts the export before any file is touched. The
        ' dialog is disposed on both paths, so its default instance is rebuilt on the next use.
        If (chkSyu(0).CheckState = System.Windows.Forms.CheckState.Checked) Then
            'サブID追加
            If frmMituSitei.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                frmMituSitei.Dispose()
                Exit Sub
            End If
            frmMituSitei.Dispose()
        End If
        If (chkSyu(1).CheckState = System.Windows.Forms.CheckState.Checked) Then
            If frmKankiSitei.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                frmKankiSitei.Dispose()
                Exit Sub
            End If
            frmKankiSitei.Dispose()
        End If
        '全館プレビュー出力の確認
        intZumen = 0
        ' The drawing-output dialog is shown only when a preview button is enabled and box 2 or 3
        ' is ticked. Otherwise intZumen stays 0 and no OutJPEG call happens later.
        If cmdPreview(2).Enabled <> True And cmdPreview(3).Enabled <> True Then
        Else
            If (chkSyu(2).CheckState = System.Windows.Forms.CheckState.Checked) Or (chkSyu(3).CheckState = System.Windows.Forms.CheckState.Checked) Then
                'UPD 2012/02/24 START
                Me.Enabled = True
                'UPD 2012/02/24 END
                frmChkZumen.intZumenMode = 3
                intRet = frmChkZumen.ShowDialog()
                frmChkZumen.Dispose()
                If intRet = System.Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If

                '全館プレビュー出力の有無調査
                strZumen = ""
                ' Only the first row's OutPut_C is used. An empty table gives the text 9999, which
                ' is non-zero, so intZumen becomes 1. Example: OutPut_C of 0 gives intZumen 0, and
                ' both OutJPEG calls are skipped even with boxes 2 and 3 ticked.
                gcmd.CommandText = "SELECT * FROM tblZumenSitei"
                gdbRD = gcmd.ExecuteReader
                If gdbRD.HasRows = False Then
                    strZumen = "9999"
                Else
                    Do While gdbRD.Read
                        strZumen = Trim(gdbRD.Item("OutPut_C").ToString())
                        Exit Do
                    Loop
                End If
                gdbRD.Close()
                If CLngSafty(strZumen) = 0 Then
                    intZumen = 0
                Else
                    intZumen = 1
                End If

            End If
        End If

        '見積条件の取得
        'strSetData中で全てのデータ収集をしている
        strFileF = getNots08()
        ' The getNots08 result is kept in strFileTo and strFileF is blanked. Working names
        ' therefore carry empty parentheses, and only the saved name carries the returned text.
        ' Example: KanriNo A1, returned text X and one book give A1().XLSX to work on and
        ' A1(X).XLSX as the saved name.
        strFileTo = strFileF
        strFileF = ""

        cnt = 0
        ''「出力項目で機器表一覧だけを選択した場合は、必ず１部屋目とする」２００９／４／２
        gcmd.CommandText = "select * from tblMituAite WHERE OutSw=1 Order by RecNo"
        ' From here, errors are skipped instead of jumping to EXCEL_ERROR01, until the next On
        ' Error GoTo. A failing query or read leaves cnt or iMituCnt at whatever value it had
        ' reached.
        On Error Resume Next
        gdbRD = gcmd.ExecuteReader
        ' Counts the tblMituAite rows with OutSw=1. That count becomes the number of main books,
        ' one per pass.
        If gdbRD.HasRows = False Then
        Else
            Do While gdbRD.Read()
                cnt = cnt + 1
            Loop

        End If
        gdbRD.Close()

        iMituCnt = 0
        ' iMituCnt ends up holding TeisyutuFlg of the last row read, and a value of 1 forces a
        ' single book. Example: three OutSw rows and a final TeisyutuFlg of 1 give cnt 1 and a
        ' name without a pass suffix.
        gcmd.CommandText = "select * from tblMituSitei"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
        Else
            Do While gdbRD.Read
                iMituCnt = gdbRD.Item("TeisyutuFlg")
            Loop
        End If
        gdbRD.Close()
        If iMituCnt = 1 Then
            cnt = 1
        End If

        '出力の有無調査
        iMitu = 0
        ' iMitu is raised by box 0, box 1, box 4 when enabled, and box 2 or 3 only with its
        ' preview button enabled and intZumen 1. These are the same conditions under which those
        ' outputs run inside the loop.
        If chkSyu(0).CheckState = System.Windows.Forms.CheckState.Checked Then
            iMitu = 1
        End If
        '見積室別内訳書（単一見積）
        If chkSyu(1).CheckState = System.Windows.Forms.CheckState.Checked Then
            iMitu = 1
        End If
        ' 2010/07/08 追加
        '全館プレビュー出力
        If chkSyu(2).CheckState = System.Windows.Forms.CheckState.Checked Then
            If cmdPreview(2).Enabled <> True Then
            Else
                If intZumen = 0 Then
                Else
                    iMitu = 1
                End If
            End If
        End If
        '全館プレビュー出力
        If chkSyu(3).Enabled <> True Then
        Else
            If (chkSyu(3).CheckState = System.Windows.Forms.CheckState.Checked) Then
                If cmdPreview(3).Enabled <> True Then
                Else
                    If intZumen = 0 Then
                    Else
                        iMitu = 1
                    End If
                End If
            End If
        End If
        '部屋設定一覧表    2011/02/04
        If chkSyu(4).Enabled <> True Then
        Else
            If (chkSyu(4).CheckState = System.Windows.Forms.CheckState.Checked) Then
                iMitu = 1
            End If
        End If

        ' Called once before the loop, ahead of every mintExcelVer test. Below 12, those tests
        ' pick the .xls template and .XLS names; otherwise they pick .xlsx and .XLSX.
        Call GetExcelVer() 'Excel Verの取得  2013/05/27

        ' Each pass builds at most one main book, then the ticked ancillary books. The ancillary
        ' file names do not contain i2, so every pass deletes and rebuilds the same ancillary
        ' files.
        For i2 = 0 To cnt - 1

            '全部用紙打出し時の部数カウント
            cntd = i2

            ' When nothing needs the main book, only the first pass with VA_OutSW set continues.
            ' Every other pass jumps to LOOP_END01 and goes straight to the ancillary outputs.
            If iMitu = 0 Then
                If L_W.VA_OutSW = 1 And i2 = 0 Then
                Else
                    GoTo LOOP_END01 '一般、見積が全部出力の中で、ＶＡのみなので、以降の処理はスキップ
                End If
            End If

            ' Books go under the work folder, in a folder named by the trimmed L_W.KanriNo and
            ' then its Doc subfolder. Doc is created on demand on every pass.
            strMSTA = gIni.strMstaFolder
            strFolderData = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)
            If My.Computer.FileSystem.DirectoryExists(strFolderData & "\" & "Doc") = False Then
                Call My.Computer.FileSystem.CreateDirectory(strFolderData & "\" & "Doc") '  2012/12/27
            End If

            ' With more than one book, the pass number is appended after a hyphen. Example:
            ' KanriNo A1, returned text X, cnt 2, second pass, version 12 or above: A1()-2.XLSX is
            ' the working name and A1(X)-2.XLSX the saved name.
            If cnt > 1 Then
                If mintExcelVer < 12 Then
                    gstrBookName = strFolderData & "\Doc\" & Trim(L_W.KanriNo) & "(" & strFileF & ")" & "-" & i2 + 1 & ".XLS"
                    gstrBookNameSave = strFolderData & "\Doc\" & Trim(L_W.KanriNo) & "(" & strFileTo & ")" & "-" & i2 + 1 & ".XLS"
                Else
                    gstrBookName = strFolderData & "\Doc\" & Trim(L_W.KanriNo) & "(" & strFileF & ")" & "-" & i2 + 1 & ".XLSX"
                    gstrBookNameSave = strFolderData & "\Doc\" & Trim(L_W.KanriNo) & "(" & strFileTo & ")" & "-" & i2 + 1 & ".XLSX"
                End If
            Else
                If mintExcelVer < 12 Then
                    gstrBookName = strFolderData & "\Doc\" & Trim(L_W.KanriNo) & "(" & strFileF & ")" & ".XLS"
                    gstrBookNameSave = strFolderData & "\Doc\" & Trim(L_W.KanriNo) & "(" & strFileTo & ")" & ".XLS"
                Else
                    gstrBookName = strFolderData & "\Doc\" & Trim(L_W.KanriNo) & "(" & strFileF & ")" & ".XLSX"
                    gstrBookNameSave = strFolderData & "\Doc\" & Trim(L_W.KanriNo) & "(" & strFileTo & ")" & ".XLSX"
                End If
                ' The VA-only first pass adds K before the extension, giving a name distinct from
                ' the normal single book's name.
                If L_W.VA_OutSW = 1 And i2 = 0 Then
                    If iMitu = 0 Then
                        If mintExcelVer < 12 Then
                            gstrBookName = strFolderData & "\Doc\" & Trim(L_W.KanriNo) & "(" & strFileF & ")" & "K.XLS"
                            gstrBookNameSave = strFolderData & "\Doc\" & Trim(L_W.KanriNo) & "(" & strFileTo & ")" & "K.XLS"
                        Else
                            gstrBookName = strFolderData & "\Doc\" & Trim(L_W.KanriNo) & "(" & strFileF & ")" & "K.XLSX"
                            gstrBookNameSave = strFolderData & "\Doc\" & Trim(L_W.KanriNo) & "(" & strFileTo & ")" & "K.XLSX"
                        End If
                    End If
                End If
                ' strFCheck keeps the single-book working name so the closing prompt can open it,
                ' not whichever book was built last. With several books it stays empty.
                strFCheck = gstrBookName
            End If

            If mintExcelVer < 12 Then
                strMstFile = "KankiMituE.xls"
            Else
                strMstFile = "KankiMituE.xlsx"
            End If

            ' A missing template ends the whole export at once, including any passes not yet run.
            If My.Computer.FileSystem.FileExists(strMSTA & "\" & strMstFile) = False Then
                strMsg = "ファイルが見つかりません。" & vbCrLf & _
                      "  フォルダ：" & strMSTA & vbCrLf & _
                      "  ファイル：" & strMstFile
                Call MsgBox(strMsg, MsgBoxStyle.OkOnly, "Excel変換")
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If

            'Book（一般）ファイルのコピー
            If My.Computer.FileSystem.FileExists(gstrBookName) = True Then
                strMsg = "前回作成したファイルが残っています。" & vbCrLf & _
                             "  ファイルを上書きします。" & vbCrLf & _
                             "よろしいですか？"
                intChoice = MsgBox(strMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excel変換")
                If intChoice = MsgBoxResult.No Then
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                Else
                    On Error Resume Next
                    Call My.Computer.FileSystem.DeleteFile(gstrBookName)
                    On Error GoTo 0
                End If
            End If

            'Book(改訂版）ファイルのコピー
            If Trim(strFileTo) <> "" Then
                If My.Computer.FileSystem.FileExists(gstrBookNameSave) = True Then
                    strMsg = "前回作成したファイルが残っています。" & vbCrLf & _
                                "  ファイルを上書きします。" & vbCrLf & _
                                "よろしいですか？"
                    intChoice = MsgBox(strMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Excel変換")
                    If intChoice = MsgBoxResult.No Then
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    Else
                        On Error Resume Next
                        Call My.Computer.FileSystem.DeleteFile(gstrBookNameSave)
                        On Error GoTo 0
                    End If
                End If
            End If

            ' The template is copied over the working name with overwrite on. A copy error shows
            ' the target path and ends the export.
            On Error Resume Next
            Call My.Computer.FileSystem.CopyFile(strMSTA & "\" & strMstFile, gstrBookName, True)

            If Err.Number <> 0 Then
                strMsg = "ファイルが作成できません。" & vbCrLf & _
                         "  ファイル：" & gstrBookName
                Call MsgBox(strMsg, MsgBoxStyle.Critical, "一括Excel変換")
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
            On Error GoTo 0

            ' A False result from Excel_App_Open ends the export without a further message here.
            If Excel_App_Open(Me, "Excel変換") = False Then
                Exit Sub
            End If

' If the first open fails, the code copies the template into tmp_up2 under strTmpFolderV3 and
' retries once from there. This fallback name drops the pass number. int54Mode blocks a second
' retry, and after saving, the fallback book is copied back to gstrBookNameSave.
EXCEL_OPEN_AGAIN01:
            On Error Resume Next
            xlsBook = xlsApp.Workbooks.Open(FileName:=gstrBookName)
            If Err.Number <> 0 Then
                If int54Mode = 0 Then
                    int54Mode = 1
                    strFolderTmp = gIni.strTmpFolderV3 & "\tmp_up2"
                    On Error Resume Next
                    If My.Computer.FileSystem.DirectoryExists(gIni.strTmpFolderV3) = False Then
                        Call My.Computer.FileSystem.CreateDirectory(gIni.strTmpFolderV3)
                    End If
                    If My.Computer.FileSystem.DirectoryExists(strFolderTmp) = False Then
                        Call My.Computer.FileSystem.CreateDirectory(strFolderTmp)
                    End If
                    On Error GoTo 0
                    If mintExcelVer < 12 Then
                        gstrBookName = strFolderTmp & "\" & Trim(L_W.KanriNo) & "(" & strFileF & ").XLS"
                    Else
                        gstrBookName = strFolderTmp & "\" & Trim(L_W.KanriNo) & "(" & strFileF & ").XLSX"
                    End If
                    Call My.Computer.FileSystem.CopyFile(strMSTA & "\" & strMstFile, gstrBookName, True)
                    Err.Number = 0
                    GoTo EXCEL_OPEN_AGAIN01
                Else
                    'エラー発生時の処理 ADD 2012/03/02
                    strMsg = "ExcelﾌｧｲﾙがOpenできません。" & vbCrLf & _
                             "  （" & gstrBookName & "）" & vbCrLf & _
                             "  処理を終了します。"
                    Call MsgBox(strMsg, MsgBoxStyle.Critical, "Excel変換")
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    On Error GoTo 0
                    Call Excel_App_Close()
                End If
            End If
            On Error GoTo 0

            ' The open above only proves that Excel can read the copy. The book is closed unsaved
            ' and Excel is released before the writer routines run against L_W.BookName.
            On Error Resume Next
            xlsBook.Close(False)
            xlsBook = Nothing
            Call Excel_App_Close()
            On Error GoTo 0

            ' The writers receive the book name, AllPrintSw 2 and the pass index through L_W, and
            ' WriteSettings stores these before any writer is called.
            L_W.BookName = gstrBookName
            fraMess.Visible = True
            fraMess.BringToFront()
            lblMess.Text = "準備中！！"
            lblProcess.Text = ""
            Me.Enabled = False
            L_W.AllPrintSw = 2
            L_W.AllPrint_BuCntNow = cntd
            L_W.WriteSettings()

            ' These two calls never both run, because VA_OutSW is 1 only when box 0 is unticked.
            ' ExcelMitu runs once per pass for box 0, or once on the first pass for the VA-only
            ' case.
            If chkSyu(0).CheckState = System.Windows.Forms.CheckState.Checked Then
                Call ExcelMitu()
            End If
            If L_W.VA_OutSW = 1 And i2 = 0 Then
                Call ExcelMitu()
            End If
            ' After PrintKankiSub01, SUB01.DAT in the user folder is read if present. Only its
            ' first line is used, and it is converted through CIntSafty.
            If chkSyu(1).CheckState = System.Windows.Forms.CheckState.Checked Then
                Call PrintKankiSub01(0)

                Dim intSubRet As Short
                Dim iFileNo As Short
                Dim iLine As Short
                Dim strSubFile As String

                intSubRet = 0
                Dim strSubData(5) As Object
                iFileNo = 0
                iLine = 0
                strSubFile = gIni.strUserFolder & "\SUB01.DAT"
                If My.Computer.FileSystem.FileExists(strSubFile) = False Then
                Else
                    iFileNo = FreeFile()
                    FileOpen(iFileNo, strSubFile, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
                    For iLine = 0 To 0
                        If EOF(iFileNo) = False Then
                            strSubData(iLine) = LineInput(iFileNo)
                            Select Case iLine
                                Case 0
                                    intSubRet = CIntSafty(strSubData(iLine))
                            End Select
                        Else
                            Exit For
                        End If
                    Next
                    FileClose(iFileNo)
                    ' A first-line value of -999 deletes the working book, closes the form and
                    ' ends the application with End. Nothing after this runs, including the L_W
                    ' resets.
                    If intSubRet = -999 Then
                        On Error Resume Next
                        Call My.Computer.FileSystem.DeleteFile(gstrBookName)
                        On Error GoTo 0
                        Me.Close()
                        End
                    End If
                End If
            End If

            ' The form is re-enabled before each optional step and disabled only around the call
            ' that does the work.
            Me.Enabled = True
            ' OutJPEG(1) for box 2 and OutJPEG(2) for box 3 run only with their preview button
            ' enabled and intZumen 1, the same conditions that set iMitu.
            If chkSyu(2).CheckState = System.Windows.Forms.CheckState.Checked Then
                If cmdPreview(2).Enabled <> True Then
                Else
                    If intZumen = 0 Then
                    Else
                        Me.Enabled = False
                        Call OutJPEG(1)
                    End If
                End If
            End If

            Me.Enabled = True
            If chkSyu(3).Enabled <> True Then
            Else
                If chkSyu(3).CheckState = System.Windows.Forms.CheckState.Checked Then
                    If cmdPreview(3).Enabled <> True Then
                    Else
                        If intZumen = 0 Then
                        Else
                            Me.Enabled = False
                            Call OutJPEG(2)
                        End If
                    End If
                End If
            End If

            Me.Enabled = True
            '部屋設定一覧表
            If chkSyu(4).Enabled <> True Then
            Else
                ' DoEvents lets the progress frame paint before PrintRoomList blocks the UI
                ' thread. The frame is hidden and the cursor restored once it returns.
                If chkSyu(4).CheckState = System.Windows.Forms.CheckState.Checked Then
                    Me.Enabled = False
                    lblMess.Text = "部屋設定一覧表出力中・・・" & vbCrLf & " - しばらくお待ち下さい - "
                    lblMess.Visible = True
                    lblProcess.Text = ""
                    lblProcess.Visible = True
                    fraMess.Visible = True
                    fraMess.BringToFront()
                    System.Windows.Forms.Application.DoEvents()
                    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                    Call PrintRoomList("Excel")
                    fraMess.Visible = False
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                End If
            End If

            Me.Enabled = False
            lblMess.Text = "後処理中！！"
            fraMess.Visible = True
            lblProcess.Text = ""
            lblProcess.Visible = True
            fraMess.BringToFront()
            Me.Enabled = True

            ' The book is reopened after the writers for clean-up. Resume Next is active, so an
            ' error inside Excel_App_Open is skipped; only its False result or a failed open stops
            ' the run.
            On Error Resume Next
            If Excel_App_Open(Me, "Excel変換") = False Then
                Exit Sub
            End If
            xlsBook = xlsApp.Workbooks.Open(FileName:=gstrBookName)
            If Err.Number <> 0 Then
                strMsg = "ExcelﾌｧｲﾙがOpenできません。" & vbCrLf & _
                         "  （" & gstrBookName & "）" & vbCrLf & _
                         "  処理を終了します。"
                Call MsgBox(strMsg, MsgBoxStyle.Critical, "Excel変換")
                Me.Cursor = System.Windows.Forms.Cursors.Default
                On Error GoTo 0
                Call Excel_App_Close()
                Exit Sub
            End If
            On Error GoTo 0

            'Sheet数の取り込み
            gintSheetCnt = xlsBook.WorkSheets.Count

            Me.Enabled = False

            'Sheetチェック＝全館チェックリスト 2013/04/18
            If isZENSheet_Out(L_W.PlanGroupNo, intZumen) = 1 Then   '全館１Ｐ見積書なし '2013/03/09

                Dim strSheetName As String
                Dim strOutSheet As String

                strSheetName = "B全館チェックリスト"
                strOutSheet = "全館チェックリスト"

                Call ExSheetOpen2(strSheetName, strOutSheet, strSheetName)

            End If

            ' Alerts are turned off so that Delete does not stop for Excel's confirmation prompt.
            xlsApp.DisplayAlerts = False

            ' Deletes every sheet whose name starts with B but not BV. iMax is fixed at the start,
            ' so the count is rechecked each time, and i steps back after a delete so the sheet
            ' that moved into slot i is examined. Example: A, B1, BV2, B3 deletes B1, keeps BV2,
            ' deletes B3, and ends with A and BV2.
            iMax = xlsBook.WorkSheets.Count
            For i = 1 To iMax
                If xlsBook.WorkSheets.Count < i Then
                    Exit For
                End If
                ' A failure to fetch sheet i ends the loop rather than the export, and the error
                ' handler is restored right after.
                On Error Resume Next
                xlsSheet = xlsBook.WorkSheets(i)
                If Err.Number <> 0 Then
                    On Error GoTo EXCEL_ERROR01
                    Exit For
                End If
                On Error GoTo EXCEL_ERROR01

                xlsSheet.Activate()

                If AnsiLeftB(xlsSheet.Name, 1) = "B" Then
                    If AnsiLeftB(xlsSheet.Name, 2) = "BV" Then
                        'OK
                    Else
                        'NG
                        On Error Resume Next
                        xlsSheet.Delete()
                        If Err.Number <> 0 Then
                            On Error GoTo EXCEL_ERROR01
                            Exit For
                        End If
                        i = i - 1
                        ' If the first sheet was just deleted and only one sheet remains, the loop
                        ' stops, since Excel cannot delete a book's last sheet.
                        If i = 0 Then
                            If xlsBook.WorkSheets.Count = 1 Then
                                On Error GoTo 0
                                Exit For
                            End If
                        End If
                    End If
                End If

            Next i

            ' When the VA-only first pass has iMitu 0, nothing from this book is kept. It is
            ' closed and deleted, strFCheck and BookName are cleared, and the pass jumps to the
            ' ancillary outputs.
            If L_W.VA_OutSW = 1 And i2 = 0 Then
                If iMitu = 0 Then
                    On Error Resume Next
                    xlsBook.Close()
                    xlsBook = Nothing
                    Call Excel_App_Close()
                    On Error GoTo 0
                    If My.Computer.FileSystem.FileExists(L_W.BookName) = True Then
                        Call My.Computer.FileSystem.DeleteFile(L_W.BookName)
                    End If
                    strFCheck = ""
                    L_W.BookName = ""
                    GoTo LOOP_END01
                End If

                ' When other outputs share the first pass with the VA book, the sheets named 表紙,
                ' 換気送風設備機器明細 or their _1 forms are deleted. The loop stops after the second
                ' deletion and uses the same step-back rule as the loop above.
                Dim iDel As Short

                'Bookの先頭のシートに合わせる機能
                iDel = 0
                xlsApp.DisplayAlerts = False
                '2012/10/29START
                iMax = xlsBook.WorkSheets.Count
                For i = 1 To iMax
                    If xlsBook.WorkSheets.Count < i Then
                        Exit For
                    End If
                    On Error Resume Next
                    xlsSheet = xlsBook.WorkSheets(i)
                    If Err.Number <> 0 Then
                        On Error GoTo EXCEL_ERROR01
                        Exit For
                    End If
                    On Error GoTo EXCEL_ERROR01
                    xlsSheet.Activate()

                    If xlsSheet.Name = "表紙" Or _
                        xlsSheet.Name = "換気送風設備機器明細" Or _
                        xlsSheet.Name = "表紙_1" Or _
                        xlsSheet.Name = "換気送風設備機器明細_1" Then

                        On Error Resume Next
                        xlsSheet.Delete()
                        If Err.Number <> 0 Then
                            On Error GoTo EXCEL_ERROR01
                            Exit For
                        End If
                        iDel = iDel + 1
                        '   2012/12/25
                        If iDel = 2 Then
                            On Error GoTo 0
                            Exit For
                        End If

                        i = i - 1
                        If i = 0 Then
                            If xlsBook.WorkSheets.Count = 1 Then
                                On Error GoTo 0
                                Exit For
                            End If
                        End If
                    End If

                Next i
            End If

            ' With ExcelSheetProtects 1, the first SheetProtectPASS in tblProtectPASS is used, and
            ' a blank value skips protection. Each sheet then has all cells and every shape locked
            ' and is protected with that password; errors in these steps are skipped.
            If gIni.ExcelSheetProtects = 1 Then
                Dim strPASS As String
                strPASS = ""
                gcmdMst.CommandText = "select * from tblProtectPASS"
                gdbRDMst = gcmdMst.ExecuteReader

                If gdbRDMst.HasRows = False Then
                Else
                    Do While gdbRDMst.Read
                        strPASS = Trim(gdbRDMst.Item("SheetProtectPASS").ToString())
                        Exit Do
                    Loop
                End If
                gdbRDMst.Close()

                If strPASS <> "" Then

                    iMax = xlsBook.WorkSheets.Count
                    For i = 1 To iMax

                        xlsSheet = xlsBook.WorkSheets(i)

                        On Error Resume Next

                        'Excel には Sheet の全てのセルに対するプロパティがありません
                        '全てのセルを解除する場合は、Cells.Locked = False とします
                        xlsSheet.Cells.Locked = True

                        'シェイプ単位で編集を抑止する ADD 2013/01/11
                        Dim Objs As Object

                        For Each Objs In xlsSheet.Shapes
                            Objs.Locked = True
                        Next

                        xlsSheet.Protect(Password:=strPASS)
                        On Error GoTo 0

                    Next
                End If
            End If

            ' Activating sheet 1 before saving makes the saved book open on its first sheet.
            On Error Resume Next
            iMax = xlsBook.WorkSheets.Count
            If iMax > 0 Then
                xlsSheet = xlsBook.WorkSheets(1)
                xlsSheet.Activate()
                xlsSheet = Nothing
            End If
            On Error GoTo 0

            xlsBook.Save()
            On Error Resume Next
            xlsBook.Close()
            xlsBook = Nothing
            Call Excel_App_Close()
            On Error GoTo 0

            ' After a temp-folder fallback, the saved book is copied back to gstrBookNameSave,
            ' which still points into the Doc folder.
            If int54Mode = 1 Then
                'Bookファイルの退避
                On Error Resume Next
                Call My.Computer.FileSystem.CopyFile(gstrBookName, gstrBookNameSave, True)
                On Error GoTo 0
            End If

            ' When getNots08 returned text, the saved name becomes the final file and the working
            ' book is deleted. Otherwise the working book itself is the result.
            If Trim(strFileTo) <> "" Then
                'Bookファイルの退避
                Call My.Computer.FileSystem.CopyFile(gstrBookName, gstrBookNameSave, True)
                If My.Computer.FileSystem.FileExists(gstrBookName) = True Then
                    On Error Resume Next
                    Call My.Computer.FileSystem.DeleteFile(gstrBookName)
                    On Error GoTo 0
                End If
            End If

            'Book名の消去
            L_W.BookName = ""
' The ancillary outputs below run on every pass, including passes that jumped past the main book.
LOOP_END01:

            '付属資料（ダクト組合せ・1次エネルギー）
            intDuctFlg = 0
            intENE_Flg = 0
            Me.Enabled = True
            ' Box 5 sets the duct flag and box 6 the energy flag. Both outputs go into one book
            ' whose name depends on which of the two are set.
            If chkSyu(5).CheckState = System.Windows.Forms.CheckState.Checked Then
                If chkSyu(5).Enabled <> True Then
                Else
                    intDuctFlg = 1
                End If
            End If
            If chkSyu(6).CheckState = System.Windows.Forms.CheckState.Checked Then
                If chkSyu(6).Enabled <> True Then
                Else
                    intENE_Flg = 1
                End If
            End If

            If intDuctFlg = 0 And intENE_Flg = 0 Then
            Else
                strMSTA = gIni.strMstaFolder
                strFolderData = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)
                If My.Computer.FileSystem.DirectoryExists(strFolderData & "\" & "Doc") = False Then
                    Call My.Computer.FileSystem.CreateDirectory(strFolderData & "\" & "Doc")
                End If

                If intDuctFlg = 1 And intENE_Flg = 1 Then
                    If mintExcelVer < 12 Then
                        gstrBookName = strFolderData & "\Doc\" & Trim(L_W.KanriNo) & "_付属資料(1次ｴﾈﾙｷﾞｰ・ﾀﾞｸﾄ組合せ).XLS"
                    Else
                        gstrBookName = strFolderData & "\Doc\" & Trim(L_W.KanriNo) & "_付属資料(1次ｴﾈﾙｷﾞｰ・ﾀﾞｸﾄ組合せ).XLSX"
                    End If
                Else
                    If intDuctFlg = 1 Then
                        If mintExcelVer < 12 Then
                            gstrBookName = strFolderData & "\Doc\" & Trim(L_W.KanriNo) & "_付属資料(ﾀﾞｸﾄ組合せ).XLS"
                        Else
                            gstrBookName = strFolderData & "\Doc\" & Trim(L_W.KanriNo) & "_付属資料(ﾀﾞｸﾄ組合せ).XLSX"
                        End If
                    Else
                        If intENE_Flg = 1 Then
                            If mintExcelVer < 12 Then
                                gstrBookName = strFolderData & "\Doc\" & Trim(L_W.KanriNo) & "_付属資料(1次ｴﾈﾙｷﾞｰ).XLS"
                            Else
                                gstrBookName = strFolderData & "\Doc\" & Trim(L_W.KanriNo) & "_付属資料(1次ｴﾈﾙｷﾞｰ).XLSX"
                            End If
                        End If
                    End If
                End If
                ' The saved name equals the working name here, so the copy-back after a fallback
                ' puts the tmp_up2 book in Doc under the ancillary name.
                gstrBookNameSave = gstrBookName

                If mintExcelVer < 12 Then
                    strMstFile = "KankiMituE.xls"
                Else
                    strMstFile = "KankiMituE.xlsx"
                End If

                Me.Enabled = True
                If My.Computer.FileSystem.FileExists(strMSTA & "\" & strMstFile) = False Then
                    strMsg = "ファイルが見つかりません。" & vbCrLf & _
                          "  フォルダ：" & strMSTA & vbCrLf & _
                          "  ファイル：" & strMstFile
                    Call MsgBox(strMsg, MsgBoxStyle.OkOnly, "Excel変換")
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If

                ' An old ancillary book is deleted without asking, unlike the main book.
                If My.Computer.FileSystem.FileExists(gstrBookName) = True Then
                    On Error Resume Next
                    Call My.Computer.FileSystem.DeleteFile(gstrBookName)
                    On Error GoTo 0
                End If

                On Error Resume Next
                Call My.Computer.FileSystem.CopyFile(strMSTA & "\" & strMstFile, gstrBookName, True)
                If Err.Number <> 0 Then
                    strMsg = "ファイルが作成できません。" & vbCrLf & _
                             "  ファイル：" & gstrBookName
                    Call MsgBox(strMsg, MsgBoxStyle.Critical, "一括Excel変換")
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
                On Error GoTo 0

                If Excel_App_Open(Me, "Excel変換") = False Then
                    Exit Sub
                End If

' Same one-time fallback as for the main book, gated by the shared int54Mode, with its own temp
' file name.
EXCEL_OPEN_AGAIN02:
                On Error Resume Next
                xlsBook = xlsApp.Workbooks.Open(FileName:=gstrBookName)
                If Err.Number <> 0 Then
                    If int54Mode = 0 Then
                        int54Mode = 1
                        strFolderTmp = gIni.strTmpFolderV3 & "\tmp_up2"
                        On Error Resume Next
                        If My.Computer.FileSystem.DirectoryExists(gIni.strTmpFolderV3) = False Then
                            Call My.Computer.FileSystem.CreateDirectory(gIni.strTmpFolderV3)
                        End If
                        If My.Computer.FileSystem.DirectoryExists(strFolderTmp) = False Then
                            Call My.Computer.FileSystem.CreateDirectory(strFolderTmp)
                        End If
                        On Error GoTo 0
                        If mintExcelVer < 12 Then
                            gstrBookName = strFolderTmp & "\" & Trim(L_W.KanriNo) & "_経路別ﾀﾞｸﾄ組合せ表.XLS"
                        Else
                            gstrBookName = strFolderTmp & "\" & Trim(L_W.KanriNo) & "_経路別ﾀﾞｸﾄ組合せ表.XLSX"
                        End If
                        Call My.Computer.FileSystem.CopyFile(strMSTA & "\" & strMstFile, gstrBookName, True)
                        Err.Number = 0
                        GoTo EXCEL_OPEN_AGAIN02
                    Else
                        strMsg = "ExcelﾌｧｲﾙがOpenできません。" & vbCrLf & _
                                 "  （" & gstrBookName & "）" & vbCrLf & _
                                 "  処理を終了します。"
                        Call MsgBox(strMsg, MsgBoxStyle.Critical, "Excel変換")
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        On Error GoTo 0
                        Call Excel_App_Close()
                    End If
                End If
                On Error GoTo 0

                On Error Resume Next
                xlsBook.Close(False)
                xlsBook = Nothing
                Call Excel_App_Close()
                On Error GoTo 0

                L_W.BookName = gstrBookName
                fraMess.Visible = True
                fraMess.BringToFront()
                lblMess.Text = "準備中！！"
                lblProcess.Text = ""
                Me.Enabled = False
                L_W.AllPrintSw = 2
                ' AllPrint_BuCntNow is 0 for ancillary books, whatever the pass.
                L_W.AllPrint_BuCntNow = 0
                L_W.WriteSettings()

                ' Box 5 runs PrintDuctSub09(0) and box 6 runs PrintDuctSub08(0), both against the
                ' same L_W.BookName.
                If intDuctFlg = 1 Then
                    Call PrintDuctSub09(0)
                End If
                If intENE_Flg = 1 Then
                    Call PrintDuctSub08(0)
                End If

                Me.Enabled = False
                lblMess.Text = "後処理中！！"
                fraMess.Visible = True
                lblProcess.Text = ""
                lblProcess.Visible = True
                fraMess.BringToFront()
                Me.Enabled = True

                On Error Resume Next
                If Excel_App_Open(Me, "Excel変換") = False Then
                    Exit Sub
                End If
                xlsBook = xlsApp.Workbooks.Open(FileName:=gstrBookName)
                If Err.Number <> 0 Then
                    strMsg = "ExcelﾌｧｲﾙがOpenできません。" & vbCrLf & _
                             "  （" & gstrBookName & "）" & vbCrLf & _
                             "  処理を終了します。"
                    Call MsgBox(strMsg, MsgBoxStyle.Critical, "Excel変換")
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    On Error GoTo 0
                    Call Excel_App_Close()
                    Exit Sub
                End If
                On Error GoTo 0

                'Sheet数の取り込み
                gintSheetCnt = xlsBook.WorkSheets.Count

                ' With both outputs in one book, mOutENEONE_Tbl(0) of 1 selects the cover and
                ' breakdown sheets, and mOutENEONE_Tbl(1) of 1 selects the specification sheet.
                ' ExSheetOpen2 is called for each selected sheet with an output name ending in 2.
                If intDuctFlg = 1 And intENE_Flg = 1 Then
                    Dim intEneHyousi As Short
                    Dim intEneUtiwake As Short
                    Dim intEneSiyou As Short
                    Dim strOldName As String
                    Dim strNewName As String
                    Dim iSheet As Short

                    intEneHyousi = 0
                    intEneUtiwake = 0
                    intEneSiyou = 0
                    If mOutENEONE_Tbl(0) = 1 Then
                        intEneHyousi = 1
                        intEneUtiwake = 1
                        If mOutENEONE_Tbl(1) = 1 Then
                            intEneSiyou = 1
                        End If
                    Else
                        intEneHyousi = 0
                        intEneUtiwake = 0
                        If mOutENEONE_Tbl(1) = 1 Then
                            intEneSiyou = 1
                        End If
                    End If

                    If intEneHyousi = 1 Then
                        Call ExSheetOpen2("省エネ表紙", "省エネ表紙2", "経路別ダクト組合せ表")
                    End If
                    If intEneUtiwake = 1 Then
                        Call ExSheetOpen2("省エネ内訳", "省エネ内訳2", "経路別ダクト組合せ表")
                    End If
                    If intEneSiyou = 1 Then
                        Call ExSheetOpen2("省エネ（仕様基準）", "省エネ（仕様基準）2", "経路別ダクト組合せ表")
                    End If

                    ' Each selected original is renamed to a BB prefix, then each 2-suffixed sheet
                    ' takes the original name. The BB sheets start with B but not BV, so the
                    ' clean-up loop below deletes them. These scans stop at gintSheetCnt, the
                    ' count read right after opening.
                    strOldName = ""
                    strNewName = ""
                    If intEneHyousi = 1 Then
                        strOldName = "省エネ表紙"
                        strNewName = "BB省エネ表紙"
                        For iSheet = 1 To gintSheetCnt
                            xlsSheet = xlsBook.WorkSheets(iSheet)
                            If xlsSheet.Name = strOldName Then
                                xlsSheet.Name = strNewName
                                Exit For
                            End If
                        Next
                    Else
                    End If
                    If intEneUtiwake = 1 Then
                        strOldName = "省エネ内訳"
                        strNewName = "BB省エネ内訳"
                        For iSheet = 1 To gintSheetCnt
                            xlsSheet = xlsBook.WorkSheets(iSheet)
                            If xlsSheet.Name = strOldName Then
                                xlsSheet.Name = strNewName
                                Exit For
                            End If
                        Next
                    Else
                    End If
                    If intEneSiyou = 1 Then
                        strOldName = "省エネ（仕様基準）"
                        strNewName = "BB省エネ（仕様基準）"
                        For iSheet = 1 To gintSheetCnt
                            xlsSheet = xlsBook.WorkSheets(iSheet)
                            If xlsSheet.Name = strOldName Then
                                xlsSheet.Name = strNewName
                                Exit For
                            End If
                        Next
                    End If

                    If intEneHyousi = 1 Then
                        strOldName = "省エネ表紙2"
                        strNewName = "省エネ表紙"
                        For iSheet = 1 To gintSheetCnt
                            xlsSheet = xlsBook.WorkSheets(iSheet)
                            If xlsSheet.Name = strOldName Then
                                xlsSheet.Name = strNewName
                                Exit For
                            End If
                        Next
                    End If
                    If intEneUtiwake = 1 Then
                        strOldName = "省エネ内訳2"
                        strNewName = "省エネ内訳"
                        For iSheet = 1 To gintSheetCnt
                            xlsSheet = xlsBook.WorkSheets(iSheet)
                            If xlsSheet.Name = strOldName Then
                                xlsSheet.Name = strNewName
                                Exit For
                            End If
                        Next
                    End If
                    If intEneSiyou = 1 Then
                        strOldName = "省エネ（仕様基準）2"
                        strNewName = "省エネ（仕様基準）"
                        For iSheet = 1 To gintSheetCnt
                            xlsSheet = xlsBook.WorkSheets(iSheet)
                            If xlsSheet.Name = strOldName Then
                                xlsSheet.Name = strNewName
                                Exit For
                            End If
                        Next
                    End If
                End If

                xlsApp.DisplayAlerts = False

                ' Same B-but-not-BV clean-up as for the main book. After a delete, i steps back so
                ' the shifted sheet is checked, and the count recheck at the top ends the loop.
                iMax = xlsBook.WorkSheets.Count
                For i = 1 To iMax
                    If xlsBook.WorkSheets.Count < i Then
                        Exit For
                    End If
                    On Error Resume Next
                    xlsSheet = xlsBook.WorkSheets(i)
                    If Err.Number <> 0 Then
                        On Error GoTo EXCEL_ERROR01
                        Exit For
                    End If
                    On Error GoTo EXCEL_ERROR01

                    xlsSheet.Activate()

                    If AnsiLeftB(xlsSheet.Name, 1) = "B" Then
                        If AnsiLeftB(xlsSheet.Name, 2) = "BV" Then
                            'OK
                        Else
                            'NG
                            On Error Resume Next
                            xlsSheet.Delete()
                            If Err.Number <> 0 Then
                                On Error GoTo EXCEL_ERROR01
                                Exit For
                            End If
                            i = i - 1
                        End If
                    End If
                Next i

                On Error Resume Next
                iMax = xlsBook.WorkSheets.Count
                If iMax > 0 Then
                    xlsSheet = xlsBook.WorkSheets(1)
                    xlsSheet.Activate()
                    xlsSheet = Nothing
                End If
                On Error GoTo 0

                xlsBook.Save()
                On Error Resume Next
                xlsBook.Close()
                xlsBook = Nothing
                Call Excel_App_Close()
                On Error GoTo 0

                ' After a fallback, the tmp_up2 book is copied to gstrBookNameSave in Doc.
                If int54Mode = 1 Then
                    'Bookファイルの退避
                    On Error Resume Next
                    Call My.Computer.FileSystem.CopyFile(gstrBookName, gstrBookNameSave, True)
                    On Error GoTo 0
                End If

                L_W.BookName = ""
            End If

            'ＶＡ
            Me.Enabled = True
            ' VA output runs only when box 7 is ticked and enabled, and only on the first pass.
            ' intVA_Flag stays 0 on later passes, so the VA database is opened and Excel_VA called
            ' at most once per click.
            If chkSyu(7).CheckState = System.Windows.Forms.CheckState.Unchecked Then
            ElseIf chkSyu(7).Enabled <> True Then
            Else
                Dim intVA_Flag As Short
                Dim intVA_Data As Short

                intVA_Flag = 0
                If i2 = 0 Then
                    intVA_Flag = 1
                    ' The VA data comes from VAData_E.mdb in the work folder, opened through OLE
                    ' DB on gcnVADatabase, which gcmdVA then uses.
                    gcnVACnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strWorkFolder & "\VAData_E.mdb"
                    With gcnVADatabase
                        .ConnectionString = gcnVACnStr
                        .Open()
                    End With
                    gcmdVA.Connection = gcnVADatabase
                    If gcnVADatabase.State = ConnectionState.Open Then
                        intVA_Flag = 1
                    Else
                        intVA_Flag = 0
                    End If
                End If
                If intVA_Flag = 1 Then
                    intVA_Data = 0
                    ' Excel_VA runs only if at least one tblVAData row has a Kbn other than 9. The
                    ' connection is closed either way.
                    gcmdVA.CommandText = "select * from tblVAData WHERE Kbn<>9 ORDER BY Kbn"
                    gdbRD = gcmdVA.ExecuteReader
                    If gdbRD.HasRows = False Then
                    Else
                        Do While gdbRD.Read
                            intVA_Data = 1
                        Loop
                    End If
                    gdbRD.Close()
                    If intVA_Data = 1 Then
                        Me.Enabled = False
                        Call Excel_VA()
                        Me.Enabled = True
                    End If
                    gcnVADatabase.Close()
                End If
            End If

            '付属資料（空調機ダクト一覧表）
            Me.Enabled = True
            ' Box 8 enables the air-conditioner duct list, built the same way in its own book.
            intAcDuctFlg = 0
            If chkSyu(8).CheckState = System.Windows.Forms.CheckState.Checked Then
                If chkSyu(8).Enabled <> True Then
                Else
                    intAcDuctFlg = 1
                End If
            End If

            If intAcDuctFlg = 0 Then
            Else
                strMSTA = gIni.strMstaFolder
                strFolderData = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)
                If My.Computer.FileSystem.DirectoryExists(strFolderData & "\" & "Doc") = False Then
                    Call My.Computer.FileSystem.CreateDirectory(strFolderData & "\" & "Doc")
                End If

                If mintExcelVer < 12 Then
                    gstrBookName = strFolderData & "\Doc\" & Trim(L_W.KanriNo) & "_付属資料(空調機ﾀﾞｸﾄ一覧表).XLS"
                Else
                    gstrBookName = strFolderData & "\Doc\" & Trim(L_W.KanriNo) & "_付属資料(空調機ﾀﾞｸﾄ一覧表).XLSX"
                End If
                ' The saved name equals the working name, so only a fallback makes the copy-back
                ' below move a file.
                gstrBookNameSave = gstrBookName

                If mintExcelVer < 12 Then
                    strMstFile = "KankiMituE.xls"
                Else
                    strMstFile = "KankiMituE.xlsx"
                End If

                If My.Computer.FileSystem.FileExists(strMSTA & "\" & strMstFile) = False Then
                    strMsg = "ファイルが見つかりません。" & vbCrLf & _
                          "  フォルダ：" & strMSTA & vbCrLf & _
                          "  ファイル：" & strMstFile
                    Call MsgBox(strMsg, MsgBoxStyle.OkOnly, "Excel変換")
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If

                If My.Computer.FileSystem.FileExists(gstrBookName) = True Then
                    On Error Resume Next
                    Call My.Computer.FileSystem.DeleteFile(gstrBookName)
                    On Error GoTo 0
                End If

                On Error Resume Next
                Call My.Computer.FileSystem.CopyFile(strMSTA & "\" & strMstFile, gstrBookName, True)
                If Err.Number <> 0 Then
                    strMsg = "ファイルが作成できません。" & vbCrLf & _
                             "  ファイル：" & gstrBookName
                    Call MsgBox(strMsg, MsgBoxStyle.Critical, "一括Excel変換")
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
                On Error GoTo 0

                If Excel_App_Open(Me, "Excel変換") = False Then
                    Exit Sub
                End If

' One-time fallback to tmp_up2, available only if no earlier block in this click has used it.
EXCEL_OPEN_AGAIN03:
                On Error Resume Next
                xlsBook = xlsApp.Workbooks.Open(FileName:=gstrBookName)
                If Err.Number <> 0 Then
                    If int54Mode = 0 Then
                        int54Mode = 1
                        strFolderTmp = gIni.strTmpFolderV3 & "\tmp_up2"
                        On Error Resume Next
                        If My.Computer.FileSystem.DirectoryExists(gIni.strTmpFolderV3) = False Then
                            Call My.Computer.FileSystem.CreateDirectory(gIni.strTmpFolderV3)
                        End If
                        If My.Computer.FileSystem.DirectoryExists(strFolderTmp) = False Then
                            Call My.Computer.FileSystem.CreateDirectory(strFolderTmp)
                        End If
                        On Error GoTo 0
                        If mintExcelVer < 12 Then
                            gstrBookName = strFolderTmp & "\" & Trim(L_W.KanriNo) & "_空調機ﾀﾞｸﾄ一覧表.XLS"
                        Else
                            gstrBookName = strFolderTmp & "\" & Trim(L_W.KanriNo) & "_空調機ﾀﾞｸﾄ一覧表.XLSX"
                        End If
                        Call My.Computer.FileSystem.CopyFile(strMSTA & "\" & strMstFile, gstrBookName, True)
                        Err.Number = 0
                        GoTo EXCEL_OPEN_AGAIN03
                    Else
                        strMsg = "ExcelﾌｧｲﾙがOpenできません。" & vbCrLf & _
                                 "  （" & gstrBookName & "）" & vbCrLf & _
                                 "  処理を終了します。"
                        Call MsgBox(strMsg, MsgBoxStyle.Critical, "Excel変換")
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        On Error GoTo 0
                        Call Excel_App_Close()
                    End If
                End If
                On Error GoTo 0

                On Error Resume Next
                xlsBook.Close(False)
                xlsBook = Nothing
                Call Excel_App_Close()
                On Error GoTo 0

                L_W.BookName = gstrBookName
                fraMess.Visible = True
                fraMess.BringToFront()
                lblMess.Text = "準備中！！"
                lblMess.Visible = True
                lblProcess.Text = ""
                lblProcess.Visible = True
                Me.Enabled = False
                L_W.AllPrintSw = 2
                L_W.AllPrint_BuCntNow = 0
                L_W.WriteSettings()

                If intAcDuctFlg = 1 Then
                    ' PrintDuctSub11(0) fills the book named in L_W.BookName.
                    Call PrintDuctSub11(0)
                End If

                Me.Enabled = False
                lblMess.Text = "後処理中！！"
                fraMess.Visible = True
                lblProcess.Text = ""
                lblProcess.Visible = True
                fraMess.BringToFront()
                Me.Enabled = True

                On Error Resume Next
                If Excel_App_Open(Me, "Excel変換") = False Then
                    Exit Sub
                End If
                xlsBook = xlsApp.Workbooks.Open(FileName:=gstrBookName)
                If Err.Number <> 0 Then
                    strMsg = "ExcelﾌｧｲﾙがOpenできません。" & vbCrLf & _
                             "  （" & gstrBookName & "）" & vbCrLf & _
                             "  処理を終了します。"
                    Call MsgBox(strMsg, MsgBoxStyle.Critical, "Excel変換")
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    On Error GoTo 0
                    Call Excel_App_Close()
                    Exit Sub
                End If
                On Error GoTo 0

                'Sheet数の取り込み
                gintSheetCnt = xlsBook.WorkSheets.Count

                xlsApp.DisplayAlerts = False

                iMax = xlsBook.WorkSheets.Count
                ' Same clean-up rule: sheets starting with B but not BV are deleted, and i steps
                ' back after each delete.
                For i = 1 To iMax
                    If xlsBook.WorkSheets.Count < i Then
                        Exit For
                    End If
                    On Error Resume Next
                    xlsSheet = xlsBook.WorkSheets(i)
                    If Err.Number <> 0 Then
                        On Error GoTo EXCEL_ERROR01
                        Exit For
                    End If
                    On Error GoTo EXCEL_ERROR01

                    xlsSheet.Activate()

                    If AnsiLeftB(xlsSheet.Name, 1) = "B" Then
                        If AnsiLeftB(xlsSheet.Name, 2) = "BV" Then
                            'OK
                        Else
                            'NG
                            On Error Resume Next
                            xlsSheet.Delete()
                            If Err.Number <> 0 Then
                                On Error GoTo EXCEL_ERROR01
                                Exit For
                            End If
                            i = i - 1
                        End If
                    End If
                Next i

                On Error Resume Next
                iMax = xlsBook.WorkSheets.Count
                If iMax > 0 Then
                    xlsSheet = xlsBook.WorkSheets(1)
                    xlsSheet.Activate()
                    xlsSheet = Nothing
                End If
                On Error GoTo 0

                xlsBook.Save()
                On Error Resume Next
                xlsBook.Close()
                xlsBook = Nothing
                Call Excel_App_Close()
                On Error GoTo 0

                If int54Mode = 1 Then
                    'Bookファイルの退避
                    On Error Resume Next
                    Call My.Computer.FileSystem.CopyFile(gstrBookName, gstrBookNameSave, True)
                    On Error GoTo 0
                End If

                L_W.BookName = ""
            End If

            '種類別ダクト総長一覧表
            Me.Enabled = True
            ' Box 9 enables the duct-length list, built in its own book on every pass.
            intDuctSyuFlg = 0
            If chkSyu(9).CheckState = System.Windows.Forms.CheckState.Checked Then
                If chkSyu(9).Enabled <> True Then
                Else
                    intDuctSyuFlg = 1
                End If
            End If

            If intDuctSyuFlg = 0 Then
            Else
                strMSTA = gIni.strMstaFolder
                strFolderData = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)
                If My.Computer.FileSystem.DirectoryExists(strFolderData & "\" & "Doc") = False Then
                    Call My.Computer.FileSystem.CreateDirectory(strFolderData & "\" & "Doc")
                End If

                If mintExcelVer < 12 Then
                    gstrBookName = strFolderData & "\Doc\" & Trim(L_W.KanriNo) & "_種類別ダクト総長一覧表.XLS"
                Else
                    gstrBookName = strFolderData & "\Doc\" & Trim(L_W.KanriNo) & "_種類別ダクト総長一覧表.XLSX"
                End If
                gstrBookNameSave = gstrBookName

                If mintExcelVer < 12 Then
                    strMstFile = "KankiMituE.xls"
                Else
                    strMstFile = "KankiMituE.xlsx"
                End If

                If My.Computer.FileSystem.FileExists(strMSTA & "\" & strMstFile) = False Then
                    strMsg = "ファイルが見つかりません。" & vbCrLf & _
                          "  フォルダ：" & strMSTA & vbCrLf & _
                          "  ファイル：" & strMstFile
                    Call MsgBox(strMsg, MsgBoxStyle.OkOnly, "Excel変換")
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If

                If My.Computer.FileSystem.FileExists(gstrBookName) = True Then
                    On Error Resume Next
                    Call My.Computer.FileSystem.DeleteFile(gstrBookName)
                    On Error GoTo 0
                End If

                On Error Resume Next
                Call My.Computer.FileSystem.CopyFile(strMSTA & "\" & strMstFile, gstrBookName, True)
                If Err.Number <> 0 Then
                    strMsg = "ファイルが作成できません。" & vbCrLf & _
                             "  ファイル：" & gstrBookName
                    Call MsgBox(strMsg, MsgBoxStyle.Critical, "一括Excel変換")
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
                On Error GoTo 0

                If Excel_App_Open(Me, "Excel変換") = False Then
                    Exit Sub
                End If

EXCEL_OPEN_AGAIN04:
                On Error Resume Next
                xlsBook = xlsApp.Workbooks.Open(FileName:=gstrBookName)
                If Err.Number <> 0 Then
                    If int54Mode = 0 Then
                        int54Mode = 1
                        strFolderTmp = gIni.strTmpFolderV3 & "\tmp_up2"
                        On Error Resume Next
                        If My.Computer.FileSystem.DirectoryExists(gIni.strTmpFolderV3) = False Then
                            Call My.Computer.FileSystem.CreateDirectory(gIni.strTmpFolderV3)
                        End If
                        If My.Computer.FileSystem.DirectoryExists(strFolderTmp) = False Then
                            Call My.Computer.FileSystem.CreateDirectory(strFolderTmp)
                        End If
                        On Error GoTo 0
                        If mintExcelVer < 12 Then
                            ' This fallback name is the same one the air-conditioner duct block
                            ' uses. Because int54Mode is shared, the retry here happens only if no
                            ' earlier block in this click took it.
                            gstrBookName = strFolderTmp & "\" & Trim(L_W.KanriNo) & "_空調機ﾀﾞｸﾄ一覧表.XLS"
                        Else
                            gstrBookName = strFolderTmp & "\" & Trim(L_W.KanriNo) & "_空調機ﾀﾞｸﾄ一覧表.XLSX"
                        End If
                        Call My.Computer.FileSystem.CopyFile(strMSTA & "\" & strMstFile, gstrBookName, True)
                        Err.Number = 0
                        GoTo EXCEL_OPEN_AGAIN04
                    Else
                        strMsg = "ExcelﾌｧｲﾙがOpenできません。" & vbCrLf & _
                                 "  （" & gstrBookName & "）" & vbCrLf & _
                                 "  処理を終了します。"
                        Call MsgBox(strMsg, MsgBoxStyle.Critical, "Excel変換")
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        On Error GoTo 0
                        Call Excel_App_Close()
                    End If
                End If
                On Error GoTo 0

                On Error Resume Next
                xlsBook.Close(False)
                xlsBook = Nothing
                Call Excel_App_Close()
                On Error GoTo 0

                L_W.BookName = gstrBookName
                fraMess.Visible = True
                fraMess.BringToFront()
                lblMess.Text = "準備中！！"
                lblMess.Visible = True
                lblProcess.Text = ""
                lblProcess.Visible = True
                Me.Enabled = False
                L_W.AllPrintSw = 2
                L_W.AllPrint_BuCntNow = 0
                L_W.WriteSettings()

                If intDuctSyuFlg = 1 Then
                    ' PrintDuctSyuList is called with ExcelAll, while the room-list step above
                    ' passes Excel to PrintRoomList.
                    Call PrintDuctSyuList("ExcelAll")
                End If

                Me.Enabled = False
                lblMess.Text = "後処理中！！"
                fraMess.Visible = True
                lblProcess.Text = ""
                lblProcess.Visible = True
                fraMess.BringToFront()
                Me.Enabled = True

                On Error Resume Next
                If Excel_App_Open(Me, "Excel変換") = False Then
                    Exit Sub
                End If
                xlsBook = xlsApp.Workbooks.Open(FileName:=gstrBookName)
                If Err.Number <> 0 Then
                    strMsg = "ExcelﾌｧｲﾙがOpenできません。" & vbCrLf & _
                             "  （" & gstrBookName & "）" & vbCrLf & _
                             "  処理を終了します。"
                    Call MsgBox(strMsg, MsgBoxStyle.Critical, "Excel変換")
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    On Error GoTo 0
                    Call Excel_App_Close()
                    Exit Sub
                End If
                On Error GoTo 0

                'Sheet数の取り込み
                gintSheetCnt = xlsBook.WorkSheets.Count

                xlsApp.DisplayAlerts = False

                iMax = xlsBook.WorkSheets.Count
                ' Same B-but-not-BV clean-up as the other books.
                For i = 1 To iMax
                    If xlsBook.WorkSheets.Count < i Then
                        Exit For
                    End If
                    On Error Resume Next
                    xlsSheet = xlsBook.WorkSheets(i)
                    If Err.Number <> 0 Then
                        On Error GoTo EXCEL_ERROR01
                        Exit For
                    End If
                    On Error GoTo EXCEL_ERROR01

                    xlsSheet.Activate()

                    If AnsiLeftB(xlsSheet.Name, 1) = "B" Then
                        If AnsiLeftB(xlsSheet.Name, 2) = "BV" Then
                            'OK
                        Else
                            'NG
                            On Error Resume Next
                            xlsSheet.Delete()
                            If Err.Number <> 0 Then
                                On Error GoTo EXCEL_ERROR01
                                Exit For
                            End If
                            i = i - 1
                        End If
                    End If
                Next i

                On Error Resume Next
                iMax = xlsBook.WorkSheets.Count
                If iMax > 0 Then
                    xlsSheet = xlsBook.WorkSheets(1)
                    xlsSheet.Activate()
                    xlsSheet = Nothing
                End If
                On Error GoTo 0

                xlsBook.Save()
                On Error Resume Next
                xlsBook.Close()
                xlsBook = Nothing
                Call Excel_App_Close()
                On Error GoTo 0

                If int54Mode = 1 Then
                    'Bookファイルの退避
                    On Error Resume Next
                    Call My.Computer.FileSystem.CopyFile(gstrBookName, gstrBookNameSave, True)
                    On Error GoTo 0
                End If

                L_W.BookName = ""
            End If

        Next i2

        ' After all passes, the L_W switches are cleared and stored again before the completion
        ' message.
        L_W.AllPrintSw = 0
        L_W.VA_OutSW = 0
        L_W.WriteSettings()

        fraMess.Visible = False

        Me.Enabled = True

        Call MsgBox("Excel一括出力が終了しました", MsgBoxStyle.OkOnly, "Excel一括出力")

        ' Only with intEcoMode 0 is the user offered to open the result, and No is the default
        ' button.
        If gIni.intEcoMode = 0 Then  '補助ID 2013/03/16追加
            If MsgBox("Excelを起動して、出力ﾌｧｲﾙを開きますか？" & vbCrLf, _
                                    MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, _
                                    "Excel一括出力") = MsgBoxResult.Yes Then
                ' With a single main book, strFCheck sends the prompt to that book. Otherwise
                ' gstrBookName still names the last book built in the final pass.
                If strFCheck <> "" Then
                    gstrBookName = strFCheck
                End If

                Dim fpath As String
                Dim strExeFile As String

                Dim strpath01 As String
                Dim strPath02 As String
                Dim binf As StringBuilder

                fpath = gstrBookName
                Dim pArray(-1) As String
                Dim Delimeter As String = "\"
                Dim Num As Short

                ' The path is quoted so that spaces in folder names survive the Shell command
                ' line.
                fpath = Chr(34) & fpath & Chr(34)

                Num = SplitStringByDelimiter(fpath, pArray, Delimeter)

                strpath01 = StrConv(pArray(Num - 1), VbStrConv.Uppercase)

                Delimeter = "."
                Num = SplitStringByDelimiter(strpath01, pArray, Delimeter)

                strPath02 = StrConv(pArray(Num - 1), VbStrConv.Uppercase)

                '   ADD START  2013/06/26
                binf = New StringBuilder(255)
                '旧Office時に新形式を開く為に関連付けられたExcelを起動する
                If FindExecutable(gstrBookName, Nothing, binf) > 32 Then
                    ' FindExecutable puts the program associated with the book's extension into
                    ' binf and returns a value above 32 on success. That program is started with
                    ' the quoted path, so nothing opens when no association exists.
                    strExeFile = binf.ToString()
                    fpath = gstrBookName
                    fpath = Chr(34) & fpath & Chr(34)
                    Call Shell(strExeFile & " " & fpath, AppWinStyle.NormalFocus)
                End If
            End If
        End If
        Exit Sub

' Shows the error number and text, then On Error GoTo -1 clears the pending error so Resume Next
' can govern the clean-up. The book is closed unsaved, Excel released, the L_W switches reset and
' written, and the form, frame and cursor restored.
EXCEL_ERROR01:
        strMsg = "cmdAllExcel ERR=" & Format(Err.Number) & vbCrLf & ErrorToString(Err.Number)
        Call MsgBox(strMsg, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error GoTo -1
        On Error Resume Next
        xlsBook.Close(False)
        xlsBook = Nothing
        Call Excel_App_Close()
        L_W.AllPrintSw = 0
        L_W.VA_OutSW = 0
        L_W.WriteSettings()
        fraMess.Visible = False
        Me.Enabled = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        On Error GoTo 0

    End Sub


End Class
