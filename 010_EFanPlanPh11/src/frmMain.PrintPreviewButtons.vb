' Click handlers for the print menu route each button to export, JPEG, preview, print or
' helper-program steps. The Excel, preview and print handlers turn the clicked control's name into
' an index and branch on it; some branches first pass a check function or a modal settings dialog.
' Settings in L_W are cleared and saved before each Excel export. Before an external program runs,
' the database connection is closed, then reopened with OpenKenDB and verified by Open_Check, and
' the handler stops if that check fails.
Imports VB = Microsoft.VisualBasic
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''**************************************************************************************************
    ''
    ''   印刷メニュー
    ''
    ''**************************************************************************************************
    Private Sub cmdExcel_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcel_0.Click, cmdExcel_1.Click, cmdExcel_2.Click

        ' A control name not listed below leaves intIndex at its default of 0, so such a click
        ' runs the first branch.
        Dim intIndex As Short
        Select Case CStr(Sender.name)
            Case "cmdExcel_0"
                intIndex = 0
            Case "cmdExcel_1"
                intIndex = 1
            Case "cmdExcel_2"
                intIndex = 2
        End Select

        Select Case intIndex
            Case 0
                ' The floor check runs before the dialog, so a failed check never opens
                ' frmMituSitei.
                If chkFloorID_80() = False Then
                    Exit Sub
                End If

                ' The dialog is disposed whether it is cancelled or accepted, so with the VB
                ' default-form instance each click gets a fresh frmMituSitei.
                If frmMituSitei.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                    frmMituSitei.Dispose()
                    Exit Sub

                Else
                    frmMituSitei.Dispose()
                End If
                ' BookName and AllPrintSw are cleared and saved with WriteSettings before each of
                ' the three exports, not after.
                L_W.BookName = ""
                L_W.AllPrintSw = 0
                L_W.WriteSettings()
                ExcelMitu()
            Case 1
                If frmKankiSitei.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                    frmKankiSitei.Dispose()
                    Exit Sub
                Else
                    frmKankiSitei.Dispose()
                End If
                L_W.BookName = ""
                L_W.AllPrintSw = 0
                L_W.WriteSettings()
                ' PrintKankiSub01 gets 0 here, 1 from the preview handler and 2 from the print
                ' handler.
                PrintKankiSub01(0)
            Case 2
                L_W.BookName = ""
                L_W.AllPrintSw = 0
                L_W.WriteSettings()
                PrintItiran("Excel")
        End Select

    End Sub

    Private Sub cmdHyousi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHyousi.Click

        Dim intFF As Short
        Dim strFileName As String
        Dim strRecord(4) As String

        ' The work file is recreated on each click so no lines from an earlier run remain.
        strFileName = gIni.strUserFolder & "\SUB07.DAT"

        If My.Computer.FileSystem.FileExists(strFileName) Then My.Computer.FileSystem.DeleteFile(strFileName)

        intFF = FreeFile()
        ' The file is opened for output with a read/write lock and a record length of 256, and it
        ' is closed before the helper starts.
        FileOpen(intFF, strFileName, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)
        PrintLine(intFF, "MITU")
        PrintLine(intFF, Trim(L_W.KanriNo))
        ' Str puts a leading space before a non-negative number, so Trim is needed: PlanNo 3 gives
        ' " 3", which is written as "3".
        PrintLine(intFF, Trim(Str(L_W.PlanNo)))
        FileClose(intFF)

        '実行
        strFileName = "EFanPlanSub07.exe"
        ' The helper gets no command-line argument; the three lines written to SUB07.DAT are the
        ' only data passed to it here.
        exeStart(strFileName)

    End Sub

    Private Sub cmdJpeg_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdJpeg_0.Click, cmdJpeg_1.Click

        Dim intIndex As Short
        Select Case CStr(Sender.name)
            Case "cmdJpeg_0"
                intIndex = 0
            Case "cmdJpeg_1"
                intIndex = 1
        End Select

        ' AllPrintSw is cleared in memory here, but unlike the Excel branches WriteSettings is not
        ' called.
        L_W.AllPrintSw = 0
        Select Case intIndex
            Case 0
                OutJPEG(1)
            Case 1
                OutJPEG(2)
        End Select

    End Sub
    Private Sub cmdMitu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMitu.Click

        Dim strFileName As String

        ' The connection is closed before the helper starts with the trimmed KanriNo as its
        ' argument.
        If gcnDatabase.State = ConnectionState.Open Then gcnDatabase.Close()

        '見通し図出力
        strFileName = "EFanPlanSub03.exe " & Trim(L_W.KanriNo)
        exeStart(strFileName)

        '' ＤＢオープン
        OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
        ' If the reopen fails, the handler closes any open state and returns, and both labels keep
        ' their earlier visibility.
        If Open_Check() = False Then
            If gcnDatabase.State = ConnectionState.Open Then gcnDatabase.Close()
            Exit Sub
        End If

        '見通し入力データ有無
        If IsHandInData() = 1 Then
            ' The label is shown only when IsHandInData returns exactly 1; any other value hides
            ' it.
            lblHandIn.Visible = True
        Else
            lblHandIn.Visible = False
        End If
        '        ''見通しログデータ存在チェック(2010/7/16)
        If IsMituLogData() = 1 Then
            ' The same rule applies to IsMituLogData: only a return of 1 shows lblMituLog.
            lblMituLog.Visible = True
        Else
            lblMituLog.Visible = False
        End If
    End Sub
    Private Sub cmdPreview_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreview_0.Click, cmdPreview_1.Click, cmdPreview_2.Click, cmdPreview_4.Click, cmdPreview_3.Click, cmdPreview_5.Click, cmdPreview_6.Click, cmdPreview_7.Click, cmdPreview_8.Click, cmdPreview_9.Click

        Dim intIndex As Short
        Select Case CStr(Sender.name)
            Case "cmdPreview_0"
                intIndex = 0
            Case "cmdPreview_1"
                intIndex = 1
            Case "cmdPreview_2"
                intIndex = 2
            Case "cmdPreview_3"
                intIndex = 3
            Case "cmdPreview_4"
                intIndex = 4
            Case "cmdPreview_5"
                intIndex = 5
            Case "cmdPreview_6"
                intIndex = 6
            Case "cmdPreview_7"
                intIndex = 7
            Case "cmdPreview_8"
                intIndex = 8
            Case "cmdPreview_9"
                intIndex = 9
        End Select

        ' 見通し図・流れ図
        ' 機器表
        ' 図面・系統図
        ' ダクト入力表１
        ' ダクト入力表２
        Select Case intIndex
            ' Index 0 uses the same floor check and frmMituSitei dialog as the Excel handler, then
            ' previews instead of exporting.
            Case 0
                If chkFloorID_80() = False Then
                    Exit Sub
                End If

                If frmMituSitei.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                    frmMituSitei.Dispose()
                    Exit Sub

                Else
                    frmMituSitei.Dispose()
                End If
                PrintMitu("PREVIEW")

            Case 1
                If frmKankiSitei.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                    frmKankiSitei.Dispose()
                    Exit Sub
                Else
                    frmKankiSitei.Dispose()
                End If
                PrintKankiSub01(1)
            Case 2
                ' Indexes 2 and 3 call the same routine and differ only in the second argument, 1
                ' or 2.
                PrintZumenAll("PREVIEW", 1)
            Case 3
                PrintZumenAll("PREVIEW", 2)
            Case 4
                PrintItiran("PREVIEW")
            Case 5
                PrintRoomList("PREVIEW")
            Case 6
                PrintDuctSub09(1)
            Case 7
                ' Only this branch is gated by chkENE_Flg; when it returns False the preview is
                ' skipped without a message here.
                If chkENE_Flg() = False Then
                    Exit Sub
                End If
                PrintDuctSub08(1)
            Case 8
                PrintDuctSub11(1)
            Case 9
                PrintDuctSyuList("PREVIEW")
        End Select
    End Sub
    ''' <summary>
    ''' Seven buttons are handled here, compared with ten in the preview handler.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint_0.Click, cmdPrint_1.Click, cmdPrint_2.Click, cmdPrint_4.Click, cmdPrint_5.Click, cmdPrint_6.Click, cmdPrint_3.Click

        Dim strFileName As String
        Dim intIndex As Short

        Select Case CStr(Sender.name)
            Case "cmdPrint_0"   ' 見通し図・流れ図
                intIndex = 0
            Case "cmdPrint_1"   ' 機器表
                intIndex = 1
            Case "cmdPrint_2"   ' 図面・系統図
                intIndex = 2
            Case "cmdPrint_3"   ' 図面・系統図(両面)
                intIndex = 3
            Case "cmdPrint_4"   ' 機器リスト一覧
                intIndex = 4
            Case "cmdPrint_5"   ' ダクト入力表１
                intIndex = 5
            Case "cmdPrint_6"   ' ダクト入力表２
                intIndex = 6
        End Select

        ' The floor check is applied only to index 0, before any dialog or confirmation.
        If intIndex = 0 Then
            If chkFloorID_80() = False Then
                Exit Sub
            End If
        End If

        If intIndex = 0 Then
            If frmMituSitei.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                frmMituSitei.Dispose()
                Exit Sub
            Else
                frmMituSitei.Dispose()
            End If
        End If

        ' Index 1 needs an accepted frmKankiSitei dialog before the confirmation prompt appears.
        If intIndex = 1 Then
            If frmKankiSitei.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                frmKankiSitei.Dispose()
                Exit Sub
            Else
                frmKankiSitei.Dispose()
            End If
        End If

        ' The Yes/No prompt is shown only for indexes 0, 1 and 4. For example, index 4 asks, while
        ' index 2 prints at once.
        If intIndex <> 5 And intIndex <> 6 And intIndex <> 2 And intIndex <> 3 Then
            ' DefaultButton2 makes No the default, so pressing Enter on the prompt cancels the
            ' print.
            If VB.MsgBox("印刷します。" & vbCrLf & "よろしいですか？", CType(MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, MsgBoxStyle), My.Application.Info.Title) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Select Case intIndex
            Case 0
                PrintMitu("PRINTER")
            Case 1
                PrintKankiSub01(2)
            Case 2
                ' Index 3 passes 2 instead of 1, as in the preview handler.
                PrintZumenAll("PRINTER", 1)
            Case 3
                PrintZumenAll("PRINTER", 2)
            Case 4
                PrintItiran("PRINTER")
            Case 5
                ' Duct sheets do something only in eco mode or in MELBETEC mode. In any other mode
                ' this button does nothing. The database is closed around the helper and reopened
                ' afterwards.
                If gIni.intEcoMode = 1 Or gWelrania.WelraniaMode = "MELBETEC" Then
                    ' ＤＢクローズ
                    If gcnDatabase.State = ConnectionState.Open Then gcnDatabase.Close()
                    'ＰＦＭ出力（Ｅに負荷データを落とし込む）
                    strFileName = "EFanPlanSub04.exe " & Trim(L_W.KanriNo)
                    '実行
                    exeStart(strFileName)
                    '' ＤＢオープン
                    OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
                    If Open_Check() = False Then
                        If gcnDatabase.State = ConnectionState.Open Then gcnDatabase.Close()
                        Exit Sub
                    Else
                    End If
                Else
                End If
            Case 6
                ' Same sequence as index 5, but it runs EFanPlanSub10 instead of EFanPlanSub04 and
                ' prints nothing directly from this form.
                If gIni.intEcoMode = 1 Or gWelrania.WelraniaMode = "MELBETEC" Then
                    ' ＤＢクローズ
                    If gcnDatabase.State = ConnectionState.Open Then gcnDatabase.Close()
                    'ＰＦＭ出力（Ｅに負荷データを落とし込む）
                    strFileName = "EFanPlanSub10.exe " & Trim(L_W.KanriNo)
                    '実行
                    exeStart(strFileName)
                    '' ＤＢオープン
                    OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
                    ' If the reopen check fails, the handler closes the connection and returns;
                    ' otherwise nothing more runs after the helper.
                    If Open_Check() = False Then
                        If gcnDatabase.State = ConnectionState.Open Then gcnDatabase.Close()
                        Exit Sub
                    Else
                    End If
                Else
                End If
        End Select
    End Sub

    Private Sub cmdPrnSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)


    End Sub


End Class
