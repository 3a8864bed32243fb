' Builds the drag handles for one drawn figure of the partial Zukei class, as SizeHandle objects
' appended to the caller's Collection. Each routine multiplies shared size fields by sngValue9,
' which is set to 1 when zero, and also by Scale_S when Scale_S is above 1. It then derives corner
' points around the centre lngValue1, lngValue2 and restores the original sizes before returning,
' so repeated calls don't compound the scaling. GetSizeHandlesMainUnit and GetSizeHandlesBox30 lay
' out points around a local origin and rotate them by lngValue6 degrees, while
' GetSizeHandlesBoxYaji places an unrotated square directly. The main-unit routine also adds a
' handle for each filled RAPointWork slot.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class Zukei

    ''' <summary>
    ''' Adds Fixed handles at the outline corners, then a Connect handle for each used RAPointWork
    ''' slot. The outline is either the four corners of a rectangle or eight points when a square or
    ''' a tab is attached. The rectangle is lngValue5 wide and lngValue7 high, and lngValue3 and
    ''' lngValue4 size and place the attachment. All four fields are changed during the call and put
    ''' back at the end.
    ''' </summary>
    Private Sub GetSizeHandlesMainUnit(ByVal colHandles As Collection)

        Dim pPoint(7) As POINTAPI
        Dim dblLen(7) As Double
        Dim dblRad(7) As Double
        Dim objHandle As SizeHandle

        Dim i As Integer
        Dim v As Double
        Dim lngMaxIdx As Short
        Dim lngWrk1 As Integer
        Dim lngWrk2 As Integer
        Dim lngWrk3 As Integer
        Dim lngWrk4 As Integer
        Dim str() As String
        Dim strDelimiter As String
        Dim nRtn As Short
        Dim j As Integer
        Dim k As Integer

        '排気グリル座標保持
        lngWrk1 = lngValue5
        ' Together with lngWrk1, these hold the unscaled sizes, which are written back at the end
        ' of the method. Without that step, each call would multiply the shared fields by the
        ' scale factors again.
        lngWrk2 = lngValue7
        lngWrk3 = lngValue3
        lngWrk4 = lngValue4


        'コントロールポイント設定
        If sngValue9 = 0 Then
            ' A zero factor is replaced by 1 so the sizes below aren't zeroed. The field keeps
            ' this 1 after the method returns, unlike the four sizes.
            sngValue9 = 1
        End If
        lngValue5 = lngValue5 * sngValue9
        lngValue7 = lngValue7 * sngValue9
        lngValue3 = lngValue3 * sngValue9
        lngValue4 = lngValue4 * sngValue9

        ' Scale_S applies on top of sngValue9 only when it is above 1, so a scale of 1 or less
        ' leaves the sizes as they are. Example: a width of 200 with sngValue9 1.5 and Scale_S 2
        ' becomes 600.
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
            lngValue7 = lngValue7 * Scale_S
            lngValue3 = lngValue3 * Scale_S
            lngValue4 = lngValue4 * Scale_S
        End If

        ' Default outline: the corners of a rectangle centred on the local origin, ordered
        ' top-left, top-right, bottom-right, bottom-left when positive Y is up. The branches below
        ' either keep these or overwrite them.
        pPoint(0).X = (-lngValue5) / 2
        pPoint(0).Y = lngValue7 / 2
        pPoint(1).X = lngValue5 / 2
        pPoint(1).Y = lngValue7 / 2
        pPoint(2).X = lngValue5 / 2
        pPoint(2).Y = (-lngValue7) / 2
        pPoint(3).X = (-lngValue5) / 2
        pPoint(3).Y = (-lngValue7) / 2


        str = New String() {}
        strDelimiter = ","
        Dim a As Object
        ' strStrings is split on commas into str. Its third field, str(2), decides below whether
        ' the right-hand tab is drawn.
        nRtn = SplitStringByDelimiter(strStrings, str, strDelimiter)
        If str(1) = "J" Then
            If sngValue9 <> 0 Or Scale_S > 1 Then


            End If
        End If

        ' lngMaxIdx bounds the handle loop and k bounds the transform loop. Every branch sets both
        ' to the same value: 3 for a plain rectangle, or 7 when eight points are built.
        lngMaxIdx = 3

        k = 3


        ' Type 63 keeps the plain rectangle, whatever lngValue8 and lngValue4 hold.
        If intType = 63 Then ' 空調送風機

        ElseIf lngValue8 > 0 And lngValue4 > 0 Then

            ' lngValue8 picks where a separate square of side lngValue4 sits, lngValue3 away from
            ' the rectangle, with its corners interleaved with the rectangle's in outline order.
            ' Cases 1 to 4 centre it on the left, right, top (+Y) and bottom. Cases 10 and 11 put
            ' it on the left, aligned top and bottom. Cases 20 and 21 put it on the right, aligned
            ' bottom and top. Cases 30 and 31 put it above, aligned right and left. Cases 40 and
            ' 41 put it below, aligned left and right.
            Select Case lngValue8
                Case 1
                    pPoint(0).X = (-lngValue5) / 2
                    pPoint(0).Y = lngValue7 / 2
                    pPoint(1).X = lngValue5 / 2
                    pPoint(1).Y = lngValue7 / 2
                    pPoint(2).X = lngValue5 / 2
                    pPoint(2).Y = (-lngValue7) / 2
                    pPoint(3).X = (-lngValue5) / 2
                    pPoint(3).Y = (-lngValue7) / 2

                    ' Example: with width 400, height 200, lngValue3 50 and lngValue4 100, the
                    ' square spans x from -250 to -350 and y from -50 to 50. That leaves a 50-unit
                    ' gap to the rectangle's left edge at -200.
                    pPoint(4).X = (-lngValue5) / 2 - lngValue3
                    pPoint(4).Y = (-lngValue4) / 2
                    pPoint(5).X = (-lngValue5) / 2 - (lngValue3 + lngValue4)
                    pPoint(5).Y = (-lngValue4) / 2
                    pPoint(6).X = (-lngValue5) / 2 - (lngValue3 + lngValue4)
                    pPoint(6).Y = lngValue4 / 2
                    pPoint(7).X = (-lngValue5) / 2 - lngValue3
                    pPoint(7).Y = lngValue4 / 2
                Case 2
                    pPoint(0).X = (-lngValue5) / 2
                    pPoint(0).Y = lngValue7 / 2
                    pPoint(1).X = lngValue5 / 2
                    pPoint(1).Y = lngValue7 / 2

                    ' Here the rectangle keeps only corners 0, 1, 6 and 7, and the square's
                    ' corners take indexes 2 to 5, so the outline is walked top-right, square,
                    ' then bottom-right.
                    pPoint(2).X = lngValue5 / 2 + lngValue3
                    pPoint(2).Y = lngValue4 / 2
                    pPoint(3).X = lngValue5 / 2 + lngValue3 + lngValue4
                    pPoint(3).Y = lngValue4 / 2
                    pPoint(4).X = lngValue5 / 2 + lngValue3 + lngValue4
                    pPoint(4).Y = (-lngValue4) / 2
                    pPoint(5).X = lngValue5 / 2 + lngValue3
                    pPoint(5).Y = (-lngValue4) / 2
                    pPoint(6).X = lngValue5 / 2
                    pPoint(6).Y = (-lngValue7) / 2
                    pPoint(7).X = (-lngValue5) / 2
                    pPoint(7).Y = (-lngValue7) / 2
                Case 3
                    pPoint(0).X = (-lngValue5) / 2
                    pPoint(0).Y = lngValue7 / 2
                    pPoint(1).X = (-lngValue4) / 2
                    pPoint(1).Y = lngValue7 / 2 + lngValue3
                    pPoint(2).X = (-lngValue4) / 2
                    pPoint(2).Y = lngValue7 / 2 + lngValue3 + lngValue4
                    pPoint(3).X = lngValue4 / 2
                    pPoint(3).Y = lngValue7 / 2 + lngValue3 + lngValue4
                    pPoint(4).X = lngValue4 / 2
                    pPoint(4).Y = lngValue7 / 2 + lngValue3
                    pPoint(5).X = lngValue5 / 2
                    pPoint(5).Y = lngValue7 / 2
                    pPoint(6).X = lngValue5 / 2
                    pPoint(6).Y = (-lngValue7) / 2
                    pPoint(7).X = (-lngValue5) / 2
                    pPoint(7).Y = (-lngValue7) / 2
                Case 4
                    pPoint(0).X = (-lngValue5) / 2
                    pPoint(0).Y = lngValue7 / 2
                    pPoint(1).X = lngValue5 / 2
                    pPoint(1).Y = lngValue7 / 2
                    pPoint(2).X = lngValue5 / 2
                    pPoint(2).Y = (-lngValue7) / 2
                    pPoint(3).X = lngValue4 / 2
                    pPoint(3).Y = (-lngValue7) / 2 - lngValue3
                    pPoint(4).X = lngValue4 / 2
                    pPoint(4).Y = (-lngValue7) / 2 - (lngValue3 + lngValue4)
                    pPoint(5).X = (-lngValue4) / 2
                    pPoint(5).Y = (-lngValue7) / 2 - (lngValue3 + lngValue4)
                    pPoint(6).X = (-lngValue4) / 2
                    pPoint(6).Y = (-lngValue7) / 2 - lngValue3
                    pPoint(7).X = (-lngValue5) / 2
                    pPoint(7).Y = (-lngValue7) / 2
                Case 10
                    pPoint(0).X = (-lngValue5) / 2
                    pPoint(0).Y = lngValue7 / 2
                    pPoint(1).X = lngValue5 / 2
                    pPoint(1).Y = lngValue7 / 2
                    pPoint(2).X = lngValue5 / 2
                    pPoint(2).Y = (-lngValue7) / 2
                    pPoint(3).X = (-lngValue5) / 2
                    pPoint(3).Y = (-lngValue7) / 2
                    pPoint(4).X = (-lngValue5) / 2 - lngValue3
                    ' This is the same left-hand square as case 1, but it spans y from h/2 -
                    ' lngValue4 up to h/2, so its top edge lies on the rectangle's top edge.
                    pPoint(4).Y = lngValue7 / 2 - lngValue4
                    pPoint(5).X = (-lngValue5) / 2 - (lngValue3 + lngValue4)
                    pPoint(5).Y = lngValue7 / 2 - lngValue4
                    pPoint(6).X = (-lngValue5) / 2 - (lngValue3 + lngValue4)
                    pPoint(6).Y = lngValue7 / 2
                    pPoint(7).X = (-lngValue5) / 2 - lngValue3
                    pPoint(7).Y = lngValue7 / 2
                Case 11
                    pPoint(0).X = (-lngValue5) / 2
                    pPoint(0).Y = lngValue7 / 2
                    pPoint(1).X = lngValue5 / 2
                    pPoint(1).Y = lngValue7 / 2
                    pPoint(2).X = lngValue5 / 2
                    pPoint(2).Y = (-lngValue7) / 2
                    pPoint(3).X = (-lngValue5) / 2
                    pPoint(3).Y = (-lngValue7) / 2
                    pPoint(4).X = (-lngValue5) / 2 - lngValue3
                    pPoint(4).Y = (-lngValue7) / 2
                    pPoint(5).X = (-lngValue5) / 2 - (lngValue3 + lngValue4)
                    pPoint(5).Y = (-lngValue7) / 2
                    pPoint(6).X = (-lngValue5) / 2 - (lngValue3 + lngValue4)
                    pPoint(6).Y = (-lngValue7) / 2 + lngValue4
                    pPoint(7).X = (-lngValue5) / 2 - lngValue3
                    pPoint(7).Y = (-lngValue7) / 2 + lngValue4
                Case 20
                    pPoint(0).X = (-lngValue5) / 2
                    pPoint(0).Y = lngValue7 / 2
                    pPoint(1).X = lngValue5 / 2
                    pPoint(1).Y = lngValue7 / 2
                    pPoint(2).X = lngValue5 / 2 + lngValue3
                    pPoint(2).Y = (-lngValue7) / 2 + lngValue4
                    pPoint(3).X = lngValue5 / 2 + lngValue3 + lngValue4
                    pPoint(3).Y = (-lngValue7) / 2 + lngValue4
                    pPoint(4).X = lngValue5 / 2 + lngValue3 + lngValue4
                    pPoint(4).Y = (-lngValue7) / 2
                    pPoint(5).X = lngValue5 / 2 + lngValue3
                    pPoint(5).Y = (-lngValue7) / 2
                    pPoint(6).X = lngValue5 / 2
                    pPoint(6).Y = (-lngValue7) / 2
                    pPoint(7).X = (-lngValue5) / 2
                    pPoint(7).Y = (-lngValue7) / 2
                Case 21
                    pPoint(0).X = (-lngValue5) / 2
                    pPoint(0).Y = lngValue7 / 2
                    pPoint(1).X = lngValue5 / 2
                    pPoint(1).Y = lngValue7 / 2

                    pPoint(2).X = lngValue5 / 2 + lngValue3
                    pPoint(2).Y = lngValue7 / 2
                    pPoint(3).X = lngValue5 / 2 + lngValue3 + lngValue4
                    pPoint(3).Y = lngValue7 / 2
                    pPoint(4).X = lngValue5 / 2 + lngValue3 + lngValue4
                    pPoint(4).Y = lngValue7 / 2 - lngValue4
                    pPoint(5).X = lngValue5 / 2 + lngValue3
                    pPoint(5).Y = lngValue7 / 2 - lngValue4
                    pPoint(6).X = lngValue5 / 2
                    pPoint(6).Y = (-lngValue7) / 2
                    pPoint(7).X = (-lngValue5) / 2
                    pPoint(7).Y = (-lngValue7) / 2
                Case 30
                    pPoint(0).X = (-lngValue5) / 2
                    pPoint(0).Y = lngValue7 / 2
                    pPoint(1).X = lngValue5 / 2 - lngValue4
                    pPoint(1).Y = lngValue7 / 2 + lngValue3
                    pPoint(2).X = lngValue5 / 2 - lngValue4
                    pPoint(2).Y = lngValue7 / 2 + lngValue3 + lngValue4
                    pPoint(3).X = lngValue5 / 2
                    pPoint(3).Y = lngValue7 / 2 + lngValue3 + lngValue4
                    pPoint(4).X = lngValue5 / 2
                    pPoint(4).Y = lngValue7 / 2 + lngValue3
                    pPoint(5).X = lngValue5 / 2
                    pPoint(5).Y = lngValue7 / 2
                    pPoint(6).X = lngValue5 / 2
                    pPoint(6).Y = (-lngValue7) / 2
                    pPoint(7).X = (-lngValue5) / 2
                    pPoint(7).Y = (-lngValue7) / 2
                Case 31
                    pPoint(0).X = (-lngValue5) / 2
                    pPoint(0).Y = lngValue7 / 2
                    pPoint(1).X = (-lngValue5) / 2
                    pPoint(1).Y = lngValue7 / 2 + lngValue3
                    pPoint(2).X = (-lngValue5) / 2
                    pPoint(2).Y = lngValue7 / 2 + lngValue3 + lngValue4
                    pPoint(3).X = (-lngValue5) / 2 + lngValue4
                    pPoint(3).Y = lngValue7 / 2 + lngValue3 + lngValue4
                    pPoint(4).X = (-lngValue5) / 2 + lngValue4
                    pPoint(4).Y = lngValue7 / 2 + lngValue3
                    pPoint(5).X = lngValue5 / 2
                    pPoint(5).Y = lngValue7 / 2
                    pPoint(6).X = lngValue5 / 2
                    pPoint(6).Y = (-lngValue7) / 2
                    pPoint(7).X = (-lngValue5) / 2
                    pPoint(7).Y = (-lngValue7) / 2
                Case 40
                    pPoint(0).X = (-lngValue5) / 2
                    pPoint(0).Y = lngValue7 / 2
                    pPoint(1).X = lngValue5 / 2
                    pPoint(1).Y = lngValue7 / 2
                    pPoint(2).X = lngValue5 / 2
                    pPoint(2).Y = (-lngValue7) / 2
                    pPoint(3).X = (-lngValue5) / 2 + lngValue4
                    pPoint(3).Y = (-lngValue7) / 2 - lngValue3
                    pPoint(4).X = (-lngValue5) / 2 + lngValue4
                    pPoint(4).Y = (-lngValue7) / 2 - (lngValue3 + lngValue4)
                    pPoint(5).X = (-lngValue5) / 2
                    pPoint(5).Y = (-lngValue7) / 2 - (lngValue3 + lngValue4)
                    pPoint(6).X = (-lngValue5) / 2
                    pPoint(6).Y = (-lngValue7) / 2 - lngValue3
                    pPoint(7).X = (-lngValue5) / 2
                    pPoint(7).Y = (-lngValue7) / 2

                Case 41
                    pPoint(0).X = (-lngValue5) / 2
                    pPoint(0).Y = lngValue7 / 2
                    pPoint(1).X = lngValue5 / 2
                    pPoint(1).Y = lngValue7 / 2
                    pPoint(2).X = lngValue5 / 2
                    pPoint(2).Y = (-lngValue7) / 2
                    pPoint(3).X = lngValue5 / 2
                    pPoint(3).Y = (-lngValue7) / 2 - lngValue3
                    pPoint(4).X = lngValue5 / 2
                    pPoint(4).Y = (-lngValue7) / 2 - (lngValue3 + lngValue4)
                    pPoint(5).X = lngValue5 / 2 - lngValue4
                    pPoint(5).Y = (-lngValue7) / 2 - (lngValue3 + lngValue4)
                    pPoint(6).X = lngValue5 / 2 - lngValue4
                    pPoint(6).Y = (-lngValue7) / 2 - lngValue3
                    pPoint(7).X = (-lngValue5) / 2
                    pPoint(7).Y = (-lngValue7) / 2


            End Select
            ' Eight points are now set, so both loops below cover indexes 0 to 7.
            lngMaxIdx = 7

            k = 7


        Else
            ' Without a square, positive lngValue3 and lngValue4 describe a tab joined to the
            ' right edge, lngValue3 deep and lngValue4 high, centred vertically. An empty
            ' strStrings, or a third comma field equal to 72, keeps the plain rectangle instead.
            If lngValue3 > 0 And lngValue4 > 0 Then
                '天井カセットファンのみ処理追加 2014/07/21
                If (strStrings = "") Then
                ElseIf str(2) = 72 Then
                Else

                    ' Example: width 400, height 200, lngValue3 60 and lngValue4 80 give a tab
                    ' from x 200 to 260 and y -40 to 40, walked between the top-right and
                    ' bottom-right corners.
                    pPoint(0).X = (-lngValue5) / 2
                    pPoint(0).Y = lngValue7 / 2
                    pPoint(1).X = lngValue5 / 2
                    pPoint(1).Y = lngValue7 / 2
                    pPoint(2).X = lngValue5 / 2
                    pPoint(2).Y = lngValue4 / 2
                    pPoint(3).X = lngValue5 / 2 + lngValue3
                    pPoint(3).Y = lngValue4 / 2
                    pPoint(4).X = lngValue5 / 2 + lngValue3
                    pPoint(4).Y = (-lngValue4) / 2
                    pPoint(5).X = lngValue5 / 2
                    pPoint(5).Y = (-lngValue4) / 2
                    pPoint(6).X = lngValue5 / 2
                    pPoint(6).Y = (-lngValue7) / 2
                    pPoint(7).X = (-lngValue5) / 2
                    pPoint(7).Y = (-lngValue7) / 2

                    lngMaxIdx = 7

                    k = 7
                End If
            Else
            End If


        End If

        ' Each local point is turned into a length and angle, the angle is increased by lngValue6
        ' degrees (with π taken as 3.141592), and the point is placed around lngValue1, lngValue2.
        ' Y is subtracted, so positive local Y gives a smaller output Y. Example, when Atn2
        ' returns the point's polar angle: local (200, 100) with lngValue6 at 0 lands at
        ' (lngValue1 + 200, lngValue2 - 100); at 90 it lands at (lngValue1 - 100, lngValue2 -
        ' 200).
        For i = 0 To k

            dblLen(i) = System.Math.Sqrt(pPoint(i).X ^ 2 + pPoint(i).Y ^ 2)
            dblRad(i) = Atn2(CDblSafty(pPoint(i).Y), CDblSafty(pPoint(i).X))

            pPoint(i).X = lngValue1 + (dblLen(i) * System.Math.Cos(dblRad(i) + (lngValue6 * 3.141592 / 180)))

            pPoint(i).Y = lngValue2 - (dblLen(i) * System.Math.Sin(dblRad(i) + (lngValue6 * 3.141592 / 180)))

        Next
        ' The outline points become Fixed handles with pointer 0. They are added in point order,
        ' ahead of any Connect handles.
        For i = 0 To lngMaxIdx
            objHandle = New SizeHandle

            objHandle.lngX = pPoint(i).X
            objHandle.lngY = pPoint(i).Y

            objHandle.strType = "Fixed"
            objHandle.intMousePointer = 0

            colHandles.Add(objHandle) ' ハンドルを登録

            objHandle = Nothing
        Next

        ' 強制延長点の設定
        For i = 0 To 20
            ' All 21 slots are checked, and only a slot with X above zero counts as set, so a
            ' point with X of 0 or less gets no handle. These coordinates are used as stored,
            ' without the scaling or rotation applied to the outline.
            If RAPointWork(i).X > 0 Then
                objHandle = New SizeHandle

                objHandle.lngX = RAPointWork(i).X
                objHandle.lngY = RAPointWork(i).Y

                objHandle.strType = "Connect"
                objHandle.intMousePointer = 0

                colHandles.Add(objHandle) ' ハンドルを登録

                objHandle = Nothing
            End If


        Next i

        ' Restores the unscaled sizes saved at the start. sngValue9 is not restored.
        lngValue5 = lngWrk1
        lngValue7 = lngWrk2
        lngValue3 = lngWrk3
        lngValue4 = lngWrk4
    End Sub
    ''' <summary>
    ''' Adds four corner handles of a rotated rectangle whose long side is 1.5 times the scaled
    ''' lngValue5 and whose short side is half of it. Unlike the main unit, each corner gets a named
    ''' type and its own pointer value.
    ''' </summary>
    Private Sub GetSizeHandlesBox30(ByVal colHandles As Collection)

        Dim pPoint(7) As POINTAPI
        Dim dblLen(7) As Double
        Dim dblRad(7) As Double
        Dim objHandle As SizeHandle

        Dim i As Integer
        Dim v As Double
        Dim lngMaxIdx As Integer
        Dim dblBizu As Integer
        Dim dblChouhen As Integer

        Dim lngbak As Integer


        '排気グリル座標保持
        lngbak = lngValue5

        'コントロールポイント設定
        If sngValue9 = 0 Then
            sngValue9 = 1
        End If
        lngValue5 = lngValue5 * sngValue9

        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
        End If

        ' Both results go into Integer variables, so they are rounded. Example: lngValue5 of 100
        ' gives sides 150 and 50 and corners at (±75, ±25). A value of 101 gives 151.5 and 50.5,
        ' which round to even as 152 and 50.
        dblChouhen = lngValue5 * 1.5
        dblBizu = lngValue5 / 2

        ' Point 0 has positive X and Y, so after the transform it lies right of and above (smaller
        ' Y) the centre, matching its RightTop name. The points then run clockwise.
        pPoint(0).X = dblChouhen / 2
        pPoint(0).Y = dblBizu / 2
        pPoint(1).X = dblChouhen / 2
        pPoint(1).Y = (-dblBizu) / 2
        pPoint(2).X = (-dblChouhen) / 2
        pPoint(2).Y = (-dblBizu) / 2
        pPoint(3).X = (-dblChouhen) / 2
        pPoint(3).Y = dblBizu / 2

        ' Uses the same rotation by lngValue6 degrees about lngValue1, lngValue2 as the main unit.
        For i = 0 To 3

            dblLen(i) = System.Math.Sqrt(pPoint(i).X ^ 2 + pPoint(i).Y ^ 2)
            dblRad(i) = Atn2(CDblSafty(pPoint(i).Y), CDblSafty(pPoint(i).X))

            pPoint(i).X = lngValue1 + (dblLen(i) * System.Math.Cos(dblRad(i) + (lngValue6 * 3.141592 / 180)))

            pPoint(i).Y = lngValue2 - (dblLen(i) * System.Math.Sin(dblRad(i) + (lngValue6 * 3.141592 / 180)))

        Next

        For i = 0 To 3
            objHandle = New SizeHandle

            objHandle.lngX = pPoint(i).X
            objHandle.lngY = pPoint(i).Y

            ' Diagonally opposite corners share a pointer value: 6 for RightTop and LeftBottom, 8
            ' for RightBottom and LeftTop. GetSizeHandlesBoxYaji uses the same pairing.
            Select Case i
                Case 0
                    objHandle.strType = "RightTop"

                    objHandle.intMousePointer = 6

                Case 1
                    objHandle.strType = "RightBottom"
                    objHandle.intMousePointer = 8
                Case 2
                    objHandle.strType = "LeftBottom"
                    objHandle.intMousePointer = 6
                Case 3
                    objHandle.strType = "LeftTop"
                    objHandle.intMousePointer = 8
            End Select

            colHandles.Add(objHandle) ' ハンドルを登録

            objHandle = Nothing
        Next
        ' Only lngValue5 was scaled here, so only lngValue5 is restored.
        lngValue5 = lngbak
    End Sub
    ''' <summary>
    ''' Adds four handles at the corners of an axis-aligned square whose side is the scaled
    ''' lngValue5, centred on lngValue1, lngValue2, with no rotation. The order runs LeftTop,
    ''' RightTop, RightBottom, LeftBottom, whereas GetSizeHandlesBox30 starts at RightTop.
    ''' </summary>
    Private Sub GetSizeHandlesBoxYaji(ByRef colHandles As Collection)

        Dim objHandle As SizeHandle
        Dim bak1 As Integer
        Dim bak2 As Integer

        '排気グリル座標保持
        bak1 = lngValue5
        ' lngValue6 is scaled along with lngValue5 and restored afterwards, but the handle
        ' positions below read only lngValue5.
        bak2 = lngValue6

        If sngValue9 = 0 Then
            sngValue9 = 1
        End If

        lngValue5 = lngValue5 * sngValue9
        lngValue6 = lngValue6 * sngValue9
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
            lngValue6 = lngValue6 * Scale_S
        End If
        objHandle = New SizeHandle

        ' The top corners subtract half the side from lngValue2, the same direction as the rotated
        ' shapes, where positive local Y gives a smaller Y. Example: centre (1000, 500), lngValue5
        ' 40, sngValue9 1.5 and Scale_S 1 give a side of 60, so LeftTop is at (970, 470) and
        ' RightBottom at (1030, 530).
        objHandle.lngX = lngValue1 - (lngValue5 / 2)
        objHandle.lngY = lngValue2 - (lngValue5 / 2)
        objHandle.strType = "LeftTop"
        objHandle.intMousePointer = 8
        colHandles.Add(objHandle) ' ハンドルを登録
        objHandle = Nothing

        objHandle = New SizeHandle

        objHandle.lngX = lngValue1 + (lngValue5 / 2)
        objHandle.lngY = lngValue2 - (lngValue5 / 2)
        objHandle.strType = "RightTop"
        objHandle.intMousePointer = 6
        colHandles.Add(objHandle) ' ハンドルを登録
        objHandle = Nothing

        objHandle = New SizeHandle

        objHandle.lngX = lngValue1 + (lngValue5 / 2)
        objHandle.lngY = lngValue2 + (lngValue5 / 2)
        objHandle.strType = "RightBottom"
        objHandle.intMousePointer = 8
        colHandles.Add(objHandle) ' ハンドルを登録
        objHandle = Nothing

        objHandle = New SizeHandle

        objHandle.lngX = lngValue1 - (lngValue5 / 2)
        objHandle.lngY = lngValue2 + (lngValue5 / 2)
        objHandle.strType = "LeftBottom"
        objHandle.intMousePointer = 6
        colHandles.Add(objHandle) ' ハンドルを登録
        objHandle = Nothing
        ' Restores both saved fields, so the next call starts from unscaled values.
        lngValue5 = bak1
        lngValue6 = bak2
    End Sub
End Class
