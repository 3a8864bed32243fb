' Draws a rotated hood symbol onto a GDI device context: a blue pie wedge, a thick black stroke
' from its back to the centre, and a black triangle at the centre. For lngValue7 values 41 and 42
' it also draws a white or purple circle and records an "L" connection point. Every shape is built
' in local offsets around the origin, then rotated by lngValue6 degrees about the screen centre
' (m2tX(lngValue1), m2tY(lngValue2)). lngValue5 is scaled for the drawing and restored before
' DrawKigou runs.
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic

Partial Friend Class Zukei

    ''' <summary>
    ''' Each GDI pen and brush is selected, used, then deselected before it is deleted, so no object
    ''' is freed while the device context still holds it.
    ''' </summary>
    Private Sub DrawSymbolHoodSp(ByRef hdc As Integer)

        Dim intLineW, newBrush, lOldBrush, lOldPen As Integer
        Dim dblDistance(), dblRad() As Double

        Dim life, i, j, wCnt, k As Short
        Dim intPenW, intDpi, intHalf, ret As Integer

        Dim zPoint(4) As POINTAPI
        Dim zPointBak() As POINTAPI
        Dim zPointRA() As POINTAPI
        ReDim dblDistance(4)
        ReDim dblRad(4)


        life = 0

        Dim strData() As String
        ReDim strData(0)

        ' The split result and count k are not read again in this method.
        k = basCommon.SplitStringByDelimiter(strStrings, strData, ",")

        ' Under plan number 80, a part whose flag marks it as having no hood draws nothing, not
        ' even the DrawKigou overlay.
        If basFanPlanning.L_W.PlanNo = 80 Then
            If basKikiFlg_N.IsHoodNon((basSetData.GetKikiFlg_N(strHinban))) = 1 Then
                Exit Sub
            End If
        End If

        ' Holds the unscaled width so it can be put back at the end, since lngValue5 is a shared
        ' field and the scaling below changes it in place.
        Dim intFw As Integer = lngValue5


        ' Treats a zero factor as 1 so the width never collapses to zero. Example: lngValue5 100
        ' with sngValue9 1.5 gives 150, and Scale_S 2 then gives 300.
        If sngValue9 = 0 Then
            sngValue9 = 1
        End If

        lngValue5 = CInt(lngValue5 * sngValue9)

        If Scale_S > 1 Then
            lngValue5 = CInt(lngValue5 * Scale_S)
        End If

        life = lngValue7

        '2-6
        '2-0
        '  2-4
        ' 4 1  
        '  3-5
        zPoint(0).x = m2tW(lngValue5)           '2
        zPoint(0).y = m2tW(lngValue5 / 2)

        zPoint(1).x = 0                         '0
        zPoint(1).y = -m2tW(lngValue5 / 2)

        zPoint(2).x = m2tW(lngValue5 / 2)               '4
        zPoint(2).y = m2tW(lngValue5 / 2)

        zPoint(3).x = m2tW(lngValue5 / 2)               '5
        zPoint(3).y = -m2tW(lngValue5 / 2)

        ' At the diagonal angles the two radial points are pushed out by √2, so after rotation
        ' they lie on a corner of the square.
        Select Case lngValue6
            Case 45, -45, -135, 135
                zPoint(2).x = CInt(zPoint(2).x * Math.Sqrt(2))     '4 X
                zPoint(2).y = CInt(zPoint(2).y * Math.Sqrt(2))     '4 Y

                zPoint(3).x = CInt(zPoint(3).x * Math.Sqrt(2))     '5 X
                zPoint(3).y = CInt(zPoint(3).y * Math.Sqrt(2))     '5 Y

        End Select

        ' Rotates each local point about the centre: it takes the radius and angle with Atn2, then
        ' adds lngValue6 degrees. The Y value is subtracted because screen Y grows downward.
        ' Example: local (10, 0) at 90° lands 10 units straight above the centre.
        For i = 0 To 3
            '中心から物体座標への距離と角度
            dblDistance(i) = Sqrt((zPoint(i).x ^ 2) + (zPoint(i).y ^ 2))
            dblRad(i) = Atn2(CDblSafty(zPoint(i).y), CDblSafty(zPoint(i).x))

            '中心点を基準に座標を設定
            zPoint(i).x = m2tX(lngValue1) + dblDistance(i) * Cos(dblRad(i) + lngValue6 * 3.141592 / 180)

            zPoint(i).y = m2tY(lngValue2) - dblDistance(i) * Sin(dblRad(i) + lngValue6 * 3.141592 / 180)

        Next

        ' For diagonal angles the pie's bounding corners are replaced by the rotated radial
        ' points.
        Select Case lngValue6
            Case 45, -45, -135, 135
                zPoint(0).x = zPoint(2).x
                zPoint(0).y = zPoint(2).y

                zPoint(1).x = zPoint(3).x
                zPoint(1).y = zPoint(3).y

        End Select


        '外側
        '円
        intPenW = basZumen.CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
        lOldPen = SelectObject(hdc, intPenW)

        newBrush = CreateSolidBrush(RGB(0, 102, 255))
        lOldBrush = SelectObject(hdc, newBrush)

        ' Pie takes two bounding-box corners, then the two radial end points that start and stop
        ' the filled wedge.
        Pie(hdc, zPoint(0).x, zPoint(0).y, zPoint(1).x, zPoint(1).y, zPoint(2).x, zPoint(2).y, zPoint(3).x, zPoint(3).y)

        SelectObject(hdc, lOldBrush)
        DeleteObject(newBrush)

        SelectObject(hdc, lOldPen)
        DeleteObject(intPenW)

        '-----------------------------------------------------
        '線
        intDpi = CInt(GetDeviceCaps(hdc, 88) / 96)
        ' At 96 DPI the width is 2. At 192 DPI it is CInt(4.5), which rounds to 4.
        intLineW = CInt(2.25 * (1.0 * intDpi))

        intPenW = basZumen.CreatePen(PS_SOLID, intLineW, ColorTranslator.ToOle(Color.Black))
        lOldPen = SelectObject(hdc, intPenW)

        ' Stroke runs from one width behind the centre to the centre itself, before rotation.
        zPoint(0).x = -m2tW(lngValue5)
        zPoint(0).y = 0

        zPoint(1).x = 0
        zPoint(1).y = 0

        Select Case lngValue6
            Case 45, -45, -135, 135
                zPoint(0).x = -m2tW(lngValue5) + Math.Sqrt(2)
                zPoint(1).x = Math.Sqrt(2)
        End Select

        For i = 0 To 2
            '中心から物体座標への距離と角度
            dblDistance(i) = Sqrt((zPoint(i).x ^ 2) + (zPoint(i).y ^ 2))
            dblRad(i) = Atn2(CDblSafty(zPoint(i).y), CDblSafty(zPoint(i).x))

            '中心点を基準に座標を設定
            zPoint(i).x = m2tX(lngValue1) + dblDistance(i) * Cos(dblRad(i) + lngValue6 * 3.141592 / 180)

            zPoint(i).y = m2tY(lngValue2) - dblDistance(i) * Sin(dblRad(i) + lngValue6 * 3.141592 / 180)

        Next

        ' MoveToEx writes the previous current position into zPoint(2), which is not drawn after
        ' this.
        MoveToEx(hdc, zPoint(0).x, zPoint(0).y, zPoint(2))
        LineTo(hdc, zPoint(1).x, zPoint(1).y)

        SelectObject(hdc, lOldPen)
        DeleteObject(intPenW)

        '-----------------------------------------------------
        '山形の中の線を消す
        '黒字塗りつぶし
        intPenW = basZumen.CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
        lOldPen = SelectObject(hdc, intPenW)

        newBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Black))
        lOldBrush = SelectObject(hdc, newBrush)

        ' Triangle with its tip at the centre and a base 0.3 width behind, ±0.2 width across. Its
        ' black fill covers the stroke end inside the chevron.
        zPoint(0).x = 0                 '
        zPoint(0).y = 0

        zPoint(1).x = -m2tW(lngValue5 * 0.3)  '
        zPoint(1).y = m2tH(lngValue5 * 0.2)

        zPoint(2).x = -m2tW(lngValue5 * 0.3)     '
        zPoint(2).y = -m2tH(lngValue5 * 0.2)


        '点を計算（始，ｘ，ｙ）
        For i = 0 To 2
            '中心から物体座標への距離と角度
            dblDistance(i) = Sqrt((zPoint(i).x ^ 2) + (zPoint(i).y ^ 2))
            dblRad(i) = Atn2(CDblSafty(zPoint(i).y), CDblSafty(zPoint(i).x))

            '中心点を基準に座標を設定
            zPoint(i).x = m2tX(lngValue1) + dblDistance(i) * Cos(dblRad(i) + lngValue6 * 3.141592 / 180)

            zPoint(i).y = m2tY(lngValue2) - dblDistance(i) * Sin(dblRad(i) + lngValue6 * 3.141592 / 180)

        Next

        ' Polygon reads three consecutive points starting at zPoint(0).
        Polygon(hdc, zPoint(0), 3)

        SelectObject(hdc, lOldBrush)
        DeleteObject(newBrush)

        SelectObject(hdc, lOldPen)
        DeleteObject(intPenW)
        '-----------------------------------------------------

        '-----------------------------------------------------
        '左の四角
        ReDim zPointRA(10)

        ReDim zPointBak(10)

        ' Codes 41 and 42 force one left face and tag entry 0 of ConPointWork as "L" before any
        ' points are gathered.
        If (life = 41) Or (life = 42) Then
            intFaceCnt_L = 1
            ConPointWork(0).Face = "L"
        End If

        ' zPointRA stays in model units and is rotated about the raw lngValue1/lngValue2.
        ' zPointBak gets the same offsets, converted with m2tW/m2tH and rotated about the screen
        ' centre.
        If intFaceCnt_L > 0 Then
            i = 0
            zPointRA(0).x = (lngValue5 / 2)
            zPointRA(0).y = 0


            zPointRA(1).x = (lngValue5 / 2)
            zPointRA(1).y = 0

            Select Case lngValue6
                Case 45, -45, -135, 135
                    zPointRA(1).x = CInt(zPointRA(1).x * Math.Sqrt(2))     'X
                    zPointRA(1).y = CInt(zPointRA(1).y * Math.Sqrt(2))     'Y

            End Select

            zPointBak(0).x = zPointRA(0).x
            zPointBak(0).y = zPointRA(0).y
            zPointBak(1).x = zPointRA(1).x
            zPointBak(1).y = zPointRA(1).y

        End If

        '点を計算（始，ｘ，ｙ）
        For i = 0 To intFaceCnt_L - 1 + 1

            '中心から物体座標への距離と角度
            dblDistance(i) = Sqrt((zPointRA(i).x ^ 2) + (zPointRA(i).y ^ 2))
            dblRad(i) = Atn2(CDblSafty(zPointRA(i).y), CDblSafty(zPointRA(i).x))

            '中心点を基準に座標を設定
            zPointRA(i).x = lngValue1 + dblDistance(i) * Cos(dblRad(i) + lngValue6 * 3.141592 / 180)

            zPointRA(i).y = lngValue2 - dblDistance(i) * Sin(dblRad(i) + lngValue6 * 3.141592 / 180)

        Next

        ' The loops run intFaceCnt_L + 1 times. When the count is 0, only index 0 is processed,
        ' and its zero offset maps straight onto the centre.
        For i = 0 To intFaceCnt_L - 1 + 1


            zPointBak(i).x = m2tW(zPointBak(i).x)
            zPointBak(i).y = m2tH(zPointBak(i).y)

            '中心から物体座標への距離と角度
            dblDistance(i) = Sqrt((zPointBak(i).x ^ 2) + (zPointBak(i).y ^ 2))
            dblRad(i) = Atn2(CDblSafty(zPointBak(i).y), CDblSafty(zPointBak(i).x))

            '中心点を基準に座標を設定
            zPointBak(i).x = m2tX(lngValue1) + dblDistance(i) * Cos(dblRad(i) + lngValue6 * 3.141592 / 180)

            zPointBak(i).y = m2tY(lngValue2) - dblDistance(i) * Sin(dblRad(i) + lngValue6 * 3.141592 / 180)
        Next

        Select Case lngValue6
            Case 45, -45, -135, 135
                zPointRA(0).x = zPointRA(1).x
                zPointRA(0).y = zPointRA(1).y
                zPointBak(0).x = zPointBak(1).x
                zPointBak(0).y = zPointBak(1).y

        End Select

        ' wCnt is never advanced, so each ConPointWork entry tagged "L" receives element 0 in both
        ' model and screen coordinates.
        wCnt = 0
        For i = 0 To 20
            If ConPointWork(i).Face = "L" Then
                RAPointWork(i).x = zPointRA(wCnt).x
                RAPointWork(i).y = zPointRA(wCnt).y
                zPointWork(i).x = zPointBak(wCnt).x
                zPointWork(i).y = zPointBak(wCnt).y
            End If
        Next

        If (life = 41) Or (life = 42) Then

            intPenW = basZumen.CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
            lOldPen = SelectObject(hdc, intPenW)


            ' Code 41 fills white and code 42 fills purple.
            Select Case life - 40
                Case 1
                    newBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.White))
                Case 2
                    newBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Purple))
            End Select

            lOldBrush = SelectObject(hdc, newBrush)

            ' ret is an Integer, so each step rounds. Example: width 100 gives 65, then 78.
            ret = lngValue5 * 0.652
            intHalf = 0
            ret = ret * 1.2

            ' j is a third of ret in screen units, used as the circle's radius. intHalf is half of
            ' that third in model units: 78 gives 13.
            j = m2tW(ret / 3)

            intHalf = ret / 3 / 2

            ' The circle centre sits intHalf beyond the wedge's half-width along local X. A width
            ' of 100 places it 63 units out.
            zPoint(0).x = m2tW((lngValue5 / 2) + intHalf)     'X
            zPoint(0).y = 0

            zPoint(1).x = m2tW((lngValue5 / 2) + intHalf)     'X
            zPoint(1).y = 0


            Select Case lngValue6
                Case 45, -45, -135, 135
                    zPoint(1).x = CInt(zPoint(1).x * Math.Sqrt(2))     'X
                    zPoint(1).y = CInt(zPoint(1).y * Math.Sqrt(2))     'Y
            End Select

            '点を計算（始，ｘ，ｙ）
            For i = 0 To 1
                '中心から物体座標への距離と角度
                dblDistance(i) = Sqrt((zPoint(i).x ^ 2) + (zPoint(i).y ^ 2))
                dblRad(i) = Atn2(CDblSafty(zPoint(i).y), CDblSafty(zPoint(i).x))

                '中心点を基準に座標を設定
                zPoint(i).x = m2tX(lngValue1) + dblDistance(i) * Cos(dblRad(i) + lngValue6 * 3.141592 / 180)

                zPoint(i).y = m2tY(lngValue2) - dblDistance(i) * Sin(dblRad(i) + lngValue6 * 3.141592 / 180)

            Next

            Select Case lngValue6
                Case 45, -45, -135, 135
                    zPoint(0).x = zPoint(1).x
                    zPoint(0).y = zPoint(1).y
            End Select

            i = 0

            ' Ellipse with a square bounding box ±j around the centre draws a circle.
            Ellipse(hdc, zPoint(i).x - j, zPoint(i).y - j, zPoint(i).x + j, zPoint(i).y + j)

            SelectObject(hdc, lOldBrush)
            DeleteObject(newBrush)

            SelectObject(hdc, lOldPen)
            DeleteObject(intPenW)


        End If

        ' Restores the caller's width so repeated draws do not compound sngValue9 and Scale_S.
        lngValue5 = intFw

        ' DrawKigou runs last, so its output lies on top of the hood shapes.
        DrawKigou(hdc)

    End Sub

End Class
