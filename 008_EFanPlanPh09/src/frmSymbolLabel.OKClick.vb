' Builds the symbol legend on the plan drawing when the dialog is confirmed, and records the
' chosen symbols in the database. Legend items from earlier runs (group 1 to 399) are removed, and
' tblZukeiKigou is cleared for this drawing, optionally for both drawing types. Checked grid rows
' with the same device symbol, type, notch and hood colour are merged into one row first. Each
' remaining checked row then becomes a numbered group of Zukei items (label, name, symbol, type
' text, frame) placed on a grid that wraps at the main image's size. Matching drawing items (group
' 0) get their symbol text set or cleared, and both legend flags are saved as rows with type 9999.
Option Strict Off
Option Explicit On
Partial Friend Class frmSymbolLabel
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' ZumenType is held at 1 between statements and only switched to 2 briefly, while the same SQL
	''' is repeated for the second drawing type. Rows whose column 13 becomes -1 are treated as
	''' merged and are skipped in the layout pass.
	''' </summary>
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Dim k As Short
		Dim intType As Integer
		Dim lngValue2 As Integer
		Dim Item As Zukei
		Dim strStrings As String
		Dim lngValue5 As Integer
		Dim lngValue6 As Integer
		Dim lngValue7 As Integer
		Dim PaperLeft As Integer
		Dim PaperHeight As Integer
		Dim PaperWidth As Integer
		Dim RYG As Integer
		Dim PaperTextSize As Integer
		Dim PaperLeft2 As Integer
		Dim PaperHeight_1 As Integer
		Dim intdan As Integer
		Dim lngGroopNo As Integer
		Dim lngGroopMax As Integer
		Dim intPage As Short
		Dim Room1 As Integer
		Dim Room_Length As Integer
		Dim Room_PitchH As Integer
		Dim Room_PitchV As Integer
		Dim ZumenType As Short
		Dim strKikiType As String
		Dim bytKikiFlg As Short
		Dim i As Short
		Dim j As Short
		Dim intUnitCount As Short
		Dim strTmp As String
		Dim intNotch_1 As Short
		Dim intNotch_2 As Short
		Dim strHoodCLR_1 As String
		Dim intZumenType As Short
		Dim strStrTmp As String
		Dim blnZumenTypeUdpateYesNo As Short
		
		Dim lngValue1 As Integer
		Dim strTmpHinban As String
		Dim strHinbanTmp As String
		Dim intCnt As Short
		Dim intNotch_2Saved As Short
		Dim intkigou_1Saved As Short
		Dim shtRT As Short
		Dim strHoodCLR_2 As String
		
		Dim flg_checkCLR As Short
		
		Dim intNotchtmp As Short
		Dim IsSyokika As Boolean
		
		Dim strMsg As String
		Dim strSQL As String
		
		Dim shtST_WL As Short
		
		Dim strkigou_1 As String
		Dim strKigou As String
		Dim strKigouTmp As String
		Dim strSoubiKiki As String
		Dim intSoubiKabetype As Short
		Dim bytkigou_kabe As Short
		
		Dim lngUnit As Short
		Dim lngUnit_B As Short
		Dim keyWord() As String
		
		Dim IsExce As Boolean
		
		IsSyokika = False
		
		' Zero-based index of the current drawing in frmMain.leadMain, used for the page-size
		' checks and symbol scaling below.
		shtST_WL = L_W.ZumenID - 1
		
		intUnitCount = 1
		
		'算定箇所の最大数をmcolZukei Collectionからサーチ
		lngGroopMax = 0
		' Only groups 1 to 399 count as legend groups; group 0 items are the drawing's own symbols
		' and are left alone.
		For k = 1 To mcolZukeis.Count
			Item = mcolZukeis.Item(k)
			If Item.lngGroopNo > 0 And Item.lngGroopNo < 400 Then
				If Item.lngGroopNo > lngGroopMax Then
					lngGroopMax = Item.lngGroopNo
				End If
			End If
			Item = Nothing
		Next k
		
		'次に使えるGROOP番号をlngGroopNoに格納
		lngGroopMax = lngGroopMax + 1
		
		Dim Ki As Short
		Dim STR_ As String
		Dim ST_NA, Na As String
		Dim ICA As Integer
		' A maximum above 1 after the increment means at least one old legend group exists, so it
		' is discarded after the user is told.
		If lngGroopMax > 1 Then
			STR_ = "既にある「ｼﾝﾎﾞﾙﾗﾍﾞﾙ」を破棄し、設定内容で作成します。"
			MsgBox(STR_, MsgBoxStyle.OkOnly, "ｼﾝﾎﾞﾙﾗﾍﾞﾙ作成")
			
			' Errors from UndoFileSet or from removal are ignored until On Error GoTo 0.
			On Error Resume Next
			UndoFileSet()
			
			' After each removal the scan restarts, because Remove shifts later indexes. The loop
			' ends only when a full pass finds no legend item, which leaves k at Count + 1; an
			' empty collection also gives k = 1 = 0 + 1.
			Do
				For k = 1 To mcolZukeis.Count
					Item = mcolZukeis.Item(k)
					
					If Item.lngGroopNo > 0 And Item.lngGroopNo < 400 Then
						mcolZukeis.Remove((k))
						Exit For
					End If
					
					Item = Nothing
				Next
			Loop While k <> mcolZukeis.Count + 1
			On Error GoTo 0
			
			lngGroopMax = lngGroopMax + 1
		End If
		
		' New legend groups are numbered from 1 again, since all old ones were removed.
		lngGroopMax = 1
		
		'方向セット
		If optDirection_0.Checked = True Then
			LayIni.Direction0 = 0
		Else
			LayIni.Direction0 = 1
		End If
		
		strMsg = ""
		
		blnZumenTypeUdpateYesNo = 0
		
		strMsg = "客先用プラン図にも設定内容を反映しますか？" & vbCrLf & "※「はい」にした場合 以下の内容が客先用プラン図に反映されます。"
		strMsg = strMsg & vbCrLf & "　・シンボル記号"
		strMsg = strMsg & vbCrLf & "　・「□凡例に風量設定を表示する」のﾁｪｯｸ状態"
		strMsg = strMsg & vbCrLf & "　・「□壁設置シンボルの屋外フード色情報を表示する」のﾁｪｯｸ状態"
		
		' Yes makes every following delete and insert also run for ZumenType 2.
		If MsgBox(strMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "シンボル記号設定の流用") = MsgBoxResult.Yes Then
			blnZumenTypeUdpateYesNo = 1
		End If
		
		ZumenType = 1
		
		' ZumenID and ZumenType are numbers taken from program state, so they are concatenated
		' into the SQL directly.
		strSQL = "DELETE from tblZukeiKigou  WHERE ZumenID=" & L_W.ZumenID & " AND ZumenType=" & ZumenType
		gcmd.CommandText = strSQL
		gcmd.ExecuteNonQuery()
		
		If blnZumenTypeUdpateYesNo = 1 Then
			ZumenType = 2
			strSQL = "DELETE from tblZukeiKigou  WHERE ZumenID=" & L_W.ZumenID & " AND ZumenType=" & ZumenType
			gcmd.CommandText = strSQL
			gcmd.ExecuteNonQuery()
			
			ZumenType = 1
		End If
		
		bytkigou_kabe = 0
		intSoubiKabetype = 0
		strKigou = ""
		
		' Merge pass: for each checked row i, every later checked row with the same symbol (column
		' 11) and device type (column 18) that also passes the notch and hood-colour test adds its
		' unit count to row i. For example, units 2 and 1 give row i a count of 3, and the later
		' row is marked -1.
		For i = 1 To flexKikiList.Rows.Count - 1
			
			If flexKikiList.GetCellCheck(CInt(i), 7) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
				
				strkigou_1 = flexKikiList.Item(i, 11) '機器記号取得
				
				intNotch_1 = flexKikiList.Item(i, 33)
				
				'機器種類取得
				intkigou_1Saved = flexKikiList.Item(i, 18) '機器種類
				lngUnit = flexKikiList.Item(i, 13) 'ﾕﾆｯﾄ台数
				
				strHoodCLR_1 = Trim(flexKikiList.Item(i, 36))
				
				For j = i + 1 To flexKikiList.Rows.Count - 1
					
					If flexKikiList.Item(j, 11) = strkigou_1 Then
						
						'機器種類
						If flexKikiList.Item(j, 18) = intkigou_1Saved Then
							'図面記号を持っている機器の場合
							If flexKikiList.GetCellCheck(j, 7) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
								' The global flags decide which columns must match. With the notch
								' flag on, column 33 must be equal; with the hood flag on, the
								' trimmed column 36 must be equal; with both off, any same-symbol
								' row merges.
								flg_checkCLR = 0
								If gintLegend_Notch_D = 1 Then
									
									ICA = CIntSafty(flexKikiList.Item(j, 33))
									
									If ICA = intNotch_1 Then
										If gintLegend_HoodCLR_D = 1 Then
											If Trim(flexKikiList.Item(j, 36)) = strHoodCLR_1 Then flg_checkCLR = 1
										Else
											flg_checkCLR = 1
										End If
									End If
								Else
									If gintLegend_HoodCLR_D = 1 Then
										If Trim(flexKikiList.Item(j, 36)) = strHoodCLR_1 Then flg_checkCLR = 1
									Else
										flg_checkCLR = 1
									End If
								End If
								
								If flg_checkCLR = 1 Then
									lngUnit_B = flexKikiList.Item(j, 13)
									' A row already marked -1 fails this test, so its units are
									' never counted twice.
									If lngUnit_B > 0 Then
										flexKikiList.Item(i, 13) = lngUnit + lngUnit_B 'ﾕﾆｯﾄ台数+1
										lngUnit = flexKikiList.Item(i, 13) 'ﾕﾆｯﾄ台数
										flexKikiList.Item(j, 13) = -1
									End If
								End If
							End If
						End If
					End If
				Next
			End If
		Next
		
		IsExce = False
		' A maximized main window is restored to normal and hidden while items are added; IsExce
		' remembers this so the state can be put back at the end.
		If frmMain.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
			frmMain.WindowState = System.Windows.Forms.FormWindowState.Normal
			frmMain.Hide()
			IsExce = True
		End If
		
		
		' Layout cursor: each legend entry's top-left corner starts at 25 mm left and 20 mm down,
		' and is moved after each entry.
		PaperLeft = m2b((25))
		
		'図面上の高さ
		If LayIni.Hanrei1 = 0 Then
			PaperHeight = m2b((20))
		Else
			PaperHeight = m2b((20))
		End If
		
		'Liststyle
		flexKikiList.Row = flexKikiList.Rows.Count - 1
		flexKikiList.Row = 0
		
		For i = 1 To flexKikiList.Rows.Count - 1
			
			' Unmerged checked rows build a legend group. Merged rows (-1) are still checked, so
			' they fall through both branches and are skipped entirely.
			If flexKikiList.GetCellCheck(CInt(i), 7) = C1.Win.C1FlexGrid.CheckEnum.Checked And flexKikiList.Item(i, 13) <> -1 Then
				
				flexKikiList.Row = i
				
				flexKikiList.Focus()
				
				' 図面高さ   ************************
				'1枚ごとの高さ
				If leadPicturePaste.Bitmap = 0 Then
					RYG = 0
				Else
					If leadPicturePaste.BitmapWidth < leadPicturePaste.BitmapHeight Then
						PaperWidth = m2b(LayIni.Pict * leadPicturePaste.BitmapWidth / leadPicturePaste.BitmapHeight)
						RYG = m2b((LayIni.Pict))
					Else
						PaperWidth = m2b((LayIni.Pict))
						RYG = m2b(LayIni.Pict * leadPicturePaste.BitmapHeight / leadPicturePaste.BitmapWidth)
					End If
				End If
				
				
				'記号の文字
				strStrings = Trim(lblLabel.Text)
				
				Item = New Zukei
				With Item
					.intType = 26
					'Textの大きさ
					PaperTextSize = 3
					.intType = 26
					.lngValue1 = PaperLeft + c2bX(((5)))
					' The label text is placed below the picture area: its y adds RYG and the text
					' size to the entry top.
					.lngValue2 = PaperHeight + RYG + PaperTextSize - c2bY(((5)))
					.lngValue5 = GetTextWidth(strStrings, PaperTextSize)
					lngValue1 = .lngValue5
					'記号の大きさ
					If Item.lngValue5 < PaperWidth Then
						PaperLeft2 = PaperWidth + PaperTextSize * 2
					Else
						PaperLeft2 = Item.lngValue5 + PaperTextSize * 4
					End If
					
					'凡例表示の場合　左下記号の充分な間隔をとる
					PaperLeft2 = 210
					
					
					Item.lngValue6 = GetTextHeight(strStrings, PaperTextSize)
					
					' Frame height runs from the entry top to the bottom of the label text, plus
					' two text sizes of margin.
					PaperHeight_1 = Item.lngValue2 + Item.lngValue6 - PaperHeight + PaperTextSize * 2
					
					Item.lngValue7 = 3
					Item.sngValue9 = 1
					Item.strStrings = strStrings
					'グループ設定
					.lngGroopNo = lngGroopMax
					mcolZukeis.Add(Item)
				End With
				Item = Nothing
				
				'名称部分を追加する
				
				strStrings = Trim(lblKokei.Text)
				
				Item = New Zukei
				With Item
					.intType = 26
					'Textの大きさ
					PaperTextSize = 3
					.intType = 26
					.lngValue1 = PaperLeft + c2bX((48))
					.lngValue2 = PaperHeight + c2bY((5))
					.lngValue5 = GetTextWidth(strStrings, PaperTextSize)
					.lngValue6 = GetTextHeight(strStrings, PaperTextSize)
					.lngValue7 = 3
					.sngValue9 = 1
					.strStrings = strStrings
					'グループ設定
					.lngGroopNo = lngGroopMax
					mcolZukeis.Add(Item)
				End With
				Item = Nothing
				
				'種類記号追加
				If leadPicturePaste.Bitmap = 0 Then
				Else
					
					bytkigou_kabe = 2
					
					Item = New Zukei
					With Item
						
						intSoubiKabetype = CShort(flexKikiList.Item(flexKikiList.Row, 19)) '設備壁種類
						
						' SW rows leave the symbol's shape fields unset, but the item is still
						' added below with its group and image.
						If flexKikiList.Item(flexKikiList.Row, 22) = "SW" Then
							
						ElseIf flexKikiList.Item(flexKikiList.Row, 23) = "ﾀﾞｸﾄ" Then
							.intType = 43
							.lngValue1 = PaperLeft + c2bX((15))
							.lngValue2 = PaperHeight + c2bY((15))
							.lngValue5 = PaperLeft + c2bX(((40)))
							.lngValue6 = .lngValue2
							.lngValue3 = .lngValue5
							.lngValue4 = .lngValue6
							' Template fields are split on commas. Fields 2 to 4 are replaced with
							' the size 100 and field 7 is emptied before rejoining, so if the
							' split returns all eight fields the result is
							' "1,R,100,100φ,Duct100,5,36,".
							strStrings = "1,R,50,50φ,Duct50,5,36,D0"
							
							ReDim keyWord(-1)
							strKikiType = CStr(flexKikiList.Item(flexKikiList.Row, 22))
							Dim ssss As Short = 100
							
							Dim j1, J2 As Short
							intUnitCount = SplitStringByDelimiter(strStrings, keyWord, ",")
							
							keyWord(2) = CStr(ssss)
							keyWord(3) = CStr(ssss) & "φ"
							keyWord(4) = "Duct" & CStr(ssss)
							keyWord(7) = ""
							.strStrings = ""
							For j1 = 0 To intUnitCount - 1 Step 1
								.strStrings = .strStrings & keyWord(j1)
								If j1 <> intUnitCount - 1 Then
									.strStrings = .strStrings & ","
								End If
							Next
							
							.lngValue7 = 5
							
						Else
							' The shape type comes from the device's wall-type column (19); type
							' 921 is drawn as type 5 with its own string.
							.intType = intSoubiKabetype
							If intSoubiKabetype = 921 Then
								.intType = 5 '普通はYT SERIES
								.strStrings = ",,,,,,,,,,3"
							End If
							.lngValue1 = PaperLeft + c2bX(((35)))
							.lngValue2 = PaperHeight + c2bY((15))
							'SIZE
							If .intType = 27 Or .intType = 42 _
								Or .intType = 29 Or .intType = 30 _
								Or .intType = 31 Or .intType = 32 _
								Or .intType = 54 Or .intType = 34 _
								Or .intType = 35 Or .intType = 36 _
								Or .intType = 37 Or .intType = 38 _
								Or .intType = 39 Or .intType = 40 _
								Or .intType = 41 Or .intType = 33 Then
								
								' The size scales with the main image. For example, a 2000 by 1500
								' bitmap has a ratio of 1.33, below the threshold, so the size is
								' m2b(6 * (1500 / 3.9375) / 189), about m2b(12.1), with a floor of
								' m2b(5).
								If frmMain.leadMain(shtST_WL).BitmapWidth / frmMain.leadMain(shtST_WL).BitmapHeight < 1.4142857142857144 Then
									.lngValue5 = m2b(6 * (frmMain.leadMain(shtST_WL).BitmapHeight / 3.9375) / 189)
								Else
									.lngValue5 = m2b(6 * (frmMain.leadMain(shtST_WL).BitmapWidth / 3.9375) / 267.3)
								End If
								
								If .lngValue5 < m2b((5)) Then .lngValue5 = m2b((5))
								
							ElseIf .intType = 14 Or .intType = 15 Or .intType = 16 Then
								.lngValue5 = m2b((4))
							Else
								.lngValue5 = m2b((6))
							End If
							
							' Types in this list keep lngValue6 at 0. The other types set their
							' own size, offset or angle value below, and any type not named gets
							' 90.
							If .intType = 14 Or .intType = 15 Or .intType = 16 Or .intType = 27 Or .intType = 42 _
								Or .intType = 29 Or .intType = 30 _
								Or .intType = 31 Or .intType = 32 _
								Or .intType = 54 Or .intType = 34 _
								Or .intType = 35 Or .intType = 36 _
								Or .intType = 37 Or .intType = 38 _
								Or .intType = 39 Or .intType = 40 _
								Or .intType = 41 Or .intType = 33 Then
								.lngValue6 = 0
							Else
								If .intType = 19 Then
									.lngValue5 = (CDbl(.lngValue5) * 1.2)
									.lngValue6 = .lngValue5
									.lngValue1 = .lngValue1 - m2b((3))
									.lngValue2 = .lngValue2 - m2b((3))
									shtRT = 0
									
									' The locals are zeroed so that lngValue5 stays 0 unless
									' GetRealSize sets it; only a positive result switches to the
									' fixed 4/4/2 sizes with 180.
									lngValue1 = 0
									lngValue2 = 0
									lngValue5 = 0
									lngValue6 = 0
									strkigou_1 = CStr(flexKikiList.Item(flexKikiList.Row, 11)) '種類記号
									shtRT = GetRealSize(strkigou_1, .intType, lngValue1, lngValue2, lngValue5, lngValue6)
									If lngValue5 > 0 Then
										.lngValue3 = m2b(4)
										.lngValue4 = m2b(4)
										.lngValue5 = m2b(2)
										.lngValue7 = .lngValue5
										.lngValue6 = 180
										
									End If
								ElseIf .intType = 20 Then
									.lngValue5 = (CDbl(.lngValue5) * 1.2)
									.lngValue6 = .lngValue5
									.lngValue1 = .lngValue1 - m2b((3))
									.lngValue2 = .lngValue2 - m2b((3))
								ElseIf .intType = 47 Then
									'排煙Fan
									.lngValue5 = .lngValue5
									.lngValue6 = .lngValue5
									.lngValue1 = .lngValue1 - m2b((3))
									.lngValue2 = .lngValue2 - m2b((3))
									
								ElseIf .intType = 21 Then
									.lngValue5 = (CDbl(.lngValue5) * 1.2)
									.lngValue6 = 0
								ElseIf .intType = 22 Then
									.lngValue5 = m2b((4))
									.lngValue6 = 0
								ElseIf .intType = 23 Then
									.lngValue2 = .lngValue2 - m2b((3))
									.lngValue6 = 0
								Else
									.lngValue6 = 90
								End If
							End If
							
							'2012 2 15
							If .intType = 29 Or .intType = 30 Or .intType = 12 Then
								.lngValue5 = m2b(2.5 * bytkigou_kabe)
								.lngValue6 = 90
							End If
							
							.lngKikiType = flexKikiList.Item(flexKikiList.Row, 18) '機器種類
							
							If flexKikiList.Item(flexKikiList.Row, 27) = 3 Then '純換気
								.strHinban = "Zyunkan"
							End If
							
							
						End If
						
						
						.lngGroopNo = lngGroopMax
						' The symbol item shares frmMain.leadSub as its image.
						.leadLoad = frmMain.leadSub
						mcolZukeis.Add(Item)
					End With
					Item = Nothing
					
					'機器種類追加
					strStrings = Trim(lblKikiType.Text)
					
					Item = New Zukei
					With Item
						.intType = 26
						'機器器名の大きさ
						PaperTextSize = 4
						.intType = 26
						.lngValue1 = PaperLeft + c2bX((6))
						.lngValue2 = PaperHeight + c2bY((6))
						.lngValue5 = GetTextWidth(strStrings, PaperTextSize)
						
						lngValue1 = .lngValue5
						.lngValue6 = GetTextHeight(strStrings, PaperTextSize)
						' The type text uses size 4, so PaperTextSize is 4 in the layout step
						' below whenever a picture exists; otherwise it is 3.
						.lngValue7 = PaperTextSize
						.sngValue9 = 1
						.strStrings = strStrings
						'グループ設定
						.lngGroopNo = lngGroopMax
						mcolZukeis.Add(Item)
					End With
					Item = Nothing
					
				End If
				
				' The frame rectangle (type 0) encloses the entry and must be added last, because
				' its size drives where the next entry goes.
				Item = New Zukei
				With Item
					.intType = 0
					
					.lngValue1 = PaperLeft
					.lngValue2 = PaperHeight
					.lngValue5 = PaperLeft2
					.lngValue6 = PaperHeight_1
					.sngValue9 = 1
					'グループ設定
					.lngGroopNo = lngGroopMax
					mcolZukeis.Add(Item)
				End With
				
				
				' Direction 0 moves right by the frame width plus text size. When the next frame
				' would pass the main image's width, it wraps to a new row at 25 mm and resets to
				' the top once the rows pass the bottom. Direction 1 moves down and wraps to the
				' next column in the same way, keeping 20 mm off the bottom.
				Select Case LayIni.Direction0
					Case 0
						PaperLeft = Item.lngValue1 + Item.lngValue5 + PaperTextSize
						
						
						If PaperLeft + PaperLeft2 > c2bX(frmMain.leadMain(shtST_WL).Width) Then
							PaperLeft = m2b((25))
							PaperHeight = PaperHeight + Item.lngValue6 + PaperTextSize
							
							If PaperHeight + PaperHeight_1 > c2bX(frmMain.leadMain(shtST_WL).Height) Then
								If LayIni.Hanrei1 = 0 Then
									PaperHeight = m2b((30))
								Else
									PaperHeight = m2b((20))
								End If
							End If
							
							intPage = intPage + 1
						End If
					Case 1
						PaperHeight = Item.lngValue2 + Item.lngValue6 + PaperTextSize
						
						If PaperHeight + PaperHeight_1 > c2bX(frmMain.leadMain(shtST_WL).Height) - m2b((20)) Then
							PaperHeight = m2b((20))
							PaperLeft = PaperLeft + Item.lngValue5 + PaperTextSize
							
							If PaperLeft + PaperLeft2 > c2bX(frmMain.leadMain(shtST_WL).Width) Then
								PaperLeft = m2b((25))
								
							End If
							intPage = intPage + 1
						End If
						
				End Select
				
				Item = Nothing
				
				
				
				' Only rows whose column 22 is D, E, F or A store symbol settings and update
				' drawing items.
				Select Case (flexKikiList.Item(flexKikiList.Row, 22))
					Case "D", "E", "F", "A"
						strKigou = ""
						strSoubiKiki = ""
						'ここは機種ごと
						strkigou_1 = CStr(flexKikiList.Item(flexKikiList.Row, 11)) '機器記号取得
						intkigou_1Saved = flexKikiList.Item(flexKikiList.Row, 18) '機器種類
						strKigou = CStr(flexKikiList.Item(flexKikiList.Row, 8))
						
						ICA = CIntSafty(flexKikiList.Item(flexKikiList.Row, 33))
						intNotch_1 = ICA
						strSoubiKiki = Trim(flexKikiList.Item(flexKikiList.Row, 34))
						strHoodCLR_1 = Trim(flexKikiList.Item(flexKikiList.Row, 36))
						' A blank symbol is stored as a single space.
						If Trim(strKigou) = "" Then
							strKigou = " "
						End If
						
						' Text values have single quotes doubled before they are put into the SQL
						' literals.
						strSQL = "INSERT INTO tblZukeiKigou values(" & L_W.ZumenID & "," & ZumenType & "," & intkigou_1Saved & ",'" & Replace(strkigou_1, "'", "''") & "','" & Replace(strKigou, "'", "''") & "'," & intNotch_1 & ",'" & Replace(strSoubiKiki, "'", "''") & "','" & Replace(strHoodCLR_1, "'", "''") & "')"
						
						gcmd.CommandText = strSQL
						gcmd.ExecuteNonQuery()
						
						If blnZumenTypeUdpateYesNo = 1 Then
							
							ZumenType = 2
							strSQL = "INSERT INTO tblZukeiKigou values(" & L_W.ZumenID & "," & ZumenType & "," & intkigou_1Saved & ",'" & Replace(strkigou_1, "'", "''") & "','" & Replace(strKigou, "'", "''") & "'," & intNotch_1 & ",'" & Replace(strSoubiKiki, "'", "''") & "','" & Replace(strHoodCLR_1, "'", "''") & "')"
							gcmd.CommandText = strSQL
							gcmd.ExecuteNonQuery()
							
							ZumenType = 1
							
						End If
						
						' Device types are mapped (3 to 21, 4 to 20) only after the insert, so the
						' database keeps the grid's type while drawing items are matched by the
						' mapped type.
						If flexKikiList.Item(flexKikiList.Row, 22) = "A" Then
							
							If intkigou_1Saved = 3 Then
								intkigou_1Saved = 21
							ElseIf intkigou_1Saved = 4 Then
								intkigou_1Saved = 20
							End If
							
						End If
						
						' Only drawing items (group 0) whose type and part number (strHinban)
						' match the symbol are candidates. Each one is tested with the same notch
						' and hood rule as the merge pass, using that room's selected notch and
						' hood colour.
						For intCnt = 1 To mcolZukeis.Count
							Item = mcolZukeis.Item(intCnt)
							
							If Item.lngGroopNo = 0 Then
								
								If Item.lngKikiType = intkigou_1Saved Then
									strTmpHinban = Item.strHinban
									
									If strTmpHinban = strkigou_1 Then
										
										flg_checkCLR = 0
										intNotch_2 = CShort(0)
										intNotch_2Saved = CShort(Item.lngKikiType)
										strTmp = ""
										Dim Room_ As Short = CShort(Item.lngRoomID)
										Dim Room_SUB As Short = CShort(Item.lngRoomIDSub)
										
										' Only the first row's SelectNotch is used, and the notch
										' stays 0 if there is none. The KikiType in tblHinban is
										' one less than the item's lngKikiType.
										strSQL = "select * from tblHinban WHERE RoomID=" & Item.lngRoomID & " AND RoomIDSub=" & Item.lngRoomIDSub & " AND KikiType=" & intNotch_2Saved - 1 & " ORDER BY RoomID,RoomIDSub"
										gcmd.CommandText = strSQL
										gdbRD = gcmd.ExecuteReader()
										Do While (gdbRD.Read())
											intNotch_2 = CIntSafty(gdbRD("SelectNotch").ToString)
											Exit Do
										Loop
										' The reader is closed at once so the shared gcmd can run
										' the next statement.
										gdbRD.Close()
										
										' A hood colour is only looked up for devices that
										' IsKityou_Kabe_New reports as 1; for all others an empty
										' string is compared.
										bytkigou_kabe = IsKityou_Kabe_New(GetKikiFlg_N(strkigou_1))
										If bytkigou_kabe = 1 Then
											
											strTmp = getHoodCLR(strkigou_1, Room_, Room_SUB, intNotch_2Saved - 1)
											
										Else
											strTmp = ""
										End If
										
										If gintLegend_Notch_D = 1 Then
											If intNotch_2 = intNotch_1 Then
												If gintLegend_HoodCLR_D = 1 Then
													If strTmp = strHoodCLR_1 Then flg_checkCLR = 1
												Else
													flg_checkCLR = 1
												End If
											End If
										Else
											If gintLegend_HoodCLR_D = 1 Then
												If strTmp = strHoodCLR_1 Then flg_checkCLR = 1
											Else
												flg_checkCLR = 1
											End If
										End If
										
										If flg_checkCLR = 1 Then
											Item.strKigou = strKigou
											
											Dim strHinban As String = Item.strHinban
											Dim strKigou_ As String = Item.strKigou
											Dim strRT As String = ""
											If strHinban <> "" Then
												' A non-empty result from getHoodKigou is appended
												' after a hyphen, for example symbol "A" and result
												' "1" give "A-1".
												strRT = getHoodKigou(Item, 1, 1)
												If strRT <> "" Then
													
													Item.strKigou = strKigou_ & "-" & strRT
												End If
											End If
											
										End If
										
									End If
									
								End If
								
							End If
							
							Item = Nothing
						Next
				End Select
				
				'lngGroopNoをインクリメントし、種類記号と図面記号設定の次のグループへ
				lngGroopMax = lngGroopMax + 1
				
			ElseIf flexKikiList.GetCellCheck(CInt(i), 7) = C1.Win.C1FlexGrid.CheckEnum.Unchecked Then
				
				flexKikiList.Row = i
				
				Select Case (flexKikiList.Item(flexKikiList.Row, 22))
					Case "D", "E", "F", "A"
						
						strKigou = ""
						strSoubiKiki = ""
						'ここは機種ごと
						strkigou_1 = CStr(flexKikiList.Item(flexKikiList.Row, 11)) '機器記号取得
						intkigou_1Saved = flexKikiList.Item(flexKikiList.Row, 18) '機器種類
						strKigou = CStr(flexKikiList.Item(flexKikiList.Row, 8))
						ICA = CIntSafty(flexKikiList.Item(flexKikiList.Row, 33))
						intNotch_1 = ICA
						strSoubiKiki = Trim(flexKikiList.Item(flexKikiList.Row, 34))
						strHoodCLR_1 = Trim(flexKikiList.Item(flexKikiList.Row, 36))
						
						If Trim(strKigou) = "" Then
							strKigou = " "
						End If
						
						strKigou = " "
						
						If flexKikiList.Item(flexKikiList.Row, 22) = "A" Then
							
							If intkigou_1Saved = 3 Then
								intkigou_1Saved = 21
							ElseIf intkigou_1Saved = 4 Then
								intkigou_1Saved = 20
							End If
							
						End If
						
						For intCnt = 1 To mcolZukeis.Count
							Item = mcolZukeis.Item(intCnt)
							
							If Item.lngGroopNo = 0 Then
								
								If Item.lngKikiType = intkigou_1Saved Then
									
									strTmpHinban = Item.strHinban
									
									If strTmpHinban = strkigou_1 Then
										
										flg_checkCLR = 0
										intNotch_2 = CShort(0)
										intNotch_2Saved = CShort(Item.lngKikiType)
										strTmp = ""
										Dim Room_ As Short = CShort(Item.lngRoomID)
										Dim Room_SUB As Short = CShort(Item.lngRoomIDSub)
										
										strSQL = "select * from tblHinban WHERE RoomID=" & Item.lngRoomID & " AND RoomIDSub=" & Item.lngRoomIDSub & " AND KikiType=" & intNotch_2Saved - 1 & " ORDER BY RoomID,RoomIDSub"
										gcmd.CommandText = strSQL
										gdbRD = gcmd.ExecuteReader()
										Do While (gdbRD.Read())
											intNotch_2 = CIntSafty(gdbRD("SelectNotch").ToString)
											
											Exit Do
										Loop
										gdbRD.Close()
										
										bytkigou_kabe = IsKityou_Kabe_New(GetKikiFlg_N(strkigou_1))
										If bytkigou_kabe = 1 Then
											
											strTmp = getHoodCLR(strkigou_1, Room_, Room_SUB, intNotch_2Saved - 1)
											
										Else
											strTmp = ""
										End If
										
										
										If gintLegend_Notch_D = 1 Then
											If intNotch_2 = intNotch_1 Then
												If gintLegend_HoodCLR_D = 1 Then
													If strTmp = strHoodCLR_1 Then flg_checkCLR = 1
												Else
													flg_checkCLR = 1
												End If
											End If
										Else
											If gintLegend_HoodCLR_D = 1 Then
												If strTmp = strHoodCLR_1 Then flg_checkCLR = 1
											Else
												flg_checkCLR = 1
											End If
										End If
										
										If flg_checkCLR = 1 Then
											
											Item.strKigou = strKigou
											
										End If
										
									End If
									
									
									
								End If
								
							End If
							
							Item = Nothing
						Next
						
				End Select
			End If
			
		Next
		
		
		' 凡例情報
		
		'記号ノッチ数
		strSQL = "INSERT INTO tblZukeiKigou values(" & L_W.ZumenID & "," & ZumenType & "," & 9999 & ",'" & "legend_notch" & "','" & gintLegend_Notch_D & "'," & 0 & ",'" & "" & "','" & "" & "')"
		gcmd.CommandText = strSQL
		gcmd.ExecuteNonQuery()
		
		If blnZumenTypeUdpateYesNo = 1 Then
			ZumenType = 2
			strSQL = "INSERT INTO tblZukeiKigou values(" & L_W.ZumenID & "," & ZumenType & "," & 9999 & ",'" & "legend_notch" & "','" & gintLegend_Notch_D & "'," & 0 & ",'" & "" & "','" & "" & "')"
			gcmd.CommandText = strSQL
			gcmd.ExecuteNonQuery()
			
			ZumenType = 1
		End If
		
		'フードCLR
		strSQL = "INSERT INTO tblZukeiKigou values(" & L_W.ZumenID & "," & ZumenType & "," & 9999 & ",'" & "legend_HoodCLR" & "','" & gintLegend_HoodCLR_D & "'," & 0 & ",'" & "" & "','" & "" & "')"
		gcmd.CommandText = strSQL
		gcmd.ExecuteNonQuery()
		
		If blnZumenTypeUdpateYesNo = 1 Then
			ZumenType = 2
			strSQL = "INSERT INTO tblZukeiKigou values(" & L_W.ZumenID & "," & ZumenType & "," & 9999 & ",'" & "legend_HoodCLR" & "','" & gintLegend_HoodCLR_D & "'," & 0 & ",'" & "" & "','" & "" & "')"
			gcmd.CommandText = strSQL
			gcmd.ExecuteNonQuery()
			
			ZumenType = 1
		End If
		
		' The main window is maximized and shown again only if it was maximized before the legend
		' was built.
		If IsExce = True Then
			frmMain.WindowState = System.Windows.Forms.FormWindowState.Maximized
			frmMain.Show()
			
		End If
		
		
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
		
	End Sub
End Class
