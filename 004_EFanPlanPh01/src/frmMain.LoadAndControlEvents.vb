' Handles the main form's load and control events for a plan screen with four sets of page
' controls: an image control, text boxes for file name, sizes, scale and title, and cells of the
' flexZumen grid. Load applies the mode to gIni settings before controls are initialised. Changing
' tabs reloads that page's drawing from the work folder under the management number, and redraws a
' stored selection rectangle. Drawing selection and re-edit write a SUB02.DAT request file, run an
' external program through ExeStart, and read its reply back from the same file. Text box edits
' are copied into flexZumen for the current page L_W.ZumenID - 1, and the phase buttons end the
' current phase and hand over through LinkExe.
Imports Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports System.Drawing
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "メンバー変数"

#End Region

    ''' <summary>
    ''' Runs once when the form loads. Mode overrides go into gIni before InitiailizeControl runs,
    ''' and the window state and position are restored only after that.
    ''' </summary>
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim blnRtn As Boolean

        ' Makes the application folder the current drive and directory, so relative paths used
        ' later resolve against the program folder.
        ChDrive(My.Application.Info.DirectoryPath)
        ChDir(My.Application.Info.DirectoryPath)
        '必要なモジュールのチェック
        blnRtn = CheckExecute()
        ' When CheckExecute returns False, the form is closed and End stops the whole process, so
        ' nothing after this runs.
        If Not blnRtn Then
            Me.Close()
            End
        End If

        '[2019/06/21] MODE=119/3:営業版(改)対応 STR
        If (gMesc.MescMode <> "") Then
            ' Each known mode value sets three gIni flags together. Any other non-empty value, and
            ' an empty one, leaves gIni as it was.
            If (gMesc.MescMode = "119") Then
                gIni.intEcoMode = 1             'Eco-ICS
                gIni.intCustomer = 0            '顧客価格表示 = 無
                gIni.intEigyou = 0              '営業本体、担当営業
            ElseIf (gMesc.MescMode = "2") Then
                gIni.intEcoMode = 1             'Eco-ICS
                gIni.intCustomer = 1            '顧客価格表示 = 有
                gIni.intEigyou = 0              '営業本体、担当営業
            ElseIf (gMesc.MescMode = "3") Then
                gIni.intEcoMode = 1             'Eco-ICS
                gIni.intCustomer = 0            '顧客価格表示 = 無
                gIni.intEigyou = 1              '営業本体、担当営業
            End If
        End If
        '[2019/06/21] MODE=119/3:営業版(改)対応 END
        'Initialize
        Me.Tag = "Initialize"
        ' Tag is set to Initialize first, so txtFileName_Changed ignores calls made while the
        ' controls are being filled.
        InitiailizeControl()
        ' Window state and position come from gIni. A maximised window is pinned to 0,0, so a
        ' stored offset is not applied to it.
        Me.WindowState = gIni.intWindowState
        Me.Top = gIni.lngTop
        Me.Left = gIni.lngLeft
        If Me.WindowState = FormWindowState.Maximized Then
            Me.Top = 0
            Me.Left = 0
        End If
        Me.MaximizeBox = True
    End Sub

    '[2014/02/20] START 図面修正ボタン対応
    Private Sub tlbMain_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AlignSource.Click, AlignAll.Click, SelectNow.Click, Zoom.Click
        ' **************************************************************************
        ' * [機能]メニューボタンが押された時にモードを切り替える
        ' * [備考]
        ' ***************************************************************************

        Dim tlsMenuBtn As ToolStripItem

        ' All four tool buttons share this handler. The sender is passed on as the ToolStripItem
        ' that was clicked.
        tlsMenuBtn = eventSender
        '背景色を水色に設定する（メニュー単位）

        Call ZukeiMenuSelect(tlsMenuBtn)


    End Sub

    ''' <summary>
    ''' Reloads the drawing for page Index from the management-number subfolder of the work folder.
    ''' An empty name, or a file that Dir cannot find, clears the image and shows the placeholder
    ''' label instead.
    ''' </summary>
    Private Sub txtFileName_Changed(ByVal Index As Short)
        ' **************************************************************************
        ' * [機能]ファイル名が変更された時に図面を表示する
        ' * [備考]
        ' ***************************************************************************

        Dim strKanriNo As String
        Dim strFileName As String

        '初期表示時には処理を行わない
        If Me.Tag = "Initialize" Then Exit Sub

        'パス名の作成
        strKanriNo = gIni.strWorkFolder & "\" & L_W.KanriNo & "\"
        '既存のファイル名があれば表示

        If Trim(txtFileName(Index).Text) <> "" Then
            'ファイル名の存在チェック
            On Error Resume Next
            ' Dir returns the bare file name when the file exists and an empty string when it does
            ' not. If Dir raises an error, strFileName stays Nothing, which VB compares equal to
            ' an empty string, so the not-found branch runs.
            strFileName = Dir(strKanriNo & Trim(txtFileName(Index).Text))
            ' gstrFileName is shared with the rest of the form. With work folder W, KanriNo K and
            ' a found file a.jpg, it becomes W\K\a.jpg; when nothing is found it is just W\K\.
            gstrFileName = strKanriNo & Trim(strFileName)
            On Error GoTo 0

            If strFileName <> "" Then
                ' After the file loads, the border and placeholder label are hidden and
                ' ChangeMode(3) sets the same mode the tab change handler sets after loading.
                leadMain(Index).Load(gstrFileName, 24, 1, 1)
                leadMain(Index).BorderStyle = 0
                lblLead(Index).Visible = False
                Call ChangeMode(3)
            Else
                ' Bitmap 0 clears the image, and BorderStyle 1 restores the frame so the empty
                ' page shows with its label.
                leadMain(Index).Bitmap = 0
                leadMain(Index).BorderStyle = 1
                lblLead(Index).Visible = True
            End If
        Else
            leadMain(Index).Bitmap = 0
            leadMain(Index).BorderStyle = 1
            lblLead(Index).Visible = True

        End If
    End Sub
    '[2014/03/10] START 調整モードが加算されていたのを修正
    Private Sub leadMain_MouseUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxTalsaZa._DLeadEvents_MouseUpEvent) Handles leadMain_0.MouseUpEvent, leadMain_1.MouseUpEvent, leadMain_2.MouseUpEvent, leadMain_3.MouseUpEvent
        ' All four image controls share these mouse handlers. The LEAD_ routines get only button,
        ' shift and coordinates, not which control raised the event.
        Call LEAD_MouseUp(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
    End Sub
    Private Sub leadMain_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxTalsaZa._DLeadEvents_MouseDownEvent) Handles leadMain_0.MouseDownEvent, leadMain_1.MouseDownEvent, leadMain_2.MouseDownEvent, leadMain_3.MouseDownEvent
        Call LEAD_MouseDown(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
    End Sub
    Private Sub leadMain_MouseMoveEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxTalsaZa._DLeadEvents_MouseMoveEvent) Handles leadMain_0.MouseMoveEvent, leadMain_1.MouseMoveEvent, leadMain_2.MouseMoveEvent, leadMain_3.MouseMoveEvent
        Call LEAD_MouseMove(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
    End Sub
    Private Sub leadMain_Paint(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Call LEAD_Paint()
    End Sub
    ''' <summary>
    ''' Stops the user from opening a page past the next free one. ZumenCnt counts the pages set so
    ''' far: with ZumenCnt = 1, tabs 0 and 1 are allowed, and clicking tab 2 shows a message and
    ''' returns to tab 1.
    ''' </summary>
    Private Sub TabControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl.Click
        ' 図面選択イベント

        Dim intTabIndex As Integer
        Dim sglZumenCnt As Short

        intTabIndex = Me.TabControl.SelectedIndex
        sglZumenCnt = L_W.ZumenCnt

        ' Counts outside 0 to 2 skip the check, so once three pages are set, any tab can be
        ' chosen.
        If sglZumenCnt < 0 OrElse sglZumenCnt > 2 Then Exit Sub
        If intTabIndex > L_W.ZumenCnt Then
            MsgBox("「図面" & CStr(L_W.ZumenCnt + 1) & "」を先に設定して下さい。", vbExclamation + vbOKOnly, My.Application.Info.Title)
            Me.TabControl.SelectedIndex = L_W.ZumenCnt
            Exit Sub
        End If

    End Sub
    '[2014/03/04]　TabControlに選択変更イベント追加
    Private Sub TabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl.SelectedIndexChanged
        Dim strPicFileName As String
        Dim strKanriNo As String
        Dim Zukei As Zukei
        Dim i As Short
        Dim j As Integer
        Dim selectedIndex As Integer

        ' -1 means no tab is selected. Otherwise ZumenID becomes the one-based page number, which
        ' every other handler turns back into Index with ZumenID - 1.
        selectedIndex = Me.TabControl.SelectedIndex
        If selectedIndex = -1 Then Exit Sub
        L_W.ZumenID = selectedIndex + 1

        ' With no drawing set yet, only ZumenID is updated; layout, marking and reload are
        ' skipped.
        If L_W.ZumenCnt = 0 Then
            Exit Sub
        End If

        '図面表示位置の調整

        Me.SplitContainer1.SplitterDistance = Me.SplitContainer1.Width - 184
        ' Together with the line above, each of the four splitters keeps a 184-pixel right-hand
        ' panel, whatever the container width.
        Me.SplitContainer2.SplitterDistance = Me.SplitContainer2.Width - 184
        Me.SplitContainer3.SplitterDistance = Me.SplitContainer3.Width - 184
        Me.SplitContainer4.SplitterDistance = Me.SplitContainer4.Width - 184

        If leadMain(selectedIndex).Dock <> DockStyle.Fill Then
            leadMain(selectedIndex).Dock = DockStyle.Fill
        End If


        '既存の図形（マーキング）を削除
        For j = 1 To mcolZukeis.Count
            ' Removing item 1 as many times as the count read at loop start empties the one-based
            ' collection, so markings from the previous page are not drawn on this one.
            Call mcolZukeis.Remove(1)
        Next j

        '画面が切り替わったタイミングで写真を読む
        strKanriNo = gIni.strWorkFolder & "\" & L_W.KanriNo & "\"
        '既存のファイル名があれば表示

        If Trim(txtFileName(selectedIndex).Text) <> "" Then

            '[2020/2/19] カーソルを砂時計にする STR
            Me.Cursor = Cursors.WaitCursor()
            '[2020/2/19] カーソルを砂時計にする END
            'ファイル名の存在チェック
            On Error Resume Next
            ' Same existence check as in txtFileName_Changed: strPicFileName is the bare name or
            ' empty, and gstrFileName is the folder plus that name.
            strPicFileName = Dir(strKanriNo & Trim(txtFileName(selectedIndex).Text))
            gstrFileName = strKanriNo & Trim(strPicFileName)
            On Error GoTo 0


            If gstrFileName <> "" Then
                'ファイル名の存在チェック
                On Error Resume Next
                ' The check is run again, and its result decides between loading the file and
                ' clearing the image.
                strPicFileName = Dir(strKanriNo & Trim(txtFileName(selectedIndex).Text))
                gstrFileName = strKanriNo & Trim(strPicFileName)
                On Error GoTo 0

                If strPicFileName <> "" Then
                    ' The load arguments are the same as those in txtFileName_Changed.
                    leadMain(selectedIndex).Load(gstrFileName, 24, 1, 1)
                    leadMain(selectedIndex).BorderStyle = 0
                    lblLead(selectedIndex).Visible = False
                Else
                    leadMain(selectedIndex).Bitmap = 0
                    leadMain(selectedIndex).BorderStyle = 1
                    lblLead(selectedIndex).Visible = True
                End If
            Else
                leadMain(selectedIndex).Bitmap = 0
                leadMain(selectedIndex).BorderStyle = 1
                lblLead(selectedIndex).Visible = True
            End If

            '[2021/2/16] 20-0007 フェーズ表示中に図面間を移動すると、図面の選択ボタン表示が消える（全図面分） STR
            If CLngSafty(flexZumen(3, selectedIndex).Value) <> 0 And CLngSafty(flexZumen(4, selectedIndex).Value) <> 0 And CLngSafty(flexZumen(5, selectedIndex).Value) <> 0 And CLngSafty(flexZumen(6, selectedIndex).Value) <> 0 Then
                '図面の選択範囲がある場合は再表示する
                '図形を定義
                Zukei = New Zukei
                ' A rectangle marking is rebuilt from flexZumen cells 3 to 6 of this page only
                ' when all four are non-zero. Type 1, the value pairs 1/2 and 5/6, and a lime
                ' colour in lngValue3 describe the selection frame drawn again on the page.
                Zukei.intType = 1
                Zukei.lngValue1 = CLngSafty(flexZumen(3, selectedIndex).Value)
                Zukei.lngValue2 = CLngSafty(flexZumen(4, selectedIndex).Value)
                Zukei.lngValue5 = CLngSafty(flexZumen(5, selectedIndex).Value)
                Zukei.lngValue6 = CLngSafty(flexZumen(6, selectedIndex).Value)
                ' ColorTranslator.ToOle gives the colour as an OLE integer, the form the Zukei
                ' colour value holds here.
                Zukei.lngValue3 = ColorTranslator.ToOle(Color.Lime)
                Call mcolZukeis.Add(Zukei)
            End If
            '縮尺等が入力されていれば図面は調整モードにする
            '図面をズームアップしておく
            Call ChangeMode(3)
            '[2020/2/19] カーソルを標準に戻す STR
            Me.Cursor = Cursors.Default
            '[2020/2/19] カーソルを標準に戻す END
        End If

        'タイトルをセット
        If txtZumenName(selectedIndex).Text = "" Then
            ' An empty page title becomes the page number followed by F in full-width characters;
            ' for example, index 0 gives １Ｆ.
            txtZumenName(selectedIndex).Text = StrConv((selectedIndex + 1) & "F", VbStrConv.Wide)
        End If

        '画面に表示
        leadMain(selectedIndex).ForceRepaint()
        ' intScaleType is one-based, so it must be at least 1 for the tool item at intScaleType -
        ' 1 to be handed to ZoomAlign.
        Call ZoomAlign(tlbMain.Items(gIni.intScaleType - 1))

        '削除ボタンが表示されることの初期化
        If selectedIndex + 1 < L_W.ZumenCnt Then
            ' The delete button shows only on the last page that is set. With ZumenCnt = 3, pages
            ' 0 and 1 hide it and page 2 shows it; a page with no file name hides it below
            ' whatever its position.
            cmdDelete(selectedIndex).Visible = False
        Else
            cmdDelete(selectedIndex).Visible = True
        End If
        ' Re-selection and editing are enabled only when the page already has a file name.
        If txtFileName(selectedIndex).Text <> "" Then
            cmdRev(selectedIndex).Enabled = True
            cmdEdit(selectedIndex).Enabled = True
        Else
            cmdRev(selectedIndex).Enabled = False
            cmdEdit(selectedIndex).Enabled = False
            cmdDelete(selectedIndex).Visible = False
        End If


        '独自サブメニューボタン選択状態の初期化
        i = 4
        ' Item 4 is unchecked and item 3, the select mode button, is checked, so each page change
        ' starts in select mode.
        CType(tlbMain.Items(i), ToolStripButton).Checked = False
        CType(tlbMain.Items(i - 1), ToolStripButton).Checked = True     '選択モード
    End Sub
    ''' <summary>
    ''' Hands drawing selection to an external program through the request file SUB02.DAT in the
    ''' user folder, then reads the answer back from the same file. The page is L_W.ZumenID - 1, not
    ''' taken from which of the four buttons was clicked.
    ''' </summary>
    Private Sub cmdBrowse_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBrowse_0.Click, cmdBrowse_1.Click, cmdBrowse_2.Click, cmdBrowse_3.Click
        Dim Index As Short
        Dim SUB02Line() As String
        Dim fn As Short
        Dim Ret As Short
        Dim i As Short
        Dim fnam As String
        Dim strExeFile As String

        '図面ファイル選択
        Index = L_W.ZumenID - 1
        ReDim SUB02Line(4)

        'SUB03＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊
        fnam = gIni.strUserFolder & "\SUB02.DAT"            'SUB02:   = workfolder + \ + SUB02.DAT
        ' Any leftover request file is deleted first, so a file from an earlier run is not read as
        ' this request.
        If My.Computer.FileSystem.FileExists(fnam) Then     'Kill if exist
            Kill(fnam)
        End If
        fn = FreeFile()
        ' Thirteen lines are written: management number, page index, current file name and page
        ' folder, then nine empty lines to fill out the fixed layout.
        FileOpen(fn, fnam, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)

        PrintLine(fn, Trim(L_W.KanriNo))            '1< 管理No.   "19QE0001"
        PrintLine(fn, Trim(Str(Index)))             '2< Index = L_W.ZumenId-1 (0 to 2)
        PrintLine(fn, Trim(txtFileName(Index).Text))     '3< txtFileName(Index).Text  図面名（ファイル名）
        PrintLine(fn, gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)) '4<   gIni.strWorkFolder\ L_W.KanriNo (ex.D:\WORK\19QE0001)
        PrintLine(fn, "")                           '5< Dummy
        PrintLine(fn, "")                           '6<
        PrintLine(fn, "")                           '7<
        PrintLine(fn, "")                           '8<
        PrintLine(fn, "")                           '9<
        PrintLine(fn, "")                           '10<
        PrintLine(fn, "")                           '11<
        PrintLine(fn, "")                           '12<
        PrintLine(fn, "")                           '13<
        FileClose(fn)
        'SUB03＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊

        strExeFile = "CaltaLia.exe"
        ' The reply is read right after ExeStart returns, so this code relies on the program
        ' having finished and rewritten SUB02.DAT by then.
        Call ExeStart(strExeFile)   'SUB02 を実行

        ' The current drive and directory are reset to the application folder after the external
        ' run.
        ChDrive(My.Application.Info.DirectoryPath)
        ChDir(My.Application.Info.DirectoryPath)

        ' Errors are ignored from here to the end of the method. The first reply line is compared
        ' with -9, the cancel code.
        On Error Resume Next
        fn = FreeFile()
        FileOpen(fn, fnam, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
        ' Reads at most five reply lines. The first decides cancel, the second and third are
        ' ignored, and the fourth and fifth both set the file name, with the fifth completing the
        ' new page.
        For i = 0 To 4
            If Not EOF(fn) Then
                SUB02Line(i) = LineInput(fn)
                If Err.Number <> 0 Then Exit For
                Select Case i
                    Case 0
                        If Trim(SUB02Line(i)) = "-9" Then
                            ret = -9
                            Exit For
                        Else
                            ret = 0
                        End If
                    Case 1
                    Case 2
                    Case 3
                        txtFileName(Index).Text = SUB02Line(i)
                    Case 4
                        txtFileName(Index).Text = SUB02Line(i)

                        txtFileName(Index).SelectionStart = Len(txtFileName(Index).Text)

                        ' A fifth reply line is taken as a new drawing for this page, so the page
                        ' count grows by one.
                        L_W.ZumenCnt += 1
                        Dim DefPath As String
                        ' If ZoomDown.jpg exists in the work folder, it is copied over the new
                        ' drawing file in the page folder and then deleted, so the shown image has
                        ' that file's content.
                        DefPath = gIni.strWorkFolder & "\" & "ZoomDown.jpg"
                        If My.Computer.FileSystem.FileExists(DefPath) Then
                            My.Computer.FileSystem.CopyFile(DefPath, gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & txtFileName(Index).Text, True)
                            My.Computer.FileSystem.DeleteFile(DefPath)
                        End If
                        ' Reloads and shows the image under the new file name.
                        Call txtFileName_Changed(Index)     '図面画面を表示

                        '削除ボタンの表示抑制を解除する
                        cmdDelete(Index).Tag = ""
                    Case Else

                End Select
            Else
                Exit For
            End If
        Next i
        FileClose(fn)

        'SUB02 が中止（無条件兼商決定、または一覧表へ戻る）された時の
        '処理
        '１）Return Code = -9 （SUB02 が一覧へ戻る を選択）
        '２）SUB02 が ＥＳＣキー 押された

        'SUB03＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊
        If ret = -9 Then
            'do nothing
        Else
            ' On cancel the reply file is left in place. Otherwise it is deleted, and editing is
            ' enabled once the page has a file name.
            If My.Computer.FileSystem.FileExists(fnam) Then     'Kill if exist
                Kill(fnam)
            End If
            'SUB03＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊

            If Trim(txtFileName(Index).Text) <> "" Then
                cmdEdit(Index).Enabled = True
            End If
        End If

    End Sub
    '図面再編集（CaltaLia を "Edit" で起動し、読み込み済みの図面を編集し直す）
    Private Sub cmdEdit_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEdit_0.Click, cmdEdit_1.Click, cmdEdit_2.Click, cmdEdit_3.Click
        Dim Index As Short
        Dim SUB02Line() As String
        Dim fn As Short
        Dim ret As Short
        Dim i As Short
        Dim fnam As String

        Index = L_W.ZumenID - 1
        ReDim SUB02Line(4)

        'SUB02.DAT 作成（図面読込と同じ並び、6行目 = "Edit"）
        fnam = gIni.strUserFolder & "\SUB02.DAT"
        If My.Computer.FileSystem.FileExists(fnam) Then
            Kill(fnam)
        End If
        fn = FreeFile()
        FileOpen(fn, fnam, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)
        PrintLine(fn, Trim(L_W.KanriNo))                '1< 管理No.
        PrintLine(fn, Trim(Str(Index)))                 '2< Index = L_W.ZumenId-1
        PrintLine(fn, Trim(txtFileName(Index).Text))    '3< 編集する図面（ファイル名）
        PrintLine(fn, gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)) '4< 図面のフォルダ
        PrintLine(fn, "")                               '5<
        PrintLine(fn, "Edit")                           '6< 再編集
        ' Lines seven to thirteen are blank, keeping the thirteen-line length used by drawing
        ' selection.
        For i = 7 To 13
            PrintLine(fn, "")                           '7< - 13<
        Next
        FileClose(fn)

        Call ExeStart("CaltaLia.exe")   'SUB02 を実行

        ChDrive(My.Application.Info.DirectoryPath)
        ChDir(My.Application.Info.DirectoryPath)

        '返答：1行目 "-9" = 中止、5行目 = 編集後のファイル名
        On Error Resume Next
        fn = FreeFile()
        FileOpen(fn, fnam, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
        ' Unlike drawing selection, only the fifth reply line is used and the page count is not
        ' changed, because the page already has a drawing.
        For i = 0 To 4
            If EOF(fn) Then Exit For
            SUB02Line(i) = LineInput(fn)
            If i = 0 Then
                If Trim(SUB02Line(i)) = "-9" Then
                    ret = -9
                    Exit For
                End If
                ret = 0
            ElseIf i = 4 Then
                txtFileName(Index).Text = SUB02Line(i)
                txtFileName(Index).SelectionStart = Len(txtFileName(Index).Text)
                Call txtFileName_Changed(Index)     '図面画面を表示
            End If
        Next i
        FileClose(fn)

        ' The request file is kept when the program cancels with -9 and deleted otherwise.
        If ret <> -9 Then
            If My.Computer.FileSystem.FileExists(fnam) Then     'Kill if exist
                Kill(fnam)
            End If
        End If

    End Sub
    '[2016/10/17] START 縮尺サイズの変更を実寸情報に反映する
    Private Sub txtRealHeight_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRealHeight_0.TextChanged, txtRealHeight_1.TextChanged, txtRealHeight_2.TextChanged, txtRealHeight_3.TextChanged
        Dim Index As Short
        ' **************************************************************************
        ' * [機能]図面の設定画面縮尺率の高さの変更を実寸表に反映する
        ' * [備考]
        ' ***************************************************************************
        Index = L_W.ZumenID - 1

        ' These text handlers copy the current page's text into a fixed flexZumen cell for Index:
        ' real height 8, real width 7, scale 2 and title 9. Index comes from the current page, not
        ' from the box that raised the event, and nothing is written while flexZumen has no rows.
        If flexZumen.RowCount = 0 Then Exit Sub
        flexZumen(8, Index).Value = txtRealHeight(Index).Text
    End Sub

    Private Sub txtRealWidth_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRealWidth_0.TextChanged, txtRealWidth_1.TextChanged, txtRealWidth_2.TextChanged, txtRealWidth_3.TextChanged


        Dim Index As Short
        ' **************************************************************************
        ' * [機能]図面の設定画面の縮尺率の幅の変更を実寸情報に反映する
        ' * [備考]
        ' ***************************************************************************
        Index = L_W.ZumenID - 1

        If flexZumen.RowCount = 0 Then Exit Sub

        ' Real width goes to cell (7, Index), next to the real height in 8.
        flexZumen(7, Index).Value = txtRealWidth(Index).Text
    End Sub

    Private Sub txtScaleFactor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtScaleFactor_0.TextChanged, txtScaleFactor_1.TextChanged, txtScaleFactor_2.TextChanged, txtScaleFactor_3.TextChanged
        Dim Index As Short
        ' **************************************************************************
        ' * [機能]図面の設定画面の縮尺更新時に実寸サイズを更新する
        ' * [備考]
        ' ***************************************************************************

        Index = L_W.ZumenID - 1

        If flexZumen.RowCount = 0 Then Exit Sub

        ' Scale goes to cell (2, Index), which cmdSyncScale reads and copies to other pages.
        flexZumen(2, Index).Value = txtScaleFactor(Index).Text  '実寸テーブルに縮尺率セット
    End Sub
    '[2016/10/17] END 縮尺サイズの変更を実寸情報に反映する


    Private Sub cmdCalculate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCalculate_0.Click, cmdCalculate_1.Click, cmdCalculate_2.Click, cmdCalculate_3.Click
        Dim Index As Short


        Index = L_W.ZumenID - 1

        If flexZumen.RowCount = 0 Then Exit Sub
        ' A selected width or height of zero or less beeps and sets the scale to 0.00, which also
        ' prevents a division by zero below.
        If CLngSafty((txtSelectWidth(Index).Text)) <= 0 Or CLngSafty((txtSelectHeight(Index).Text)) <= 0 Then
            Beep()
            txtScaleFactor(Index).Text = "0.00"
            Exit Sub
        End If

        ' Scale is the square root of real area over selected area. Real 2000 x 1000 and selected
        ' 200 x 100 give sqrt(2,000,000 / 20,000) = 10, shown as 10.00.
        txtScaleFactor(Index).Text = Format(Math.Sqrt((CDblSafty((txtRealWidth(Index).Text)) * CDblSafty((txtRealHeight(Index).Text))) / (CDblSafty((txtSelectWidth(Index).Text)) * CDblSafty((txtSelectHeight(Index).Text)))), "0.00")

    End Sub
    Private Sub cmdSyncScale_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSyncScale_0.Click, cmdSyncScale_1.Click, cmdSyncScale_2.Click, cmdSyncScale_3.Click
        Dim Index As Short
        Dim i As Short
        Dim strScale As String

        Index = L_W.ZumenID - 1
        If flexZumen.RowCount = 0 Then Exit Sub
        ' A stored scale below 0.0001 counts as unset, so the click only beeps.
        If CDblSafty(flexZumen(2, Index).Value) < 0.0001 Then
            Beep()
            Exit Sub
        End If
        ' No is the default button, and choosing it leaves every page unchanged.
        If MsgBox("縮尺率 1/" & flexZumen(2, Index).Value & " を全図面の縮尺率とします。" & vbCrLf & "よろしいですか？", vbYesNo + vbDefaultButton2 + vbQuestion, My.Application.Info.Title) = vbNo Then Exit Sub
        ' The current page's scale is copied into the grid cell and scale box of each set page, 0
        ' to ZumenCnt - 1.
        For i = 0 To L_W.ZumenCnt - 1
            If i <> flexZumen.RowCount Then
                strScale = flexZumen(2, Index).Value
                flexZumen(2, i).Value = strScale
                txtScaleFactor(i).Text = strScale
            End If
        Next i

    End Sub

    Private Sub cmdNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim blnRtn As Boolean

        Me.Cursor = Cursors.WaitCursor
        ' ChangePhase(1) moves to the next phase and reports through blnRtn. The form closes only
        ' when it returns True.
        Call ChangePhase(1, blnRtn)      '次フェーズへ
        Me.Cursor = Cursors.Default

        If blnRtn = True Then
            Me.Close()
        Else
            Exit Sub
        End If


    End Sub

    Private Sub cmdExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Dim blnRtn As Boolean

        Me.Cursor = Cursors.WaitCursor
        ' ChangePhase(0) is the exit path. The form stays open when blnRtn comes back False.
        Call ChangePhase(0, blnRtn)        '終了
        Me.Cursor = Cursors.Default
        If blnRtn = True Then
            Me.Close()
        Else
            Exit Sub
        End If

    End Sub

    Private Sub txtZumenName_0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZumenName_0.TextChanged, txtZumenName_1.TextChanged, txtZumenName_2.TextChanged, txtZumenName_3.TextChanged
        Dim Index As Short

        Index = L_W.ZumenID - 1

        If flexZumen.RowCount = 0 Then Exit Sub

        ' Title edits keep cell (9, Index) in step, including the default title set on tab change.
        flexZumen(9, Index).Value = txtZumenName(Index).Text

    End Sub

    Private Sub cmdDelete_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete_0.Click, cmdDelete_1.Click, cmdDelete_2.Click, cmdDelete_3.Click
        Dim Index As Short

        Index = L_W.ZumenID - 1

        ' Cancelling the confirmation dialog disposes it and clears the button's Tag. On OK, the
        ' dialog's mintDeleteMethod is stored in the delete button's Tag.
        If frmZumenDelete.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            frmZumenDelete.Dispose()
            cmdDelete(Index).Tag = ""
            Exit Sub
        End If

        cmdDelete(Index).Tag = frmZumenDelete.mintDeleteMethod
        ' Clearing the real width, height and scale boxes fires their TextChanged handlers, which
        ' write the empty text into flexZumen for this page.
        txtFileName(Index).Text = ""
        txtSelectWidth(Index).Text = ""
        txtSelectHeight(Index).Text = ""
        txtRealWidth(Index).Text = ""
        txtRealHeight(Index).Text = ""
        txtScaleFactor(Index).Text = ""
        ' The page count drops by one, and txtFileName_Changed sees an empty name, clears the
        ' image and shows the placeholder.
        L_W.ZumenCnt -= 1
        Call txtFileName_Changed(Index)

    End Sub
    ''' <summary>
    ''' 進捗メニュークリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tlsMenuBtn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsMenuBtn1.Click, tlsMenuBtn2.Click, tlsMenuBtn4.Click, tlsMenuBtn5.Click, tlsMenuBtn6.Click, tlsMenuBtn7.Click, tlsMenuBtn8.Click, tlsMenuBtn3.Click, tlsMenuBtn52.Click, tlsMenuBtn51.Click, tlsMenuBtn53.Click
        Dim intPhaseNo As Integer
        Dim strButtonname As String

        Dim blnExe As Boolean
        ' The target phase is chosen from the sender's control name, found by late binding. Button
        ' 5 goes to phase 7 when PlanNo is below 50 and to 9 otherwise; for example, PlanNo 60
        ' gives 9, the same as tlsMenuBtn51.
        strButtonname = sender.name
        Select Case strButtonname
            Case "tlsMenuBtn1"
                intPhaseNo = 1
            Case "tlsMenuBtn2"
                intPhaseNo = 3
            Case "tlsMenuBtn3"
                intPhaseNo = 4
            Case "tlsMenuBtn4"
                intPhaseNo = 6
            Case "tlsMenuBtn5"
                If L_W.PlanNo < 50 Then
                    intPhaseNo = 7
                Else
                    intPhaseNo = 9
                End If
            Case "tlsMenuBtn51"
                intPhaseNo = 9
            Case "tlsMenuBtn52"
                intPhaseNo = 10
            Case "tlsMenuBtn53"
                intPhaseNo = 11
            Case "tlsMenuBtn6"
                intPhaseNo = 12
            Case "tlsMenuBtn7"
                intPhaseNo = 13
            Case "tlsMenuBtn8"
                intPhaseNo = 14
        End Select
        'jump先に同じ
        If L_W.PhaseNo = intPhaseNo Then
            ' Jumping to the current phase, or from phase 5 to phase 4, shows the same-screen
            ' message and does nothing else.
            MsgBox("同一画面です。", MsgBoxStyle.Exclamation, "画面JUMP")
            Exit Sub
        End If
        'フェーズ5仮決定からフェーズ4仮決定への遷移をブロック
        If L_W.PhaseNo = 5 And intPhaseNo = 4 Then
            MsgBox("同一画面です。", MsgBoxStyle.Exclamation, "画面JUMP")
            Exit Sub
        End If

        ' A phase whose gtblPhaseFlg entry is 8 cannot be entered, and the click is ignored
        ' without a message.
        If gtblPhaseFlg(intPhaseNo) = 8 Then
            Exit Sub
        End If
        '現在のフェーズを終了する
        Call ProcessPageOutImport()
        '[2016/10/28]　抹じょう申請書は実寸取込アウトポイントに関与しない
        If ProcessPageOutScale() = False Then Exit Sub

        ' PhaseNo changes only after ProcessPageOutImport has run and ProcessPageOutScale has
        ' returned True.
        L_W.PhaseNo = intPhaseNo
        blnExe = LinkExe()  '次フェーズへ
        If blnExe = True Then
            Call Close()
        Else
            ' If LinkExe fails, the form stays open, PhaseNo is set back to 3 and OpenKenDB is
            ' called with the management number and work folder.
            L_W.PhaseNo = 3
            Call OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Paint and rubber-band events from all four image controls go to shared LEAD_ routines, which
    ''' receive no arguments.
    ''' </summary>
    Private Sub leadMain_PaintEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles leadMain_0.PaintEvent, leadMain_1.PaintEvent, leadMain_2.PaintEvent, leadMain_3.PaintEvent
        Call LEAD_Paint()
    End Sub

    Private Sub leadMain_RubberBand(ByVal sender As Object, ByVal e As System.EventArgs) Handles leadMain_0.RubberBand, leadMain_1.RubberBand, leadMain_2.RubberBand, leadMain_3.RubberBand
        Call LEAD_RubberBand()

    End Sub
End Class
