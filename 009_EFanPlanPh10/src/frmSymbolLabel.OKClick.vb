' Handles the OK button of the symbol-label dialog by rebuilding the legend shapes in mcolZukeis
' from the checked rows of flexKikiList. It first removes all label shapes in groups 1–399 and
' merges the counts of duplicate checked rows. It then lays out one group per remaining row: a
' caption text, an optional picture, an equipment shape, a title text and a frame. The groups flow
' across or down the active leadMain. In the same pass it writes each row to tblZukeiKigou and
' rewrites strKigou on matching group-0 shapes, for checked rows and for unchecked ones. On the
' first drawing it also redraws the cost panels and saves the layout settings and tax flags to
' tblMituSitei. LayIni.Pict is held at 24 while shapes are sized, and a maximized main window is
' restored before the dialog closes with OK.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Friend Class frmSymbolLabel
    Inherits System.Windows.Forms.Form

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Dim intLoop As Short
		' Zero-based index into frmMain.leadMain for the current drawing, so ZumenID 1 uses
		' leadMain(0); every width and height test in the flow layout reads that control.
		Dim intActiveIndex As Short = L_W.ZumenID - 1
		Dim intCapa As Short
		Dim intListIndex As Short
		' Starts at 1 and is raised once each time the flow layout wraps to a new line or column.
		Dim intZukeiCount As Short = 1
		Dim intKikiType As Short
		Dim OrgPict As Short
		Dim intTmp As Short
		Dim intHitFlg As Short
		Dim intSelectNotch As Short
		Dim intKubun As Short
		Dim intLoop2 As Short

		Dim lngFontSize As Integer
		Dim intMaxGroopNo As Integer
		Dim lngMaxY As Integer
		Dim HikakuLen As Integer
		Dim W2 As Integer
		Dim lngTempLenDammy As Integer
		Dim lngTempLen As Integer
		Dim lngTempX As Integer
		Dim lngTempY1 As Integer
		Dim lngMaxLen As Integer

		Dim lngScale As Single

		Dim strCode As String
		Dim strListHoodCLR As String
		Dim strBuff1 As String
		Dim strTempFileName As String
		Dim strFullPath As String

		Dim pzmObj As Zukei

		Dim intNum As Short
		Dim strKumi As String

		Dim intZukeiType As Short
		Dim intV As Short
		Dim intC As Short
		Dim intNum2 As Short
		Dim strTempKikiKigou As String
		Dim strTempStrings1() As String

		Dim strKikiKigou As String
		Dim strNotch As String

		Dim intSQLKikiType As Short
		Dim intRoomID As Short
		Dim intSQLRoomIDSub As Short
		Dim intSQLRoomID As Short
		Dim strSQLHoodCLR As String
		Dim strKigouA As String
		Dim strKigouB As String
		Dim strHinbanA As String
		Dim strSQLKikikata As String

		Dim fHit As Boolean
		Dim Temp() As String
		Dim strT As String
		Dim strTable As String
		Dim sngWk As Single

		' Only on the first drawing (ZumenID 1 or lower) must one of the two price options be
		' checked. Its value goes to gIni.intTaxFlg and later picks the (税込) or (税抜) suffix in the
		' initial-cost panel. With neither option checked the method leaves before anything is
		' changed.
		If L_W.ZumenID > 1 Then
		Else
			intNum = 0
			strKumi = ""
			intNum = 0
			If optKakaku_0.Checked Then
				gIni.intTaxFlg = 0
				intNum = 1
			End If
			If optKakaku_1.Checked Then
				gIni.intTaxFlg = 1
				intNum = 1
			End If
			If intNum = 0 Then
				MsgBox("「価格設定」の指定がされていません。", MsgBoxStyle.Information, "価格設定")
				Exit Sub
			End If
		End If

        ' ピクト幅を強制的に合わせる
        ' 21/07/02
        OrgPict = LayIni.Pict
        ' Picture sizes below use LayIni.Pict, forced to 24 here. OrgPict keeps the earlier value,
        ' which is put back before the method ends.
        LayIni.Pict = 24

        ' ゾーングループNo
        intMaxGroopNo = 0
        ' Finds the highest group number in 1–399, the range the symbol labels below use; group 0
        ' and the panel groups 800, 900 and 950 fall outside it. Example: groups 0, 3, 5 and 800
        ' give 5, then 6 after the +1, so any existing label makes the value exceed 1.
        For intLoop = 1 To mcolZukeis.Count
            pzmObj = mcolZukeis.Item(intLoop)
            If pzmObj.lngGroopNo > 0 And pzmObj.lngGroopNo < 400 Then
                If pzmObj.lngGroopNo > intMaxGroopNo Then
                    intMaxGroopNo = pzmObj.lngGroopNo
                End If
            End If
            pzmObj = Nothing
        Next
        intMaxGroopNo = intMaxGroopNo + 1

        ' With no label present the maximum stays 0 and becomes 1, so the message, UndoFileSet and
        ' the purge are all skipped.
        If intMaxGroopNo > 1 Then

            MsgBox("既にある「ｼﾝﾎﾞﾙﾗﾍﾞﾙ」を破棄し、設定内容で作成します。", , "ｼﾝﾎﾞﾙﾗﾍﾞﾙ作成")

            ' From here to On Error GoTo 0, any error raised by UndoFileSet or by the removal loop
            ' is passed over and execution goes on.
            On Error Resume Next

            ' UndoFileSet runs before the old labels are removed from mcolZukeis.
            Call UndoFileSet()
            ' Each pass removes the first shape in groups 1–399 and restarts, because removing
            ' from a 1-based Collection shifts the later items down and would break a running
            ' index.
            Do
                For intLoop = 1 To mcolZukeis.Count
                    pzmObj = mcolZukeis.Item(intLoop)
                    If pzmObj.lngGroopNo > 0 And pzmObj.lngGroopNo < 400 Then
                        mcolZukeis.Remove(intLoop)
                        Exit For
                    End If
                    pzmObj = Nothing
                Next
                ' A For loop that runs to the end leaves intLoop at Count + 1, while Exit For
                ' leaves it lower. The Do therefore repeats until one full pass removes nothing.
                ' Example: three items and none in range, so the pass ends with intLoop 4 = 3 + 1.
                If intLoop = mcolZukeis.Count + 1 Then
                    Exit Do
                End If
            Loop

            On Error GoTo 0

            intMaxGroopNo = intMaxGroopNo + 1

        End If

        ' Whatever the purge found, new label groups are numbered from 1; each emitted row takes
        ' the next number at the end of its block.
        intMaxGroopNo = 1

        ' ｼﾝﾎﾞﾙRoomNo
        If optDirection_0.Checked = True Then
            LayIni.Direction1 = 0  ' Left --> Right
        Else
            LayIni.Direction1 = 1  ' Top --> Bottom
        End If

        ' Kind 2 is written as ZumenType in the DELETE and in every tblZukeiKigou insert below, so
        ' these records stay apart from records of other kinds for the same drawing.
        intKubun = 2

        ' Removes this drawing's earlier kind-2 records. Afterwards the table holds only the rows
        ' written by this click plus the two legend-flag rows inserted after the layout loop.
        gcmd.CommandText = "DELETE from tblZukeiKigou " &
            " WHERE ZumenID=" & CStr(L_W.ZumenID) &
            " AND ZumenType=" & CStr(intKubun)
        gcmd.ExecuteNonQuery()

        intSelectNotch = 0
        intHitFlg = 0
        strListHoodCLR = ""

        ' ----- ListNo ｶﾌﾞり OK
        For intLoop = 1 To flexKikiList.Rows.Count - 1

            ' ﾁｪｯｸしていない行はSKIP
            If flexKikiList.GetCellCheck(intLoop, 7) = CheckEnum.Checked Then

                ' 品番
                strCode = CStr(flexKikiList.Item(intLoop, 11))

                ' KikiType
                intKikiType = CShort(flexKikiList.Item(intLoop, 18))

                ' Column 13 holds the row's count; the merge pass below adds later duplicates into
                ' it and marks them -1, and the layout loop skips those rows.
                intListIndex = CShort(flexKikiList.Item(intLoop, 13))

                ' SelectNotch
                intSelectNotch = CShort(flexKikiList.Item(intLoop, 33))

                ' HoodCLR
                strListHoodCLR = Trim(flexKikiList.Item(intLoop, 36))

                ' ListNo
                For intLoop2 = intLoop + 1 To flexKikiList.Rows.Count - 1

                    ' A later row is a duplicate only if it is also checked (column 7) and has the
                    ' same code (column 11) and KikiType (column 18). The notch and HoodCLR
                    ' columns are then compared only when their legend flags are 1.
                    If flexKikiList.Item(intLoop2, 11) = strCode AndAlso
                       flexKikiList.Item(intLoop2, 18) = intKikiType AndAlso
                       flexKikiList.GetCellCheck(intLoop2, 7) = CheckEnum.Checked Then

                        ' The flag pairs give four cases. With both flags 1, notch and HoodCLR
                        ' must both match; with one flag 1, only that field must match; with both
                        ' flags 0, code and type alone are enough.
                        intHitFlg = 0
                        If gintLegend_Notch_D = 1 Then
                            If CIntSafty(flexKikiList.Item(intLoop2, ListTextMatrixIndex.mcintListIdx_SelectNotch)) = intSelectNotch Then
                                If gintLegend_HoodCLR_D = 1 Then
                                    If Trim(flexKikiList.Item(intLoop2, 36)) = strListHoodCLR Then
                                        intHitFlg = 1
                                    End If
                                Else
                                    intHitFlg = 1
                                End If
                            End If
                        Else
                            If gintLegend_HoodCLR_D = 1 Then
                                If Trim(flexKikiList.Item(intLoop2, 36)) = strListHoodCLR Then
                                    intHitFlg = 1
                                End If
                            Else
                                intHitFlg = 1
                            End If
                        End If

                        ' Only a positive count is moved. Example: row 2 holds 3 and row 5 matches
                        ' with 2, so row 2 becomes 5 and row 5 becomes -1. A row already at -1 or
                        ' 0 adds nothing.
                        If intHitFlg = 1 Then
                            intCapa = CShort(flexKikiList.Item(intLoop2, 13))
                            If intCapa > 0 Then
                                flexKikiList.Item(intLoop, 13) = intListIndex + intCapa
                                intListIndex = CShort(flexKikiList.Item(intLoop, 13))
                                flexKikiList.Item(intLoop2, 13) = -1
                            End If
                        End If

                    End If

                Next
            End If

        Next

        ' ----- /* ============= FrmMain.leadMain(0).Visible Set ============= */
        intTmp = 0
        ' intTmp records that the main window was maximized and hidden here, so the end of the
        ' method maximizes and shows it again; otherwise its state is not touched.
        If frmMain.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
            frmMain.WindowState = System.Windows.Forms.FormWindowState.Normal
            frmMain.Hide()
            intTmp = 1
        End If

        ' Start of the first label. When LayIni.Hanrei1 is 0 the top is m2b(30), otherwise
        ' m2b(20); the flow layout returns to the same top when it runs past the bottom.
        lngTempX = m2b(25)
        If LayIni.Hanrei1 = 0 Then
            lngTempY1 = m2b(30)
        Else
            lngTempY1 = m2b(20)
        End If

        ' ----- Clear
        flexKikiList.Row = flexKikiList.Rows.Count - 1

        flexKikiList.Row = 0

        ' Main layout pass. Each checked row that the merge did not mark -1 yields one group of
        ' shapes, and the running lngTempX and lngTempY1 move on after each group.
        For intLoop = 1 To flexKikiList.Rows.Count - 1

            ' Checked rows that were merged into an earlier row have count -1, so they create no
            ' label.
            If flexKikiList.GetCellCheck(intLoop, 7) = CheckEnum.Checked And flexKikiList.Item(intLoop, 13) <> -1 Then
                ' The row is made current and the grid focused before leadPicturePastePic,
                ' lblLabel and lblKikiType are read, so those controls are read after the
                ' selection has moved to this row.
                flexKikiList.Row = intLoop
                flexKikiList.Focus()

                ' Picture size with the long side set to LayIni.Pict (24 here). Example: a 100×200
                ' bitmap gives width m2b(12) and height m2b(24). With no bitmap, W2 is 0 and
                ' lngTempLenDammy keeps its value from the previous row, or 0 on the first.
                If leadPicturePastePic.Bitmap = 0 Then
                    W2 = 0
                Else
                    If leadPicturePastePic.BitmapWidth < leadPicturePastePic.BitmapHeight Then
                        lngTempLenDammy = m2b(LayIni.Pict * leadPicturePastePic.BitmapWidth / leadPicturePastePic.BitmapHeight)
                        W2 = m2b(LayIni.Pict)
                    Else
                        lngTempLenDammy = m2b(LayIni.Pict)
                        W2 = m2b(LayIni.Pict * leadPicturePastePic.BitmapHeight / leadPicturePastePic.BitmapWidth)
                    End If
                End If

                strFullPath = Trim(lblLabel.Text)

                ' A type-26 entry carrying the lblLabel text at font size 3, with its width and
                ' height measured by GetTextWidth and GetTextHeight. It sits at x + c2bX(5), y +
                ' 83 within the label.
                pzmObj = New Zukei
                pzmObj.intType = 26
                lngFontSize = 3
                pzmObj.intType = 26
                pzmObj.lngValue1 = lngTempX + c2bX(5)
                pzmObj.lngValue2 = lngTempY1 + 83
                pzmObj.lngValue5 = GetTextWidth(strFullPath, lngFontSize)
                HikakuLen = pzmObj.lngValue5
                If pzmObj.lngValue5 < lngTempLenDammy Then
                    lngMaxLen = lngTempLenDammy + (lngFontSize * 2)
                Else
                    lngMaxLen = pzmObj.lngValue5 + (lngFontSize * 4)
                End If
                ' Every label frame is 210 wide. This value sets the frame width, the
                ' right-aligned picture position and the room tested by the flow layout.
                lngMaxLen = 210
                pzmObj.lngValue6 = GetTextHeight(strFullPath, lngFontSize)
                ' Frame height measured from the label top. It is the caption's offset of 83 plus
                ' its measured height plus 2 × font size 3. Example: a text height of 20 gives 83
                ' + 20 + 6 = 109.
                lngMaxY = pzmObj.lngValue2 + pzmObj.lngValue6 - lngTempY1 + (lngFontSize * 2)

                ' lngValue7 carries the font size, matching the 3 used to measure the text.
                pzmObj.lngValue7 = 3
                pzmObj.sngValue9 = 1
                pzmObj.strStrings = strFullPath
                pzmObj.lngGroopNo = intMaxGroopNo

                mcolZukeis.Add(pzmObj)
                pzmObj = Nothing

                ' The picture entry (type 18) is created only when leadPicturePastePic holds a
                ' bitmap.
                If leadPicturePastePic.Bitmap = 0 Then
                Else

                    pzmObj = New Zukei
                    pzmObj.intType = 18

                    lngTempLen = lngTempX + 5
                    If lngTempLenDammy < lngMaxLen Then
                        lngTempLen = (lngMaxLen - lngTempLenDammy) / 2
                    End If
                    ' The picture's left edge is 210 minus its width minus c2bX(5) from the
                    ' label's left, so it sits against the right side of the frame. Example: width
                    ' 60 gives 150 - c2bX(5).
                    lngTempLen = (lngMaxLen - lngTempLenDammy) - c2bX(5)


                    ' new 位置設定
                    pzmObj.lngValue1 = lngTempX + lngTempLen
                    ' The picture's top is c2bY(5) below the label top.
                    pzmObj.lngValue2 = lngTempY1 + c2bY(5)

                    If leadPicturePastePic.BitmapWidth < leadPicturePastePic.BitmapHeight Then
                        pzmObj.lngValue5 = m2b(LayIni.Pict * leadPicturePastePic.BitmapWidth / leadPicturePastePic.BitmapHeight)
                        pzmObj.lngValue6 = m2b(LayIni.Pict)
                    Else
                        pzmObj.lngValue5 = m2b(LayIni.Pict)
                        pzmObj.lngValue6 = m2b(LayIni.Pict * leadPicturePastePic.BitmapHeight / leadPicturePastePic.BitmapWidth)
                        ' A landscape picture's height is capped at 71, and both sides are scaled
                        ' by the same factor. Example: a computed height of 100 gives a scale of
                        ' 0.71, so the width and height are multiplied by 0.71. Portrait pictures
                        ' keep the full LayIni.Pict height.
                        If m2b(LayIni.Pict * leadPicturePastePic.BitmapHeight / leadPicturePastePic.BitmapWidth) > 71 Then
                            lngScale = 71 / m2b(LayIni.Pict * leadPicturePastePic.BitmapHeight / leadPicturePastePic.BitmapWidth)
                            pzmObj.lngValue5 = pzmObj.lngValue5 * lngScale
                            pzmObj.lngValue6 = pzmObj.lngValue6 * lngScale
                        End If
                    End If

                    ' file名
                    pzmObj.strStrings = leadPicturePastePic.Tag

                    ' 品番チェック
                    If Trim(pzmObj.strStrings) = Trim(flexKikiList.Item(flexKikiList.Row, 16)) Then
                        ' コピー先に存在しない場合、file copyする
                        ' (既にここにあり場合、dirtyのままで表示や印刷できないため)

                        strTempFileName = GetFileName(Trim(pzmObj.strStrings))

                        ' A failed FileCopy is passed over, so the picture shape is still added
                        ' with the source path.
                        On Error Resume Next

                        strBuff1 = gIni.strDataFolder & "\" & Trim(L_W.KanriNo) & "\" & strTempFileName
                        Call FileCopy(Trim(pzmObj.strStrings), strBuff1)

                        On Error GoTo 0

                    End If

                    ' The caption, picture, equipment, title and frame of one row all share this
                    ' group number.
                    pzmObj.lngGroopNo = intMaxGroopNo

                    ' SuperLeadを使っている場合は、leadLoadプロパティをセット
                    pzmObj.leadLoad = frmMain.leadSub

                    mcolZukeis.Add(pzmObj)
                    pzmObj = Nothing

                End If

                ' 機器数
                intNum = 2

                ' 機器
                pzmObj = New Zukei

                ' Column 19 gives the shape type for the equipment entry. When column 22 is "SW"
                ' no field of this shape is set here, yet it still receives the group number and
                ' leadLoad and is added below.
                intZukeiType = CShort(flexKikiList.Item(flexKikiList.Row, 19))

                ' ListBox.Text -->> TypeShort
                If flexKikiList.Item(flexKikiList.Row, 22) = "SW" Then
                Else
                    If flexKikiList.Item(flexKikiList.Row, 23) = "ﾀﾞｸﾄ" Then

                        ' ********** Duct
                        pzmObj.intType = 43
                        ' A duct entry (type 43) is drawn as a horizontal segment from x +
                        ' c2bX(15) to x + c2bX(40) at y + c2bY(15). lngValue3 and lngValue4 repeat
                        ' the end point.
                        pzmObj.lngValue1 = lngTempX + c2bX(15)
                        pzmObj.lngValue2 = lngTempY1 + c2bY(15)

                        ' Height固定 d=50
                        pzmObj.lngValue5 = lngTempX + c2bX(40)
                        pzmObj.lngValue6 = pzmObj.lngValue2

                        pzmObj.lngValue3 = pzmObj.lngValue5
                        pzmObj.lngValue4 = pzmObj.lngValue6

                        ' ダクト長さ追加
                        strFullPath = "1,R,50,50φ,Duct50,5,36,D0"

                        ' Empties the array before SplitStringByDelimiter fills it. The template
                        ' has eight fields, so indices 2, 3, 4 and 7 below exist.
                        ReDim strTempStrings1(-1)
                        strTempKikiKigou = CStr(flexKikiList.Item(flexKikiList.Row, 22))
                        intC = 100
                        intV = 0
                        intNum2 = SplitStringByDelimiter(strFullPath, strTempStrings1, ",")

                        ' Fields 2–4 are rebuilt from intC and field 7 is cleared. Example:
                        ' "1,R,50,50φ,Duct50,5,36,D0" becomes "1,R,100,100φ,Duct100,5,36," after
                        ' the join below.
                        strTempStrings1(2) = CStr(intC)
                        strTempStrings1(3) = CStr(intC) & "φ"
                        strTempStrings1(4) = "Duct" & CStr(intC)
                        strTempStrings1(7) = ""

                        pzmObj.strStrings = ""
                        ' Joins the intNum2 fields back with commas and no trailing comma, so an
                        ' empty last field leaves the string ending in a comma.
                        For intV = 0 To intNum2 - 1
                            pzmObj.strStrings = pzmObj.strStrings & strTempStrings1(intV)
                            If intV <> intNum2 - 1 Then
                                pzmObj.strStrings = pzmObj.strStrings & ","
                            End If
                        Next

                        ' Duct entries carry 5 in lngValue7.
                        pzmObj.lngValue7 = 5
                    Else

                        ' For all other rows the shape type comes from the grid. Type 921 is
                        ' replaced by type 5 with a fixed string of ten commas followed by 3.
                        pzmObj.intType = intZukeiType

                        ' 20080521
                        If intZukeiType = 921 Then
                            pzmObj.intType = 5
                            pzmObj.strStrings = ",,,,,,,,,,3"
                        End If

                        ' The default anchor is x + c2bX(35), y + c2bY(15); the type branches
                        ' below may shift it by m2b(3).
                        pzmObj.lngValue1 = lngTempX + c2bX(35)
                        pzmObj.lngValue2 = lngTempY1 + c2bY(15)
                        ' For this set of types the size follows the aspect ratio of the active
                        ' leadMain bitmap. Example: 2970×2100 is not below 297/210, so 6 × (2970 /
                        ' 3.9375) / 267.3 ≈ 16.93 is passed to m2b. A 2100×2970 bitmap gives 6 ×
                        ' (2970 / 3.9375) / 189 ≈ 23.95.
                        If pzmObj.intType = 27 Or pzmObj.intType = 42 Or pzmObj.intType = 29 Or pzmObj.intType = 30 Or pzmObj.intType = 31 Or pzmObj.intType = 32 Or pzmObj.intType = 54 Or pzmObj.intType = 34 Or pzmObj.intType = 35 Or pzmObj.intType = 36 Or pzmObj.intType = 37 Or pzmObj.intType = 38 Or pzmObj.intType = 39 Or pzmObj.intType = 40 Or pzmObj.intType = 41 Or pzmObj.intType = 33 Then
                            If frmMain.leadMain(intActiveIndex).BitmapWidth / frmMain.leadMain(intActiveIndex).BitmapHeight < 297 / 210 Then
                                pzmObj.lngValue5 = m2b(6 * (frmMain.leadMain(intActiveIndex).BitmapHeight / 3.9375) / 189)
                            Else
                                pzmObj.lngValue5 = m2b(6 * (frmMain.leadMain(intActiveIndex).BitmapWidth / 3.9375) / 267.3)
                            End If
                            ' The size from the bitmap never falls below m2b(5).
                            If pzmObj.lngValue5 < m2b(5) Then
                                pzmObj.lngValue5 = m2b(5)
                            End If
                        Else
                            ' Types 14, 15 and 16 get m2b(4); every type not listed in either set
                            ' gets m2b(6).
                            If pzmObj.intType = 14 Or pzmObj.intType = 15 Or pzmObj.intType = 16 Then
                                pzmObj.lngValue5 = m2b(4)
                            Else
                                pzmObj.lngValue5 = m2b(6)
                            End If
                        End If
                        ' Types in this list take lngValue6 = 0. The later branches set lngValue6
                        ' per type, and any type not named there takes 90.
                        If pzmObj.intType = 14 Or pzmObj.intType = 15 Or pzmObj.intType = 16 Or pzmObj.intType = 27 Or pzmObj.intType = 42 Or pzmObj.intType = 29 Or pzmObj.intType = 30 Or pzmObj.intType = 31 Or pzmObj.intType = 32 Or pzmObj.intType = 54 Or pzmObj.intType = 34 Or pzmObj.intType = 35 Or pzmObj.intType = 36 Or pzmObj.intType = 37 Or pzmObj.intType = 38 Or pzmObj.intType = 39 Or pzmObj.intType = 40 Or pzmObj.intType = 41 Or pzmObj.intType = 33 Then
                            pzmObj.lngValue6 = 0
                        Else
                            ' Type 19 is enlarged by 1.2, made square and moved up-left by m2b(3).
                            ' If GetRealSize returns a positive tmp for the row's code, the
                            ' type-19 shape is instead given fixed sizes m2b(4), m2b(4) and
                            ' m2b(2), with lngValue6 = 180.
                            If pzmObj.intType = 19 Then
                                pzmObj.lngValue5 = pzmObj.lngValue5 * 1.2
                                pzmObj.lngValue6 = pzmObj.lngValue5
                                pzmObj.lngValue1 = pzmObj.lngValue1 - m2b(3)
                                pzmObj.lngValue2 = pzmObj.lngValue2 - m2b(3)

                                ' 風量、角度等を得る
                                Dim Index As Short = 0
                                Dim Rad As Integer = 0
                                Dim size As Integer = 0
                                Dim tmp As Integer = 0
                                Dim Angle As Integer = 0
                                strCode = flexKikiList.Item(flexKikiList.Row, 11)

                                Index = GetRealSize(strCode, pzmObj.intType, Rad, size, tmp, Angle)
                                If tmp > 0 Then
                                    pzmObj.lngValue3 = m2b(4)
                                    pzmObj.lngValue4 = m2b(4)
                                    pzmObj.lngValue5 = m2b(2)
                                    pzmObj.lngValue7 = pzmObj.lngValue5
                                    pzmObj.lngValue6 = 180
                                End If
                            Else
                                ' Type 20 is handled like type 19 without the GetRealSize lookup.
                                ' Type 47 is made square at its unscaled size and shifted the same
                                ' way.
                                If pzmObj.intType = 20 Then
                                    pzmObj.lngValue5 = pzmObj.lngValue5 * 1.2
                                    pzmObj.lngValue6 = pzmObj.lngValue5
                                    pzmObj.lngValue1 = pzmObj.lngValue1 - m2b(3)
                                    pzmObj.lngValue2 = pzmObj.lngValue2 - m2b(3)
                                Else
                                    If pzmObj.intType = 47 Then
                                        pzmObj.lngValue5 = pzmObj.lngValue5
                                        pzmObj.lngValue6 = pzmObj.lngValue5
                                        pzmObj.lngValue1 = pzmObj.lngValue1 - m2b(3)
                                        pzmObj.lngValue2 = pzmObj.lngValue2 - m2b(3)
                                    Else
                                        ' Type 21 is enlarged by 1.2, type 22 is fixed at m2b(4),
                                        ' and type 23 is moved up by m2b(3). All three take
                                        ' lngValue6 = 0.
                                        If pzmObj.intType = 21 Then
                                            pzmObj.lngValue5 = pzmObj.lngValue5 * 1.2
                                            pzmObj.lngValue6 = 0
                                        Else
                                            If pzmObj.intType = 22 Then
                                                pzmObj.lngValue5 = m2b(4)
                                                pzmObj.lngValue6 = 0
                                            Else
                                                If pzmObj.intType = 23 Then
                                                    pzmObj.lngValue2 = pzmObj.lngValue2 - m2b(3)
                                                    pzmObj.lngValue6 = 0
                                                Else
                                                    ' Any remaining type takes lngValue6 = 90.
                                                    pzmObj.lngValue6 = 90
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        ' Dさしの場合、高さ変更
                        If pzmObj.intType = 29 Or pzmObj.intType = 30 Or pzmObj.intType = 12 Then
                            ' Types 29, 30 and 12 override the sizes above. With intNum fixed at 2
                            ' this is m2b(5), and lngValue6 becomes 90 even for 29 and 30, which
                            ' the list above had set to 0.
                            pzmObj.lngValue5 = m2b(2.5 * intNum)
                            pzmObj.lngValue6 = 90
                        End If

                        ' KikiType
                        pzmObj.lngKikiType = CInt(flexKikiList.Item(flexKikiList.Row, 18))

                        ' 11/02/03 ベルマウス用
                        If flexKikiList.Item(flexKikiList.Row, 27) = 3 Then
                            ' When column 27 is 3, strHinban is set to the fixed marker "Zyunkan".
                            pzmObj.strHinban = "Zyunkan"
                        End If

                    End If
                End If

                pzmObj.lngGroopNo = intMaxGroopNo

                ' SuperLeadを使っている場合は、leadLoadプロパティをセット
                pzmObj.leadLoad = frmMain.leadSub

                ' Every non-merged checked row adds its equipment shape, including the "SW" case
                ' with only group and leadLoad set.
                mcolZukeis.Add(pzmObj)
                pzmObj = Nothing


                ' タイトル
                strFullPath = Trim(lblKikiType.Text)

                ' Title entry from lblKikiType at font size 4. Its lngValue7 carries that size,
                ' and lngFontSize stays 4 for the spacing used by the flow layout.
                pzmObj = New Zukei
                pzmObj.intType = 26
                lngFontSize = 4
                pzmObj.intType = 26
                pzmObj.lngValue1 = lngTempX + c2bX(6)
                pzmObj.lngValue2 = lngTempY1 + c2bY(6)
                pzmObj.lngValue5 = GetTextWidth(strFullPath, lngFontSize)
                HikakuLen = pzmObj.lngValue5
                pzmObj.lngValue6 = GetTextHeight(strFullPath, lngFontSize)
                pzmObj.lngValue7 = lngFontSize
                pzmObj.sngValue9 = 1
                pzmObj.strStrings = strFullPath
                pzmObj.lngGroopNo = intMaxGroopNo

                ' インスタンスをリストに格納
                mcolZukeis.Add(pzmObj)
                pzmObj = Nothing

                ' 舞台
                pzmObj = New Zukei
                ' A type-0 frame at the label origin, 210 wide and lngMaxY tall. pzmObj is still
                ' in use after Add because the next position is read from its fields.
                pzmObj.intType = 0
                pzmObj.lngValue1 = lngTempX
                pzmObj.lngValue2 = lngTempY1
                pzmObj.lngValue5 = lngMaxLen
                pzmObj.lngValue6 = lngMaxY
                pzmObj.sngValue9 = 1
                pzmObj.lngGroopNo = intMaxGroopNo

                ' インスタンスをリストに格納
                mcolZukeis.Add(pzmObj)

                ' Left to right: the next label starts the frame width plus 4 to the right.
                ' Example: a frame at X gives X + 214. When that leaves no room in the active
                ' leadMain width, x returns to m2b(25) and y moves down by the frame height plus
                ' 4.
                Select Case LayIni.Direction1
                    Case 0  ' Left --> Right

                        lngTempX = pzmObj.lngValue1 + pzmObj.lngValue5 + lngFontSize

                        If lngTempX + lngMaxLen > c2bX(frmMain.leadMain(intActiveIndex).Width) Then
                            lngTempX = m2b(25)
                            lngTempY1 = lngTempY1 + pzmObj.lngValue6 + lngFontSize

                            ' After a line wrap that also passes the bottom of leadMain, y returns
                            ' to the same top as the first label, so new labels start over at the
                            ' top.
                            If lngTempY1 + lngMaxY > c2bX(frmMain.leadMain(intActiveIndex).Height) Then
                                If LayIni.Hanrei1 = 0 Then
                                    lngTempY1 = m2b(30)
                                Else
                                    lngTempY1 = m2b(20)
                                End If
                            End If

                            intZukeiCount = intZukeiCount + 1
                        Else
                        End If

                    Case 1  ' Top --> Bottom

                        ' Top to bottom: the next label starts the frame height plus 4 lower. The
                        ' room test compares y plus the 210 width value with the leadMain height
                        ' less m2b(20).
                        lngTempY1 = pzmObj.lngValue2 + pzmObj.lngValue6 + lngFontSize


                        If lngTempY1 + lngMaxLen > c2bX(frmMain.leadMain(intActiveIndex).Height) - m2b(20) Then
                            If LayIni.Hanrei1 = 0 Then
                                lngTempY1 = m2b(30)
                            Else
                                lngTempY1 = m2b(20)
                            End If
                            ' On overflow y returns to the top, and x moves right by the frame
                            ' width plus 4. It falls back to m2b(25) when the width runs out.
                            lngTempX = lngTempX + pzmObj.lngValue5 + lngFontSize

                            If lngTempX + lngMaxLen > c2bX(frmMain.leadMain(intActiveIndex).Width) Then
                                lngTempX = m2b(25)
                            Else
                            End If

                            intZukeiCount = intZukeiCount + 1
                        Else
                        End If
                End Select

                ' Released only after the next position has been taken from the frame's fields.
                pzmObj = Nothing

                ' ----- Rect Text Insert ( Hoodsize ) Start
                ' 20120227 Semi追加
                Select Case flexKikiList.Item(flexKikiList.Row, 22)
                    ' Rows whose column 22 is D, E, F or A get no tblZukeiKigou record and leave
                    ' group-0 shapes unchanged.
                    Case "D", "E", "F", "A"
                    Case Else

                        strTempKikiKigou = ""
                        strKikiKigou = ""

                        ' ----- 機種
                        strCode = CStr(flexKikiList.Item(flexKikiList.Row, 11))
                        ' Record values for this row: code, KikiType, notch text (column 8),
                        ' selected notch, column 34 and the HoodCLR text (column 36).
                        intKikiType = CShort(flexKikiList.Item(flexKikiList.Row, 18))
                        strNotch = CStr(flexKikiList.Item(flexKikiList.Row, 8))
                        intSelectNotch = CIntSafty(flexKikiList.Item(flexKikiList.Row, ListTextMatrixIndex.mcintListIdx_SelectNotch))

                        strTempKikiKigou = Trim(flexKikiList.Item(flexKikiList.Row, 34))
                        strKikiKigou = Trim(flexKikiList.Item(flexKikiList.Row, 36))

                        ' An empty or blank notch becomes a single space, both in the stored
                        ' record and in the strKigou written below.
                        If Trim(strNotch) = "" Then strNotch = " "

                        ' tblZukeiKigouへの記録
                        gcmd.CommandText = "INSERT INTO tblZukeiKigou values(" &
                            CStr(L_W.ZumenID) & "," &
                            CStr(intKubun) & "," &
                            CStr(intKikiType) & ",?,?," &
                            CStr(intSelectNotch) & ",?,?)"
                        ' The four ? markers are filled by position, so the AddWithValue calls
                        ' stay in the order code, notch, column 34, HoodCLR.
                        gcmd.Parameters.Clear()
                        gcmd.Parameters.AddWithValue("@Hinban", strCode)
                        gcmd.Parameters.AddWithValue("@Notch", strNotch)
                        gcmd.Parameters.AddWithValue("@KumiCode", strTempKikiKigou)
                        gcmd.Parameters.AddWithValue("@HoodCLR", strKikiKigou)

                        gcmd.ExecuteNonQuery()
                        gcmd.Parameters.Clear()

                        ' 追加 2012.1.23
                        ' 202007/05/11 Semi追加時はKikiType=3(ファンコンロン)でもレンジフード金具設定可
                        If flexKikiList.Item(flexKikiList.Row, 22) = "A" Then
                            If intKikiType = 3 Then
                                intKikiType = 21
                            ElseIf intKikiType = 4 Then
                                intKikiType = 20
                            End If
                        End If

                        ' Scans group-0 shapes of the same KikiType and code, decides per shape
                        ' whether it matches the legend row and, on a match, writes the row's
                        ' notch as its strKigou.
                        For intLoop2 = 1 To mcolZukeis.Count
                            pzmObj = mcolZukeis.Item(intLoop2)

                            If pzmObj.lngGroopNo = 0 Then
                                ' 対象の機器種類
                                If pzmObj.lngKikiType = intKikiType Then
                                    ' 品番が一致
                                    If pzmObj.strHinban = strCode Then

                                        intHitFlg = 0

                                        ' 風量アップID
                                        intRoomID = 0

                                        ' tblHinban is queried with KikiType one lower than the
                                        ' shape's. Example: a shape with KikiType 5 looks up
                                        ' KikiType=4.
                                        intSQLKikiType = CShort(pzmObj.lngKikiType)
                                        strSQLHoodCLR = ""

                                        intSQLRoomID = CShort(pzmObj.lngRoomID)
                                        intSQLRoomIDSub = CShort(pzmObj.lngRoomIDSub)

                                        gcmd.CommandText = "select * from tblHinban" &
                                                " WHERE RoomID=" & pzmObj.lngRoomID &
                                                " AND RoomIDSub=" & pzmObj.lngRoomIDSub &
                                                " AND KikiType=" & intSQLKikiType - 1 &
                                                " ORDER BY RoomID,RoomIDSub"

                                        ' Only the first row's SelectNotch is used; with no row,
                                        ' intRoomID stays 0. The reader is closed before the hood
                                        ' lookup issues further calls.
                                        gdbRD = gcmd.ExecuteReader()
                                        Do While gdbRD.Read

                                            intRoomID = CIntSafty(gdbRD("SelectNotch").ToString)

                                            Exit Do
                                        Loop
                                        gdbRD.Close()


                                        ' ----- /* ============= フード ============= */

                                        If IsKityou_Kabe_New(GetKikiFlg_N(strCode)) = 1 Then
                                            ' A HoodCLR is looked up only when IsKityou_Kabe_New
                                            ' returns 1 for the code's flag; otherwise it compares
                                            ' as an empty string.
                                            strSQLHoodCLR = getHoodCLR(strCode, intSQLRoomID, intSQLRoomIDSub, intSQLKikiType - 1)
                                        Else
                                            strSQLHoodCLR = ""
                                        End If

                                        ' These are the same four flag cases as in the merge pass,
                                        ' comparing the shape's looked-up values with this row's
                                        ' SelectNotch and HoodCLR.
                                        If gintLegend_Notch_D = 1 Then
                                            If intRoomID = intSelectNotch Then

                                                If gintLegend_HoodCLR_D = 1 Then
                                                    If strSQLHoodCLR = strKikiKigou Then
                                                        intHitFlg = 1
                                                    End If
                                                Else
                                                    intHitFlg = 1
                                                End If

                                            End If
                                        Else
                                            If gintLegend_HoodCLR_D = 1 Then
                                                If strSQLHoodCLR = strKikiKigou Then
                                                    intHitFlg = 1
                                                End If
                                            Else
                                                intHitFlg = 1
                                            End If

                                        End If

                                        If intHitFlg = 1 Then

                                            ' On a match strKigou becomes the notch. When
                                            ' getHoodKigou returns text, that text is appended
                                            ' after a hyphen. Example: notch "A1" and hood symbol
                                            ' "B" give "A1-B".
                                            pzmObj.strKigou = strNotch
                                            strHinbanA = pzmObj.strHinban
                                            strKigouA = pzmObj.strKigou
                                            strKigouB = ""

                                            If strHinbanA <> "" Then

                                                strKigouB = getHoodKigou(pzmObj, 1, 1)

                                                If strKigouB <> "" Then
                                                    pzmObj.strKigou = strKigouA & "-" & strKigouB
                                                End If
                                            End If

                                        End If
                                    End If

                                End If
                            End If


                            pzmObj = Nothing

                        Next

                End Select

                ' The next emitted row gets the next group number; merged and unchecked rows do
                ' not advance it.
                intMaxGroopNo = intMaxGroopNo + 1

            Else
                ' Checked rows merged to -1 reach this Else but fail the Unchecked test, so they
                ' change nothing. Their shapes were already handled by the surviving row with the
                ' same code.
                If flexKikiList.GetCellCheck(intLoop, 7) = CheckEnum.Unchecked Then
                    flexKikiList.Row = intLoop

                    ' ----- Room2に存在する品番の場合
                    ' ----- フードの品番の場合

                    Select Case flexKikiList.Item(flexKikiList.Row, 22)
                        ' Unchecked rows of types other than D, E, F and A write no record. The
                        ' loop below sets strKigou on each matching group-0 shape.
                        Case "D", "E", "F", "A"
                        Case Else

                            strTempKikiKigou = ""
                            strKikiKigou = ""
                            strCode = CStr(flexKikiList.Item(flexKikiList.Row, 11))
                            intKikiType = CShort(flexKikiList.Item(flexKikiList.Row, 18))
                            strSQLKikikata = CStr(flexKikiList.Item(flexKikiList.Row, 8))
                            intSelectNotch = CIntSafty(flexKikiList.Item(flexKikiList.Row, ListTextMatrixIndex.mcintListIdx_SelectNotch))

                            strTempKikiKigou = Trim(flexKikiList.Item(flexKikiList.Row, 34))
                            strKikiKigou = Trim(flexKikiList.Item(flexKikiList.Row, 36))

                            If Trim(strSQLKikikata) = "" Then strSQLKikikata = " "
                            ' The column-8 value is always replaced by one space, so a matching
                            ' shape of an unchecked row ends with strKigou " ".
                            strSQLKikikata = " "

                            ' 追加 2012.1.23
                            ' 202007/05/11 Semi追加時はKikiType=3(ファンコンロン)でもレンジフード金具設定可
                            If flexKikiList.Item(flexKikiList.Row, 22) = "A" Then
                                If intKikiType = 3 Then
                                    intKikiType = 21
                                ElseIf intKikiType = 4 Then
                                    intKikiType = 20
                                End If
                            End If

                            ' The matching is the same as for checked rows, with the same
                            ' tblHinban lookup at KikiType - 1, hood check and flag cases.
                            For intLoop2 = 1 To mcolZukeis.Count
                                pzmObj = mcolZukeis.Item(intLoop2)

                                If pzmObj.lngGroopNo = 0 Then
                                    ' 対象の機器種類
                                    If pzmObj.lngKikiType = intKikiType Then
                                        ' 品番が一致
                                        If pzmObj.strHinban = strCode Then

                                            intHitFlg = 0

                                            ' 風量アップID
                                            intRoomID = 0

                                            intSQLKikiType = CShort(pzmObj.lngKikiType)
                                            strSQLHoodCLR = ""

                                            intSQLRoomID = CShort(pzmObj.lngRoomID)
                                            intSQLRoomIDSub = CShort(pzmObj.lngRoomIDSub)

                                            gcmd.CommandText = "select * from tblHinban" &
                                                    " WHERE RoomID=" & pzmObj.lngRoomID &
                                                    " AND RoomIDSub=" & pzmObj.lngRoomIDSub &
                                                    " AND KikiType=" & intSQLKikiType - 1 &
                                                    " ORDER BY RoomID,RoomIDSub"

                                            gdbRD = gcmd.ExecuteReader()
                                            Do While gdbRD.Read

                                                intRoomID = CIntSafty(gdbRD("SelectNotch").ToString)

                                                Exit Do
                                            Loop
                                            gdbRD.Close()


                                            ' ----- /* ============= フード ============= */

                                            ' 20080530

                                            If IsKityou_Kabe_New(GetKikiFlg_N(strCode)) = 1 Then
                                                strSQLHoodCLR = getHoodCLR(strCode, intSQLRoomID, intSQLRoomIDSub, intSQLKikiType - 1)
                                            Else
                                                strSQLHoodCLR = ""
                                            End If

                                            If gintLegend_Notch_D = 1 Then
                                                If intRoomID = intSelectNotch Then

                                                    If gintLegend_HoodCLR_D = 1 Then
                                                        If strSQLHoodCLR = strKikiKigou Then
                                                            intHitFlg = 1
                                                        End If
                                                    Else
                                                        intHitFlg = 1
                                                    End If

                                                End If
                                            Else
                                                If gintLegend_HoodCLR_D = 1 Then
                                                    If strSQLHoodCLR = strKikiKigou Then
                                                        intHitFlg = 1
                                                    End If
                                                Else
                                                    intHitFlg = 1
                                                End If
                                            End If

                                            If intHitFlg = 1 Then
                                                ' Unchecked rows write only the single space, with
                                                ' no hood suffix.
                                                pzmObj.strKigou = strSQLKikikata
                                            End If

                                        End If
                                    End If
                                End If

                                pzmObj = Nothing

                            Next

                    End Select

                End If
            End If

        Next

        ' tblZukeiKigouへの記録
        gcmd.CommandText = "INSERT INTO tblZukeiKigou values(" &
            CStr(L_W.ZumenID) & "," &
            CStr(intKubun) & "," &
            CStr(9999) & ",'" &
            "legend_notch" & "','" &
            CStr(gintLegend_Notch_D) & "'," & CStr(0) & ",'" & "" & "','" & "" & "')"

        ' Stores the notch legend flag as a fixed record with KikiType 9999 and name legend_notch,
        ' next to this drawing's row records.
        gcmd.ExecuteNonQuery()

        gcmd.CommandText = "INSERT INTO tblZukeiKigou values(" &
            CStr(L_W.ZumenID) & "," &
            CStr(intKubun) & "," &
            CStr(9999) & ",'" &
            "legend_HoodCLR" & "','" &
            CStr(gintLegend_HoodCLR_D) & "'," & CStr(0) & ",'" & "" & "','" & "" & "')"

        ' Stores the HoodCLR legend flag the same way, so each click leaves one record per flag
        ' for the drawing and kind 2.
        gcmd.ExecuteNonQuery()


        ' ============================================================================


        ' 20070816
        ' 説明文はgIni.inを使わない(常に複数可)

        If L_W.ZumenID > 1 Then
        Else

            ' イニシャルコスト
            If optCostIni_0.Checked Then
                ' For each cost option, the first button gives 0 and the other gives 1; a panel is
                ' drawn below only for a value of 0.
                LayIni.CostIni = 0
            Else
                LayIni.CostIni = 1
            End If

            ' 24h    換気システム仕様価格表(2009 ver2.0) 2011/02/15
            ' 39大型換気あり                                      2014/04/26


            ' ランニングコスト
            If optCostRun_0.Checked Then
                LayIni.CostRun = 0
            Else
                LayIni.CostRun = 1
            End If

            ' 電源周波数
            If optCostPow_0.Checked Then
                LayIni.CostPow = 0
            Else
                LayIni.CostPow = 1
            End If


            ' 説明文
            Temp = New String(15) {}
            ' Temp holds 16 empty entries and is filled by SetLabelText only when at least one
            ' panel is enabled. The panels below read indices 0–4, and DrawLabelCostPow receives
            ' the whole array.
            If LayIni.CostIni = 0 Or LayIni.CostRun = 0 Or LayIni.CostPow = 0 Then

                SetLabelText(Temp)

            End If

            ' コストと説明文
            lngTempX = m2b(355)
            ' The panels start at x m2b(355), with the top set to LayIni.CenterTop1 less half of
            ' LayIni.Heihgt1.
            lngTempY1 = m2b(LayIni.CenterTop1 - (LayIni.Heihgt1 / 2))
            ' Removes every shape in groups 800, 900 and 950 with the same restart-until-clean
            ' loop used for the labels, so redrawn panels do not stack on old ones.
            Do
                For intLoop = 1 To mcolZukeis.Count
                    pzmObj = mcolZukeis.Item(intLoop)
                    If pzmObj.lngGroopNo = 800 Or pzmObj.lngGroopNo = 900 Or pzmObj.lngGroopNo = 950 Then
                        mcolZukeis.Remove(intLoop)
                        Exit For
                    End If
                    pzmObj = Nothing
                Next
                If intLoop = mcolZukeis.Count + 1 Then
                    Exit Do
                End If
            Loop

            ' The panels are drawn only for ZumenID exactly 1.
            If L_W.ZumenID = 1 Then
                ' イニシャル
                If LayIni.CostIni = 0 Then
                    lngFontSize = 3
                    ' Initial-cost panel in group 800: a 53×25 frame with rules at 5 and 15. Five
                    ' left labels sit on 5-unit rows from 1 to 21, and Temp(0) and Temp(1) are
                    ' drawn at x + 31 on rows 11 and 21.
                    intMaxGroopNo = 800

                    pzmObj = New Zukei
                    ' 舞台
                    pzmObj.intType = 0
                    pzmObj.lngValue1 = lngTempX
                    pzmObj.lngValue2 = lngTempY1
                    pzmObj.lngValue5 = m2b(53)
                    pzmObj.lngValue6 = m2b(25)
                    pzmObj.sngValue9 = 1
                    pzmObj.lngGroopNo = intMaxGroopNo
                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納

                    ' 上線
                    pzmObj = New Zukei
                    pzmObj.intType = 25
                    pzmObj.lngValue1 = lngTempX
                    pzmObj.lngValue2 = lngTempY1 + m2b(5)
                    pzmObj.lngValue3 = lngTempX + m2b(53)
                    pzmObj.lngValue4 = lngTempY1 + m2b(5)
                    pzmObj.lngValue7 = 1
                    pzmObj.sngValue9 = 1
                    pzmObj.lngGroopNo = intMaxGroopNo

                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納

                    ' 中線
                    pzmObj = New Zukei
                    pzmObj.intType = 25
                    pzmObj.lngValue1 = lngTempX
                    pzmObj.lngValue2 = lngTempY1 + m2b(15)
                    pzmObj.lngValue3 = lngTempX + m2b(53)
                    pzmObj.lngValue4 = lngTempY1 + m2b(15)
                    pzmObj.lngValue7 = 1
                    pzmObj.sngValue9 = 1
                    pzmObj.lngGroopNo = intMaxGroopNo

                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納

                    ' 説明文
                    strFullPath = "イニシャルコスト" & Chr(13) & Chr(10)
                    pzmObj = New Zukei
                    pzmObj.intType = 26
                    pzmObj.lngValue1 = lngTempX + m2b(1)
                    pzmObj.lngValue2 = lngTempY1 + m2b(1)
                    pzmObj.lngValue5 = GetTextWidth(strFullPath, lngFontSize)
                    pzmObj.lngValue6 = GetTextHeight(strFullPath, lngFontSize)
                    pzmObj.lngValue7 = lngFontSize
                    pzmObj.sngValue9 = 1
                    pzmObj.strStrings = strFullPath
                    pzmObj.lngGroopNo = intMaxGroopNo
                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納
                    pzmObj = Nothing

                    strFullPath = "24h換気システムのみ(ダクト含む)" & Chr(13) & Chr(10)
                    pzmObj = New Zukei
                    pzmObj.intType = 26
                    pzmObj.lngValue1 = lngTempX + m2b(1)
                    pzmObj.lngValue2 = lngTempY1 + m2b(6)
                    pzmObj.lngValue5 = GetTextWidth(strFullPath, lngFontSize)
                    pzmObj.lngValue6 = GetTextHeight(strFullPath, lngFontSize)
                    pzmObj.lngValue7 = lngFontSize
                    pzmObj.sngValue9 = 1
                    pzmObj.strStrings = strFullPath
                    pzmObj.lngGroopNo = intMaxGroopNo
                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納
                    pzmObj = Nothing

                    ' ２０１７年要望機能
                    ' ●システム価格（税込）に表示
                    ' ●プラン全て（税込）、（税抜）に切り替え可
                    strT = "システム価格"
                    ' The suffix follows gIni.intTaxFlg, which the price options set at the start
                    ' of the method.
                    If gIni.intTaxFlg = 0 Then
                        strT = strT & "(税込)"
                    Else
                        strT = strT & "(税抜)"
                    End If

                    strFullPath = strT & Chr(13) & Chr(10)
                    pzmObj = New Zukei
                    pzmObj.intType = 26
                    pzmObj.lngValue1 = lngTempX + m2b(1)
                    pzmObj.lngValue2 = lngTempY1 + m2b(11)
                    pzmObj.lngValue5 = GetTextWidth(strFullPath, lngFontSize)
                    pzmObj.lngValue6 = GetTextHeight(strFullPath, lngFontSize)
                    pzmObj.lngValue7 = lngFontSize
                    pzmObj.sngValue9 = 1
                    pzmObj.strStrings = strFullPath
                    pzmObj.lngGroopNo = intMaxGroopNo
                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納
                    pzmObj = Nothing

                    strFullPath = "プラン全て" & Chr(13) & Chr(10)
                    pzmObj = New Zukei
                    pzmObj.intType = 26
                    pzmObj.lngValue1 = lngTempX + m2b(1)
                    pzmObj.lngValue2 = lngTempY1 + m2b(16)
                    pzmObj.lngValue5 = GetTextWidth(strFullPath, lngFontSize)
                    pzmObj.lngValue6 = GetTextHeight(strFullPath, lngFontSize)
                    pzmObj.lngValue7 = lngFontSize
                    pzmObj.sngValue9 = 1
                    pzmObj.strStrings = strFullPath
                    pzmObj.lngGroopNo = intMaxGroopNo
                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納
                    pzmObj = Nothing

                    strT = "トータル価格"
                    If gIni.intTaxFlg = 0 Then
                        strT = strT & "(税込)"
                    Else
                        strT = strT & "(税抜)"
                    End If

                    strFullPath = strT & Chr(13) & Chr(10)
                    pzmObj = New Zukei
                    pzmObj.intType = 26
                    pzmObj.lngValue1 = lngTempX + m2b(1)
                    pzmObj.lngValue2 = lngTempY1 + m2b(21)
                    pzmObj.lngValue5 = GetTextWidth(strFullPath, lngFontSize)
                    pzmObj.lngValue6 = GetTextHeight(strFullPath, lngFontSize)
                    pzmObj.lngValue7 = lngFontSize
                    pzmObj.sngValue9 = 1
                    pzmObj.strStrings = strFullPath
                    pzmObj.lngGroopNo = intMaxGroopNo
                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納
                    pzmObj = Nothing

                    strFullPath = Trim(Temp(0)) & Chr(13) & Chr(10)
                    pzmObj = New Zukei
                    pzmObj.intType = 26
                    pzmObj.lngValue1 = lngTempX + m2b(31)
                    pzmObj.lngValue2 = lngTempY1 + m2b(11)
                    pzmObj.lngValue5 = GetTextWidth(strFullPath, lngFontSize)
                    pzmObj.lngValue6 = GetTextHeight(strFullPath, lngFontSize)
                    pzmObj.lngValue7 = lngFontSize
                    pzmObj.sngValue9 = 1
                    pzmObj.strStrings = strFullPath
                    pzmObj.lngGroopNo = intMaxGroopNo
                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納
                    pzmObj = Nothing

                    strFullPath = Trim(Temp(1)) & Chr(13) & Chr(10)
                    pzmObj = New Zukei
                    pzmObj.intType = 26
                    pzmObj.lngValue1 = lngTempX + m2b(31)
                    pzmObj.lngValue2 = lngTempY1 + m2b(21)
                    pzmObj.lngValue5 = GetTextWidth(strFullPath, lngFontSize)
                    pzmObj.lngValue6 = GetTextHeight(strFullPath, lngFontSize)
                    pzmObj.lngValue7 = lngFontSize
                    pzmObj.sngValue9 = 1
                    pzmObj.strStrings = strFullPath
                    pzmObj.lngGroopNo = intMaxGroopNo
                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納
                    pzmObj = Nothing

                    ' The next panel starts 30 lower, the 25 frame height plus a 5 gap.
                    lngTempY1 = lngTempY1 + m2b(25)
                    lngTempY1 = lngTempY1 + m2b(5)

                End If


                ' ランニングコスト
                If LayIni.CostRun = 0 Then
                    lngFontSize = 3
                    ' Running-cost panel in group 900: a 53×20 frame with rules at 5, 15 and 20
                    ' and a divider at x + 23. Its texts run on rows 1 to 26, so the last two rows
                    ' fall below the frame's bottom rule.
                    intMaxGroopNo = 900

                    pzmObj = New Zukei
                    ' 舞台
                    pzmObj.intType = 0
                    pzmObj.lngValue1 = lngTempX
                    pzmObj.lngValue2 = lngTempY1
                    pzmObj.lngValue5 = m2b(53)
                    pzmObj.lngValue6 = m2b(20)
                    pzmObj.sngValue9 = 1
                    pzmObj.lngGroopNo = intMaxGroopNo
                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納

                    ' 上線
                    pzmObj = New Zukei
                    pzmObj.intType = 25
                    pzmObj.lngValue1 = lngTempX
                    pzmObj.lngValue2 = lngTempY1 + m2b(5)
                    pzmObj.lngValue3 = lngTempX + m2b(53)
                    pzmObj.lngValue4 = lngTempY1 + m2b(5)
                    pzmObj.lngValue7 = 1
                    pzmObj.sngValue9 = 1
                    pzmObj.lngGroopNo = intMaxGroopNo

                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納

                    ' 下線
                    pzmObj = New Zukei
                    pzmObj.intType = 25
                    pzmObj.lngValue1 = lngTempX
                    pzmObj.lngValue2 = lngTempY1 + m2b(20)
                    pzmObj.lngValue3 = lngTempX + m2b(53)
                    pzmObj.lngValue4 = lngTempY1 + m2b(20)
                    pzmObj.lngValue7 = 1
                    pzmObj.sngValue9 = 1
                    pzmObj.lngGroopNo = intMaxGroopNo

                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納

                    ' 中線
                    pzmObj = New Zukei
                    pzmObj.intType = 25
                    pzmObj.lngValue1 = lngTempX
                    pzmObj.lngValue2 = lngTempY1 + m2b(15)
                    pzmObj.lngValue3 = lngTempX + m2b(53)
                    pzmObj.lngValue4 = lngTempY1 + m2b(15)
                    pzmObj.lngValue7 = 1
                    pzmObj.sngValue9 = 1
                    pzmObj.lngGroopNo = intMaxGroopNo

                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納

                    ' 左縦線
                    pzmObj = New Zukei
                    pzmObj.intType = 25
                    pzmObj.lngValue1 = lngTempX + m2b(23)
                    pzmObj.lngValue2 = lngTempY1 + m2b(5)
                    pzmObj.lngValue3 = lngTempX + m2b(23)
                    pzmObj.lngValue4 = lngTempY1 + m2b(20)
                    pzmObj.lngValue7 = 1
                    pzmObj.sngValue9 = 1
                    pzmObj.lngGroopNo = intMaxGroopNo

                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納

                    ' 説明文
                    strFullPath = "ランニングコスト(目安)" & Chr(13) & Chr(10)
                    pzmObj = New Zukei
                    pzmObj.intType = 26
                    pzmObj.lngValue1 = lngTempX + m2b(1)
                    pzmObj.lngValue2 = lngTempY1 + m2b(1)
                    pzmObj.lngValue5 = GetTextWidth(strFullPath, lngFontSize)
                    pzmObj.lngValue6 = GetTextHeight(strFullPath, lngFontSize)
                    pzmObj.lngValue7 = lngFontSize
                    pzmObj.sngValue9 = 1
                    pzmObj.strStrings = strFullPath
                    pzmObj.lngGroopNo = intMaxGroopNo
                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納
                    pzmObj = Nothing

                    strFullPath = "電源周波数" & Chr(13) & Chr(10)
                    pzmObj = New Zukei
                    pzmObj.intType = 26
                    pzmObj.lngValue1 = lngTempX + m2b(1)
                    pzmObj.lngValue2 = lngTempY1 + m2b(6)
                    pzmObj.lngValue5 = GetTextWidth(strFullPath, lngFontSize)
                    pzmObj.lngValue6 = GetTextHeight(strFullPath, lngFontSize)
                    pzmObj.lngValue7 = lngFontSize
                    pzmObj.sngValue9 = 1
                    pzmObj.strStrings = strFullPath
                    pzmObj.lngGroopNo = intMaxGroopNo
                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納
                    pzmObj = Nothing

                    strFullPath = Trim(Temp(2)) & Chr(13) & Chr(10)
                    pzmObj = New Zukei
                    pzmObj.intType = 26
                    pzmObj.lngValue1 = lngTempX + m2b(30)
                    pzmObj.lngValue2 = lngTempY1 + m2b(6)
                    pzmObj.lngValue5 = GetTextWidth(strFullPath, lngFontSize)
                    pzmObj.lngValue6 = GetTextHeight(strFullPath, lngFontSize)
                    pzmObj.lngValue7 = lngFontSize
                    pzmObj.sngValue9 = 1
                    pzmObj.strStrings = strFullPath
                    pzmObj.lngGroopNo = intMaxGroopNo
                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納
                    pzmObj = Nothing

                    strFullPath = "消費電力(W)" & Chr(13) & Chr(10)
                    pzmObj = New Zukei
                    pzmObj.intType = 26
                    pzmObj.lngValue1 = lngTempX + m2b(1)
                    pzmObj.lngValue2 = lngTempY1 + m2b(11)
                    pzmObj.lngValue5 = GetTextWidth(strFullPath, lngFontSize)
                    pzmObj.lngValue6 = GetTextHeight(strFullPath, lngFontSize)
                    pzmObj.lngValue7 = lngFontSize
                    pzmObj.sngValue9 = 1
                    pzmObj.strStrings = strFullPath
                    pzmObj.lngGroopNo = intMaxGroopNo
                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納
                    pzmObj = Nothing

                    strFullPath = "電気代/月(円)" & Chr(13) & Chr(10)
                    pzmObj = New Zukei
                    pzmObj.intType = 26
                    pzmObj.lngValue1 = lngTempX + m2b(1)
                    pzmObj.lngValue2 = lngTempY1 + m2b(16)
                    pzmObj.lngValue5 = GetTextWidth(strFullPath, lngFontSize)
                    pzmObj.lngValue6 = GetTextHeight(strFullPath, lngFontSize)
                    pzmObj.lngValue7 = lngFontSize
                    pzmObj.sngValue9 = 1
                    pzmObj.strStrings = strFullPath
                    pzmObj.lngGroopNo = intMaxGroopNo
                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納
                    pzmObj = Nothing

                    ' 電気代ベース　電気代が変わった時を考慮　20120130

                    sngWk = gIni.sngRunCost

                    ' The rate comes from gIni.sngRunCost and is joined into the text with its
                    ' default string form.
                    strT = "電気代は" & sngWk & "円/kWhとして計算"
                    strFullPath = Trim(strT) & Chr(13) & Chr(10)
                    pzmObj = New Zukei
                    pzmObj.intType = 26
                    pzmObj.lngValue1 = lngTempX + m2b(1)
                    pzmObj.lngValue2 = lngTempY1 + m2b(21)
                    pzmObj.lngValue5 = GetTextWidth(strFullPath, lngFontSize)
                    pzmObj.lngValue6 = GetTextHeight(strFullPath, lngFontSize)
                    pzmObj.lngValue7 = lngFontSize
                    pzmObj.sngValue9 = 1
                    pzmObj.strStrings = strFullPath
                    pzmObj.lngGroopNo = intMaxGroopNo
                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納
                    pzmObj = Nothing

                    strFullPath = "（24h換気機器のみで計算）" & Chr(13) & Chr(10)
                    pzmObj = New Zukei
                    pzmObj.intType = 26
                    pzmObj.lngValue1 = lngTempX + m2b(1)
                    pzmObj.lngValue2 = lngTempY1 + m2b(26)
                    pzmObj.lngValue5 = GetTextWidth(strFullPath, lngFontSize)
                    pzmObj.lngValue6 = GetTextHeight(strFullPath, lngFontSize)
                    pzmObj.lngValue7 = lngFontSize
                    pzmObj.sngValue9 = 1
                    pzmObj.strStrings = strFullPath
                    pzmObj.lngGroopNo = intMaxGroopNo
                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納
                    pzmObj = Nothing

                    ' Temp(3) and Temp(4) are drawn at x + 27, beside the two labels on rows 11
                    ' and 16.
                    strFullPath = Trim(Temp(3)) & Chr(13) & Chr(10)
                    pzmObj = New Zukei
                    pzmObj.intType = 26
                    pzmObj.lngValue1 = lngTempX + m2b(27)
                    pzmObj.lngValue2 = lngTempY1 + m2b(11)
                    pzmObj.lngValue5 = GetTextWidth(strFullPath, lngFontSize)
                    pzmObj.lngValue6 = GetTextHeight(strFullPath, lngFontSize)
                    pzmObj.lngValue7 = lngFontSize
                    pzmObj.sngValue9 = 1
                    pzmObj.strStrings = strFullPath
                    pzmObj.lngGroopNo = intMaxGroopNo
                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納
                    pzmObj = Nothing

                    strFullPath = Trim(Temp(4)) & Chr(13) & Chr(10)
                    pzmObj = New Zukei
                    pzmObj.intType = 26
                    pzmObj.lngValue1 = lngTempX + m2b(27)
                    pzmObj.lngValue2 = lngTempY1 + m2b(16)
                    pzmObj.lngValue5 = GetTextWidth(strFullPath, lngFontSize)
                    pzmObj.lngValue6 = GetTextHeight(strFullPath, lngFontSize)
                    pzmObj.lngValue7 = lngFontSize
                    pzmObj.sngValue9 = 1
                    pzmObj.strStrings = strFullPath
                    pzmObj.lngGroopNo = intMaxGroopNo
                    mcolZukeis.Add(pzmObj)  ' インスタンスをリストに格納
                    pzmObj = Nothing

                    ' The next panel starts 35 lower.
                    lngTempY1 = lngTempY1 + m2b(25)
                    lngTempY1 = lngTempY1 + m2b(5)
                    lngTempY1 = lngTempY1 + m2b(5)

                End If


                ' 電源周波数
                If LayIni.CostPow = 0 Then
                    ' The power-frequency panel is drawn by DrawLabelCostPow from the current x
                    ' and y with the same Temp values.
                    Call DrawLabelCostPow(lngTempX, lngTempY1, Temp)
                End If

            End If

            ' ピクト
            LayIni.Pict = OrgPict

            ' ----- layini.dataを更新
            Call LayIni.WriteSettings()

            ' Pict is restored before these calls, so settings written here see OrgPict, not 24.
            Call UpdateLayoutData()

            strTable = "tblMituSitei"
            gcmd.CommandText = "select * from " & strTable

            gdbRD = gcmd.ExecuteReader
            ' tblMituSitei is given one row with HakoFlg 0 when it is empty, so the UPDATE below
            ' always has a row to set.
            fHit = gdbRD.HasRows
            gdbRD.Close()
            If fHit = False Then

                gcmd.Parameters.Clear()
                gcmd.CommandText = "INSERT INTO " & strTable & " (HakoFlg) VALUES (0)"

                gcmd.ExecuteNonQuery()
            End If

            ' The UPDATE has no WHERE clause, so every row of tblMituSitei takes the tax flags,
            ' and gIni.intTaxFlg is set to match.
            gcmd.CommandText = "UPDATE tblMituSitei"

            If optKakaku_0.Checked Then
                gcmd.CommandText = gcmd.CommandText & " SET TaxFlg=0"
                gcmd.CommandText = gcmd.CommandText & " ,TaxDispFlg=0"
                gIni.intTaxFlg = 0
            Else
                gcmd.CommandText = gcmd.CommandText & " SET TaxFlg=1"
                gcmd.CommandText = gcmd.CommandText & " ,TaxDispFlg=1"
                gIni.intTaxFlg = 1
            End If

            gcmd.ExecuteNonQuery()

        End If

        ' Also restores Pict on the path where ZumenID is above 1, which skips the restore inside
        ' the block.
        LayIni.Pict = OrgPict

		' Only a main window that was maximized at the start is maximized and shown again.
		If intTmp = 1 Then

			frmMain.WindowState = System.Windows.Forms.FormWindowState.Maximized
			frmMain.Show()

		End If

		' The dialog returns OK and closes after all shapes and records are written.
		Me.DialogResult = System.Windows.Forms.DialogResult.OK

		Me.Close()

	End Sub

End Class
