' Draws a rotatable symbol onto a GDI device context: a blue pie, a thick stem line behind the
' center, and a black arrowhead at the center. Two type codes also add a disk, and the method then
' calls DrawKigou. It reads shared class fields: lngValue1 and lngValue2 give the center,
' lngValue5 the size, lngValue6 the angle in degrees and lngValue7 the type code. Each shape is
' laid out around the origin, converted to polar form, rotated by the angle and moved to the
' screen center. The same rotation fills the L-face entries of RAPointWork (model units) and
' zPointWork (device units).
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class Zukei

	''' <summary>
	''' lngValue5 is scaled in place while drawing and put back at the end.
	''' </summary>
	Private Sub DrawSymbolHoodSp(ByRef hdc As Integer)
        Dim p(4) As basZumen.POINTAPI
		Dim pp As Integer
        Dim R(4), Th(4) As Double
        Dim E As Short
		Dim SF As Integer
		Dim Size_S As Integer
		Dim Rotato_S As Integer
		Dim asc_S As Integer
		Dim Width_S As Short
        Dim PS(0) As String
        Dim i As Short
        Dim NA, EA As Integer
        Dim zPoint(), RAPoint() As basZumen.POINTAPI
        Dim strCnt As Short
        Dim KA As Short
		
		KA = 0
		i = basCommon.SplitStringByDelimiter(strStrings, PS, ",")
		
		Size_S = lngValue5
		
		' A zero factor is replaced in the field itself, so later calls also see 1 and the size
		' never collapses to zero.
		If sngValue9 = 0 Then sngValue9 = 1
		
		lngValue5 = lngValue5 * sngValue9
		' Example: size 100, factor 1.5 and Scale_S 2 give lngValue5 = 300; a Scale_S of 1 or less
		' adds no scaling.
		If Scale_S > 1 Then
			lngValue5 = lngValue5 * Scale_S
		End If
		
		KA = lngValue7
		'Calcation Factor
		p(0).X = basZumen.m2tW(lngValue5)
		' The pie's bounding box spans 0..L in X and ±L/2 in Y, a circle of diameter L just ahead
		' of the center. p(2) and p(3) are the radial end points at (L/2, ±L/2).
		p(0).Y = basZumen.m2tW(lngValue5 / 2)
		p(1).X = 0
		p(1).Y = 0 - basZumen.m2tW(lngValue5 / 2)
		p(2).X = basZumen.m2tW(lngValue5 / 2)
		p(2).Y = basZumen.m2tW(lngValue5 / 2)
		p(3).X = basZumen.m2tW(lngValue5 / 2)
		p(3).Y = 0 - basZumen.m2tW(lngValue5 / 2)
		
        ' For diagonal angles the radial points are stretched by √2 to radius L. Example, 100
        ' pixels at 45°: p(2) ends at (cx, cy−100) and p(3) at (cx+100, cy), an axis-aligned
        ' square that later becomes the box.
        Select Case lngValue6
            Case -45, -135, 45, 135
                p(2).X = p(2).X * System.Math.Sqrt(2)
                p(2).Y = p(2).Y * System.Math.Sqrt(2)
                p(3).X = p(3).X * System.Math.Sqrt(2)
                p(3).Y = p(3).Y * System.Math.Sqrt(2)
        End Select

        'Rotato
        For E = 0 To 3
            ' Takes each point's radius and angle about the origin, adds lngValue6 in radians,
            ' then offsets by the screen center. Y is subtracted so a positive angle turns
            ' counterclockwise on screen.
            R(E) = System.Math.Sqrt(p(E).X ^ 2 + p(E).Y ^ 2)
            Th(E) = basZumen.Atn2(basCommon.CDblSafty(p(E).Y), basCommon.CDblSafty(p(E).X))
            p(E).X = basZumen.m2tX(lngValue1) + R(E) * System.Math.Cos(Th(E) + lngValue6 * 3.141592 / 180)
            p(E).Y = basZumen.m2tY(lngValue2) - R(E) * System.Math.Sin(Th(E) + lngValue6 * 3.141592 / 180)
        Next E

        ' At 45° the rotated box corners no longer bound the circle, so the rotated radial points
        ' replace them. At multiples of 90° the rotated corners still bound it.
        Select Case lngValue6
            Case -45, -135, 45, 135
                p(0).X = p(2).X
                p(0).Y = p(2).Y
                p(1).X = p(3).X
                p(1).Y = p(3).Y
        End Select


        'Color Setting
        pp = basZumen.CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        ' Each GDI object is selected and used, then the previous object is selected back before
        ' the new one is deleted; every shape below keeps this order.
        NA = basZumen.SelectObject(hdc, pp)
        EA = basZumen.CreateSolidBrush(RGB(0, 102, 255))
        SF = basZumen.SelectObject(hdc, EA)
        basZumen.Pie(hdc, p(0).X, p(0).Y, p(1).X, p(1).Y, p(2).X, p(2).Y, p(3).X, p(3).Y)
        basZumen.SelectObject(hdc, SF)
        basZumen.DeleteObject(EA)
        basZumen.SelectObject(hdc, NA)
        basZumen.DeleteObject(pp)

        'Color Reset
        Dim LogPixelsX As Integer = basZumen.GetDeviceCaps(hdc, 88) / 96
        Dim LW As Integer = 2.25 * (1 * LogPixelsX)
        pp = basZumen.CreatePen(0, LW, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        NA = basZumen.SelectObject(hdc, pp)

        '45 Degree Rotato
        p(0).X = -basZumen.m2tW(lngValue5)
        ' The stem runs from L behind the center to the center, on the side opposite the pie.
        p(0).Y = 0
        p(1).X = 0
        p(1).Y = 0

        Select Case lngValue6
            Case -45, -135, 45, 135
                p(0).X = -basZumen.m2tW(lngValue5) + System.Math.Sqrt(2)
                p(1).X = System.Math.Sqrt(2)
        End Select

        For E = 0 To 2
            R(E) = System.Math.Sqrt(p(E).X ^ 2 + p(E).Y ^ 2)
            Th(E) = basZumen.Atn2(basCommon.CDblSafty(p(E).Y), basCommon.CDblSafty(p(E).X))
            p(E).X = basZumen.m2tX(lngValue1) + R(E) * System.Math.Cos(Th(E) + lngValue6 * 3.141592 / 180)
            p(E).Y = basZumen.m2tY(lngValue2) - R(E) * System.Math.Sin(Th(E) + lngValue6 * 3.141592 / 180)
        Next E

        ' MoveToEx writes the previous pen position into p(2), so p(2) is only scratch here.
        basZumen.MoveToEx(hdc, p(0).X, p(0).Y, p(2))
        basZumen.LineTo(hdc, p(1).X, p(1).Y)

        basZumen.SelectObject(hdc, NA)
        basZumen.DeleteObject(pp)
		
		'Lastf Triangle
		pp = basZumen.CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
		NA = basZumen.SelectObject(hdc, pp)
		EA = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
		SF = basZumen.SelectObject(hdc, EA)
		
		' Arrowhead with its tip at the center and its base 0.3·L behind, 0.4·L wide. X goes
		' through m2tW and Y through m2tH.
		p(0).X = 0
		p(0).Y = 0
		p(1).X = 0 - basZumen.m2tW(lngValue5 * 0.3)
		p(1).Y = basZumen.m2tH(lngValue5 * 0.2)
		p(2).X = 0 - basZumen.m2tW(lngValue5 * 0.3)
		p(2).Y = 0 - basZumen.m2tH(lngValue5 * 0.2)
		
        For E = 0 To 2
            R(E) = System.Math.Sqrt(p(E).X ^ 2 + p(E).Y ^ 2)
            Th(E) = basZumen.Atn2(basCommon.CDblSafty(p(E).Y), basCommon.CDblSafty(p(E).X))
			p(E).X = basZumen.m2tX(lngValue1) + R(E) * System.Math.Cos(Th(E) + lngValue6 * 3.141592 / 180)
			p(E).Y = basZumen.m2tY(lngValue2) - R(E) * System.Math.Sin(Th(E) + lngValue6 * 3.141592 / 180)
        Next E

        basZumen.Polygon(hdc, p(0), 3)
		
		Call basZumen.SelectObject(hdc, SF)
		Call basZumen.DeleteObject(EA)
		Call basZumen.SelectObject(hdc, NA)
		Call basZumen.DeleteObject(pp)
		
		'Instalation Place
		
		'Base Folder Joint
		ReDim RAPoint(10)
		ReDim zPoint(10)
		' With any L face, points 0 and 1 both start L/2 ahead of the center in model units; only
		' point 1 gets the diagonal √2 stretch.
		If intFaceCnt_L > 0 Then
			E = 0
			RAPoint(0).X = lngValue5 / 2
			RAPoint(0).Y = 0
			RAPoint(1).X = lngValue5 / 2
			RAPoint(1).Y = 0

            Select Case lngValue6
                Case -45, -135, 45, 135
                    RAPoint(1).X = RAPoint(1).X * System.Math.Sqrt(2)
                    RAPoint(1).Y = RAPoint(1).Y * System.Math.Sqrt(2)
            End Select

            zPoint(0).X = RAPoint(0).X
            zPoint(0).Y = RAPoint(0).Y
            zPoint(1).X = RAPoint(1).X
            zPoint(1).Y = RAPoint(1).Y

        End If

        ' The bound equals intFaceCnt_L, so one more point than the face count is rotated. With no
        ' L faces only point 0, still at the origin, is rotated and lands on the center.
        For E = 0 To intFaceCnt_L - 1 + 1
            R(E) = System.Math.Sqrt(RAPoint(E).X ^ 2 + RAPoint(E).Y ^ 2)
            Th(E) = basZumen.Atn2(basCommon.CDblSafty(RAPoint(E).Y), basCommon.CDblSafty(RAPoint(E).X))
            RAPoint(E).X = lngValue1 + R(E) * Math.Cos(Th(E) + lngValue6 * 3.141592 / 180)
            RAPoint(E).Y = lngValue2 - R(E) * System.Math.Sin(Th(E) + lngValue6 * 3.141592 / 180)
        Next E

        ' zPoint is converted to device units first and then rotated about the screen center,
        ' which makes it the device-space twin of RAPoint.
        For E = 0 To intFaceCnt_L - 1 + 1
            zPoint(E).X = basZumen.m2tW(zPoint(E).X)
            zPoint(E).Y = basZumen.m2tH(zPoint(E).Y)
            R(E) = System.Math.Sqrt(zPoint(E).X ^ 2 + zPoint(E).Y ^ 2)
            Th(E) = basZumen.Atn2(basCommon.CDblSafty(zPoint(E).Y), basCommon.CDblSafty(zPoint(E).X))
            zPoint(E).X = basZumen.m2tX(lngValue1) + R(E) * System.Math.Cos(Th(E) + lngValue6 * 3.141592 / 180)
            zPoint(E).Y = basZumen.m2tY(lngValue2) - R(E) * System.Math.Sin(Th(E) + lngValue6 * 3.141592 / 180)
        Next E

        ' Example, L = 100 at 45°: point 1 at about (70.7, 0) rotates to about (+50, −50) from the
        ' center, the center of the diagonal pie box. So the joint sits at the pie circle's
        ' center, as it does at other angles.
        Select Case lngValue6
            Case -45, -135, 45, 135
                RAPoint(0).X = RAPoint(1).X
                RAPoint(0).Y = RAPoint(1).Y
                zPoint(0).X = zPoint(1).X
                zPoint(0).Y = zPoint(1).Y
        End Select

        ' strCnt stays 0, so every entry 0..20 whose Face is "L" receives point 0.
        strCnt = 0
		For E = 0 To 20
            If ConPointWork(E).Face = "L" Then
                RAPointWork(E).X = RAPoint(strCnt).X
                RAPointWork(E).Y = RAPoint(strCnt).Y
                zPointWork(E).X = zPoint(strCnt).X
                zPointWork(E).Y = zPoint(strCnt).Y
			End If
		Next E
		
        'Silaser Disk
        If KA = 41 Or KA = 42 Then
            ' Type 41 gets a white disk and 42 a purple one.
            pp = basZumen.CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
            NA = basZumen.SelectObject(hdc, pp)
            Select Case KA
                Case 41
                    EA = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
                Case 42
                    EA = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Purple))
            End Select
            SF = basZumen.SelectObject(hdc, EA)
            ' Example, L = 100: Rotato_S becomes 65, then 78. Width_S = m2tW(26) is the disk
            ' radius and asc_S = 13, so the disk center sits 63 model units ahead.
            Rotato_S = 0.652 * lngValue5
            asc_S = 0
            Rotato_S = Rotato_S * 1.2
            Width_S = basZumen.m2tW(Rotato_S / 3)
            asc_S = Rotato_S / 3 / 2
            p(0).X = basZumen.m2tW(lngValue5 / 2 + asc_S)
            p(0).Y = 0
            p(1).X = basZumen.m2tW(lngValue5 / 2 + asc_S)
            p(1).Y = 0

            ' Uses the same √2 stretch and replacement as the joints for diagonal angles.
            Select Case lngValue6
                Case -45, -135, 45, 135
                    p(1).X = p(1).X * System.Math.Sqrt(2)
                    p(1).Y = p(1).Y * System.Math.Sqrt(2)
            End Select

            For E = 0 To 1
                R(E) = System.Math.Sqrt(p(E).X ^ 2 + p(E).Y ^ 2)
                Th(E) = basZumen.Atn2(basCommon.CDblSafty(p(E).Y), basCommon.CDblSafty(p(E).X))
                p(E).X = basZumen.m2tX(lngValue1) + R(E) * System.Math.Cos(Th(E) + lngValue6 * 3.141592 / 180)
                p(E).Y = basZumen.m2tY(lngValue2) - R(E) * System.Math.Sin(Th(E) + lngValue6 * 3.141592 / 180)
            Next E

            Select Case lngValue6
                Case -45, -135, 45, 135
                    p(0).X = p(1).X
                    p(0).Y = p(1).Y
            End Select
            E = 0
            ' An Ellipse with a square box of half-size Width_S draws a circle centered on p(0).
            basZumen.Ellipse(hdc, p(E).X - Width_S, p(E).Y - Width_S, p(E).X + Width_S, p(E).Y + Width_S)

            Call basZumen.SelectObject(hdc, SF)
            Call basZumen.DeleteObject(EA)
            Call basZumen.SelectObject(hdc, NA)
            Call basZumen.DeleteObject(pp)
        End If

        ' Restoring the size keeps the factors from compounding on the next draw and gives
        ' DrawKigou the unscaled lngValue5.
        lngValue5 = Size_S

        DrawKigou(hdc)

    End Sub
End Class
