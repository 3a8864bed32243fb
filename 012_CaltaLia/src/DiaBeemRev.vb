' Shows two drawings on separate tabs, the current drawing and the replacement drawing, and has
' the user set a scale for each before the values are handed to frmCompRev. Load sets the form's
' Tag, and the first Activated call fills both tabs through ProcessPageInScale, then forces a tab
' change so that TabControl_SelectedIndexChanged loads the image and redraws any earlier
' selection. A rubber band drawn on a LEAD control stores the selected rectangle for that tab in
' lngArea* and in the text boxes. The calculate buttons turn the selection and the entered real
' size into a scale, and OK copies both scales plus the replacement's rectangle and real size into
' frmCompRev.
Option Strict Off
Option Explicit On

Public Class DiaBeemRev
    ''' <summary>
    ''' Each per-tab array is declared with upper bound 2, so it has three slots, but
    ''' InitiailizeControl fills only indexes 0 and 1, which match the tab indexes.
    ''' </summary>
    Private lblLead(2) As System.Windows.Forms.Label
    Public leadMain(2) As AxTalsaZa.AxLEAD
    Private txtFileName(2) As System.Windows.Forms.TextBox
    Private txtFileNamePre(2) As System.Windows.Forms.TextBox
    Public txtSelectWidth(2) As System.Windows.Forms.TextBox
    Public txtSelectHeight(2) As System.Windows.Forms.TextBox
    Private txtRealWidth(2) As System.Windows.Forms.TextBox
    Private txtRealHeight(2) As System.Windows.Forms.TextBox
    Private txtScaleFactor(2) As System.Windows.Forms.TextBox
    Private cmdCalculate(2) As System.Windows.Forms.Button
    ''' <summary>
    ''' Selection rectangle for each tab, as stored by the rubber band handler or, for tab 0, copied
    ''' from frmImage2JPG; it is public so it can be read after the dialog closes, and a zero width
    ''' or height means no selection is redrawn.
    ''' </summary>
    Public lngAreaTop(2) As Long
    Public lngAreaLeft(2) As Long
    Public lngAreaWidth(2) As Long
    Public lngAreaHeight(2) As Long
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click, OK_Button2.Click
        Dim strMsg As String = ""
        ' CSngSafty maps both non-numeric text and 0 to zero, so either case stops OK and the
        ' first unset scale is reported; the current drawing is checked before the replacement.
        If (CSngSafty(txtScaleFactor(0).Text) = 0) Or (CSngSafty(txtScaleFactor(1).Text) = 0) Then
            If (CSngSafty(txtScaleFactor(0).Text) = 0) Then
                strMsg = "現在の図面の縮尺が設定されていません。"
            Else
                If (CSngSafty(txtScaleFactor(1).Text) = 0) Then
                    strMsg = "差替え図面の縮尺が設定されていません。"
                End If
            End If
            MsgBox(strMsg, vbInformation, Me.Text)
        Else
            ' Only the replacement drawing's (index 1) rectangle and real size are passed on; for
            ' index 0, only the scale is passed.
            frmCompRev.mBeem1 = CSngSafty(txtScaleFactor(0).Text)
            frmCompRev.mBeem2 = CSngSafty(txtScaleFactor(1).Text)
            frmCompRev.glngLeft2 = lngAreaLeft(1)
            frmCompRev.glngTop2 = lngAreaTop(1)
            frmCompRev.glngWidth2 = lngAreaWidth(1)
            frmCompRev.glngHeight2 = lngAreaHeight(1)
            ' CLngSafty rounds through CInt, so a real width entered as "1200.6" reaches
            ' frmCompRev as 1201.
            frmCompRev.glngRealWidth2 = CLngSafty(txtRealWidth(1).Text)
            frmCompRev.glngRealHeight2 = CLngSafty(txtRealHeight(1).Text)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Both cancel buttons close with DialogResult.Cancel and pass nothing to frmCompRev.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click, Cancel_Button2.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    '初期制御
    Private Sub InitiailizeControl()
        Dim i As Short
        Me.Cursor = Cursors.WaitCursor
        Me.KeyPreview = True

        '図面選択用テキストボックス
        txtFileName(0) = txtFileName_0
        txtFileName(1) = txtFileName_1
        txtFileNamePre(0) = txtFileNamePre_0
        txtFileNamePre(1) = txtFileNamePre_1
        '範囲選択表示用テキストボックス
        txtSelectWidth(0) = txtSelectWidth_0
        txtSelectWidth(1) = txtSelectWidth_1
        txtSelectHeight(0) = txtSelectHeight_0
        txtSelectHeight(1) = txtSelectHeight_1
        '縮尺表示用テキストボックス
        txtRealWidth(0) = txtRealWidth_0
        txtRealWidth(1) = txtRealWidth_1
        txtRealHeight(0) = txtRealHeight_0
        txtRealHeight(1) = txtRealHeight_1
        txtScaleFactor(0) = txtScaleFactor_0
        txtScaleFactor(1) = txtScaleFactor_1
        '縮尺計算ボタン
        cmdCalculate(0) = cmdCalculate_0
        cmdCalculate(1) = cmdCalculate_1
        'Leadコントロール
        leadMain(0) = leadMain_0
        leadMain(1) = leadMain_1
        'コントロール初期化
        For i = 0 To txtFileNamePre.GetUpperBound(0) - 1
            txtFileNamePre(i).Visible = False
        Next
        For i = 0 To txtScaleFactor.GetUpperBound(0) - 1
        Next
        'リードへの初期設定
        For i = 0 To leadMain.GetUpperBound(0) - 1
            With leadMain(i)
                .Appearance = 0
                .BorderStyle = 0
                .TabStop = False
                .FrameThickness = 0
            End With
        Next

        Me.Cursor = Cursors.Default
        ' The current drawing's selection size is only displayed, because tab 0 takes its values
        ' from frmImage2JPG.
        With txtSelectWidth(0)
            .ReadOnly = True
        End With
        With txtSelectHeight(0)
            .ReadOnly = True
        End With
        Me.MaximizeBox = True
        Me.MinimizeBox = False

        ' The containers fill the form so that the SizeChanged and tab-change handlers can set the
        ' splitter from the full width.
        TabControl.Dock = DockStyle.Fill
        SplitContainer1.Dock = DockStyle.Fill
        SplitContainer2.Dock = DockStyle.Fill
        leadMain_0.Dock = DockStyle.Fill
        leadMain_1.Dock = DockStyle.Fill

    End Sub
    ''' <summary>
    ''' Fills both tabs from the file names held by frmCompRev and currently returns True in every
    ''' case; the caller stops activation only on False.
    ''' </summary>
    Function ProcessPageInScale() As Boolean
        Dim i As Short

        ProcessPageInScale = False
        ' Marks drawing 1 of 2 as current; the tab-change handler later sets ZumenID to the
        ' selected tab index + 1, which cmdCalculate relies on.
        L_WC.ZumenID = 1
        L_WC.ZumenCnt = 2
        For i = 0 To 1
            If i = 0 Then
                ' A different file name means the old selection and scale no longer apply, so the
                ' fields are zeroed; the same name keeps them.
                If txtFileName(i).Text <> frmCompRev.gFileName0 Then
                    txtSelectWidth(i).Text = 0
                    txtSelectHeight(i).Text = 0
                    txtRealWidth(i).Text = 0
                    txtRealWidth(i).SelectionLength = 1
                    txtRealHeight(i).Text = 0
                    txtRealHeight(i).SelectionLength = 1
                    txtScaleFactor(i).Text = 0
                    lngAreaTop(i) = 0
                    lngAreaLeft(i) = 0
                    lngAreaWidth(i) = 0
                    lngAreaHeight(i) = 0
                End If
                '現在選択されている図面ファイル名
                txtFileName(i).Text = frmCompRev.gFileName0
                txtFileNamePre(i).Text = frmCompRev.gFileName0
                txtScaleFactor(i).Text = frmImage2JPG.msngScale
                txtRealWidth(i).ReadOnly = True
                txtRealWidth(i).Text = frmImage2JPG.mlngRealWidth
                txtRealHeight(i).ReadOnly = True
                txtRealHeight(i).Text = frmImage2JPG.mlngRealHeight
                txtScaleFactor(i).ReadOnly = True
                ' Hiding the button stops the scale that came from frmImage2JPG from being
                ' recalculated.
                cmdCalculate(i).Visible = False
                txtSelectWidth(i).Text = frmImage2JPG.mlngWidth
                txtSelectHeight(i).Text = frmImage2JPG.mlngHeight
                lngAreaTop(i) = frmImage2JPG.mlngTOP
                lngAreaLeft(i) = frmImage2JPG.mlngLeft
                lngAreaWidth(i) = frmImage2JPG.mlngWidth
                lngAreaHeight(i) = frmImage2JPG.mlngHeight
                txtRealWidth(i).TabStop = False
                txtRealHeight(i).TabStop = False
                txtSelectWidth(i).TabStop = False
                txtSelectHeight(i).TabStop = False
                txtScaleFactor(i).TabStop = False
            Else
                ' For the replacement drawing, only a file change resets the values; the user's
                ' earlier selection and scale survive reopening the same file.
                If txtFileName(i).Text <> frmCompRev.gFileName1 Then
                    txtSelectWidth(i).Text = 0
                    txtSelectHeight(i).Text = 0
                    txtRealWidth(i).Text = 0
                    txtRealWidth(i).SelectionLength = 1
                    txtRealHeight(i).Text = 0
                    txtRealHeight(i).SelectionLength = 1
                    txtScaleFactor(i).Text = 0
                    lngAreaTop(i) = 0
                    lngAreaLeft(i) = 0
                    lngAreaWidth(i) = 0
                    lngAreaHeight(i) = 0
                End If
                '現在選択されている図面ファイル名
                txtFileName(i).Text = frmCompRev.gFileName1
                txtFileNamePre(i).Text = frmCompRev.gFileName1
            End If
        Next
        ProcessPageInScale = True
    End Function

    ''' <summary>
    ''' Switches the controls to mode 3, the same mode that the SelectNow button sets, and fits the
    ''' image to the window.
    ''' </summary>
    Sub DisplayPage()
        Call ChangeMode(3)
        Call ZoomAlign("AlignAll")
    End Sub

    Private Sub diaBeem_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' The Load handler sets Tag to "Initialize", so this setup runs only on the first
        ' activation; later activations, such as after a message box, skip it.
        If Me.Tag = "Initialize" Then
            Me.Tag = ""
            Me.Cursor = Cursors.WaitCursor
            gstrLeadCary = "DiaBeemRev"

            ' If the fill step reports False, Tag has already been cleared, so the setup is not
            ' tried again.
            If ProcessPageInScale() = False Then Exit Sub

            '画面表示
            Call DisplayPage()
            lblMes.Text = "※「差替える図面」の縮尺を設定してください。"

            ' Moving through -1 makes sure that SelectedIndexChanged fires for index 1 even if
            ' that tab is already selected; the handler ignores the -1 step.
            TabControl.SelectedIndex = -1
            TabControl.SelectedIndex = 1
            Me.Cursor = Cursors.Default
            ' The saved window state is applied only when it is Maximized; otherwise the form
            ' keeps its designer state.
            If gIni.WinState_01 = FormWindowState.Maximized Then
                Me.WindowState = CType(gIni.WinState_01, FormWindowState)
            End If

            Me.Tag = ""
        End If
    End Sub

    Private Sub diaBeem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Tag = "Initialize"
        Call InitiailizeControl()
    End Sub


    Private Sub TabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl.SelectedIndexChanged
        Dim i As Integer
        Dim intIDX As Integer
        Dim strDirName As String
        Dim strFileName As String
        Dim Zukei As ZukeiComp

        ' SelectedIndex is -1 while no tab is selected; the Activated handler passes through -1 to
        ' force a change.
        intIDX = TabControl.SelectedIndex
        If intIDX = -1 Then Exit Sub

        ' Keeps the right-hand input panel mintPanelWidth px wide. It is skipped when the container
        ' is too narrow, because the distance would be out of range.
        If SplitContainer1.Width < mintPanelWidth + SplitContainer1.Panel1MinSize Then
        Else
            SplitContainer1.SplitterDistance = SplitContainer1.Width - mintPanelWidth
        End If
        If SplitContainer2.Width < mintPanelWidth + SplitContainer2.Panel1MinSize Then
        Else
            SplitContainer2.SplitterDistance = SplitContainer2.Width - mintPanelWidth
        End If

        ' Keeps ZumenID one-based and in step with the visible tab so that cmdCalculate picks the
        ' matching controls.
        L_WC.ZumenID = intIDX + 1
        '現在の図形情報を削除
        For i = 1 To mcolZukeis.Count
            mcolZukeis.Remove((1))
        Next i

        strDirName = ""
        If Trim(txtFileName(intIDX).Text) <> "" Then
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            On Error Resume Next
            strFileName = Dir(strDirName & Trim(txtFileName(intIDX).Text), vbNormal)
            gstrFileName = txtFileName(intIDX).Text
            On Error GoTo 0
            ' The image is loaded only when Dir finds the file; otherwise the bitmap is cleared
            ' and a border is shown, so that the empty area can still be seen.
            If gstrFileName <> "" Then
                On Error Resume Next
                strFileName = Dir(strDirName & Trim(txtFileName(intIDX).Text), vbNormal)
                gstrFileName = txtFileName(intIDX).Text
                On Error GoTo 0
                If strFileName <> "" Then
                    leadMain(intIDX).Load(gstrFileName, 24, 1, 1)
                    leadMain(intIDX).BorderStyle = 0
                Else
                    leadMain(intIDX).Bitmap = 0
                    leadMain(intIDX).BorderStyle = 1
                End If
            Else
                leadMain(intIDX).Bitmap = 0
                leadMain(intIDX).BorderStyle = 1
            End If

            '前回の選択状況の描画
            If lngAreaWidth(intIDX) <> 0 And lngAreaHeight(intIDX) <> 0 Then
                Zukei = New ZukeiComp
                Zukei.intType = 1
                Zukei.lngValue1 = lngAreaLeft(intIDX)
                Zukei.lngValue2 = lngAreaTop(intIDX)
                Zukei.lngValue5 = lngAreaWidth(intIDX)
                Zukei.lngValue6 = lngAreaHeight(intIDX)
                '１色目の設定
                Zukei.lngValue3 = ColorTranslator.ToOle(Color.Lime)
                mcolZukeis.Add(Zukei)
            End If

            '画面表示
            Call ChangeMode(3)
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End If

        '再描画
        leadMain(intIDX).ForceRepaint()
        'サイズ調整
        Call ZoomAlign("AlignAll")
    End Sub


    Private Sub tlbMain_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AlignAll.Click, AlignSource.Click, SelectNow.Click, Zoom.Click
        Dim Button As System.Windows.Forms.ToolStripItem = eventSender
        Call ZukeiMenuSelect(Button)
    End Sub
    ''' <summary>
    ''' Acts on the LEAD control of the selected tab; the three Align cases set the destination
    ''' rectangle only when a bitmap is loaded, but they set the paint mode in every case.
    ''' </summary>
    Sub ZukeiMenuSelect(ByVal Button As System.Windows.Forms.ToolStripButton)
        Dim intIDX As Integer
        intIDX = TabControl.SelectedIndex
        With leadMain(intIDX)
            Select Case Button.Name
                Case "AlignSource"
                    '実際の大きさで表示
                    If .Bitmap <> 0 Then
                        ' Actual size: the destination equals the bitmap's pixel size, and the
                        ' clip matches it.
                        .SetDstRect(0, 0, .BitmapWidth, .BitmapHeight)
                        .SetDstClipRect(.DstLeft, .DstTop, .DstWidth, .DstHeight)
                    End If
                    .PaintSizeMode = 0
                    .ForceRepaint()
                Case "AlignAll"
                    '全体表示
                    If leadMain(intIDX).Bitmap <> 0 Then
                        ' Fits the whole bitmap while keeping its aspect ratio. For example, a
                        ' 2000x3000 bitmap in an 800x600 control gives 2.5 < 5, so the height is
                        ' fitted: 600 high and 600*2000/3000 = 400 wide.
                        If leadMain(intIDX).BitmapWidth / leadMain(intIDX).Width < .BitmapHeight / .Height Then
                            .SetDstRect(0, 0, .Height * .BitmapWidth / .BitmapHeight, .Height)
                        Else
                            .SetDstRect(0, 0, .Width, .Width * .BitmapHeight / .BitmapWidth)
                        End If
                        .SetDstClipRect(.DstLeft, .DstTop, .DstWidth, .DstHeight)
                    End If
                    .PaintSizeMode = 3
                    .ForceRepaint()
                Case "AlignWidth"
                    '幅にあわせる
                    If .Bitmap <> 0 Then
                        If .BitmapWidth / leadMain(intIDX).Width < .BitmapHeight / leadMain(intIDX).Height Then
                            .SetDstRect(0, 0, .Width, .Width * .BitmapHeight / .BitmapWidth)
                        Else
                            .SetDstRect(0, 0, .Width, .Width * .BitmapHeight / .BitmapWidth)
                        End If
                    End If
                    .PaintSizeMode = 2
                    .ForceRepaint()
                Case "SelectNow"
                    ' SelectNow returns to mode 3, in which the rubber band selects an area; Zoom
                    ' sets mode 1, the only mode in which the mouse-up handler zooms.
                    Call ChangeMode(3)
                Case "Zoom"
                    Call ChangeMode(1)
                Case Else
            End Select
        End With
    End Sub
    '縮尺計算
    Private Sub cmdCalculate_0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalculate_0.Click, cmdCalculate_1.Click
        Dim Index As Short
        ' Uses ZumenID rather than the sender, so both buttons act on the tab that was last
        ' selected.
        Index = L_WC.ZumenID - 1
        If CLngSafty(txtSelectWidth(Index).Text) > 0 And CLngSafty(txtSelectHeight(Index).Text) > 0 Then
            ' The scale is the square root of the real area divided by the selected pixel area.
            ' For example, a real size of 2000x1000 over a selection of 400x200 gives
            ' sqrt(2000000/80000) = 5, shown as "5.00".
            txtScaleFactor(Index).Text = Format(Math.Sqrt(CDblSafty(txtRealWidth(Index).Text) * CDblSafty(txtRealHeight(Index).Text) _
                                                          / (CDblSafty(txtSelectWidth(Index).Text) * CDblSafty(txtSelectHeight(Index).Text))), "0.00")
        Else
            ' Without a positive selection the result would divide by zero, so the handler beeps
            ' and shows "0.00", which OK then rejects.
            Beep()
            txtScaleFactor(Index).Text = "0.00"
        End If
    End Sub

    '実長・係数に数値以外を入れた場合の対応関数
    '戻り値：Integer
    '引き数：ByRef vntValue = 実長・係数
    Public Function CLngSafty(ByRef vntValue As String) As Integer
        '数値変換できないか・・・
        If Not IsNumeric(vntValue) Then
            CLngSafty = 0 '変換できなければ０を返す
            Exit Function
        End If
        '空の場合は・・・
        If Trim(vntValue) = "" Then
            CLngSafty = 0        '空なら０を返す
            Exit Function
        End If
        'それ以外は
        CLngSafty = CInt(vntValue)
    End Function


    '実長・係数に数値以外を入れた場合の対応関数
    '戻り値：Double
    '引き数：ByRef vntValue = 実長・係数
    Public Function CDblSafty(ByRef vntValue As String) As Double
        '数値変換できないか・・・
        If Not IsNumeric(vntValue) Then
            CDblSafty = 0# '変換できなければ０を返す
            Exit Function
        End If
        '空の場合は・・・
        If Trim(vntValue) = "" Then
            CDblSafty = 0#        '空なら０を返す
            Exit Function
        End If
        'それ以外は
        CDblSafty = CDbl(vntValue)
    End Function

    ''' <summary>
    ''' Returns 0 for text that is not numeric; otherwise the value is narrowed to Single, which OK
    ''' uses both to test for an unset scale and to pass the scale on.
    ''' </summary>
    Public Function CSngSafty(ByRef vntValue As String) As Single
        '数値変換できないか・・・
        If Not IsNumeric(vntValue) Then
            CSngSafty = 0.0! '変換できなければ０を返す
            Exit Function
        End If
        CSngSafty = CSng(vntValue)
    End Function

    Private Sub leadMain_0_MouseDownEvent(ByVal sender As System.Object, ByVal e As AxTalsaZa._DLeadEvents_MouseDownEvent) Handles leadMain_0.MouseDownEvent, leadMain_1.MouseDownEvent

    End Sub
    Private Sub leadMain_0_MouseMoveEvent(ByVal sender As Object, ByVal e As AxTalsaZa._DLeadEvents_MouseMoveEvent) Handles leadMain_0.MouseMoveEvent, leadMain_1.MouseMoveEvent

    End Sub

    ''' <summary>
    ''' Zooms by a factor of 1.2 on mouse-up while mintCurrentMode is 1; button 1 zooms in and any
    ''' other button zooms out.
    ''' </summary>
    Private Sub leadMain_0_MouseUpEvent(ByVal sender As Object, ByVal e As AxTalsaZa._DLeadEvents_MouseUpEvent) Handles leadMain_0.MouseUpEvent, leadMain_1.MouseUpEvent
        Dim Index As Short
        Dim intTop As Integer
        Dim intLeft As Integer
        Dim intWidth As Integer
        Dim intHeight As Integer
        Dim intMouseX As Integer
        Dim intMouseY As Integer

        Index = TabControl.SelectedIndex
        With leadMain(Index)
            Select Case mintCurrentMode
                Case 1
                    If .DstWidth <= 0 Or .DstHeight <= 0 Then Exit Sub
                    intMouseX = c2bX(e.x)
                    intMouseY = c2bY(e.y)
                    'Command 0 = クリック、1 = シフト + クリック
                    '       2 = Ctrl + クリック、4 = Alt + クリック
                    If e.button = 1 Then
                        ' Caps the destination at 10000 and floors it at 100 in both directions,
                        ' beeping instead of zooming past either limit.
                        If .DstWidth * 1.2 > 10000 Or .DstHeight * 1.2 > 10000 Then
                            Beep()
                            Exit Sub
                        End If
                        intWidth = .DstWidth * 1.2
                        intHeight = .DstHeight * 1.2
                    Else
                        If .DstWidth / 1.2 < 100 Or .DstHeight / 1.2 < 100 Then
                            Beep()
                            Exit Sub
                        End If
                        intWidth = .DstWidth / 1.2
                        intHeight = .DstHeight / 1.2
                    End If

                    ' Keeps the clicked point under the cursor: the c2bX value is scaled to the
                    ' new width and the cursor x is subtracted. For example, 500*1200/1000 - 300 =
                    ' 300 gives a left of -300; a result of zero or less pins the image at 0.
                    intMouseX = intMouseX * intWidth / .SrcWidth - e.x
                    intMouseY = intMouseY * intHeight / .SrcHeight - e.y
                    If intMouseX > 0 Then
                        intLeft = -intMouseX
                    Else
                        intLeft = 0
                    End If
                    If intMouseY > 0 Then
                        intTop = -intMouseY
                    Else
                        intTop = 0
                    End If
                    .SetDstRect(intLeft, intTop, intWidth, intHeight)
                    .SetDstClipRect(intLeft, intTop, intWidth, intHeight)
                    .PaintSizeMode = 4
                    ' The zoom percentage follows the new width. For example, a width of 1200 over
                    ' a source width of 1000 gives 120.
                    .PaintZoomFactor = intWidth / .SrcWidth * 100
                    .ForceRepaint()
                Case Else
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Draws the shapes in mcolZukeis over the image on each paint, first all shapes and then the
    ''' selection marks of the selected ones, on a device context that must be released afterwards.
    ''' </summary>
    Private Sub leadMain_0_PaintEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles leadMain_0.PaintEvent, leadMain_1.PaintEvent
        Dim Zukei As ZukeiComp
        Dim intView As Integer
        Dim intIDX As Integer
        intIDX = TabControl.SelectedIndex
        With leadMain(intIDX)
            ' Stops when there is no image or no destination, so that the ratio below never
            ' divides by zero.
            If .SrcWidth = 0 Or .DstWidth = 0 Then Exit Sub
            If mcolZukeis.Count = 0 Then Exit Sub
            ' Publishes the current mapping in L_WC for the shapes to use. For example, with
            ' DstLeft -300, SrcWidth 1000 and DstWidth 1200, OffsetX is 250; OffsetY uses the same
            ' width ratio.
            L_WC.Ratio = .DstWidth / .SrcWidth
            L_WC.OffsetX = -.DstLeft * .SrcWidth / .DstWidth
            L_WC.OffsetY = -.DstTop * .SrcWidth / .DstWidth
            intView = .GetClientDC
            For Each Zukei In mcolZukeis
                Zukei.Draw(intView)
            Next
            For Each Zukei In mcolZukeis
                If Zukei.blnSelect Then Zukei.DrawSelect(intView)
            Next
            .ReleaseClientDC()
        End With
    End Sub

    '---LEADコントロールラバーバンド-------------------------------------------
    '機能：ラバーバンドボックスの描画
    '---------------------------------------------------------------------------
    Private Sub leadMain_0_RubberBand(ByVal sender As Object, ByVal e As System.EventArgs) Handles leadMain_0.RubberBand, leadMain_1.RubberBand
        Dim intIDX As Short
        Dim Index As Short
        Dim intTOP As Integer
        Dim intLeft As Integer
        Dim intWidth As Integer
        Dim intHeight As Integer
        Dim sngValueWidth As Single
        Dim sngValueHeight As Single
        Dim Zukei As ZukeiComp

        With leadMain(TabControl.SelectedIndex)
            ' A band dragged up or to the left has a negative size, so the start is moved back by
            ' that size. For example, left 300 with width -100 becomes left 200 with width 100.
            If .RubberBandWidth < 0 Then
                intLeft = .RubberBandLeft + .RubberBandWidth
                intWidth = .RubberBandWidth * -1
            Else
                intLeft = .RubberBandLeft
                intWidth = .RubberBandWidth
            End If
            If .RubberBandHeight < 0 Then
                intTOP = .RubberBandTop + .RubberBandHeight
                intHeight = .RubberBandHeight * -1
            Else
                intTOP = .RubberBandTop
                intHeight = .RubberBandHeight
            End If
            intLeft = c2bX(intLeft)
            intTOP = c2bY(intTOP)
            intWidth = c2bW(intWidth)
            intHeight = c2bH(intHeight)
            ' A zero-size band, such as a plain click, leaves the stored selection unchanged.
            If intWidth = 0 Or intHeight = 0 Then Exit Sub

            Index = TabControl.SelectedIndex

            '指定範囲をコントロールで保持
            txtSelectWidth(Index).Text = intWidth
            txtSelectHeight(Index).Text = intHeight
            lngAreaLeft(Index) = intLeft
            lngAreaTop(Index) = intTOP
            lngAreaWidth(Index) = intWidth
            lngAreaHeight(Index) = intHeight

            '描画クリア
            For intIDX = 1 To mcolZukeis.Count
                mcolZukeis.Remove((1))
            Next
            '図形情報の作成
            Zukei = New ZukeiComp
            Zukei.intType = 1
            Zukei.lngValue1 = intLeft
            Zukei.lngValue2 = intTOP
            Zukei.lngValue5 = intWidth
            Zukei.lngValue6 = intHeight
            '１色目の設定
            Zukei.lngValue3 = ColorTranslator.ToOle(Color.Lime)
            '図形情報の追加()
            mcolZukeis.Add(Zukei)
            Zukei = Nothing
            .ForceRepaint()

            '縮尺の初期値設定
            If Index = 0 Then
                sngValueWidth = intWidth * frmImage2JPG.msngScale
                sngValueHeight = intHeight * frmImage2JPG.msngScale
                txtRealWidth(Index).Text = Format(sngValueWidth, "0")
                txtRealHeight(Index).Text = Format(sngValueHeight, "0")
            Else
                txtRealWidth(Index).Focus()
            End If
        End With
    End Sub

    ''' <summary>
    ''' The wheel event arrives on the form, so the location is converted to the LEAD control's
    ''' client coordinates before the same 1.2 zoom used for mouse-up is applied.
    ''' </summary>
    Private Sub DiaBeemRev_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseWheel
        Dim zombie As Integer
        Dim zombieWheel As Short
        Dim Index As Short
        With e
            zombie = .Delta
            zombieWheel = 0
        End With
        ' A negative delta zooms out; zero or positive zooms in.
        If zombie < 0 Then
            zombieWheel = -1
        Else
            zombieWheel = 1
        End If
        Index = TabControl.SelectedIndex
        With leadMain(Index)
            If .DstWidth <= 0 Or .DstHeight <= 0 Then Exit Sub
            ' Zooms only while the LEAD control has focus; Focus is called again at the end so
            ' that later wheel turns keep zooming.
            If .Focused = False Then Exit Sub

            gstrLeadCary = "DiaBeemRev"

            Dim intWidth As Integer
            Dim intHeight As Integer
            Dim intLeft As Integer
            Dim intTOP As Integer
            Dim intMouseX As Integer
            Dim intMouseY As Integer
            Dim intX As Integer
            Dim intY As Integer
            Dim ptLead As System.Drawing.Point = .PointToClient(Me.PointToScreen(e.Location))
            intX = ptLead.X
            intY = ptLead.Y
            intMouseX = c2bX(intX)
            intMouseY = c2bY(intY)

            If zombieWheel = 1 Then
                If .DstWidth * 1.2 > 10000 Or .DstHeight * 1.2 > 10000 Then
                    Beep()
                    Exit Sub
                End If
                intWidth = .DstWidth * 1.2
                intHeight = .DstHeight * 1.2
            Else
                If .DstWidth / 1.2 < 100 Or .DstHeight / 1.2 < 100 Then
                    Beep()
                    Exit Sub
                End If
                intWidth = .DstWidth / 1.2
                intHeight = .DstHeight / 1.2
            End If

            ' Anchors the zoom at the cursor position in the same way as the mouse-up zoom; a
            ' result of zero or less pins the edge at 0.
            intMouseX = intMouseX * intWidth / .SrcWidth - intX
            intMouseY = intMouseY * intHeight / .SrcHeight - intY
            If intMouseX > 0 Then
                intLeft = -intMouseX
            Else
                intLeft = 0
            End If
            If intMouseY > 0 Then
                intTOP = -intMouseY
            Else
                intTOP = 0
            End If
            .SetDstRect(intLeft, intTOP, intWidth, intHeight)
            .SetDstClipRect(intLeft, intTOP, intWidth, intHeight)
            .PaintSizeMode = 4
            .PaintZoomFactor = intWidth / .SrcWidth * 100
            .ForceRepaint()
            .Focus()
        End With
    End Sub

    Private Sub DiaBeemRev_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
    End Sub

    ''' <summary>
    ''' Width in pixels of the right-hand input panel, which the splitter code keeps fixed.
    ''' </summary>
    Private mintPanelWidth As Short = 193

    ''' <summary>
    ''' On every size change, both splitters are moved so the right-hand panel stays mintPanelWidth
    ''' wide. For example, a container 800 wide gets a splitter distance of 607.
    ''' </summary>
    Private Sub DiaBeemRev_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        If SplitContainer1.Width < mintPanelWidth + SplitContainer1.Panel1MinSize Then
        Else
            SplitContainer1.SplitterDistance = SplitContainer1.Width - mintPanelWidth
        End If
        If SplitContainer2.Width < mintPanelWidth + SplitContainer2.Panel1MinSize Then
        Else
            SplitContainer2.SplitterDistance = SplitContainer2.Width - mintPanelWidth
        End If
    End Sub
End Class
