' Drives the placement of a replacement drawing over the current drawing. mcolZukeis holds the
' shapes: a canvas-sized grid, the current drawing and the only selectable shape, the replacement.
' mcolSizeHandles holds the handles of the selected shape. L_WC carries the canvas-to-screen
' transform and is refreshed from LEADMain before painting and before hit tests. mintCurrentMode
' moves between 1 (zoom), 2 (select) and 43 (dragging) to steer the mouse handlers. mdblScale
' links the canvas size to the current drawing's pixels when placing shapes and when turning the
' final offset back.
Option Explicit On

''' <summary>
''' 図面差替え（改訂時）: frmImage2JPG の gintMode 7 から開く。差替え図面の取込方法を frmModeDialogRev で選び、
''' frmImage2Rev で編集（_REV.JPG）、DiaBeemRev で縮尺を設定して、現在の図面（左上固定）の上で差替え図面の
''' 位置を合わせる。位置決定で gFileNameCmp（差替え図面）と、現在の図面から見た差替え図面の位置
''' glngPosX/glngPosY（現在の図面のピクセル）を返す。
''' </summary>
Public Class frmCompRev
    Public gFileName0 As String     '現在の図面
    Public gFileName1 As String     '差替え図面（_REV.JPG）
    Public gFileNameCmp As String

    ''' <summary>
    ''' These two are only used as the ratio mBeem2 / mBeem1, which converts the replacement's
    ''' pixels to the current drawing's pixels.
    ''' </summary>
    Public mBeem1 As Single
    Public mBeem2 As Single
    Public glngLeft2 As Integer
    Public glngTop2 As Integer
    Public glngWidth2 As Integer
    Public glngHeight2 As Integer
    Public glngRealWidth2 As Integer
    Public glngRealHeight2 As Integer
    Public glngPosX As Integer
    Public glngPosY As Integer

    ''' <summary>
    ''' ZumenSet resets this zoom value to 0 on each new layout.
    ''' </summary>
    Public gsngZoomFactor As Single
    ''' <summary>
    ''' Set from NumGridW and NumGridH whenever either one changes.
    ''' </summary>
    Public gintNumGridW As Short
    Public gintNumGridH As Short

    ' キャンバス単位／現在の図面のピクセル
    Private mdblScale As Double

    Private Sub frmCompRev_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The tag stays "Initialize" until the first Activated. Until then cboGridPit's handler
        ' ignores index changes, so setting SelectedIndex to 1 below only shows the default, and
        ' gintGridPit is assigned directly.
        Me.Tag = "Initialize"
        Me.KeyPreview = True
        LEADMain.AutoScroll = True
        With cboGridPit
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Items.Clear()
            .Items.Add("狭い")
            .Items.Add("標準")
            .Items.Add("広い")
            .SelectedIndex = 1
        End With
        gintGridPit = 1
        gintRevZumenDispSW = 0
    End Sub

    Private Sub frmCompRev_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' 子ダイアログが閉じるたびに Activated が来るので、初回だけ読込む
        If Me.Tag = "Initialize" Then
            Me.Tag = ""
            ' gstrLeadCary is reset to "frmMainRev" here and again after every child dialog and
            ' before each zoom. This keeps it pointing at this form.
            gstrLeadCary = "frmMainRev"
            gFileName0 = frmImage2JPG.mstrDirName & "\" & frmImage2JPG.mstrPlanFname
            ' If the user cancels at any dialog inside ZumenLoad, the form closes with
            ' DialogResult Cancel.
            If ZumenLoad() = False Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If
            ' Only a saved maximized state is applied. Any other state keeps the designer default.
            If gIni.WinState_01 = FormWindowState.Maximized Then
                Me.WindowState = gIni.WinState_01
            End If
        End If
        ' Every activation, including the return from a child dialog, forces a repaint so the
        ' shapes are drawn again.
        LEADMain.ForceRepaint()
    End Sub

    '------------------------------------------------------
    '   差替え図面の取込・編集・縮尺設定と配置
    '------------------------------------------------------
    Private Function ZumenLoad() As Boolean
        Dim intMode As Short
        Dim intSyoriSw As Short
        Dim strFile As String
        ' Clipboard and scanner images both go through this one work file, which each new capture
        ' overwrites.
        Dim strClip As String = gIni.strWorkFolder & "\VupTmpClip0.jpg"
        Dim blnFlg As Boolean

        ZumenLoad = False
        Do
            ' The loop repeats until the edit dialog reports 1. A cancelled file dialog, an empty
            ' clipboard, a TWAIN failure or an unlisted mode leaves strFile empty, so the mode
            ' dialog appears again. A mode of -9 ends with False.
            frmModeDialogRev.ShowDialog()
            intMode = frmModeDialogRev.mintMode
            frmModeDialogRev.Dispose()
            If intMode = -9 Then Exit Function

            strFile = ""
            Select Case intMode
                Case 7  '画像ファイル
                    With OpenFileDialog1
                        .Filter = "画像ﾌｧｲﾙ（*.bmp;*.jpg;*.jpeg;*.tif;*.png;*.gif)|*.bmp;*.jpg;*.jpeg;*.tif;*.png;*.gif"
                        .FileName = ""
                        .InitialDirectory = gIni.strImageFolder
                        If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                            strFile = .FileName
                        End If
                    End With
                Case 2  'クリップボード
                    ' The first Paste call is only a check: a result of 0 means no image, and the
                    ' second call does the actual paste.
                    If leadSub.Paste(&H4000) = 0 Then
                        MsgBox("クリップボードに画像データがありません。")
                    Else
                        leadSub.Paste(0)
                        leadSub.Save(strClip, 10, 24, 2, 0)
                        strFile = strClip
                    End If
                Case 4  'スキャナー
                    ' Method errors are switched off so the TWAIN calls report failure through
                    ' their return codes, which are checked below. The previous setting is
                    ' restored afterwards.
                    blnFlg = leadSub.EnableMethodErrors
                    leadSub.EnableMethodErrors = False
                    ' OrElse means acquisition is only tried after device selection succeeds.
                    If leadSub.TwainSelect(Me.Handle.ToInt32()) <> 0 OrElse leadSub.TwainAcquire(Me.Handle.ToInt32()) <> 0 Then
                        MsgBox("TWAIN ﾃﾞﾊﾞｲｽが準備されていません。")
                    Else
                        leadSub.Save(strClip, 10, 24, 2, 0)
                        strFile = strClip
                    End If
                    leadSub.EnableMethodErrors = blnFlg
            End Select

            If strFile <> "" Then
                frmImage2Rev.mstrTargetFileName = strFile
                frmImage2Rev.ShowDialog()
                intSyoriSw = frmImage2Rev.mintSyoriSw
                gFileName1 = frmImage2Rev.mstrOutName
                frmImage2Rev.Dispose()
                gstrLeadCary = "frmMainRev"
                ' 0 = 取消、1 = 編集済み、2 = 読込方法の変更
                If intSyoriSw = 0 Then Exit Function
                ' A result of 2, or any value other than 0 or 1, goes back to the mode dialog.
                If intSyoriSw = 1 Then Exit Do
            End If
        Loop

        '縮尺設定
        DiaBeemRev.ShowDialog()
        ' Cancelling the scale dialog returns False before ZumenSet, so a layout already on screen
        ' stays as it was.
        If DiaBeemRev.DialogResult = Windows.Forms.DialogResult.Cancel Then
            DiaBeemRev.Dispose()
            gstrLeadCary = "frmMainRev"
            Exit Function
        End If
        DiaBeemRev.Dispose()
        gstrLeadCary = "frmMainRev"

        ZumenSet()
        ZumenLoad = True
    End Function

    Private Sub ZumenSet()
        Dim wZ As ZukeiComp
        Dim intI As Short
        Dim lngW1, lngH1, lngW2, lngH2 As Double

        ' Count is read once and item 1 is removed that many times, which empties the one-based
        ' collection.
        For intI = 1 To mcolZukeis.Count
            mcolZukeis.Remove(1)
        Next
        For intI = 1 To mcolSizeHandles.Count
            mcolSizeHandles.Remove(1)
        Next

        ' If either image fails to load, the method leaves with the shape collection empty.
        ' Painting then does nothing, and cmdFinish reports that no replacement was loaded.
        On Error Resume Next
        leadSub.Load(gFileName0, 24, 1, 1)
        If Err.Number Then
            On Error GoTo 0
            Exit Sub
        End If
        ' The current drawing's size is read first. After the next Load, leadSub holds the
        ' replacement image, and every shape below gets that same leadSub.
        lngW1 = leadSub.BitmapWidth
        lngH1 = leadSub.BitmapHeight
        leadSub.Load(gFileName1, 24, 1, 1)
        If Err.Number Then
            On Error GoTo 0
            Exit Sub
        End If
        On Error GoTo 0
        lngW2 = leadSub.BitmapWidth
        lngH2 = leadSub.BitmapHeight

        ' A サイズのキャンバス（図面１の向き）、100dpi
        If lngW1 >= lngH1 Then
            ' When width equals height the canvas is landscape.
            LEADMain.CreateBitmap(1654.0, 1169.0, 24)
        Else
            LEADMain.CreateBitmap(1169.0, 1654.0, 24)
        End If
        LEADMain.BitmapXRes = 100
        LEADMain.BitmapYRes = 100
        LEADMain.Fill(RGB(255, 255, 255))
        LEADMain.SetDstClipRect(LEADMain.DstLeft, LEADMain.DstTop, LEADMain.DstWidth, LEADMain.DstHeight)
        ' With auto-repaint off, the canvas is only redrawn through the explicit ForceRepaint
        ' calls in this form.
        LEADMain.AutoRepaint = False

        ' An identity transform is used while the shapes are built; painting and mouse-down
        ' replace it with the live view.
        L_WC.Ratio = 1.0#
        L_WC.OffsetX = 0.0#
        L_WC.OffsetY = 0.0#
        gsngZoomFactor = 0

        'グリッド
        wZ = New ZukeiComp
        ' Type 23 is sized to the whole canvas. Paint draws it after the other shapes, so the grid
        ' lies over both drawings.
        wZ.intType = 23
        wZ.lngValue5 = LEADMain.BitmapWidth
        wZ.lngValue6 = LEADMain.BitmapHeight
        wZ.strStrings = gFileName0
        wZ.leadLoad = leadSub
        mcolZukeis.Add(wZ)

        ' 現在の図面をキャンバスの 9 割に収める
        mdblScale = (LEADMain.BitmapWidth - 20) * 0.9 / lngW1
        If (LEADMain.BitmapHeight - 20) * 0.9 / lngH1 < mdblScale Then
            mdblScale = (LEADMain.BitmapHeight - 20) * 0.9 / lngH1
        End If

        wZ = New ZukeiComp
        wZ.intType = 4
        ' Both drawings start at canvas (10, 10), so the initial offset between them is zero.
        wZ.lngValue1 = 10
        wZ.lngValue2 = 10
        wZ.lngValue5 = CInt(lngW1 * mdblScale)
        wZ.lngValue6 = CInt(lngH1 * mdblScale)
        wZ.strStrings = gFileName0
        wZ.leadLoad = leadSub
        mcolZukeis.Add(wZ)

        ' 差替え図面は縮尺の比（mBeem2 / mBeem1）で現在の図面のピクセルに換算する
        wZ = New ZukeiComp
        wZ.intType = 18
        wZ.lngValue1 = 10
        wZ.lngValue2 = 10
        ' Example: a 2000 px wide replacement with mBeem2 / mBeem1 = 0.5 and mdblScale 0.4902 is
        ' drawn 490 canvas units wide.
        wZ.lngValue5 = CInt(lngW2 * mBeem2 / mBeem1 * mdblScale)
        wZ.lngValue6 = CInt(lngH2 * mBeem2 / mBeem1 * mdblScale)
        wZ.strStrings = gFileName1
        wZ.leadLoad = leadSub
        ' Only the replacement is selected. Hit tests, drags and arrow keys therefore move it
        ' alone, and the current drawing stays fixed.
        wZ.blnSelect = True
        mcolZukeis.Add(wZ)
        wZ.GetSizeHandles(mcolSizeHandles)

        stbMain.Items(0).Text = "【差替え図面】を移動して 位置を決定して下さい。"
        ' Mode 2 lets the next mouse-down start a drag and lets the keys move the shape.
        ChangeMode(2)
        ZoomAlign("AlignAll")
        LEADMain.ForceRepaint()
        cmdFinish.Focus()
    End Sub

    Private Sub cmdLoadLead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoadLead.Click
        ' On success ZumenSet has already repainted. On cancel the previous picture is repainted
        ' as it was.
        If ZumenLoad() = False Then
            LEADMain.ForceRepaint()
        End If
    End Sub

    Private Sub cmdFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFinish.Click
        Dim pc As ZukeiComp
        Dim z1 As ZukeiComp = Nothing
        Dim z2 As ZukeiComp = Nothing

        ' If a type occurs more than once, the last one in the collection is used.
        For Each pc In mcolZukeis
            If pc.intType = 4 Then z1 = pc
            If pc.intType = 18 Then z2 = pc
        Next
        If z1 Is Nothing Or z2 Is Nothing Then
            MsgBox("差替え図面が読みこまれていません。", MsgBoxStyle.OkOnly, Me.Text)
            cmdLoadLead.Focus()
            Exit Sub
        End If

        ' 現在の図面の左上から見た差替え図面の左上（現在の図面のピクセル）
        glngPosX = CInt((z2.lngValue1 - z1.lngValue1) / mdblScale)
        glngPosY = CInt((z2.lngValue2 - z1.lngValue2) / mdblScale)
        ' 差替え図面は現在の図面の縮尺（ピクセル）に直して返す（frmComp の図面２と同じく mBeem2 / mBeem1 倍）
        If mBeem1 <> mBeem2 Then
            leadSub.Load(gFileName1, 24, 1, 1)
            leadSub.Size(leadSub.BitmapWidth * mBeem2 / mBeem1, leadSub.BitmapHeight * mBeem2 / mBeem1, 0)
            leadSub.Save(gFileName1, 10, 24, 2, 0)
        End If
        gFileNameCmp = gFileName1
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmCompRev_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim intI As Short
        For intI = 1 To mcolZukeis.Count
            mcolZukeis.Remove(1)
        Next
        ' The display switch is reset on every close, so the next opening starts with the
        ' replacement display off, as Load also sets.
        gintRevZumenDispSW = 0
    End Sub

    '------------------------------------------------------
    '   表示
    '------------------------------------------------------
    Private Sub LEADMain_PaintEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles LEADMain.PaintEvent
        Dim pc As ZukeiComp
        Dim hdc As Integer

        With LEADMain
            ' This guard prevents dividing by a zero width before the canvas has a size. An empty
            ' collection means nothing is loaded yet.
            If .SrcWidth = 0.0# Or .DstWidth = 0.0# Then Exit Sub
            If mcolZukeis.Count = 0 Then Exit Sub
            ' Both offsets use the width ratio. ZoomAt scales width and height by the same factor,
            ' so one ratio holds for both axes.
            L_WC.Ratio = .DstWidth / .SrcWidth
            L_WC.OffsetX = -.DstLeft * .SrcWidth / .DstWidth
            L_WC.OffsetY = -.DstTop * .SrcWidth / .DstWidth
            hdc = .GetClientDC()
            ' The drawings are painted first, then the grid over them, and then the selection
            ' marks on top.
            For Each pc In mcolZukeis
                If pc.intType <> 23 Then pc.Draw(hdc)
            Next
            For Each pc In mcolZukeis
                If pc.intType = 23 Then pc.Draw(hdc)
            Next
            For Each pc In mcolZukeis
                If pc.blnSelect Then pc.DrawSelect(hdc)
            Next
            .ReleaseClientDC()
        End With
    End Sub

    Private Sub tlbMain_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlignSource.Click, AlignAll.Click, SelectNow.Click, Zoom.Click
        Select Case CType(sender, ToolStripItem).Name
            Case "AlignSource", "AlignAll"
                ZoomAlign(CType(sender, ToolStripItem).Name)
                LEADMain.ForceRepaint()
            Case "SelectNow"
                ChangeMode(2)
            Case "Zoom"
                ChangeMode(1)
        End Select
    End Sub

    Private Sub LEADMain_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LEADMain.Scroll
        LEADMain.ForceRepaint()
    End Sub

    Private Sub chkZumenDisp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkZumenDisp.CheckedChanged
        If chkZumenDisp.Checked Then
            gintRevZumenDispSW = 1
        Else
            gintRevZumenDispSW = 0
        End If
        LEADMain.ForceRepaint()
    End Sub

    Private Sub chkGridNon_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGridNon.CheckedChanged
        LEADMain.ForceRepaint()
    End Sub

    Private Sub cboGridPit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGridPit.SelectedIndexChanged
        ' Changes made while the form is still initializing are ignored.
        If Me.Tag = "" Then
            gintGridPit = cboGridPit.SelectedIndex
            LEADMain.ForceRepaint()
        End If
    End Sub

    Private Sub NumGrid_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumGridW.ValueChanged, NumGridH.ValueChanged
        gintNumGridW = NumGridW.Value
        gintNumGridH = NumGridH.Value
        LEADMain.ForceRepaint()
    End Sub

    '------------------------------------------------------
    '   マウス：差替え図面の移動、ズーム
    '------------------------------------------------------
    Private Sub LEADMain_MouseDownEvent(ByVal sender As System.Object, ByVal e As AxTalsaZa._DLeadEvents_MouseDownEvent) Handles LEADMain.MouseDownEvent
        Dim pc As ZukeiComp

        ' The transform is refreshed here because scrolling or zooming may have changed it since
        ' the last paint.
        If mintCurrentMode <> 2 Then Exit Sub
        With LEADMain
            L_WC.Ratio = .DstWidth / .SrcWidth
            L_WC.OffsetX = -.DstLeft * .SrcWidth / .DstWidth
            L_WC.OffsetY = -.DstTop * .SrcWidth / .DstWidth
        End With
        For Each pc In mcolZukeis
            ' The drag starts only on the selected shape. The start point is kept in canvas units,
            ' and -99999 marks that no outline has been drawn yet.
            If pc.blnSelect And pc.HitTest(c2bX(e.x), c2bY(e.y)) Then
                mlngStartX = c2bX(e.x)
                mlngStartY = c2bY(e.y)
                mlngBeforeX = -99999
                mlngBeforeY = -99999
                ChangeMode(43)
                Exit For
            End If
        Next
    End Sub

    Private Sub LEADMain_MouseMoveEvent(ByVal sender As System.Object, ByVal e As AxTalsaZa._DLeadEvents_MouseMoveEvent) Handles LEADMain.MouseMoveEvent
        Dim pb As ZukeiComp = Nothing
        Dim pa As ZukeiComp
        Dim i, i2, i3, i4 As Integer

        If mintCurrentMode <> 43 Then Exit Sub
        For Each pb In mcolZukeis
            If pb.blnSelect Then Exit For
        Next
        i = LEADMain.GetClientDC()
        i2 = CreatePen(0, 1, RGB(255, 255, 0))
        i3 = SelectObject(i, i2)
        ' With an XOR pen, drawing the same rectangle twice erases it. Pass 0 erases the outline
        ' at the previous mouse point, and is skipped on the first move by the -99999 check. Pass
        ' 1 draws at the current point. The before-point is updated after pass 0, so pass 1 always
        ' draws.
        SetROP2(i, R2_XORPEN)
        ' XOR の枠：前回の位置を消して今回の位置に描く
        For i4 = 0 To 1
            pa = New ZukeiComp
            pa.intType = 18
            pa.lngValue5 = pb.lngValue5
            pa.lngValue6 = pb.lngValue6
            pa.strStrings = ""
            If i4 = 0 Then
                pa.lngValue1 = pb.lngValue1 + mlngBeforeX - mlngStartX
                pa.lngValue2 = pb.lngValue2 + mlngBeforeY - mlngStartY
            Else
                pa.lngValue1 = pb.lngValue1 + c2bX(e.x) - mlngStartX
                pa.lngValue2 = pb.lngValue2 + c2bY(e.y) - mlngStartY
            End If
            If mlngBeforeX <> -99999 Then pa.Draw(i)
            mlngBeforeX = c2bX(e.x)
            mlngBeforeY = c2bY(e.y)
        Next
        ' The original pen is restored and the created pen deleted on every move, so no GDI
        ' objects build up during a drag.
        SelectObject(i, i3)
        DeleteObject(i2)
        LEADMain.ReleaseClientDC()
    End Sub

    Private Sub LEADMain_MouseUpEvent(ByVal sender As System.Object, ByVal e As AxTalsaZa._DLeadEvents_MouseUpEvent) Handles LEADMain.MouseUpEvent
        Dim pc As ZukeiComp = Nothing
        Dim intI As Short

        Select Case mintCurrentMode
            Case 1
                ' In zoom mode, button 1 zooms in and any other button zooms out around the
                ' release point.
                ZoomAt(e.x, e.y, e.button = 1)
            Case 43
                For Each pc In mcolZukeis
                    If pc.blnSelect Then Exit For
                Next
                ' The drag is committed as the distance from the mouse-down point. The handles are
                ' rebuilt for the new position, and the repaint wipes out the last XOR outline.
                pc.lngValue1 = pc.lngValue1 + c2bX(e.x) - mlngStartX
                pc.lngValue2 = pc.lngValue2 + c2bY(e.y) - mlngStartY
                For intI = 1 To mcolSizeHandles.Count
                    mcolSizeHandles.Remove(1)
                Next
                pc.GetSizeHandles(mcolSizeHandles)
                ChangeMode(2)
                LEADMain.ForceRepaint()
        End Select
    End Sub

    Private Sub frmCompRev_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        ' Wheel input counts only while LEADMain has focus. The point is converted from form
        ' coordinates to LEADMain coordinates, and a positive delta zooms in.
        If Not LEADMain.Focused Then Exit Sub
        Dim ptLead As System.Drawing.Point = LEADMain.PointToClient(Me.PointToScreen(e.Location))
        ZoomAt(ptLead.X, ptLead.Y, e.Delta > 0)
        LEADMain.Focus()
    End Sub

    ' クリック位置を動かさずに 1.2 倍（縮小は 1/1.2）
    Private Sub ZoomAt(ByVal intX As Integer, ByVal intY As Integer, ByVal blnUp As Boolean)
        Dim intW, intH, intL, intT As Integer

        With LEADMain
            ' Zooming stops, with a beep, once the view would go above 10000 or below 100 units in
            ' either direction.
            If .DstWidth <= 0 Or .DstHeight <= 0 Then Exit Sub
            gstrLeadCary = "frmMainRev"
            If blnUp Then
                If .DstWidth * 1.2 > 10000 Or .DstHeight * 1.2 > 10000 Then
                    Beep()
                    Exit Sub
                End If
                intW = .DstWidth * 1.2
                intH = .DstHeight * 1.2
            Else
                If .DstWidth / 1.2 < 100 Or .DstHeight / 1.2 < 100 Then
                    Beep()
                    Exit Sub
                End If
                intW = .DstWidth / 1.2
                intH = .DstHeight / 1.2
            End If
            ' The new left edge is c2bX(intX) scaled by intW / SrcWidth, minus intX. Example: 400
            ' at intW 1985 and SrcWidth 1654 gives 480 - 200 = 280, so the left edge becomes -280.
            ' A zero or negative result is pinned to 0, so the image is never pushed right or
            ' down.
            intL = c2bX(intX) * intW / .SrcWidth - intX
            intT = c2bY(intY) * intH / .SrcHeight - intY
            If intL > 0 Then intL = -intL Else intL = 0
            If intT > 0 Then intT = -intT Else intT = 0
            .SetDstRect(intL, intT, intW, intH)
            .SetDstClipRect(intL, intT, intW, intH)
            .PaintSizeMode = 4
            ' The zoom factor is in percent. For example, 1985 / 1654 × 100 ≈ 120.
            .PaintZoomFactor = intW / .SrcWidth * 100
            .ForceRepaint()
        End With
    End Sub

    '------------------------------------------------------
    '   キー：A/S/W/Z、テンキー 4/6/8/2 で差替え図面を移動（Shift 等で 10 倍）
    '------------------------------------------------------
    Private Sub frmCompRev_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim z As ZukeiComp = Nothing
        Dim ff1 As Single

        If mintCurrentMode <> 2 Then Exit Sub
        ' Ctrl+Z is passed through so it does not also move the shape down.
        If e.Control And e.KeyCode = Keys.Z Then Exit Sub
        For Each z In mcolZukeis
            If z.blnSelect Then Exit For
        Next
        ' z is Nothing when the collection is empty. If nothing is selected, the loop ends on the
        ' last shape with blnSelect False, and both cases return.
        If z Is Nothing OrElse z.blnSelect = False Then Exit Sub
        ' A plain key moves 0.5 × m2b(1). With Shift, Ctrl or Alt the step is 10 × m2b(1), twenty
        ' times the plain step.
        If e.Shift Or e.Control Or e.Alt Then
            ff1 = 10.0#
        Else
            ff1 = 0.5#
        End If
        Select Case e.KeyCode
            Case Keys.W, Keys.NumPad8
                z.lngValue2 = z.lngValue2 - m2b(1) * ff1
            Case Keys.Z, Keys.NumPad2
                z.lngValue2 = z.lngValue2 + m2b(1) * ff1
            Case Keys.A, Keys.NumPad4
                z.lngValue1 = z.lngValue1 - m2b(1) * ff1
            Case Keys.S, Keys.NumPad6
                z.lngValue1 = z.lngValue1 + m2b(1) * ff1
            Case Else
                Exit Sub
        End Select
        ' Keys that moved the shape are marked handled so they go no further, and the canvas is
        ' repainted at the new position.
        e.Handled = True
        LEADMain.ForceRepaint()
    End Sub
End Class
