' Draws three equipment symbols onto a GDI device context: a half-disc fan with an arrow, a
' rectangle followed by further fan and label drawing, and a vent arrow with an optional red
' cross. Each routine reads its centre from lngValue1/lngValue2, its size from lngValue5 and its
' angle in degrees from lngValue6, and scales the size by sngValue9 and by Scale_S. It then builds
' outline points around the origin, rotates them and moves them onto the centre in device units.
' Size fields are overwritten while drawing and restored before returning, so a redraw does not
' compound the scaling. Every pen and brush created is deselected and deleted before the next is
' made.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class Zukei

	'任意の記号番号


    Private Sub DrawSymbolFan6(ByRef hdc As Integer)
        ' Draws a filled half-disc of diameter lngValue5, a thick line through its centre running
        ' out to lngValue5 on each side, and a black arrowhead at the line's positive end, all
        ' turned by lngValue6 degrees about (lngValue1, lngValue2). Pie gets the axis-aligned
        ' square of side lngValue5 around the centre as its bounding box. ptPoint, r and Sita are
        ' reused by all three stages.
        Dim ptPoint(2) As POINTAPI
        Dim r(2) As Double
        Dim Sita(2) As Double
        Dim penOld As Integer
        Dim penNew As Integer
        Dim brushNew As Integer
        Dim brushOld As Integer
        Dim i As Short
        Dim comm() As String = New String() {}
        Dim a As Short
        Dim Bf As Short

        ' lngValue5 is scaled in place below, so its original value is kept here and put back at
        ' the end; otherwise each redraw would multiply it again.
        Dim lngValue5Copy As Integer        '20170512 added
        lngValue5Copy = lngValue5           '20170512 added
        ' A zero factor is treated as 1 so the symbol never collapses, and the field keeps that 1
        ' afterwards. Scale_S applies only when above 1. Example: lngValue5 = 40 with sngValue9 =
        ' 1.5 gives 60, and Scale_S = 2 then makes it 120.
        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9

        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
        End If

        ' Both radial end points of the pie lie on the local vertical axis at half the diameter;
        ' intType 10 swaps which one is the start, so the half-disc drawn from start to end lands
        ' on the other side of that axis.
        If intType = 10 Then
            ptPoint(0).X = 0
            ptPoint(0).Y = -m2tW(lngValue5 / 2)
            ptPoint(1).X = 0
            ptPoint(1).Y = m2tW(lngValue5 / 2)
        Else
            ptPoint(0).X = 0
            ptPoint(0).Y = m2tW(lngValue5 / 2)
            ptPoint(1).X = 0
            ptPoint(1).Y = -m2tW(lngValue5 / 2)
        End If

        ' Each local offset becomes radius and angle (Atn2 is given Y, X), the symbol angle is
        ' added after converting degrees with 3.141592 / 180, and the point is placed relative to
        ' the centre, with Y subtracted because device Y grows downward. Example: offset (0, 30)
        ' with lngValue6 = 90 has r = 30 and angle 90 degrees, so it lands 30 units left of the
        ' centre.
        For i = 0 To 1
            'ptポイントの半径と角度
            r(i) = Math.Sqrt(ptPoint(i).X ^ 2 + ptPoint(i).Y ^ 2)
            Sita(i) = Atn2(CDblSafty(ptPoint(i).Y), CDblSafty(ptPoint(i).X))

            'ptポイントの座標
            ptPoint(i).X = m2tX(lngValue1) + r(i) * Math.Cos(Sita(i) + (lngValue6 * 3.141592 / 180))
            ptPoint(i).Y = m2tY(lngValue2) - r(i) * Math.Sin(Sita(i) + (lngValue6 * 3.141592 / 180))
        Next

        '扇
        'ペン作成
        penNew = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
        ' The previous pen is kept so it can be reselected before the new pen is deleted, since a
        ' GDI object should not be deleted while still selected.
        penOld = SelectObject(hdc, penNew)

        'ブラシ作成
        Bf = 0

        '20170510 変更開始
        If lngKikiType = 2 Then
            ' BF-ROOFの場合 
            brushNew = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
        Else

            '色情報の取得
            Bf = 0
            ' Only reached when lngKikiType is not 2, which always fills light green. Here the
            ' fill is light green only when L_W.PlanNo is 80 and strStrings, split on commas,
            ' reports more than one field with the second equal to "V"; e.g. "x,V" gives light
            ' green, "x,W" gives cyan.
            If L_W.PlanNo = 80 Then
                a = SplitStringByDelimiter(strStrings, comm, ",")
                If a > 1 Then
                    If comm(1) = "V" Then
                        Bf = 1
                    End If
                End If
            End If

            If Bf = 0 Then
                brushNew = CreateSolidBrush(ColorTranslator.ToOle(Color.Cyan))
            Else
                brushNew = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
            End If
        End If
        '20170510 変更終了

        brushOld = SelectObject(hdc, brushNew)

        'ポリゴン作成
        Pie(hdc, m2tX(lngValue1) - m2tW(lngValue5 / 2), m2tY(lngValue2) - m2tH(lngValue5 / 2), m2tX(lngValue1) + m2tW(lngValue5 / 2), m2tY(lngValue2) + m2tH(lngValue5 / 2), ptPoint(0).X, ptPoint(0).Y, ptPoint(1).X, ptPoint(1).Y)

        'ペンブラシ選択
        Call SelectObject(hdc, brushOld)

        'ブラシ破棄
        Call DeleteObject(brushNew)
        ' Brush and pen are restored in reverse order of selection, each before its own deletion.
        Call SelectObject(hdc, penOld)

        'ペン破棄
        Call DeleteObject(penNew)

        '直線
        Dim XDpi As Integer
        Dim k As Integer
        ' Index 88 is LOGPIXELSX, so XDpi is the horizontal DPI relative to 96, stored as a whole
        ' number, and k scales the line width with it. Example: at 96 DPI XDpi is 1 and k = 2.25
        ' becomes 2; at 192 DPI XDpi is 2 and k = 4.5 becomes 4 under banker's rounding.
        XDpi = GetDeviceCaps(hdc, 88) / 96
        k = 2.25 * (1.0 * XDpi)

        'ペン作成
        penNew = CreatePen(0, k, ColorTranslator.ToOle(Color.Black))
        penOld = SelectObject(hdc, penNew)
        ' The line spans -lngValue5 to +lngValue5 on the local X axis, so after rotation it points
        ' along lngValue6 and reaches past the half-disc on both sides.
        ptPoint(0).X = -m2tW(lngValue5)
        ptPoint(0).Y = 0
        ptPoint(1).X = m2tW(lngValue5)
        ptPoint(1).Y = 0

        For i = 0 To 2
            'ptポイントの半径と角度
            r(i) = Math.Sqrt(ptPoint(i).X ^ 2 + ptPoint(i).Y ^ 2)
            Sita(i) = Atn2(CDblSafty(ptPoint(i).Y), CDblSafty(ptPoint(i).X))

            'ptポイントの座標
            ptPoint(i).X = m2tX(lngValue1) + r(i) * Math.Cos(Sita(i) + (lngValue6 * 3.141592 / 180))
            ptPoint(i).Y = m2tY(lngValue2) - r(i) * Math.Sin(Sita(i) + (lngValue6 * 3.141592 / 180))
        Next
        ' MoveToEx writes the previous current position into ptPoint(2); only points 0 and 1 form
        ' the line.
        Call MoveToEx(hdc, ptPoint(0).X, ptPoint(0).Y, ptPoint(2))

        Call LineTo(hdc, ptPoint(1).X, ptPoint(1).Y)
        Call SelectObject(hdc, penOld)
        Call DeleteObject(penNew)

        '小三角
        penNew = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
        penOld = SelectObject(hdc, penNew)
        brushNew = CreateSolidBrush(ColorTranslator.ToOle(Color.Black))
        brushOld = SelectObject(hdc, brushNew)
        ' The arrowhead tip sits at the line's positive end and its base at 0.7 of that length
        ' with half-width 0.2, both axes converted with m2tW. Example: lngValue5 = 100 gives tip
        ' (100, 0) and base corners (70, ±20) before conversion and rotation.
        ptPoint(0).X = m2tW(lngValue5)
        ptPoint(0).Y = 0
        ptPoint(1).X = m2tW(((lngValue5 * 0.7)))
        ptPoint(1).Y = m2tW(((lngValue5 * 0.2)))
        ptPoint(2).X = m2tW(((lngValue5 * 0.7)))
        ptPoint(2).Y = -m2tW(((lngValue5 * 0.2)))

        For i = 0 To 2
            'ptポイントの半径と角度
            r(i) = Math.Sqrt(ptPoint(i).X ^ 2 + ptPoint(i).Y ^ 2)
            Sita(i) = Atn2(CDblSafty(ptPoint(i).Y), CDblSafty(ptPoint(i).X))

            'ptポイントの座標
            ptPoint(i).X = m2tX(lngValue1) + r(i) * Math.Cos(Sita(i) + (lngValue6 * 3.141592 / 180))
            ptPoint(i).Y = m2tY(lngValue2) - r(i) * Math.Sin(Sita(i) + (lngValue6 * 3.141592 / 180))
        Next

        Call Polygon(hdc, ptPoint(0), 3)

        Call SelectObject(hdc, brushOld)
        Call DeleteObject(brushNew)
        Call SelectObject(hdc, penOld)
        Call DeleteObject(penNew)

        ' Restores the caller's size; sngValue9 and Scale_S keep their values apart from the
        ' zero-to-1 change.
        lngValue5 = lngValue5Copy       '20170512 added

    End Sub
    ''' <summary>
    ''' Draws a filled rectangle whose width is the symbol size and height 1.5 times it, turned by
    ''' the symbol angle, then calls DrawSymbolFan5 and DrawKigou on the same device context.
    ''' lngValue6 is borrowed to hold the scaled width, so the rotation uses the saved original
    ''' angle.
    ''' </summary>
    Private Sub DrawSymbolFan9(ByRef hdc As Integer)
        Dim ptPoint(6) As POINTAPI
        Dim r(6) As Double
        Dim Sita(6) As Double
        Dim penOld As Integer
        Dim penNew As Integer
        Dim brushNew As Integer
        Dim brushOld As Integer
        Dim i As Short
        Dim comm() As String = New String() {}
        Dim a As Short
        Dim Bf As Short

        ' All four fields are saved because lngValue5 and lngValue6 are overwritten with scaled
        ' height and width; they are put back before the two calls at the end, so those calls
        ' start from the original field values.
        Dim lngValue5Copy As Integer        '20170512 added
        Dim lngValue6Copy As Integer        '20170512 added
        Dim lngValue1Copy As Integer        '20170512 added
        Dim lngValue2Copy As Integer        '20170512 added
        lngValue5Copy = lngValue5           '20170512 added
        lngValue6Copy = lngValue6           '20170512 added
        lngValue1Copy = lngValue1           '20170512 added
        lngValue2Copy = lngValue2           '20170512 added
        If sngValue9 = 0 Then sngValue9 = 1

        ' Example: lngValue5 = 100, sngValue9 = 1 and Scale_S = 1 give width 100 and height 150;
        ' with Scale_S = 2 they become 200 and 300. Products are stored as Integer, so fractions
        ' round.
        lngValue6 = lngValue5
        lngValue5 = lngValue5 * 1.5
        If sngValue9 = 0 Then sngValue9 = 1

        lngValue5 = lngValue5 * sngValue9
        lngValue6 = lngValue6 * sngValue9

        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
            lngValue6 = lngValue6 * Scale_S
        End If

        ' Corners sit half the width and height either side of the origin, listed in order round
        ' the rectangle so Polygon closes it without crossing edges.
        ptPoint(0).X = m2tW(lngValue6) / 2
        ptPoint(0).Y = m2tH(lngValue5) / 2

        ptPoint(1).X = m2tW(lngValue6) / 2
        ptPoint(1).Y = -m2tH(lngValue5) / 2

        ptPoint(2).X = -m2tW(lngValue6) / 2
        ptPoint(2).Y = -m2tH(lngValue5) / 2

        ptPoint(3).X = -m2tW(lngValue6) / 2
        ptPoint(3).Y = m2tH(lngValue5) / 2

        ' Same polar rotation as the other routines, but with lngValue6Copy, the original angle,
        ' because lngValue6 now holds the width.
        For i = 0 To 3
            'ptポイントの半径と角度
            r(i) = Math.Sqrt(ptPoint(i).X ^ 2 + ptPoint(i).Y ^ 2)
            Sita(i) = Atn2(CDblSafty(ptPoint(i).Y), CDblSafty(ptPoint(i).X))

            'ptポイントの座標

            ptPoint(i).X = m2tX(lngValue1) + r(i) * Math.Cos(Sita(i) + (lngValue6Copy * 3.141592 / 180))
            ptPoint(i).Y = m2tY(lngValue2) - r(i) * Math.Sin(Sita(i) + (lngValue6Copy * 3.141592 / 180))

        Next

        'ペン作成
        penNew = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
        penOld = SelectObject(hdc, penNew)

        'ブラシ作成
        Bf = 0

        '20170510 変更開始
        If lngKikiType = 2 Then
            ' BF-ROOFの場合 
            brushNew = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
        Else

            '色情報の取得
            Bf = 0
            ' Same colour rule as DrawSymbolFan6: light green for lngKikiType 2 or a "V" second
            ' field under PlanNo 80, cyan otherwise.
            If L_W.PlanNo = 80 Then
                a = SplitStringByDelimiter(strStrings, comm, ",")
                If a > 1 Then
                    If comm(1) = "V" Then
                        Bf = 1
                    End If
                End If
            End If

            If Bf = 0 Then
                brushNew = CreateSolidBrush(ColorTranslator.ToOle(Color.Cyan))
            Else
                brushNew = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
            End If
        End If
        '20170510 変更終了

        brushOld = SelectObject(hdc, brushNew)

        'ポリゴン作成
        Call Polygon(hdc, ptPoint(0), 4)

        'ペンブラシ選択
        Call SelectObject(hdc, brushOld)

        'ブラシ破棄
        Call DeleteObject(brushNew)
        Call SelectObject(hdc, penOld)

        'ペン破棄
        Call DeleteObject(penNew)
        ' Restoring here, before DrawSymbolFan5 and DrawKigou, matters: restoring after them would
        ' leave the scaled width in lngValue6 and the 1.5-times size in lngValue5 while they run.
        lngValue5 = lngValue5Copy       '20170512 added
        lngValue6 = lngValue6Copy       '20170512 added
        lngValue1 = lngValue1Copy       '20170512 added
        lngValue2 = lngValue2Copy       '20170512 added

        ' The rectangle is drawn first, so anything these calls draw lands on top of it.
        DrawSymbolFan5(hdc)
        DrawKigou(hdc)

    End Sub
    ''' <summary>
    ''' Draws a filled arrow outline in a named colour and, for intType other than 14 and 15, a red
    ''' cross over it, both centred on (lngValue1, lngValue2). vntHendY keeps the unscaled size and
    ''' is written back to lngValue5 on both paths.
    ''' </summary>
    Private Sub DrawSymbolVent(ByRef hdc As Integer)
        Dim ptPoint(11) As POINTAPI
        Dim r(11) As Double
        Dim Sita(11) As Double
        Dim cColorCodeName As String
        Dim i As Short
        Dim hporpol As Short
        Dim penOld As Integer
        Dim penNew As Integer
        Dim brushNew As Integer
        Dim brushOld As Integer
        Dim vntHendY As Integer

        'BrushMode 2015/9/14 add start
        Dim BrushMode As Integer
        'BrushMode 2015/9/14 add end

        vntHendY = lngValue5

        ' Size is scaled by sngValue9, by Scale_S when above 1, and by lngValue8 as a percentage
        ' when lngValue8 is non-zero. Example: lngValue5 = 50, sngValue9 = 2, lngValue8 = 80 give
        ' 50 × 2 × 0.8 = 80.
        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9

        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
        End If

        BrushMode = lngValue8
        If BrushMode = 0 Then

        Else
            lngValue5 = lngValue5 * (lngValue8 / 100)
        End If

        ' For intType 14 the right end is flat: points 0 and 1 coincide at (size, -size/5) and the
        ' shaft runs out to x = size, leaving one head at -size. Otherwise both ends carry a head;
        ' with size 100 the tips are at (±100, 0), barbs at (±60, ±50) and the shaft at ±20.
        ' hporpol is the last index filled, so ten points reach Polygon.
        If intType = 14 Then
            hporpol = 9
            ptPoint(0).X = lngValue5
            ptPoint(0).Y = (-lngValue5 / 5)

            ptPoint(1).X = lngValue5
            ptPoint(1).Y = (-lngValue5 / 5)
            ptPoint(2).X = lngValue5 / 5 * 3
            ptPoint(2).Y = -lngValue5 / 5
            ptPoint(3).X = -lngValue5 / 5 * 3
            ptPoint(3).Y = -lngValue5 / 5
            ptPoint(4).X = -lngValue5 / 5 * 3
            ptPoint(4).Y = -lngValue5 / 2
            ptPoint(5).X = -lngValue5
            ptPoint(5).Y = 0
            ptPoint(6).X = -lngValue5 / 5 * 3
            ptPoint(6).Y = lngValue5 / 2
            ptPoint(7).X = -lngValue5 / 5 * 3
            ptPoint(7).Y = lngValue5 / 5
            ptPoint(8).X = lngValue5 / 5 * 3
            ptPoint(8).Y = lngValue5 / 5
            ptPoint(9).X = lngValue5
            ptPoint(9).Y = lngValue5 / 5
        Else
            hporpol = 9
            ptPoint(0).X = lngValue5
            ptPoint(0).Y = 0

            ptPoint(1).X = lngValue5 / 5 * 3
            ptPoint(1).Y = -lngValue5 / 2
            ptPoint(2).X = lngValue5 / 5 * 3
            ptPoint(2).Y = -lngValue5 / 5
            ptPoint(3).X = -lngValue5 / 5 * 3
            ptPoint(3).Y = -lngValue5 / 5
            ptPoint(4).X = -lngValue5 / 5 * 3
            ptPoint(4).Y = -lngValue5 / 2
            ptPoint(5).X = -lngValue5
            ptPoint(5).Y = 0
            ptPoint(6).X = -lngValue5 / 5 * 3
            ptPoint(6).Y = lngValue5 / 2
            ptPoint(7).X = -lngValue5 / 5 * 3
            ptPoint(7).Y = lngValue5 / 5
            ptPoint(8).X = lngValue5 / 5 * 3
            ptPoint(8).Y = lngValue5 / 5
            ptPoint(9).X = lngValue5 / 5 * 3
            ptPoint(9).Y = lngValue5 / 2
        End If

        ' Offsets here are built in model units and converted with m2tW/m2tH before rotation,
        ' whereas the fan routines convert while building them.
        For i = 0 To hporpol
            ptPoint(i).X = m2tW(ptPoint(i).X)
            ptPoint(i).Y = m2tH(ptPoint(i).Y)
        Next

        For i = 0 To hporpol
            'ptポイントの半径と角度
            r(i) = Math.Sqrt(ptPoint(i).X ^ 2 + ptPoint(i).Y ^ 2)
            Sita(i) = Atn2(CDblSafty(ptPoint(i).Y), CDblSafty(ptPoint(i).X))

            'ptポイントの座標
            ptPoint(i).X = m2tX(lngValue1) + r(i) * Math.Cos(Sita(i) + (lngValue6 * 3.141592 / 180))
            ptPoint(i).Y = m2tY(lngValue2) - r(i) * Math.Sin(Sita(i) + (lngValue6 * 3.141592 / 180))
        Next

        penNew = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
        penOld = SelectObject(hdc, penNew)
        cColorCodeName = strColorCodeName
        ' Names other than the five extra colours listed fall back to blue.
        Select Case cColorCodeName
            Case "Blue", ""
                brushNew = CreateSolidBrush(ColorTranslator.ToOle(Color.Blue))
            Case "Plum"
                brushNew = CreateSolidBrush(ColorTranslator.ToOle(Color.Plum))
            Case "DarkOrange"
                brushNew = CreateSolidBrush(ColorTranslator.ToOle(Color.DarkOrange))
            Case "Pink"
                brushNew = CreateSolidBrush(ColorTranslator.ToOle(Color.Pink))
            Case "Gold"
                brushNew = CreateSolidBrush(ColorTranslator.ToOle(Color.Gold))
            Case "YellowGreen"
                brushNew = CreateSolidBrush(ColorTranslator.ToOle(Color.YellowGreen))
            Case Else
                brushNew = CreateSolidBrush(ColorTranslator.ToOle(Color.Blue))
        End Select

        brushOld = SelectObject(hdc, brushNew)
        Call Polygon(hdc, ptPoint(0), 10)
        Call SelectObject(hdc, brushOld)
        Call DeleteObject(brushNew)
        Call SelectObject(hdc, penOld)
        Call DeleteObject(penNew)
        ' intType 14 and 15 draw only the arrow and just restore the size. Other types add a cross
        ' whose arms reach sqrt(2)/2 of the scaled size from the centre with half-width size/8;
        ' size 80 gives arm ends about 57 out and half-width 10.
        If intType = 14 Or intType = 15 Then
            lngValue5 = vntHendY

        Else
            ptPoint(0).X = Math.Sqrt(2) * lngValue5 / 2
            ptPoint(0).Y = lngValue5 / 8
            ptPoint(1).X = Math.Sqrt(2) * lngValue5 / 2
            ptPoint(1).Y = -lngValue5 / 8

            ptPoint(2).X = lngValue5 / 8
            ptPoint(2).Y = -lngValue5 / 8

            ptPoint(3).X = lngValue5 / 8
            ptPoint(3).Y = -(Math.Sqrt(2) * lngValue5 / 2)

            ptPoint(4).X = -lngValue5 / 8
            ptPoint(4).Y = -(Math.Sqrt(2) * lngValue5 / 2)

            ptPoint(5).X = -lngValue5 / 8
            ptPoint(5).Y = -lngValue5 / 8

            ptPoint(6).X = -(Math.Sqrt(2) * lngValue5 / 2)
            ptPoint(6).Y = -lngValue5 / 8

            ptPoint(7).X = -(Math.Sqrt(2) * lngValue5 / 2)
            ptPoint(7).Y = lngValue5 / 8

            ptPoint(8).X = -lngValue5 / 8
            ptPoint(8).Y = +lngValue5 / 8

            ptPoint(9).X = -lngValue5 / 8
            ptPoint(9).Y = +(Math.Sqrt(2) * lngValue5 / 2)

            ptPoint(10).X = lngValue5 / 8
            ptPoint(10).Y = +(Math.Sqrt(2) * lngValue5 / 2)
            ptPoint(11).X = lngValue5 / 8
            ptPoint(11).Y = lngValue5 / 8

            For i = 0 To 11
                ptPoint(i).X = m2tW(ptPoint(i).X)
                ptPoint(i).Y = m2tH(ptPoint(i).Y)
            Next

            ' The cross uses the symbol angle only to choose its turn: at 45, -45, 135 or -135 it
            ' is turned 90 degrees, which leaves the symmetric cross upright as a plus; at any
            ' other angle it is turned 45, giving an X.
            For i = 0 To 11
                'ptポイントの半径と角度
                r(i) = Math.Sqrt(ptPoint(i).X ^ 2 + ptPoint(i).Y ^ 2)
                Sita(i) = Atn2(CDblSafty(ptPoint(i).Y), CDblSafty(ptPoint(i).X))

                'ptポイントの座標
                Select Case lngValue6
                    Case 45, -45, -135, 135
                        ptPoint(i).X = m2tX(lngValue1) + r(i) * Math.Cos(Sita(i) + (90 * 3.141592 / 180))
                        ptPoint(i).Y = m2tY(lngValue2) - r(i) * Math.Sin(Sita(i) + (90 * 3.141592 / 180))
                    Case Else
                        ptPoint(i).X = m2tX(lngValue1) + r(i) * Math.Cos(Sita(i) + (45 * 3.141592 / 180))
                        ptPoint(i).Y = m2tY(lngValue2) - r(i) * Math.Sin(Sita(i) + (45 * 3.141592 / 180))
                End Select

            Next

            penNew = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
            penOld = SelectObject(hdc, penNew)

            ' Red fill drawn after the arrow, so the cross sits on top of it.
            brushNew = CreateSolidBrush(ColorTranslator.ToOle(Color.Red))
            brushOld = SelectObject(hdc, brushNew)
            Call Polygon(hdc, ptPoint(0), 12)
            Call SelectObject(hdc, brushOld)
            Call DeleteObject(brushNew)
            Call SelectObject(hdc, penOld)
            Call DeleteObject(penNew)
            ' Restored only after the cross is built, since its points come from the scaled size.
            lngValue5 = vntHendY

        End If

    End Sub

End Class
