' Builds the size handles (SizeHandle objects) for a figure and appends them to the Collection
' passed in, with one method per kind of figure. All three methods read the figure's state from
' class fields: lngValue1 and lngValue2 as the position the local outline is moved to, lngValue5,
' lngValue7, lngValue3 and lngValue4 as sizes, and sngValue9 and Scale_S as scale factors.
' GetSizeHandlesMainUnit and GetSizeHandlesBox30 also read lngValue6 as a rotation in degrees.
' Each method saves the size fields it uses, scales them in place, computes the handle points from
' the scaled values and puts the saved values back before returning, so between calls the fields
' hold unscaled sizes.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class Zukei

    '-------------------------------------------------------------------------------
    '機名：メインユニット
    '機能：主機のサイズハンドルを作成する
    '-------------------------------------------------------------------------------
    Private Sub GetSizeHandlesMainUnit(ByVal colHandles As Collection)

        ' Builds up to eight outline points around the origin, with local +Y pointing up. It then
        ' rotates and moves them to the figure's position and adds them as "Fixed" handles. After
        ' those it adds a "Connect" handle for each used entry of RAPointWork.
        Dim P(7) As basZumen.POINTAPI
        Dim i As Integer
        Dim d(7) As Double
        Dim R(7) As Double
        Dim objHandle As SizeHandle
        Dim intLast As Short
        Dim lngLast As Integer
        Dim lngWidth As Integer
        Dim lngHeight As Integer
        Dim lngXHaba As Integer
        Dim lngYHaba As Integer
        Dim intRtn As Short
        Dim strWk() As String

        ' These four fields are overwritten with scaled values below, so their unscaled values are
        ' kept here and written back at the end of the method.
        lngWidth = lngValue5
        lngHeight = lngValue7
        lngXHaba = lngValue3
        lngYHaba = lngValue4

        '座標値計算
        If sngValue9 = 0 Then sngValue9 = 1
        ' An Integer times a Single gives a Single, which is rounded back into the Integer field;
        ' for example 101 * 1.5 = 151.5 is stored as 152. The zero-to-one change made to sngValue9
        ' just above is kept in the field and is not undone at the end.
        lngValue5 = lngValue5 * sngValue9 'Ｗ
        lngValue7 = lngValue7 * sngValue9 'Ｈ
        lngValue3 = lngValue3 * sngValue9 'Ｌh
        lngValue4 = lngValue4 * sngValue9 'Ｗx
        ' Scale_S is applied only when it is greater than 1, so a value of 1 or less leaves the
        ' sizes at the sngValue9-scaled values.
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S 'Ｗ
            lngValue7 = lngValue7 * Scale_S 'Ｈ
            lngValue3 = lngValue3 * Scale_S 'Ｌh
            lngValue4 = lngValue4 * Scale_S 'Ｗx
        End If

        ' The base outline is the body rectangle centred on the origin, with corners in the order
        ' top-left, top-right, bottom-right, bottom-left. If no shape branch below replaces it,
        ' only these four points become handles.
        P(0).X = -lngValue5 / 2
        P(0).Y = lngValue7 / 2
        P(1).X = lngValue5 / 2
        P(1).Y = lngValue7 / 2
        P(2).X = lngValue5 / 2
        P(2).Y = -lngValue7 / 2
        P(3).X = -lngValue5 / 2
        P(3).Y = -lngValue7 / 2

        '識別子をチェック
        ReDim strWk(-1)
        ' strWk(1) and strWk(2) are read further down, so an identifier string with fewer than
        ' three comma-separated fields is padded to three.
        intRtn = SplitStringByDelimiter(strStrings, strWk, ",")
        If strWk Is Nothing OrElse UBound(strWk) < 2 Then ReDim Preserve strWk(2)
        '・2008/06/23
        If strWk(1) = "J" Then
            If sngValue9 <> 0 Or Scale_S > 1 Then
            End If
        End If

        '有効なハンドル数
        intLast = 3
        ' intLast bounds the handle loop and lngLast bounds the transform loop. Every branch sets
        ' both to the same value: 3 for the four body corners, 7 for eight points.
        lngLast = 3

        '定型図を判断
        Select Case intType
            ' For intType 63 nothing further is computed here, so only the four body corners from
            ' above are used.
            Case 63 'Boxを処理する「６３：配電盤」の処理をGetSizeHandlesBox30()で実施

            Case Else
                '定型図の中で大多数はカウンタと定寸があるので、まずそれを判断する
                If lngValue8 > 0 And lngValue4 > 0 Then
                    '定型図の判断(Blistは識別用に使用)
                    Select Case lngValue8
                        ' Each lngValue8 case places a lngValue4-sided square at a gap of
                        ' lngValue3 from one side of the body. Here the square is left of the body
                        ' and centred vertically. With W=200, H=100, lngValue3=30 and
                        ' lngValue4=40, P(4) to P(7) are (-130,-20), (-170,-20), (-170,20),
                        ' (-130,20).
                        Case 1 'L字-a
                            P(0).X = -lngValue5 / 2
                            P(0).Y = lngValue7 / 2
                            P(1).X = lngValue5 / 2
                            P(1).Y = lngValue7 / 2
                            P(2).X = lngValue5 / 2
                            P(2).Y = -lngValue7 / 2
                            P(3).X = -lngValue5 / 2
                            P(3).Y = -lngValue7 / 2
                            P(4).X = -lngValue5 / 2 - lngValue3
                            P(4).Y = -lngValue4 / 2
                            P(5).X = -lngValue5 / 2 - (lngValue3 + lngValue4)
                            P(5).Y = -lngValue4 / 2
                            P(6).X = -lngValue5 / 2 - (lngValue3 + lngValue4)
                            P(6).Y = lngValue4 / 2
                            P(7).X = -lngValue5 / 2 - lngValue3
                            P(7).Y = lngValue4 / 2
                        ' The square sits right of the body and is centred vertically. Unlike case
                        ' 1, its corners are placed between the body corners, so the eight points
                        ' run around the combined outline in order.
                        Case 2 'L字-b
                            P(0).X = -lngValue5 / 2
                            P(0).Y = lngValue7 / 2
                            P(1).X = lngValue5 / 2
                            P(1).Y = lngValue7 / 2
                            P(2).X = lngValue5 / 2 + lngValue3
                            P(2).Y = lngValue4 / 2
                            P(3).X = lngValue5 / 2 + lngValue3 + lngValue4
                            P(3).Y = lngValue4 / 2
                            P(4).X = lngValue5 / 2 + lngValue3 + lngValue4
                            P(4).Y = -lngValue4 / 2
                            P(5).X = lngValue5 / 2 + lngValue3
                            P(5).Y = -lngValue4 / 2
                            P(6).X = lngValue5 / 2
                            P(6).Y = -lngValue7 / 2
                            P(7).X = -lngValue5 / 2
                            P(7).Y = -lngValue7 / 2
                        ' The square sits above the body and is centred horizontally; case 4 below
                        ' mirrors this beneath the body.
                        Case 3 'L字-c
                            P(0).X = -lngValue5 / 2
                            P(0).Y = lngValue7 / 2
                            P(1).X = -lngValue4 / 2
                            P(1).Y = lngValue7 / 2 + lngValue3
                            P(2).X = -lngValue4 / 2
                            P(2).Y = lngValue7 / 2 + lngValue3 + lngValue4
                            P(3).X = lngValue4 / 2
                            P(3).Y = lngValue7 / 2 + lngValue3 + lngValue4
                            P(4).X = lngValue4 / 2
                            P(4).Y = lngValue7 / 2 + lngValue3
                            P(5).X = lngValue5 / 2
                            P(5).Y = lngValue7 / 2
                            P(6).X = lngValue5 / 2
                            P(6).Y = -lngValue7 / 2
                            P(7).X = -lngValue5 / 2
                            P(7).Y = -lngValue7 / 2
                        Case 4 'L字-d
                            P(0).X = -lngValue5 / 2
                            P(0).Y = lngValue7 / 2
                            P(1).X = lngValue5 / 2
                            P(1).Y = lngValue7 / 2
                            P(2).X = lngValue5 / 2
                            P(2).Y = -lngValue7 / 2
                            P(3).X = lngValue4 / 2
                            P(3).Y = -lngValue7 / 2 - lngValue3
                            P(4).X = lngValue4 / 2
                            P(4).Y = -lngValue7 / 2 - (lngValue3 + lngValue4)
                            P(5).X = -lngValue4 / 2
                            P(5).Y = -lngValue7 / 2 - (lngValue3 + lngValue4)
                            P(6).X = -lngValue4 / 2
                            P(6).Y = -lngValue7 / 2 - lngValue3
                            P(7).X = -lngValue5 / 2
                            P(7).Y = -lngValue7 / 2
                        ' Cases 10 and 11 put the square on the left with its top, or its bottom,
                        ' flush with the body's top or bottom edge instead of centred.
                        Case 10 'L字-e
                            P(0).X = -lngValue5 / 2
                            P(0).Y = lngValue7 / 2
                            P(1).X = lngValue5 / 2
                            P(1).Y = lngValue7 / 2
                            P(2).X = lngValue5 / 2
                            P(2).Y = -lngValue7 / 2
                            P(3).X = -lngValue5 / 2
                            P(3).Y = -lngValue7 / 2
                            P(4).X = -lngValue5 / 2 - lngValue3
                            P(4).Y = lngValue7 / 2 - lngValue4
                            P(5).X = -lngValue5 / 2 - (lngValue3 + lngValue4)
                            P(5).Y = lngValue7 / 2 - lngValue4
                            P(6).X = -lngValue5 / 2 - (lngValue3 + lngValue4)
                            P(6).Y = lngValue7 / 2
                            P(7).X = -lngValue5 / 2 - lngValue3
                            P(7).Y = lngValue7 / 2
                        Case 11 'L字-f
                            P(0).X = -lngValue5 / 2
                            P(0).Y = lngValue7 / 2
                            P(1).X = lngValue5 / 2
                            P(1).Y = lngValue7 / 2
                            P(2).X = lngValue5 / 2
                            P(2).Y = -lngValue7 / 2
                            P(3).X = -lngValue5 / 2
                            P(3).Y = -lngValue7 / 2
                            P(4).X = -lngValue5 / 2 - lngValue3
                            P(4).Y = -lngValue7 / 2
                            P(5).X = -lngValue5 / 2 - (lngValue3 + lngValue4)
                            P(5).Y = -lngValue7 / 2
                            P(6).X = -lngValue5 / 2 - (lngValue3 + lngValue4)
                            P(6).Y = -lngValue7 / 2 + lngValue4
                            P(7).X = -lngValue5 / 2 - lngValue3
                            P(7).Y = -lngValue7 / 2 + lngValue4
                        ' Cases 20 and 21 put the square on the right, flush with the bottom edge
                        ' and the top edge respectively.
                        Case 20 'L字-g
                            P(0).X = -lngValue5 / 2
                            P(0).Y = lngValue7 / 2
                            P(1).X = lngValue5 / 2
                            P(1).Y = lngValue7 / 2
                            P(2).X = lngValue5 / 2 + lngValue3
                            P(2).Y = -lngValue7 / 2 + lngValue4
                            P(3).X = lngValue5 / 2 + lngValue3 + lngValue4
                            P(3).Y = -lngValue7 / 2 + lngValue4
                            P(4).X = lngValue5 / 2 + lngValue3 + lngValue4
                            P(4).Y = -lngValue7 / 2
                            P(5).X = lngValue5 / 2 + lngValue3
                            P(5).Y = -lngValue7 / 2
                            P(6).X = lngValue5 / 2
                            P(6).Y = -lngValue7 / 2
                            P(7).X = -lngValue5 / 2
                            P(7).Y = -lngValue7 / 2
                        Case 21 'L字-h
                            P(0).X = -lngValue5 / 2
                            P(0).Y = lngValue7 / 2
                            P(1).X = lngValue5 / 2
                            P(1).Y = lngValue7 / 2
                            P(2).X = lngValue5 / 2 + lngValue3
                            P(2).Y = lngValue7 / 2
                            P(3).X = lngValue5 / 2 + lngValue3 + lngValue4
                            P(3).Y = lngValue7 / 2
                            P(4).X = lngValue5 / 2 + lngValue3 + lngValue4
                            P(4).Y = lngValue7 / 2 - lngValue4
                            P(5).X = lngValue5 / 2 + lngValue3
                            P(5).Y = lngValue7 / 2 - lngValue4
                            P(6).X = lngValue5 / 2
                            P(6).Y = -lngValue7 / 2
                            P(7).X = -lngValue5 / 2
                            P(7).Y = -lngValue7 / 2
                        ' Cases 30 and 31 put the square above the body, flush with its right edge
                        ' and its left edge respectively.
                        Case 30 'L字-i
                            P(0).X = -lngValue5 / 2
                            P(0).Y = lngValue7 / 2
                            P(1).X = lngValue5 / 2 - lngValue4
                            P(1).Y = lngValue7 / 2 + lngValue3
                            P(2).X = lngValue5 / 2 - lngValue4
                            P(2).Y = lngValue7 / 2 + lngValue3 + lngValue4
                            P(3).X = lngValue5 / 2
                            P(3).Y = lngValue7 / 2 + lngValue3 + lngValue4
                            P(4).X = lngValue5 / 2
                            P(4).Y = lngValue7 / 2 + lngValue3
                            P(5).X = lngValue5 / 2
                            P(5).Y = lngValue7 / 2
                            P(6).X = lngValue5 / 2
                            P(6).Y = -lngValue7 / 2
                            P(7).X = -lngValue5 / 2
                            P(7).Y = -lngValue7 / 2
                        Case 31 'L字-j
                            P(0).X = -lngValue5 / 2
                            P(0).Y = lngValue7 / 2
                            P(1).X = -lngValue5 / 2
                            P(1).Y = lngValue7 / 2 + lngValue3
                            P(2).X = -lngValue5 / 2
                            P(2).Y = lngValue7 / 2 + lngValue3 + lngValue4
                            P(3).X = -lngValue5 / 2 + lngValue4
                            P(3).Y = lngValue7 / 2 + lngValue3 + lngValue4
                            P(4).X = -lngValue5 / 2 + lngValue4
                            P(4).Y = lngValue7 / 2 + lngValue3
                            P(5).X = lngValue5 / 2
                            P(5).Y = lngValue7 / 2
                            P(6).X = lngValue5 / 2
                            P(6).Y = -lngValue7 / 2
                            P(7).X = -lngValue5 / 2
                            P(7).Y = -lngValue7 / 2
                        ' Cases 41 and 40 put the square below the body, flush with its right edge
                        ' and its left edge respectively.
                        Case 41 'L字-k
                            P(0).X = -lngValue5 / 2
                            P(0).Y = lngValue7 / 2
                            P(1).X = lngValue5 / 2
                            P(1).Y = lngValue7 / 2
                            P(2).X = lngValue5 / 2
                            P(2).Y = -lngValue7 / 2
                            P(3).X = lngValue5 / 2
                            P(3).Y = -lngValue7 / 2 - lngValue3
                            P(4).X = lngValue5 / 2
                            P(4).Y = -lngValue7 / 2 - (lngValue3 + lngValue4)
                            P(5).X = lngValue5 / 2 - lngValue4
                            P(5).Y = -lngValue7 / 2 - (lngValue3 + lngValue4)
                            P(6).X = lngValue5 / 2 - lngValue4
                            P(6).Y = -lngValue7 / 2 - lngValue3
                            P(7).X = -lngValue5 / 2
                            P(7).Y = -lngValue7 / 2
                        Case 40 'L字-l
                            P(0).X = -lngValue5 / 2
                            P(0).Y = lngValue7 / 2
                            P(1).X = lngValue5 / 2
                            P(1).Y = lngValue7 / 2
                            P(2).X = lngValue5 / 2
                            P(2).Y = -lngValue7 / 2
                            P(3).X = -lngValue5 / 2 + lngValue4
                            P(3).Y = -lngValue7 / 2 - lngValue3
                            P(4).X = -lngValue5 / 2 + lngValue4
                            P(4).Y = -lngValue7 / 2 - (lngValue3 + lngValue4)
                            P(5).X = -lngValue5 / 2
                            P(5).Y = -lngValue7 / 2 - (lngValue3 + lngValue4)
                            P(6).X = -lngValue5 / 2
                            P(6).Y = -lngValue7 / 2 - lngValue3
                            P(7).X = -lngValue5 / 2
                            P(7).Y = -lngValue7 / 2
                    End Select
                    ' Any positive lngValue8 with a positive lngValue4 ends here, so all eight
                    ' points are transformed and added.
                    intLast = 7
                    lngLast = 7
                Else
                    ' With no lngValue8 shape, a positive lngValue3 and lngValue4 describe a block
                    ' attached directly to the body's right side, as long as the identifier checks
                    ' below let it through.
                    If (lngValue3 > 0) And (lngValue4 > 0) Then
                        ' An empty strStrings jumps past the block, so only the four body corners
                        ' stay in use.
                        If strStrings = "" Then
                            GoTo GetSizeHandlesMainUnit_Blank1_Label '・2008/06/23
                        End If
                        ' With Option Strict Off this compares the third identifier field as a
                        ' number, so "72" matches. A field that cannot be read as a number would
                        ' raise a conversion error at this point.
                        If (strWk(2)) = 72 Then
                            GoTo GetSizeHandlesMainUnit_Temp_Label
                        End If

                        ' The block touches the right edge with no gap, is lngValue3 wide and
                        ' lngValue4 tall, and is centred vertically. With W=200, H=100,
                        ' lngValue3=30 and lngValue4=40, P(2) to P(5) are (100,20), (130,20),
                        ' (130,-20), (100,-20).
                        P(0).X = -lngValue5 / 2
                        P(0).Y = lngValue7 / 2
                        P(1).X = lngValue5 / 2
                        P(1).Y = lngValue7 / 2
                        P(2).X = lngValue5 / 2
                        P(2).Y = lngValue4 / 2
                        P(3).X = lngValue5 / 2 + lngValue3
                        P(3).Y = lngValue4 / 2
                        P(4).X = lngValue5 / 2 + lngValue3
                        P(4).Y = -lngValue4 / 2
                        P(5).X = lngValue5 / 2
                        P(5).Y = -lngValue4 / 2
                        P(6).X = lngValue5 / 2
                        P(6).Y = -lngValue7 / 2
                        P(7).X = -lngValue5 / 2
                        P(7).Y = -lngValue7 / 2
                        intLast = 7
                        lngLast = 7
' Jumping here skips the point assignments and the count update, so intLast and lngLast stay at 3.
GetSizeHandlesMainUnit_Temp_Label:
                    End If
                End If
GetSizeHandlesMainUnit_Blank1_Label:
        End Select

        ' 頂点を座標変換
        For i = 0 To lngLast
            ' Each point is turned into its distance d and angle R from the origin, the angle is
            ' increased by lngValue6 degrees, and the point is placed around (lngValue1,
            ' lngValue2). Example: (-100,50) with lngValue1=500, lngValue2=300 gives (400,250) at
            ' 0 degrees. At 90 degrees it rotates to (-50,-100) and is placed at (450,400).
            d(i) = System.Math.Sqrt(Math.Pow(P(i).X, 2) + Math.Pow(P(i).Y, 2))
            R(i) = basZumen.Atn2(basCommon.CDblSafty(P(i).Y), basCommon.CDblSafty(P(i).X))
            ' Y is subtracted, so local +Y (up) becomes a smaller output Y. 3.141592 is used as pi
            ' when converting degrees to radians.
            P(i).X = lngValue1 + d(i) * System.Math.Cos(R(i) + lngValue6 * 3.141592 / 180)
            P(i).Y = lngValue2 - d(i) * System.Math.Sin(R(i) + lngValue6 * 3.141592 / 180)
        Next i
        ' Every outline point becomes a "Fixed" handle with intMousePointer 0, added in point
        ' order.
        For i = 0 To intLast
            objHandle = New SizeHandle
            objHandle.lngX = P(i).X
            objHandle.lngY = P(i).Y
            objHandle.strType = "Fixed"
            objHandle.intMousePointer = 0
            colHandles.Add(objHandle)
            objHandle = Nothing
        Next
        'パイプ接続点ハンドル
        For i = 0 To 20
            ' Entries 0 to 20 of RAPointWork are checked, and an entry with X of zero or less is
            ' skipped as unused. The stored coordinates are used as they are, with no rotation or
            ' offset.
            If RAPointWork(i).X > 0 Then
                objHandle = New SizeHandle
                objHandle.lngX = RAPointWork(i).X
                objHandle.lngY = RAPointWork(i).Y
                objHandle.strType = "Connect"
                objHandle.intMousePointer = 0
                colHandles.Add(objHandle)
                objHandle = Nothing
            End If
        Next
        '退避したサイズを元に戻す
        lngValue5 = lngWidth
        ' Without this restore, every later call would multiply the already scaled sizes again and
        ' the handles would grow with each call.
        lngValue7 = lngHeight
        lngValue3 = lngXHaba
        lngValue4 = lngYHaba
    End Sub

    '-------------------------------------------------------------------------------
    '機名：BOXタイプ(61～65)
    '機能：主機のサイズハンドルを作成する
    '-------------------------------------------------------------------------------
    Private Sub GetSizeHandlesBox30(ByVal colHandles As Collection)

        ' Builds four corner handles for a box whose size comes from lngValue5 alone. Each corner
        ' gets its own type name and cursor value, and the box is rotated and placed like the main
        ' unit outline.
        Dim P(7) As basZumen.POINTAPI
        Dim i As Integer
        Dim d(7) As Double
        Dim R(7) As Double
        Dim objHandle As SizeHandle
        Dim lngWidth As Integer
        Dim lngWidth2 As Integer
        Dim lngHeight As Integer

        '座標値用：退避
        lngWidth = lngValue5

        '座標値計算
        If sngValue9 = 0 Then sngValue9 = 1
        ' Only lngValue5 is scaled and later restored; the box's height is derived from it, not
        ' taken from another field.
        lngValue5 = lngValue5 * sngValue9
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
        End If

        ' The box is 1.5 times the scaled lngValue5 wide and half of it high. For lngValue5=100
        ' and factor 1 that is 150 by 50, so the corners lie at (±75, ±25). Both results are
        ' rounded into Integers.
        lngWidth2 = lngValue5 * 1.5
        lngHeight = lngValue5 / 2

        ' The corners run top-right, bottom-right, bottom-left, top-left, with local +Y as top.
        ' The type names assigned below follow this order.
        P(0).X = lngWidth2 / 2
        P(0).Y = lngHeight / 2
        P(1).X = lngWidth2 / 2
        P(1).Y = -lngHeight / 2
        P(2).X = -lngWidth2 / 2
        P(2).Y = -lngHeight / 2
        P(3).X = -lngWidth2 / 2
        P(3).Y = lngHeight / 2

        ' 頂点を座標変換
        For i = 0 To 3
            ' Same distance-and-angle rotation about (lngValue1, lngValue2) by lngValue6 degrees
            ' as in GetSizeHandlesMainUnit, with Y flipped.
            d(i) = System.Math.Sqrt(Math.Pow(P(i).X, 2) + Math.Pow(P(i).Y, 2))
            R(i) = basZumen.Atn2(basCommon.CDblSafty(P(i).Y), basCommon.CDblSafty(P(i).X))
            P(i).X = lngValue1 + d(i) * System.Math.Cos(R(i) + lngValue6 * 3.141592 / 180)
            P(i).Y = lngValue2 - d(i) * System.Math.Sin(R(i) + lngValue6 * 3.141592 / 180)
        Next i

        'ボックス・サイズハンドル
        For i = 0 To 3
            objHandle = New SizeHandle
            objHandle.lngX = P(i).X
            objHandle.lngY = P(i).Y
            ' The diagonally opposite corners share a cursor value: RightTop and LeftBottom use 6,
            ' RightBottom and LeftTop use 8. The type names come from the unrotated corner
            ' positions, so they keep their names when lngValue6 turns the box.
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
            colHandles.Add(objHandle)
            objHandle = Nothing
        Next
        '退避したサイズを元に戻す
        lngValue5 = lngWidth

    End Sub

    '-------------------------------------------------------------------------------
    '機名：やじるし
    '機能：主機のサイズハンドルを作成する
    '-------------------------------------------------------------------------------
    Private Sub GetSizeHandlesBoxYaji(ByRef colHandles As Collection)
        ' Builds four corner handles for an axis-aligned square of side lngValue5 centred on
        ' (lngValue1, lngValue2), with no rotation. The type names and cursor values follow the
        ' same diagonal pairing as GetSizeHandlesBox30.
        Dim objHandle As SizeHandle
        Dim lngWidth As Integer
        Dim lngHeight As Integer

        '座標値用：退避
        lngWidth = lngValue5
        lngHeight = lngValue6

        '座標値計算
        If sngValue9 = 0 Then sngValue9 = 1
        ' lngValue6 is scaled and restored together with lngValue5, but the handle positions below
        ' depend only on lngValue5.
        lngValue5 = lngValue5 * sngValue9
        lngValue6 = lngValue6 * sngValue9
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
            lngValue6 = lngValue6 * Scale_S
        End If

        objHandle = New SizeHandle
        ' Top is the smaller Y here. For centre (500,300) and lngValue5=40, LeftTop is (480,280)
        ' and RightBottom is (520,320).
        objHandle.lngX = lngValue1 - lngValue5 / 2
        objHandle.lngY = lngValue2 - lngValue5 / 2
        objHandle.strType = "LeftTop"
        objHandle.intMousePointer = 8
        colHandles.Add(objHandle)
        objHandle = Nothing

        objHandle = New SizeHandle
        objHandle.lngX = lngValue1 + lngValue5 / 2
        objHandle.lngY = lngValue2 - lngValue5 / 2
        objHandle.strType = "RightTop"
        objHandle.intMousePointer = 6
        colHandles.Add(objHandle)
        objHandle = Nothing

        objHandle = New SizeHandle
        objHandle.lngX = lngValue1 + lngValue5 / 2
        objHandle.lngY = lngValue2 + lngValue5 / 2
        objHandle.strType = "RightBottom"
        objHandle.intMousePointer = 8
        colHandles.Add(objHandle)
        objHandle = Nothing

        objHandle = New SizeHandle
        objHandle.lngX = lngValue1 - lngValue5 / 2
        objHandle.lngY = lngValue2 + lngValue5 / 2
        objHandle.strType = "LeftBottom"
        objHandle.intMousePointer = 6
        colHandles.Add(objHandle)
        objHandle = Nothing

        '退避したサイズを元に戻す
        lngValue5 = lngWidth
        ' Both scaled fields go back to their saved values, so a repeated call starts again from
        ' unscaled sizes.
        lngValue6 = lngHeight
    End Sub

End Class
