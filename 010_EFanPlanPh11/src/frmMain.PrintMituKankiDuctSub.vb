' Keeps the main form's closing sequence and a family of report launchers, each of which hands
' parameters to an external program through a text file in the user folder. Each launcher deletes
' and rewrites a SUBnn.DAT file (control number, a mode or switch value, plan number, then padding
' lines). It closes the shared gcnDatabase and gcnMstDatabase connections, shows the fraMess wait
' panel, runs the program through ExeStart, and then reopens the databases with OpenKenDB and
' OpenMstDB. PrintKankiSub01 also reads flags from tblBukken, tblKanki and tblKankiSitei to decide
' which diaKankiOK confirmations to show first. After the launch it reads the first line of
' SUB01.DAT back as an error code. The closing handler saves settings and window bounds, closes
' other open forms and shuts every global connection.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic
Imports System.io

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

    Private Sub frmMain_FormClosing(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim UnloadMode As System.Windows.Forms.CloseReason = e.CloseReason
        Dim Cancel As Boolean = e.Cancel
        Dim frmD As Form
		' When mintUploadStart is 1 the form closes without updating the check table, asking for
		' confirmation, saving settings or closing connections.
		If mintUploadStart = 1 Then Exit Sub

        'マスタの更新
        UpdateOutChkTbl()

        '更新確認メッセージ表示
        Dim result As Integer = frmCopy.ShowDialog()
        ' The Integer result is compared with DialogResult.Cancel's numeric value. Cancelling
        ' frmCopy keeps the form open, and at that point nothing has been written except
        ' UpdateOutChkTbl's changes.
        If result = System.Windows.Forms.DialogResult.Cancel Then
            e.Cancel = True
            Return
        End If

        '初期情報ファイル書き込み処理
		L_WInit()

		' A maximized window stores 2 and keeps the previously saved bounds. A normal window
		' stores 0 with its current position and size. A minimized window changes none of these
		' fields.
		If WindowState = System.Windows.Forms.FormWindowState.Maximized Then
			gIni.intWindowState = 2
		ElseIf WindowState = System.Windows.Forms.FormWindowState.Normal Then
			gIni.intWindowState = 0
			gIni.lngLeft = Left
			gIni.lngTop = Top
			gIni.lngWidth = Width
			gIni.lngHeight = Height
		End If

		' Written after the window fields are filled so the saved settings include this session's
		' state.
		gIni.WriteSettings()
		L_W.WriteSettings()

        ' From here on, a failure closing a form or a connection is ignored so the remaining forms
        ' and connections are still closed.
        On Error Resume Next

		'読込まれているフォームをアンロード
        For Each frmD In My.Application.OpenForms
            ' The main form is skipped by Name comparison so it is not asked to close again while
            ' it is already closing.
            If (frmD.Name <> Me.Name) Then
                frmD.Close()        '２０１２－０８－２８
            End If
        Next

        ' gcmd is disposed only when the project connection is still open. Each connection is
        ' closed only if its State reports Open.
        If gcnDatabase.State = ConnectionState.Open Then
			gcmd.Dispose()
			gcnDatabase.Close()
		End If
		If gcnMstDatabase.State = ConnectionState.Open Then
			gcnMstDatabase.Close()
		End If
        If gcnMstRoomDatabase.State = ConnectionState.Open Then
            gcnMstRoomDatabase.Close()
        End If
        If gcnKenmeiDatabase.State = ConnectionState.Open Then
			gcnKenmeiDatabase.Close()
		End If
		If gcnMstHinAutoPESDatabase.State = ConnectionState.Open Then
			gcnMstHinAutoPESDatabase.Close()
		End If
		If gcnMstHinAutoSPDatabase.State = ConnectionState.Open Then
			gcnMstHinAutoSPDatabase.Close()
		End If
        On Error GoTo 0
        ' Restores the Cancel value captured on entry, because the only path that sets Cancel to
        ' True has already returned.
        e.Cancel = Cancel
    End Sub

    Private Sub frmMain_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub


    ''' <summary>
    ''' Both tax option buttons share this handler. Index is taken from the sender's control name: 0
    ''' for optTax_0 and 1 for optTax_1.
    ''' </summary>
    Private Sub optTax_0_Click(sender As Object, e As EventArgs) Handles optTax_1.CheckedChanged, optTax_0.CheckedChanged
        Dim Index As Short
        Dim strName As String = sender.name
        Select Case strName
            Case "optTax_0"
                Index = 0
            Case "optTax_1"
                Index = 1
        End Select
        If (sender.Checked = True) Then
        End If
    End Sub


    Private Sub txtPlanName_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPlanName.Leave

    End Sub


    ''' <summary>
    ''' strTarget is passed straight through. "PRINTER" and "PREVIEW" select print modes, and any
    ''' other text selects the Excel mode.
    ''' </summary>
    Public Sub PrintMitu(ByRef strTarget As String)
		PrintMituSub06(strTarget)
	End Sub
	
	''' <summary>
	''' "Excel" matches neither "PRINTER" nor "PREVIEW", so PrintMituSub06 writes mode 2 into
	''' SUB06.DAT.
	''' </summary>
	Public Sub ExcelMitu()
		PrintMituSub06("Excel")
	End Sub

    '---------------------------------------------------------------------------------
    '   処理説明： 見積書発行処理実行
    '   戻り引数：
    '   備考：
    '---------------------------------------------------------------------------------
    Public Sub PrintMituSub06(ByRef strTarget As String)

        Dim SubFileName As String
        Dim IntFileNo As Short
        Dim strValue(4) As String
        Dim strExe As String

        '---------------------------------------------------
        '   ＳＵＢ０６．ＤＡＴファイル生成
        '---------------------------------------------------
        SubFileName = gIni.strUserFolder & "\SUB06.DAT"
        ' The old parameter file is removed first, so the file holds only this run's lines even if
        ' the new content is shorter.
        If My.Computer.FileSystem.FileExists(SubFileName) Then
            My.Computer.FileSystem.DeleteFile(SubFileName)
        End If

        IntFileNo = FreeFile()
        ' Opened with a 256-character record length. The lines written are the control number, the
        ' output mode, the plan number and three single-space lines.
        FileOpen(IntFileNo, SubFileName, OpenMode.Output, OpenAccess.Write, , 256)
        PrintLine(IntFileNo, Trim(L_W.KanriNo))                  '管理NO

        '印刷区分
        If strTarget = "PRINTER" Then
            PrintLine(IntFileNo, "0")
        ElseIf strTarget = "PREVIEW" Then
            PrintLine(IntFileNo, "1")
        Else
            PrintLine(IntFileNo, "2")                           '見積書発行スルーモードの時はエクセルファイル再作成
        End If

        PrintLine(IntFileNo, Trim(Str(L_W.PlanNo)))              '計画Ｎｏ
        PrintLine(IntFileNo, " ")
        PrintLine(IntFileNo, " ")
        PrintLine(IntFileNo, " ")
        FileClose(IntFileNo)

        '---------------------------------------------------
        '   テーブルクローズ
        '---------------------------------------------------
        If gcnDatabase.State = ConnectionState.Open Then
            gcnDatabase.Close()
        End If
        If gcnMstDatabase.State = ConnectionState.Open Then
            gcnMstDatabase.Close()
        End If
        gIni.WriteSettings()
        L_W.WriteSettings()


        ' VA_OutSW equal to 1 shows the equipment-table message instead of the estimate message.
        ' SUB06.DAT and the launched program are the same in both cases.
        If L_W.VA_OutSW = 1 Then
            lblMess.Text = "機器表データ作成中・・・" & vbCrLf & " - しばらくお待ち下さい - "
        Else
            lblMess.Text = "見積書出力中・・・" & vbCrLf & " - しばらくお待ち下さい - "
        End If
        lblMess.Visible = True
        lblProcess.Text = ""
        lblProcess.Visible = True
        fraMess.Visible = True
        fraMess.BringToFront()
        ' DoEvents lets the wait panel and label repaint before the launch call runs on the UI
        ' thread.
        System.Windows.Forms.Application.DoEvents()
        Cursor = System.Windows.Forms.Cursors.WaitCursor

		'---------------------------------------------------
		'   SUB06.EXE起動
		'---------------------------------------------------
        strExe = "EFanPlanSub06.exe"
        If strTarget = "PREVIEW" Then
        End If
        Call ExeStart(strExe)
        If strTarget = "PREVIEW" Then
        End If


        '---------------------------------------------------
        '   テーブルオープン
        '---------------------------------------------------
        OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
        ' If the project database fails to reopen, the master database is not reopened. The wait
        ' panel stays visible and the wait cursor remains.
        If Open_Check() = False Then
            If gcnDatabase.State = ConnectionState.Open Then
                gcnDatabase.Close()
            End If
        Else
            OpenMstDB()
            fraMess.Visible = False
            Cursor = System.Windows.Forms.Cursors.Default
        End If

    End Sub

    '---------------------------------------------------------------------------------
    '   処理説明： 換気計算書発行処理実行
    '   戻り引数：
    '   備考：
    '---------------------------------------------------------------------------------
    Public Sub PrintKankiSub01(ByRef intSw As Short)
        Dim ia As Short
        Dim SubFileName As String
        Dim IntFileNo As Short
        Dim strValue(4) As String
        Dim strExe As String
        Dim swG As Short
        Dim swQ As Short
        Dim intErr As Short

        Dim swLocal As Short

        ' Errors while reading tblBukken are ignored. The three switches then keep whatever values
        ' were read, or 0 if none were.
        On Error Resume Next

        swG = 0
        swQ = 0
        swLocal = 0

        '2017/05/22 扇風機ない時、換気出力を行っていた
        gcmd.CommandText = "select * from tblBukken"
        gdbRD = gcmd.ExecuteReader()
        If gdbRD.HasRows Then
            ' Every row is read but each pass overwrites the switches, so the last row's Judge_Sw,
            ' Judge_SwQ and Judge_SwLocal decide the dialogs.
            Do While gdbRD.Read()
                swG = CIntSafty(gdbRD("Judge_Sw").ToString)     '判定有無
                swQ = CIntSafty(gdbRD("Judge_SwQ").ToString)    '機器表【諸元】区分
                swLocal = CIntSafty(gdbRD("Judge_SwLocal").ToString)    '局所換気有り
            Loop
        End If

        'データリーダークローズ
        gdbRD.Close()
        On Error GoTo 0


        'フラグ更新
        '判定処理Ｇ
        If swG <> 0 Then
            ' mintDispQ selects which confirmation diaKankiOK shows: 0 here, 1 for the Q check and
            ' 2 for the local ventilation check.
            diaKankiOK.mintDispQ = 0

            If diaKankiOK.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                '印刷キャンセル
                diaKankiOK.Dispose()
                ' Cancelling any of the three dialogs ends the routine before SUB01.DAT is
                ' written, so the connections stay open and nothing is launched.
                Exit Sub
            Else
                swG = diaKankiOK.mintKanki_OK
                diaKankiOK.Dispose()
            End If
            On Error Resume Next

            ' The UPDATE has no WHERE clause, so the dialog's mintKanki_OK result is written to
            ' Judge_Sw on every tblBukken row. Errors from it are ignored.
            gcmd.CommandText = "UPDATE tblBukken set Judge_Sw=" & swG
            gcmd.ExecuteNonQuery()

            On Error GoTo 0
        End If

        '判定処理Ｑ
        If swQ <> 0 Then
            ' Unlike the first check, the Q check only asks for confirmation and writes nothing
            ' back to tblBukken.
            diaKankiOK.mintDispQ = 1

            If diaKankiOK.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                '印刷キャンセル
                diaKankiOK.Dispose()
                Exit Sub
            End If
        End If

        '局所換気OK
        ' tblKankiのデータがあるのとき
        gcmd.CommandText = "select * from tblKanki"
        gdbRD = gcmd.ExecuteReader()
        ' An empty tblKanki turns off the local ventilation dialog even when Judge_SwLocal was
        ' set.
        If gdbRD.HasRows = False Then
            swLocal = 0
        End If
        'データリーダークローズ
        gdbRD.Close()
        'tblKankiの第二種機械換気量＝０のとき、局所ダイアログ、表示しない　2014/06/10
        gcmd.CommandText = "select * from tblKankiSitei"
        gdbRD = gcmd.ExecuteReader()
        If gdbRD.HasRows Then
            ' A single tblKankiSitei row with Prt_2_4th equal to 0 is enough to suppress the local
            ' dialog. For example, rows with values 1 and 0 give swLocal = 0.
            Do While gdbRD.Read()
                '第二種印刷 CHECKBOX 0:印刷しない    1:印刷する
                ia = CIntSafty(gdbRD("Prt_2_4th").ToString)     '局所判定OK
                If ia = 0 Then
                    '局所判定ダイアログを表示しない
                    swLocal = 0
                End If
            Loop
        End If
        'データリーダークローズ
        gdbRD.Close()

        If swLocal <> 0 Then
            diaKankiOK.mintDispQ = 2

            If diaKankiOK.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                '印刷キャンセル
                diaKankiOK.Dispose()
                Exit Sub
            End If
        End If

        '---------------------------------------------------
        '   ＳＵＢ０１．ＤＡＴファイル生成
        '---------------------------------------------------
        ReDim strValue(4)
        ' SUB01.DAT follows the same layout as SUB06.DAT. intSw (0 or 1 per the existing note)
        ' takes the mode line's place.
        SubFileName = gIni.strUserFolder & "\SUB01.DAT"
        If My.Computer.FileSystem.FileExists(SubFileName) Then
            My.Computer.FileSystem.DeleteFile(SubFileName)
        End If
        ia = FreeFile()
        FileOpen(ia, SubFileName, OpenMode.Output, OpenAccess.Write, , 256)
        PrintLine(ia, Trim(L_W.KanriNo))                '管理NO
        PrintLine(ia, Trim(Str(intSw)))                  '処理区分＝0:標準、1:機器表を15行
        PrintLine(ia, Trim(Str(L_W.PlanNo)))             '計画Ｎｏ
        PrintLine(ia, " ")
        PrintLine(ia, " ")
        PrintLine(ia, " ")
        FileClose(ia)

        '---------------------------------------------------
        '   テーブルクローズ
        '---------------------------------------------------
        If gcnDatabase.State = ConnectionState.Open Then
            gcnDatabase.Close()
        End If
        If gcnMstDatabase.State = ConnectionState.Open Then
            gcnMstDatabase.Close()
        End If

        gIni.WriteSettings()
        L_W.WriteSettings()

        lblMess.Text = "換気計算書出力中・・・" & vbCrLf & " - しばらくお待ち下さい - "
        lblMess.Visible = True
        lblProcess.Text = ""
        lblProcess.Visible = True
        fraMess.Visible = True

        fraMess.BringToFront()
        System.Windows.Forms.Application.DoEvents()
        Cursor = System.Windows.Forms.Cursors.WaitCursor

        '---------------------------------------------------
        '   SUB01.EXE起動
        '---------------------------------------------------
        strExe = "EFanPlanSub01.exe"
        If intSw = 1 Then
        End If
        Call ExeStart(strExe)
        If intSw = 1 Then
        End If

        '---------------------------------------------------
        '   テーブルオープン
        '---------------------------------------------------
        OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
        ' On a failed reopen the routine ends here, so the result code in SUB01.DAT is not
        ' checked.
        If Open_Check() = False Then
            If gcnDatabase.State = ConnectionState.Open Then
                gcnDatabase.Close()
            End If
            Exit Sub
        Else
            OpenMstDB()
            fraMess.Visible = False
            Cursor = System.Windows.Forms.Cursors.Default
        End If

        'エラーチェック
        intErr = 0

        ' After the external program returns, SUB01.DAT is opened again for input. Only its first
        ' line is used, as an error code.
        ReDim strValue(5)
        SubFileName = gIni.strUserFolder & "\SUB01.DAT"

        ' A missing file after the run ends the routine silently with no message.
        If Not My.Computer.FileSystem.FileExists(SubFileName) Then
            Exit Sub
        End If

        IntFileNo = FreeFile()
        FileOpen(IntFileNo, SubFileName, OpenMode.Input, OpenAccess.Read, , 256)

        ' The loop runs only for index 0, so one line is read. An empty file leaves intErr at 0.
        For ia = 0 To 0
            If Not EOF(IntFileNo) Then
                strValue(ia) = LineInput(IntFileNo)
                Select Case ia
                    Case 0
                        intErr = CIntSafty(strValue(ia))             'エラーチェック
                    Case Else
                End Select
            Else
                Exit For
            End If
        Next ia
        FileClose(IntFileNo)

        ' Only the exact value -999 is acted on. A first line of "-999" converts to -999, shows
        ' the mismatch message and clicks tlsMenuBtn53. Any other value returns with no message.
        If intErr = -999 Then
            Dim sMsg As String
            sMsg = "計算表紙の判定風量とPQ計算書の風量が一致しません。" + vbCrLf _
             + "印刷 & Excel 出力処理を中断します。" + vbCrLf _
             + vbCrLf _
             + "換気計算判定画面に移動し再計算します。" + vbCrLf _
             + vbCrLf _
             + "その後、帳票印刷画面で 印刷 & Excel 出力処理を再度実行して" + vbCrLf _
             + "ください。"
            MsgBox(sMsg, MsgBoxStyle.Information, "換気計算書発行")
            ' PerformClick runs that toolbar button's Click handler, moving to the screen the
            ' message names.
            tlsMenuBtn53.PerformClick()
        End If    'If intErr = -999 Then
    End Sub

    '---------------------------------------------------------------------------------
    '   処理説明： ダクトサイズ組み合わせ表（経路別）処理実行
    '   戻り引数：
    '   備考：
    '---------------------------------------------------------------------------------
    Public Sub PrintDuctSub09(ByRef intSw As Short)
        Dim ia As Short
        Dim SubFileName As String
        Dim IntFileNo As Short

        Dim strValue(4) As String
        Dim strExe As String

        '---------------------------------------------------
        '   ＳＵＢ０９．ＤＡＴファイル生成
        '---------------------------------------------------

        SubFileName = gIni.strUserFolder & "\SUB09.DAT"
        If My.Computer.FileSystem.FileExists(SubFileName) Then
            My.Computer.FileSystem.DeleteFile(SubFileName)
        End If

        IntFileNo = FreeFile()
        FileOpen(IntFileNo, SubFileName, OpenMode.Output, OpenAccess.Write, , 256)
        PrintLine(IntFileNo, Trim(L_W.KanriNo))                  '管理NO
        PrintLine(IntFileNo, Trim(Str(intSw)))                   '処理区分＝0:標準、1:機器表を15行
        PrintLine(IntFileNo, Trim(Str(L_W.PlanNo)))              '計画Ｎｏ
        PrintLine(IntFileNo, " ")
        PrintLine(IntFileNo, " ")
        PrintLine(IntFileNo, " ")
        FileClose(IntFileNo)

        '---------------------------------------------------
        '   テーブルクローズ
        '---------------------------------------------------
        If gcnDatabase.State = ConnectionState.Open Then
            gcnDatabase.Close()
        End If
        If gcnMstDatabase.State = ConnectionState.Open Then
            gcnMstDatabase.Close()
        End If

        lblMess.Text = "経路別ダクト組合せ表出力中・・・" & vbCrLf & " - しばらくお待ち下さい - "
        lblMess.Visible = True
        lblProcess.Text = ""
        lblProcess.Visible = True
        fraMess.Visible = True
        fraMess.BringToFront()
        System.Windows.Forms.Application.DoEvents()
        Cursor = System.Windows.Forms.Cursors.WaitCursor

        '---------------------------------------------------
        '   SUB09.EXE起動
        '---------------------------------------------------
        strExe = "EFanPlanSub09.exe"
        If intSw = 1 Then

        End If
        Call ExeStart(strExe)
        If intSw = 1 Then

        End If

        '---------------------------------------------------
        '   テーブルオープン
        '---------------------------------------------------
        OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
        ' If the project database fails to reopen, the routine exits with the wait panel still
        ' shown and the wait cursor set.
        If Open_Check() = False Then
            If gcnDatabase.State = ConnectionState.Open Then
                gcnDatabase.Close()
            End If
            Exit Sub
        Else
            OpenMstDB()
            fraMess.Visible = False
            Cursor = System.Windows.Forms.Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Launches EFanPlanSub08.exe through SUB08.DAT, using the same close, launch and reopen cycle
    ''' as the other duct routines. Its parameter file is the only one with two extra lines taken
    ''' from mOutENEONE_Tbl.
    ''' </summary>
    Public Sub PrintDuctSub08(ByRef intSw As Short)
        Dim ia As Short
        Dim SubFileName As String
        Dim IntFileNo As Short
        Dim strValue(4) As String
        Dim strExe As String

        '---------------------------------------------------
        '   ＳＵＢ０８．ＤＡＴファイル生成
        '---------------------------------------------------
        SubFileName = gIni.strUserFolder & "\SUB08.DAT"
        If My.Computer.FileSystem.FileExists(SubFileName) Then
            My.Computer.FileSystem.DeleteFile(SubFileName)
        End If

        IntFileNo = FreeFile()
        FileOpen(IntFileNo, SubFileName, OpenMode.Output, OpenAccess.Write, , 256)
        PrintLine(IntFileNo, Trim(L_W.KanriNo))                  '管理NO
        PrintLine(IntFileNo, Trim(Str(intSw)))                   '処理区分＝0:標準、1:機器表を15行
        PrintLine(IntFileNo, Trim(Str(L_W.PlanNo)))              '計画Ｎｏ
        PrintLine(IntFileNo, " ")
        PrintLine(IntFileNo, " ")
        PrintLine(IntFileNo, " ")
        PrintLine(IntFileNo, CStr(mOutENEONE_Tbl(0)))            '人数：5人
        PrintLine(IntFileNo, CStr(mOutENEONE_Tbl(1)))            '延床面積
        FileClose(IntFileNo)

        '---------------------------------------------------
        '   テーブルクローズ
        '---------------------------------------------------
        If gcnDatabase.State = ConnectionState.Open Then
            gcnDatabase.Close()
        End If
        ' No WriteSettings call happens here before the launch, so only the connection state
        ' changes before ExeStart.
        If gcnMstDatabase.State = ConnectionState.Open Then
            gcnMstDatabase.Close()
        End If

        lblMess.Text = "一次エネルギー消費量入力値一覧表出力中・・・" & vbCrLf & " - しばらくお待ち下さい - "
        lblMess.Visible = True
        lblProcess.Text = ""
        lblProcess.Visible = True
        fraMess.Visible = True
        fraMess.BringToFront()
        System.Windows.Forms.Application.DoEvents()
        Cursor = System.Windows.Forms.Cursors.WaitCursor

        '---------------------------------------------------
        '   SUB08.EXE起動
        '---------------------------------------------------
        strExe = "EFanPlanSub08.exe"
        If intSw = 1 Then

        End If
        Call ExeStart(strExe)
        If intSw = 1 Then

        End If

        '---------------------------------------------------
        '   テーブルオープン
        '---------------------------------------------------
        OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
        ' A failed reopen exits with fraMess visible and the wait cursor still set, and the master
        ' database stays closed.
        If Open_Check() = False Then
            If gcnDatabase.State = ConnectionState.Open Then
                gcnDatabase.Close()
            End If
            Exit Sub
        Else
            OpenMstDB()
            fraMess.Visible = False
            Cursor = System.Windows.Forms.Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Launches EFanPlanSub11.exe using a SUB11.DAT file with the same six lines as SUB09.DAT, then
    ''' reopens the databases.
    ''' </summary>
    Public Sub PrintDuctSub11(ByRef intSw As Short)
        Dim ia As Short
        Dim SubFileName As String
        Dim IntFileNo As Short
        Dim strValue(4) As String
        Dim strExe As String

        '---------------------------------------------------
        '   ＳＵＢ１１．ＤＡＴファイル生成
        '---------------------------------------------------
        SubFileName = gIni.strUserFolder & "\SUB11.DAT"
        ' Deleting the previous SUB11.DAT ensures only this run's six lines are present for the
        ' launched program.
        If My.Computer.FileSystem.FileExists(SubFileName) Then
            My.Computer.FileSystem.DeleteFile(SubFileName)
        End If

        IntFileNo = FreeFile()
        FileOpen(IntFileNo, SubFileName, OpenMode.Output, OpenAccess.Write, , 256)
        PrintLine(IntFileNo, Trim(L_W.KanriNo))                  '管理NO
        PrintLine(IntFileNo, Trim(Str(intSw)))                   '処理区分＝0:標準、1:機器表を15行
        PrintLine(IntFileNo, Trim(Str(L_W.PlanNo)))              '計画Ｎｏ
        PrintLine(IntFileNo, " ")
        PrintLine(IntFileNo, " ")
        PrintLine(IntFileNo, " ")
        FileClose(IntFileNo)

        '---------------------------------------------------
        '   テーブルクローズ
        '---------------------------------------------------
        If gcnDatabase.State = ConnectionState.Open Then
            gcnDatabase.Close()
        End If
        If gcnMstDatabase.State = ConnectionState.Open Then
            gcnMstDatabase.Close()
        End If

        lblMess.Text = "空調機　経路別判定表出力中・・・" & vbCrLf & " - しばらくお待ち下さい - "
        lblMess.Visible = True
        lblProcess.Text = ""
        lblProcess.Visible = True
        fraMess.Visible = True
        fraMess.BringToFront()
        System.Windows.Forms.Application.DoEvents()
        Cursor = System.Windows.Forms.Cursors.WaitCursor

        '---------------------------------------------------
        '   SUB11.EXE起動
        '---------------------------------------------------
        strExe = "EFanPlanSub11.exe"
        If intSw = 1 Then

        End If
        Call ExeStart(strExe)
        If intSw = 1 Then

        End If

        '---------------------------------------------------
        '   テーブルオープン
        '---------------------------------------------------
        OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
        ' On a failed reopen only gcnDatabase is closed. The master connection and the wait panel
        ' are left as they were.
        If Open_Check() = False Then
            If gcnDatabase.State = ConnectionState.Open Then
                gcnDatabase.Close()
            End If
            Exit Sub
        Else
            OpenMstDB()
            fraMess.Visible = False
            Cursor = System.Windows.Forms.Cursors.Default
        End If

    End Sub

End Class
