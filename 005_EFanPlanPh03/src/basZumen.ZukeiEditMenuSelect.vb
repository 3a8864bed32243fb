' Handles the drawing editor's toolbar commands on the shape collection of the active sheet:
' deleting, rotating and stepping through the selection, fitting the bitmap to the view, and
' switching the editing mode. ZukeiMenuSelect reads the pressed button's name and calls
' DeleteZukei, RotateZukei, SelectNextZukei, ZoomAlign or ChangeMode. The methods share module
' state: the shape collection mcolZukeis, the size handles mcolSizeHandles, the current mode
' mintCurrentMode and the range mode mcintRangeMode. ChangeMode runs after each edit to clear the
' selection when selection mode ends and to enable the toolbar buttons for the selected shape.
' Most commands finish by repainting the LEAD control that belongs to the selected tab.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Runtime.InteropServices
Partial Module basZumen
        

    '************************* sub ***************************
    Public Sub DeleteZukei()
        Dim objZukei As Zukei
        Dim i As Short
        Dim iMAX As Short
        Dim lngTempIndex As Short
        Dim strTemp As String = ""
        Dim intCount As Short = 0
        Dim j As Short = 0
        Dim intActivSheet As Short
        Dim objLead As AxTalsaZa.AxLEAD
        ' Each method here takes the LEAD control at the selected tab's index, so repaints and
        ' view changes apply only to the sheet on screen.
        intActivSheet = frmMain2.TabControl.SelectedIndex
        objLead = frmMain2.leadMain(intActivSheet)

        ' The upper bound of the For loop is read once at the start, while Remove shrinks the
        ' collection. In range mode 1 the next check stops the loop once i passes the current
        ' count.
        For i = 1 To mcolZukeis.Count

            If mcintRangeMode = 1 Then
                If i > mcolZukeis.Count Then
                    Exit For
                End If
            End If
            '追加
            objZukei = mcolZukeis.Item(i)
            ' Only selected shapes are handled. Shapes that are not selected stay in the
            ' collection.
            If objZukei.blnSelect = True Then '選択された図形群
                '配管をクリアーしない（付属品も）
                If objZukei.intType = 27 Or objZukei.intType = 28 Or objZukei.intType = 42 _
                     Or objZukei.intType = 29 Or objZukei.intType = 30 Or objZukei.intType = 31 Or objZukei.intType = 32 Or objZukei.intType = 54 _
                      Or objZukei.intType = 48 Or objZukei.intType = 34 Or objZukei.intType = 35 Or objZukei.intType = 36 Or objZukei.intType = 37 Or objZukei.intType = 38 Or objZukei.intType = 39 Or objZukei.intType = 40 Or objZukei.intType = 41 Or objZukei.intType = 55 _
                       Or objZukei.intType = 56 Or objZukei.intType = 57 Or objZukei.intType = 58 _
                          Or objZukei.intType = 33 _
                        Or objZukei.intType = 49 Or objZukei.intType = 50 Or objZukei.intType = 51 Or objZukei.intType = 59 Or objZukei.intType = 60 Or objZukei.intType = 61 Or objZukei.intType = 63 Or objZukei.intType = 62 Then

                End If


                ' Shapes of type 44 are never removed. A selected shape in group 1000 ends the
                ' whole loop at once, so it and every later shape stay. Other shapes are removed
                ' unless PAC_Kousei.SW is 1.
                If objZukei.intType = 44 Then
                    '移動インデックスは削除しない
                ElseIf objZukei.lngGroopNo = 1000 Then
                    objZukei = Nothing
                    Exit For
                Else
                    If PAC_Kousei.SW <> 1 Then
                        mcolZukeis.Remove(i)
                    End If
                End If


                objZukei = Nothing
                ' With range mode 1 or 2 and mcintRangeSW 0, i steps back so that Next returns to
                ' the same index, where the following shape now sits after Remove. Example:
                ' selected shapes at 2 and 3; after removing 2, i becomes 1, Next makes it 2, and
                ' that slot now holds the former shape 3. In any other case only the first
                ' selected shape is handled.
                If mcintRangeMode = 1 And mcintRangeSW = 0 Then
                    i = i - 1

                ElseIf mcintRangeMode = 2 And mcintRangeSW = 0 Then
                    i = i - 1

                Else
                    Exit For
                End If

            End If
            objZukei = Nothing


        Next i


        ' ChangeMode(0) resets the mouse pointer and the toolbar buttons. If the current mode is
        ' selection, it also clears the remaining selection and the range-mode helper shapes.
        ChangeMode(0) '通常に戻る
        objLead.ForceRepaint()

    End Sub

    Public Sub RotateZukei(ByRef lngQ As Integer)
        Dim i As Short
        Dim objZukei As Zukei = Nothing
        Dim intActivSheet As Short
        Dim objLead As AxTalsaZa.AxLEAD
        intActivSheet = frmMain2.TabControl.SelectedIndex
        objLead = frmMain2.leadMain(intActivSheet)

        ' Every selected shape is rotated, and after each one the size handles are rebuilt, so the
        ' handles end up showing the last selected shape.
        For Each objZukei In mcolZukeis
            If objZukei.blnSelect = True Then  '選択された
                '作成時の保持角度と回転角度を合わせる

                objZukei.lngValue6 = objZukei.lngValue6 + lngQ
                ' lngValue6 holds the shape's angle in degrees and is kept within -180..180 by one
                ' wrap. Example: 150 + 90 = 240 becomes -120, and -150 - 90 = -240 becomes 120.
                ' One wrap is enough because callers pass at most 90.
                If objZukei.lngValue6 > 180 Then
                    objZukei.lngValue6 = objZukei.lngValue6 - 360
                End If

                If objZukei.lngValue6 < -180 Then
                    objZukei.lngValue6 = objZukei.lngValue6 + 360
                End If

                ' The bound is read once, so removing index 1 Count times empties the handle
                ' collection before the rotated shape adds its own.
                For i = 1 To mcolSizeHandles.Count
                    mcolSizeHandles.Remove(1)
                Next i
                objZukei.GetSizeHandles(mcolSizeHandles)
            End If
        Next objZukei

        objLead.ForceRepaint()
    End Sub

    Public Sub SelectNextZukei()
        Dim objZukei As Zukei = Nothing
        Dim i, j, lngStart As Short
        Dim intActivSheet As Short
        Dim objLead As AxTalsaZa.AxLEAD
        intActivSheet = frmMain2.TabControl.SelectedIndex
        objLead = frmMain2.leadMain(intActivSheet)

        ' Finds the first selected shape, deselects it and starts from its index. If nothing is
        ' selected, lngStart stays 0 and the search begins at item 1.
        For i = 1 To mcolZukeis.Count
            objZukei = mcolZukeis(i)
            If objZukei.blnSelect = True Then
                objZukei.blnSelect = False
                lngStart = i
                Exit For
            End If
            objZukei = Nothing
        Next i
        ' The mode is reset before a new shape is selected, so the clean-up in ChangeMode cannot
        ' deselect the shape chosen below.
        ChangeMode(0)
        '配管は選択しない
        If lngStart = mcolZukeis.Count Then
            lngStart = 1
        Else
            lngStart = lngStart + 1
        End If
        objZukei = mcolZukeis.Item(lngStart)
        ' A type 4 shape is skipped once. The shape after it is checked only against the group
        ' rule below, not its type.
        If objZukei.intType = 4 Then
            lngStart = lngStart + 1
            If lngStart > mcolZukeis.Count Then
                lngStart = 1
            End If
            objZukei = mcolZukeis.Item(lngStart)
        End If
        Do
            '部品表と要素は選択ならず
            If objZukei.lngGroopNo = 800 Or objZukei.lngGroopNo = 900 Or objZukei.lngGroopNo = 950 Then
                ' Groups 800, 900 and 950 are never selected; the search moves forward and
                ' wraps from the last item back to the first.
                lngStart = lngStart + 1
                If lngStart > mcolZukeis.Count Then
                    lngStart = 1
                End If
                ' j counts the skipped items. Once it passes the collection count, every shape has
                ' been tried and none is eligible, so the method repaints and leaves with nothing
                ' selected.
                j = j + 1
                If j > mcolZukeis.Count Then
                    objLead.ForceRepaint()
                    Exit Sub
                End If
                objZukei = mcolZukeis.Item(lngStart)
            Else
                Exit Do
            End If
        Loop While True
        objZukei.blnSelect = True

        ' Clears the old handles in the same way as RotateZukei, then builds handles for the newly
        ' selected shape.
        For j = 1 To mcolSizeHandles.Count
            mcolSizeHandles.Remove(1)
        Next j
        objZukei.GetSizeHandles(mcolSizeHandles)
        objZukei = Nothing
        ' ChangeMode(2) runs after blnSelect is set, so its selection branch finds this shape and
        ' enables Delete, the rotate buttons and the other matching buttons.
        ChangeMode(2) '選択に戻す
        objLead.ForceRepaint()

    End Sub

    Public Sub ZoomAlign(ByVal Button As ToolStripButton)
        Dim intActivSheet As Short
        Dim objLead As AxTalsaZa.AxLEAD
        intActivSheet = frmMain2.TabControl.SelectedIndex
        objLead = frmMain2.leadMain(intActivSheet)

        ' Toolbar items are indexed from 0, and the button at position intScaleType - 1 is the
        ' current scale option. It is unchecked here, and the button of the new scale type is
        ' checked at the end.
        Dim tlbMain As ToolStrip = frmMain2.tlbMain

        ' ﾒﾆｭｰ･ｵﾌﾟｼｮﾝを初期化 
        CType(tlbMain.Items.Item(gIni.intScaleType - 1), ToolStripButton).Checked = False
        '----------------------------------------------------------------------------------------------
        Select Case Button.Name
            Case "AlignSource", "ToolStripButton0"
                ' ｵﾘｼﾞﾅﾙｻｲｽﾞで表示 
                If objLead.Bitmap <> 0 Then
                    ' Shows the bitmap at 1:1: the destination rectangle equals the bitmap size,
                    ' and the clip rectangle is set equal to it. The size mode and scale type are
                    ' updated even when no bitmap is loaded.
                    objLead.SetDstRect(0, 0, objLead.BitmapWidth, objLead.BitmapHeight)
                    objLead.SetDstClipRect(objLead.DstLeft, objLead.DstTop, objLead.DstWidth, objLead.DstHeight)
                End If
                objLead.PaintSizeMode = 0
                gIni.intScaleType = 1
            Case "AlignAll"
                ' 全体表示 
                If objLead.Bitmap <> 0 Then
                    ' Fits the whole bitmap and keeps its aspect ratio by scaling along the
                    ' tighter axis. Example: bitmap 2000x1000 in an 800x600 control gives 2.5
                    ' against 1.67, so the width is fitted and the result is 800x400. A 1000x2000
                    ' bitmap fits the height instead: 300x600.
                    If objLead.BitmapWidth / objLead.Width < objLead.BitmapHeight / objLead.Height Then
                        objLead.SetDstRect(0, 0, objLead.Height * objLead.BitmapWidth / objLead.BitmapHeight, objLead.Height)
                    Else
                        objLead.SetDstRect(0, 0, objLead.Width, objLead.Width * objLead.BitmapHeight / objLead.BitmapWidth)
                    End If
                    objLead.SetDstClipRect(objLead.DstLeft, objLead.DstTop, objLead.DstWidth, objLead.DstHeight)
                End If
                objLead.PaintSizeMode = 3
                gIni.intScaleType = 2
            Case "AlignWidth"

                ' 横幅基準で表示 
                If objLead.Bitmap <> 0 Then
                    ' Both branches fit the control width and scale the height to keep the aspect
                    ' ratio. intScaleType is not changed in this case, so the final check marks
                    ' the button of the previous scale type again.
                    If objLead.BitmapWidth / objLead.Width < objLead.BitmapHeight / objLead.Height Then
                        objLead.SetDstRect(0, 0, objLead.Width, objLead.Width * objLead.BitmapHeight / objLead.BitmapWidth)
                    Else
                        objLead.SetDstRect(0, 0, objLead.Width, objLead.Width * objLead.BitmapHeight / objLead.BitmapWidth)
                    End If
                End If
                objLead.PaintSizeMode = 2
        End Select


        '----------------------------------------------------------------------------------------------
        ' ﾒﾆｭｰ･ｵﾌﾟｼｮﾝをﾁｪｯｸ 
        CType(tlbMain.Items.Item(gIni.intScaleType - 1), ToolStripButton).Checked = True
    End Sub

    Public Sub ZukeiMenuSelect(ByVal Button As ToolStripButton)
        Dim intTemp1 As Short
        Dim objZukei As Zukei
        Dim i, intActiveSheet As Short
        Dim intCameraNumber As Short
        Dim intTemp As Short
        Dim lngTemp As Integer
        Dim objLead As AxTalsaZa.AxLEAD
        intActiveSheet = frmMain2.TabControl.SelectedIndex
        objLead = frmMain2.leadMain(intActiveSheet)

        ' In range mode 1, zoom and select buttons pass through, while SelectNext, Copy, Paste,
        ' rotation, text and drawing buttons do nothing.
        If mcintRangeMode = 1 Then
            Select Case Button.Name
                Case "AlignSource", "AlignAll", "AlignWidth", "ToolStripButton0", "SelectNow", "Zoom"
                    '何もしない
                Case "SelectNext", "Copy", "Paste" : Exit Sub
                Case "Delete"
                    ' Only the first selected shape is checked. If it belongs to group 500, Delete
                    ' is cancelled.
                    For Each objZukei In mcolZukeis
                        If objZukei.blnSelect = True Then
                            If objZukei.lngGroopNo = 500 Then '配管は削除しない
                                intTemp1 = 1
                            End If
                            Exit For
                        End If
                    Next objZukei
                    If intTemp1 = 1 Then
                        Exit Sub
                    End If
                Case "RotateL", "RotateL45", "RotateR", "RotateR45", "TextEdit", "SymbolFan", "SymbolFan2", "SymbolFan3", "SymbolFan4", "SymbolFan5", "SymbolFan6", "SymbolFan7", "SymbolFan8", "Ventilation0", "Ventilation1", "Ventilation2", "Box", "Box2", "Box3", "Line", "Arrow", "FatLine", "FatLine2", "Bezier", "Bezier2", "EditText" : Exit Sub
            End Select
        End If

        intTemp = 4 '初期化
        '----------------------------------------------------------------------------------------------
        Select Case Button.Name
            Case "AlignSource", "AlignAll", "AlignWidth", "ToolStripButton0" '“表示倍率”ボタン
                ' ﾒﾆｭｰ･ｵﾌﾟｼｮﾝを選択された押しボタンに設定します。 
                ZoomAlign(Button)
                ' 変更を表示します。 
                objLead.ForceRepaint()
            Case "SelectNow"
                ' In phases 4 and 5 the select button enters mode 3, which moves shapes with a
                ' rubber band. In other phases it returns to normal mode and repaints.
                If L_W.PhaseNo = 5 Or L_W.PhaseNo = 4 Then
                    ChangeMode(3) '図形の移動
                Else
                    ChangeMode(0) '通常に戻る
                    objLead.ForceRepaint()
                End If

            Case "Zoom"
                ChangeMode(1) '概要図ズーム
            Case "SelectNext"
                SelectNextZukei()
            Case "Delete"
                ' The undo snapshot is taken before the deletion, so undo restores the shapes as
                ' they were before.
                Call UndoFileSet()
                Call DeleteZukei() '選択された図形群を削除
                MintLabelON = 0

                ' MintLabelON becomes 1 if any remaining shape has a group from 1 to 399 or of 800
                ' and above, except 8888. Example: shapes in groups 8888 and 450 only leave it at
                ' 0, while one in group 900 sets it to 1.
                For i = 1 To mcolZukeis.Count
                    objZukei = mcolZukeis.Item(i)
                    '部品属性がある場合   かつ                      ｴﾗｰ図形があればOK   
                    If (objZukei.lngGroopNo > 0 And objZukei.lngGroopNo < 400) Or (objZukei.lngGroopNo >= 800) Then
                        If objZukei.lngGroopNo = 8888 Then
                        Else
                            MintLabelON = 1
                            Exit For
                        End If
                        objZukei = Nothing
                    End If
                Next i

                objLead.ForceRepaint()
                ' In phase 6 the room area in the text box is calculated again, because the
                ' deletion may have changed the drawing.
                If L_W.PhaseNo = 6 Then
                    frmMain2.txtRoomAreaZumen.Text = frmMain2.CalcRoomArea()
                End If

            Case "RotateL"
                Call UndoFileSet()
                ' When gblnLotateSw is set, RotateL turns by 45 degrees instead of 90. Every
                ' rotate branch here clears the flag afterwards, so it never carries over from one
                ' of these calls to the next.
                If gblnLotateSw = True Then
                    RotateZukei(45)
                Else
                    RotateZukei(90)
                End If
                gblnLotateSw = False
            Case "RotateL45"
                Call UndoFileSet()
                ' The flag is set only for the length of the 45-degree rotation and cleared right
                ' after.
                gblnLotateSw = True
                RotateZukei(45)
                gblnLotateSw = False


            Case "RotateR45"
                Call UndoFileSet()
                gblnLotateSw = True
                RotateZukei(-45)
                gblnLotateSw = False
            ' Right rotations pass negative angles, left rotations pass positive ones.
            Case "RotateR"
                Call UndoFileSet()
                If gblnLotateSw = True Then
                    RotateZukei(-45)
                Else
                    RotateZukei(-90)
                End If
                gblnLotateSw = False
        End Select
    End Sub

    '************************* sub ***************************
    Public Sub ChangeMode(ByRef intMode As Short)
        Dim objZukei As Zukei = Nothing
        Dim i As Short
        Dim intActivSheet As Short
        Dim objToolStrip As ToolStrip
        Dim objLead As AxTalsaZa.AxLEAD
        intActivSheet = frmMain2.TabControl.SelectedIndex
        ' When no tab is selected the index is -1. Nothing changes then, and mintCurrentMode keeps
        ' its old value.
        If intActivSheet = -1 Then
        Else
            objLead = frmMain2.leadMain(intActivSheet)
            ' Leaving modes 4 and 5 turns their buttons back to gray. Entering them turns the
            ' buttons lime below.
            If mintCurrentMode = 4 Then
                frmMain2.cmdRoomArea.BackColor = System.Drawing.Color.LightGray
            End If
            If mintCurrentMode = 5 Then
                frmMain2.cmdExceptionArea.BackColor = System.Drawing.Color.LightGray '配置禁止領域ﾎﾞﾀﾝ
            End If
            If mintCurrentMode = 6 Then
            End If

            ' Selection is cleared only when leaving mode 2 for a mode below 30. Modes from 30 up
            ' keep the selected shape.
            If mintCurrentMode = 2 Then '選択の場合
                If intMode < 30 Then '"パラメータ入力･図面取込"以外の場合
                    ' Only the first selected shape is deselected. In range mode 1 the loop below
                    ' deselects the rest.
                    For Each objZukei In mcolZukeis
                        If objZukei.blnSelect = True Then
                            objZukei.blnSelect = False
                            Exit For
                        End If
                    Next objZukei
                    objZukei = Nothing
                    If mcintRangeMode = 1 Then
                        ' The loop walks backwards so that Remove does not shift items that have
                        ' not been visited yet. Move indices (type 44) and range shapes (type 0 in
                        ' group 8888) are removed. Other shapes are deselected, and group 8888 is
                        ' reset to 0. After that, range mode ends.
                        For i = mcolZukeis.Count To 1 Step -1
                            objZukei = mcolZukeis.Item(i)
                            If objZukei.intType = 44 Then '移動インデックス削除
                                mcolZukeis.Remove(i)
                                objZukei = Nothing
                            ElseIf objZukei.intType = 0 And objZukei.lngGroopNo = 8888 Then
                                '適用範囲削除
                                mcolZukeis.Remove(i)
                                objZukei = Nothing
                            Else
                                If objZukei.blnSelect = True Then
                                    objZukei.blnSelect = False
                                End If
                                If objZukei.lngGroopNo = 8888 Then
                                    objZukei.lngGroopNo = 0
                                End If
                            End If
                            objZukei = Nothing
                        Next i
                        mcintRangeMode = 0
                    End If
                End If
            End If

            ' Only modes 3, 4, 5 and 63 let the control draw its own rubber band.
            If intMode = 3 Or intMode = 4 Or intMode = 5 Or intMode = 63 Then
                objLead.AutoRubberBand = True
            Else
                objLead.AutoRubberBand = False
            End If

            ' Sets the mouse pointer: 2 for size-handle and rubber-band modes, 99 for zoom, 15 for
            ' the listed cursor modes. The empty cases leave the pointer unchanged, and any other
            ' mode resets it to 0.
            Select Case intMode
                Case 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 63, 65, 69, 70 'SizeHandles, xxxRubberBand
                    objLead.MousePointer = 2
                Case 1
                    objLead.MousePointer = 99
                Case 30, 31, 40, 41, 47, 50, 55 'レーザーカーソル
                    objLead.MousePointer = 15
                Case 32, 33, 34, 35, 36, 37, 38, 39, 42, 43, 44, 45, 46, 48, 49, 51, 52, 53, 54, 56, 57, 58, 67, 68
                Case 71, 72, 73
                Case Else
                    objLead.MousePointer = 0
            End Select

            If intMode = 4 Then
                frmMain2.cmdRoomArea.BackColor = System.Drawing.Color.Lime
            End If
            If intMode = 5 Then
                frmMain2.cmdExceptionArea.BackColor = System.Drawing.Color.Lime '配置禁止領域ﾎﾞﾀﾝ
            End If
            If intMode = 6 Then
            End If


            ' Edit buttons are disabled first and then enabled again only for a matching
            ' selection. RotateL45 and RotateR45 are not in this reset, so they keep their earlier
            ' state for shapes that match no rotate rule.
            objToolStrip = frmMain2.tlbMain
            '----表示しない選択肢
            objToolStrip.Items.Item("SelectNext").Enabled = False
            objToolStrip.Items.Item("Copy").Enabled = False
            objToolStrip.Items.Item("Paste").Enabled = False
            objToolStrip.Items.Item("Delete").Enabled = False
            objToolStrip.Items.Item("RotateL").Enabled = False
            objToolStrip.Items.Item("RotateR").Enabled = False
            objToolStrip.Items.Item("TextEdit").Enabled = False


            ' In selection mode the enabled buttons depend on the first selected shape. Delete
            ' stays disabled for type 4.
            If intMode = 2 Then
                objToolStrip.Items.Item("SelectNext").Enabled = True 'とりあえず選択を使用可
                For Each objZukei In mcolZukeis
                    If objZukei.blnSelect = True Then
                        Exit For
                    End If
                Next objZukei
                If objZukei.intType <> 4 Then
                    objToolStrip.Items.Item("Delete").Enabled = True
                End If

                '配管以外(図形)が選択されたとき
                If objZukei.intType = 5 Or objZukei.intType = 6 Or objZukei.intType = 7 Or objZukei.intType = 8 Or objZukei.intType = 9 Or objZukei.intType = 10 Or objZukei.intType = 11 Or objZukei.intType = 12 Or objZukei.intType = 13 Or objZukei.intType = 14 _
                Or objZukei.intType = 15 Or objZukei.intType = 16 Or objZukei.intType = 27 Or objZukei.intType = 28 Or objZukei.intType = 42 Or objZukei.intType = 29 Or objZukei.intType = 30 _
                Or objZukei.intType = 31 Or objZukei.intType = 32 Or objZukei.intType = 54 _
                Or objZukei.intType = 48 Or objZukei.intType = 36 Or objZukei.intType = 37 _
                Or objZukei.intType = 33 Or objZukei.intType = 21 Or objZukei.intType = 22 Then
                    ' Every listed type gets all four rotate buttons. Each later If block grants
                    ' the same buttons to other types.
                    objToolStrip.Items.Item("RotateL").Enabled = True
                    objToolStrip.Items.Item("RotateL45").Enabled = True
                    objToolStrip.Items.Item("RotateR45").Enabled = True
                    objToolStrip.Items.Item("RotateR").Enabled = True
                End If
                'ラック改造
                '分電盤の場合
                If objZukei.intType = 23 Then
                    objToolStrip.Items.Item("RotateL").Enabled = True
                    objToolStrip.Items.Item("RotateL45").Enabled = True
                    objToolStrip.Items.Item("RotateR45").Enabled = True
                    objToolStrip.Items.Item("RotateR").Enabled = True
                End If
                '洗面器の場合
                If objZukei.intType = 51 Then
                    objToolStrip.Items.Item("RotateL").Enabled = True
                    objToolStrip.Items.Item("RotateL45").Enabled = True
                    objToolStrip.Items.Item("RotateR45").Enabled = True
                    objToolStrip.Items.Item("RotateR").Enabled = True
                End If

                'ハンガーの場合
                If objZukei.intType = 49 Then
                    ' Types 49 and 62 allow only 45-degree turns. Their 90-degree buttons are
                    ' disabled even if an earlier rule enabled them.
                    objToolStrip.Items.Item("RotateL").Enabled = False
                    objToolStrip.Items.Item("RotateL45").Enabled = True
                    objToolStrip.Items.Item("RotateR45").Enabled = True
                    objToolStrip.Items.Item("RotateR").Enabled = False

                End If

                'インターフェースの場合
                If objZukei.intType = 50 Then
                    objToolStrip.Items.Item("RotateL").Enabled = True
                    objToolStrip.Items.Item("RotateL45").Enabled = True
                    objToolStrip.Items.Item("RotateR45").Enabled = True
                    objToolStrip.Items.Item("RotateR").Enabled = True

                End If
                If objZukei.intType = 38 Or objZukei.intType = 39 Or objZukei.intType = 40 Or objZukei.intType = 41 Then
                    objToolStrip.Items.Item("RotateL").Enabled = True
                    objToolStrip.Items.Item("RotateL45").Enabled = True
                    objToolStrip.Items.Item("RotateR45").Enabled = True
                    objToolStrip.Items.Item("RotateR").Enabled = True
                End If
                If objZukei.intType = 55 Or objZukei.intType = 56 Then
                    objToolStrip.Items.Item("RotateL").Enabled = True
                    objToolStrip.Items.Item("RotateL45").Enabled = True
                    objToolStrip.Items.Item("RotateR45").Enabled = True
                    objToolStrip.Items.Item("RotateR").Enabled = True
                End If


                If objZukei.intType = 57 Then
                    objToolStrip.Items.Item("RotateL").Enabled = True
                    objToolStrip.Items.Item("RotateL45").Enabled = True
                    objToolStrip.Items.Item("RotateR45").Enabled = True
                    objToolStrip.Items.Item("RotateR").Enabled = True
                End If

                If objZukei.intType = 58 Then
                    objToolStrip.Items.Item("RotateL").Enabled = True
                    objToolStrip.Items.Item("RotateL45").Enabled = True
                    objToolStrip.Items.Item("RotateR45").Enabled = True
                    objToolStrip.Items.Item("RotateR").Enabled = True
                End If


                If objZukei.intType = 59 Then
                    objToolStrip.Items.Item("RotateL").Enabled = True
                    objToolStrip.Items.Item("RotateL45").Enabled = True
                    objToolStrip.Items.Item("RotateR45").Enabled = True
                    objToolStrip.Items.Item("RotateR").Enabled = True
                End If
                If objZukei.intType = 60 Then
                    objToolStrip.Items.Item("RotateL").Enabled = True
                    objToolStrip.Items.Item("RotateL45").Enabled = True
                    objToolStrip.Items.Item("RotateR45").Enabled = True
                    objToolStrip.Items.Item("RotateR").Enabled = True
                End If
                If objZukei.intType = 61 Then
                    objToolStrip.Items.Item("RotateL").Enabled = True
                    objToolStrip.Items.Item("RotateL45").Enabled = True
                    objToolStrip.Items.Item("RotateR45").Enabled = True
                    objToolStrip.Items.Item("RotateR").Enabled = True
                End If
                If objZukei.intType = 63 Then
                    objToolStrip.Items.Item("RotateL").Enabled = True
                    objToolStrip.Items.Item("RotateL45").Enabled = True
                    objToolStrip.Items.Item("RotateR45").Enabled = True
                    objToolStrip.Items.Item("RotateR").Enabled = True
                End If
                If objZukei.intType = 62 Then
                    objToolStrip.Items.Item("RotateL").Enabled = False
                    objToolStrip.Items.Item("RotateL45").Enabled = True
                    objToolStrip.Items.Item("RotateR45").Enabled = True
                    objToolStrip.Items.Item("RotateR").Enabled = False
                End If
                '文字操作
                If objZukei.intType = 17 Or objZukei.intType = 26 Then
                    ' Only types 17 and 26 enable text editing.
                    objToolStrip.Items.Item("TextEdit").Enabled = True
                End If
                'フェーズ５でなおかつ、プリントモードの場合
                If (L_W.PhaseNo = 12 Or L_W.PhaseNo = 13) And objZukei.intType <> 4 Then
                    ' Copy is enabled only in phases 12 and 13, and never for type 4.
                    objToolStrip.Items.Item("Copy").Enabled = True
                End If
            End If
            ' Paste depends only on whether the clipboard holds a shape, whatever the mode is.
            If Not (mzukeiClipboard Is Nothing) Then
                objToolStrip.Items.Item("Paste").Enabled = True
            End If
            ' The new mode is stored last, so the next call compares against it when it checks
            ' which mode is being left.
            mintCurrentMode = intMode
        End If

    End Sub


End Module
