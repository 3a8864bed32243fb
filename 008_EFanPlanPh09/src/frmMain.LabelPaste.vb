' Handles the label-paste buttons on the main form. One button switches single-point label
' placement on or off. The other opens a symbol-label dialog, choosing a room or duct variant by
' plan number, then restores zoom, legend display and the label flag. When a range selection is
' active, either button only cancels that selection. Most paths end by repainting the current
' drawing's view in leadMain.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub cmdLabelPaste_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cmdLabelPaste_2.Click, cmdLabelPaste_0.Click
		'**************************************************************
		'   1999.
		'**************************************************************
		
		Dim I As Short
		Dim iIdx As Short
		Dim obj_Zukei As Zukei
		Dim intFlg As Short
		Dim nResult As System.Windows.Forms.DialogResult
        Dim scale_buff As Short
        ' w_id is the zero-based index into leadMain, so ZumenID 3 repaints leadMain(2).
        Dim w_id As Short
        
        '☆★V04.20 No.7
        w_id = basFanPlanning.L_W.ZumenID - 1

		' cmdLabelPaste_0 sets intFlg to 1 for one-point label mode, and cmdLabelPaste_2 sets 2
		' for the dialog path.
		Select Case CStr(Sender.name)
			Case "cmdLabelPaste_0"
				intFlg = 1
			Case "cmdLabelPaste_2"
				intFlg = 2
		End Select
		
		'１点ラベル
		'若干非効率だが、、決定した
		
		Dim Index As Short
		' Range mode 1 takes priority over pasting: the press cancels the range selection and
		' pastes nothing.
		If mcintRangeMode = 1 Then
			mcintRangeMode = 0
			For Index = 1 To mcolZukeis.Count
				obj_Zukei = CType(mcolZukeis(Index), Zukei)
				' Shapes of type 44 are dropped from the collection, and every other shape is
				' deselected.
				If obj_Zukei.intType = 44 Then
					mcolZukeis.Remove((Index))
					obj_Zukei = Nothing
				Else
					If obj_Zukei.blnSelect = True Then
						obj_Zukei.blnSelect = False
					End If
				End If
				obj_Zukei = Nothing
			Next Index
			
			mcintRangeMode = 0
			' Resets the move buttons' background colour as part of leaving range mode.
			For iIdx = 0 To cmdMoveZukeiAll.GetUpperBound(0) - 1
                cmdMoveZukeiAll(iIdx).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0) '☆★V04.20 No.14
			Next iIdx
            ChangeMode((0))
            leadMain(w_id).ForceRepaint() '☆★V04.20 No.7
        Else
            ' Plans numbered below 50 use the room grid and the rest use the duct member grid.
            ' When that grid has only one row, the handler exits without changing anything.
            If basFanPlanning.L_W.PlanNo < 50 Then
                If flexRoomEdit1.Rows.Count = 1 Then Exit Sub
            Else
                If flexDuctBuzaiEdit1.Rows.Count = 1 Then Exit Sub
            End If
            If intFlg = 1 Then
                mintLabelTextIndex = intFlg
                ' Acts as a toggle: pressing again while already in mode 6 returns to mode 0.
                If mintCurrentMode = 6 Then ChangeMode((0)) Else ChangeMode((6)) '１点ラベル
            Else
                ' Saves the scale type before ZoomAlign on toolbar item 1, so it can be restored
                ' after the dialog.
                scale_buff = basFanPlanning.gIni.intScaleType
                ZoomAlign(tlbMain.Items.Item(1))
                If basFanPlanning.L_W.PlanNo < 50 Then
                    ' Both dialog outcomes dispose and repaint, but only a non-Cancel result
                    ' returns to mode 0.
                    nResult = frmSymbolLabel.ShowDialog
                    If nResult = System.Windows.Forms.DialogResult.Cancel Then
                        frmSymbolLabel.Dispose()
                        leadMain(w_id).ForceRepaint() '☆★V04.20 No.7
                    Else
                        frmSymbolLabel.Dispose()
                        ChangeMode((0))
                        leadMain(w_id).ForceRepaint() '☆★V04.20 No.7
                    End If
                Else
                    nResult = frmSymbolLabelDuct.ShowDialog
                    If nResult = System.Windows.Forms.DialogResult.Cancel Then
                        frmSymbolLabelDuct.Dispose()
                        leadMain(w_id).ForceRepaint() '☆★V04.20 No.7
                    Else
                        frmSymbolLabelDuct.Dispose()
                        ChangeMode((0))
                        leadMain(w_id).ForceRepaint() '☆★V04.20 No.7
                        ' Enables the legend panel only when gintHanreiBunri is 1.
                        If gintHanreiBunri = 1 Then
                            panHanreiDisp.Enabled = True
                        Else
                            panHanreiDisp.Enabled = False
                        End If
                    End If
                End If
                flexRoomEdit1_RowColChange(flexRoomEdit1, New System.EventArgs())
                
                '★★☆追加分 '2009.4.25☆★★ -->
                
                 ''V09.28 sYm拡大の変更前の倍率に戻す処理
                 If scale_buff = 1 Then   ''sYm拡大で開いた場合
                      ' Toolbar item index is the scale type minus 1, so scale 1 maps to item 0.
                      ' The current button is unchecked before the saved scale is checked and
                      ' applied.
                      CType(tlbMain.Items(gIni.intScaleType - 1), ToolStripButton).Checked = False
                      gIni.intScaleType = scale_buff
                      CType(tlbMain.Items(gIni.intScaleType - 1), ToolStripButton).Checked = True
                      ZoomAlign(tlbMain.Items(gIni.intScaleType - 1))
                 End If
                 ''V09.28 sYm拡大 処理END
                 
                '<-- 追加分 ☆★★
                SetHanreiKigouDisp() '凡例表示
                '文字設定
                MintLabelON = 0
                For I = 1 To mcolZukeis.Count
                    obj_Zukei = CType(mcolZukeis(I), Zukei)
                    ' A group number of 1–399 or 800 and up sets MintLabelON. For example, 0 or
                    ' 500 does not set it, and the loop stops at the first match.
                    If (obj_Zukei.lngGroopNo > 0 And obj_Zukei.lngGroopNo < 400) Or obj_Zukei.lngGroopNo >= 800 Then
                        MintLabelON = 1
                        Exit For
                    End If
                    obj_Zukei = Nothing
                Next I
				leadMain(w_id).ForceRepaint() '☆★V04.20 No.7
			End If
		End If
		
	End Sub

    Private Sub cmdPlanIni_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPlanIni.Click
        Dim w_id As Short

        '☆★V04.20 No.7
        w_id = basFanPlanning.L_W.ZumenID - 1

        Exit Sub '☆★V04.20 No.6

    End Sub

    Private Sub cmdPreviewEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPreviewEdit_0.Click
        '**************************************************************
        '   作成日：1999.6.17
        '   説明：概要詳細ボタン用線工事
        '**************************************************************

    End Sub

End Class
