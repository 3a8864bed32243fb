' Draws two plan symbols onto the GDI device context passed in as hdc. DrawSymbolAirKitchen builds
' up to three rectangles from a comma-separated dimension string, or from lngValue5 and lngValue7.
' It centres, rotates and fills them, then writes their interior points into RAPointWork and
' zPointWork before calling DrawKigou. DrawSymbolSensor draws a rotated filled triangle with a
' text label on a white box. Both temporarily scale the shared size fields by sngValue9 and
' Scale_S and restore them before returning, but a zero sngValue9 stays changed to 1.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Friend Class Zukei

    ''' <summary>
    ''' Points 0–11 hold three quadrilaterals of four corners each, and points 12–20 hold three
    ''' interior points per quadrilateral. strType "Out" selects the blue fill; any other value
    ''' selects the pink fill.
    ''' </summary>
    Private Sub DrawSymbolAirKitchen(ByRef hdc As Integer, ByRef strType As String)
        Dim hPen As Integer, ret0 As Integer, hBrush As Integer, ret1 As Integer
        Dim i As Short
        Dim WorkPointAPI(21) As basZumen.POINTAPI
        Dim WorkPointR(21) As Double
        Dim WorkPointThita(21) As Double
        Dim lngValue5_Save As Integer
        Dim lngValue7_Save As Integer
        Dim intColors As Short
        Dim strColorCodes() As String
        Dim intWidthsP1 As Short
        Dim intHeightsP1 As Short
        Dim intHeightsP2 As Short
        Dim intHeightsP3 As Short
        Dim intHeightsP4 As Short
        Dim intHeightsP5 As Short
        Dim intHeightsP6 As Short
        Dim intHeightsP7 As Short
        Dim sngLinesWidths As Single
        Dim DetailDrawLineWidth As Short
        Dim DetailDrawLineHeight As Short
        Dim DetailDrawLineWidth2 As Short
        Dim temp23 As Single, temp24 As Single
        Dim NewAPIPoint() As basZumen.POINTAPI
        Dim lngHC As Integer
        Dim lngHC1 As Integer
        Dim shortWork2 As Short

        ' The saved values are restored just before DrawKigou, so that call and later callers see
        ' the unscaled sizes.
        lngValue5_Save = lngValue5
        lngValue7_Save = lngValue7

        ' A zero factor would shrink every size to 0, so it is forced to 1, and this change
        ' persists in the field.
        If sngValue9 = 0 Then
            sngValue9 = 1
        End If
        ' For example, lngValue5 = 600, sngValue9 = 1.5 and Scale_S = 2 give 900 and then 1800;
        ' Scale_S is applied only when it is above 1.
        lngValue5 = lngValue5 * sngValue9
        lngValue7 = lngValue7 * sngValue9
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
            lngValue7 = lngValue7 * Scale_S
        End If

        ' 色
        strColorCodes = New String() {}
        intWidthsP1 = 0
        intHeightsP1 = 0
        intHeightsP2 = 0
        intHeightsP3 = 0
        intHeightsP4 = 0
        intHeightsP5 = 0
        intHeightsP6 = 0
        intHeightsP7 = 0
        sngLinesWidths = 0
        DetailDrawLineWidth = 0
        DetailDrawLineHeight = 0
        DetailDrawLineWidth2 = 0
        ' Only a string with exactly nine fields is used for dimensions. Field 8 is a divisor:
        ' each dimension becomes field / 300 * (300 / field 8). With field 8 = 2,
        ' DetailDrawLineHeight is 150, so a field of 600 gives 300.
        intColors = basCommon.SplitStringByDelimiter(strColorCodeName, strColorCodes, ",")
        If intColors = 9 Then
            ' Option Strict Off lets the string convert implicitly. Because DetailDrawLineHeight
            ' is a Short, 300 / field 8 is rounded before the other fields are scaled by it.
            sngLinesWidths = strColorCodes(8)
            DetailDrawLineHeight = 300 / sngLinesWidths
            If Scale_S > 1 Then
                DetailDrawLineHeight = DetailDrawLineHeight * Scale_S
                sngLinesWidths = sngLinesWidths * Scale_S
            End If
            intWidthsP1 = basCommon.CSngSafty(strColorCodes(0)) / 300 * DetailDrawLineHeight
            ' The field order is not sequential. Fields 1–4 map to P1, P3, P2 and P4, and fields
            ' 5–7 map to P6, P5 and P7. Each of the second and third rectangles therefore takes
            ' its width, then its height, then its vertical offset.
            intHeightsP1 = basCommon.CSngSafty(strColorCodes(1)) / 300 * DetailDrawLineHeight
            intHeightsP3 = basCommon.CSngSafty(strColorCodes(2)) / 300 * DetailDrawLineHeight
            intHeightsP2 = basCommon.CSngSafty(strColorCodes(3)) / 300 * DetailDrawLineHeight
            intHeightsP4 = basCommon.CSngSafty(strColorCodes(4)) / 300 * DetailDrawLineHeight
            intHeightsP6 = basCommon.CSngSafty(strColorCodes(5)) / 300 * DetailDrawLineHeight
            intHeightsP5 = basCommon.CSngSafty(strColorCodes(6)) / 300 * DetailDrawLineHeight
            intHeightsP7 = basCommon.CSngSafty(strColorCodes(7)) / 300 * DetailDrawLineHeight
            ' Without a positive gintKigouMode, parsed dimensions ignore sngValue9 and are scaled
            ' only through DetailDrawLineHeight.
            If gintKigouMode > 0 Then
                intWidthsP1 = intWidthsP1 * sngValue9
                intHeightsP1 = intHeightsP1 * sngValue9
                intHeightsP2 = intHeightsP2 * sngValue9
                intHeightsP3 = intHeightsP3 * sngValue9
                intHeightsP4 = intHeightsP4 * sngValue9
                intHeightsP5 = intHeightsP5 * sngValue9
                intHeightsP6 = intHeightsP6 * sngValue9
                intHeightsP7 = intHeightsP7 * sngValue9
            End If
        Else
            ' Without a nine-field string, only the first rectangle gets a size. The other two
            ' collapse to zero-size shapes at x = intWidthsP1, and their interior points are
            ' skipped at 133 and 150.
            intWidthsP1 = lngValue5
            intHeightsP1 = lngValue7
        End If
        ' Rectangle 1 spans x 0..W and y -P1..0. Rectangle 2 sits against its right edge with
        ' width P3, bottom at -P4 and height P2. Rectangle 3 sits right of that with width P6,
        ' bottom at -P7 and height P5. Each four consecutive points form one polygon.
        WorkPointAPI(0).X = 0
        WorkPointAPI(0).Y = -intHeightsP1
        WorkPointAPI(1).X = 0
        WorkPointAPI(1).Y = 0
        WorkPointAPI(2).X = intWidthsP1
        WorkPointAPI(2).Y = 0
        WorkPointAPI(3).X = intWidthsP1
        WorkPointAPI(3).Y = -intHeightsP1
        WorkPointAPI(4).X = intWidthsP1
        WorkPointAPI(4).Y = -intHeightsP2 - intHeightsP4
        WorkPointAPI(5).X = intWidthsP1
        WorkPointAPI(5).Y = -intHeightsP4
        WorkPointAPI(6).X = intWidthsP1 + intHeightsP3
        WorkPointAPI(6).Y = -intHeightsP4
        WorkPointAPI(7).X = intWidthsP1 + intHeightsP3
        WorkPointAPI(7).Y = -intHeightsP2 - intHeightsP4
        WorkPointAPI(8).X = intWidthsP1 + intHeightsP3
        WorkPointAPI(8).Y = -intHeightsP5 - intHeightsP7
        WorkPointAPI(9).X = intWidthsP1 + intHeightsP3
        WorkPointAPI(9).Y = -intHeightsP7
        WorkPointAPI(10).X = intWidthsP1 + intHeightsP3 + intHeightsP6
        WorkPointAPI(10).Y = -intHeightsP7
        WorkPointAPI(11).X = intWidthsP1 + intHeightsP3 + intHeightsP6
        WorkPointAPI(11).Y = -intHeightsP5 - intHeightsP7
        ' The three interior points run along the midline of the longer side. For W = 800 and P1 =
        ' 400, temp23 = 200 and temp24 = 200, giving (200,-200), (400,-200) and (600,-200).
        If intWidthsP1 >= intHeightsP1 Then
            temp23 = (WorkPointAPI(2).X - WorkPointAPI(1).X) / 4
            temp24 = (WorkPointAPI(1).Y - WorkPointAPI(0).Y) / 2
            For i = 0 To 2
                WorkPointAPI(i + 12).X = WorkPointAPI(0).X + temp23 * (i + 1)
                WorkPointAPI(i + 12).Y = WorkPointAPI(1).Y - temp24
            Next i
        Else
            temp23 = (WorkPointAPI(2).X - WorkPointAPI(1).X) / 2
            temp24 = (WorkPointAPI(1).Y - WorkPointAPI(0).Y) / 4
            For i = 0 To 2
                WorkPointAPI(i + 12).X = WorkPointAPI(0).X + temp23
                WorkPointAPI(i + 12).Y = WorkPointAPI(1).Y - temp24 * (i + 1)
            Next i
        End If
        ' This applies the same rule to rectangle 2, measured from its left edge (point 4 X) and
        ' bottom (point 5 Y). When either size is not positive, points 15–17 keep their default
        ' (0,0).
        If (intHeightsP3 > 0) And (intHeightsP2 > 0) Then
            If intHeightsP3 >= intHeightsP2 Then
                temp23 = (WorkPointAPI(6).X - WorkPointAPI(5).X) / 4
                temp24 = (WorkPointAPI(5).Y - WorkPointAPI(4).Y) / 2
                For i = 0 To 2
                    WorkPointAPI(i + 15).X = WorkPointAPI(4).X + temp23 * (i + 1)
                    WorkPointAPI(i + 15).Y = WorkPointAPI(5).Y - temp24
                Next i
            Else
                temp23 = (WorkPointAPI(6).X - WorkPointAPI(5).X) / 2
                temp24 = (WorkPointAPI(5).Y - WorkPointAPI(4).Y) / 4
                For i = 0 To 2
                    WorkPointAPI(i + 15).X = WorkPointAPI(4).X + temp23
                    WorkPointAPI(i + 15).Y = WorkPointAPI(5).Y - temp24 * (i + 1)
                Next i
            End If
        End If
        If (intHeightsP6 > 0) And (intHeightsP5 > 0) Then
            If intHeightsP6 >= intHeightsP5 Then
                temp23 = (WorkPointAPI(10).X - WorkPointAPI(9).X) / 4
                temp24 = (WorkPointAPI(9).Y - WorkPointAPI(8).Y) / 2
                For i = 0 To 2
                    WorkPointAPI(i + 18).X = WorkPointAPI(8).X + temp23 * (i + 1)
                    WorkPointAPI(i + 18).Y = WorkPointAPI(9).Y - temp24
                Next i
            Else
                temp23 = (WorkPointAPI(10).X - WorkPointAPI(9).X) / 2
                temp24 = (WorkPointAPI(9).Y - WorkPointAPI(8).Y) / 4
                For i = 0 To 2
                    WorkPointAPI(i + 18).X = WorkPointAPI(8).X + temp23
                    WorkPointAPI(i + 18).Y = WorkPointAPI(9).Y - temp24 * (i + 1)
                Next i
            End If
        End If
        ' NewAPIPoint keeps an unconverted copy of the layout for the connection-point output,
        ' while WorkPointAPI is converted with m2tW/m2tH for drawing.
        ReDim NewAPIPoint(21)
        For i = 0 To 20
            NewAPIPoint(i).X = WorkPointAPI(i).X
            NewAPIPoint(i).Y = WorkPointAPI(i).Y
        Next i
        For i = 0 To 20
            WorkPointAPI(i).X = basZumen.m2tW(WorkPointAPI(i).X)
            WorkPointAPI(i).Y = basZumen.m2tH(WorkPointAPI(i).Y)
        Next i
        ' Shifting by half of lngValue5 and lngValue7 puts the rotation centre at the middle of
        ' the nominal footprint.
        lngHC = basZumen.m2tW(lngValue5 / 2)
        lngHC1 = basZumen.m2tH(lngValue7 / 2)
        ' When rectangle 2 or 3 has a negative offset, the smaller of P4 and P7 is added to the
        ' vertical shift. For example, P4 = -100 and P7 = 50 add m2tH(-100).
        If intHeightsP4 < 0 Or intHeightsP7 < 0 Then
            shortWork2 = intHeightsP4
            If intHeightsP7 < shortWork2 Then shortWork2 = intHeightsP7
            lngHC1 = lngHC1 + basZumen.m2tH(shortWork2)
        End If
        For i = 0 To 20
            WorkPointAPI(i).X = WorkPointAPI(i).X - lngHC
            WorkPointAPI(i).Y = WorkPointAPI(i).Y + lngHC1
        Next i

        '法線位置再計算
        lngHC = lngValue5 / 2
        ' This repeats the centring in unconverted units so that NewAPIPoint lines up with the
        ' drawn shape.
        lngHC1 = lngValue7 / 2
        If intHeightsP4 < 0 Or intHeightsP7 < 0 Then
            shortWork2 = intHeightsP4
            If intHeightsP7 < shortWork2 Then shortWork2 = intHeightsP7
            lngHC1 = lngHC1 + shortWork2
        End If

        For i = 0 To 20
            NewAPIPoint(i).X = NewAPIPoint(i).X - lngHC
            NewAPIPoint(i).Y = NewAPIPoint(i).Y + lngHC1
        Next i

        Dim NewAPIPoint2() As basZumen.POINTAPI
        Dim NewAPIPoint3() As basZumen.POINTAPI
        ReDim NewAPIPoint2(10)
        ReDim NewAPIPoint3(10)
        ' Each corner is rotated through polar form: the radius, the angle from Atn2(Y, X), and
        ' lngValue6 degrees added in radians. The result is placed about m2tX(lngValue1) and
        ' m2tY(lngValue2). With point (100,0) and lngValue6 = 90, X stays at the centre and Y
        ' becomes centre - 100, because the sine term is subtracted.
        For i = 0 To 11
            WorkPointR(i) = Sqrt(WorkPointAPI(i).X ^ 2 + WorkPointAPI(i).Y ^ 2)
            WorkPointThita(i) = basZumen.Atn2(CDblSafty(WorkPointAPI(i).Y), CDblSafty(WorkPointAPI(i).X))
            WorkPointAPI(i).X = basZumen.m2tX(lngValue1) + WorkPointR(i) * Cos(WorkPointThita(i) + lngValue6 * 3.141592 / 180)
            WorkPointAPI(i).Y = basZumen.m2tY(lngValue2) - WorkPointR(i) * Sin(WorkPointThita(i) + lngValue6 * 3.141592 / 180)
            If i > 11 Then
                NewAPIPoint2(i - 12).X = lngValue1 + WorkPointR(i) * Cos(WorkPointThita(i) + lngValue6 * 3.141592 / 180)
                NewAPIPoint2(i - 12).Y = lngValue2 - WorkPointR(i) * Sin(WorkPointThita(i) + lngValue6 * 3.141592 / 180)
            End If
        Next i

        ' The original pen and brush are reselected before the new ones are deleted, because GDI
        ' objects should not be deleted while selected into a DC.
        hPen = basZumen.CreatePen(basZumen.PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(Color.Black))
        ret0 = basZumen.SelectObject(hdc, hPen)
        If strType = "Out" Then
            hBrush = basZumen.CreateSolidBrush(RGB(0, 102, 255))
        Else
            hBrush = basZumen.CreateSolidBrush(RGB(255, 139, 205))
        End If
        ret1 = basZumen.SelectObject(hdc, hBrush)
        ' When gintPointDrawSw is 1, nothing is painted, but all coordinates and the connection
        ' points below are still computed.
        If basZumen.gintPointDrawSw = 1 Then
            Debug.Print(basZumen.gintPointDrawSw)
        Else
            ' Each call passes one element by reference with a count of 4, so it draws the four
            ' consecutive corners laid out at 94–117.
            basZumen.Polygon(hdc, WorkPointAPI(0), 4)
            basZumen.Polygon(hdc, WorkPointAPI(4), 4)
            basZumen.Polygon(hdc, WorkPointAPI(8), 4)
        End If
        basZumen.SelectObject(hdc, (ret1))
        basZumen.DeleteObject((hBrush))
        basZumen.SelectObject(hdc, ret0)
        basZumen.DeleteObject(hPen)

        ' The nine interior points (12–20) are copied in model units, regardless of intFaceCnt_L,
        ' as long as it is positive.
        If intFaceCnt_L > 0 Then
            For i = 0 To 8
                NewAPIPoint2(i).X = NewAPIPoint(i + 12).X
                NewAPIPoint2(i).Y = NewAPIPoint(i + 12).Y

                NewAPIPoint3(i).X = NewAPIPoint(i + 12).X
                NewAPIPoint3(i).Y = NewAPIPoint(i + 12).Y
            Next
        End If

        ' NewAPIPoint2 is rotated about (lngValue1, lngValue2) in model units, and only its first
        ' intFaceCnt_L entries are rotated.
        For i = 0 To intFaceCnt_L - 1
            WorkPointR(i) = Sqrt(NewAPIPoint2(i).X ^ 2 + NewAPIPoint2(i).Y ^ 2)
            WorkPointThita(i) = basZumen.Atn2(CDblSafty(NewAPIPoint2(i).Y), CDblSafty(NewAPIPoint2(i).X))
            NewAPIPoint2(i).X = lngValue1 + WorkPointR(i) * Cos(WorkPointThita(i) + lngValue6 * 3.141592 / 180)
            NewAPIPoint2(i).Y = lngValue2 - WorkPointR(i) * Sin(WorkPointThita(i) + lngValue6 * 3.141592 / 180)
        Next i
        ' NewAPIPoint3 is first converted with m2tW/m2tH and then rotated about the converted
        ' origin, exactly as the polygon corners were, so it matches the drawn shape.
        For i = 0 To intFaceCnt_L - 1
            NewAPIPoint3(i).X = basZumen.m2tW(NewAPIPoint3(i).X)
            NewAPIPoint3(i).Y = basZumen.m2tH(NewAPIPoint3(i).Y)

            WorkPointR(i) = Sqrt(NewAPIPoint3(i).X ^ 2 + NewAPIPoint3(i).Y ^ 2)
            WorkPointThita(i) = basZumen.Atn2(CDblSafty(NewAPIPoint3(i).Y), CDblSafty(NewAPIPoint3(i).X))
            NewAPIPoint3(i).X = basZumen.m2tX(lngValue1) + WorkPointR(i) * Cos(WorkPointThita(i) + lngValue6 * 3.141592 / 180)
            NewAPIPoint3(i).Y = basZumen.m2tY(lngValue2) - WorkPointR(i) * Sin(WorkPointThita(i) + lngValue6 * 3.141592 / 180)
        Next i

        ' ポイントセット
        Dim shortwork As Short
        Dim KosuW As Short
        shortwork = 0
        ' Each ConPointWork entry whose Face is "L" takes the next interior point in order. If
        ' entries 3, 7 and 9 are "L", they receive points 12, 13 and 14. Other entries keep their
        ' previous values.
        For i = 0 To 20
            If ConPointWork(i).Face = "L" Then
                RAPointWork(i).X = NewAPIPoint2(shortwork).X
                RAPointWork(i).Y = NewAPIPoint2(shortwork).Y
                zPointWork(i).X = NewAPIPoint3(shortwork).X
                zPointWork(i).Y = NewAPIPoint3(shortwork).Y

                shortwork = shortwork + 1
            End If
        Next

        lngValue5 = lngValue5_Save
        lngValue7 = lngValue7_Save
        If basZumen.gintPointDrawSw = 1 Then
            Debug.Print(basZumen.gintPointDrawSw)
        Else
            Call DrawKigou(hdc)
        End If
    End Sub

    ''' <summary>
    ''' The triangle's size comes from lngValue5, and it is rotated by lngValue6 about (lngValue1,
    ''' lngValue2). The label is always drawn horizontally beside it.
    ''' </summary>
    Private Sub DrawSymbolSensor(ByRef hdc As Integer)
        Dim hPen As Integer, ret0 As Integer, hBrush As Integer, ret1 As Integer
        Dim i As Short
        Dim WorkPointAPI(4) As basZumen.POINTAPI
        Dim WorkPointR(4) As Double
        Dim WorkPointThita(4) As Double
        Dim lngValue5_Save As Integer
        Dim intColors As Short
        Dim strColorCodes() As String
        Dim intColors2 As Short
        Dim sngFontsW As Single
        Dim intTextPosXKS1 As Integer
        Dim intTextPosYKS1 As Integer
        Dim intTextPosYKS2 As Integer
        Dim PText As String

        lngValue5_Save = lngValue5
        If sngValue9 = 0 Then
            sngValue9 = 1
        End If
        lngValue5 = lngValue5 * sngValue9
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
        End If

        strColorCodes = New String() {}
        intColors2 = 0
        intColors = basCommon.SplitStringByDelimiter(strStrings, strColorCodes, ",")

        ' The vertices, in converted units around the origin, are (-h,-h), (0,h) and (h,-h), where
        ' h is 0.8 times the converted half of lngValue5. For lngValue5 = 1000, h = 0.8 ×
        ' m2tW(500) horizontally.
        WorkPointAPI(0).X = (0 - basZumen.m2tW(lngValue5 / 2)) * 0.8
        WorkPointAPI(0).Y = (0 - basZumen.m2tH(lngValue5 / 2)) * 0.8
        WorkPointAPI(1).X = 0
        WorkPointAPI(1).Y = m2tH(lngValue5 / 2) * 0.8
        WorkPointAPI(2).X = basZumen.m2tW(lngValue5 / 2) * 0.8
        WorkPointAPI(2).Y = (0 - basZumen.m2tH(lngValue5 / 2)) * 0.8
        ' This uses the same polar rotation as the kitchen symbol's corners.
        For i = 0 To 2
            WorkPointR(i) = Sqrt(WorkPointAPI(i).X ^ 2 + WorkPointAPI(i).Y ^ 2)
            WorkPointThita(i) = basZumen.Atn2(CDblSafty(WorkPointAPI(i).Y), CDblSafty(WorkPointAPI(i).X))
            WorkPointAPI(i).X = basZumen.m2tX(lngValue1) + WorkPointR(i) * Cos(WorkPointThita(i) + lngValue6 * 3.141592 / 180)
            WorkPointAPI(i).Y = basZumen.m2tY(lngValue2) - WorkPointR(i) * Sin(WorkPointThita(i) + lngValue6 * 3.141592 / 180)
        Next i

        hPen = basZumen.CreatePen(basZumen.PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(Color.Black))
        ret0 = basZumen.SelectObject(hdc, hPen)
        hBrush = basZumen.CreateSolidBrush(RGB(247, 150, 70))
        ret1 = basZumen.SelectObject(hdc, hBrush)
        basZumen.Polygon(hdc, WorkPointAPI(0), 3)
        basZumen.SelectObject(hdc, ret1)
        basZumen.DeleteObject(hBrush)
        basZumen.SelectObject(hdc, ret0)
        basZumen.DeleteObject(hPen)

        sngFontsW = lngValue5 / 4 * 0.8
        intTextPosXKS1 = WorkPointAPI(2).Y - WorkPointAPI(1).Y
        intTextPosXKS1 = WorkPointAPI(3).X + intTextPosXKS1 / 5
        intTextPosYKS1 = WorkPointAPI(1).Y + intTextPosXKS1 / 2
        ' The font height is 0.8 times half of lngValue5, and the character width is half of that.
        ' For lngValue5 = 1000, these are m2tH(400) and m2tW(200).
        sngFontsW = lngValue5 / 2 * 0.8
        intTextPosXKS1 = WorkPointAPI(2).X + intTextPosXKS1 / 4
        Dim TextWidth As Short
        Dim TextHeight As Short
        Dim TextWork As String
        Dim LngText As Integer
        Dim LngTextOld As Integer

        PText = ""
        PText = "ｾﾝｻｰ"

        If Trim(PText) <> "" Then
            Dim MojiNumber As Short
            Dim AP(8) As basZumen.POINTAPI
            Dim WorkPointR2(8) As Double
            Dim WorkPointThita2(8) As Double
            Dim TextWork2 As String
            TextWork2 = PText
            ' The label box width is TextWidth times the character count, so a four-character
            ' label is four widths wide.
            MojiNumber = TextWork2.Length
            TextHeight = basZumen.m2tH(sngFontsW)
            TextWidth = basZumen.m2tW(sngFontsW / 2)
            Dim Xmax As Integer
            Dim Xmin As Integer
            Dim Ymax As Integer
            Dim Ymin As Integer
            Xmax = WorkPointAPI(0).X
            Xmin = WorkPointAPI(0).X
            Ymax = WorkPointAPI(0).Y
            Ymin = WorkPointAPI(0).Y
            ' The bounding box starts from the first corner, so it is correct for any screen
            ' coordinates.
            For i = 0 To 2
                If Xmax < WorkPointAPI(i).X Then Xmax = WorkPointAPI(i).X
                If Xmin > WorkPointAPI(i).X Then Xmin = WorkPointAPI(i).X
                If Ymax < WorkPointAPI(i).Y Then Ymax = WorkPointAPI(i).Y
                If Ymin > WorkPointAPI(i).Y Then Ymin = WorkPointAPI(i).Y
            Next
            Debug.Print(lngValue6)
            ' Only these exact angles put the label on the smaller-Y side of the triangle's
            ' bounding box; every other angle, such as 90, puts it on the larger-Y side. In both
            ' cases the box is centred horizontally. For Xmin = 100, Xmax = 160 and a 40-wide box,
            ' X = 100 - (20 - 30) = 110, which centres it at 130.
            Select Case lngValue6
                Case -180, -135, 135, 180, 225

                    intTextPosXKS1 = Xmin - (TextWidth * MojiNumber / 2 - (Xmax - Xmin) / 2)
                    intTextPosYKS2 = Ymin - basZumen.m2tH(1) - TextHeight
                    AP(0).X = intTextPosXKS1
                    AP(0).Y = intTextPosYKS2
                    AP(1).X = intTextPosXKS1 + TextWidth * MojiNumber
                    AP(1).Y = intTextPosYKS2
                    AP(2).X = intTextPosXKS1 + TextWidth * MojiNumber
                    AP(2).Y = intTextPosYKS2 + TextHeight
                    AP(3).X = intTextPosXKS1
                    AP(3).Y = intTextPosYKS2 + TextHeight
                Case Else
                    intTextPosXKS1 = Xmin - (TextWidth * MojiNumber / 2 - (Xmax - Xmin) / 2)
                    intTextPosYKS2 = Ymax + basZumen.m2tH(1)
                    AP(0).X = intTextPosXKS1
                    AP(0).Y = intTextPosYKS2
                    AP(1).X = intTextPosXKS1 + TextWidth * MojiNumber
                    AP(1).Y = intTextPosYKS2
                    AP(2).X = intTextPosXKS1 + TextWidth * MojiNumber
                    AP(2).Y = intTextPosYKS2 + TextHeight
                    AP(3).X = intTextPosXKS1
                    AP(3).Y = intTextPosYKS2 + TextHeight
            End Select
            ' The white filled box blanks out whatever lies under the label before the text is
            ' drawn.
            hPen = basZumen.CreatePen(basZumen.PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(Color.White))
            ret0 = basZumen.SelectObject(hdc, hPen)
            hBrush = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(Color.White))
            ret1 = basZumen.SelectObject(hdc, hBrush)
            basZumen.Polygon(hdc, AP(0), 4)
            basZumen.SelectObject(hdc, ret1)
            basZumen.DeleteObject(hBrush)
            basZumen.SelectObject(hdc, ret0)
            basZumen.DeleteObject(hPen)

            ' Escapement and orientation are 0, so the text stays horizontal whatever lngValue6
            ' is, and weight 700 makes it bold.
            LngText = basZumen.CreateFont(basZumen.m2tH(sngFontsW), basZumen.m2tW(sngFontsW / 2), 0, 0, 700, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
            LngTextOld = basZumen.SelectObject(hdc, LngText)

            TextWork = PText

            ' Mode 2 paints an opaque white background behind the glyphs. Afterwards the mode is
            ' set to 1 (transparent) rather than to whatever it was before. The length passed is
            ' the byte count from AnsiLenB.
            basZumen.SetBkMode(hdc, 2)
            basZumen.SetBkColor(hdc, RGB(255, 255, 255))
            basZumen.TextOut(hdc, intTextPosXKS1, intTextPosYKS2, TextWork, AnsiLenB(TextWork))
            basZumen.SetBkMode(hdc, 1)
            basZumen.SelectObject(hdc, LngTextOld)
            basZumen.DeleteObject(LngText)
        End If
        ' Only lngValue5 was scaled in this method, so it is the only field restored.
        lngValue5 = lngValue5_Save

    End Sub


End Class
