' Draws a curved segment shape on a GDI device context and supplies its drag handles and small
' selection squares. The shape's start (lngValue1/2), end (lngValue3/4) and control point
' (lngValue5/6) are model coordinates, converted through m2tX/m2tY every time a point is drawn.
' DrawBezier_Old paints in layers: an optional dotted guide triangle, then a wide white underlay,
' then a narrower coloured stroke over the same path. The colour comes from a code field in
' strStrings or from strColorCodeName. Each pen or brush is created, selected, used, and then the
' previous object is reselected before the new one is deleted, so nothing stays selected or leaks
' between layers.
Option Strict Off
Option Explicit On

Partial Friend Class Zukei

    ''' <summary>
    ''' VB array bounds are inclusive, so these hold 101, 21 and 21 elements (indexes 0 to 100 and 0
    ''' to 20).
    ''' </summary>
    Public zPointWork(100) As basZumen.POINTAPI
    Public RAPointWork(20) As basZumen.POINTAPI
    Public ConPointWork(20) As basZumen.POINTPROP

    ''' <summary>
    ''' Paints the shape selected by lngValue7. The white underlay pen is always wider than the
    ''' coloured pen chosen later for the same case, so a thin white rim shows on each side of the
    ''' coloured stroke.
    ''' </summary>
    Private Sub DrawBezier_Old(ByRef hdc As Integer)
        Dim lngWidth As Integer
        Dim hPen, hOldPen As Integer
        Dim pts(3) As basZumen.POINTAPI
        ' Device capability 88 divided by 96, rounded by CInt with banker's rounding: 96 gives 1,
        ' 120 gives 1.25 and so 1, 144 gives 1.5 and so 2. Every pen width below scales with this
        ' value.
        Dim intScale As Integer = CInt(basZumen.GetDeviceCaps(hdc, 88) / 96)

        ' These numbers match the h-suffixed ZukeiSubType members plus 23 and 25. For them, a
        ' dotted lime triangle joins start, end, control point and start again, showing where the
        ' control point lies.
        Select Case lngValue7
            Case 13, 14, 15, 16, 17, 18, 19, 20, 21, 23, 25
                hPen = basZumen.CreatePen(basZumen.PS_DOT, 1, ColorTranslator.ToOle(Color.Lime))
                hOldPen = basZumen.SelectObject(hdc, hPen)
                ' MoveToEx writes the previous pen position into pts(0); that value is discarded
                ' because pts(0) is reassigned before any later use.
                basZumen.MoveToEx(hdc, basZumen.m2tX(lngValue1), basZumen.m2tY(lngValue2), pts(0))
                basZumen.LineTo(hdc, basZumen.m2tX(lngValue3), basZumen.m2tY(lngValue4))
                basZumen.LineTo(hdc, basZumen.m2tX(lngValue5), basZumen.m2tY(lngValue6))
                basZumen.LineTo(hdc, basZumen.m2tX(lngValue1), basZumen.m2tY(lngValue2))
                basZumen.SelectObject(hdc, hOldPen)
                basZumen.DeleteObject(hPen)
        End Select

        ' Zero draws nothing, but the dotted guide above has already been skipped for it, because
        ' 0 is not in that list.
        If lngValue7 = 0 Then Exit Sub

        ' Underlay width, in cases paired as ZukeiSubType N and its h variant. Example with
        ' intScale 1: case 4 gives CInt(3.375) = 3, and case 8 gives CInt(9) = 9. Values in no
        ' case, such as 1 to 3, leave lngWidth at 0, and GDI draws a width-0 pen one pixel wide.
        Select Case lngValue7
            Case 4, 13
                lngWidth = CInt(2.25 * (1.5 * intScale))
            Case 22, 23
                lngWidth = CInt(2.25 * (1.5 * intScale))
            Case 5, 14
                If strStrings = "" Then
                    lngWidth = CInt(2.25 * (1 * intScale))
                Else
                    lngWidth = CInt(2.25 * (3 * intScale))
                End If
            Case 6, 15
                lngWidth = CInt(2.25 * (3 * intScale))
            Case 7, 16
                If strStrings = "" Then
                    lngWidth = CInt(1.5 * (1.5 + 1.5 * intScale))
                Else
                    lngWidth = CInt(2.25 * (3 * intScale))
                End If
            Case 24, 25
                lngWidth = CInt(1.5 * (1.5 + 1.5 * intScale))
            Case 8, 17
                lngWidth = CInt(2.25 * (4 * intScale))
            Case 9, 18
                lngWidth = CInt(2.25 * (4 * intScale))
            Case 10, 19
                lngWidth = CInt(2.25 * (4 * intScale))
            Case 11, 20
                lngWidth = CInt(2.25 * (4 * intScale))
            Case 12, 21
                lngWidth = CInt(2.25 * (3 * intScale))
        End Select

        hPen = basZumen.CreatePen(0, lngWidth, ColorTranslator.ToOle(Color.White))
        hOldPen = basZumen.SelectObject(hdc, hPen)

        Dim intCount As Short
        Dim strItems() As String
        Dim strCode As String

        ' For 24, the four polygon points are start, start, start and end, so the outline is just
        ' start to end and back. Polygon also fills with whatever brush the DC currently holds.
        If lngValue7 = 24 Then
            pts(0).X = basZumen.m2tX(lngValue1)
            pts(0).Y = basZumen.m2tY(lngValue2)
            pts(1).X = basZumen.m2tX(lngValue1)
            pts(1).Y = basZumen.m2tY(lngValue2)
            pts(2).X = basZumen.m2tX(lngValue1)
            pts(2).Y = basZumen.m2tY(lngValue2)
            pts(3).X = basZumen.m2tX(lngValue3)
            pts(3).Y = basZumen.m2tY(lngValue4)
            basZumen.Polygon(hdc, pts(0), 4)
        Else
            ' PolyDraw type codes 6, 2 and 2 are one move-to followed by two line-to steps. This
            ' draws the straight polyline start, control point, end; the fourth slot is unused
            ' because the count is 3.
            Dim bytTypes(3) As Byte
            pts(0).X = basZumen.m2tX(lngValue1)
            pts(0).Y = basZumen.m2tY(lngValue2)
            pts(1).X = basZumen.m2tX(lngValue5)
            pts(1).Y = basZumen.m2tY(lngValue6)
            pts(2).X = basZumen.m2tX(lngValue3)
            pts(2).Y = basZumen.m2tY(lngValue4)
            bytTypes(0) = 6
            bytTypes(1) = 2
            bytTypes(2) = 2
            basZumen.PolyDraw(hdc, pts(0), bytTypes(0), 3)
        End If

        basZumen.SelectObject(hdc, hOldPen)
        basZumen.DeleteObject(hPen)

        ' Width of the coloured stroke, narrower than the underlay. With intScale 1, case 4 gives
        ' CInt(2.25) = 2 against the underlay's 3, and case 8 gives CInt(5.5) = 6 against 9.
        Select Case lngValue7
            Case 4, 13
                lngWidth = CInt(1.5 * (1.5 * intScale))
            Case 22, 23
                lngWidth = CInt(1.5 * (1.5 * intScale))
            Case 5, 14
                If strStrings = "" Then
                    lngWidth = CInt(1.5 * (1 * intScale))
                Else
                    lngWidth = CInt(1.5 * (3 * intScale))
                End If
            Case 6, 15
                lngWidth = CInt(1.5 * (3 * intScale))
            Case 7, 16
                If strStrings = "" Then
                    lngWidth = CInt(1.5 + 1.5 * intScale)
                Else
                    lngWidth = CInt(1.5 + 3 * intScale)
                End If
            Case 24, 25
                lngWidth = CInt(1.5 + 1.5 * intScale)
            Case 8, 17
                lngWidth = CInt(1.5 + 4 * intScale)
            Case 9, 18
                lngWidth = CInt(1.5 + 4 * intScale)
            Case 10, 19
                lngWidth = CInt(1.5 + 4 * intScale)
            Case 11, 20
                lngWidth = CInt(1.5 + 4 * intScale)
            Case 12, 21
                lngWidth = CInt(1.5 + 4 * intScale)
        End Select

        ' The colour code is the eighth comma-separated field of strStrings (index 7), so a
        ' non-blank strStrings must split into at least eight items. A blank or whitespace-only
        ' string leaves the code empty.
        strItems = New String() {}
        strCode = ""
        If Trim(strStrings) <> "" Then
            intCount = basCommon.SplitStringByDelimiter(strStrings, strItems, ",")
            strCode = strItems(7)
        End If

        ' Codes are matched exactly and case-sensitively. An empty code and "999" both give black,
        ' and any unlisted code gives pink.
        Select Case strCode
            Case "D0", "D1", "D2", "D3", "D4"
                hPen = basZumen.CreatePen(0, lngWidth, ColorTranslator.ToOle(Color.Blue))
            Case "F0", "F1", "F2", "F3"
                hPen = basZumen.CreatePen(0, lngWidth, ColorTranslator.ToOle(Color.Lime))
            Case "S0", "S1", "S2"
                hPen = basZumen.CreatePen(0, lngWidth, ColorTranslator.ToOle(Color.Green))
            Case "N0", "N1", "N2", "N3", "N4"
                hPen = basZumen.CreatePen(0, lngWidth, ColorTranslator.ToOle(Color.Purple))
            Case "Z0", "Z1", "Z2", "Z9"
                hPen = basZumen.CreatePen(0, lngWidth, ColorTranslator.ToOle(Color.DarkBlue))
            Case "X1"
                hPen = basZumen.CreatePen(0, lngWidth, ColorTranslator.ToOle(Color.Cyan))
            Case "Y1", "Y2", "Y3"
                hPen = basZumen.CreatePen(0, lngWidth, ColorTranslator.ToOle(Color.Red))
            Case ""
                hPen = basZumen.CreatePen(0, lngWidth, ColorTranslator.ToOle(Color.Black))
            Case "999"
                hPen = basZumen.CreatePen(0, lngWidth, ColorTranslator.ToOle(Color.Black))
            Case "X0", "Y0"
                hPen = basZumen.CreatePen(0, lngWidth, ColorTranslator.ToOle(Color.Cyan))
            Case Else
                hPen = basZumen.CreatePen(0, lngWidth, ColorTranslator.ToOle(Color.Pink))
        End Select

        ' Only a truly empty strStrings reaches this override. A whitespace-only value passes the
        ' Trim test above with an empty code, so it keeps the black pen and skips this block.
        ' hOldPen temporarily holds the pen just made, so it can be compared below.
        If strStrings = "" Then
            hOldPen = hPen
            Select Case lngValue7
                Case 5, 14
                    lngWidth = CInt(1.5 * (1 * intScale))
                Case 7, 16
                    lngWidth = CInt(1.5 + 1.5 * intScale)
                Case 24, 25
                    lngWidth = CInt(1.5 + 1.5 * intScale)
            End Select
            If lngValue7 = 24 Or lngValue7 = 25 Then
                ' A name outside this list leaves hPen as the black pen made above, because an
                ' empty strStrings always yields the empty code.
                Select Case strColorCodeName
                    Case "Purple", ""
                        hPen = basZumen.CreatePen(0, lngWidth, ColorTranslator.ToOle(Color.Purple))
                    Case "Plum"
                        hPen = basZumen.CreatePen(0, lngWidth, ColorTranslator.ToOle(Color.Plum))
                    Case "DarkOrange"
                        hPen = basZumen.CreatePen(0, lngWidth, ColorTranslator.ToOle(Color.DarkOrange))
                    Case "Pink"
                        hPen = basZumen.CreatePen(0, lngWidth, ColorTranslator.ToOle(Color.Pink))
                    Case "Gold"
                        hPen = basZumen.CreatePen(0, lngWidth, ColorTranslator.ToOle(Color.Gold))
                    Case "YellowGreen"
                        hPen = basZumen.CreatePen(0, lngWidth, ColorTranslator.ToOle(Color.YellowGreen))
                End Select
            Else
                hPen = basZumen.CreatePen(0, lngWidth, ColorTranslator.ToOle(Color.DarkBlue))
            End If
            ' The black pen is deleted only when it was replaced. When no colour name matched, it
            ' is still the pen about to be selected and must survive.
            If hPen <> hOldPen Then basZumen.DeleteObject(hOldPen)
        End If

        hOldPen = basZumen.SelectObject(hdc, hPen)

        ' With the setting at 1, the four points start, control, control, end form a cubic Bézier
        ' whose two inner control points coincide, so the curve bends toward lngValue5/6 but does
        ' not pass through it. Any other setting draws the straight two-segment polyline through
        ' the control point instead.
        If basFanPlanning.gIni.intDuctLineCurv = 1 Then
            pts(0).X = basZumen.m2tX(lngValue1)
            pts(0).Y = basZumen.m2tY(lngValue2)
            pts(1).X = basZumen.m2tX(lngValue5)
            pts(1).Y = basZumen.m2tY(lngValue6)
            pts(2).X = basZumen.m2tX(lngValue5)
            pts(2).Y = basZumen.m2tY(lngValue6)
            pts(3).X = basZumen.m2tX(lngValue3)
            pts(3).Y = basZumen.m2tY(lngValue4)
            basZumen.PolyBezier(hdc, pts(0), 4)
        Else
            Dim bytTypes2(3) As Byte
            pts(0).X = basZumen.m2tX(lngValue1)
            pts(0).Y = basZumen.m2tY(lngValue2)
            pts(1).X = basZumen.m2tX(lngValue5)
            pts(1).Y = basZumen.m2tY(lngValue6)
            pts(2).X = basZumen.m2tX(lngValue3)
            pts(2).Y = basZumen.m2tY(lngValue4)
            bytTypes2(0) = 6
            bytTypes2(1) = 2
            bytTypes2(2) = 2
            basZumen.PolyDraw(hdc, pts(0), bytTypes2(0), 3)
        End If

        ' The DC's previous pen is restored before the coloured pen is deleted, so a pen is never
        ' deleted while still selected.
        basZumen.SelectObject(hdc, hOldPen)
        basZumen.DeleteObject(hPen)
    End Sub

    ''' <summary>
    ''' Draws the same degenerate start-to-end polygon as subtype 24, but with whatever pen and
    ''' brush the DC already has selected; no pen width, colour or curve setting applies.
    ''' </summary>
    Private Sub DrawBezier3(ByRef hdc As Integer)
        Dim hPen As Integer = 0
        Dim hOldPen As Integer = 0
        Dim pts(3) As basZumen.POINTAPI
        Dim intScale As Integer = CInt(basZumen.GetDeviceCaps(hdc, 88) / 96)

        pts(0).X = basZumen.m2tX(lngValue1)
        pts(0).Y = basZumen.m2tY(lngValue2)
        pts(1).X = basZumen.m2tX(lngValue1)
        pts(1).Y = basZumen.m2tY(lngValue2)
        pts(2).X = basZumen.m2tX(lngValue1)
        pts(2).Y = basZumen.m2tY(lngValue2)
        pts(3).X = basZumen.m2tX(lngValue3)
        pts(3).Y = basZumen.m2tY(lngValue4)
        basZumen.Polygon(hdc, pts(0), 4)
        basZumen.SelectObject(hdc, hOldPen)
        basZumen.DeleteObject(hPen)
    End Sub

    ''' <summary>
    ''' Appends three handles in the order Start, End, Control, matching the start, end and control
    ''' coordinates used when drawing. Each handle is a new object, so the collection never shares
    ''' one instance between entries.
    ''' </summary>
    Private Sub GetSizeHandlesBezier(ByRef colHandles As Collection)
        Dim objHandle As SizeHandle = New SizeHandle()
        objHandle.lngX = lngValue1
        objHandle.lngY = lngValue2
        objHandle.strType = "Start"
        objHandle.intMousePointer = 2
        colHandles.Add(objHandle)
        objHandle = Nothing

        objHandle = New SizeHandle()
        objHandle.lngX = lngValue3
        objHandle.lngY = lngValue4
        objHandle.strType = "End"
        objHandle.intMousePointer = 2
        colHandles.Add(objHandle)
        objHandle = Nothing

        objHandle = New SizeHandle()
        objHandle.lngX = lngValue5
        objHandle.lngY = lngValue6
        objHandle.strType = "Control"
        objHandle.intMousePointer = 2
        colHandles.Add(objHandle)
        objHandle = Nothing
    End Sub

    ''' <summary>
    ''' Same as GetSizeHandlesBezier but without the Control handle, since DrawBezier3 uses only the
    ''' start and end points.
    ''' </summary>
    Private Sub GetSizeHandlesBezier3(ByRef colHandles As Collection)
        Dim objHandle As SizeHandle = New SizeHandle()
        objHandle.lngX = lngValue1
        objHandle.lngY = lngValue2
        objHandle.strType = "Start"
        objHandle.intMousePointer = 2
        colHandles.Add(objHandle)
        objHandle = Nothing

        objHandle = New SizeHandle()
        objHandle.lngX = lngValue3
        objHandle.lngY = lngValue4
        objHandle.strType = "End"
        objHandle.intMousePointer = 2
        colHandles.Add(objHandle)
        objHandle = Nothing
    End Sub

    ''' <summary>
    ''' Draws a handle marker centred on device point lngX, lngY: a one-pixel square outline in a
    ''' contrasting colour, then a filled square inside it in lngColor. Only white, black and red
    ''' get a pen and brush created here.
    ''' </summary>
    Private Sub DrawSelectingBox(ByRef hdc As Integer, ByRef lngX As Integer, ByRef lngY As Integer, ByRef lngColor As Integer)
        Dim hPen As Integer = 0
        Dim hBrush As Integer = 0
        Dim hOldObj As Integer = 0
        Dim ptOld As basZumen.POINTAPI
        Dim rc As basFanPlanning.RECT

        ' White markers get a black outline; black and red markers get a white one, so the marker
        ' stays visible against a fill of the same colour.
        Select Case lngColor
            Case ColorTranslator.ToOle(Color.White)
                hPen = basZumen.CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
                hOldObj = basZumen.SelectObject(hdc, hPen)
            Case ColorTranslator.ToOle(Color.Black), ColorTranslator.ToOle(Color.Red)
                hPen = basZumen.CreatePen(0, 1, ColorTranslator.ToOle(Color.White))
                hOldObj = basZumen.SelectObject(hdc, hPen)
        End Select

        ' intType 14 to 16 and 19 to 22 get a 5×5 outline (offsets −2 to +2); every other type
        ' gets 7×7 (−3 to +3).
        If intType = 14 Or intType = 15 Or intType = 16 Then
            basZumen.MoveToEx(hdc, lngX - 2, lngY - 2, ptOld)
            basZumen.LineTo(hdc, lngX + 2, lngY - 2)
            basZumen.LineTo(hdc, lngX + 2, lngY + 2)
            basZumen.LineTo(hdc, lngX - 2, lngY + 2)
            basZumen.LineTo(hdc, lngX - 2, lngY - 2)
        ElseIf intType = 19 Or intType = 20 Or intType = 21 Or intType = 22 Then
            basZumen.MoveToEx(hdc, lngX - 2, lngY - 2, ptOld)
            basZumen.LineTo(hdc, lngX + 2, lngY - 2)
            basZumen.LineTo(hdc, lngX + 2, lngY + 2)
            basZumen.LineTo(hdc, lngX - 2, lngY + 2)
            basZumen.LineTo(hdc, lngX - 2, lngY - 2)
        Else
            basZumen.MoveToEx(hdc, lngX - 3, lngY - 3, ptOld)
            basZumen.LineTo(hdc, lngX + 3, lngY - 3)
            basZumen.LineTo(hdc, lngX + 3, lngY + 3)
            basZumen.LineTo(hdc, lngX - 3, lngY + 3)
            basZumen.LineTo(hdc, lngX - 3, lngY - 3)
        End If

        basZumen.SelectObject(hdc, hOldObj)
        basZumen.DeleteObject(hPen)

        Select Case lngColor
            Case ColorTranslator.ToOle(Color.White)
                hBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.White))
                hOldObj = basZumen.SelectObject(hdc, hBrush)
            Case ColorTranslator.ToOle(Color.Black)
                hBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Black))
                hOldObj = basZumen.SelectObject(hdc, hBrush)
            Case ColorTranslator.ToOle(Color.Red)
                hBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Red))
                hOldObj = basZumen.SelectObject(hdc, hBrush)
        End Select

        ' FillRect leaves out the right and bottom edges. The small rectangle therefore fills
        ' pixels lngX−1 to lngX+1 (3×3) inside the 5×5 outline, and the large one fills lngX−2 to
        ' lngX+2 (5×5) inside the 7×7 outline, leaving the outline visible.
        If intType = 14 Or intType = 15 Or intType = 16 Then
            rc.Left_Renamed = lngX - 1
            rc.Right_Renamed = lngX + 2
            rc.Top = lngY - 1
            rc.Bottom = lngY + 2
        ElseIf intType = 19 Or intType = 20 Or intType = 21 Or intType = 22 Then
            rc.Left_Renamed = lngX - 1
            rc.Right_Renamed = lngX + 2
            rc.Top = lngY - 1
            rc.Bottom = lngY + 2
        Else
            rc.Left_Renamed = lngX - 2
            rc.Right_Renamed = lngX + 3
            rc.Top = lngY - 2
            rc.Bottom = lngY + 3
        End If

        basZumen.FillRect(hdc, rc, hBrush)
        basZumen.SelectObject(hdc, hOldObj)
        basZumen.DeleteObject(hBrush)
    End Sub

    ''' <summary>
    ''' Each h member is its plain counterpart plus 9 (zktDuct1 = 4, zktDuct1h = 13), apart from
    ''' 22/23 and 24/25, which pair as neighbours. DrawBezier_Old's width cases group values in
    ''' exactly these pairs.
    ''' </summary>
    Enum ZukeiSubType
        zktLineNormal = 1
        zktFatLine = 2
        zktArrow = 3
        zktDuct1 = 4
        zktDuct2 = 5
        zktDuct3 = 6
        zktDuct4 = 7
        zktDuct5 = 8
        zktDuct6 = 9
        zktDuct7 = 10
        zktDuct8 = 11
        zktDuct9 = 12
        zktDuct1h = 13
        zktDuct2h = 14
        zktDuct3h = 15
        zktDuct4h = 16
        zktDuct5h = 17
        zktDuct6h = 18
        zktDuct7h = 19
        zktDuct8h = 20
        zktDuct9h = 21
        zktDuct75 = 22
        zktDuct75h = 23
        zktAreaBox = 24
        zktAreaBoxh = 25
    End Enum

End Class
