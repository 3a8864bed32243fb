' Draws the symbol legend table onto a device context. A grid of known symbols is filled on first
' use, or has its check column cleared on later calls. Rows whose type occurs in the two
' placed-shape collections are then marked, and the marked rows are counted. The count sizes a
' ruled table drawn with a temporary pen. With a temporary font selected, the headers are written,
' and each marked row gets a throwaway shape drawn in the left column and its name written in the
' right column.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module basZumen
	
	'記号一覧（凡例）を描画する
	Public Sub DrawZumenSymbolList(ByRef hdc As Integer)
		Dim lngPenB As Integer
		Dim lngOldPen As Integer
		' Solid black pen, one pixel wide; the previous pen is kept so it can be reselected before
		' this pen is deleted.
		lngPenB = CreatePen(PS_SOLID, 1, RGB(0, 0, 0))
		lngOldPen = SelectObject(hdc, lngPenB)
		
		Dim poi As POINTAPI
		Dim lngFont As Integer
		
		Dim iiY As Integer
		Dim iiX As Integer
		Dim iiX3 As Integer
		Dim iiX4 As Integer
		Dim intDanWidth3 As Integer
		
		'座標設定
		If LayIni.Hanrei0 = 0 Then
			iiY = 20
		Else
			iiY = 10
		End If
		' Layout in the units passed to m2b: the table spans x 20 to 70, the column divider is at
		' 30, and each row is 5 high.
		iiX = 20
		iiX3 = 30
		iiX4 = 70
		intDanWidth3 = 5
		
		Dim i As Short
		Dim intCheckCount As Short
		Dim intType As Short
		Dim Hd As Zukei
		Dim intRowCount As Short
		
		'すべての図形のチェックボックスをオフする
		If frmMain.flexSymbolList.Rows.Count = 1 Then
			' A row count of 1 means no data rows yet, so the list is built once. Each
			' tab-separated item fills column 0 (identifier), column 1 (display name) and column 2
			' (type number). Column 3 (text) and column 4 (placed flag) are set later, and this
			' order is the legend order.
			frmMain.flexSymbolList.AddItem("zktSymbolFan" & vbTab & "自然給気口" & vbTab & eZukeiTypesDuctPlan.zktSymbolFan) '自然給気口
			frmMain.flexSymbolList.AddItem("zktSymbolFan2" & vbTab & "常時換気扇" & vbTab & eZukeiTypesDuctPlan.zktSymbolFan2) '常時換気扇
			frmMain.flexSymbolList.AddItem("zktSymbolFan5" & vbTab & "常時給排換気扇" & vbTab & eZukeiTypesDuctPlan.zktSymbolFan5) '常時給排換気扇
			frmMain.flexSymbolList.AddItem("zktSymbolFan4" & vbTab & "常時熱交給排換気扇" & vbTab & eZukeiTypesDuctPlan.zktSymbolFan4) '常時熱交給排換気扇
			frmMain.flexSymbolList.AddItem("zktFillBoxQhi" & vbTab & "常時給排換気扇（天埋形）" & vbTab & eZukeiTypesDuctPlan.zktFillBoxQhi) '常時給排換気扇（天埋形）
			frmMain.flexSymbolList.AddItem("zktSymbolFan9" & vbTab & "冷暖Q-hi" & vbTab & eZukeiTypesDuctPlan.zktSymbolFan9) '冷暖Q-hi
			frmMain.flexSymbolList.AddItem("zktFillBox" & vbTab & "換気扇" & vbTab & eZukeiTypesDuctPlan.zktFillBox) '換気扇
			frmMain.flexSymbolList.AddItem("zktFillBoxNetu" & vbTab & "熱交気調換気扇" & vbTab & eZukeiTypesDuctPlan.zktFillBoxNetu) '熱交気調換気扇
			frmMain.flexSymbolList.AddItem("zktFillBoxRange" & vbTab & "レンジ" & vbTab & eZukeiTypesDuctPlan.zktFillBoxRange) 'レンジ
			frmMain.flexSymbolList.AddItem("zktFillBoxGril" & vbTab & "給排気グリル" & vbTab & eZukeiTypesDuctPlan.zktFillBoxGril) '給排気グリル
			frmMain.flexSymbolList.AddItem("zktSymbolMainUnit" & vbTab & "換気ユニット" & vbTab & eZukeiTypesDuctPlan.zktSymbolMainUnit) '換気ユニット
			frmMain.flexSymbolList.AddItem("zktFillBox30" & vbTab & "部屋干しファン" & vbTab & eZukeiTypesDuctPlan.zktFillBox30) '部屋干しファン
			frmMain.flexSymbolList.AddItem("zktSymbolNano" & vbTab & "天埋ナノイー発生機" & vbTab & eZukeiTypesDuctPlan.zktSymbolNano) '天埋ナノイー発生機
			frmMain.flexSymbolList.AddItem("zktSymbolAirOut" & vbTab & "吹き出し口" & vbTab & eZukeiTypesDuctPlan.zktSymbolAirOut) '吹き出し口
			frmMain.flexSymbolList.AddItem("zktSymbolAirOut2" & vbTab & "吹き出し口" & vbTab & eZukeiTypesDuctPlan.zktSymbolAirOut2) '吹き出し口
			frmMain.flexSymbolList.AddItem("zktSymbolAirOut3" & vbTab & "吹き出し口" & vbTab & eZukeiTypesDuctPlan.zktSymbolAirOut3) '吹き出し口
			frmMain.flexSymbolList.AddItem("zktSymbolAirIn" & vbTab & "吸い込み口" & vbTab & eZukeiTypesDuctPlan.zktSymbolAirIn) '吸い込み口
			frmMain.flexSymbolList.AddItem("zktSymbolAirIn2" & vbTab & "吸い込み口" & vbTab & eZukeiTypesDuctPlan.zktSymbolAirIn2) '吸い込み口
			frmMain.flexSymbolList.AddItem("zktSymbolAirIn3" & vbTab & "吸い込み口" & vbTab & eZukeiTypesDuctPlan.zktSymbolAirIn3) '吸い込み口
			frmMain.flexSymbolList.AddItem("zktSymbolVentBox" & vbTab & "吸い込み口" & vbTab & eZukeiTypesDuctPlan.zktSymbolVentBox) '吸い込み口
			frmMain.flexSymbolList.AddItem("zktSymbolFan7" & vbTab & "給気フード" & vbTab & eZukeiTypesDuctPlan.zktSymbolFan7) '給気フード
			frmMain.flexSymbolList.AddItem("zktSymbolFan6" & vbTab & "排気フード" & vbTab & eZukeiTypesDuctPlan.zktSymbolFan6) '排気フード
			frmMain.flexSymbolList.AddItem("zktSymbolFan8" & vbTab & "給排気フード" & vbTab & eZukeiTypesDuctPlan.zktSymbolFan8) '給排気フード
			frmMain.flexSymbolList.AddItem("zktSymbolChanber" & vbTab & "分岐チャンバー" & vbTab & eZukeiTypesDuctPlan.zktSymbolChanber) '分岐チャンバー
			frmMain.flexSymbolList.AddItem("zktSymbolYKan" & vbTab & "分岐Ｙ管" & vbTab & eZukeiTypesDuctPlan.zktSymbolYKan) '分岐Ｙ管
			frmMain.flexSymbolList.AddItem("zktSymbolJUnit" & vbTab & "空清フィルター" & vbTab & eZukeiTypesDuctPlan.zktSymbolJUnit) '空清フィルター
			frmMain.flexSymbolList.AddItem("zktSymbolVent0" & vbTab & "通気あり" & vbTab & eZukeiTypesDuctPlan.zktSymbolVent0) '通気あり
			frmMain.flexSymbolList.AddItem("zktSymbolVent1" & vbTab & "通気可" & vbTab & eZukeiTypesDuctPlan.zktSymbolVent1) '通気可
            frmMain.flexSymbolList.AddItem("zktSymbolVent2" & vbTab & "通気なし" & vbTab & eZukeiTypesDuctPlan.zktSymbolVent2) '通気なし
        Else
			' On later calls only the placed flag is cleared, so marking starts fresh each time.
			' Column 3 keeps whatever text an earlier call stored.
			For intRowCount = 1 To frmMain.flexSymbolList.Rows.Count - 1
				frmMain.flexSymbolList.SetData(intRowCount,4,0) 'チェックボックスオフ
			Next 
		End If
		'配置済の図形を検索しフラグを設定
		For Each Hd In mcolZukeisDuctPlan
			For intRowCount = 1 To frmMain.flexSymbolList.Rows.Count - 1
				intType = Hd.intType
				' Types 29 and 30 are mapped onto the supply-hood and exhaust-hood rows, because
				' neither number has a row of its own.
				If intType = 29 Then
					intType = eZukeiTypesDuctPlan.zktSymbolFan7
				End If
				If intType = 30 Then
					intType = eZukeiTypesDuctPlan.zktSymbolFan6
				End If
				' Column 2 holds the type as text, so it is converted before comparing.
				If intType = CDbl(frmMain.flexSymbolList.GetData(intRowCount, 2)) Then
					frmMain.flexSymbolList.SetData(intRowCount,4,1) '配置済
					frmMain.flexSymbolList.SetData(intRowCount,3,Hd.strStrings)
					Exit For
				End If
			Next intRowCount
		Next Hd
		
		Hd = Nothing
		' Shapes in the second collection only set the placed flag; they never supply column 3
		' text.
		For Each Hd In mcolZukeis
			For intRowCount = 1 To frmMain.flexSymbolList.Rows.Count - 1
				If Hd.intType = CDbl(frmMain.flexSymbolList.GetData(intRowCount, 2)) Then
					frmMain.flexSymbolList.SetData(intRowCount,4,1) '配置済
					Exit For
				End If
			Next intRowCount
		Next Hd
		Hd = Nothing
		
		'配置可能な機器数を取得
		intCheckCount = 0
		For intRowCount = 1 To frmMain.flexSymbolList.Rows.Count - 1
			' CIntSafty converts the flag cell, which may be empty on rows that were never marked.
			If CIntSafty(frmMain.flexSymbolList.GetData(intRowCount, 4)) = 1 Then
				intCheckCount = intCheckCount + 1
			End If
		Next intRowCount
		
		'横線
		MoveToEx(hdc, m2tX(m2b(iiX)), m2tY(m2b(iiY)), poi)
		' Top border of the header row.
		LineTo(hdc, m2tX(m2b(iiX4)), m2tY(m2b(iiY)))
		
		' Lines at iiY+5, iiY+10 … iiY+5×(count+1) close the header row and one row per marked
		' symbol. Example: iiY 20 and 3 marked rows give lines at 20, 25, 30, 35 and 40.
		For i = 1 To intCheckCount + 1
            MoveToEx(hdc, m2tX(m2b(iiX)), m2tY(m2b(iiY + intDanWidth3 * i)), poi)
            LineTo(hdc, m2tX(m2b(iiX4)), m2tY(m2b(iiY + intDanWidth3 * i)))
		Next 
		
		'縦線
		MoveToEx(hdc, m2tX(m2b(iiX3)), m2tY(m2b(iiY)), poi)
        LineTo(hdc, m2tX(m2b(iiX3)), m2tY(m2b(iiY + intDanWidth3 * (intCheckCount + 1))))

        MoveToEx(hdc, m2tX(m2b(iiX4)), m2tY(m2b(iiY)), poi)
        LineTo(hdc, m2tX(m2b(iiX4)), m2tY(m2b(iiY + intDanWidth3 * (intCheckCount + 1))))
		
		' The pen must be deselected before DeleteObject can free it.
		SelectObject(hdc,lngOldPen)
		DeleteObject(lngPenB)
		
		'テキストと図形
		Dim intFontSize As Integer
		Dim intFontWidth As Integer
		Dim intFontAngle As Integer
		Dim intFontWight As Integer
		Dim intFontItaric As Integer
		Dim intFontUnderline As Integer
		Dim intFontStrikeThrough As Integer
		Dim intFontCharSet As Integer
		Dim intFontOutPrecision As Integer
		Dim intFontClipPrecision As Integer
		Dim intFontQuality As Integer
		Dim intFontPitchAndFamily As Integer
		Dim strFontName As String
		
		' Font height is m2b(3) scaled by L_W.Ratio, and the character width is half of that.
		intFontSize = m2b(3) * L_W.Ratio
		intFontWidth = m2b(3) / 2 * L_W.Ratio
		intFontAngle = 0
		intFontWight = 0
		intFontItaric = 0
		intFontUnderline = 0
		intFontStrikeThrough = 0
		intFontCharSet = DEFAULT_CHARSET
		intFontOutPrecision = 0
		intFontClipPrecision = 0
		intFontQuality = 0
		intFontPitchAndFamily = 0
		strFontName = "ＭＳ ゴシック"
		lngFont = CreateFont(intFontSize, intFontWidth, intFontAngle, 0, intFontWight, intFontItaric, intFontUnderline, intFontStrikeThrough, intFontCharSet, intFontOutPrecision, intFontClipPrecision, intFontQuality, intFontPitchAndFamily, strFontName)
		' lngOldPen is reused here to hold the previously selected font, which is restored at the
		' end.
		lngOldPen = SelectObject(hdc, lngFont)
		
		' The headers sit 1 unit below the top line. Their length arguments, 4 and 6, are the ANSI
		' byte lengths of the two-byte-per-character text.
		TextOut(hdc, m2tX(m2b(iiX + 1 + 1)), m2tY(m2b(iiY + 1)), "記号", 4)
		TextOut(hdc, m2tX(m2b(iiX3 + 1 + 10)), m2tY(m2b(iiY + 1)), "名　称", 6)
		
		'選択された機器を描画
		intCheckCount = 0
		For intRowCount = 1 To frmMain.flexSymbolList.Rows.Count - 1
			If CIntSafty(frmMain.flexSymbolList.GetData(intRowCount, 4)) = 1 Then
				intCheckCount = intCheckCount + 1
				Hd = New Zukei
				Hd.intType = frmMain.flexSymbolList.GetData(intRowCount, 2)
				' X is the middle of the symbol column (20+5 = 25), scaled by 3.9375 into the
				' shape's coordinate space.
				Hd.lngValue1 = (iiX + 5) * 3.9375 '直列の挿入Xを指定：○画面をみてGridの中央縦線の位置が計算されるよう移動量を指定
				' Y is the vertical middle of table row k. Example: iiY 20 and k 1 give
				' (20+2.5+5)×3.9375 = 108.28125.
				Hd.lngValue2 = (iiY + 2.5 + intDanWidth3 * intCheckCount) * 3.9375 '直列の挿入Yを指定：○画面をみて中央横線が計算されるよう移動量を指定
				' The duct-part types and types 28–30, 34, 35, 48 and 54–57 get a size of m2b(2)
				' only when lngValue5 is below m2b(5). Every other type gets m2b(2)
				' unconditionally.
				If (Hd.intType = eZukeiTypesDuctPlan.zktSymbolMainUnit) Or (Hd.intType = 28) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolJUnit) Or (Hd.intType = 29) Or (Hd.intType = 30) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolVentBox) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolYKan) Or (Hd.intType = 54) Or (Hd.intType = 48) Or (Hd.intType = 34) Or (Hd.intType = 35) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolAirOut) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolAirIn) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolAirOut2) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolAirIn2) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolAirOut3) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolAirIn3) Or (Hd.intType = 55) Or (Hd.intType = 56) Or (Hd.intType = 57) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolChanber) Then
					If Hd.lngValue5 < m2b(5) Then Hd.lngValue5 = m2b(2)
				ElseIf (Hd.intType = eZukeiTypesDuctPlan.zktSymbolVent0) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolVent1) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolVent2) Then
					Hd.lngValue5 = m2b(2)
				Else
					Hd.lngValue5 = m2b(2)
				End If
				' Vent symbols, the duct-part list and types 49, 50 and 62 get lngValue6 0. Fan4
				' gets 180, and any type without a branch gets 90.
				If (Hd.intType = eZukeiTypesDuctPlan.zktSymbolVent0) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolVent1) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolVent2) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolMainUnit) Or (Hd.intType = 28) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolJUnit) Or (Hd.intType = 29) Or (Hd.intType = 30) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolVentBox) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolYKan) Or (Hd.intType = 54) Or (Hd.intType = 48) Or (Hd.intType = 34) Or (Hd.intType = 35) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolAirOut) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolAirIn) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolAirOut2) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolAirIn2) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolAirOut3) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolAirIn3) Or (Hd.intType = 55) Or (Hd.intType = 56) Or (Hd.intType = 57) Or (Hd.intType = eZukeiTypesDuctPlan.zktSymbolChanber) Or (Hd.intType = 49) Or (Hd.intType = 50) Or (Hd.intType = 62) Then
					Hd.lngValue6 = 0
				ElseIf Hd.intType = eZukeiTypesDuctPlan.zktFillBox Then '換気扇
					Hd.lngValue5 = m2b(2) '１人手を広げる幅
					Hd.lngValue7 = m2b(2) '円の半径
					' These shapes are placed by their top-left corner, so the centre point is
					' moved back by 2.5 in each direction.
					Hd.lngValue1 = Hd.lngValue1 - 2.5 '円、四角の挿入位置（左上）
					Hd.lngValue2 = Hd.lngValue2 - 2.5
				ElseIf Hd.intType = eZukeiTypesDuctPlan.zktFillBoxRange Then 'レンジ
					Hd.lngValue5 = m2b(2) '１人手を広げる幅
					Hd.lngValue7 = m2b(2) '円の半径
					Hd.lngValue1 = Hd.lngValue1 - 2.5 '円、四角の挿入位置（左上）
					Hd.lngValue2 = Hd.lngValue2 - 2.5
				ElseIf Hd.intType = eZukeiTypesDuctPlan.zktFillBoxGril Then '給排気グリル
					Hd.lngValue5 = m2b(2) '四角の幅
					Hd.lngValue7 = m2b(2) '円の半径
					Hd.lngValue1 = Hd.lngValue1 - 2.5 '円、四角の挿入位置（左上）
					Hd.lngValue2 = Hd.lngValue2 - 2.5
				ElseIf Hd.intType = eZukeiTypesDuctPlan.zktFillBoxNetu Then '熱交気調換気扇
					' Box-style fixtures use a fixed width of m2b(2), with lngValue6 set to 0.
					Hd.lngValue5 = m2b(2) '四角の幅
					Hd.lngValue6 = 0 '半径
				ElseIf Hd.intType = eZukeiTypesDuctPlan.zktFillBoxQhi Then '常時給排換気扇（天埋形）
					Hd.lngValue5 = m2b(2) '四角の幅
					Hd.lngValue6 = 0 '半径
				ElseIf Hd.intType = eZukeiTypesDuctPlan.zktFillBox30 Then '部屋干しファン
					Hd.lngValue5 = m2b(2) '四角の幅
					Hd.lngValue6 = 0 '半径
				ElseIf Hd.intType = eZukeiTypesDuctPlan.zktSymbolNano Then '天埋ナノイー発生機
					Hd.lngValue5 = m2b(2) '四角の幅
					Hd.lngValue6 = 0 '半径
				ElseIf Hd.intType = eZukeiTypesDuctPlan.zktSymbolFan4 Then '常時熱交給排換気扇
					Hd.lngValue6 = 180
				Else
					Hd.lngValue6 = 90
				End If
				' The text taken from column 3 lets the legend symbol show the same strings as the
				' placed shape of that type.
				Hd.strStrings = frmMain.flexSymbolList.GetData(intRowCount, 3)
				' Drawing happens on the same DC while the legend font is still selected.
				Call Hd.Draw(hdc)
				' After the shape is drawn, the row's display name is written in the name column,
				' 1 unit below the row's top line. Its length is the ANSI byte length from
				' AnsiLenB.
				Hd = Nothing

                '名称を描画
                TextOut(hdc, m2tX(m2b(iiX3 + 1)), m2tY(m2b(iiY + 1 + intDanWidth3 * intCheckCount)), frmMain.flexSymbolList.GetData(intRowCount, 1), AnsiLenB(frmMain.flexSymbolList.GetData(intRowCount, 1)))
			End If
		Next intRowCount
		
		' The original font is reselected first, so the created font can be deleted.
		SelectObject(hdc, lngOldPen)
		DeleteObject(lngFont)
		
	End Sub
End Module
