' Draws the outdoor-unit symbol onto a GDI device context: a light green rectangle sized from
' lngValue5 and lngValue7, rotated by lngValue6 degrees about the point lngValue1, lngValue2, then
' a bold text label on a white patch beside the rotated shape. The width and height fields are
' scaled in place while drawing and restored at the end. Each pen, brush and font is selected,
' used, deselected and then deleted.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Friend Class Zukei
	
	
	
	
	'室外機::04
	Private Sub DrawSymbolOutdoorUnit(ByRef hdc As Integer)

		'--------------------------------------------------------------------------------
		'　機能：室外機を描画する
		'　引数：なし
		'　戻値：なし
		'--------------------------------------------------------------------------------

		Dim dr(4) As basZumen.POINTAPI
		Dim rKaku(4) As Double
		Dim rAngl(4) As Double
		Dim pn_old As Integer
		Dim rv_old As Integer
		Dim pn As Integer
		Dim rv As Integer
		Dim intBuff As Integer
		Dim intPosH As Integer
		Dim intPosV As Integer

		Dim snExpn As Single
		Dim strString As String
		Dim strStrings() As String
		Dim intResult As Short
		Dim intCount As Short
		Dim i As Short
		Dim a As Short
		Dim c As Short
		Dim lngTmpCount1 As Integer
		Dim lngTmpCount As Integer
		Dim strString1 As String

		' Keep the unscaled width and height, because the lines below overwrite these shared
		' fields; they are put back at the end of the method.
		Dim lngA As Integer = lngValue5
		Dim lngB As Integer = lngValue7

		'外形ベース座標と大きさの比を求め、外形座標を設定する
        If sngValue9 = 0 Then
            ' A zero ratio would shrink the symbol to nothing, so it is treated as 1, and the
            ' field itself keeps the value 1 afterwards.
            sngValue9 = 1
        End If

		lngValue5 = lngValue5 * sngValue9
		lngValue7 = lngValue7 * sngValue9
		' The extra scale only enlarges the symbol; values of 1 or less leave the size unchanged.
		If Scale_S > 1 Then
			lngValue5 = lngValue5 * Scale_S
			lngValue7 = lngValue7 * Scale_S
		End If
		
		strStrings = New String() {}
		intCount = 0
		'文字列を分割する（対象：SAVE取得した文字列，デリミッタ：カンマ）
		intResult = basCommon.SplitStringByDelimiter(Me.strStrings, strStrings, ",")
		
		' Corners are centred on the origin in model units: (+,+), (+,-), (-,-), (-,+). They are
		' rotated and moved to the insertion point below.
		dr(0).X = lngValue5 / 2
		dr(0).Y = lngValue7 / 2
		dr(1).X = lngValue5 / 2
		dr(1).Y = -lngValue7 / 2
		dr(2).X = -lngValue5 / 2
		dr(2).Y = -lngValue7 / 2
		dr(3).X = -lngValue5 / 2
		dr(3).Y = lngValue7 / 2
		
		For i = 0 To 3

            dr(i).X = m2tW(dr(i).X) '変換二度始めないこと
            dr(i).Y = m2tH(dr(i).Y)
			
			' Each corner becomes a radius and an angle, so a rotation only needs to add lngValue6
			' to the angle.
			rKaku(i) = Sqrt(dr(i).X ^ 2 + dr(i).Y ^ 2)
			rAngl(i) = Atn2(basCommon.CDblSafty(dr(i).Y), basCommon.CDblSafty(dr(i).X))
			' Y is subtracted because screen Y grows downward. For example, with lngValue6 = 90, a
			' corner at angle 0 and radius 50 lands 50 pixels above the centre.
			dr(i).X = m2tX(lngValue1) + rKaku(i) * Cos(rAngl(i) + lngValue6 * 3.141592 / 180)
			dr(i).Y = m2tY(lngValue2) - rKaku(i) * Sin(rAngl(i) + lngValue6 * 3.141592 / 180)
		Next 

		'ペンの生成
		pn = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))

		'ペンの選択
		pn_old = SelectObject(hdc, pn)

		'ブラシの生成
		rv = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightGreen))

		'ブラシの選択
		rv_old = SelectObject(hdc, rv)


		'枠を書く
		Call Polygon(hdc, dr(0), 4)

		' The original brush and pen are put back first, because a GDI object must not be deleted
		' while it is still selected into the DC.
		Call SelectObject(hdc, rv_old)

		Call DeleteObject(rv)
		Call SelectObject(hdc, pn_old)
		Call DeleteObject(pn)

        'create string space size
        snExpn = lngValue5 / 3 * 0.8

        intBuff = dr(3).Y - dr(2).Y

        intPosH = dr(2).X + intBuff / 5
        intPosV = dr(2).Y + intBuff / 2
        snExpn = lngValue5 / 2 * 0.8
        intPosH = dr(2).X

        strString = ""
        strString = "室外機"

        If Trim(strString) <> "" Then
            Dim intRowCount As Short = 0
            Dim drs2(8) As basZumen.POINTAPI
            Dim rAngls(8) As Double
            Dim rKakus(8) As Double
            strString1 = strString
            intRowCount = strString1.Length()

            ' After halving, snExpn is 0.2 × the scaled width. For example, a width of 1000 gives
            ' 200, so c = m2tH(200) is the character height and a = m2tW(100) is the character
            ' width.
            snExpn = snExpn / 2

            c = m2tH(snExpn)

            a = m2tW(snExpn / 2)
            'set size
            Dim intX2 As Integer = 0
            ' Bounding box of the rotated corners: intX2 and intY2 take the maxima, and intXC and
            ' intYC take the minima, starting from 9999.
            Dim intXC As Integer = 9999
            Dim intY2 As Integer = 0
            Dim intYC As Integer = 9999

            For i = 0 To 3

                If intX2 < dr(i).X Then
                    intX2 = dr(i).X
                End If
                If intXC > dr(i).X Then
                    intXC = dr(i).X
                End If
                If intY2 < dr(i).Y Then
                    intY2 = dr(i).Y
                End If
                If intYC > dr(i).Y Then
                    intYC = dr(i).Y
                End If

            Next


            Debug.Print(lngValue6)
            ' Only these exact angles are matched. Any other angle, including 0, falls to Case
            ' Else and puts the label below the box.
            Select Case lngValue6
                Case 45, 135, 180, -180
                    ' Label above the box, one model unit clear of its top edge, with its bottom
                    ' edge c lower than intPosV.
                    intPosH = intXC - (a * intRowCount - (intX2 - intXC) / 2)

                    intPosV = intYC - m2tH(1) - c
                    drs2(0).X = intPosH
                    drs2(0).Y = intPosV

                    drs2(1).X = intPosH + a * intRowCount
                    drs2(1).Y = intPosV

                    drs2(2).X = intPosH + a * intRowCount
                    drs2(2).Y = intPosV + c

                    drs2(3).X = intPosH
                    drs2(3).Y = intPosV + c
                Case 90
                    ' Label right of the box, one model unit clear of it, and vertically centred
                    ' at the middle of the box minus c/2.
                    intPosH = intX2 + a + m2tW(1)
                    intPosV = intY2 - ((intY2 - intYC) / 2) - (c / 2)
                    drs2(0).X = intPosH
                    drs2(0).Y = intPosV

                    drs2(1).X = intPosH + (a * intRowCount)
                    drs2(1).Y = intPosV

                    drs2(2).X = intPosH + (a * intRowCount)
                    drs2(2).Y = intPosV + c

                    drs2(3).X = intPosH
                    drs2(3).Y = intPosV + c

                Case -90
                    ' Label left of the box. Its offset uses 2 × a × intRowCount, while the patch
                    ' itself is only a × intRowCount wide.
                    intPosH = intXC - (a * 2 * intRowCount) - a - m2tW(1)
                    intPosV = intY2 - ((intY2 - intYC) / 2) - (c / 2)
                    drs2(0).X = intPosH
                    drs2(0).Y = intPosV

                    drs2(1).X = intPosH + (a * intRowCount)
                    drs2(1).Y = intPosV

                    drs2(2).X = intPosH + (a * intRowCount)
                    drs2(2).Y = intPosV + c

                    drs2(3).X = intPosH
                    drs2(3).Y = intPosV + c

                Case Else
                    intPosH = intXC - (a * intRowCount - (intX2 - intXC) / 2)

                    ' Label below the box, one model unit clear of its bottom edge.
                    intPosV = intY2 + m2tH(1)
                    drs2(0).X = intPosH
                    drs2(0).Y = intPosV

                    drs2(1).X = intPosH + a * intRowCount
                    drs2(1).Y = intPosV

                    drs2(2).X = intPosH + a * intRowCount
                    drs2(2).Y = intPosV + c

                    drs2(3).X = intPosH
                    drs2(3).Y = intPosV + c

            End Select

            '------------------

            'Draw outline
            'ペンの生成
            pn = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
            'ペンの選択
            pn_old = SelectObject(hdc, pn)
            ' White pen and brush blank out the area where the label will go, so the green outline
            ' does not show through.
            rv = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
            'ブラシの選択
            rv_old = SelectObject(hdc, rv)

            'Draw rectangle
            Call Polygon(hdc, drs2(0), 4)

            Call SelectObject(hdc, rv_old)

            Call DeleteObject(rv)
            Call SelectObject(hdc, pn_old)
            Call DeleteObject(pn)

            '--------------------------
            'Create font
            '（高さ，幅，回転角，向き，太さ700，イタリック，下線，打消し，文字セット1，出力精度，クリッピング精度，出力品質，ピッチ，フォント名）
            lngTmpCount = CreateFont(m2tH(snExpn), m2tW(snExpn / 2), 0, 0, 700, 0, _
            0, 0, 1, 0, 0, 0, 0, _
            "ＭＳ ゴシック")

            ' The font height and width equal c and a, so each character occupies one cell of the
            ' drs2 patch.
            lngTmpCount1 = SelectObject(hdc, lngTmpCount)

            strString1 = strString
            ' Mode 2 paints the white background colour behind the glyphs while the text is drawn.
            Call SetBkMode(hdc, 2)

            'Create font color
            Call SetBkColor(hdc, RGB(255, 255, 255))
            ' The length argument is the ANSI byte count from AnsiLenB, not the character count
            ' held in intRowCount.
            Call TextOut(hdc, intPosH, intPosV, strString1, basCommon.AnsiLenB(strString1))

            ' Mode 1 leaves the DC drawing text with a transparent background again once the label
            ' is drawn.
            Call SetBkMode(hdc, 1)

            Call SelectObject(hdc, lngTmpCount1)
            Call DeleteObject(lngTmpCount)
        End If
		' Restore the original width and height so that later reads of these fields do not see the
		' scaled values.
		lngValue5 = lngA
		lngValue7 = lngB

	End Sub
End Class
