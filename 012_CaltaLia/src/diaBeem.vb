' Lets the user set a scale factor for each of two drawings. Each tab shows one image file in an
' AxLEAD viewer, the user drags a rubber band over a feature, types its real width and height, and
' Calculate derives the scale. Load sets Tag to "Initialize", so the first Activated call copies
' file names from frmComp, resets the fields of any changed file and selects tab 0, which loads
' the image. The selected tab index picks the viewer and text boxes from the control arrays and
' sets L_WC.ZumenID, which Calculate reads back. Marks on the image live in mcolZukeis and are
' drawn in the PaintEvent, and OK hands both scales to frmComp.
Option Strict Off
Option Explicit On
Public Class diaBeem

    ''' <summary>
    ''' The control arrays have three slots, but InitiailizeControl fills only indices 0 and 1, one
    ''' per drawing. The handlers index them with the selected tab, so tab 0 is drawing 1 and tab 1
    ''' is drawing 2.
    ''' </summary>
    Private lblLead() As Label = New Label(2) {}
	Public leadMain() As AxTalsaZa.AxLEAD = New AxTalsaZa.AxLEAD(2) {}
	Private txtFileName() As System.Windows.Forms.TextBox = New System.Windows.Forms.TextBox(2) {}
	Private txtFileNamePre() As System.Windows.Forms.TextBox = New System.Windows.Forms.TextBox(2) {}
	Public txtSelectWidth() As System.Windows.Forms.TextBox = New System.Windows.Forms.TextBox(2) {}
	Public txtSelectHeight() As System.Windows.Forms.TextBox = New System.Windows.Forms.TextBox(2) {}
	Private txtRealWidth() As System.Windows.Forms.TextBox = New System.Windows.Forms.TextBox(2) {}
	Private txtRealHeight() As System.Windows.Forms.TextBox = New System.Windows.Forms.TextBox(2) {}
	Private txtScaleFactor() As System.Windows.Forms.TextBox = New System.Windows.Forms.TextBox(2) {}
	Private cmdCalculate() As System.Windows.Forms.Button = New System.Windows.Forms.Button(2) {}

	''' <summary>
	''' These hold the last rubber-band selection per drawing, as the c2b conversions returned it.
	''' The tab handler uses them to rebuild the green mark when a tab is shown again, and
	''' ProcessPageInScale zeroes them when the file changes.
	''' </summary>
	Private lngAreaTop() As Long = New Long(2) {}
	Private lngAreaLeft() As Long = New Long(2) {}
	Private lngAreaWidth() As Long = New Long(2) {}
	Private lngAreaHeight() As Long = New Long(2) {}

	''' <summary>
	''' Pixel width kept to the right of each splitter. The tab and size handlers set
	''' SplitterDistance to the container width minus this value.
	''' </summary>
	Private mintPanelWidth As Short = 193

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

		Dim mstrErrMessage As String = ""

		' A scale box that is blank or not numeric counts as zero through CSngSafty. So does
		' "0.00", which is what Calculate writes on bad input, so the dialog cannot close with OK
		' until both scales are computed. When both are zero, the ElseIf order reports drawing 1
		' first.
		If CSngSafty(txtScaleFactor(0).Text) = 0 Or CSngSafty(txtScaleFactor(1).Text) = 0 Then
			If CSngSafty(txtScaleFactor(0).Text) = 0 Then
				mstrErrMessage = "合成用図面１の縮尺が設定されていません。"
			ElseIf CSngSafty(txtScaleFactor(1).Text) = 0 Then 
				mstrErrMessage = "合成用図面２の縮尺が設定されていません。"
			End If
			MsgBox(mstrErrMessage, MsgBoxStyle.Information, Me.Text)
		Else
            ' Both scales are written to frmComp before the dialog result is set, so the caller
            ' can read them once ShowDialog returns OK.
            frmComp.mBeem1 = CSngSafty(txtScaleFactor(0).Text)
            frmComp.mBeem2 = CSngSafty(txtScaleFactor(1).Text)
            DialogResult = System.Windows.Forms.DialogResult.OK
            Close()
		End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Runs from Load, before the first Activated, so the arrays are filled before
    ''' ProcessPageInScale and the tab handler index into them.
    ''' </summary>
    Private Sub InitiailizeControl()

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        KeyPreview = True

        txtFileName(0) = txtFileName_0
        txtFileName(1) = txtFileName_1
        txtFileNamePre(0) = txtFileNamePre_0
        txtFileNamePre(1) = txtFileNamePre_1
        txtSelectWidth(0) = txtSelectWidth_0
        txtSelectWidth(1) = txtSelectWidth_1
        txtSelectHeight(0) = txtSelectHeight_0
        txtSelectHeight(1) = txtSelectHeight_1
        txtRealWidth(0) = txtRealWidth_0
        txtRealWidth(1) = txtRealWidth_1
        txtRealHeight(0) = txtRealHeight_0
        txtRealHeight(1) = txtRealHeight_1
        txtScaleFactor(0) = txtScaleFactor_0
        txtScaleFactor(1) = txtScaleFactor_1
        cmdCalculate(0) = cmdCalculate_0
        cmdCalculate(1) = cmdCalculate_1
        leadMain(0) = leadMain_0
        leadMain(1) = leadMain_1

        Dim intCtr As Short
        ' GetUpperBound(0) is 2 for these three-slot arrays, so the loop bound of 1 covers exactly
        ' the two filled entries and never reaches the empty third slot.
        For intCtr = 0 To txtFileNamePre.GetUpperBound(0) - 1
            txtFileNamePre(intCtr).Visible = False
        Next

        For intCtr = 0 To txtScaleFactor.GetUpperBound(0) - 1
        Next

        For intCtr = 0 To leadMain.GetUpperBound(0) - 1
            With leadMain(intCtr)
                .Appearance = 0
                .BorderStyle = 0
                .TabStop = False
                .FrameThickness = 0
            End With
        Next

        Me.Cursor = System.Windows.Forms.Cursors.Default

        ' Only drawing 1's selection size boxes are made read-only. Both drawings' boxes are
        ' filled by the RubberBand handler.
        With txtSelectWidth_0
            .ReadOnly = True
        End With

        With txtSelectHeight_0
            .ReadOnly = True
        End With

        Me.MaximizeBox = True
        Me.MinimizeBox = False

        ' Filling the panel, both split containers and both viewers makes each viewer's Width and
        ' Height follow the form size. The AlignAll fit calculation reads those sizes.
        Panel_M.Dock = DockStyle.Fill
        SplitContainer1.Dock = DockStyle.Fill
        SplitContainer2.Dock = DockStyle.Fill
        leadMain_0.Dock = DockStyle.Fill
        leadMain_1.Dock = DockStyle.Fill

    End Sub

    ''' <summary>
    ''' Called once from Activated. For each drawing, a file name that differs from frmComp's
    ''' current one clears the selection, the real sizes, the scale and the stored area, so a stale
    ''' scale is never kept for a new file. A file that is unchanged keeps its earlier values. The
    ''' function returns True in every case.
    ''' </summary>
    Public Function ProcessPageInScale() As Boolean
        Dim intCtr As Short

        L_WC.ZumenID = 1 'Zumen1
        L_WC.ZumenCnt = 2

        For intCtr = 0 To 1
            If intCtr = 0 Then
                If txtFileName(intCtr).Text <> frmComp.gFileName0 Then
                    txtSelectWidth(intCtr).Text = 0
                    txtSelectHeight(intCtr).Text = 0
                    txtRealWidth(intCtr).Text = 0
                    ' Setting SelectionLength to 1 on the freshly written "0" selects that
                    ' character, so typing replaces it.
                    txtRealWidth(intCtr).SelectionLength = 1
                    txtRealHeight(intCtr).Text = 0
                    txtRealHeight(intCtr).SelectionLength = 1
                    txtScaleFactor(intCtr).Text = 0
                    lngAreaTop(intCtr) = 0
                    lngAreaLeft(intCtr) = 0
                    lngAreaWidth(intCtr) = 0
                    lngAreaHeight(intCtr) = 0
                End If
                txtFileName(intCtr).Text = frmComp.gFileName0
                txtFileNamePre(intCtr).Text = frmComp.gFileName0
            Else
                If txtFileName(intCtr).Text <> frmComp.gFileName1 Then
                    txtSelectWidth(intCtr).Text = 0
                    txtSelectHeight(intCtr).Text = 0
                    txtRealWidth(intCtr).Text = 0
                    txtRealWidth(intCtr).SelectionLength = 1
                    txtRealHeight(intCtr).Text = 0
                    txtRealHeight(intCtr).SelectionLength = 1
                    txtScaleFactor(intCtr).Text = 0
                    lngAreaTop(intCtr) = 0
                    lngAreaLeft(intCtr) = 0
                    lngAreaWidth(intCtr) = 0
                    lngAreaHeight(intCtr) = 0
                End If
                txtFileName(intCtr).Text = frmComp.gFileName1
                txtFileNamePre(intCtr).Text = frmComp.gFileName1
            End If

        Next
        ProcessPageInScale = True

    End Function

    Public Sub DisplayPage()

        ' Runs before any tab is selected, so it acts on the viewer of the tab index current at
        ' that moment.
        Call ChangeMode(3)
        Call ZoomAlign("AlignAll")

    End Sub

    Private Sub diaBeem_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' Activated fires every time the form regains focus. The Tag check limits this block to
        ' the first activation after Load.
        If Me.Tag = "Initialize" Then
            Me.Tag = ""
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            gstrLeadCary = "DiaBeem"

            If ProcessPageInScale() = False Then Exit Sub

            Call DisplayPage()

            ' Going through -1 forces SelectedIndexChanged to fire even when tab 0 is already
            ' selected, so the first image is loaded. The handler ignores the -1 step.
            TabControl.SelectedIndex = -1
            TabControl.SelectedIndex = 0

            Me.Cursor = System.Windows.Forms.Cursors.Default

            If gIni.WinState_01 = System.Windows.Forms.FormWindowState.Maximized Then
                Me.WindowState = gIni.WinState_01
            End If

            Me.Tag = ""

        End If

    End Sub

    Private Sub diaBeem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Tag = "Initialize"

        InitiailizeControl()

    End Sub

    Private Sub TabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl.SelectedIndexChanged
        '*************************************************************************************************************
        '  機能      :  タブが変更された時の発生イベントルーチン（leadMain）
        '
        '  Parameite :  sender => 対象オブジェクト
        '               e      => イベント引き継ぎ変数

        '*************************************************************************************************************
        Dim intCtr As Integer
        Dim intIndex As Integer

        intIndex = TabControl.SelectedIndex

        ' The -1 set by Activated only forces a second change event, so nothing is done for it.
        If intIndex = -1 Then
            Exit Sub
        End If

        ' Below 193 plus the panel minimum, Width - 193 would be out of range, which SplitterDistance rejects.
        If SplitContainer1.Width < mintPanelWidth + SplitContainer1.Panel1MinSize Then
        Else
            SplitContainer1.SplitterDistance = SplitContainer1.Width - mintPanelWidth
        End If

        ' Example: with a width of 800 and a smaller Panel1MinSize, SplitterDistance becomes 607,
        ' leaving 193 pixels for the splitter bar and the right panel. Narrower containers keep
        ' their current splitter.
        If SplitContainer2.Width < mintPanelWidth + SplitContainer2.Panel1MinSize Then
        Else
            SplitContainer2.SplitterDistance = SplitContainer2.Width - mintPanelWidth
        End If

        ' Calculate recovers the tab index as ZumenID - 1, so this line is what ties the Calculate
        ' buttons to the visible drawing.
        L_WC.ZumenID = intIndex + 1
        ' The mark list is shared by both viewers, so it is emptied on every tab switch and
        ' rebuilt below only from the new tab's stored area.
        mcolZukeis.Clear()

        For intCtr = 1 To mcolZukeis.Count
            mcolZukeis.Remove(1)
        Next intCtr

        Dim FileName As String
        Dim strPath As String


        '--- lead
        strPath = ""
        If Trim(txtFileName(intIndex).Text) <> "" Then
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            On Error Resume Next
            ' Dir returns an empty string when no file matches. Errors from a malformed name are
            ' suppressed by On Error Resume Next and leave FileName as it was.
            FileName = Dir(strPath & Trim(txtFileName(intIndex).Text))
            gstrFileName = txtFileName(intIndex).Text
            On Error GoTo 0
            If gstrFileName <> "" Then
                On Error Resume Next
                FileName = Dir(strPath & Trim(txtFileName(intIndex).Text))
                gstrFileName = txtFileName(intIndex).Text
                On Error GoTo 0
                If FileName <> "" Then
                    ' A file that exists is loaded into the viewer and its border is hidden.
                    ' Otherwise the bitmap is cleared and a border is shown instead.
                    leadMain(intIndex).Load(gstrFileName, 24, 1, 1)
                    leadMain(intIndex).BorderStyle = 0
                Else
                    leadMain(intIndex).Bitmap = 0
                    leadMain(intIndex).BorderStyle = 1
                End If
            Else
                leadMain(intIndex).Bitmap = 0
                leadMain(intIndex).BorderStyle = 1
            End If
            '--- Display Area

            If lngAreaWidth(intIndex) <> 0 And lngAreaHeight(intIndex) <> 0 Then
                ' intType 1, with left/top in lngValue1/2, width/height in lngValue5/6 and the
                ' colour in lngValue3, is the same layout the RubberBand handler uses for its
                ' selection mark.
                Dim Zukeif As New ZukeiComp
                Zukeif.intType = 1
                Zukeif.lngValue1 = CInt(lngAreaLeft(intIndex))
                Zukeif.lngValue2 = CInt(lngAreaTop(intIndex))
                Zukeif.lngValue5 = CInt(lngAreaWidth(intIndex))
                Zukeif.lngValue6 = CInt(lngAreaHeight(intIndex))
                Zukeif.lngValue3 = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Lime) 'Back Color
                mcolZukeis.Add(Zukeif)

            End If

            Call ChangeMode(3)
            Me.Cursor = System.Windows.Forms.Cursors.Default

        End If

        ' The repaint happens even when the file name is blank, so the viewer drops any image or
        ' mark drawn for the other tab.
        leadMain(intIndex).ForceRepaint()
        Call ZoomAlign("AlignAll")

    End Sub


    ''' <summary>
    ''' One handler serves all four toolbar buttons and passes on the clicked item. ZukeiMenuSelect
    ''' dispatches by the button's Name, so renaming a button breaks its action.
    ''' </summary>
    Private Sub tlbMain_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _
            AlignSource.Click, AlignAll.Click, SelectNow.Click, Zoom.Click

        Dim Button As ToolStripItem

        Button = CType(eventSender, System.Windows.Forms.ToolStripItem)

        ZukeiMenuSelect(CType(Button, ToolStripButton))


    End Sub

    ''' <summary>
    ''' Acts only on the viewer of the selected tab. Each align case sets a destination rectangle
    ''' only when a bitmap is loaded, but always sets PaintSizeMode and repaints.
    ''' </summary>
    Public Sub ZukeiMenuSelect(ByVal Button As System.Windows.Forms.ToolStripButton)
        '*************************************************************************************************************
        '  機能      :  ポップアップメニューまたは、ツールバーでの図形作成のためのモード設定ルーチン
        '
        '  Parameite :  Button     =>  クリックされたボタン
        ' ***************************************************************************************

        Dim pntIndex As Integer
        Dim pntLead As AxTalsaZa.AxLEAD
        pntIndex = TabControl.SelectedIndex
        pntLead = leadMain(pntIndex)

        Select Case Button.Name
            Case "AlignSource"
                If pntLead.Bitmap Then
                    pntLead.SetDstRect(0, 0, pntLead.BitmapWidth, pntLead.BitmapHeight)
                    pntLead.SetDstClipRect(pntLead.DstLeft, pntLead.DstTop, pntLead.DstWidth, pntLead.DstHeight)
                End If
                pntLead.PaintSizeMode = 0
                pntLead.ForceRepaint()
            Case "AlignAll"
                If leadMain(pntIndex).Bitmap Then
                    ' Compares how much each dimension must shrink to fit. Example: a 2000x1000
                    ' bitmap in a 500x400 viewer gives 4 < 2.5, which is false, so the width fits
                    ' at 500 and the height becomes 500*1000/2000 = 250. A relatively taller
                    ' bitmap fits the height instead, so the whole image is visible with its
                    ' aspect ratio kept.
                    If (leadMain(pntIndex).BitmapWidth / leadMain(pntIndex).Width < pntLead.BitmapHeight / pntLead.Height) Then
                        pntLead.SetDstRect(0, 0, (pntLead.Height * pntLead.BitmapWidth / pntLead.BitmapHeight), pntLead.Height)
                    Else
                        pntLead.SetDstRect(0, 0, pntLead.Width, (pntLead.Width * pntLead.BitmapHeight / pntLead.BitmapWidth))
                    End If
                    pntLead.SetDstClipRect(pntLead.DstLeft, pntLead.DstTop, pntLead.DstWidth, pntLead.DstHeight)
                End If
                pntLead.PaintSizeMode = 3
                pntLead.ForceRepaint()
            Case "AlignWidth"
                If pntLead.Bitmap Then
                    If (pntLead.BitmapWidth / pntLead.Width < pntLead.BitmapHeight / pntLead.Height) Then
                        pntLead.SetDstRect(0, 0, pntLead.Width, (pntLead.Width * pntLead.BitmapHeight / pntLead.BitmapWidth))
                    Else
                        pntLead.SetDstRect(0, 0, pntLead.Width, (pntLead.Width * pntLead.BitmapHeight / pntLead.BitmapWidth))
                    End If
                End If
                pntLead.PaintSizeMode = 2
                pntLead.ForceRepaint()
            Case "SelectNow"
                Call ChangeMode(3)
            Case "Zoom"
                Call ChangeMode(1)
        End Select

    End Sub

    ''' <summary>
    ''' Both Calculate buttons share this handler. The index comes from L_WC.ZumenID, which the tab
    ''' handler sets, not from the sender.
    ''' </summary>
    Private Sub cmdCalculate_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCalculate_0.Click, cmdCalculate_1.Click

        Dim intIndex As Short
        intIndex = CInt(L_WC.ZumenID) - 1

        If CLngSafty(txtSelectWidth(intIndex).Text) > 0 And CLngSafty(txtSelectHeight(intIndex).Text) > 0 Then
            ' The scale is the square root of real area over selected area. Example: real 200 x
            ' 100 against a selection of 400 x 200 gives sqrt(20000 / 80000) = 0.5, shown as
            ' "0.50". Blank or non-numeric real sizes become 0 through CDblSafty, which yields
            ' "0.00".
            txtScaleFactor(intIndex).Text = Format(Math.Sqrt((CDblSafty(txtRealWidth(intIndex).Text) * _
                    CDblSafty(txtRealHeight(intIndex).Text)) / (CDblSafty(txtSelectWidth(intIndex).Text) * _
                     CDblSafty(txtSelectHeight(intIndex).Text))), "0.00")
        Else
            Beep()
            txtScaleFactor(intIndex).Text = "0.00"
        End If

    End Sub

    ''' <summary>
    ''' Returns 0 for non-numeric or blank text instead of throwing. CInt rounds fractional input,
    ''' and a value outside the Integer range still raises an overflow from CInt.
    ''' </summary>
    Public Function CLngSafty(ByRef vntValue As String) As Integer

        If Not IsNumeric(vntValue) Then
            CLngSafty = 0
            Exit Function
        End If
        If Trim(vntValue) = "" Then
            CLngSafty = 0
            Exit Function
        End If
        CLngSafty = CInt(vntValue)

    End Function

    ''' <summary>
    ''' Returns 0 for non-numeric text, so callers treat invalid and zero the same way. Unlike
    ''' CLngSafty, it has no separate blank check.
    ''' </summary>
    Public Function CSngSafty(ByRef vntValue As String) As Single

        If Not IsNumeric(vntValue) Then
            CSngSafty = 0
            Exit Function
        End If

        CSngSafty = CSng(vntValue)

    End Function
  
    Private Sub leadMain_0_MouseDownEvent(ByVal sender As Object, ByVal e As AxTalsaZa._DLeadEvents_MouseDownEvent) Handles leadMain_0.MouseDownEvent, leadMain_1.MouseDownEvent

    End Sub

    Private Sub leadMain_0_MouseMoveEvent(ByVal sender As Object, ByVal e As AxTalsaZa._DLeadEvents_MouseMoveEvent) Handles leadMain_0.MouseMoveEvent, leadMain_1.MouseMoveEvent

    End Sub

    Private Sub leadMain_0_MouseUpEvent(ByVal sender As Object, ByVal e As AxTalsaZa._DLeadEvents_MouseUpEvent) Handles leadMain_0.MouseUpEvent, leadMain_1.MouseUpEvent
        '******************************************************************************************
        '  機能      :  マウスが離された時の発生イベントルーチン（leadMain）
        '  Parameite :  sender => 対象オブジェクト
        '               e      => イベント引き継ぎ変数
        '******************************************************************************************
        Dim lngLeft As Integer
        Dim lngTop As Integer
        Dim lngWidth As Integer
        Dim lngHeight As Integer
        Dim lngX As Integer
        Dim lngY As Integer
        Dim pntIndex As Short
        Dim pntLead As AxTalsaZa.AxLEAD

        pntIndex = CShort(TabControl.SelectedIndex)
        pntLead = leadMain(pntIndex)

        ' Only mode 1 reacts to a mouse release. In other modes the viewer's own behaviour, such
        ' as the rubber band, is left alone.
        Select Case mintCurrentMode

            Case 1
                '#3210A The overflow error is prevented by setting the upperbound.
                If pntLead.DstWidth <= 0 Or pntLead.DstHeight <= 0 Then Exit Sub

                lngX = c2bX(e.x)
                lngY = c2bY(e.y)
                'Shrink
                If e.button = 1 Then
                    If pntLead.DstWidth * 1.2 > 10000 Or pntLead.DstHeight * 1.2 > 10000 Then
                        Beep()
                        Exit Sub
                    End If
                    lngWidth = pntLead.DstWidth * 1.2
                    lngHeight = pntLead.DstHeight * 1.2
                    'Zoom up
                Else
                    If pntLead.DstWidth / 1.2 < 100 Or pntLead.DstHeight / 1.2 < 100 Then
                        Beep()
                        Exit Sub
                    End If
                    lngWidth = pntLead.DstWidth / 1.2
                    lngHeight = pntLead.DstHeight / 1.2
                End If
                ' Keeps the clicked bitmap point under the cursor. Example: c2bX gives 500 with
                ' SrcWidth 1000 and the new width is 1200, so that point lands at 600. Subtracting
                ' e.x of 300 gives 300, and Left becomes -300. A result of 0 or less is clamped to
                ' 0, so the image is never shifted right past the viewer's left edge.
                lngX = lngX * lngWidth / pntLead.SrcWidth - e.x
                lngY = lngY * lngHeight / pntLead.SrcHeight - e.y
                If lngX > 0 Then
                    lngLeft = -lngX
                Else
                    lngLeft = 0
                End If
                If lngY > 0 Then
                    lngTop = -lngY
                Else
                    lngTop = 0
                End If

                '#3210A The overflow error is mitigateded by resetting the missing ratio.
                pntLead.SetDstRect(lngLeft, lngTop, lngWidth, lngHeight)
                pntLead.SetDstClipRect(lngLeft, lngTop, lngWidth, lngHeight)
                pntLead.PaintSizeMode = 4
                ' The zoom factor is a percentage of the source width, for example 1200 / 1000 *
                ' 100 = 120.
                pntLead.PaintZoomFactor = (lngWidth / pntLead.SrcWidth) * 100.0
                pntLead.ForceRepaint()
        End Select

    End Sub
    Private Sub leadMain_0_PaintEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles leadMain_0.PaintEvent, leadMain_1.PaintEvent
        '******************************************************************************************
        '  機能      :  Paint指示が来た時の発生イベントルーチン（leadMain）
        '  Parameite :  sender => 対象オブジェクト
        '               e      => イベント引き継ぎ変数
        '******************************************************************************************
        Dim lngMemDC As Integer
        Dim Zukeif As ZukeiComp
        Dim pntIndex As Short
        Dim pntLead As AxTalsaZa.AxLEAD


        pntIndex = CShort(TabControl.SelectedIndex)
        pntLead = leadMain(pntIndex)

        ' Skipping zero widths avoids a division by zero in the ratio and offsets below. Skipping
        ' an empty mark list avoids taking a device context for nothing.
        If pntLead.SrcWidth = 0 Or pntLead.DstWidth = 0 Then Exit Sub
        If mcolZukeis.Count = 0 Then Exit Sub

        ' Ratio and offsets give destination scale and scroll in source units, computed from the
        ' current destination rectangle. Example: DstLeft -300 with Dst/Src 1200/1000 gives
        ' OffsetX 250. Both offsets divide by the width ratio, so scaling is treated as uniform.
        L_WC.Ratio = (pntLead.DstWidth / pntLead.SrcWidth)
        L_WC.OffsetX = (-pntLead.DstLeft * pntLead.SrcWidth) / pntLead.DstWidth
        L_WC.OffsetY = (-pntLead.DstTop * pntLead.SrcWidth) / pntLead.DstWidth
        'Drawing
        lngMemDC = pntLead.GetClientDC()

        ' Every mark is drawn first and the selection outlines second, so the outlines are never
        ' covered by another mark. The client DC taken above must be released once both passes are
        ' done.
        For Each Zukeif In mcolZukeis
            Zukeif.Draw(lngMemDC)
        Next Zukeif
        For Each Zukeif In mcolZukeis
            If Zukeif.blnSelect Then Zukeif.DrawSelect(lngMemDC)
        Next Zukeif
        pntLead.ReleaseClientDC()

    End Sub
    Private Sub leadMain_0_RubberBand(ByVal sender As Object, ByVal e As System.EventArgs) Handles leadMain_0.RubberBand, leadMain_1.RubberBand
        '******************************************************************************************
        '  機能      :  選択枠が拡大縮小される時の発生イベントルーチン（leadMain）
        '  Parameite :  sender => 対象オブジェクト
        '               e      => イベント引き継ぎ変数
        '******************************************************************************************
        Dim intCtr As Short 'Integer
        Dim lngLeft As Integer
        Dim lngTop As Integer
        Dim lngWidth As Integer
        Dim lngHeight As Integer
        Dim pntLead As AxTalsaZa.AxLEAD
        Dim pntIndex As Short
        Dim RubberTop As Integer
        Dim RubberLeft As Integer
        Dim RubberWidth As Integer
        Dim RubberHeight As Integer
        Dim Zukeif As ZukeiComp

        pntIndex = CShort(TabControl.SelectedIndex)
        pntLead = leadMain(pntIndex)

        ' A band dragged up or left reports a negative size, so it is normalized. Example:
        ' RubberBandLeft 300 with width -100 becomes left 200 and width 100.
        If pntLead.RubberBandWidth < 0 Then
            RubberLeft = pntLead.RubberBandLeft + pntLead.RubberBandWidth
            RubberWidth = -(pntLead.RubberBandWidth)
        Else
            RubberLeft = pntLead.RubberBandLeft
            RubberWidth = pntLead.RubberBandWidth
        End If

        If pntLead.RubberBandHeight < 0 Then
            RubberTop = pntLead.RubberBandTop + pntLead.RubberBandHeight
            RubberHeight = -(pntLead.RubberBandHeight)
        Else
            RubberTop = pntLead.RubberBandTop
            RubberHeight = pntLead.RubberBandHeight
        End If

        lngLeft = c2bX(RubberLeft)
        lngTop = c2bY(RubberTop)
        lngWidth = c2bW(RubberWidth)
        lngHeight = c2bH(RubberHeight)

        ' A selection whose converted width or height is 0 changes nothing, so the previous
        ' selection and scale inputs stay.
        If lngWidth = 0 Or lngHeight = 0 Then Exit Sub

        ''Set Base or Comparative
        pntIndex = CShort(TabControl.SelectedIndex)

        ' The selected size goes to both the text boxes, which Calculate reads, and the area
        ' arrays, which the tab handler uses to rebuild this mark later.
        txtSelectWidth(pntIndex).Text = lngWidth
        txtSelectHeight(pntIndex).Text = lngHeight
        lngAreaLeft(pntIndex) = lngLeft
        lngAreaTop(pntIndex) = lngTop
        lngAreaWidth(pntIndex) = lngWidth
        lngAreaHeight(pntIndex) = lngHeight

        'Delete Existing mark
        For intCtr = 1 To mcolZukeis.Count
            mcolZukeis.Remove(1)
        Next intCtr

        'Set mark
        Zukeif = New ZukeiComp
        Zukeif.intType = 1
        Zukeif.lngValue1 = lngLeft
        Zukeif.lngValue2 = lngTop
        Zukeif.lngValue5 = lngWidth
        Zukeif.lngValue6 = lngHeight
        Zukeif.lngValue3 = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Lime) 'Back Color
        mcolZukeis.Add(Zukeif)
        Zukeif = Nothing
        Call pntLead.ForceRepaint()

        ' Focus moves to the real-width box so the user can type the measured size right after
        ' dragging.
        txtRealWidth(pntIndex).Focus()

    End Sub
    Private Sub diaBeem_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        '******************************************************************************************
        '  機能      :  マウスホイールが回転した時の発生イベントルーチン（leadMain）
        '  Parameite :  sender => 対象オブジェクト
        '               e      => イベント引き継ぎ変数
        '******************************************************************************************
        Dim lngLeft As Integer
        Dim lngX As Integer
        Dim lngY As Integer
        Dim lngTop As Integer
        Dim lngWidth As Integer
        Dim lngHeight As Integer
        Dim pntIndex As Short
        Dim pntLead As AxTalsaZa.AxLEAD
        Dim mintRoundZoom As Short
        Dim dblRoundZoom As Integer

        ' Only the sign of Delta is used. Any upward turn counts as one enlarge step and any
        ' downward turn as one reduce step, whatever its size.
        dblRoundZoom = e.Delta
        mintRoundZoom = 0
        If dblRoundZoom < 0 Then
            mintRoundZoom = -1
        Else
            mintRoundZoom = 1
        End If

        pntIndex = CShort(TabControl.SelectedIndex)
        pntLead = leadMain(pntIndex)

        If pntLead.DstWidth <= 0 Or pntLead.DstHeight <= 0 Then Exit Sub
        ' The wheel zooms only while the viewer has focus. Focus() at the end keeps it focused, so
        ' repeated wheel turns continue to zoom.
        If pntLead.Focused = False Then Exit Sub
        gstrLeadCary = "DiaBeem"

        ' e.Location is relative to the form, so it is converted to screen coordinates and then to
        ' the viewer's client coordinates before the same point-keeping calculation as the
        ' mouse-up zoom.
        Dim ptLead As System.Drawing.Point = pntLead.PointToClient(Me.PointToScreen(e.Location))
        lngX = ptLead.X
        lngY = ptLead.Y

        lngX = c2bX(lngX)
        lngY = c2bY(lngY)

        ''Shrink
        If mintRoundZoom = 1 Then
            ' Positive wheel steps enlarge by 1.2 up to a 10000 limit, and negative steps reduce
            ' by 1.2 down to a 100 floor. Both limits beep and leave the view unchanged.
            If pntLead.DstWidth * 1.2 > 10000 Or pntLead.DstHeight * 1.2 > 10000 Then
                Beep()
                Exit Sub
            End If
            lngWidth = pntLead.DstWidth * 1.2
            lngHeight = pntLead.DstHeight * 1.2
            'Zoom up
        Else
            If pntLead.DstWidth / 1.2 < 100 Or pntLead.DstHeight / 1.2 < 100 Then
                Beep()
                Exit Sub
            End If
            lngWidth = pntLead.DstWidth / 1.2
            lngHeight = pntLead.DstHeight / 1.2
        End If
        lngX = lngX * lngWidth / pntLead.SrcWidth - ptLead.X
        lngY = lngY * lngHeight / pntLead.SrcHeight - ptLead.Y
        If lngX > 0 Then
            lngLeft = -lngX
        Else
            lngLeft = 0
        End If
        If lngY > 0 Then
            lngTop = -lngY
        Else
            lngTop = 0
        End If

        pntLead.SetDstRect(lngLeft, lngTop, lngWidth, lngHeight)
        pntLead.SetDstClipRect(lngLeft, lngTop, lngWidth, lngHeight)
        pntLead.PaintSizeMode = 4
        pntLead.PaintZoomFactor = (lngWidth / pntLead.SrcWidth) * 100.0

        pntLead.ForceRepaint()
        pntLead.Focus()

    End Sub

    Private Sub DiaBeemRev_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

    End Sub

    ''' <summary>
    ''' The same splitter rule as in the tab handler is applied on every resize. The early exit
    ''' skips only the second container's adjustment when it is narrower than 193 plus its minimum
    ''' size.
    ''' </summary>
    Private Sub DiaBeemRev_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

        'SplitContainer1
        If SplitContainer1.Width < mintPanelWidth + SplitContainer1.Panel1MinSize Then
        Else

            SplitContainer1.SplitterDistance = SplitContainer1.Width - mintPanelWidth
        End If

        'SplitContainer2
        If SplitContainer2.Width < mintPanelWidth + SplitContainer2.Panel1MinSize Then
            Exit Sub
        End If

        SplitContainer2.SplitterDistance = SplitContainer2.Width - mintPanelWidth

    End Sub


End Class
