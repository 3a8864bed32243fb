' Draws a rotated air-terminal symbol onto a GDI device context. It draws a filled outer
' rectangle, then a white inner square when the square fits, then a black triangle and a thick
' stem line whose direction depends on whether strType is "Out". The shared fields lngValue5,
' lngValue7 and lngValue3 are scaled in place and restored at the end. Every point is built around
' the origin, rotated by lngValue6 degrees and moved to lngValue1/lngValue2 through m2tX/m2tY. It
' then copies rotated connection points into RAPointWork and zPointWork for face "L" slots and
' calls DrawKigou.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Friend Class Zukei
	
'UPGRADE_NOTE: str は strType にアップグレードされました。 ヘルプ参照
Private Sub DrawSymbolAirVHS(ByRef hdc As Integer, ByRef strType As String)
    
    Dim P(7) As basZumen.POINTAPI
    Dim Angle(7) As Double, R(7) As Double
    
    Dim hpen As Integer, hpen_P As Integer
    Dim hpenW As Integer, hpenW_P As Integer
    Dim hbrush As Integer, hbrush_P As Integer
    
    Dim intPenSize As Integer
    Dim Top As Short
    Dim karinesa As Short
    Dim lngDuctSikiriSizeMax As Integer
    
    Dim LX As Short
    Dim lngLX As Integer
    
    Dim i As Short

    Dim lngValue3_Z As Integer
    Dim lngValue5_Z As Integer
    Dim lngValue7_Z As Integer

    Dim RaCnt As Short

    lngValue5_Z = lngValue5
    lngValue7_Z = lngValue7
    lngValue3_Z = lngValue3
    
    ' A zero factor is written back as 1 so the multiplication below cannot collapse every size to
    ' zero.
    If sngValue9 = 0 Then sngValue9 = 1
        
    lngValue5 = CInt(CSng(lngValue5) * sngValue9)
    lngValue7 = CInt(CSng(lngValue7) * sngValue9)
    lngValue3 = CInt(CSng(lngValue3) * sngValue9)
        
    ' Scale_S is applied only above 1; for example lngValue5=100, sngValue9=1.5 and Scale_S=2 give
    ' 150, then 300.
    If Scale_S > 1 Then
        lngValue5 = CInt(CSng(lngValue5) * Scale_S)
        lngValue7 = CInt(CSng(lngValue7) * Scale_S)
        lngValue3 = CInt(CSng(lngValue3) * Scale_S)
    End If

'???  ±   SM(4)    ®?σ(4)

    P(0).x = 0 - m2tW(CInt(lngValue5 / 2))
    ' The rectangle corners are centred on the origin, with half-width lngValue5/2 and half-height
    ' lngValue7/2 converted by m2tW/m2tH.
    P(0).Y = 0 - m2tH(CInt(lngValue7 / 2))

    P(1).x = 0 - m2tW(CInt(lngValue5 / 2))
    P(1).Y = m2tH(CInt(lngValue7 / 2))

    P(2).x = m2tW(CInt(lngValue5 / 2))
    P(2).Y = m2tH(CInt(lngValue7 / 2))
    
    P(3).x = m2tW(CInt(lngValue5 / 2))
    P(3).Y = 0 - m2tH(CInt(lngValue7 / 2))

'???σ̈́³  SM(4)  ®?σ(4)

    lngLX = gintDuctPenSize100

    If lngGroopNo > 0 And lngGroopNo < 400 Then
        lngLX = lngValue3 * 2 / 3
    End If

    ' This assignment decides lngLX; for example lngValue3=288 gives 100.
    lngLX = lngValue3 / 288 * 100

    P(4).x = 0 - m2tW(CInt(lngLX / 2))
    P(4).Y = 0 - m2tH(CInt(lngLX / 2))

    P(5).x = 0 - m2tW(CInt(lngLX / 2))
    P(5).Y = m2tH(CInt(lngLX / 2))

    P(6).x = m2tW(CInt(lngLX / 2))
    P(6).Y = m2tH(CInt(lngLX / 2))
    
    P(7).x = m2tW(CInt(lngLX / 2))
    P(7).Y = 0 - m2tH(CInt(lngLX / 2))

    ' Each point is turned into a radius and an angle, and lngValue6 degrees are added. Y is
    ' subtracted because device Y grows downward, so (10,0) at 90 degrees lands 10 units above the
    ' centre.
    For i = 0 To 7
        R(i) = Sqrt(P(i).x ^ 2 + P(i).Y ^ 2)
        Angle(i) = Atn2(CDblSafty(P(i).Y), CDblSafty(P(i).x))

        P(i).x = m2tX(lngValue1) + R(i) * Cos(Angle(i) + lngValue6 * 3.141592 / 180)

        P(i).Y = m2tY(lngValue2) - R(i) * Sin(Angle(i) + lngValue6 * 3.141592 / 180)

    Next


'ͤΑ«
    hpen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
    hpen_P = SelectObject(hdc, hpen)
    ' The match on "Out" is exact, and any other value gets the pink fill.
    If strType = "Out" Then
        hbrush = CreateSolidBrush(RGB(0, 102, 255))
    Else
        hbrush = CreateSolidBrush(RGB(255, 139, 205))
    End If

    hbrush_P = SelectObject(hdc, hbrush)

    Polygon(hdc, P(0), 4)

    ' The previous objects are reselected before deletion, so no GDI object is deleted while it is
    ' still selected.
    Call SelectObject(hdc, hbrush_P)
    Call DeleteObject(hbrush)

    Call SelectObject(hdc, hpen_P)
    Call DeleteObject(hpen)


    ' The white inner square is drawn only when both outer sides exceed lngLX.
    If lngValue5 <= lngLX Or lngValue7 <= lngLX Then

        GoTo GoSeizuCheck
    End If

    hpen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
    hpen_P = SelectObject(hdc, hpen)

    hbrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
    hbrush_P = SelectObject(hdc, hbrush)

    Polygon(hdc, P(4), 4)

    Call SelectObject(hdc, hbrush_P)
    Call DeleteObject(hbrush)

    Call SelectObject(hdc, hpen_P)
    Call DeleteObject(hpen)

GoSeizuCheck:

    ' Index 88 is LOGPIXELSX. At 96 dpi, 2.25 rounds to a width of 2, and at 192 dpi, 4.5 rounds
    ' to 4 under banker's rounding.
    intPenSize = 2.25 * (1 * CInt(GetDeviceCaps(hdc, 88) / 96))

    hpen = CreatePen(0, intPenSize, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
    hpen_P = SelectObject(hdc, hpen)


    Top = 60
    karinesa = 0

    lngDuctSikiriSizeMax = lngValue3
    ' For example lngValue3=40 gives 50. A Short overflows once lngValue3 exceeds 26213.
    karinesa = lngValue3 / 0.8

    hpenW = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
    hpenW_P = SelectObject(hdc, hpenW)

    hbrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
    hbrush_P = SelectObject(hdc, hbrush)

    ' For "Out", the apex sits at the stem tip and the base lies 0.3*karinesa back toward the
    ' rectangle. With lngValue7=100 and lngValue3=40, that puts the apex at 90 and the base at 75.
    ' Otherwise the apex touches the rectangle edge at 50 and the base lies outward at 65.
    If strType = "Out" Then
        P(0).x = 0
        P(0).Y = m2tH(CInt((lngValue7) / 2 + lngDuctSikiriSizeMax))

        P(1).x = m2tW(CInt((karinesa) * 0.2))
        P(1).Y = m2tH(CInt((lngValue7) / 2 + lngDuctSikiriSizeMax - karinesa * 0.3))

        P(2).x = 0 - m2tW(CInt((karinesa) * 0.2))
        P(2).Y = m2tH(CInt((lngValue7) / 2 + lngDuctSikiriSizeMax - karinesa * 0.3))

        ' These final assignments leave each base corner 0.3*karinesa from the axis.
        P(1).x = m2tW(CInt((karinesa) * 0.3))
        P(2).x = 0 - m2tW(CInt((karinesa) * 0.3))

    Else
        P(0).x = 0
        P(0).Y = m2tH(CInt((lngValue7) / 2))

        P(1).x = m2tW(CInt((karinesa) * 0.2))
        P(1).Y = m2tH(CInt((lngValue7) / 2 + karinesa * 0.25))

        P(2).x = 0 - m2tW(CInt((karinesa) * 0.2))
        P(2).Y = m2tH(CInt((lngValue7) / 2 + karinesa * 0.25))

        P(1).x = m2tW(CInt((karinesa) * 0.3))
        P(1).Y = m2tH(CInt((lngValue7) / 2 + karinesa * 0.3))

        P(2).x = 0 - m2tW(CInt((karinesa) * 0.3))
        P(2).Y = m2tH(CInt((lngValue7) / 2 + karinesa * 0.3))

    End If

    For i = 0 To 2
        R(i) = Sqrt(P(i).x ^ 2 + P(i).Y ^ 2)
        Angle(i) = Atn2(CDblSafty(P(i).Y), CDblSafty(P(i).x))

        P(i).x = m2tX(lngValue1) + R(i) * Cos(Angle(i) + lngValue6 * 3.141592 / 180)

        P(i).Y = m2tY(lngValue2) - R(i) * Sin(Angle(i) + lngValue6 * 3.141592 / 180)

    Next

    ' The triangle gets a 1-pixel white outline and a black fill, while the thick pen waits in
    ' hpen_P.
    Polygon(hdc, P(0), 3)
    Call SelectObject(hdc, hbrush_P)
    Call DeleteObject(hbrush)

    Call SelectObject(hdc, hpenW_P)
    Call DeleteObject(hpenW)

    'Ν ³ΌμΑ°Α ±    
    If strType = "Out" Then
        P(0).x = 0
        P(0).Y = m2tH(CInt(lngValue7 / 2))
        P(1).x = 0
        P(1).Y = m2tH(CInt(lngValue7 / 2 + lngDuctSikiriSizeMax))
    Else
        P(0).x = 0
        P(0).Y = m2tH(CInt(lngValue7 / 2))
        P(1).x = 0
        P(1).Y = m2tH(CInt(lngValue7 / 2 + lngDuctSikiriSizeMax))
    End If

    For i = 0 To 1
        R(i) = Sqrt(P(i).x ^ 2 + P(i).Y ^ 2)
        Angle(i) = Atn2(CDblSafty(P(i).Y), CDblSafty(P(i).x))

        P(i).x = m2tX(lngValue1) + R(i) * Cos(Angle(i) + lngValue6 * 3.141592 / 180)

        P(i).Y = m2tY(lngValue2) - R(i) * Sin(Angle(i) + lngValue6 * 3.141592 / 180)

    Next

    MoveToEx(hdc, P(0).x, P(0).Y, P(3))
    LineTo(hdc, P(1).x, P(1).Y)

    Call SelectObject(hdc, hpen_P)
    Call DeleteObject(hpen)

    '? >g(inter)

    Dim RaPoint(10) As basZumen.POINTAPI, zPoint(10) As basZumen.POINTAPI

    ' Only entry 0 is seeded at the origin. RaPoint is rotated in model units around
    ' lngValue1/lngValue2, while zPoint is converted to device units.
    If Me.intFaceCnt_L > 0 Then
        i = 0
        RaPoint(0).x = 0
        RaPoint(0).Y = 0
        zPoint(0).x = RaPoint(0).x
        zPoint(0).Y = RaPoint(0).Y
    End If
    For i = 0 To intFaceCnt_L - 1
        R(i) = Sqrt(RaPoint(i).x ^ 2 + RaPoint(i).Y ^ 2)
        Angle(i) = Atn2(CDblSafty(RaPoint(i).Y), CDblSafty(RaPoint(i).x))

        RaPoint(i).x = lngValue1 + R(i) * Cos(Angle(i) + lngValue6 * 3.141592 / 180)
        RaPoint(i).Y = lngValue2 - R(i) * Sin(Angle(i) + lngValue6 * 3.141592 / 180)
    Next

    For i = 0 To intFaceCnt_L - 1
        zPoint(i).x = m2tW(zPoint(i).x)
        zPoint(i).Y = m2tH(zPoint(i).Y)
        R(i) = Sqrt(zPoint(i).x ^ 2 + zPoint(i).Y ^ 2)
        Angle(i) = Atn2(CDblSafty(zPoint(i).Y), CDblSafty(zPoint(i).x))
        zPoint(i).x = m2tX(lngValue1) + R(i) * Cos(Angle(i) + lngValue6 * 3.141592 / 180)
        zPoint(i).Y = m2tY(lngValue2) - R(i) * Sin(Angle(i) + lngValue6 * 3.141592 / 180)

    Next

    ' RaCnt stays 0 in this loop, so each of slots 0 to 20 whose Face is "L" receives entry 0.
    RaCnt = 0
    For i = 0 To 20
        If ConPointWork(i).Face = "L" Then
            RAPointWork(i).x = RaPoint(RaCnt).x
            RAPointWork(i).Y = RaPoint(RaCnt).Y

            zPointWork(i).x = zPoint(RaCnt).x
            zPointWork(i).Y = zPoint(RaCnt).Y

        End If

    Next
    ' The restored sizes leave the shared fields unscaled for DrawKigou and later callers.
    lngValue5 = lngValue5_Z
    lngValue7 = lngValue7_Z
    lngValue3 = lngValue3_Z

    DrawKigou(hdc)
End Sub

End Class
