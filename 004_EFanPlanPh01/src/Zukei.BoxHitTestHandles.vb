' Hit-tests clicks against box shapes and builds the resize handles shown for a selected box, all
' through shared Zukei fields. lngValue1/lngValue2 hold the anchor point, lngValue5 with lngValue6
' or lngValue7 hold the size, and sngValue9 and Scale_S enlarge that size. Each routine saves the
' raw size fields, multiplies them in place, computes bounds or handle points, then writes the
' saved values back, so the stored shape keeps its unscaled size. The plain box is anchored at a
' corner and axis-aligned, while the fill-box routines center the box on the anchor and rotate it
' by lngValue6 degrees.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class Zukei


    Private Function HitTestBox(ByRef lngClickX As Integer, ByRef lngClickY As Integer) As Boolean
        ' -----------------------------------------------------------
        ' 機能      :ボックスを囲む四角形を作成し、クリック位置が
        '　　　　　：四角形内に含まれているかどうかを判断します
        '　　　　　：クリック位置が四角形内に含まれていればTrue
        '　　　　　：を返し、含まれていなければFalseを返します
        ' 返り値    :Boolean型
        ' 機能説明  :
        ' 備考      :
        ' -----------------------------------------------------------

        Dim lngX(1) As Integer
        Dim lngY(1) As Integer
        Dim lngX_H_Ori As Integer
        Dim lngY_H_Ori As Integer

        ' The size fields are scaled in place below, so their raw values are kept here and
        ' restored at the end; an exit before that restore would leave the shape enlarged.
        lngX_H_Ori = lngValue5
        lngY_H_Ori = lngValue6

        ' A zero factor is treated as 1 and written back to the field itself, and that change is
        ' not undone later; Scale_S applies only when it exceeds 1.
        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9
        lngValue6 = lngValue6 * sngValue9
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
            lngValue6 = lngValue6 * Scale_S
        Else
        End If

        HitTestBox = False

        lngX(0) = lngValue1
        lngY(0) = lngValue2
        lngX(1) = lngValue1 + lngValue5
        lngY(1) = lngValue2 + lngValue6

        ' Width and height may be negative, meaning the box extends left or up from its anchor;
        ' these swaps keep index 0 as the minimum and index 1 as the maximum. For example, anchor
        ' (100, 50), width -40, height 20 and no scaling give X from 60 to 100 and Y from 50 to
        ' 70.
        If lngValue5 < 0 Then
            lngX(0) = lngValue1 + lngValue5
            lngX(1) = lngValue1
        End If

        If lngValue6 < 0 Then
            lngY(0) = lngValue2 + lngValue6
            lngY(1) = lngValue2
        End If

        ' Edges are inclusive, so a click exactly on the border counts as a hit.
        If lngX(0) <= lngClickX And _
            lngClickX <= lngX(1) And _
            lngY(0) <= lngClickY And _
            lngClickY <= lngY(1) Then
            HitTestBox = True
        End If

        lngValue5 = lngX_H_Ori
        lngValue6 = lngY_H_Ori

    End Function

    Private Function HitTestFillBox(ByRef lngClickX As Integer, ByRef lngClickY As Integer) As Boolean
        ' -----------------------------------------------------------
        ' 機能      :ボックスを囲む四角形を作成し、クリック位置が
        '　　　　　：四角形内に含まれているかどうかを判断します
        '　　　　　：クリック位置が四角形内に含まれていればTrue
        '　　　　　：を返し、含まれていなければFalseを返します
        ' 返り値    :Boolean型
        ' 機能説明  :
        ' 備考      :
        ' -----------------------------------------------------------

        Dim lngX(1) As Integer
        Dim lngY(1) As Integer
        Dim lngX_H_Ori As Integer
        Dim lngY_H_Ori As Integer

        Dim lngNagasa As Integer
        Dim lngNagasa2 As Integer
        Dim tPoint() As basZumen.POINTAPI
        Dim intCount As Short
        Dim sngN() As Double
        Dim sngS() As Double

        '補正値
        If lngValue7 = 0 And lngValue6 <> 0 Then    'lngValue7に補正値が格納されていた場合
            lngValue7 = lngValue6
            lngValue6 = 0
        End If

        lngX_H_Ori = lngValue5
        lngY_H_Ori = lngValue7

        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9
        lngValue7 = lngValue7 * sngValue9
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
            lngValue7 = lngValue7 * Scale_S
        End If

        HitTestFillBox = False

        '回転した状態でヒットテストを行う

        ReDim tPoint(3)
        ReDim sngN(3)
        ReDim sngS(3)

        lngNagasa = lngValue5
        lngNagasa2 = lngValue7

        ' Corners are placed at plus or minus half the width and height, so the anchor (lngValue1,
        ' lngValue2) is the box center, not a corner.
        tPoint(0).X = lngNagasa / 2
        tPoint(0).Y = lngNagasa2 / 2
        tPoint(1).X = lngNagasa / 2
        tPoint(1).Y = -lngNagasa2 / 2
        tPoint(2).X = -lngNagasa / 2
        tPoint(2).Y = -lngNagasa2 / 2
        tPoint(3).X = -lngNagasa / 2
        tPoint(3).Y = lngNagasa2 / 2

        For intCount = 0 To 3
            ' Each corner becomes a distance and an angle from the center (via Atn2), and the
            ' rotation lngValue6, converted from degrees to radians, is added to that angle.
            sngN(intCount) = Math.Sqrt(tPoint(intCount).X ^ 2 + tPoint(intCount).Y ^ 2)
            sngS(intCount) = Atn2(CDblSafty(tPoint(intCount).Y), CDblSafty(tPoint(intCount).X))
            tPoint(intCount).X = lngValue1 + (sngN(intCount) * Math.Cos(sngS(intCount) + lngValue6 * 3.141592 / 180))
            ' Y is subtracted because screen Y grows downward, so a positive angle turns the box
            ' counterclockwise. For example, width 40 and height 20 at 90 degrees move corner (20,
            ' 10) to about (-10, -20) from the center.
            tPoint(intCount).Y = lngValue2 - (sngN(intCount) * Math.Sin(sngS(intCount) + lngValue6 * 3.141592 / 180))

            ' The first corner seeds the bounds and later corners widen them, giving the
            ' axis-aligned rectangle around the rotated box.
            If intCount = 0 Then
                lngX(0) = tPoint(intCount).X
                lngY(0) = tPoint(intCount).Y
                lngX(1) = tPoint(intCount).X
                lngY(1) = tPoint(intCount).Y
            Else
                lngX(0) = MinLong(lngX(0), tPoint(intCount).X)
                lngY(0) = MinLong(lngY(0), tPoint(intCount).Y)
                lngX(1) = MaxLong(lngX(1), tPoint(intCount).X)
                lngY(1) = MaxLong(lngY(1), tPoint(intCount).Y)
            End If
        Next intCount

        ' The test uses that enclosing rectangle, not the rotated outline, so on a tilted box
        ' clicks just outside its edges but inside the rectangle also hit; the 40 by 20 box at 90
        ' degrees gives a hit area 20 wide and 40 tall.
        If lngX(0) <= lngClickX And _
            lngClickX <= lngX(1) And _
            lngY(0) <= lngClickY And _
            lngClickY <= lngY(1) Then
            HitTestFillBox = True
        Else
            HitTestFillBox = False
        End If

        ' Only width and height are restored; the lngValue6/lngValue7 move made at the start
        ' stays.
        lngValue5 = lngX_H_Ori
        lngValue7 = lngY_H_Ori


    End Function
    ''' <summary>
    ''' Adds handles to colHandles clockwise from the top-left: corners always, edge midpoints only
    ''' when intType is not 44, giving eight or four handles, computed with the same scaling as
    ''' HitTestBox so they line up with its hit area.
    ''' </summary>
    Private Sub GetSizeHandlesBox(ByRef colHandles As Collection)
        ' ------------------------------------------------
        ' 機能      :ボックスを選択したときに表示される
        '            ８つのコントロールハンドルを設定します
        ' 返り値    :
        ' 機能説明  :
        ' 備考      :
        ' ------------------------------------------------

        Dim h As SizeHandle

        Dim lngValue5_H_Ori As Integer
        Dim lngValue6_H_Ori As Integer


        lngValue5_H_Ori = lngValue5
        lngValue6_H_Ori = lngValue6

        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9
        lngValue6 = lngValue6 * sngValue9
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
            lngValue6 = lngValue6 * Scale_S
        Else
        End If


        '左上のコントロールハンドルの座標を設定
        h = New SizeHandle
        ' Handle names assume positive width and height; with a negative width the "RightTop"
        ' handle lies left of "LeftTop", because every point adds the signed size to the anchor.
        h.lngX = lngValue1
        h.lngY = lngValue2
        h.strType = "LeftTop"
        h.intMousePointer = 8 'vbSizeNWSE
        colHandles.Add(h)
        h = Nothing

        If intType <> 44 Then       '線は中央ハンドルを表示しない

            '上中央のコントロールハンドルの座標を設定
            h = New SizeHandle
            ' Midpoints use half the scaled size; anchor X 100 with scaled width 60 puts the Top
            ' handle at X 130.
            h.lngX = lngValue1 + lngValue5 / 2
            h.lngY = lngValue2
            h.strType = "Top"
            h.intMousePointer = 7 'vbSizeNS
            colHandles.Add(h)
            h = Nothing

        End If

        '右上のコントロールハンドルの座標を設定
        h = New SizeHandle
        h.lngX = lngValue1 + lngValue5
        h.lngY = lngValue2
        h.strType = "RightTop"
        h.intMousePointer = 6 'vbSizeNESW
        colHandles.Add(h)
        h = Nothing

        If intType <> 44 Then

            '右中央のコントロールハンドルの座標を設定
            h = New SizeHandle
            h.lngX = lngValue1 + lngValue5
            h.lngY = lngValue2 + lngValue6 / 2
            h.strType = "Right"
            h.intMousePointer = 9 'vbSizeWE
            colHandles.Add(h)
            h = Nothing

        End If

        '右下のコントロールハンドルの座標を設定
        h = New SizeHandle
        h.lngX = lngValue1 + lngValue5
        h.lngY = lngValue2 + lngValue6
        h.strType = "RightBottom"
        h.intMousePointer = 8 'vbSizeNWSE
        colHandles.Add(h)
        h = Nothing

        If intType <> 44 Then

            '下中央のコントロールハンドルの座標を設定
            h = New SizeHandle
            h.lngX = lngValue1 + lngValue5 / 2
            h.lngY = lngValue2 + lngValue6
            h.strType = "Bottom"
            h.intMousePointer = 7 'vbSizeNS
            colHandles.Add(h)
            h = Nothing

        End If

        '左下のコントロールハンドルの座標を設定
        h = New SizeHandle
        h.lngX = lngValue1
        h.lngY = lngValue2 + lngValue6
        h.strType = "LeftBottom"
        h.intMousePointer = 6 'vbSizeNESW
        colHandles.Add(h)
        h = Nothing

        If intType <> 44 Then

            '左中央のコントロールハンドルの座標を設定
            h = New SizeHandle
            h.lngX = lngValue1
            h.lngY = lngValue2 + lngValue6 / 2
            h.strType = "Left"
            h.intMousePointer = 9 'vbSizeWE
            colHandles.Add(h)
            h = Nothing

        End If

        ' Restores the raw size so later drawing and hit tests start from unscaled values.
        lngValue5 = lngValue5_H_Ori
        lngValue6 = lngValue6_H_Ori

    End Sub

    Private Sub GetSizeHandlesKigouBox(ByRef colHandles As Collection)
        ' ------------------------------------------------
        ' 機能      :ボックス（記号用）を選択したときに表示される
        '            ８つのコントロールハンドルを設定します
        ' 返り値    :
        ' 機能説明  :
        ' 備考      :
        ' ------------------------------------------------

        Dim h As SizeHandle


    End Sub


    Private Sub GetSizeHandlesFillBox(ByRef colHandles As Collection)
        ' ------------------------------------------------
        ' 機能      :ボックスを選択したときに表示される
        '            ８つのコントロールハンドルを設定します
        ' 返り値    :
        ' 機能説明  :
        ' 備考      :
        ' ------------------------------------------------

        Dim h As SizeHandle

        Dim lngValue5_H_Ori As Integer
        Dim lngValue6_H_Ori As Integer
        Dim tPoint() As basZumen.POINTAPI
        Dim intCount As Integer
        Dim sngN() As Double
        Dim sngS() As Double


        '補正値
        If lngValue7 = 0 And lngValue6 <> 0 Then    'lngValue7に補正値が格納されていた場合
            lngValue7 = lngValue6
            lngValue6 = 0
        End If

        ' Despite its name, lngValue6_H_Ori saves lngValue7, the height, and is written back to
        ' lngValue7 at the end.
        lngValue5_H_Ori = lngValue5
        lngValue6_H_Ori = lngValue7

        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9
        lngValue7 = lngValue7 * sngValue9
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
            lngValue7 = lngValue7 * Scale_S
        End If

        ReDim tPoint(7)
        ReDim sngN(7)
        ReDim sngS(7)

        ' Corners are centered and rotated exactly as in HitTestFillBox, so handles sit on the
        ' rotated outline rather than on the enclosing rectangle used for hit testing.
        tPoint(0).X = (lngValue5) / 2
        tPoint(0).Y = (lngValue7) / 2
        tPoint(1).X = (lngValue5) / 2
        tPoint(1).Y = -(lngValue7) / 2
        tPoint(2).X = -(lngValue5) / 2
        tPoint(2).Y = -(lngValue7) / 2
        tPoint(3).X = -(lngValue5) / 2
        tPoint(3).Y = (lngValue7) / 2

        For intCount = 0 To 3
            sngN(intCount) = Math.Sqrt(tPoint(intCount).X ^ 2 + tPoint(intCount).Y ^ 2)
            sngS(intCount) = Atn2(CDblSafty(tPoint(intCount).Y), CDblSafty(tPoint(intCount).X))
            tPoint(intCount).X = lngValue1 + (sngN(intCount) * Math.Cos(sngS(intCount) + lngValue6 * 3.141592 / 180))
            tPoint(intCount).Y = lngValue2 - (sngN(intCount) * Math.Sin(sngS(intCount) + lngValue6 * 3.141592 / 180))
        Next intCount

        '描画したボックス部分にコントロールハンドルを表示する（線の部材は除く
        For intCount = 0 To 3

            '部材開始位置のコントロールハンドルの座標を設定
            h = New SizeHandle
            ' Each rotated corner gets a "Fixed" handle with mouse pointer 0, so this box shows
            ' four corner markers and no edge midpoints.
            h.lngX = tPoint(intCount).X
            h.lngY = tPoint(intCount).Y
            h.strType = "Fixed"
            h.intMousePointer = 0
            colHandles.Add(h)
            h = Nothing

        Next intCount

        ' Only width and height need restoring; lngValue6 is read as an angle and never scaled.
        lngValue5 = lngValue5_H_Ori
        lngValue7 = lngValue6_H_Ori

    End Sub

End Class
