' Draws a filled triangular symbol on a GDI device context and then places its L and R face
' points. The triangle is sized from lngValue5, rotated by lngValue6 degrees and centred on the
' point (lngValue1, lngValue2). The size is scaled only for the duration of the call and restored
' before DrawKigouBox runs. Each face point is produced twice: in model units into RAPointWork and
' in screen units into zPointWork, matched to ConPointWork entries by their Face letter.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class Zukei

	''' <summary>
	''' Builds every shape from lngValue5 in local coordinates centred on the origin, then rotates
	''' and translates it. The caller must set strStrings, the lngValue fields, intFaceCnt_L/R and
	''' ConPointWork first.
	''' </summary>
	Private Sub DrawSymbolYKan(ByRef hdc As Integer)
		Dim bHatch As Integer
		Dim ResultPointWork(3) As POINTAPI
		Dim leng(2) As Double
		Dim tana(2) As Double
		Dim i As Short
		Dim mPen As Integer
		Dim mOldPen As Integer
		Dim mOldBrush As Integer
		Dim strWork(0) As String
        Dim intCount As Short
        Dim intTokuShapeFlg As Short = 0    '対称は 0 特殊形は 1
        Dim intDoubleYKanFlg As Short = 0

        Dim intSP As Integer
        Dim PolyPointWork_L(10) As POINTAPI   ' L/R面用表示用座標ワーク
        Dim PolyPointWork_R(10) As POINTAPI   ' L/R面用表示用座標ワーク
        Dim RepPointWork_L(10) As POINTAPI    '代表点平行移動用ポイントワーク(表示座標)
        Dim RepPointWork_R(10) As POINTAPI    '代表点平行移動用ポイントワーク(表示座標)
        Dim intPnt As Short

        ' Field 1 of the comma-separated strStrings picks the shape ("K", "t" or anything else).
        ' Field 11 is read only when there are more than 11 fields.
        intCount = SplitStringByDelimiter(strStrings, strWork, ",")

        '---Ｓ形状＆特殊寸法入力した場合Ｙを参照-------------------------------->>>
        intSP = lngValue5
		' A zero factor is treated as 1 so that the symbol size does not collapse to zero.
		If sngValue9 = 0 Then sngValue9 = 1
		lngValue5 = lngValue5 * sngValue9

        ' Only factors above 1 enlarge the symbol. For example, 200 with sngValue9 = 1.5 and
        ' Scale_S = 2 becomes 300 and then 600.
        If Scale_S > 1 Then lngValue5 = lngValue5 * Scale_S

        '---特殊形のシンボルにはスロットなし
        If strWork(1) = "t" Then    ' １文字目 K/t
            If intCount <= 11 Then
                intDoubleYKanFlg = 0
            Else
                ' For a "t" shape, field 11 sets the double flag, which later swaps the order of
                ' the two R points.
                intDoubleYKanFlg = CIntSafty(strWork(11))
            End If
        Else
            intDoubleYKanFlg = 0    ' 特殊形以外は空き設定
        End If
        '---二段の梁に空き寸法
        If strWork(1) = "K" Then
            If ConPointWork(1).Dsize = 100 Then
            End If
        End If

        If intTokuShapeFlg = 1 Then
            '　特殊形は従来Ｌ＆Ｒで表示していたが２段にして表示
            '２段使用時の１段目は２段目より上位にあるため
            '２段の段抜き
            ResultPointWork(0).X = -m2tW(CInt(lngValue5 / 2))
            ResultPointWork(0).Y = m2tW(CInt(lngValue5 / 3)) / 2
            ResultPointWork(1).X = -m2tW(CInt(lngValue5 / 2))
            ResultPointWork(1).Y = (-m2tW(CInt(lngValue5 / 3))) / 2
            ResultPointWork(2).X = m2tW(CInt(lngValue5 / 2))
            ResultPointWork(2).Y = 0
        ElseIf strWork(1) = "K" Then
            '２段の上段+下段
            ResultPointWork(0).X = -m2tW(CInt(lngValue5 / 2))
            ResultPointWork(0).Y = 0
            ResultPointWork(1).X = m2tW(CInt(lngValue5 / 2))
            ResultPointWork(1).Y = m2tW(CInt(lngValue5 / 3)) / 2
            ResultPointWork(2).X = m2tW(CInt(lngValue5 / 2))
            ResultPointWork(2).Y = (-m2tW(CInt(lngValue5 / 3))) / 2
        Else
            '２段の段抜き
            ResultPointWork(0).X = -m2tW(CInt(lngValue5 / 2))
            ResultPointWork(0).Y = 0
            ResultPointWork(1).X = m2tW(CInt(lngValue5 / 2))
            ResultPointWork(1).Y = m2tW(CInt(lngValue5 / 2))
            ResultPointWork(2).X = m2tW(CInt(lngValue5 / 2))
            ResultPointWork(2).Y = (-m2tW(CInt(lngValue5 / 2)))
        End If

        For i = 0 To 2
            ' Each local point is turned into a radius and an angle, the rotation lngValue6
            ' (degrees to radians) is added, and the result is re-projected around the screen
            ' centre. Y is subtracted because screen Y grows downward.
            leng(i) = System.Math.Sqrt(ResultPointWork(i).X ^ 2 + ResultPointWork(i).Y ^ 2)
            tana(i) = Atn2(CDblSafty(ResultPointWork(i).Y), CDblSafty(ResultPointWork(i).X))
            ResultPointWork(i).X = m2tX(lngValue1) + leng(i) * System.Math.Cos(tana(i) + lngValue6 * 3.141592 / 180)
            ResultPointWork(i).Y = m2tY(lngValue2) - leng(i) * System.Math.Sin(tana(i) + lngValue6 * 3.141592 / 180)
        Next i
        Select Case strColorCodeName
            Case "Cyan", "CyanNew"
                bHatch = CreateSolidBrush(RGB(139, 255, 255))
            Case "Yellow", ""
                '2005/05/01 デフォルトの色は黄色
                '2005/08/04 ブロックも同様に黄色に（今のコードだと黒になっちゃう）
                bHatch = CreateSolidBrush(ColorTranslator.ToOle(Color.Yellow))
            Case "SandyBrown"
                bHatch = CreateSolidBrush(RGB(255, 139, 205))
            Case "Pink"
                bHatch = CreateSolidBrush(ColorTranslator.ToOle(Color.Pink))
            Case "Blue"
                bHatch = CreateSolidBrush(RGB(0, 102, 255))
        End Select

        ' Both brush and pen are selected so that Polygon fills the triangle with the chosen
        ' colour and outlines it in 1 px black. The originals are reselected before each
        ' DeleteObject, since GDI objects are not deleted while selected into a DC.
        mOldBrush = SelectObject(hdc, bHatch)
        mPen = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
        mOldPen = SelectObject(hdc, mPen)
        Polygon(hdc, ResultPointWork(0), 3)
        SelectObject(hdc, mOldBrush)
        DeleteObject(bHatch)
        SelectObject(hdc, mOldPen)
        DeleteObject(mPen)

        '---Ｌ Ｒ面ラチスを描く
        'ラチス作図

        '■L面ラチス作画

        '2010/09/10 対称はいいんだけど、非対称の時は作り直しだから座標をposZukeiとして代表点はCOPY
        If intFaceCnt_L > 0 Then
            '----１０角に当たる設定
            '１０度単位で当たっているため、当たった角度で基本源を配置
            i = 0
            'Chipをかさねる場合は距離を０とする
            If intTokuShapeFlg = 1 Then
                ' The single L point is the triangle's apex at (-w/2, 0), in model units with no
                ' m2tW conversion.
                PolyPointWork_L(0).X = CInt(-lngValue5 / 2)           '２００の半分へ
                PolyPointWork_L(0).Y = 0
            Else
                PolyPointWork_L(0).X = CInt(-lngValue5 / 2)           '長さの半分へ
                PolyPointWork_L(0).Y = 0
            End If

            '代表点位置移動
            RepPointWork_L(0).X = PolyPointWork_L(0).X
            RepPointWork_L(0).Y = PolyPointWork_L(0).Y
        End If

        'Max= 面数 - 1
        For i = 0 To (intFaceCnt_L - 1)
            ' Rotates the model-unit L point about the model point (lngValue1, lngValue2). The
            ' result is stored in RAPointWork.
            leng(i) = System.Math.Sqrt(PolyPointWork_L(i).X ^ 2 + PolyPointWork_L(i).Y ^ 2)
            tana(i) = Atn2(CDblSafty(PolyPointWork_L(i).Y), CDblSafty(PolyPointWork_L(i).X))
            PolyPointWork_L(i).X = CInt(lngValue1 + leng(i) * System.Math.Cos(tana(i) + lngValue6 * 3.141592 / 180))
            PolyPointWork_L(i).Y = CInt(lngValue2 - leng(i) * System.Math.Sin(tana(i) + lngValue6 * 3.141592 / 180))
        Next i

        '代表点位置移動
        For i = 0 To (intFaceCnt_L - 1)
            ' The representative copy is converted to screen size first, then rotated about the
            ' screen centre. zPointWork therefore holds display coordinates, while RAPointWork
            ' holds model ones.
            RepPointWork_L(i).X = m2tW(RepPointWork_L(i).X)
            RepPointWork_L(i).Y = m2tH(RepPointWork_L(i).Y)

            leng(i) = System.Math.Sqrt(RepPointWork_L(i).X ^ 2 + RepPointWork_L(i).Y ^ 2)
            tana(i) = Atn2(CDblSafty(RepPointWork_L(i).Y), CDblSafty(RepPointWork_L(i).X))
            RepPointWork_L(i).X =  _
                CInt(m2tX(lngValue1) + leng(i) * System.Math.Cos(tana(i) + lngValue6 * 3.141592 / 180))
            RepPointWork_L(i).Y =  _
                CInt(m2tY(lngValue2) - leng(i) * System.Math.Sin(tana(i) + lngValue6 * 3.141592 / 180))
        Next i

        '図面用ポイントワークへコピー
        intPnt = 0

        ' Scans all 21 ConPointWork entries. intPnt is not advanced here, so each "L" entry
        ' receives the same first point.
        For i = 0 To 20
            If Me.ConPointWork(i).Face = "L" Then
                Me.RAPointWork(i).X = PolyPointWork_L(intPnt).X
                Me.RAPointWork(i).Y = PolyPointWork_L(intPnt).Y
                zPointWork(i).X = RepPointWork_L(intPnt).X
                zPointWork(i).Y = RepPointWork_L(intPnt).Y
            End If
        Next i

        '■R面ラチス作画

        '2010/09/10 対称はいいんだけど、非対称の時は作り直しだから座標をposZukeiとして代表点はCOPY
        '----１０角に当たる設定
        '１０度単位で当たっているため、当たった角度で基本源を配置
        If intFaceCnt_R = 3 Then             'Chipをかさねる場合は距離を０とする
            i = 0
            ' With three R faces, the points are the top, middle and bottom of the right edge:
            ' (w/2, w/2), (w/2, 0) and (w/2, -w/2).
            PolyPointWork_R(0).X = CInt(lngValue5 / 2)      '２００の半分へ
            PolyPointWork_R(0).Y = CInt(lngValue5 / 2)

            PolyPointWork_R(1).X = CInt(lngValue5 / 2)    '２００の半分へ
            PolyPointWork_R(1).Y = 0

            PolyPointWork_R(2).X = CInt(lngValue5 / 2)      '２００の半分へ
            PolyPointWork_R(2).Y = CInt(-lngValue5 / 2)

            'Max= 面数 - 1
            For i = 0 To (intFaceCnt_R - 1)
                RepPointWork_R(i).X = PolyPointWork_R(i).X  ' A-X, B-Y寸法で代表点を移動
                RepPointWork_R(i).Y = PolyPointWork_R(i).Y  ' 面芯寸法 / 2
            Next i
        Else
            If intFaceCnt_R > 0 Then
                If strWork(1) = "K" Then
                    i = 0
                    ' A "K" shape has one R point, at the middle of its right edge.
                    PolyPointWork_R(0).X = CInt(lngValue5 / 2)      '２００の半分へ
                    PolyPointWork_R(0).Y = 0
                Else
                    i = 0
                    If strWork(1) = "t" And intDoubleYKanFlg = 1 Then
                        ' With the double flag set, index 0 is the lower point and index 1 the
                        ' upper. This reverses which "R" entry of ConPointWork gets which point.
                        ' With w = 600 the points are (300, ±200).
                        PolyPointWork_R(1).X = CInt(lngValue5 / 2)      '２００の半分へ
                        PolyPointWork_R(1).Y = CInt(lngValue5 / 3)      '１００を３で割ったのへ
                        PolyPointWork_R(0).X = CInt(lngValue5 / 2)      '２００の半分へ
                        PolyPointWork_R(0).Y = CInt(-lngValue5 / 3)   '１００を３で割ったのへ
                    Else
                        PolyPointWork_R(0).X = CInt(lngValue5 / 2)      '２００の半分へ
                        PolyPointWork_R(0).Y = CInt(lngValue5 / 3)      '１００を３で割ったのへ
                        PolyPointWork_R(1).X = CInt(lngValue5 / 2)      '２００の半分へ
                        PolyPointWork_R(1).Y = CInt(-lngValue5 / 3)   '１００を３で割ったのへ
                    End If
                End If

                '代表点位置移動
                For i = 0 To (intFaceCnt_R - 1)
                    RepPointWork_R(i).X = PolyPointWork_R(i).X  ' A-X, B-Y寸法で代表点を移動
                    RepPointWork_R(i).Y = PolyPointWork_R(i).Y  ' 面芯寸法 / 2
                Next i
            End If
        End If

        'まず点を回転する必要から回転は点から行う
        'Max= 面数 - 1
        For i = 0 To (intFaceCnt_R - 1)
            ' Same rotation as the L face. Only the first intFaceCnt_R points are transformed and
            ' copied.
            leng(i) = System.Math.Sqrt(PolyPointWork_R(i).X ^ 2 + PolyPointWork_R(i).Y ^ 2)
            tana(i) = Atn2(CDblSafty(PolyPointWork_R(i).Y), CDblSafty(PolyPointWork_R(i).X))
            PolyPointWork_R(i).X = CInt(lngValue1 + leng(i) * System.Math.Cos((tana(i) + lngValue6 * 3.141592 / 180)))
            PolyPointWork_R(i).Y = CInt(lngValue2 - leng(i) * System.Math.Sin((tana(i) + lngValue6 * 3.141592 / 180)))
        Next i
        '代表点位置移動
        For i = 0 To (intFaceCnt_R - 1)
            RepPointWork_R(i).X = m2tW(RepPointWork_R(i).X)
            RepPointWork_R(i).Y = m2tH(RepPointWork_R(i).Y)
            leng(i) = System.Math.Sqrt(RepPointWork_R(i).X ^ 2 + RepPointWork_R(i).Y ^ 2)
            tana(i) = Atn2(CDblSafty(RepPointWork_R(i).Y), CDblSafty(RepPointWork_R(i).X))
            RepPointWork_R(i).X =  _
                CInt(m2tX(lngValue1) + leng(i) * System.Math.Cos((tana(i) + lngValue6 * 3.141592 / 180)))
            RepPointWork_R(i).Y =  _
                CInt(m2tY(lngValue2) - leng(i) * System.Math.Sin((tana(i) + lngValue6 * 3.141592 / 180)))
        Next i

        '図面用ポイントワークへコピー
        intPnt = 0
        ' Here intPnt advances per match, so the k-th "R" entry in ConPointWork order receives the
        ' k-th computed point.
        For i = 0 To 20
            If Me.ConPointWork(i).Face = "R" Then
                Me.RAPointWork(i).X = PolyPointWork_R(intPnt).X
                Me.RAPointWork(i).Y = PolyPointWork_R(intPnt).Y
                zPointWork(i).X = RepPointWork_R(intPnt).X
                zPointWork(i).Y = RepPointWork_R(intPnt).Y

                intPnt = intPnt + 1
            End If
        Next i

        ' Restores the unscaled size before DrawKigouBox reads lngValue5.
        lngValue5 = intSP
        Call DrawKigouBox(hdc)
    End Sub
End Class
