' Draw routines for the Zukei class that put equipment symbols onto a GDI device context. They
' read shared fields: the centre (lngValue1, lngValue2), the size lngValue5, the rotation in
' degrees lngValue6, and the factors sngValue9 and Scale_S. Each routine scales lngValue5 for its
' own drawing and restores it before calling the symbol-text routine DrawKigouBox, DrawKigou or
' DrawSymbolCirculator. Model values become device values through m2tX/m2tY (positions) and
' m2tW/m2tH (lengths). Each GDI pen and brush is created, selected, deselected and deleted inside
' the routine that made it.
Option Strict Off
Option Explicit On
Partial Friend Class Zukei

	'        1:dXYZside
	'        2:dXYZplan
	'        3:dXYZ-axis
	'        4:dAngleW
	'        5:dAngleH
	'        7:bAngleW
	'        8:bAngleH
	'       11:Duct
	'       13:不燃仕切(面)
	'       14:不燃仕切(線)
	'       15:Valve
	'       16:Damper
	'       17:Dimension
	'       21:Nano

    '　補正ボックス描画
    Private Sub DrawFillBoxNetu(ByRef hdc As Integer)
        ' Draws a rotated square box with a fill colour chosen by equipment type. Type 21 adds an
        ' inner diamond. Two black arrow markers follow on the box's right side. The left-face
        ' connection points go into RAPointWork and zPointWork before DrawKigouBox runs.
        Dim strFillPen As Integer
        Dim strSavePen As Integer
        Dim strFillBrush As Integer
        Dim strSaveBrush As Integer
        Dim zPointW(8) As POINTAPI
        Dim dblX(8) As Double
        Dim dblY(8) As Double
        Dim sngFillWid As Single
        Dim strM_1() As String
        Dim intWk_S As Short
        Dim lngWorkSize As Integer
        Dim intFillType_S As Short
        Dim strPen As Integer
        Dim strBrush As Integer

        Dim tWork As Integer
        Dim mWork_2 As Integer

        Dim iWork As Short

        Dim RAPointW() As POINTAPI
        Dim zPointWorkW() As POINTAPI

        ReDim strM_1(-1)
        ' Keeps the unscaled size so it can be put back before DrawKigouBox runs.
        lngWorkSize = lngValue5

        ' A zero factor would collapse the box to nothing, so it is treated as 1. The change is
        ' written back into the shared sngValue9.
        If sngValue9 = 0 Then
            sngValue9 = 1
        End If

        ' Example: lngValue5 = 400, sngValue9 = 1.5 and Scale_S = 2 give 600, then 1200. A Scale_S
        ' of 1 or less leaves the value unchanged.
        lngValue5 = lngValue5 * sngValue9

        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
        End If

        '4角度になおす
        zPointW(0).X = m2tW(lngValue5) / 2
        zPointW(0).Y = m2tH(lngValue5) / 2

        zPointW(1).X = m2tW(lngValue5) / 2
        zPointW(1).Y = -m2tH(lngValue5) / 2

        zPointW(2).X = -m2tW(lngValue5) / 2
        zPointW(2).Y = -m2tH(lngValue5) / 2

        zPointW(3).X = -m2tW(lngValue5) / 2
        zPointW(3).Y = m2tH(lngValue5) / 2

        ' Each corner is turned into polar form (radius, angle), rotated by lngValue6 and moved to
        ' the device centre.
        For iWork = 0 To 3
            '半径計算
            dblX(iWork) = Math.Sqrt(zPointW(iWork).X ^ 2 + zPointW(iWork).Y ^ 2)
            'THETA計算
            dblY(iWork) = Atn2(CDblSafty(zPointW(iWork).Y), CDblSafty(zPointW(iWork).X))

            '座標平行移動
            zPointW(iWork).X = m2tX(lngValue1) + dblX(iWork) * Math.Cos(dblY(iWork) + lngValue6 * 3.141592 / 180)
            ' Y is subtracted, so a positive local Y moves against the direction in which m2tY
            ' grows. Example: lngValue6 = 90 maps local (r, 0) to (m2tX(lngValue1),
            ' m2tY(lngValue2) - r).
            zPointW(iWork).Y = m2tY(lngValue2) - dblX(iWork) * Math.Sin(dblY(iWork) + lngValue6 * 3.141592 / 180)
        Next

        '描画色設定
        strFillPen = CreatePen(PS_SOLID, 1, RGB(0, 0, 0))
        strSavePen = SelectObject(hdc, strFillPen)

        intFillType_S = 0
        ' Type 2 is always light green. Other types are light green only for a plan-80 record
        ' whose field 1 is "V", and cyan otherwise.
        If lngKikiType = 2 Then
            strFillBrush = CreateSolidBrush(RGB(144, 238, 144))
        Else
            intFillType_S = 0
            If (L_W.PlanNo = 80) Then
                ' The intWk_S > 1 check makes sure field 1 exists before it is compared.
                intWk_S = SplitStringByDelimiter(strStrings, strM_1, ",")
                If intWk_S > 1 Then
                    If strM_1(1) = "V" Then
                        intFillType_S = 1
                    End If
                End If
            End If

            If (intFillType_S = 0) Then
                strFillBrush = CreateSolidBrush(RGB(0, 255, 255))
            Else
                strFillBrush = CreateSolidBrush(RGB(144, 238, 144))
            End If
        End If
        strSaveBrush = SelectObject(hdc, strFillBrush)
        ' Passing element 0 by reference hands Polygon the array start. GDI closes the four-point
        ' outline itself.
        Polygon(hdc, zPointW(0), 4)

        'もとに戻す
        SelectObject(hdc, strSaveBrush)
        ' The brush is deselected before deletion, because GDI objects still selected into a DC
        ' should not be deleted.
        DeleteObject(strFillBrush)

        'ナノの場合位置を補正する
        If intType = 21 Then
            '4角度になおす
            zPointW(0).X = m2tW(lngValue5) / 2
            zPointW(0).Y = 0

            zPointW(1).X = 0
            zPointW(1).Y = -m2tH(lngValue5) / 2

            zPointW(2).X = -m2tW(lngValue5) / 2
            zPointW(2).Y = 0

            zPointW(3).X = 0
            zPointW(3).Y = m2tH(lngValue5) / 2

            ' For type 21, a diamond with its vertices at the midpoints of the square's sides is
            ' rotated the same way and filled cyan over the box.
            For iWork = 0 To 3
                '半径計算
                dblX(iWork) = Math.Sqrt(zPointW(iWork).X ^ 2 + zPointW(iWork).Y ^ 2)
                'THETA計算
                dblY(iWork) = Atn2(CDblSafty(zPointW(iWork).Y), CDblSafty(zPointW(iWork).X))

                '座標平行移動
                zPointW(iWork).X = m2tX(lngValue1) + dblX(iWork) * Math.Cos(dblY(iWork) + lngValue6 * 3.141592 / 180)
                zPointW(iWork).Y = m2tY(lngValue2) - dblX(iWork) * Math.Sin(dblY(iWork) + lngValue6 * 3.141592 / 180)
            Next

            '描画色設定
            strFillBrush = CreateSolidBrush(RGB(0, 255, 255))
            strSaveBrush = SelectObject(hdc, strFillBrush)
            Polygon(hdc, zPointW(0), 4)

            'もとに戻す
            SelectObject(hdc, strSaveBrush)
            DeleteObject(strFillBrush)

            ' sngFillWid scales the arrow offset and arrowheads; type 22 doubles both.
            sngFillWid = 1
        ElseIf intType = 22 Then
            sngFillWid = 2
        Else
            sngFillWid = 1
        End If
        '4角度になおす
        zPointW(0).X = m2tW(lngValue5) / 2
        ' First marker: five points running from (W/2, 0) to (W, H/2), where W and H are the
        ' device width and height of the size. Points 1 and 4 coincide, so the head is the
        ' triangle formed by that tip and points 2 and 3, each 0.15·size·sngFillWid back along one
        ' axis.
        zPointW(0).Y = 0

        zPointW(1).X = m2tW(lngValue5)
        zPointW(1).Y = m2tH(lngValue5) / 2

        zPointW(2).X = m2tW(lngValue5) - m2tW(lngValue5 * 0.15 * sngFillWid)
        zPointW(2).Y = m2tH(lngValue5) / 2

        zPointW(3).X = m2tW(lngValue5)
        zPointW(3).Y = m2tH(lngValue5) / 2 - m2tH(lngValue5 * 0.15 * sngFillWid)

        zPointW(4).X = m2tW(lngValue5)
        zPointW(4).Y = m2tH(lngValue5) / 2

        ' Shifts the marker by 0.1·size·sngFillWid on both axes. Example: size 1200 with
        ' sngFillWid 1 moves it by m2tW(120) and m2tH(120).
        For iWork = 0 To 4
            zPointW(iWork).X = zPointW(iWork).X + m2tW(lngValue5 * 0.1 * sngFillWid)
            zPointW(iWork).Y = zPointW(iWork).Y + m2tH(lngValue5 * 0.1 * sngFillWid)
        Next

        For iWork = 0 To 4
            '半径計算
            dblX(iWork) = Math.Sqrt(zPointW(iWork).X ^ 2 + zPointW(iWork).Y ^ 2)
            'THETA計算
            dblY(iWork) = Atn2(CDblSafty(zPointW(iWork).Y), CDblSafty(zPointW(iWork).X))
            '座標平行移動
            zPointW(iWork).X = m2tX(lngValue1) + dblX(iWork) * Math.Cos(dblY(iWork) + lngValue6 * 3.141592 / 180)
            zPointW(iWork).Y = m2tY(lngValue2) - dblX(iWork) * Math.Sin(dblY(iWork) + lngValue6 * 3.141592 / 180)
        Next
        '描画色設定
        strBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.ColorTranslator.FromHtml("Black")))
        ' The black brush is selected before the pen swap so that both markers are filled.
        strSaveBrush = SelectObject(hdc, strBrush)

        '描画色を黒に
        SelectObject(hdc, strSavePen)
        ' The one-pixel pen must be deselected before it is deleted.
        DeleteObject(strFillPen)

        'ペン幅を設定
        tWork = GetDeviceCaps(hdc, LOGPIXELSX) / 96
        mWork_2 = 2.25 * (1 * tWork)
        strPen = CreatePen(PS_SOLID, mWork_2, RGB(0, 0, 0))
        strSavePen = SelectObject(hdc, strPen)

        Polygon(hdc, zPointW(0), 5)

        'もとに戻す
        SelectObject(hdc, strSaveBrush)
        ' The thick pen stays selected for the second marker.
        DeleteObject(strBrush)

        '4角度になおす
        zPointW(0).X = m2tW(lngValue5)
        ' Second marker: runs from (W, -H/2) to (W/2, 0) with its head at (W/2, 0). It sits below
        ' the axis and is shifted +0.1 in X and -0.1 in Y.
        zPointW(0).Y = -m2tH(lngValue5) / 2

        zPointW(1).X = m2tW(lngValue5) / 2
        zPointW(1).Y = 0

        zPointW(2).X = m2tW(lngValue5) / 2 + m2tW(lngValue5 * 0.15 * sngFillWid)
        zPointW(2).Y = 0

        zPointW(3).X = m2tW(lngValue5) / 2
        zPointW(3).Y = 0 - m2tH(lngValue5 * 0.15 * sngFillWid)

        zPointW(4).X = m2tW(lngValue5) / 2
        zPointW(4).Y = 0

        For iWork = 0 To 4
            zPointW(iWork).X = zPointW(iWork).X + m2tW(lngValue5 * 0.1 * sngFillWid)
            zPointW(iWork).Y = zPointW(iWork).Y - m2tH(lngValue5 * 0.1 * sngFillWid)
        Next
        For iWork = 0 To 4
            '半径計算
            dblX(iWork) = Math.Sqrt(zPointW(iWork).X ^ 2 + zPointW(iWork).Y ^ 2)
            'THETA計算
            dblY(iWork) = Atn2(CDblSafty(zPointW(iWork).Y), CDblSafty(zPointW(iWork).X))

            '座標平行移動
            zPointW(iWork).X = m2tX(lngValue1) + dblX(iWork) * Math.Cos(dblY(iWork) + lngValue6 * 3.141592 / 180)
            zPointW(iWork).Y = m2tY(lngValue2) - dblX(iWork) * Math.Sin(dblY(iWork) + lngValue6 * 3.141592 / 180)
        Next

        '描画色設定
        strBrush = CreateSolidBrush(RGB(0, 0, 0))
        strSaveBrush = SelectObject(hdc, strBrush)

        Polygon(hdc, zPointW(0), 5)

        SelectObject(hdc, strSaveBrush)
        DeleteObject(strBrush)

        '描画色を黒に
        SelectObject(hdc, strSavePen)
        ' The DC is back to its original pen and brush, and both created objects are freed.
        DeleteObject(strPen)

        '25.06.30 ファンプランのみ
        '値設定
        ReDim RAPointW(10)
        ' Only element 0 is assigned below. The others keep (0, 0), so any later face index lands
        ' on the centre.
        ReDim zPointWorkW(10)

        ' When intFaceCnt_L is zero, no connection point is set and the following loops do not
        ' run.
        If intFaceCnt_L > 0 Then
            iWork = 0
            '静翼
            '60 L 1   -420  -1680    80      0
            '60 L 2     80  -1680     0      0 　

            intWk_S = SplitStringByDelimiter(strStrings, strM_1, ",")
            ' With "SymbolFanQC" in field 4, the point sits at the midpoint of the left side,
            ' (-size/2, 0) in scaled model units; otherwise it sits at the centre.
            If strM_1(4) = "SymbolFanQC" Then
                RAPointW(0).X = -lngValue5 / 2
                RAPointW(0).Y = 0

                '25.06.30 ファンプランのみ
                zPointWorkW(0).X = RAPointW(0).X
                zPointWorkW(0).Y = RAPointW(0).Y
            Else
                RAPointW(0).X = 0
                RAPointW(0).Y = 0

                '25.06.30 ファンプランのみ
                zPointWorkW(0).X = RAPointW(0).X
                zPointWorkW(0).Y = RAPointW(0).Y
            End If
        End If

        ' RAPointW stays in model units and is rotated about (lngValue1, lngValue2). Example:
        ' SymbolFanQC with size 1200 at angle 0 gives (lngValue1 - 600, lngValue2).
        For iWork = 0 To intFaceCnt_L - 1
            '半径計算
            dblX(iWork) = Math.Sqrt(RAPointW(iWork).X ^ 2 + RAPointW(iWork).Y ^ 2)
            'THETA計算
            dblY(iWork) = Atn2(CDblSafty(RAPointW(iWork).Y), CDblSafty(RAPointW(iWork).X))

            '座標平行移動
            RAPointW(iWork).X = lngValue1 + dblX(iWork) * Math.Cos(dblY(iWork) + lngValue6 * 3.141592 / 180)
            RAPointW(iWork).Y = lngValue2 - dblX(iWork) * Math.Sin(dblY(iWork) + lngValue6 * 3.141592 / 180)
        Next

        ' The same point is converted to device lengths first and then rotated about the device
        ' centre, which gives its screen counterpart.
        For iWork = 0 To intFaceCnt_L - 1
            zPointWorkW(iWork).X = m2tW(zPointWorkW(iWork).X)
            zPointWorkW(iWork).Y = m2tH(zPointWorkW(iWork).Y)

            '半径計算
            dblX(iWork) = Math.Sqrt(zPointWorkW(iWork).X ^ 2 + zPointWorkW(iWork).Y ^ 2)
            'THETA計算
            dblY(iWork) = Atn2(CDblSafty(zPointWorkW(iWork).Y), CDblSafty(zPointWorkW(iWork).X))

            '座標平行移動
            zPointWorkW(iWork).X = m2tX(lngValue1) + dblX(iWork) * Math.Cos(dblY(iWork) + lngValue6 * 3.141592 / 180)
            zPointWorkW(iWork).Y = m2tY(lngValue2) - dblX(iWork) * Math.Sin(dblY(iWork) + lngValue6 * 3.141592 / 180)
        Next

        ' intWk_S is reset to 0 and never advanced, so each of entries 0–20 whose Face is "L"
        ' receives point 0.
        intWk_S = 0
        For iWork = 0 To 20
            If ConPointWork(iWork).Face = "L" Then
                RAPointWork(iWork).X = RAPointW(intWk_S).X
                RAPointWork(iWork).Y = RAPointW(intWk_S).Y

                '25.06.30 ファンプランのみ
                zPointWork(iWork).X = zPointWorkW(intWk_S).X
                zPointWork(iWork).Y = zPointWorkW(intWk_S).Y
            End If
        Next
        ' The size is restored so that DrawKigouBox and later routines see the unscaled value.
        lngValue5 = lngWorkSize

        '機器記号描画
        DrawKigouBox(hdc)

    End Sub

	'ボックス作成(図面と文字配置)30
	Private Sub DrawFillBox30(ByVal hdc As Integer)

		' Temporarily changes lngValue5 and lngValue7 for DrawSymbolCirculator and then restores
		' both.
		Dim Polyback As Integer
		Dim FillPen As Integer
		Dim SavePen As Integer
		Dim FillBrush As Integer
		Dim SaveBrush As Integer

		Dim zPointW(8) As POINTAPI
		Dim dblX(8) As Double
		Dim dblY(8) As Double

		Dim sngFillWid As Single	'ｶｲｾﾝ直径
		Dim Rtn As Integer

		Dim strM_1() As String
        Dim intWk_S As Short

        Dim mWork_2 As Integer
        Dim tWork As Integer
		Dim lngWorkSize1 As Integer
		Dim lngWorkSize7 As Integer

		ReDim strM_1(-1)

		lngWorkSize1 = lngValue5
		lngWorkSize7 = lngValue7

		'ダミーが隠れないよう大きくする
		If lngValue7 = 0 Then
			' Example: size 200 with lngValue7 = 0 becomes 300, and lngValue7 becomes 100. A
			' nonzero lngValue7 passes both values through unchanged.
			lngValue5 = lngWorkSize1 * 1.5
			lngValue7 = (lngWorkSize1 / 2)
		End If

		'記号セット
		Call DrawSymbolCirculator(hdc)

		' Restoring both values keeps the shared fields unchanged for the caller.
		lngValue5 = lngWorkSize1
		lngValue7 = lngWorkSize7


	End Sub

	'ナノ描画
	Private Sub DrawSymbolNano(ByVal hdc As Long)

		' Draws a circular symbol whose fill depends on equipment type and item flags, then calls
		' DrawKigou for its text.
		Dim FillBrush As Long
		Dim SaveBrush As Long
		Dim FillPen As Long
		Dim SavePen As Long

		Dim zPointW(2) As POINTAPI
		Dim dblX(2) As Double
		Dim dblY(2) As Double

		Dim lngWorkSize As Long
		Dim strM_1() As String
		Dim intWk_S As Short

		ReDim strM_1(-1)
		'※条件
		lngWorkSize = lngValue5

		'補正率が0なら１をセット
		If (sngValue9 = 0) Then
			sngValue9 = 1
		End If

		'寸法5 mm単位(寸法9 小数桁 比率)
		lngValue5 = lngValue5 * sngValue9

		'100分率から絶対値に
		If Scale_S > 1 Then
			lngValue5 = lngValue5 * Scale_S
		End If

		'描画色設定
		FillPen = CreatePen(PS_SOLID, 1, RGB(0, 0, 0))
		SavePen = SelectObject(hdc, FillPen)


		Dim intWork_S As Short
		intWork_S = 0
		Dim intSonota_S As Short
		intSonota_S = 0

		'塗り潰し色設定
		If lngKikiType = 2 Then
			' An item flagged by IsSonota gets lavender; anything else gets light green.
			intSonota_S = basKikiFlg_N.IsSonota(basSetData.GetKikiFlg_N(strHinban))
			' "Zyunkan" forces the lavender fill whatever its flag says.
			If strHinban = "Zyunkan" Then
				intSonota_S = 1
			End If
			' Only a plan-80 record with an empty strHinban and "V" in field 1 takes its flag from
			' field 7 instead.
			If basFanPlanning.L_W.PlanNo = 80 And strHinban = "" Then
				intWk_S = SplitStringByDelimiter(strStrings, strM_1, ",")
				If intWk_S > 1 Then
					If strM_1(1) = "V" Then
						intSonota_S = basKikiFlg_N.IsSonota(basSetData.GetKikiFlg_N(strM_1(7)))
					End If
				End If
			End If

			If intSonota_S = 1 Then
				FillBrush = CreateSolidBrush(RGB(204, 153, 255))
			Else
				FillBrush = CreateSolidBrush(RGB(144, 238, 144))
			End If


		Else	'機番記号


			' intWork_S selects the fill: 0 is cyan, 1 is lavender or green by flag, and 2 is
			' white.
			intWork_S = 0
			intSonota_S = 0
			If basFanPlanning.L_W.PlanNo = 80 Then
				intWk_S = SplitStringByDelimiter(strStrings, strM_1, ",")
				If intWk_S > 1 Then
					If strM_1(1) = "V" Then
						intWork_S = 1
						intSonota_S = basKikiFlg_N.IsSonota(basSetData.GetKikiFlg_N(strM_1(7)))
					End If
				End If
			End If

			Select Case intType
				Case Is = 51
				Case Is = 61
					' The If operator short-circuits, so field 7 is read only when it exists.
					' Without a split, strM_1 is empty (UBound -1), the flag is 0 and no case
					' matches.
					Select Case If(UBound(strM_1) >= 7, basSetData.GetKikiFlg_N(strM_1(7)), 0)
						Case 190000 To 190099

						Case 190100 To 190199


						' Flags 190200–190399 turn the fill white unless the record is a "V"
						' record. Other ranges, and type 51, keep their fill.
						Case 190200 To 190299

							If intWork_S = 1 Then

							Else
								intWork_S = 2
							End If

						Case 190300 To 190399

							If intWork_S = 1 Then

							Else
								intWork_S = 2
							End If

					End Select
			End Select

			'機番記号
			If intWork_S = 0 Then
				FillBrush = CreateSolidBrush(RGB(0, 255, 255))
			ElseIf intWork_S = 1 Then
				If intSonota_S = 1 Then
					FillBrush = CreateSolidBrush(RGB(204, 153, 255))
				Else
					FillBrush = CreateSolidBrush(RGB(144, 238, 144))
				End If

			Else
				FillBrush = CreateSolidBrush(RGB(255, 255, 255))
			End If

		End If

		'描画色設定
		SaveBrush = SelectObject(hdc, FillBrush)

		' The bounding box runs ±m2tW(size/2) and ±m2tH(size/2) around the device centre. Example:
		' a scaled size of 300 gives half-widths of m2tW(150) and m2tH(150).
		Ellipse(hdc, m2tX(lngValue1) - m2tW(lngValue5 / 2), m2tY(lngValue2) - m2tH(lngValue5 / 2), m2tX(lngValue1) + m2tW(lngValue5 / 2), m2tY(lngValue2) + m2tH(lngValue5 / 2))

		'描画色設定
		SelectObject(hdc, SaveBrush)
		DeleteObject(FillBrush)

		'描画色を黒に
		SelectObject(hdc, SavePen)
		' Pen and brush are deselected before deletion, leaving the DC as it was found.
		DeleteObject(FillPen)

		'元に戻す
		lngValue5 = lngWorkSize

		'機器記号描画
		DrawKigou(hdc)

	End Sub

End Class
