' Draws one connector shape and supplies its selection handles, using the class fields
' lngValue1–lngValue6 as start, end and control points in model coordinates, which m2tX/m2tY
' convert to device coordinates just before each GDI call. lngValue7 picks the line style and
' widths, strStrings supplies a duct code that picks the colour, and strColorCodeName and intType
' adjust the outline and handle box. Every drawing step follows the same GDI order: create a pen,
' select it, draw, reselect the previous object, then delete the pen. DrawBezier_Old pairs with
' GetSizeHandlesBezier (three points), and DrawBezier3 pairs with GetSizeHandlesBezier3 (two
' points, no control).
Partial Friend Class Zukei

    ' ###Route + くぼみ単独
    Private Sub DrawBezier_Old(ByRef hdc As Integer)

        Dim lngResult As Integer
        Dim lngPen As Integer
        Dim lngOldPen As Integer
        Dim newPoint(3) As POINTAPI

        Dim lngIsDummy As Integer   '0:線分を記録 1:Dummy
        Dim lngInterval_Line As Integer         'Distance between Ducts

        ' Device scale relative to 96 DPI, held in an Integer so the division is rounded: 96 DPI
        ' gives 1 and 192 DPI gives 2.
        Dim lngDpi As Integer
        Dim lngPenWidth As Integer
        Dim bytLineGP() As Byte

        Dim lngI As Integer

        Dim strDuct() As String
        Dim intLoop As Short
        Dim strDuctCode As String

        '96DPIの確認を行う

        lngDpi = GetDeviceCaps(hdc, LOGPIXELSX) / 96

        ' For codes 13–21, 23 and 25, a dotted lime triangle through start, end and control is
        ' drawn first, so the strokes below lie over it.
        Select Case lngValue7
            Case 13 To 21, 23, 25
                lngPen = CreatePen(PS_DOT, 1, ColorTranslator.ToOle(Color.Lime))
                lngOldPen = SelectObject(hdc, lngPen)
                ' The last argument receives the previous current position, which overwrites
                ' newPoint(0). The array is refilled before it is read again.
                MoveToEx(hdc, m2tX(lngValue1), m2tY(lngValue2), newPoint(0))
                LineTo(hdc, m2tX(lngValue3), m2tY(lngValue4))
                LineTo(hdc, m2tX(lngValue5), m2tY(lngValue6))
                LineTo(hdc, m2tX(lngValue1), m2tY(lngValue2))
                lngResult = SelectObject(hdc, lngOldPen)
                lngResult = DeleteObject(lngPen)
        End Select

        ' Code 0 is in neither Select, so nothing is drawn for it.
        If lngValue7 = 0 Then
        Else
            Select Case lngValue7
                Case 4, 13  'Flat Y **********************************
                    lngPenWidth = 2.25 * (1.5 * lngDpi)

                Case 22, 23  'Flat Y^-1 **********************************
                    lngPenWidth = 2.25 * (1.5 * lngDpi)

                Case 5, 14  'Flat Y  Toptube 1Duct **********************************
                    If strStrings = "" Then
                        lngPenWidth = 2.25 * (1 * lngDpi)
                    Else
                        lngPenWidth = 2.25 * (3 * lngDpi)
                    End If

                Case 6, 15  'Flat Y  Toptube 2Duct **********************************
                    lngPenWidth = 2.25 * (3 * lngDpi)

                Case 7, 16  'Flat Y  Bottom Tube 1Duct **********************************
                    If strStrings = "" Then
                        lngPenWidth = 1.5 * (1.5 + (1.5 * lngDpi))
                    Else
                        lngPenWidth = 2.25 * (3 * lngDpi)
                    End If

                Case 24, 25
                    lngPenWidth = 1.5 * (1.5 + (1.5 * lngDpi))

                Case 8, 17
                    lngPenWidth = 2.25 * (4 * lngDpi)

                Case 9, 18
                    lngPenWidth = 2.25 * (4 * lngDpi)

                Case 10, 19
                    lngPenWidth = 2.25 * (4 * lngDpi)

                Case 11, 20
                    lngPenWidth = 2.25 * (4 * lngDpi)

                Case 12, 21
                    lngPenWidth = 2.25 * (3 * lngDpi)

            End Select

            lngPen = CreatePen(PS_SOLID, lngPenWidth, ColorTranslator.ToOle(Color.White))
            lngOldPen = SelectObject(hdc, lngPen)

            ' Code 24 has no control point. A polygon of start, start, start, end collapses to the
            ' straight start–end segment.
            If lngValue7 = 24 Then  'Route（スタートエンドのみで、コントロールポイントなし）

                newPoint(0).x = m2tX(lngValue1)
                newPoint(0).y = m2tY(lngValue2)
                newPoint(1).x = m2tX(lngValue1)
                newPoint(1).y = m2tY(lngValue2)
                newPoint(2).x = m2tX(lngValue1)
                newPoint(2).y = m2tY(lngValue2)
                newPoint(3).x = m2tX(lngValue3)
                newPoint(3).y = m2tY(lngValue4)
                lngResult = Polygon(hdc, newPoint(0), 4)

            Else

                ReDim bytLineGP(3)

                newPoint(0).x = m2tX(lngValue1)
                newPoint(0).y = m2tY(lngValue2)
                newPoint(1).x = m2tX(lngValue5)
                newPoint(1).y = m2tY(lngValue6)
                newPoint(2).x = m2tX(lngValue3)
                newPoint(2).y = m2tY(lngValue4)
                ' PolyDraw type bytes: 6 is PT_MOVETO for the first point, and the two PT_LINETO
                ' entries give the path start → control → end. Only three of the four array slots
                ' are used.
                bytLineGP(0) = 6
                bytLineGP(1) = PT_LINETO
                bytLineGP(2) = PT_LINETO
                lngResult = PolyDraw(hdc, newPoint(0), bytLineGP(0), 3)

            End If
            lngResult = SelectObject(hdc, lngOldPen)
            lngResult = DeleteObject(lngPen)

            ' Widths for the coloured stroke that is drawn over the white underlay.
            Select Case (lngValue7)
                Case 4, 13 'Flat Y **********************************
                    lngPenWidth = 1.5 * (1.5 * lngDpi)

                Case 22, 23 'Flat Y^-1 **********************************
                    lngPenWidth = 1.5 * (1.5 * lngDpi)

                Case 5, 14 'Flat Y  Toptube 1Duct **********************************
                    If strStrings = "" Then
                        lngPenWidth = 1.5 * (1 * lngDpi)
                    Else
                        lngPenWidth = 1.5 * (3 * lngDpi)
                    End If

                Case 6, 15 'Flat Y  Toptube 2Duct **********************************
                    lngPenWidth = 1.5 * (3 * lngDpi)

                Case 7, 16 'Flat Y  Bottom Tube 1Duct **********************************
                    If strStrings = "" Then
                        lngPenWidth = 1.5 + (1.5 * lngDpi)
                    Else
                        lngPenWidth = 1.5 + (3 * lngDpi)
                    End If
                Case 24, 25
                    lngPenWidth = 1.5 + (1.5 * lngDpi)

                Case 8, 17
                    lngPenWidth = 1.5 + (4 * lngDpi)

                Case 9, 18
                    lngPenWidth = 1.5 + (4 * lngDpi)

                Case 10, 19
                    lngPenWidth = 1.5 + (4 * lngDpi)

                Case 11, 20
                    lngPenWidth = 1.5 + (4 * lngDpi)

                Case 12, 21
                    lngPenWidth = 1.5 + (4 * lngDpi)

            End Select

            '******* ダクト種類別範囲 本体********
            ReDim strDuct(-1)
            Dim sLineBuff As String

            sLineBuff = ""

            ' The duct code is the eighth comma-separated field (index 7), so a non-blank
            ' strStrings must split into at least eight fields. A string of only spaces leaves the
            ' code "", yet it skips the outline block below, because that test does not trim.
            If Not Trim(strStrings) = "" Then
                intLoop = SplitStringByDelimiter(strStrings, strDuct, ",")
                sLineBuff = strDuct(7)
            End If

            strDuctCode = sLineBuff

            ' Maps duct codes to pen colours. Both "" and "999" give black, X0 and Y0 reach cyan
            ' through Case Else, and any other unlisted code is pink.
            Select Case strDuctCode
                Case "D0", "D1", "D2", "D3", "D4"
                    lngPen = CreatePen(PS_SOLID, lngPenWidth, ColorTranslator.ToOle(Color.Blue)) 'Blue
                Case "F0", "F1", "F2", "F3"
                    lngPen = CreatePen(PS_SOLID, lngPenWidth, ColorTranslator.ToOle(Color.Lime)) 'Lime
                Case "S0", "S1", "S2"
                    lngPen = CreatePen(PS_SOLID, lngPenWidth, ColorTranslator.ToOle(Color.Green)) 'Green
                Case "N0", "N1", "N2", "N3", "N4"
                    lngPen = CreatePen(PS_SOLID, lngPenWidth, ColorTranslator.ToOle(Color.Purple)) 'Purple
                Case "Z0", "Z1", "Z2", "Z9"
                    lngPen = CreatePen(PS_SOLID, lngPenWidth, ColorTranslator.ToOle(Color.DarkBlue)) 'Dark Blue
                Case "X1"
                    lngPen = CreatePen(PS_SOLID, lngPenWidth, ColorTranslator.ToOle(Color.Cyan)) 'Cyan
                Case "Y1", "Y2", "Y3"
                    lngPen = CreatePen(PS_SOLID, lngPenWidth, ColorTranslator.ToOle(Color.Red)) 'Red
                Case ""
                    lngPen = CreatePen(PS_SOLID, lngPenWidth, ColorTranslator.ToOle(Color.Black)) 'Black
                Case "999"
                    lngPen = CreatePen(PS_SOLID, lngPenWidth, ColorTranslator.ToOle(Color.Black)) 'Black
                Case Else
                    If strDuctCode = "X0" Or strDuctCode = "Y0" Then
                        lngPen = CreatePen(PS_SOLID, lngPenWidth, ColorTranslator.ToOle(Color.Cyan)) 'Cyan
                    Else
                        lngPen = CreatePen(PS_SOLID, lngPenWidth, ColorTranslator.ToOle(Color.Pink)) 'Pink
                    End If
            End Select

            '************ Routebar,BezierOの枠線

            If strStrings = "" Then
                ' This block runs only when strStrings is empty. Codes 5, 14, 7, 16, 24 and 25 get
                ' new widths here, while every other code keeps its line-121 width.
                Select Case lngValue7
                    Case 5, 14
                        lngPenWidth = 1.5 * (1 * lngDpi)
                    Case 7, 16
                        lngPenWidth = 1.5 + (1.5 * lngDpi)
                    Case 24, 25
                        lngPenWidth = 1.5 + (1.5 * lngDpi)
                End Select

                lngOldPen = lngPen
                If lngValue7 = 24 Or lngValue7 = 25 Then

                    Select Case strColorCodeName
                        Case "Purple", ""
                            lngPen = CreatePen(PS_SOLID, lngPenWidth, ColorTranslator.ToOle(Color.Purple)) 'Purple
                        Case "Plum"
                            lngPen = CreatePen(PS_SOLID, lngPenWidth, ColorTranslator.ToOle(Color.Plum)) 'Plum
                        Case "DarkOrange"
                            lngPen = CreatePen(PS_SOLID, lngPenWidth, ColorTranslator.ToOle(Color.DarkOrange)) 'Dark Orange
                        Case "Pink"
                            lngPen = CreatePen(PS_SOLID, lngPenWidth, ColorTranslator.ToOle(Color.Pink)) 'Pink
                        Case "Gold"
                            lngPen = CreatePen(PS_SOLID, lngPenWidth, ColorTranslator.ToOle(Color.Gold)) 'Gold
                        Case "YellowGreen"
                            lngPen = CreatePen(PS_SOLID, lngPenWidth, ColorTranslator.ToOle(Color.YellowGreen)) 'Yellow Green
                    End Select

                Else
                    lngPen = CreatePen(PS_SOLID, lngPenWidth, ColorTranslator.ToOle(Color.DarkBlue)) 'Dark Blue
                End If
                If lngPen <> lngOldPen Then lngResult = DeleteObject(lngOldPen)

            End If

            lngOldPen = SelectObject(hdc, lngPen)

            ' A value of 1 draws a cubic Bézier, and any other value draws two straight lines
            ' through the control point.
            If gIni.intDuctLineCurv = 1 Then   '1：ベジェ曲線

                ' Both inner Bézier points are the single control point, so the curve bends toward
                ' lngValue5/6 without passing through it, unlike the two-line branch.
                newPoint(0).x = m2tX(lngValue1)
                newPoint(0).y = m2tY(lngValue2)
                newPoint(1).x = m2tX(lngValue5)
                newPoint(1).y = m2tY(lngValue6)
                newPoint(2).x = m2tX(lngValue5)
                newPoint(2).y = m2tY(lngValue6)
                newPoint(3).x = m2tX(lngValue3)
                newPoint(3).y = m2tY(lngValue4)

                lngResult = PolyBezier(hdc, newPoint(0), 4)

            Else    '0：２直線

                ReDim bytLineGP(3)

                newPoint(0).x = m2tX(lngValue1)
                newPoint(0).y = m2tY(lngValue2)
                newPoint(1).x = m2tX(lngValue5)
                newPoint(1).y = m2tY(lngValue6)
                newPoint(2).x = m2tX(lngValue3)
                newPoint(2).y = m2tY(lngValue4)
                bytLineGP(0) = 6
                bytLineGP(1) = PT_LINETO
                bytLineGP(2) = PT_LINETO
                lngResult = PolyDraw(hdc, newPoint(0), bytLineGP(0), 3)

            End If

            ' The previous pen is reselected first, because a pen must not be deleted while it is
            ' still selected into the device context.
            lngResult = SelectObject(hdc, lngOldPen)
            lngResult = DeleteObject(lngPen)
        End If
    End Sub

    '*** Drawing Bezier Or LineType.3
    Private Sub DrawBezier3(ByRef hdc As Integer)
        ' Draws only the straight start–end segment as a degenerate polygon, with whatever pen and
        ' brush hdc already has selected. No control point is used, which matches the two handles
        ' from GetSizeHandlesBezier3.
        Dim lngResult As Integer
        Dim lngPen As Integer
        Dim lngOldPen As Integer
        Dim newPoint(3) As POINTAPI

        Dim lngDpi As Integer

        lngDpi = GetDeviceCaps(hdc, LOGPIXELSX) / 96

        'Draws the Red Dummy
        newPoint(0).x = m2tX(lngValue1)
        newPoint(0).y = m2tY(lngValue2)
        newPoint(1).x = m2tX(lngValue1)
        newPoint(1).y = m2tY(lngValue2)
        newPoint(2).x = m2tX(lngValue1)
        newPoint(2).y = m2tY(lngValue2)
        newPoint(3).x = m2tX(lngValue3)
        newPoint(3).y = m2tY(lngValue4)
        lngResult = Polygon(hdc, newPoint(0), 4)

        lngResult = SelectObject(hdc, lngOldPen)
        lngResult = DeleteObject(lngPen)

    End Sub

    '◆Set the selection handles
    Private Sub GetSizeHandlesBezier(ByRef colHandles As Collection)
        ' Handles keep model coordinates (the raw lngValue fields, not m2tX/m2tY output). They are
        ' appended as Start, End, Control, so in the 1-based Collection they are items 1, 2 and 3.
        Dim cSHandle As SizeHandle = New SizeHandle
        'Start
        cSHandle.lngX = lngValue1
        cSHandle.lngY = lngValue2
        cSHandle.strType = "Start"
        cSHandle.intMousePointer = 2
        colHandles.Add(cSHandle)
        ' Clearing the local reference leaves the handle in the collection, and the next handle is
        ' a new object, so the entries stay separate.
        cSHandle = Nothing

        'End
        cSHandle = New SizeHandle()
        cSHandle.lngX = lngValue3
        cSHandle.lngY = lngValue4
        cSHandle.strType = "End"
        cSHandle.intMousePointer = 2
        colHandles.Add(cSHandle)
        cSHandle = Nothing

        'Control
        cSHandle = New SizeHandle()
        cSHandle.lngX = lngValue5
        cSHandle.lngY = lngValue6
        cSHandle.strType = "Control"
        cSHandle.intMousePointer = 2
        colHandles.Add(cSHandle)
        cSHandle = Nothing

    End Sub

    '◆Set the selection handles
    Private Sub GetSizeHandlesBezier3(ByRef colHandles As Collection)
        ' Only Start and End are added, because this shape has no control point.
        Dim cSHandle As SizeHandle = New SizeHandle()
        'Start
        cSHandle.lngX = lngValue1
        cSHandle.lngY = lngValue2
        cSHandle.strType = "Start"
        cSHandle.intMousePointer = 2
        colHandles.Add(cSHandle)
        cSHandle = Nothing

        'End
        cSHandle = New SizeHandle()
        cSHandle.lngX = lngValue3
        cSHandle.lngY = lngValue4
        cSHandle.strType = "End"
        cSHandle.intMousePointer = 2
        colHandles.Add(cSHandle)
        cSHandle = Nothing

    End Sub

    '◆選択中Boxが指定された位置に表示される
    Private Sub DrawSelectingBox(ByRef hdc As Integer, ByRef lngX As Integer, ByRef lngY As Integer, ByRef lngColor As Integer)

        ' lngX and lngY go straight to GDI, so they are device coordinates. The outline contrasts
        ' with the fill: a white fill gets a black outline, and a black or red fill gets a white
        ' one. For any other lngColor, no pen or brush is created, and the outline uses the pen
        ' already selected.
        Dim lngPen As Integer
        Dim lngOldPen As Integer
        Dim lngBrush As Integer
        Dim newPoint As POINTAPI
        Dim newRect As RECT

        '< Draws the outline of the selection handle.
        Select Case lngColor
            Case ColorTranslator.ToOle(Color.White)   'Hits on the backgroud.
                lngPen = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black)) 'Black
                lngOldPen = SelectObject(hdc, lngPen)
            Case ColorTranslator.ToOle(Color.Black), ColorTranslator.ToOle(Color.Red)
                lngPen = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.White)) 'White
                lngOldPen = SelectObject(hdc, lngPen)
        End Select
        '>

        '<Draws an outline.
        If intType = 14 Or
           intType = 15 Or
           intType = 16 Then

            ' For intType 14–16 and 19–22 the outline is 5×5 (±2), and for every other type it is
            ' 7×7 (±3).
            MoveToEx(hdc, lngX - 2, lngY - 2, newPoint)
            LineTo(hdc, lngX + 2, lngY - 2)
            LineTo(hdc, lngX + 2, lngY + 2)
            LineTo(hdc, lngX - 2, lngY + 2)
            LineTo(hdc, lngX - 2, lngY - 2)


        ElseIf intType = 19 Or
               intType = 20 Or
               intType = 21 Or
               intType = 22 Then

            MoveToEx(hdc, lngX - 2, lngY - 2, newPoint)
            LineTo(hdc, lngX + 2, lngY - 2)
            LineTo(hdc, lngX + 2, lngY + 2)
            LineTo(hdc, lngX - 2, lngY + 2)
            LineTo(hdc, lngX - 2, lngY - 2)

        Else
            MoveToEx(hdc, lngX - 3, lngY - 3, newPoint)
            LineTo(hdc, lngX + 3, lngY - 3)
            LineTo(hdc, lngX + 3, lngY + 3)
            LineTo(hdc, lngX - 3, lngY + 3)
            LineTo(hdc, lngX - 3, lngY - 3)
        End If

        SelectObject(hdc, lngOldPen)
        DeleteObject(lngPen)
        '>

        '<Draws fill.
        Select Case lngColor
            Case ColorTranslator.ToOle(Color.White)
                lngBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.White)) 'Fill with white.
                lngOldPen = SelectObject(hdc, lngPen)
            Case ColorTranslator.ToOle(Color.Black)
                lngBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Black)) 'Fill with black.
                lngOldPen = SelectObject(hdc, lngPen)
            Case ColorTranslator.ToOle(Color.Red)
                lngBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Red)) 'Fill with red.
                lngOldPen = SelectObject(hdc, lngPen)
        End Select
        '>

        If intType = 14 Or
           intType = 15 Or
           intType = 16 Then

            ' FillRect excludes the right and bottom edges, so x-1 to x+2 fills pixels x-1..x+1.
            ' That is 3 pixels inside the ±2 outline, which keeps the outline visible.
            newRect.Left_Renamed = lngX - 1
            newRect.Right_Renamed = lngX + 2
            newRect.Top = lngY - 1
            newRect.Bottom = lngY + 2

        ElseIf intType = 19 Or
               intType = 20 Or
               intType = 21 Or
               intType = 22 Then

            newRect.Left_Renamed = lngX - 1
            newRect.Right_Renamed = lngX + 2
            newRect.Top = lngY - 1
            newRect.Bottom = lngY + 2

        Else
            ' This fills pixels x-2..x+2, 5 pixels inside the ±3 outline.
            newRect.Left_Renamed = lngX - 2
            newRect.Right_Renamed = lngX + 3
            newRect.Top = lngY - 2
            newRect.Bottom = lngY + 3

        End If
        ' FillRect takes the brush as an argument, so the brush never has to be selected into hdc
        ' before it is deleted.
        FillRect(hdc, newRect, lngBrush)

        SelectObject(hdc, lngOldPen)
        DeleteObject(lngBrush)

    End Sub

End Class
