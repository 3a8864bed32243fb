' Prepares one drawing page when it enters edit mode, working on the shared state in L_W,
' ZumenArea and mcolZukeis. It reloads the room and duct grids and clears the drawing-area values.
' It then reloads the page's shapes, adds duct and legend label groups that are missing, loads and
' resizes the page bitmap, and redraws the background and table. Finally it rewrites the fixed
' texts of the price and running-cost label groups and restores toolbar and vent-size settings.
' The order matters: the shapes must be loaded before any group scan, and the bitmap sizes must be
' known before the text size and tab ratio are derived.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing


Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	
	
	
	''' <summary>
	''' The only Return is the True at the end, so the result never signals a failure to the caller.
	''' </summary>
	Public Function ProcessPageInEdit2() As Boolean
		'ページの編集状態になった時の処理
		
		Dim intGroopNo2 As Integer
		Dim intGroopNo3 As Integer
		
		Dim intChkFlg As Short
		Dim intRcFlg, intIcFlg, intWpqFlg As Short
		
		Dim intTabLeaf As Short
		
		Dim i, ii As Short
		
		Dim j As Short
		Dim k As Integer
		
		Dim strLabelText_T() As String
		
		Dim d As Integer
		
		Dim intLabelNo As Short
		
		Dim lngSetSizeW, lngSetSizeH As Integer
		Dim strstr As String
		Dim objTmp As Zukei
		Dim tmpZumenArea As ZumenAreaRatio
		
		'レイアウト計算初期値
		intTabLeaf = L_W.ZumenID - 1
		' intTabLeaf turns the 1-based L_W.ZumenID into a zero-based index. For example, ZumenID 3
		' uses leadMain(2), tab page 2 and column 2 of flexZumen.
		leadMain(intTabLeaf).SrcWidth = 0
		gintStartSw = 0
		
		L_W.Ratio = 1 'マウス指示のシフト量を設定
		L_W.OffsetX = 0 'ｼﾝﾎﾞﾙ移動時の誤差
		L_W.OffsetY = 0 'ｼﾝﾎﾞﾙ移動時の誤差
		
		flexRoomEdit2.Visible = False 'ｽﾌﾟﾚｯﾄﾞ非表示とし再描画負荷を軽減
		' mintRoomChangeFlg stays 0 while the room grid is read and pruned, and is raised to 1
		' only after the pruning loop.
		mintRoomChangeFlg = 0

		ReadRoomData(flexRoomEdit2, (2))

		
		'更新個所（「#」を削除）
		i = flexRoomEdit2.Rows.Count - 1
		Do Until i < 1
			If (flexRoomEdit2.Item(i, 29) = "#") Or Trim(flexRoomEdit2.Item(i, 29)) = "" Then
				flexRoomEdit2.RemoveItem(i)
			End If
			i = i - 1
		Loop
		
		mintRoomChangeFlg = 1
		' mintDuctRowColChg is 1 only for the duration of ReadDuctBuzaiData.
		mintDuctRowColChg = 1
		
		ReadDuctBuzaiData(flexDuctBuzaiEdit2)
		
		mintDuctRowColChg = 0
		
		
		' A Rows.Count of 1 means the grid holds only its header, so row 1 is selected only when a
		' data row exists.
		If flexDuctBuzaiEdit2.Rows.Count > 1 Then
			flexDuctBuzaiEdit2.Row = 1
		End If
		
		' Only plans below 50 show the room grid, as at initialisation.
		If L_W.PlanNo < 50 Then
			flexRoomEdit2.Visible = True 'ｽﾌﾟﾚｯﾄﾞ表示
		End If
		
		' Plans below 50 test the room grid and the rest test the duct grid. PlanNo 50 falls in
		' the Else branch here, but it matches none of the "> 50" branches below.
		If L_W.PlanNo < 50 Then
			If flexRoomEdit2.Rows.Count = 1 Then
				txtLabelBoxCaption.Text = "" 'ラベル文字列表示空白
			End If
			
		Else
			If flexDuctBuzaiEdit2.Rows.Count = 1 Then
				txtLabelBoxCaption.Text = "" 'ラベル文字列表示空白
			End If
			
		End If
		
		AddZukeiTextQhi() 'テキスト図形を印刷シート(30)に追加　＊履歴は記録しない
		AddZukeiTextComent() 'テキスト図形を印刷シートコメント用(31)に追加　＊履歴は記録しない
		AddZukeiTextMist() 'テキスト図形を印刷シート雑用(32)に追加　＊履歴は記録しない
		AddZukeiText30() 'テキスト図形を印刷シート帳表(50)に追加　＊履歴は記録しない
		
		' Every ZumenArea value is zeroed here. If nothing fills in BmpW or BmpH before the check
		' further down, that check's fallback sizing runs.
		ZumenArea.BmpW = 0
		ZumenArea.BmpH = 0
		ZumenArea.BmpSizeW = 0
		ZumenArea.BmpSizeH = 0
		ZumenArea.SizeW = 0
		ZumenArea.SizeH = 0
		ZumenArea.Zoom = 0
		ZumenArea.Ratio = 0
		ZumenArea.NowSizeW = 0
		ZumenArea.NowSizeH = 0
		
		
		
		
		ZukeiLayout(mcolZukeis)
		
		leadMain(intTabLeaf).Visible = False
		
		gsngKigouRatio = 1

		' The page's shapes are reloaded into mcolZukeis from the id held in flexZumen row 0 for
		' this tab. Every group scan below depends on this load.
		ReadZukeiData(CShort(flexZumen.Item(0, intTabLeaf).Value), 2, False, mcolZukeis)

		j = 2

		' For plans above 50, a duct label is drawn only when no shape belongs to group 1000. The
		' scan stops at the first match it finds.
		If L_W.PlanNo > 50 Then

			''皮ダクトのラベルは消える現象が発生しているため、常に追加ができるように変更（20120907）
			k = 0

			For	Each objTmp In mcolZukeis

				If objTmp.lngGroopNo = 1000 Then
					k = 1
					Exit For
				End If

			Next

			If k = 0 Then Call DrawLabelDuct(L_W.ZumenID, j, mcolZukeis)
			

		End If

		
		If gintHanreiBunri = 1 Then
			panHanreiDisp.Enabled = True
			gintHanreiDisp = intHanreiDispFlg(L_W.ZumenID - 1)
			optHanreiDisp(gintHanreiDisp).Checked = True
		Else
			panHanreiDisp.Enabled = False
		End If

		' The same rule applies to the legend for every plan: it is drawn only when no shape
		' belongs to group 2000.
		k = 0
		For	Each objTmp In mcolZukeis

			If objTmp.lngGroopNo = 2000 Then
				k = 1
				Exit For
			End If

		Next

		If k = 0 Then DrawLabelHanrei((L_W.ZumenID), j, mcolZukeis)
		
		' Every type-53 shape whose lngValue7 is 24 is switched to 25.
		For	Each objTmp In mcolZukeis
			' 図面名は最新のパターンを採用
			If objTmp.intType = 53 Then
				If objTmp.lngValue7 = 24 Then
					objTmp.lngValue7 = 25
				End If
			End If
		Next objTmp
		
		' mlngGroopNo3 gets the largest lngValue8 / 100 among type-46 shapes, or 0 when there are
		' none. The Double result is rounded to an Integer with banker's rounding, so 250 gives 2
		' and 350 gives 4.
		intGroopNo3 = 0
		k = 0
		For	Each objTmp In mcolZukeis
			If objTmp.intType = 46 Then
				k = objTmp.lngValue8 / 100
				If intGroopNo3 < k Then intGroopNo3 = k
			End If

		Next objTmp
		mlngGroopNo3 = intGroopNo3

		' d collects the same maximum for type-53 shapes. The copy step further down continues
		' from this value of d instead of restarting at 0.
		d = 0
		For	Each objTmp In mcolZukeis
			If objTmp.intType = 53 Then
				k = objTmp.lngValue8 / 100
				If d < k Then d = k
			End If
		Next objTmp
		mlngAreaGroopNo = d
		
		If L_W.PlanNo > 50 Then
			
			' ZumenArea is saved and restored around the duct-plan label read, so whatever that
			' read does to ZumenArea is undone before DrawLabelDuct_Size runs.
			tmpZumenArea = ZumenArea
			
			intLabelNo = flexZumen.Item(0, intTabLeaf).Value
			
			'ダクト計画書のラベル位置データ取得！！！
			
			ReadZukeiData(intLabelNo, 0, False, mcolZukeisDuctPlan)
			
			ZumenArea = tmpZumenArea
			
			DrawLabelDuct_Size((L_W.ZumenID), j, mcolZukeis)
			
		End If
		
		ProcessPageInEditCommon()
		
		ZumenArea.Zoom = flexZumen.Item(2, intTabLeaf).Value
		
		' Only the first type-4 shape is checked. Its lngValue5 and lngValue6 give the current
		' size. When both are 0, the shape is given SizeW and SizeH and the ratio is set to 1.
		For	Each objTmp In mcolZukeis
			If objTmp.intType = 4 Then
				ZumenArea.NowSizeW = objTmp.lngValue5
				ZumenArea.NowSizeH = objTmp.lngValue6
				If objTmp.lngValue5 = 0 And objTmp.lngValue6 = 0 Then
					objTmp.lngValue5 = ZumenArea.SizeW
					objTmp.lngValue6 = ZumenArea.SizeH
					ZumenArea.NowSizeW = objTmp.lngValue5
					ZumenArea.NowSizeH = objTmp.lngValue6
					ZumenArea.Ratio = 1
				End If
				Exit For
			End If
		Next objTmp
		
		'図面領域の情報が亡失した場合(20120314)
		If ZumenArea.BmpW = 0 Or ZumenArea.BmpH = 0 Then
			ZumenArea.SizeW = ZumenArea.NowSizeW
			ZumenArea.SizeH = ZumenArea.NowSizeH
			ZumenArea.Ratio = 1
			leadSub.ReleaseBitmapDC()
		End If
		
		' The original bitmap size is recorded first. The bitmap is then resized to the current
		' size converted through m2tW and m2tH, and the resized size is recorded as well. Both
		' sizes feed the text-size formula below.
		leadSub.Load(gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & flexZumen.Item(1, intTabLeaf).Value, 24, 1, 1)
		
		ZumenArea.BmpW = leadSub.BitmapWidth
		ZumenArea.BmpH = leadSub.BitmapHeight
		
		leadSub.Size(m2tW(ZumenArea.NowSizeW), m2tH(ZumenArea.NowSizeH), 0)
		
		ZumenArea.BmpSizeW = leadSub.BitmapWidth
		ZumenArea.BmpSizeH = leadSub.BitmapHeight
		
		'(20120705)
		If L_W.PlanNo < 50 Then
			'文字サイズをセット
			Dim intMojiSizeP As Integer
			Dim sngMojiSizeM As Single
			intMojiSizeP = 240
			sngMojiSizeM = 0
			' For example, Zoom 2, BmpSizeW 500, BmpW 1000 and a Ratio of 1 give 240 / 2 × 0.5 / 1
			' = 60.
			sngMojiSizeM = CDblSafty(intMojiSizeP) / ZumenArea.Zoom * (ZumenArea.BmpSizeW / ZumenArea.BmpW) / L_W.Ratio
			gsngMojiSize = sngMojiSizeM
		End If
		
		' When no step above has set a ratio, it becomes NowSizeW / SizeW. For example, 800 / 1000
		' gives 0.8. When either width is 0, the ratio falls back to 1.
		If ZumenArea.Ratio = 0 Then
			If ZumenArea.SizeW <> 0 And ZumenArea.NowSizeW <> 0 Then
				ZumenArea.Ratio = ZumenArea.NowSizeW / ZumenArea.SizeW
			Else
				ZumenArea.Ratio = 1
			End If
		End If
		

		'需要図の名称変更、縮尺表示をtabページタイトルに追加する(20120312)
		Dim myRatio As Single
		myRatio = 0
		' For example, intTabLeaf 2 with NowSizeW 800 and SizeW 1000 gives the tab title "図面3
		' (80%)". The same text is copied into lstTagName_0.
		myRatio = ZumenArea.NowSizeW / ZumenArea.SizeW
		'20140312
		TabControl.TabPages(intTabLeaf).Text = "図面" & (intTabLeaf + 1) & " (" & Format(myRatio * 100, "0") & "%)"

		lstTagName_0.Items.Item(intTabLeaf) = TabControl.TabPages(intTabLeaf).Text
		
		With KigouRatioUpDown
			.Value = gsngKigouRatio * 100
		End With
		
		
		leadMain(intTabLeaf).AutoRepaint = False
		
		L_W.Ratio = 1 'マウス指示のシフト量を設定
		L_W.OffsetX = 0 'ｼﾝﾎﾞﾙ移動時の誤差
		L_W.OffsetY = 0 'ｼﾝﾎﾞﾙ移動時の誤差
		
		Dim pointerMemory As Integer
		
		' The background and the table are drawn into the bitmap DC. GetBitmapDC must be paired
		' with the ReleaseBitmapDC below.
		pointerMemory = leadMain(intTabLeaf).GetBitmapDC()
		
		DrawZumenBackground2(pointerMemory)
		DrawZumenTable2(pointerMemory)
		
		leadMain(intTabLeaf).ReleaseBitmapDC()
		
		MintUndoCnt = 0
		UndoFileSet()
		
		' j becomes 1 when any ungrouped shape has one of the listed types, or when the room grid
		' holds only its header. j = 0 later decides whether the copy dialog is shown.
		j = 0
		
		With Me
			For i = 1 To mcolZukeis.Count
				objTmp = mcolZukeis.Item(i)
				If objTmp.lngGroopNo = 0 Then
					Select Case objTmp.intType
						Case 5, 6, 7, 8, 9, 10, 11, 12, 13, 19, 20, 21, 22
							j = 1
							Exit For
					End Select
				End If
			Next
		End With
		
		If flexRoomEdit2.Rows.Count = 1 Then j = 1
		
		' intGroopNo2 takes the first group number from 1 to 399 found in collection order, not
		' the largest one. It stays 0 when no shape is in that range.
		intGroopNo2 = 0
		With Me
			For i = 1 To mcolZukeis.Count
				objTmp = mcolZukeis.Item(i)
				If objTmp.lngGroopNo > 0 Then
					If objTmp.lngGroopNo > intGroopNo2 Then
						If objTmp.lngGroopNo > 0 And objTmp.lngGroopNo < 400 Then
							intGroopNo2 = objTmp.lngGroopNo
							Exit For
						End If
					End If
				End If
			Next
		End With

		' Cost flags are loaded only for the first page. For plans above 50 they need no label
		' group; for other plans they also need j = 0.
		If L_W.ZumenID > 1 Then
		Else
			'新規作成位置
			Dim intX As Short
			
			intX = 0
			
			If L_W.PlanNo > 50 Then
				If intGroopNo2 = 0 Then intX = 1
			Else
				If intGroopNo2 = 0 And j = 0 Then intX = 1
			End If
			
			If intX = 1 Then
				'履歴記録なし
				
				'Sql変数クリア
				intRcFlg = 0
				intIcFlg = 0
				intWpqFlg = 0
				If L_W.PlanGroupNo = 1 Then
					gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
				Else
					gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
				End If
				' The database is chosen by whether PlanGroupNo is 1. Only the first returned row
				' is read, because of the Exit Do. In each of the three columns, 0 sets the
				' matching LayIni value to 1, 1 sets it to 0, and any other value leaves it
				' unchanged.
				gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate " & " WHERE GroupNo=" & CStr(L_W.PlanGroupNo) & " ORDER BY RecNo"

				gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
				If gdbRDMstHinAuto.HasRows = False Then
				Else
					Do While gdbRDMstHinAuto.Read

						'レコード読込
						strstr = gdbRDMstHinAuto.Item("RC").ToString
						intRcFlg = CIntSafty(strstr)

						strstr = gdbRDMstHinAuto.Item("IC").ToString
						intIcFlg = CIntSafty(strstr)
						strstr = gdbRDMstHinAuto.Item("WpQ").ToString
						intWpqFlg = CIntSafty(strstr)

						'レコードチェック
						If intRcFlg = 0 Then
							LayIni.CostRun = 1
						Else
							If intRcFlg = 1 Then
								LayIni.CostRun = 0
							End If
						End If

						If intIcFlg = 0 Then
							LayIni.CostIni = 1
						Else
							If intIcFlg = 1 Then
								LayIni.CostIni = 0
							End If
						End If

						If intWpqFlg = 0 Then
							LayIni.CostPow = 1
						Else
							If intWpqFlg = 1 Then
								LayIni.CostPow = 0
							End If
						End If

						Exit Do
					Loop
				End If
				gdbRDMstHinAuto.Close()
				
			End If
		End If
		
		
		' Labels are pasted when no shape is in groups 1 to 399. For plans of 50 or below, the
		' room grid must also have data rows.
		If L_W.PlanNo > 50 Then
			If intGroopNo2 = 0 Then
				Call cmdLabelPaste_Click(cmdLabelPaste_2, New System.EventArgs())
			End If
		Else
			If intGroopNo2 = 0 And flexRoomEdit2.Rows.Count > 1 Then
				Call cmdLabelPaste_Click(cmdLabelPaste_2, New System.EventArgs())
			End If
		End If


		'------------------------------
		If L_W.PlanNo = 80 Then
			j = 1
			If intGroopNo2 = 0 Then
				j = 0
			End If

		End If

		' On OK, the shapes are reloaded with the comment-copy switch set, and mlngAreaGroopNo is
		' recomputed starting from the earlier d. The switch is cleared again afterwards. The
		' dialog is disposed whether or not OK was pressed.
		If j = 0 Then
			ii = 0
			If diaCopyMsg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
				gintCommentCopySw = diaCopyMsg.mintComment
				Call ReadZukeiData(CShort(flexZumen.Item(0, intTabLeaf).Value), 1, True, mcolZukeis)
				For	Each objTmp In mcolZukeis

					If objTmp.intType = 53 Then

						k = objTmp.lngValue8 / 100
						If d < k Then d = k

					End If

				Next objTmp
				mlngAreaGroopNo = d

				gintCommentCopySw = 0
			End If
			
			diaCopyMsg.Dispose()
			
		End If
		
		
		'ラベル文字列仮格納配列クリア
		ReDim strLabelText_T(15)
		
		
		If LayIni.CostIni = 0 Or LayIni.CostRun = 0 Or LayIni.CostPow = 0 Then
			If L_W.ZumenID > 1 Then
			Else
				SetLabelText(strLabelText_T)
			End If
		End If
		
		'既存ラベル内容書き換え時用
		
		
		'ラベル124システム価格
		For i = 1 To mcolZukeis.Count
			objTmp = mcolZukeis.Item(i)
			If objTmp.lngGroopNo = 800 Then
				If objTmp.intType = 0 Then
					lngSetSizeW = objTmp.lngValue1
					lngSetSizeH = objTmp.lngValue2
					Exit For
				End If
			End If
		Next i
		
		For i = 1 To mcolZukeis.Count
			objTmp = mcolZukeis.Item(i)
			If objTmp.lngGroopNo = 800 Then
				If objTmp.intType = 26 Then
					If objTmp.lngValue1 = lngSetSizeW + 122 And objTmp.lngValue2 = lngSetSizeH + 43 Then
						objTmp.strStrings = Trim(strLabelText_T(0)) & vbCrLf
						Exit For
					End If
				End If
			End If
		Next i
		
		
		For i = 1 To mcolZukeis.Count
			objTmp = mcolZukeis.Item(i)
			If objTmp.lngGroopNo = 800 Then
				If objTmp.intType = 26 Then
					If objTmp.lngValue1 = lngSetSizeW + 4 And objTmp.lngValue2 = lngSetSizeH + 43 Then
						' A tax flag of 1 selects the tax-excluded caption. Any other value
						' selects the tax-included one.
						If gIni.intTaxFlg = 1 Then
							objTmp.strStrings = "システム価格(税抜)" & vbCrLf
						Else
							objTmp.strStrings = "システム価格(税込)" & vbCrLf
						End If
						Exit For
					End If
				End If
			End If
		Next i
		
		
		
		
		For i = 1 To mcolZukeis.Count
			objTmp = mcolZukeis.Item(i)
			If objTmp.lngGroopNo = 800 Then
				If objTmp.intType = 26 Then
					If objTmp.lngValue1 = lngSetSizeW + 122 And objTmp.lngValue2 = lngSetSizeH + 83 Then
						objTmp.strStrings = Trim(strLabelText_T(1)) & vbCrLf
						Exit For
					End If
				End If
			End If
		Next i
		
		'1台分
		For i = 1 To mcolZukeis.Count
			objTmp = mcolZukeis.Item(i)
			If objTmp.lngGroopNo = 800 Then
				If objTmp.intType = 26 Then
					If objTmp.lngValue1 = lngSetSizeW + 4 And objTmp.lngValue2 = lngSetSizeH + 24 Then
						objTmp.strStrings = "24h換気システムのみ(ダクト含む)" & vbCrLf
						Exit For
					End If
				End If
			End If
		Next i
		
		
		For i = 1 To mcolZukeis.Count
			objTmp = mcolZukeis.Item(i)
			If objTmp.lngGroopNo = 800 Then
				If objTmp.intType = 26 Then
					If objTmp.lngValue1 = lngSetSizeW + 4 And objTmp.lngValue2 = lngSetSizeH + 63 Then
						objTmp.strStrings = "プラン全て" & vbCrLf
						Exit For
					End If
				End If
			End If
		Next i
		
		For i = 1 To mcolZukeis.Count
			objTmp = mcolZukeis.Item(i)
			If objTmp.lngGroopNo = 800 Then
				If objTmp.intType = 26 Then
					If objTmp.lngValue1 = lngSetSizeW + 4 And objTmp.lngValue2 = lngSetSizeH + 83 Then
						If gIni.intTaxFlg = 1 Then
							objTmp.strStrings = "トータル価格(税抜)" & vbCrLf
						Else
							objTmp.strStrings = "トータル価格(税込)" & vbCrLf
						End If
						Exit For
					End If
				End If
			End If
		Next i
		
		
		' The group 900 anchor replaces the one from group 800. When group 900 has no type-0
		' shape, the offsets below stay relative to the group 800 anchor.
		For i = 1 To mcolZukeis.Count
			objTmp = mcolZukeis.Item(i)
			If objTmp.lngGroopNo = 900 Then
				If objTmp.intType = 0 Then
					lngSetSizeW = objTmp.lngValue1
					lngSetSizeH = objTmp.lngValue2
					Exit For
				End If
			End If
		Next i
		
		For i = 1 To mcolZukeis.Count
			objTmp = mcolZukeis.Item(i)
			If objTmp.lngGroopNo = 900 Then
				If objTmp.intType = 26 Then
					If objTmp.lngValue1 = lngSetSizeW + 106 And objTmp.lngValue2 = lngSetSizeH + 43 Then
						objTmp.strStrings = Trim(strLabelText_T(3)) & vbCrLf
						Exit For
					End If
				End If
			End If
		Next i
		
		For i = 1 To mcolZukeis.Count
			objTmp = mcolZukeis.Item(i)
			If objTmp.lngGroopNo = 900 Then
				If objTmp.intType = 26 Then
					If objTmp.lngValue1 = lngSetSizeW + 106 And objTmp.lngValue2 = lngSetSizeH + 63 Then
						objTmp.strStrings = Trim(strLabelText_T(4)) & vbCrLf
						Exit For
					End If
				End If
			End If
		Next i
		
		
		For i = 1 To mcolZukeis.Count
			objTmp = mcolZukeis.Item(i)
			If objTmp.lngGroopNo = 900 Then
				If objTmp.intType = 26 Then
					If objTmp.lngValue1 = lngSetSizeW + 4 And objTmp.lngValue2 = lngSetSizeH + 83 Then
						Dim tmpRunCost As Single
						tmpRunCost = gIni.sngRunCost
						' The running cost from gIni is placed into the text using the default
						' number-to-string conversion.
						objTmp.strStrings = "電気代は" & tmpRunCost & "円/kWhとして計算" & vbCrLf
						Exit For
					End If
				End If
			End If
		Next i
		
		For i = 1 To mcolZukeis.Count
			objTmp = mcolZukeis.Item(i)
			If objTmp.lngGroopNo = 900 Then
				If objTmp.intType = 26 Then
					If objTmp.lngValue1 = lngSetSizeW + 4 And objTmp.lngValue2 = lngSetSizeH + 102 Then
						objTmp.strStrings = "（24h換気機器のみで計算）" & vbCrLf
						Exit For
					End If
				End If
			End If
		Next i
		
		Dim lngX1, lngY1 As Integer
		lngX1 = 0
		lngY1 = 0
		' The cost and power label is drawn only when the first type-0 shape of group 950 has a
		' positive coordinate.
		For i = 1 To mcolZukeis.Count
			objTmp = mcolZukeis.Item(i)
			If objTmp.lngGroopNo = 950 Then
				If objTmp.intType = 0 Then
					lngX1 = objTmp.lngValue1
					lngY1 = objTmp.lngValue2
					Exit For
				End If
			End If
		Next i

		If lngX1 > 0 Or lngY1 > 0 Then
			Call DrawLabelCostPow(lngX1, lngY1, strLabelText_T)
		End If
		
		MintLabelON = 0
		
		' MintLabelON becomes 1 when any shape is in groups 1 to 399, or in group 800 or above,
		' which includes 1000 and 2000.
		For i = 1 To mcolZukeis.Count
			objTmp = mcolZukeis.Item(i)
			If (objTmp.lngGroopNo > 0 And objTmp.lngGroopNo < 400) Or objTmp.lngGroopNo >= 800 Then
				MintLabelON = 1
				Exit For
			End If
		Next
		
		leadMain(intTabLeaf).Visible = True


		'図面移動後、ページカーソル移動時にスケールがクリアされる場合がある(20120314)
		i = gIni.intScaleType
		tlbMain_ButtonClick(tlbMain.Items("AlignSource"), New System.EventArgs())
		tlbMain_ButtonClick(tlbMain.Items("AlignAll"), New System.EventArgs())
		
		If i = 1 Then
			CType(tlbMain.Items(gIni.intScaleType - 1), System.Windows.Forms.ToolStripButton).Checked = False
			gIni.intScaleType = i
			CType(tlbMain.Items(gIni.intScaleType - 1), System.Windows.Forms.ToolStripButton).Checked = True
			ZoomAlign(CType(tlbMain.Items(gIni.intScaleType - 1), System.Windows.Forms.ToolStripButton))
		End If
		
		'風量記号サイズを取得
		
		gintSymbolVentSizeCode = 0
		gintSymbolVentSizePer = 100
		
		For	Each objTmp In mcolZukeis
			If objTmp.intType = 14 Or objTmp.intType = 15 Or objTmp.intType = 16 Then
				If objTmp.lngValue8 <> gintSymbolVentSizePer Then
					gintSymbolVentSizeCode = objTmp.lngValue7
					gintSymbolVentSizePer = objTmp.lngValue8
					Exit For
				End If
			End If
		Next
		
		intChkFlg = 0
		' lstVentSize is indexed over cboVentSize's count, so the two lists are read as parallel.
		' When the percent is not found, index 2 is selected.
		For i = 0 To cboVentSize.Items.Count - 1
			If lstVentSize.Items(i) = gintSymbolVentSizePer Then
				cboVentSize.SelectedIndex = i
				intChkFlg = 1
				Exit For
			End If
		Next
		
		If intChkFlg = 0 Then
			cboVentSize.SelectedIndex = 2
		Else
		End If
		
		Call SetHanreiKigouDisp()
		
		Return True

	End Function
End Class
