' Hit testing and resize-handle placement for box-shaped figures. Each method scales the stored
' size by sngValue9, and also by Scale_S when that is above 1, works on the scaled values, and
' then writes the unscaled size back. The origin lngValue1,lngValue2 is never scaled. Plain boxes
' are axis-aligned, spanning from the origin by lngValue5 and lngValue6. Filled boxes are centred
' on the origin, sized lngValue5 by lngValue7 and turned by lngValue6 degrees. Handles are
' appended to the caller's Collection as SizeHandle objects carrying a position, a type name and a
' cursor code.
Partial Friend Class Zukei
    '980417
    '----- ↓960718 -----
    Private Function HitTestBox(ByRef lngClickX As Integer, ByRef lngClickY As Integer) As Boolean

        ' Returns True when the click lies in the box from the origin to the origin plus the
        ' scaled width and height; the click coordinates are only read, though passed ByRef.
        Dim x1 As Integer, x2 As Integer, y1 As Integer, y2 As Integer
        Dim Value5 As Integer, Value6 As Integer
        Dim lngX(0 To 1) As Integer
        Dim lngY(0 To 1) As Integer

        With Me
            Value5 = .lngValue5
            Value6 = .lngValue6
            ' A zero factor is treated as 1 and written back to the object, so unlike the size
            ' fields it stays changed after the call.
            If .sngValue9 = 0 Then .sngValue9 = 1
            .lngValue5 = CSng(.lngValue5) * .sngValue9
            .lngValue6 = CSng(.lngValue6) * .sngValue9
            ' Scale_S only enlarges; 1 or less leaves the size alone. Example: width 100,
            ' sngValue9 1.5, Scale_S 2 gives 300.
            If Scale_S > 1 Then
                .lngValue5 = .lngValue5 * Scale_S
                .lngValue6 = .lngValue6 * Scale_S
            End If
            HitTestBox = False
            lngX(0) = .lngValue1
            lngY(0) = .lngValue2
            lngX(1) = .lngValue1 + .lngValue5
            lngY(1) = .lngValue2 + .lngValue6

            '幅、高さが負の場合の処理はＣ１で行っているが
            'Diskxがズレている部分があるため、ここで処理する。
            If .lngValue5 < 0 Then lngX(0) = .lngValue1 + .lngValue5 : lngX(1) = .lngValue1
            ' As with the width, a negative height swaps the ends: origin y 50 and height -30 give
            ' the range 20 to 50, where unswapped the range would be empty.
            If .lngValue6 < 0 Then lngY(0) = .lngValue2 + .lngValue6 : lngY(1) = .lngValue2

            ' Bounds are inclusive, so a click exactly on an edge counts as a hit.
            If (lngX(0) <= lngClickX And lngClickX <= lngX(1)) _
            And (lngY(0) <= lngClickY And lngClickY <= lngY(1)) Then HitTestBox = True
            ' Putting the unscaled size back matters because every method reads these fields
            ' afresh; an early exit added above would leave them scaled and the next call would
            ' scale them again.
            .lngValue5 = Value5
            .lngValue6 = Value6
        End With
    End Function
    ''' <summary>
    ''' Tests the click against the axis-aligned bounding range of the turned box, so clicks just
    ''' outside a turned box near its corners still count as hits.
    ''' </summary>
    Private Function HitTestFillBox(ByRef lngClickX As Integer, ByRef lngClickY As Integer) As Boolean
        Dim i As Short, j As Short
        Dim Center_X As Integer, Center_Y As Integer
        Dim POINTArray(3) As basZumen.POINTAPI
        Dim lngX(0 To 1) As Integer
        Dim lngY(0 To 1) As Integer
        Dim cngDistance(0 To 3) As Double
        Dim cngDegree(0 To 3) As Double
        Dim Value5 As Integer, Value7 As Integer

        '0 a 180 117 0 1
        '27 a 180 88 45 2
        '72 a 180 52 4 3
        '99 a 180 35 5
        If lngValue7 = 0 And lngValue6 <> 0 Then
            ' When lngValue7 is zero but lngValue6 is not, the height is moved into lngValue7 and
            ' the angle set to 0; this change stays on the object, so later calls read lngValue6
            ' as the angle.
            lngValue7 = lngValue6
            lngValue6 = 0
        End If
        ' Saved so lngValue5 and lngValue7 can be restored at the end; the move into lngValue7
        ' above is not undone.
        Value5 = lngValue5
        Value7 = lngValue7
        With Me
            If .sngValue9 = 0 Then .sngValue9 = 1
            .lngValue5 = CSng(.lngValue5) * .sngValue9
            .lngValue7 = CSng(.lngValue7) * .sngValue9
            If Scale_S > 1 Then
                .lngValue5 = .lngValue5 * Scale_S
                .lngValue7 = .lngValue7 * Scale_S
            End If

            HitTestFillBox = False

            Center_X = .lngValue5
            Center_Y = .lngValue7

            ' Corners relative to the centre at half the scaled width and height; CInt rounds
            ' halves to even, so a width of 5 gives 2 and -2.
            POINTArray(0).X = CInt(Center_X / 2)
            POINTArray(0).Y = CInt(Center_Y / 2)
            POINTArray(1).X = CInt(Center_X / 2)
            POINTArray(1).Y = CInt(-Center_Y / 2)
            POINTArray(2).X = CInt(-Center_X / 2)
            POINTArray(2).Y = CInt(-Center_Y / 2)
            POINTArray(3).X = CInt(-Center_X / 2)
            POINTArray(3).Y = CInt(Center_Y / 2)

            For i = 0 To 3
                ' Each corner becomes a distance and an angle from the centre, lngValue6 is added
                ' after conversion to radians, and the point is placed back around the origin with
                ' Y subtracted, turning it counter-clockwise on a downward-growing screen.
                ' Example: a 100 by 40 box at 90 degrees gives corners about 20 across and 50 up
                ' or down, so the range becomes 40 wide and 100 tall.
                cngDistance(i) = Math.Sqrt(POINTArray(i).X ^ 2 + POINTArray(i).Y ^ 2)
                cngDegree(i) = Atn2(CDblSafty(POINTArray(i).Y), CDblSafty(POINTArray(i).X))
                POINTArray(i).X = .lngValue1 + cngDistance(i) * Math.Cos(cngDegree(i) + .lngValue6 * 3.141592 / 180)
                POINTArray(i).Y = .lngValue2 - cngDistance(i) * Math.Sin(cngDegree(i) + .lngValue6 * 3.141592 / 180)
                ' The first corner seeds both ends of the range; later corners widen it through
                ' MinLong and MaxLong.
                If i = 0 Then
                    lngX(0) = POINTArray(i).X
                    lngY(0) = POINTArray(i).Y
                    lngX(1) = POINTArray(i).X
                    lngY(1) = POINTArray(i).Y
                Else
                    lngX(0) = MinLong(lngX(0), POINTArray(i).X)
                    lngY(0) = MinLong(lngY(0), POINTArray(i).Y)
                    lngX(1) = MaxLong(lngX(1), POINTArray(i).X)
                    lngY(1) = MaxLong(lngY(1), POINTArray(i).Y)
                End If
            Next

            If (lngX(0) <= lngClickX And lngClickX <= lngX(1)) _
            And (lngY(0) <= lngClickY And lngClickY <= lngY(1)) Then
                HitTestFillBox = True
            Else
                HitTestFillBox = False
            End If
            ' Only the size fields are restored; the defaulted sngValue9 and the moved height
            ' persist.
            .lngValue5 = Value5
            .lngValue7 = Value7
        End With
    End Function

    ''' <summary>
    ''' Adds handles clockwise from the top-left: the corners always, and the edge midpoints too
    ''' unless intType is 44, giving 4 or 8 entries. The unqualified lngValue5 and lngValue6 inside
    ''' the With block are the same fields just scaled, so the handles sit on the scaled box.
    ''' </summary>
    Private Sub GetSizeHandlesBox(ByRef colHandles As Collection)
        Dim objHandle As SizeHandle
        Dim Value5 As Integer, Value6 As Integer


        Value5 = lngValue5
        Value6 = lngValue6
        With Me
            If .sngValue9 = 0 Then .sngValue9 = 1
            .lngValue5 = CSng(.lngValue5) * .sngValue9
            .lngValue6 = CSng(.lngValue6) * .sngValue9
            If Scale_S > 1 Then
                .lngValue5 = .lngValue5 * Scale_S
                .lngValue6 = .lngValue6 * Scale_S
            End If
            '左上（原点）************************************************
            '---------------------------------------
            objHandle = New SizeHandle
            With objHandle
                .lngX = lngValue1
                .lngY = lngValue2
                .strType = "LeftTop"
                .intMousePointer = 8 'sizenwse
            End With
            colHandles.Add(objHandle)
            objHandle = Nothing

            '上　*********************************************************
            '---------------------------------------
            If intType <> 44 Then
                ' Midpoint handles are left out for intType 44, so only the corners remain.
                objHandle = New SizeHandle
                With objHandle
                    ' lngValue5 / 2 is a floating division, so an odd width puts the midpoint on a
                    ' half unit before it is stored in lngX.
                    .lngX = lngValue1 + lngValue5 / 2
                    .lngY = lngValue2
                    .strType = "Top"
                    .intMousePointer = 7 'sizens
                End With
                colHandles.Add(objHandle)
                objHandle = Nothing

            End If

            '右上　*******************************************************
            '-----------------------------------------
            objHandle = New SizeHandle
            With objHandle
                .lngX = lngValue1 + lngValue5
                .lngY = lngValue2
                .strType = "RightTop"
                .intMousePointer = 6 'sizenesw
            End With
            colHandles.Add(objHandle)
            objHandle = Nothing

            '右　*********************************************************
            '-----------------------------------------
            If intType <> 44 Then
                objHandle = New SizeHandle
                With objHandle
                    .lngX = lngValue1 + lngValue5
                    .lngY = lngValue2 + lngValue6 / 2
                    .strType = "Right"
                    .intMousePointer = 9 'sizewe
                End With
                colHandles.Add(objHandle)
                objHandle = Nothing
            End If

            '右下　******************************************************
            '-----------------------------------------
            objHandle = New SizeHandle
            With objHandle
                ' With a negative width or height the corners trade places on screen but keep
                ' their names; nothing is normalised here, unlike in HitTestBox.
                .lngX = lngValue1 + lngValue5
                .lngY = lngValue2 + lngValue6
                .strType = "RightBottom"
                .intMousePointer = 8 'sizenwse
            End With
            colHandles.Add(objHandle)
            objHandle = Nothing

            '下　*******************************************************
            '-----------------------------------------
            If intType <> 44 Then
                objHandle = New SizeHandle
                With objHandle
                    .lngX = lngValue1 + lngValue5 / 2
                    .lngY = lngValue2 + lngValue6
                    .strType = "Bottom"
                    .intMousePointer = 7 'sizens
                End With
                colHandles.Add(objHandle)
                objHandle = Nothing
            End If

            '左下　*******************************************************
            '-----------------------------------------
            objHandle = New SizeHandle
            With objHandle
                .lngX = lngValue1
                .lngY = lngValue2 + lngValue6
                .strType = "LeftBottom"
                .intMousePointer = 6 'sizenesw
            End With
            colHandles.Add(objHandle)
            objHandle = Nothing

            '左　*************************************************
            '-----------------------------------------
            If intType <> 44 Then
                objHandle = New SizeHandle
                With objHandle
                    .lngX = lngValue1
                    .lngY = lngValue2 + lngValue6 / 2
                    .strType = "Left"
                    .intMousePointer = 9 'sizewe
                End With
                colHandles.Add(objHandle)
                objHandle = Nothing
            End If
            ' Restores the unscaled size after all handles have taken their positions.
            .lngValue5 = Value5
            .lngValue6 = Value6
        End With
    End Sub

    ''' <summary>
    ''' Places four handles around a symbol whose extent comes from the drawing zoom and symbol
    ''' ratio, not from the stored width and height, although those are still scaled and restored
    ''' around the work.
    ''' </summary>
    Private Sub GetSizeHandlesKigouBox(ByRef colHandles As Collection)
        Dim i As Short, m As Short
        Dim objHandle As SizeHandle
        Dim Corner As Short, Width As Short, Height As Short
        Dim Half As Short
        Dim X As Integer, Y As Integer
        Dim CenterX As Integer, CenterY As Integer
        Dim Degree As Integer, RadianDegree As Single
        Dim BaseL As Single, BaseW As Single
        Dim Value5 As Integer, Value6 As Integer

        Dim POIEX(8) As basZumen.POINTAPI

        Value5 = lngValue5
        Value6 = lngValue6
        With Me
            If .sngValue9 = 0 Then .sngValue9 = 1
            .lngValue5 = CSng(.lngValue5) * .sngValue9
            .lngValue6 = CSng(.lngValue6) * .sngValue9
            If Scale_S > 1 Then
                .lngValue5 = .lngValue5 * Scale_S
                .lngValue6 = .lngValue6 * Scale_S
            End If

            Corner = 0
            Width = 0
            Height = 0
            CenterX = .lngValue1
            CenterY = .lngValue2
            X = 0
            Y = 0

            BaseL = 5
            Dim POIE(8) As basZumen.POINTAPI

            '3/2
            '1/0
            Corner = 1
            BaseL = 12
            Degree = 240
            ' BaseL, the symbol length, is 240 divided by the zoom and scaled by sngValue9, then
            ' by gsngKigouRatio when that is nonzero. Example: zoom 2, sngValue9 1, ratio 0 gives
            ' 120.
            BaseL = CDblSafty(Degree) / CDblSafty(basZumen.ZumenArea.Zoom) * .sngValue9
            If gsngKigouRatio <> 0 Then
                BaseL = BaseL * gsngKigouRatio
            End If
            Width = basZumen.m2tW(2)
            Height = basZumen.m2tW(2)
            Width = 40 / CDblSafty(basZumen.ZumenArea.Zoom) * .sngValue9
            Height = 40 / CDblSafty(basZumen.ZumenArea.Zoom) * .sngValue9
            Width = basZumen.m2tW(Width)
            Height = basZumen.m2tH(Height)
            '不要 980409
            Width = basZumen.m2b(1) * basFanPlanning.L_W.Ratio
            Height = basZumen.m2b(1) * basFanPlanning.L_W.Ratio

            ' The rectangle runs from the origin minus the margin to m2tW(BaseL / 2) right and
            ' m2tH(BaseL) down plus the margin, with Corner scaling the horizontal part. With
            ' BaseL 120 the right edge uses m2tW(60).
            POIE(0).X = CenterX - Width
            POIE(0).Y = CenterY - Height

            POIE(1).X = CenterX + basZumen.m2tW(BaseL / 2) * Corner + Width
            POIE(1).Y = CenterY - Height

            POIE(2).X = CenterX + basZumen.m2tW(BaseL / 2) * Corner + Width
            POIE(2).Y = CenterY + basZumen.m2tH(BaseL) + Height

            POIE(3).X = CenterX - Width
            POIE(3).Y = CenterY + basZumen.m2tH(BaseL) + Height

            ' Handles are named by corner in the order 0 to 3, but each gets pointer 0 rather than
            ' the resize cursors used by GetSizeHandlesBox.
            For i = 0 To 3
                objHandle = New SizeHandle
                With objHandle
                    .lngX = POIE(i).X
                    .lngY = POIE(i).Y
                    Select Case i
                        Case 0
                            .strType = "LeftTop"
                        Case 1
                            .strType = "RightTop"
                        Case 2
                            .strType = "RightBottom"
                        Case 3
                            .strType = "LeftBottom"
                    End Select
                    .intMousePointer = 0
                End With
                colHandles.Add(objHandle)
                objHandle = Nothing
            Next
            .lngValue5 = Value5
            .lngValue6 = Value6
        End With
    End Sub
    ''' <summary>
    ''' Returns the four turned corners of a filled box as Fixed handles, using the same height
    ''' move, scaling and rotation as HitTestFillBox, so the two must change together to keep
    ''' handles and hits aligned.
    ''' </summary>
    Private Sub GetSizeHandlesFillBox(ByRef colHandles As Collection)
        Dim i As Integer
        Dim POINTArray(7) As basZumen.POINTAPI
        Dim cngDistance(7) As Double
        Dim cngDegree(7) As Double
        Dim Value5 As Integer, Value7 As Integer

        If lngValue7 = 0 And lngValue6 <> 0 Then
            lngValue7 = lngValue6
            lngValue6 = 0
        End If
        Value5 = lngValue5
        Value7 = lngValue7
        With Me
            If .sngValue9 = 0 Then .sngValue9 = 1
            .lngValue5 = CSng(.lngValue5) * .sngValue9
            .lngValue7 = CSng(.lngValue7) * .sngValue9
            If Scale_S > 1 Then
                .lngValue5 = .lngValue5 * Scale_S
                .lngValue7 = .lngValue7 * Scale_S
            End If

            ' At angle 0 the corners come out right-top, right-bottom, left-bottom, left-top,
            ' because Y is subtracted when they are placed.
            POINTArray(0).X = CInt(.lngValue5 / 2)
            POINTArray(0).Y = CInt(.lngValue7 / 2)
            POINTArray(1).X = CInt(.lngValue5 / 2)
            POINTArray(1).Y = CInt(-.lngValue7 / 2)
            POINTArray(2).X = CInt(-.lngValue5 / 2)
            POINTArray(2).Y = CInt(-.lngValue7 / 2)
            POINTArray(3).X = CInt(-.lngValue5 / 2)
            POINTArray(3).Y = CInt(.lngValue7 / 2)

            For i = 0 To 3
                cngDistance(i) = Math.Sqrt(POINTArray(i).X ^ 2 + POINTArray(i).Y ^ 2)
                cngDegree(i) = Atn2(CDblSafty(POINTArray(i).Y), CDblSafty(POINTArray(i).X))
                ' Unlike the hit test, no bounding range is taken: each turned corner becomes a
                ' handle itself, rounded to Integer on assignment.
                POINTArray(i).X = .lngValue1 + cngDistance(i) * Math.Cos(cngDegree(i) + .lngValue6 * 3.141592 / 180)
                POINTArray(i).Y = .lngValue2 - cngDistance(i) * Math.Sin(cngDegree(i) + .lngValue6 * 3.141592 / 180)
            Next

            Dim objHandle As SizeHandle
            For i = 0 To 3
                objHandle = New SizeHandle
                With objHandle
                    .lngX = POINTArray(i).X
                    .lngY = POINTArray(i).Y
                    .strType = "Fixed"
                    .intMousePointer = 0
                End With
                colHandles.Add(objHandle)
                objHandle = Nothing
            Next
            ' Restores the size fields only; the move of the height into lngValue7 at the top
            ' stays on the object.
            .lngValue5 = Value5
            .lngValue7 = Value7
        End With
    End Sub
    '----- ↑960718 -----
End Class
