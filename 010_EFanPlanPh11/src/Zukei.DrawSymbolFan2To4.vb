' Draws three fan-type equipment symbols onto a GDI device context from the shared Zukei fields:
' centre (lngValue1, lngValue2), size lngValue5 and rotation lngValue6 in degrees. Each routine
' scales lngValue5 for the duration of the drawing, then restores it. Local offsets around the
' origin are rotated about the centre and converted to screen units with m2tX/m2tY/m2tW/m2tH.
' DrawSymbolFan2 and DrawSymbolFan4 also copy the centre into RAPointWork and zPointWork for
' face-"L" connection entries before drawing the label. DrawSymbolFan4 reuses DrawSymbolFan3 with
' 90 extra degrees and restores lngValue6 only at its end.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Friend Class Zukei

#Region "付属機器"

    ''' <summary>
    ''' Draws the base fan via DrawSymbolFan and adds two filled circles on either side of the
    ''' centre. It then records the centre as the face-L connection point and draws the label with
    ''' the unscaled size.
    ''' </summary>
    Private Sub DrawSymbolFan2(ByRef hdc As Integer)

        Dim pPoint(1) As POINTAPI, sDist(1) As Double, sRad(1) As Double

        Dim aPOINTAPI() As POINTAPI
        Dim ptTriangle() As POINTAPI

        Dim ret As Integer, hBrush As Integer, hPen As Integer, hBrushOld As Integer, hPenOld As Integer
        Dim i As Short, j As Short
        Dim lngSave As Integer
        Dim Code() As String
        Dim icount As Short
        ReDim Code(-1)

        DrawSymbolFan(hdc)

        ' Restored before DrawKigou; lngValue5 is shared, so leaving it scaled would enlarge later
        ' drawings and the label.
        lngSave = lngValue5

        ' A zero multiplier becomes 1 and is written back to the shared sngValue9. Scale_S only
        ' ever enlarges, since values of 1 or less are ignored.
        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9

        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
        End If

        'Fan本体
        'Pen作成
        hPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
        hPenOld = SelectObject(hdc, hPen)

        'Brush作成
        Dim kirusu As Short
        kirusu = 0
        ' Type 2 is always light green. Otherwise the fill is light green only when PlanNo is 80
        ' and the second comma field of strStrings is "V", so "A,V" gives light green while "A,B"
        ' or "A" gives cyan.
        If lngKikiType = 2 Then
            hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
        Else

            kirusu = 0

            If L_W.PlanNo = 80 Then
                icount = SplitStringByDelimiter(strStrings, Code, ",")
                ' Code(1) exists only when the split yields at least two fields.
                If icount > 1 Then
                    If Code(1) = "V" Then
                        kirusu = 1
                    End If
                End If
            End If

            If kirusu = 0 Then
                hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Cyan))
            Else
                hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
            End If

        End If

        hBrushOld = SelectObject(hdc, hBrush)

        ' Circle centres sit half a circle diameter above and below the origin on the local Y
        ' axis.
        pPoint(0).X = 0
        pPoint(0).Y = m2tH(lngValue5 / 2) / 2

        pPoint(1).X = 0
        pPoint(1).Y = -m2tH(lngValue5 / 2) / 2

        ' Each offset is turned into distance and angle, rotated by lngValue6 and added to the
        ' screen centre, with Y subtracted because screen Y grows downward. Example: offset (0,10)
        ' at lngValue6 = 90 has angle pi, giving centre X minus 10 at the same Y.
        For i = 0 To 1
            sDist(i) = Sqrt((pPoint(i).X) ^ 2 + (pPoint(i).Y) ^ 2)
            sRad(i) = Atn2(CDblSafty(pPoint(i).Y), CDblSafty(pPoint(i).X))

            pPoint(i).X = m2tX(lngValue1) + sDist(i) * Cos(sRad(i) + lngValue6 * 3.141592 / 180)
            pPoint(i).Y = m2tY(lngValue2) - sDist(i) * Sin(sRad(i) + lngValue6 * 3.141592 / 180)

            ret = Ellipse(hdc, pPoint(i).X - m2tW(lngValue5 / 2) / 2, pPoint(i).Y - m2tH(lngValue5 / 2) / 2, pPoint(i).X + m2tW(lngValue5 / 2) / 2, pPoint(i).Y + m2tH(lngValue5 / 2) / 2)
        Next

        ' The old pen and brush are reselected before deleting, because a GDI object still
        ' selected into a DC cannot be deleted.
        ret = SelectObject(hdc, hBrushOld)
        ret = DeleteObject(hBrush)
        ret = SelectObject(hdc, hPenOld)
        ret = DeleteObject(hPen)


        ' The arrays are zero-filled and only index 0 is set explicitly, to the origin, so the
        ' connection point is the symbol centre.
        ReDim aPOINTAPI(10)
        ReDim ptTriangle(10)

        If intFaceCnt_L > 0 Then
            i = 0
            aPOINTAPI(0).X = 0
            aPOINTAPI(0).Y = 0

            ptTriangle(0).X = aPOINTAPI(0).X
            ptTriangle(0).Y = aPOINTAPI(0).Y
        End If

        ' aPOINTAPI stays in model units while ptTriangle is converted to screen units. With a
        ' zero offset sDist is 0, so both reduce to the centre at any angle.
        For i = 0 To intFaceCnt_L - 1
            sDist(i) = Sqrt((aPOINTAPI(i).X) ^ 2 + (aPOINTAPI(i).Y) ^ 2)
            sRad(i) = Atn2(CDblSafty(aPOINTAPI(i).Y), CDblSafty(aPOINTAPI(i).X))

            aPOINTAPI(i).X = lngValue1 + sDist(i) * Cos(sRad(i) + lngValue6 * 3.141592 / 180)
            aPOINTAPI(i).Y = lngValue2 - sDist(i) * Sin(sRad(i) + lngValue6 * 3.141592 / 180)
        Next i

        For i = 0 To intFaceCnt_L - 1

            ptTriangle(i).X = m2tW(ptTriangle(i).X)
            ptTriangle(i).Y = m2tH(ptTriangle(i).Y)


            sDist(i) = Sqrt((ptTriangle(i).X) ^ 2 + (ptTriangle(i).Y) ^ 2)
            sRad(i) = Atn2(CDblSafty(ptTriangle(i).Y), CDblSafty(ptTriangle(i).X))

            ptTriangle(i).X = m2tX(lngValue1) + sDist(i) * Cos(sRad(i) + lngValue6 * 3.141592 / 180)
            ptTriangle(i).Y = m2tY(lngValue2) - sDist(i) * Sin(sRad(i) + lngValue6 * 3.141592 / 180)

        Next i

        ' j stays 0, so every "L" entry among the 21 gets the same point; entries on other faces
        ' are left untouched.
        j = 0
        For i = 0 To 20
            If ConPointWork(i).Face = "L" Then
                RAPointWork(i).X = aPOINTAPI(j).X
                RAPointWork(i).Y = aPOINTAPI(j).Y

                zPointWork(i).X = ptTriangle(j).X
                zPointWork(i).Y = ptTriangle(j).Y
            End If
        Next

        lngValue5 = lngSave

        Call DrawKigou(hdc)

    End Sub

    ''' <summary>
    ''' Draws the wing symbol: a filled circle, a thick X-shaped cross and two black arrowheads at
    ''' the ends of two cross arms. It sets no connection points and draws no label.
    ''' </summary>
    Private Sub DrawSymbolFan3(ByRef hdc As Integer)

        Dim pPoint(6) As POINTAPI, sDist(6) As Double, sRad(6) As Double

        Dim ret As Integer, hBrush As Integer, hPen As Integer, hBrushOld As Integer, hPenOld As Integer
        Dim i As Short
        Dim lngSave As Integer
        Dim Code() As String
        Dim iLen As Integer
        Dim icount As Short
        Dim iZoomL As Integer 'ワイヤー用Zoom+

        ReDim Code(-1)

        ' Same save-and-scale as DrawSymbolFan2, restored at the end so a caller sees the original
        ' size afterwards.
        lngSave = lngValue5

        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9

        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
        End If

        'Pen作成
        hPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
        hPenOld = SelectObject(hdc, hPen)

        'Brush作成
        Dim kirusu As Short
        kirusu = 0
        If lngKikiType = 2 Then
            hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
        Else

            kirusu = 0

            If L_W.PlanNo = 80 Then
                icount = SplitStringByDelimiter(strStrings, Code, ",")
                If icount > 1 Then
                    If Code(1) = "V" Then
                        kirusu = 1
                    End If
                End If
            End If

            If kirusu = 0 Then
                hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Cyan))
            Else
                hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
            End If

        End If
        hBrushOld = SelectObject(hdc, hBrush)

        'Fan本体
        ret = Ellipse(hdc, m2tX(lngValue1) - m2tW(lngValue5 / 2), m2tY(lngValue2) - m2tH(lngValue5 / 2), _
                          m2tX(lngValue1) + m2tW(lngValue5 / 2), m2tY(lngValue2) + m2tH(lngValue5 / 2))

        ret = SelectObject(hdc, hBrushOld)
        ret = DeleteObject(hBrush)
        ret = SelectObject(hdc, hPenOld)
        ret = DeleteObject(hPen)

        ' Pen width follows device DPI, and each Double result is rounded into Integer. At 96 DPI
        ' the zoom is 1 and 2.25 rounds to 2; at 192 DPI the zoom is 2 and 4.5 rounds to 4 under
        ' banker's rounding.
        iZoomL = GetDeviceCaps(hdc, LOGPIXELSX) / 96
        iLen = 2.25 * (1.0 * iZoomL)

        'Pen作成
        hPen = CreatePen(0, iLen, ColorTranslator.ToOle(Color.Black))
        hPenOld = SelectObject(hdc, hPen)

        '十字線
        pPoint(0).X = -m2tW(lngValue5)
        pPoint(0).Y = 0

        pPoint(1).X = m2tW(lngValue5)
        pPoint(1).Y = 0

        pPoint(2).X = 0
        pPoint(2).Y = -m2tW(lngValue5)

        pPoint(3).X = 0
        pPoint(3).Y = m2tW(lngValue5)

        For i = 0 To 3
            sDist(i) = Sqrt((pPoint(i).X) ^ 2 + (pPoint(i).Y) ^ 2)
            sRad(i) = Atn2(CDblSafty(pPoint(i).Y), CDblSafty(pPoint(i).X))

            pPoint(i).X = m2tX(lngValue1) + sDist(i) * Cos(sRad(i) + (lngValue6 + (45)) * 3.141592 / 180)
            pPoint(i).Y = m2tY(lngValue2) - sDist(i) * Sin(sRad(i) + (lngValue6 + (45)) * 3.141592 / 180)
        Next

        ' pPoint(4) only receives the previous pen position here and is overwritten later with a
        ' triangle vertex.
        MoveToEx(hdc, pPoint(0).X, pPoint(0).Y, pPoint(4))
        LineTo(hdc, pPoint(1).X, pPoint(1).Y)

        MoveToEx(hdc, pPoint(2).X, pPoint(2).Y, pPoint(4))
        LineTo(hdc, pPoint(3).X, pPoint(3).Y)

        ret = SelectObject(hdc, hPenOld)
        ret = DeleteObject(hPen)

        '黒長方形
        'Pen作成
        hPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
        hPenOld = SelectObject(hdc, hPen)

        '黒長方形
        'Brush作成
        hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Black))
        hBrushOld = SelectObject(hdc, hBrush)

        '黒長方形
        pPoint(0).X = m2tW(lngValue5)
        pPoint(0).Y = 0

        pPoint(1).X = m2tW(lngValue5 * 0.7)
        pPoint(1).Y = m2tW(lngValue5 * 0.2)

        pPoint(2).X = m2tW(lngValue5 * 0.7)
        pPoint(2).Y = -m2tW(lngValue5 * 0.2)

        pPoint(3).X = 0
        pPoint(3).Y = m2tW(lngValue5)

        pPoint(4).X = m2tW(lngValue5 * 0.2)
        pPoint(4).Y = m2tW(lngValue5 * 0.7)

        pPoint(5).X = -m2tW(lngValue5 * 0.2)
        pPoint(5).Y = m2tW(lngValue5 * 0.7)

        ' Turning by lngValue6 - 45 puts the tips at local angles -45 and +45, which are the ends
        ' of two cross arms, so the arrowheads point outward along them.
        For i = 0 To 5
            sDist(i) = Sqrt((pPoint(i).X) ^ 2 + (pPoint(i).Y) ^ 2)
            sRad(i) = Atn2(CDblSafty(pPoint(i).Y), CDblSafty(pPoint(i).X))

            pPoint(i).X = m2tX(lngValue1) + sDist(i) * Cos(sRad(i) + (lngValue6 - (45)) * 3.141592 / 180)
            pPoint(i).Y = m2tY(lngValue2) - sDist(i) * Sin(sRad(i) + (lngValue6 - (45)) * 3.141592 / 180)
        Next

        '2017/07/12 Mod ここから------------------------------------
        Call Polygon(hdc, pPoint(0), 3)
        Call Polygon(hdc, pPoint(3), 3)
        '2017/07/12 Mod ここまで------------------------------------

        ret = SelectObject(hdc, hBrushOld)
        ret = DeleteObject(hBrush)
        ret = SelectObject(hdc, hPenOld)
        ret = DeleteObject(hPen)

        lngValue5 = lngSave

    End Sub

    ''' <summary>
    ''' Draws the DrawSymbolFan3 wing turned a further 90 degrees, then two filled circles and the
    ''' face-L connection point, and finally the label from DrawKigouFan4.
    ''' </summary>
    Private Sub DrawSymbolFan4(ByRef hdc As Integer)

        Dim pPoint(1) As POINTAPI, sDist(1) As Double, sRad(1) As Double

        Dim aPOINTAPI() As POINTAPI
        Dim ptTriangle() As POINTAPI

        Dim ret As Integer, hBrush As Integer, hPen As Integer, hBrushOld As Integer, hPenOld As Integer
        Dim i As Short, j As Short
        Dim lngSave As Integer
        Dim Code() As String
        Dim icount As Short
        ReDim Code(-1)

        Dim lngValue6Save As Integer
        ' lngValue6 stays raised by 90 through every step, including DrawKigouFan4, and is
        ' restored only on the last line.
        lngValue6Save = lngValue6
        lngValue6 = lngValue6 + 90

        '翼
        DrawSymbolFan3(hdc)

        ' Saved after DrawSymbolFan3 has already undone its own scaling, so the size is not scaled
        ' twice.
        lngSave = lngValue5

        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9

        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
        End If

        'Fan本体
        'Pen作成
        hPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
        hPenOld = SelectObject(hdc, hPen)

        'Brush作成
        Dim kirusu As Short
        kirusu = 0
        If lngKikiType = 2 Then
            hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
        Else

            kirusu = 0

            If L_W.PlanNo = 80 Then
                icount = SplitStringByDelimiter(strStrings, Code, ",")
                If icount > 1 Then
                    If Code(1) = "V" Then
                        kirusu = 1
                    End If
                End If
            End If

            If kirusu = 0 Then
                hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Cyan))
            Else
                hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
            End If
        End If

        hBrushOld = SelectObject(hdc, hBrush)

        ' Centres lie on the local X axis. With the extra 90 degrees they land where
        ' DrawSymbolFan2 puts its circles for the original angle: offset (10,0) at original angle
        ' 0 is turned to angle 90, giving centre Y minus 10.
        pPoint(0).X = m2tH(lngValue5 / 2) / 2
        pPoint(0).Y = 0

        pPoint(1).X = -m2tH(lngValue5 / 2) / 2
        pPoint(1).Y = 0

        For i = 0 To 1
            sDist(i) = Sqrt((pPoint(i).X) ^ 2 + (pPoint(i).Y) ^ 2)
            sRad(i) = Atn2(CDblSafty(pPoint(i).Y), CDblSafty(pPoint(i).X))

            pPoint(i).X = m2tX(lngValue1) + sDist(i) * Cos(sRad(i) + lngValue6 * 3.141592 / 180)
            pPoint(i).Y = m2tY(lngValue2) - sDist(i) * Sin(sRad(i) + lngValue6 * 3.141592 / 180)

            ret = Ellipse(hdc, pPoint(i).X - m2tW(lngValue5 / 2) / 2, pPoint(i).Y - m2tH(lngValue5 / 2) / 2, pPoint(i).X + m2tW(lngValue5 / 2) / 2, pPoint(i).Y + m2tH(lngValue5 / 2) / 2)
        Next

        ret = SelectObject(hdc, hBrushOld)
        ret = DeleteObject(hBrush)
        ret = SelectObject(hdc, hPenOld)
        ret = DeleteObject(hPen)


        ReDim aPOINTAPI(10)
        ReDim ptTriangle(10)

        If intFaceCnt_L > 0 Then
            i = 0
            aPOINTAPI(0).X = 0
            aPOINTAPI(0).Y = 0

            ptTriangle(0).X = aPOINTAPI(0).X
            ptTriangle(0).Y = aPOINTAPI(0).Y
        End If

        For i = 0 To intFaceCnt_L - 1
            sDist(i) = Sqrt((aPOINTAPI(i).X) ^ 2 + (aPOINTAPI(i).Y) ^ 2)
            sRad(i) = Atn2(CDblSafty(aPOINTAPI(i).Y), CDblSafty(aPOINTAPI(i).X))

            aPOINTAPI(i).X = lngValue1 + sDist(i) * Cos(sRad(i) + lngValue6 * 3.141592 / 180)
            aPOINTAPI(i).Y = lngValue2 - sDist(i) * Sin(sRad(i) + lngValue6 * 3.141592 / 180)
        Next i

        For i = 0 To intFaceCnt_L - 1

            ptTriangle(i).X = m2tW(ptTriangle(i).X)
            ptTriangle(i).Y = m2tH(ptTriangle(i).Y)


            sDist(i) = Sqrt((ptTriangle(i).X) ^ 2 + (ptTriangle(i).Y) ^ 2)
            sRad(i) = Atn2(CDblSafty(ptTriangle(i).Y), CDblSafty(ptTriangle(i).X))

            ptTriangle(i).X = m2tX(lngValue1) + sDist(i) * Cos(sRad(i) + lngValue6 * 3.141592 / 180)
            ptTriangle(i).Y = m2tY(lngValue2) - sDist(i) * Sin(sRad(i) + lngValue6 * 3.141592 / 180)

        Next i

        j = 0
        For i = 0 To 20
            If ConPointWork(i).Face = "L" Then
                RAPointWork(i).X = aPOINTAPI(j).X
                RAPointWork(i).Y = aPOINTAPI(j).Y

                zPointWork(i).X = ptTriangle(j).X
                zPointWork(i).Y = ptTriangle(j).Y
            End If
        Next

        lngValue5 = lngSave
        ' Called before lngValue6 is restored, so the label uses the rotated angle.
        Call DrawKigouFan4(hdc)

        lngValue6 = lngValue6Save

    End Sub


#End Region

End Class
