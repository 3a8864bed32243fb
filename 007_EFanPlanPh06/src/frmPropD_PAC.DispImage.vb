' Handles the floor, ventilation-mode and room selections of this property form, and draws a
' preview of the selected figure into picZukei. A non-empty Me.Tag makes the selection handlers
' return at once. Every selection handler that rebuilds the room list sets mintFloorChg to 1 only
' around its Room_Set call. DispImage copies the selected figure from basZumen.mcolZukeis into a
' new Zukei. Unless intSW is 0 or 20, it replaces the copy's sizes and settings with the form's
' values, and it sets the chkSya and chkNonUse boxes. It then draws through a device context with
' temporary L_W scale and offsets, and restores the saved L_W values at the end.
Option Strict Off
Option Explicit On

Partial Public Class frmPropD_PAC
	Inherits System.Windows.Forms.Form
	
	' 頂点情報
	
	Private Sub cboFloor_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFloor.SelectedIndexChanged
		
		' Focus moves to OK_Button before the Me.Tag guard, so it moves even while a format is
		' loading.
		OK_Button.Focus()
		
		Dim i, j As Short
		Dim strAiteID() As String
		Dim strTatemonoNo As String
		Dim strHaichiNo As String
		Dim k As Short
		
		'フォーマットロード中はコントロールされない
		If Me.Tag <> "" Then Exit Sub
		
		i = 0
		strTatemonoNo = ""
		k = 0
		ReDim strAiteID(-1)
		
		' When lbl6.Tag holds a nonzero number, the room text, the combo text and the combo
		' selection are cleared and the tag is emptied before Room_Set refills the rooms for the
		' new floor.
		If CIntSafty(lbl6.Tag) <> 0 Then
			txtRoom.Text = ""
			cboRoom.Text = ""
			cboRoom.SelectedIndex = -1
			lbl6.Tag = ""
		End If
		
		' mintFloorChg is 1 only for the length of the Room_Set call and is set back to 0 right
		' after it, the same bracketing that cboKobetu_SelectedIndexChanged uses.
		mintFloorChg = 1
		Room_Set()
		mintFloorChg = 0
		
		' In mode 1 (cboKobetu index 0), the room fields are cleared after Room_Set whatever
		' lbl6.Tag held, so no room stays selected.
		If MintKobetu = 1 Then
			txtRoom.Text = ""
			cboRoom.Text = ""
			cboRoom.SelectedIndex = -1
			lbl6.Tag = ""
		End If
		
	End Sub
	
	''' <summary>
	''' Closes the form without writing any of the selections back.
	''' </summary>
	Private Sub Cancel_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cancel_Button.Click
		
		Me.Close()
		
	End Sub
	
	Private Sub cboKobetu_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKobetu.SelectedIndexChanged
		
		Dim intRet As Short
		Dim cnt As Short
		Dim intFirst As Short
		Dim intEnd As Short
		Dim intSECount As Short
		
		If Me.Tag <> "" Then Exit Sub
		
		' If index 0 is chosen while frmMain.lstRoom1 is empty, a message is shown and mode 0 is
		' restored. The selection is then put back to mintAreaNo. If mintAreaNo is not 0, that
		' assignment raises this event again. The nested call sees mintKobetu_Cancel = 1, sets the
		' mode variables for the restored index, skips the list rebuild and clears the flag.
		If cboKobetu.SelectedIndex = 0 Then
			If frmMain.lstRoom1.Items.Count = 0 Then
				intRet = MsgBox("個別換気の部屋がありません。" & vbCrLf & "部屋設定画面で個別換気の部屋を設定してください。", MsgBoxStyle.OkOnly, "部屋一覧")
				OK_Button.Focus()
				MintKobetu = 0
				mintKobetu_Cancel = 1
				cboKobetu.SelectedIndex = mintAreaNo
				Exit Sub
			End If
		End If
		
		' Index 0 gives mode 1 with area 0 and apply kind 2. Any other index n gives area n and
		' apply kind n + 50; for example, index 3 gives mintAreaNo 3 and mintApplyKbn 53.
		If cboKobetu.SelectedIndex = 0 Then
			MintKobetu = 1
			mintAreaNo = 0
			mintApplyKbn = 2
		Else
			MintKobetu = 0
			mintApplyKbn = cboKobetu.SelectedIndex + 50
			mintAreaNo = cboKobetu.SelectedIndex
		End If
		
		If mintKobetu_Cancel = 1 Then
			'キャンセルメッセージの後
		Else
			' The room combo is refilled from this form's lstRoom0 in mode 0, with free text
			' allowed, or from lstRoom1 in mode 1, with txtRoom disabled.
			cboRoom.Items.Clear()
			'部屋一覧表示
			If MintKobetu = 0 Then
				For cnt = 0 To lstRoom0.Items.Count - 1
					cboRoom.Items.Add(lstRoom0.Items(cnt).ToString)
				Next 
				txtRoom.Enabled = True
			End If
			
			If MintKobetu = 1 Then
				For cnt = 0 To lstRoom1.Items.Count - 1
					cboRoom.Items.Add(lstRoom1.Items(cnt).ToString)
				Next 
				txtRoom.Enabled = False
				'もし存在していないのであればデフォルトを選択
				If lstRoom1.Items.Count > 0 Then
					cboRoom.SelectedIndex = 0
				End If
			End If
			mintFloorChg = 1
			Room_Set()
			mintFloorChg = 0
			lbl6.Tag = 0
			
			' After Room_Set, mode 1 ends with no room selected, and in both modes the room texts
			' end empty, so a room must be picked again.
			If MintKobetu = 1 Then
				cboRoom.SelectedIndex = -1
			End If
			cboRoom.Text = ""
			txtRoom.Text = ""
			lbl6.Tag = ""
		End If
		
		' Clearing the flag here ends the cancel sequence started at the empty-list message.
		mintKobetu_Cancel = 0
		OK_Button.Focus()
		
	End Sub
	
	Private Sub cboRoom_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRoom.DropDown
		
		Dim intRet As Short
		
		' In mode 1 with an empty room list, a message is shown when the list is opened; the list
		' contents are not changed.
		If MintKobetu = 1 Then
			If cboRoom.Items.Count = 0 Then
				intRet = MsgBox("個別換気の部屋がありません。" & vbCrLf & "部屋設定画面で個別換気の部屋を設定してください。", MsgBoxStyle.OkOnly, "部屋一覧")
				
				OK_Button.Focus()
				Exit Sub
			End If
		End If
		
	End Sub
	
	Private Sub DispImage(ByVal intSW As Short, ByVal intRACnt As Short, ByVal intSACnt As Short, ByVal intEACnt As Short, ByVal intOACnt As Short, ByVal intWCCnt As Short)
        Dim aZuke As Zukei
        Dim Zuke As New Zukei
		Dim a As System.Drawing.Graphics
		Dim hDC As Integer
		Dim cnt As Short
		Dim cnt2 As Short
		Dim intWork As Integer
		Dim buf As Integer
		Dim intAiteIndex As Short
		Dim strWork As String
		Dim intArr() As Short
		Dim strWork1 As String
		Dim intAiteID As Short
		Dim ret As Short
		Dim ratio As Single
		Dim OffX As Integer
		Dim OffY As Integer
		Dim intSageCnt2 As Short
		Dim intRACnt2 As Short
		Dim intSACnt2 As Short
		Dim intWCCnt2 As Short
		Dim intEACnt2 As Short
		Dim intKousei As Short
		Dim gintShape As Short
		Dim typZukei As Zukei
		Dim RowIndex As Short
		Dim RowIndex2 As Short
		Dim d As Short
		Dim strType As String
		
		Dim strSet() As String
		Dim c As Short
		Dim strHyouji() As String
		Dim strZuke As String
		
		Dim strR() As String
		Dim strL() As String
		Dim strU() As String
		Dim strD() As String
		Dim strC() As String
		Dim strZuke2 As String
		
		Dim strType_C As String
		Dim strType_L As String
		Dim strType_U As String
		
		Dim intRtn_IsZiaTen As Short
		
		'図形情報を取得
		ratio = L_W.Ratio
		OffX = L_W.OffsetX
		OffY = L_W.OffsetY
		
		'画像の設定
		picZukei.Visible = True
		
		'データを書き込むためのイメージを生成
		Dim imgOld As System.Drawing.Image = picZukei.Image
		' The new bitmap is set on the PictureBox before the old image is disposed, so the control
		' never holds a disposed image.
		picZukei.Image = New System.Drawing.Bitmap(picZukei.Width, picZukei.Height)
		If imgOld IsNot Nothing Then imgOld.Dispose()
		
		'描画先とするImageオブジェクトを作成する
		a = System.Drawing.Graphics.FromImage(picZukei.Image)
		
		'PictureBox1に描画するためのGraphicsオブジェクトを取得する
		
		hDC = a.GetHdc.ToInt32
		
		L_W.OffsetX = 0
		L_W.OffsetY = 0
		
		'図形の描画
		For	Each aZuke In basZumen.mcolZukeis
			If aZuke.blnSelect = True Then
				Exit For
			End If
		Next aZuke
		Zuke = New Zukei
		Zuke.intType = aZuke.intType
		Zuke.lngValue1 = 20
		Zuke.lngValue2 = 20
		
		' With intSW 0 or 20 the stored width and depth are kept. Otherwise the form's mintSizeW
		' and mintSizeD are divided by frmMain.lblScalePlanning; for example, 600 at scale 20
		' gives 30.
		If intSW = 0 Or intSW = 20 Then
			Zuke.lngValue5 = aZuke.lngValue5
		Else
			Zuke.lngValue5 = CDblSafty(CStr(mintSizeW)) / CDblSafty(frmMain.lblScalePlanning.Text)
		End If
		Zuke.lngValue6 = 0
		If intSW = 0 Or intSW = 20 Then
			Zuke.lngValue7 = aZuke.lngValue7
		Else
			Zuke.lngValue7 = CDblSafty(CStr(mintSizeD)) / CDblSafty(frmMain.lblScalePlanning.Text)
		End If
		
		If intSW = 0 Or intSW = 20 Then
			Zuke.lngValue3 = aZuke.lngValue3
			Zuke.lngValue4 = aZuke.lngValue4
		Else
			' Interval and size follow the same rule, each divided by the planning scale.
			Zuke.lngValue3 = CDblSafty(CStr(mintTen_Interval)) / CDblSafty(frmMain.lblScalePlanning.Text)
			Zuke.lngValue4 = CDblSafty(CStr(mintTen_Size)) / CDblSafty(frmMain.lblScalePlanning.Text)
		End If
		Zuke.sngValue9 = 1
		Zuke.strStrings = aZuke.strStrings
		ReDim strSet(-1)
		
		If intSW = 0 Or intSW = 20 Then
		Else
            ' For intSW other than 0 and 20, field 10 of the comma list becomes mintShapeType and
            ' the list is joined again, which requires at least 11 fields.
            c = SplitStringByDelimiter(Zuke.strStrings, strSet, ",")     '給排気口の値を更新
			strSet(10) = mintShapeType
			Zuke.strStrings = ""
			For cnt = 0 To c - 1
				Zuke.strStrings = Zuke.strStrings & strSet(cnt)
				If cnt = c - 1 Then
				Else
					Zuke.strStrings = Zuke.strStrings & ","
				End If
			Next 
		End If
		
		intKousei = 0
        ' Short lists are padded. An 11-field list gets ",0,0" and becomes 13 fields, and a
        ' 13-field list then gets ",0000", so both end with 14 fields whose last is "0000".
        c = SplitStringByDelimiter(Zuke.strStrings, strSet, ",")     '給排気口の値を更新
		If c = 11 Then
			Zuke.strStrings = Zuke.strStrings & ",0,0"
            c = SplitStringByDelimiter(Zuke.strStrings, strSet, ",")     '給排気口の値を更新
		End If
		If c = 13 Then
			Zuke.strStrings = Zuke.strStrings & ",0000"
            c = SplitStringByDelimiter(Zuke.strStrings, strSet, ",")     '給排気口の値を更新
		End If
		
		' With PAC_Kousei.SW = 1, field 13 and the shape number come from columns 13 and 11 of
		' flexKousei's current row. Otherwise they come from lblstrLine13Rev and lblShape. The
		' list is then joined again.
		If PAC_Kousei.SW = 1 Then
			RowIndex = flexKousei.Row
			strSet(13) = flexKousei.Item(RowIndex, 13)
			
			intKousei = flexKousei.Item(RowIndex, 11)
			Zuke.strStrings = ""
			For cnt = 0 To c - 1
				Zuke.strStrings = Zuke.strStrings & strSet(cnt)
				If cnt = c - 1 Then
				Else
					Zuke.strStrings = Zuke.strStrings & ","
				End If
			Next 
		Else
			
			strSet(13) = Me.lblstrLine13Rev.Text
			
			intKousei = CIntSafty(lblShape.Text)
			Zuke.strStrings = ""
			For cnt = 0 To c - 1
				Zuke.strStrings = Zuke.strStrings & strSet(cnt)
				If cnt = c - 1 Then
				Else
					Zuke.strStrings = Zuke.strStrings & ","
				End If
			Next 
		End If
		
		mintShape = intKousei
		
		' Each of the first four characters of field 13, or of "0000" when there are fewer than 14
		' fields, becomes one intArr flag; for example, "1010" gives 1, 0, 1, 0.
		strWork = "0000"
		ReDim intArr(4)
		
		For cnt = 0 To 3
			intArr(cnt) = 0
		Next cnt
		
		If c >= 14 Then
			strWork = strSet(13)
		End If
		For cnt = 0 To 3
            intArr(cnt) = AnsiMidB(strWork, cnt + 1, 1)
		Next cnt
		
		If intSW = 0 Or intSW = 20 Then
		Else
		End If
		
		'侍チェック設定
		If gintKisyuNo = 41 Then
			' For machine number 41, shapes 0 and 1 hide and uncheck all four chkSya boxes. Shape
			' 2 shows only box 2, and shape 4 shows all four. Their checks follow the intArr
			' flags. Any other shape value leaves the boxes unchanged.
			Select Case intKousei
				Case 0
					For cnt = 0 To 3
						chkSya(cnt).Visible = False
						chkSya(cnt).Checked = False
					Next 
				Case 1
					For cnt = 0 To 3
						chkSya(cnt).Visible = False
						chkSya(cnt).Checked = False
					Next 
				Case 2
					chkSya(0).Visible = False
					chkSya(1).Visible = False
					chkSya(2).Visible = True
					chkSya(3).Visible = False
					For cnt = 0 To 3
						If intArr(cnt) = 1 Then
							chkSya(cnt).Checked = True
						Else
							chkSya(cnt).Checked = False
						End If
					Next 
				Case 4
					For cnt = 0 To 3
						chkSya(cnt).Visible = True
					Next 
					For cnt = 0 To 3
						If intArr(cnt) = 1 Then
							chkSya(cnt).Checked = True
						Else
							chkSya(cnt).Checked = False
						End If
					Next 
			End Select
		End If
		
		'ノンチェックボックス設定
		If gintKisyuNo = 41 Then
			'設定
			Select Case intKousei
				' Shapes 0 and 1 hide every chkNonUse box and leave it checked.
				Case 0
					For cnt = 0 To 3
						chkNonUse(cnt).Visible = False
						chkNonUse(cnt).Checked = True
					Next 
				Case 1
					For cnt = 0 To 3
						chkNonUse(cnt).Visible = False
						chkNonUse(cnt).Checked = True
					Next 
				Case 2
					' For shape 2, data row r of flexSetuzoku drives box r - 1 from column 5. Box
					' 3 is always hidden and checked, and box 2 is too when there are only two
					' data rows.
					flexSetuzoku.Enabled = False
					For cnt = 0 To 2
						chkNonUse(cnt).Left = mintNonUse_L2(cnt)
						chkNonUse(cnt).Top = mintNonUse_T2(cnt)
					Next 
					For cnt = 1 To flexSetuzoku.Rows.Count - 1
						chkNonUse(cnt - 1).Visible = True
						If flexSetuzoku.Item(cnt, 5) = True Then
							chkNonUse(cnt - 1).Checked = True
						Else
							chkNonUse(cnt - 1).Checked = False
						End If
					Next cnt
					chkNonUse(3).Visible = False
					chkNonUse(3).Checked = True
					If flexSetuzoku.Rows.Count - 1 = 2 Then
						chkNonUse(2).Visible = False
						chkNonUse(2).Checked = True
					End If
					' When flag 2 is off, boxes 0 to 2 are locked. Any unchecked box is forced to
					' checked, and True is written back to column 5 of the matching row.
					If intArr(2) = 1 Then
						For cnt = 0 To 2
							chkNonUse(cnt).Enabled = True
						Next 
					Else
						For cnt = 0 To 2
							chkNonUse(cnt).Enabled = False
                            If chkNonUse(cnt).Checked = False Then
                                chkNonUse(cnt).Checked = True
                                flexSetuzoku.Item(cnt + 1, 5) = True
                            End If
						Next cnt
					End If
				' For shape 4 the flags map across boxes and rows: flag 0 to box 1 and row 2, flag
				' 1 to box 0 and row 1, flag 2 to box 3 and row 4, flag 3 to box 2 and row 3. For
				' example, "0100" enables only box 0 and forces the other three checked.
				Case 4
					flexSetuzoku.Enabled = False
					For cnt = 0 To 3
						chkNonUse(cnt).Left = mintNonUse_L(cnt)
						chkNonUse(cnt).Top = mintNonUse_T(cnt)
					Next 
					For cnt = 1 To flexSetuzoku.Rows.Count - 1
						chkNonUse(cnt - 1).Visible = True
						If flexSetuzoku.Item(cnt, 5) = True Then
							chkNonUse(cnt - 1).Checked = True
						Else
							chkNonUse(cnt - 1).Checked = False
						End If
					Next cnt
					If intArr(0) = 1 Then
						chkNonUse(1).Enabled = True
					Else
						chkNonUse(1).Enabled = False
                        If chkNonUse(1).Checked = False Then
                            chkNonUse(1).Checked = True
                            flexSetuzoku.Item(2, 5) = True
                        End If
					End If
					If intArr(1) = 1 Then
						chkNonUse(0).Enabled = True
					Else
						chkNonUse(0).Enabled = False
                        If chkNonUse(0).Checked = False Then
                            chkNonUse(0).Checked = True
                            flexSetuzoku.Item(1, 5) = True
                        End If
					End If
					If intArr(2) = 1 Then
						chkNonUse(3).Enabled = True
					Else
						chkNonUse(3).Enabled = False
                        If chkNonUse(3).Checked = False Then
                            chkNonUse(3).Checked = True
                            flexSetuzoku.Item(4, 5) = True
                        End If
					End If
					If intArr(3) = 1 Then
						chkNonUse(2).Enabled = True
					Else
						chkNonUse(2).Enabled = False
                        If chkNonUse(2).Checked = True Then
                        Else
                            chkNonUse(2).Checked = True
                            flexSetuzoku.Item(3, 5) = True
                        End If
					End If
			End Select
		End If
		
		' Connection points and per-face counts come from the stored figure for intSW 0 or 20, and
		' from the form's working copies otherwise.
		If intSW = 0 Or intSW = 20 Then
			Zuke.ConPointWork = aZuke.ConPointWork
		Else
			Zuke.ConPointWork = ConPointWork
		End If
		
		If intSW = 0 Or intSW = 20 Then
			Zuke.intFaceCnt_D = aZuke.intFaceCnt_D
			Zuke.intFaceCnt_L = aZuke.intFaceCnt_L
			Zuke.intFaceCnt_R = aZuke.intFaceCnt_R
			Zuke.intFaceCnt_U = aZuke.intFaceCnt_U
			Zuke.intFaceCnt_C = aZuke.intFaceCnt_C
		Else
			Zuke.intFaceCnt_D = mintFaceCnt_D
			Zuke.intFaceCnt_L = mintFaceCnt_L
			Zuke.intFaceCnt_R = mintFaceCnt_R
			Zuke.intFaceCnt_U = mintFaceCnt_U
			Zuke.intFaceCnt_C = mintFaceCnt_C
		End If
		
		' Only the last assignment to sngValue9 is kept: 32 / max(width, depth) * 2 * 0.95. For
		' example, a larger side of 40 gives 1.52. The centre values set here are replaced further
		' down.
		If Zuke.lngValue5 > Zuke.lngValue7 Then
			intWork = Zuke.lngValue5
		Else
			intWork = Zuke.lngValue7
		End If
		
        Zuke.sngValue9 = CSng(picZukei.Width / intWork)
        Zuke.sngValue9 = CSng(32 / intWork * 2)
        Zuke.sngValue9 = Zuke.sngValue9 * 0.95
        Zuke.lngValue1 = Zuke.lngValue5 / 2 * Zuke.sngValue9
        Zuke.lngValue2 = Zuke.lngValue7 / 2 * Zuke.sngValue9
		
		Zuke.strColorCodeName = aZuke.strColorCodeName
		
        ' For intSW 20 and above, the colour name comes from the first checked of the 15
        ' optColorCode buttons, and stays the stored one if none is checked.
        If intSW >= 20 Then                  '■■ｶﾗｰコード登録を考慮■■
            RowIndex2 = 0
            For cnt = 0 To 14
                If optColorCode(cnt).Checked = True Then
                    Zuke.strColorCodeName = strColorName(cnt)
                    Exit For
                End If
            Next
        End If


        ' From here on only the copy Zuke is used.
        aZuke = Nothing                      '■■■

		' The preview is drawn at ratio 0.8 with offsets -5; the saved values are restored after
		' the labels are built.
		L_W.Ratio = 0.8
		L_W.OffsetX = -5
		L_W.OffsetY = -5
		
        ' Both centre coordinates are taken from the picture width, and the figure is shifted 10
        ' to the right when face C has connection points.
        Zuke.lngValue1 = picZukei.Width / 2
        Zuke.lngValue2 = picZukei.Width / 2

        If Zuke.intFaceCnt_C > 0 Then
            Zuke.lngValue1 = Zuke.lngValue1 + 10
        End If

        ' gintPAC_ImageSW and gintPAC_Aite are set only for the Draw call. For each of the first
        ' four data rows, the value is 9999 when column 5 is True, 0 when column 7 is 9999, and
        ' otherwise the row's AiteID. Later rows are ignored, and a grid with only its header row
        ' turns the switch off.
        gintPAC_ImageSW = 1
        For cnt = 0 To 3
            gintPAC_Aite(cnt) = 0
        Next
        For cnt = 1 To flexSetuzoku.Rows.Count - 1
            If cnt > 4 Then
            Else
                If flexSetuzoku.Item(cnt, 5) = True Then
                    gintPAC_Aite(cnt - 1) = 9999
                Else

                    If flexSetuzoku.Item(cnt, 7) = 9999 Then
                        gintPAC_Aite(cnt - 1) = 0
                    Else
                        gintPAC_Aite(cnt - 1) = CIntSafty(flexSetuzoku.Item(cnt, SetuzokuIndex.AiteID))
                    End If
                End If
            End If
        Next cnt
        If flexSetuzoku.Rows.Count = 1 Then
            gintPAC_ImageSW = 0
        End If
        ' The device context is released before the Graphics object is disposed, and Invalidate
        ' makes the PictureBox repaint from the updated bitmap.
        Zuke.Draw(hDC)
        a.ReleaseHdc()
        a.Dispose()
        picZukei.Invalidate()

        gintPAC_ImageSW = 0
        intSageCnt2 = 0
        intEACnt2 = 0
        intRACnt2 = 0
        intSACnt2 = 0
        intWCCnt2 = 0

        ' Each face has 11 label slots, indexed by the face position digit 0 to 10.
        Dim strUArr() As String = {"", "", "", "", "", "", "", "", "", "", ""}
        Dim strRArr() As String = {"", "", "", "", "", "", "", "", "", "", ""}
        Dim strLArr() As String = {"", "", "", "", "", "", "", "", "", "", ""}
        Dim strDArr() As String = {"", "", "", "", "", "", "", "", "", "", ""}
        Dim strCArr() As String = {"", "", "", "", "", "", "", "", "", "", ""}

        intRtn_IsZiaTen = IsZiaTen(GetKikiFlg_N(mstrHinban))

        ' Each of the 21 connection points gets a label from its Syu. RA, SA, WC and EA are
        ' numbered in order when their count is above 1; for example, intRACnt 2 gives RA1 and
        ' RA2. OA becomes RA when IsZiaTen returns 1, but is still numbered by intOACnt with its
        ' own counter.
        For cnt = 0 To 20
            strZuke2 = Zuke.ConPointWork(cnt).Syu

            If strZuke2 = "RA" Then
                If intRACnt > 1 Then
                    intRACnt2 = intRACnt2 + 1
                    strZuke2 = strZuke2 & CStr(intRACnt2)
                End If
            End If
            If strZuke2 = "SA" Then
                If intSACnt > 1 Then
                    intSACnt2 = intSACnt2 + 1
                    strZuke2 = strZuke2 & CStr(intSACnt2)
                End If
            End If
            If strZuke2 = "WC" Then
                If intWCCnt > 1 Then
                    intWCCnt2 = intWCCnt2 + 1
                    strZuke2 = strZuke2 & CStr(intWCCnt2)
                End If
            End If
            If strZuke2 = "EA" Then
                If intEACnt > 1 Then
                    intEACnt2 = intEACnt2 + 1
                    strZuke2 = strZuke2 & CStr(intEACnt2)
                End If
            End If
            If strZuke2 = "OA" Then

                If intRtn_IsZiaTen = 1 Then
                    strZuke2 = "RA"
                End If


                If intOACnt > 1 Then
                    intSageCnt2 = intSageCnt2 + 1
                    strZuke2 = strZuke2 & CStr(intSageCnt2)
                End If
            End If

            ' The position digit comes from the second character of Face and the face letter from
            ' the first. The arrays are filled crosswise: R goes to strLArr, or to strRArr(10)
            ' when the digit is 0; L goes to strDArr; D goes to strRArr; U and C go to their own
            ' arrays.
            d = CIntSafty(AnsiMidB(Zuke.ConPointWork(cnt).Face, 2, 1))
            '最終的に並びかたを設定する
            '[strDArr(d) = strZuke2] d←圧縮面(位置)

            strType = AnsiLeftB(Zuke.ConPointWork(cnt).Face, 1)
            'チェック中の面にて使い分ける
            If strType = "R" Then
                If d = 0 Then
                    strRArr(10) = strZuke2
                Else
                    strLArr(d) = strZuke2
                End If
            ElseIf strType = "U" Then
                strUArr(d) = strZuke2
            ElseIf strType = "L" Then
                strDArr(d) = strZuke2
            ElseIf strType = "D" Then
                strRArr(d) = strZuke2
            ElseIf strType = "C" Then
                strCArr(d) = strZuke2
            End If
        Next cnt

        '並びの設定
        strType_C = ""
        strType_U = ""
        strType_L = ""

        Zuke = Nothing

        ' The L_W ratio and offsets saved at the start are restored, so later drawing uses the
        ' plan's own scale again.
        L_W.Ratio = ratio
        L_W.OffsetX = OffX
        L_W.OffsetY = OffY
    End Sub
End Class
