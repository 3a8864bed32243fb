' Draws the fan equipment symbol on a GDI device context: a filled circle, or a filled rectangle
' in the second routine, with a thick black line through the centre and a black arrowhead at one
' end, all rotated by lngValue6 degrees about the point (lngValue1, lngValue2). For intType 5,
' field 10 of strStrings can hand drawing to DrawSymbolAir2 or DrawSymbolFan91 instead. Both
' routines read shared class fields for position, size, angle, colour and scale. They overwrite
' the size field lngValue5 with its scaled value and restore it before calling DrawKigou. For
' intType 5 they also write the symbol centre into the RAPointWork and zPointWork entries whose
' ConPointWork face is "L".
Option Strict Off
Option Explicit On

Imports System.Drawing
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid

Partial Friend Class Zukei

    '------------------------------------------------------------------------------------
    '   機器記号印字(扇風機)
    '------------------------------------------------------------------------------------
    Private Sub DrawSymbolFan(ByRef hdc As Integer)

        Dim lngWork As Integer
        Dim buf As Integer
        Dim buf2 As Integer
        Dim pptABC(2) As POINTAPI
        Dim i As Short
        Dim lngRr(2) As Double
        Dim lngTt(2) As Double
        Dim lngDLY As Integer
        Dim k As Short
        ' Starts empty for the split helper; the returned k is compared with field indexes, so it
        ' serves as the field count.
        Dim strSplit() As String = {}
        Dim Value9 As Short
        Dim DotPerInchY As Integer
        Dim Thickness As Integer

        ' For intType 5, field 10 of the comma-separated strStrings picks a variant, and it needs
        ' at least 11 fields. A value of 1 hands drawing to DrawSymbolAir2 and 3 hands it to
        ' DrawSymbolFan91, each returning at once. Values 0 and anything else fall through to the
        ' circular symbol below.
        If intType = 5 Then
            k = SplitStringByDelimiter(strStrings, strSplit, ",")

            If k > 10 Then
                Select Case strSplit(10)
                    Case 0  '壁用
                    Case 1  '換気扇
                        Call DrawSymbolAir2(hdc, "Fan")
                        Exit Sub
                    Case 3
                        Call DrawSymbolFan91(hdc)
                        Exit Sub
                End Select
            End If
        End If

        ' Keeps the unscaled size so it can be put back at the end, since lngValue5 is a shared
        ' field.
        lngDLY = lngValue5

        ' A zero multiplier would collapse the symbol, so it becomes 1; the replacement stays in
        ' the field after this call.
        If sngValue9 = 0 Then
            sngValue9 = 1
        End If

        ' Effective size = stored size × multiplier × Scale_S, with Scale_S applied only when
        ' above 1. For example, 400 × 1.5 × 2 = 1200; the result is stored in an Integer field, so
        ' fractions are rounded.
        lngValue5 = lngValue5 * sngValue9

        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
        End If

        ' Thin black outline pen; buf2 keeps the previously selected pen so it can be swapped
        ' back.
        buf = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
        buf2 = SelectObject(hdc, buf)

        ' Fill colour: lngKikiType 2 is always light green. Otherwise, plan 80 with field 1 equal
        ' to "V" also gives light green, and the default is white for intType 5 and cyan for other
        ' types.
        Value9 = 0
        If lngKikiType = 2 Then
            lngWork = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
        ElseIf intType = 5 Then
            Value9 = 0
            If L_W.PlanNo = 80 Then
                k = SplitStringByDelimiter(strStrings, strSplit, ",")
                If k > 1 Then
                    If strSplit(1) = "V" Then
                        Value9 = 1
                    End If
                End If
            End If
            If Value9 = 0 Then
                lngWork = CreateSolidBrush(ColorTranslator.ToOle(Color.White))
            Else
                lngWork = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
            End If
        Else
            Value9 = 0
            If L_W.PlanNo = 80 Then
                k = SplitStringByDelimiter(strStrings, strSplit, ",")
                If k > 1 Then
                    If strSplit(1) = "V" Then
                        Value9 = 1
                    End If
                End If
            End If
            If Value9 = 0 Then
                lngWork = CreateSolidBrush(ColorTranslator.ToOle(Color.Cyan))
            Else
                lngWork = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
            End If
        End If

        ' buf now holds the brush the DC had before.
        buf = SelectObject(hdc, lngWork)

        ' Circle of diameter lngValue5 centred on the converted point (lngValue1, lngValue2). Half
        ' the size is converted with m2tW/m2tH and subtracted and added on each axis; a circle
        ' needs no rotation.
        Ellipse(hdc, m2tX(lngValue1) - m2tW((lngValue5 / 2)), m2tY(lngValue2) - m2tH((lngValue5 / 2)), _
                m2tX(lngValue1) + m2tW((lngValue5 / 2)), m2tY(lngValue2) + m2tH((lngValue5 / 2)))

        ' Swapping the old brush back returns the created one, which is then deleted, and the pen
        ' is released the same way. The swap must come first so that nothing still selected is
        ' deleted.
        buf = SelectObject(hdc, buf)
        DeleteObject(buf)

        buf2 = SelectObject(hdc, buf2)
        DeleteObject(buf2)

        ' Index 88 asks the device for logical pixels per inch, and dividing by 96 gives a scale
        ' relative to a 96-dpi screen, stored as Integer. A 600-dpi printer gives 6.25 → 6, so the
        ' thickness is 2.25 × 6 = 13.5 → 14; a 96-dpi screen gives 1 → 2.
        DotPerInchY = GetDeviceCaps(hdc, 88) / 96
        Thickness = 2.25 * (1 * DotPerInchY)

        ' Thick pen for the axis line through the symbol.
        buf = CreatePen(0, Thickness, ColorTranslator.ToOle(Color.Black))
        buf2 = SelectObject(hdc, buf)

        'Add
        pptABC(0).X = -m2tW(lngValue5)
        pptABC(0).Y = 0
        pptABC(1).X = m2tW(lngValue5)
        pptABC(1).Y = 0

        ' Line ends start at ±lngValue5 on the x axis, so the line is twice the circle's diameter.
        ' Each point is turned into a radius and angle, rotated by lngValue6 degrees and moved to
        ' the converted centre. The y value is subtracted because device y grows downward, so
        ' positive angles turn counterclockwise. At 90°, point (w, 0) lands at (cx, cy − w),
        ' straight above the centre.
        For i = 0 To 2
            lngRr(i) = System.Math.Sqrt((pptABC(i).X ^ 2) + (pptABC(i).Y ^ 2))
            lngTt(i) = Atn2(CDblSafty(pptABC(i).Y), CDblSafty(pptABC(i).X))
            pptABC(i).X = m2tX(lngValue1) + lngRr(i) * Cos(lngTt(i) + (lngValue6 * 3.141592 / 180))
            pptABC(i).Y = m2tY(lngValue2) - lngRr(i) * Sin(lngTt(i) + (lngValue6 * 3.141592 / 180))
        Next

        ' MoveToEx writes the previous current position into pptABC(2); that value is not read
        ' afterwards.
        MoveToEx(hdc, pptABC(0).X, pptABC(0).Y, pptABC(2))
        LineTo(hdc, pptABC(1).X, pptABC(1).Y)

        ' Restores the old pen and deletes the thick one.
        buf2 = SelectObject(hdc, buf2)
        DeleteObject(buf2)

        ' Thin pen plus solid black brush for the arrowhead.
        buf = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
        buf2 = SelectObject(hdc, buf)

        lngWork = CreateSolidBrush(ColorTranslator.ToOle(Color.Black))
        buf = SelectObject(hdc, lngWork)

        ' Triangle in symbol units has its tip at (lngValue5, 0), the same end as the line's
        ' pptABC(1), and base corners at 0.7 × size and ±0.2 × size. For example, size 1000 gives
        ' the tip at 1000 and the base at (700, ±200) before conversion; both axes use m2tW.
        pptABC(0).X = m2tW(lngValue5)
        pptABC(0).Y = 0
        pptABC(1).X = m2tW(lngValue5 * 0.7)
        pptABC(1).Y = m2tW(lngValue5 * 0.2)
        pptABC(2).X = m2tW(lngValue5 * 0.7)
        pptABC(2).Y = 0 - m2tW(lngValue5 * 0.2)

        ' Same rotation as the line, so the arrowhead stays aligned with it.
        For i = 0 To 2
            lngRr(i) = System.Math.Sqrt((pptABC(i).X ^ 2) + (pptABC(i).Y ^ 2))
            lngTt(i) = Atn2(CDblSafty(pptABC(i).Y), CDblSafty(pptABC(i).X))
            pptABC(i).X = m2tX(lngValue1) + lngRr(i) * Cos(lngTt(i) + (lngValue6 * 3.141592 / 180))
            pptABC(i).Y = m2tY(lngValue2) - lngRr(i) * Sin(lngTt(i) + (lngValue6 * 3.141592 / 180))
        Next

        Polygon(hdc, pptABC(0), 3)

        '点吹出口範囲図(L_W.PlanNo=91)の場合 面付属金物を算出する
        '--------------------------------------------------------------------------

        buf = SelectObject(hdc, buf)
        ' Releases the black brush and then the thin pen, restoring what the DC held before.
        DeleteObject(buf)

        buf2 = SelectObject(hdc, buf2)
        DeleteObject(buf2)

        ' For intType 5, face "L" attachment points are computed in two forms. zxPoint is in model
        ' units rotated about (lngValue1, lngValue2), and zzPoint is in device units rotated about
        ' the converted centre. The arrays hold 11 points, so intFaceCnt_L must not exceed 11.
        If intType = 5 Then
            Dim zxPoint(10) As POINTAPI
            Dim zzPoint(10) As POINTAPI
            Dim zNo As Short
            ReDim lngRr(10)
            ReDim lngTt(10)

            ' Only point 0 is set, at the symbol origin, so rotation leaves it at the centre
            ' (radius 0). With intFaceCnt_L of 0 both loops are skipped and the points keep their
            ' default zero values.
            If intFaceCnt_L > 0 Then
                i = 0
                zxPoint(i).X = 0
                zxPoint(i).Y = 0
                zzPoint(i).X = zxPoint(i).X
                zzPoint(i).Y = zxPoint(i).Y
            End If

            For i = 0 To intFaceCnt_L - 1
                lngRr(i) = System.Math.Sqrt((zxPoint(i).X ^ 2) + (zxPoint(i).Y ^ 2))
                lngTt(i) = Atn2(CDblSafty(zxPoint(i).Y), CDblSafty(zxPoint(i).X))
                zxPoint(i).X = (lngValue1) + lngRr(i) * Cos(lngTt(i) + (lngValue6 * 3.141592 / 180))
                zxPoint(i).Y = (lngValue2) - lngRr(i) * Sin(lngTt(i) + (lngValue6 * 3.141592 / 180))
            Next
            ' zzPoint is scaled to device units with m2tW/m2tH before the same rotation used for
            ' the drawn shapes.
            For i = 0 To intFaceCnt_L - 1
                zzPoint(i).X = m2tW(zzPoint(i).X)
                zzPoint(i).Y = m2tH(zzPoint(i).Y)
                lngRr(i) = System.Math.Sqrt((zzPoint(i).X ^ 2) + (zzPoint(i).Y ^ 2))
                lngTt(i) = Atn2(CDblSafty(zzPoint(i).Y), CDblSafty(zzPoint(i).X))
                zzPoint(i).X = m2tX(lngValue1) + lngRr(i) * Cos(lngTt(i) + (lngValue6 * 3.141592 / 180))
                zzPoint(i).Y = m2tY(lngValue2) - lngRr(i) * Sin(lngTt(i) + (lngValue6 * 3.141592 / 180))
            Next

            ' zNo stays 0, so every ConPointWork entry among indexes 0 to 20 marked face "L"
            ' receives point 0. It goes into RAPointWork in model units and into zPointWork in
            ' device units; other entries are left untouched.
            zNo = 0
            For i = 0 To 20
                If (ConPointWork(i).Face = "L") Then
                    RAPointWork(i).X = zxPoint(zNo).X
                    RAPointWork(i).Y = zxPoint(zNo).Y
                    zPointWork(i).X = zzPoint(zNo).X
                    zPointWork(i).Y = zzPoint(zNo).Y
                End If
            Next
        End If

        ' Puts back the unscaled size before DrawKigou, so repeated calls do not compound the
        ' multiplier and scale.
        lngValue5 = lngDLY

        DrawKigou(hdc)

    End Sub

    '------------------------------------------------------------------------------------
    '   機器記号印字（点吹出・扇風機）MVU基10
    '------------------------------------------------------------------------------------
    Private Sub DrawSymbolFan91(ByRef hdc As Integer)

        Dim lngWork As Integer
        Dim buf As Integer
        Dim buf2 As Integer
        Dim pptABC(3) As POINTAPI
        Dim i As Short
        Dim lngRr(3) As Double
        Dim lngTt(3) As Double
        Dim lngDLY As Integer
        Dim k As Short
        Dim strSplit() As String = {}

        ' Same save-and-restore of lngValue5 as in DrawSymbolFan.
        lngDLY = lngValue5

        Dim sx, sy As Integer
        Dim DotPerInchY As Integer
        Dim Thickness As Integer

        If sngValue9 = 0 Then
            sngValue9 = 1
        End If

        lngValue5 = lngValue5 * sngValue9

        ' The rectangle is 0.6 of the size wide and the full size tall, both taken after the
        ' multiplier and scaled with lngValue5. For example, size 500, multiplier 1 and Scale_S 2
        ' give lngValue5 1000, sx 600 and sy 1000.
        sy = lngValue5
        sx = lngValue5 * 0.6

        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
            sx = sx * Scale_S
            sy = sy * Scale_S
        End If

        '外枠
        pptABC(0).X = m2tW(sx) / 2
        pptABC(0).Y = m2tH(sy) / 2
        pptABC(1).X = m2tW(sx) / 2
        pptABC(1).Y = -m2tH(sy) / 2
        pptABC(2).X = -m2tW(sx) / 2
        pptABC(2).Y = -m2tH(sy) / 2
        pptABC(3).X = -m2tW(sx) / 2
        pptABC(3).Y = m2tH(sy) / 2

        ' Corners are converted to device units, halved around the origin, then rotated like the
        ' other shapes, so the rectangle turns with lngValue6.
        For i = 0 To 3
            lngRr(i) = System.Math.Sqrt((pptABC(i).X ^ 2) + (pptABC(i).Y ^ 2))
            lngTt(i) = Atn2(CDblSafty(pptABC(i).Y), CDblSafty(pptABC(i).X))
            pptABC(i).X = m2tX(lngValue1) + lngRr(i) * Cos(lngTt(i) + (lngValue6 * 3.141592 / 180))
            pptABC(i).Y = m2tY(lngValue2) - lngRr(i) * Sin(lngTt(i) + (lngValue6 * 3.141592 / 180))
        Next

        buf = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
        buf2 = SelectObject(hdc, buf)

        ' Fill colour here is light green for lngKikiType 2, or for plan 80 with field 1 "V", and
        ' otherwise white; there is no cyan case.
        Dim Value9 As Short = 0
        If lngKikiType = 2 Then
            lngWork = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
        Else
            Value9 = 0
            If L_W.PlanNo = 80 Then
                k = SplitStringByDelimiter(strStrings, strSplit, ",")
                If k > 1 Then
                    If strSplit(1) = "V" Then
                        Value9 = 1
                    End If
                End If
            End If
            If Value9 = 0 Then
                lngWork = CreateSolidBrush(ColorTranslator.ToOle(Color.White))
            Else
                lngWork = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
            End If
        End If

        buf = SelectObject(hdc, lngWork)

        ' Draws the rectangle from the four rotated corners, filled and outlined in thin black.
        Polygon(hdc, pptABC(0), 4)

        buf = SelectObject(hdc, buf)
        DeleteObject(buf)

        buf2 = SelectObject(hdc, buf2)
        DeleteObject(buf2)

        ' Same dpi-based thickness as in DrawSymbolFan.
        DotPerInchY = GetDeviceCaps(hdc, 88) / 96
        Thickness = 2.25 * (1 * DotPerInchY)

        buf = CreatePen(0, Thickness, ColorTranslator.ToOle(Color.Black))
        buf2 = SelectObject(hdc, buf)

        'Add
        pptABC(0).X = -m2tW(lngValue5)
        pptABC(0).Y = 0
        pptABC(1).X = m2tW(lngValue5)
        pptABC(1).Y = 0

        ' pptABC(2) still holds a rectangle corner and is rotated again, but it only serves as
        ' MoveToEx's out-parameter; pptABC(3) is not touched.
        For i = 0 To 2
            lngRr(i) = System.Math.Sqrt((pptABC(i).X ^ 2) + (pptABC(i).Y ^ 2))
            lngTt(i) = Atn2(CDblSafty(pptABC(i).Y), CDblSafty(pptABC(i).X))
            pptABC(i).X = m2tX(lngValue1) + lngRr(i) * Cos(lngTt(i) + (lngValue6 * 3.141592 / 180))
            pptABC(i).Y = m2tY(lngValue2) - lngRr(i) * Sin(lngTt(i) + (lngValue6 * 3.141592 / 180))
        Next

        MoveToEx(hdc, pptABC(0).X, pptABC(0).Y, pptABC(2))
        LineTo(hdc, pptABC(1).X, pptABC(1).Y)

        buf2 = SelectObject(hdc, buf2)
        DeleteObject(buf2)

        buf = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
        buf2 = SelectObject(hdc, buf)

        lngWork = CreateSolidBrush(ColorTranslator.ToOle(Color.Black))
        buf = SelectObject(hdc, lngWork)

        ' Arrowhead is identical to DrawSymbolFan's, so its length follows lngValue5, not the
        ' rectangle size.
        pptABC(0).X = m2tW(lngValue5)
        pptABC(0).Y = 0
        pptABC(1).X = m2tW(lngValue5 * 0.7)
        pptABC(1).Y = m2tW(lngValue5 * 0.2)
        pptABC(2).X = m2tW(lngValue5 * 0.7)
        pptABC(2).Y = 0 - m2tW(lngValue5 * 0.2)


        For i = 0 To 2
            lngRr(i) = System.Math.Sqrt((pptABC(i).X ^ 2) + (pptABC(i).Y ^ 2))
            lngTt(i) = Atn2(CDblSafty(pptABC(i).Y), CDblSafty(pptABC(i).X))
            pptABC(i).X = m2tX(lngValue1) + lngRr(i) * Cos(lngTt(i) + (lngValue6 * 3.141592 / 180))
            pptABC(i).Y = m2tY(lngValue2) - lngRr(i) * Sin(lngTt(i) + (lngValue6 * 3.141592 / 180))
        Next

        Polygon(hdc, pptABC(0), 3)

        '点吹出口範囲図(L_W.PlanNo=91)の場合 面付属金物を算出する
        '--------------------------------------------------------------------------

        buf = SelectObject(hdc, buf)
        DeleteObject(buf)

        buf2 = SelectObject(hdc, buf2)
        DeleteObject(buf2)

        ' Face "L" attachment points are computed and copied exactly as in DrawSymbolFan.
        If intType = 5 Then
            Dim zxPoint(10) As POINTAPI
            Dim zzPoint(10) As POINTAPI
            Dim zNo As Short
            ReDim lngRr(10)
            ReDim lngTt(10)

            If intFaceCnt_L > 0 Then
                i = 0
                zxPoint(i).X = 0
                zxPoint(i).Y = 0
                zzPoint(i).X = zxPoint(i).X
                zzPoint(i).Y = zxPoint(i).Y
            End If

            For i = 0 To intFaceCnt_L - 1
                lngRr(i) = System.Math.Sqrt((zxPoint(i).X ^ 2) + (zxPoint(i).Y ^ 2))
                lngTt(i) = Atn2(CDblSafty(zxPoint(i).Y), CDblSafty(zxPoint(i).X))
                zxPoint(i).X = (lngValue1) + lngRr(i) * Cos(lngTt(i) + (lngValue6 * 3.141592 / 180))
                zxPoint(i).Y = (lngValue2) - lngRr(i) * Sin(lngTt(i) + (lngValue6 * 3.141592 / 180))
            Next

            For i = 0 To intFaceCnt_L - 1
                zzPoint(i).X = m2tW(zzPoint(i).X)
                zzPoint(i).Y = m2tH(zzPoint(i).Y)
                lngRr(i) = System.Math.Sqrt((zzPoint(i).X ^ 2) + (zzPoint(i).Y ^ 2))
                lngTt(i) = Atn2(CDblSafty(zzPoint(i).Y), CDblSafty(zzPoint(i).X))
                zzPoint(i).X = m2tX(lngValue1) + lngRr(i) * Cos(lngTt(i) + (lngValue6 * 3.141592 / 180))
                zzPoint(i).Y = m2tY(lngValue2) - lngRr(i) * Sin(lngTt(i) + (lngValue6 * 3.141592 / 180))
            Next

            zNo = 0
            For i = 0 To 20
                If (ConPointWork(i).Face = "L") Then
                    RAPointWork(i).X = zxPoint(zNo).X
                    RAPointWork(i).Y = zxPoint(zNo).Y
                    zPointWork(i).X = zzPoint(zNo).X
                    zPointWork(i).Y = zzPoint(zNo).Y
                End If
            Next
        End If

        ' Restores the unscaled size before DrawKigou.
        lngValue5 = lngDLY

        DrawKigou(hdc)

    End Sub


End Class
