' Draws a filled four-sided symbol centred on lngValue1/lngValue2 and rotated by lngValue6
' degrees, then records its connection points. The size in lngValue5 is scaled for the duration of
' the call and converted to screen units with m2tW/m2tH. Each corner is put into polar form,
' rotated, and offset from the converted centre. Left and right connection points are built in the
' same local frame and stored twice: in model units in RAPointWork and in screen units in
' zPointWork, at the ConPointWork slots whose Face is "L" or "R". lngValue5 is restored before
' DrawKigouBox runs on the same device context.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class Zukei

	
	Private Sub DrawSymbolKKan(ByRef hdc As Integer)
		Dim brush As Integer
		Dim Pen As Integer
		Dim i_pen As Integer
		Dim pPoint(3) As POINTAPI
		Dim intCnt As Short
        Dim sngDistance(3) As Double
        Dim sngDegree(3) As Double
        Dim lngSize1 As Integer
        Dim intNext As Short
        Dim StrArray() As String = New String() {}
        Dim intStatus As Short = 0
        Dim intCnt2 As Short

        Dim pPointWork1() As POINTAPI
        Dim pPointWork2() As POINTAPI

        Dim pPoint2() As POINTAPI 'ZPoint
        Dim pPoint3() As POINTAPI 'ZPoint

        ' StrArray(1) is read later, so the split is expected to yield at least two elements.
        intNext = SplitStringByDelimiter(strStrings, StrArray, ",")

        ' The unscaled size is kept so the shared lngValue5 can be put back at the end; other
        ' drawing code reads the same field.
        lngSize1 = lngValue5

        ' A zero factor is treated as 1, so the symbol never collapses to nothing. For example,
        ' size 100 with factor 0 and Scale_S 2 gives 200; Scale_S values of 1 or less leave it
        ' unchanged.
        If sngValue9 = 0 Then
            sngValue9 = 1
        End If

        lngValue5 = lngValue5 * sngValue9

        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
        End If

        If StrArray(1) = "K" Then
            If ConPointWork(1).Dsize = 100 Then
            End If
        End If

        ' The corners are local offsets from the centre. The left edge spans half the height of
        ' the right edge, which gives the tapered outline.
        pPoint(0).X = 0 - m2tW(lngValue5 / 2)
        pPoint(0).Y = 0 - m2tW(lngValue5 / 4)
        pPoint(1).X = 0 - m2tW(lngValue5 / 2)
        pPoint(1).Y = m2tW(lngValue5 / 4)
        pPoint(2).X = m2tW(lngValue5 / 2)
        pPoint(2).Y = m2tW(lngValue5 / 2)
        pPoint(3).X = m2tW(lngValue5 / 2)
        pPoint(3).Y = 0 - m2tW(lngValue5 / 2)


        ' Each point is rotated about the origin using its distance and angle, then placed around
        ' the screen centre. Y is subtracted because screen Y grows downward. For example, a
        ' rotation of 90 moves (w/2, 0) to (centre X, centre Y - w/2).
        For intCnt = 0 To 3
            sngDistance(intCnt) = Math.Sqrt(Math.Pow(pPoint(intCnt).X, 2) + Math.Pow(pPoint(intCnt).Y, 2))
            sngDegree(intCnt) = Atn2(CDblSafty(pPoint(intCnt).Y), CDblSafty(pPoint(intCnt).X))
            pPoint(intCnt).X = m2tX(lngValue1) + sngDistance(intCnt) * Math.Cos(sngDegree(intCnt) + lngValue6 * 3.141592 / 180)
            pPoint(intCnt).Y = m2tY(lngValue2) - sngDistance(intCnt) * Math.Sin(sngDegree(intCnt) + lngValue6 * 3.141592 / 180)
        Next


        ' An empty name falls back to yellow. A name outside these cases creates no brush.
        Select Case strColorCodeName
            Case "CyanNew", "Cyan"
                brush = CreateSolidBrush(RGB(139, 255, 255))
            Case "Yellow", ""
                'Yellow Color Setting
                brush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Yellow))
            Case "SandyBrown"
                brush = CreateSolidBrush(RGB(255, 139, 205))
            Case "Pink"
                brush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Pink))
            Case "Blue"
                brush = CreateSolidBrush(RGB(0, 102, 255))  '青

        End Select

        ' The previous brush and pen are selected back before DeleteObject, so no GDI object is
        ' deleted while it is still selected in hdc.
        i_pen = SelectObject(hdc, brush)

        Pen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))

        Dim nullPen As Integer = SelectObject(hdc, Pen)

        Polygon(hdc, pPoint(0), 4)

        SelectObject(hdc, i_pen)
        DeleteObject(brush)
        SelectObject(hdc, nullPen)
        DeleteObject(Pen)

        ReDim pPointWork1(10)
        ReDim pPointWork2(10)

        ReDim pPoint2(10)
        ReDim pPoint3(10)

        ' The left face has one point at the middle of its edge. pPoint2 holds a model-unit copy
        ' that is converted to screen units later.
        If intFaceCnt_L > 0 Then
            intCnt = 0

            If intStatus = 1 Then
                pPointWork1(0).X = ((-1) * lngValue5 / 2)
                pPointWork1(0).Y = 0
            Else
                pPointWork1(0).X = ((-1) * lngValue5 / 2)
                pPointWork1(0).Y = 0
            End If

            pPoint2(0).X = pPointWork1(0).X
            pPoint2(0).Y = pPointWork1(0).Y

        End If

        ' Only the model-unit copy is rotated here. It is offset from lngValue1/lngValue2 without
        ' screen conversion.
        For intCnt = 0 To intFaceCnt_L - 1
            sngDistance(intCnt) = Math.Sqrt(Math.Pow(pPointWork1(intCnt).X, 2) + Math.Pow(pPointWork1(intCnt).Y, 2))
            sngDegree(intCnt) = Atn2(CDblSafty(pPointWork1(intCnt).Y), CDblSafty(pPointWork1(intCnt).X))
            pPointWork1(intCnt).X = lngValue1 + sngDistance(intCnt) * Math.Cos(sngDegree(intCnt) + lngValue6 * 3.141592 / 180)
            pPointWork1(intCnt).Y = lngValue2 - sngDistance(intCnt) * Math.Sin(sngDegree(intCnt) + lngValue6 * 3.141592 / 180)
        Next intCnt

        ' The copy is converted with m2tW/m2tH before rotation, so its offsets are in screen units
        ' like the polygon.
        For intCnt = 0 To intFaceCnt_L - 1
            pPoint2(intCnt).X = m2tW(pPoint2(intCnt).X)
            pPoint2(intCnt).Y = m2tH(pPoint2(intCnt).Y)
            sngDistance(intCnt) = Math.Sqrt(Math.Pow(pPoint2(intCnt).X, 2) + Math.Pow(pPoint2(intCnt).Y, 2))
            sngDegree(intCnt) = Atn2(CDblSafty(pPoint2(intCnt).Y), CDblSafty(pPoint2(intCnt).X))
            pPoint2(intCnt).X = m2tX(lngValue1) + sngDistance(intCnt) * Math.Cos(sngDegree(intCnt) + lngValue6 * 3.141592 / 180)
            pPoint2(intCnt).Y = m2tY(lngValue2) - sngDistance(intCnt) * Math.Sin(sngDegree(intCnt) + lngValue6 * 3.141592 / 180)
        Next intCnt

        intCnt2 = 0

        ' intCnt2 is not advanced in this loop, so every "L" slot among the 21 entries receives
        ' the first left point.
        For intCnt = 0 To 20
            If ConPointWork(intCnt).Face = "L" Then
                RAPointWork(intCnt).X = pPointWork1(intCnt2).X
                RAPointWork(intCnt).Y = pPointWork1(intCnt2).Y
                zPointWork(intCnt).X = pPoint2(intCnt2).X
                zPointWork(intCnt).Y = pPoint2(intCnt2).Y
            End If
        Next intCnt

        ' For three right-face points, they are spaced evenly down the full right edge: top,
        ' middle and bottom.
        If intFaceCnt_R = 3 Then

            intCnt = 0


            pPointWork2(0).X = lngValue5 / 2
            pPointWork2(0).Y = lngValue5 / 2

            pPointWork2(1).X = lngValue5 / 2
            pPointWork2(1).Y = 0

            pPointWork2(2).X = lngValue5 / 2
            pPointWork2(2).Y = (-1) * lngValue5 / 2

            For intCnt = 0 To intFaceCnt_R - 1
                pPoint3(intCnt).X = pPointWork2(intCnt).X
                pPoint3(intCnt).Y = pPointWork2(intCnt).Y
            Next intCnt

        Else

            ' When the second field is "K", the right face has one point at the middle of the
            ' edge. Otherwise two points sit at one third of the size above and below the centre.
            If intFaceCnt_R > 0 Then
                If StrArray(1) = "K" Then
                    intCnt = 0
                    pPointWork2(0).X = lngValue5 / 2
                    pPointWork2(0).Y = 0
                Else
                    intCnt = 0

                    pPointWork2(0).X = lngValue5 / 2
                    pPointWork2(0).Y = lngValue5 / 3

                    pPointWork2(1).X = lngValue5 / 2
                    pPointWork2(1).Y = (-1) * lngValue5 / 3
                End If

                For intCnt = 0 To intFaceCnt_R - 1
                    pPoint3(intCnt).X = pPointWork2(intCnt).X
                    pPoint3(intCnt).Y = pPointWork2(intCnt).Y
                Next intCnt

            End If

        End If

        ' This applies the same model-unit rotation used for the left face.
        For intCnt = 0 To intFaceCnt_R - 1
            sngDistance(intCnt) = Math.Sqrt(Math.Pow(pPointWork2(intCnt).X, 2) + Math.Pow(pPointWork2(intCnt).Y, 2))
            sngDegree(intCnt) = Atn2(CDblSafty(pPointWork2(intCnt).Y), CDblSafty(pPointWork2(intCnt).X))
            pPointWork2(intCnt).X = lngValue1 + sngDistance(intCnt) * Math.Cos(sngDegree(intCnt) + lngValue6 * 3.141592 / 180)
            pPointWork2(intCnt).Y = lngValue2 - sngDistance(intCnt) * Math.Sin(sngDegree(intCnt) + lngValue6 * 3.141592 / 180)
        Next intCnt

        ' pPoint3 still holds the unrotated local offsets, so it is converted and rotated
        ' independently of pPointWork2.
        For intCnt = 0 To intFaceCnt_R - 1
            pPoint3(intCnt).X = m2tW(pPoint3(intCnt).X)
            pPoint3(intCnt).Y = m2tH(pPoint3(intCnt).Y)
            sngDistance(intCnt) = Math.Sqrt(Math.Pow(pPoint3(intCnt).X, 2) + Math.Pow(pPoint3(intCnt).Y, 2))
            sngDegree(intCnt) = Atn2(CDblSafty(pPoint3(intCnt).Y), CDblSafty(pPoint3(intCnt).X))
            pPoint3(intCnt).X = m2tX(lngValue1) + sngDistance(intCnt) * Math.Cos(sngDegree(intCnt) + lngValue6 * 3.141592 / 180)
            pPoint3(intCnt).Y = m2tY(lngValue2) - sngDistance(intCnt) * Math.Sin(sngDegree(intCnt) + lngValue6 * 3.141592 / 180)
        Next intCnt


        intCnt2 = 0
        ' "R" slots are filled in order: the k-th "R" entry receives the k-th right point.
        For intCnt = 0 To 20
            If ConPointWork(intCnt).Face = "R" Then
                RAPointWork(intCnt).X = pPointWork2(intCnt2).X
                RAPointWork(intCnt).Y = pPointWork2(intCnt2).Y
                zPointWork(intCnt).X = pPoint3(intCnt2).X
                zPointWork(intCnt).Y = pPoint3(intCnt2).Y
                intCnt2 = intCnt2 + 1
            End If
        Next intCnt

        ' The size is restored before DrawKigouBox, so that routine and later calls see the
        ' unscaled value.
        lngValue5 = lngSize1
        Call DrawKigouBox(hdc)

    End Sub
End Class
