' Builds fixed size-handle positions around fan symbols and Y-pipe rectangles, adding one
' SizeHandle per outline point to the caller's collection. Each routine temporarily scales the
' shared size lngValue5 by sngValue9 and then by Scale_S (only when Scale_S is above 1). It lays
' out an outline around the local origin, with the shape chosen by intType. For the fan routines
' it then rotates that outline by lngValue6 degrees about the centre (lngValue1, lngValue2). Every
' handle is typed "Fixed" with mouse pointer 0, and lngValue5 is put back to its saved value at
' the end, while a zero sngValue9 stays changed to 1.
Option Strict Off
Option Explicit On

Imports EFanPlanPh11.basZumen
Imports EFanPlanPh11.basLayer
Imports EFanPlanPh11.basCommon

Partial Friend Class Zukei

    'ミラー図形用ハンドル作成（ファン）
    Private Sub GetSizeHandlesSymbolFan(ByRef colHandles As Collection)

        Dim uSizeHandle As SizeHandle 'サイズハンドルオブジェクト
        Dim intSpos As Short 'ループ用カウンタ
        Dim intMaxKazu As Short 'カーソルの頂点数
        ' Up to eight outline points; the Yターン branches fill only the first four or five, the
        ' remaining branch all eight.
        Dim udtPoint(7) As POINTAPI 'カーソルの定義
        ' Polar form of each point, recomputed per index inside the loops on every call.
        Dim dblAngle() As Double 'XY座標から求めた角度（極座標データ初期値）
        Dim dblSize() As Double 'XY座標から求めた長さ（極座標データ初期値）
        ' intDifference is only read in the intType 33 branch, where it is reassigned before use
        ' to choose the vertical divisor sngRate.
        Dim intDifference As Short '上下、左右方向の拡大率設定（新様式）
        ' ReDim gives both arrays indexes 0 to 7, matching udtPoint.
        ReDim dblAngle(7), dblSize(7)
        ''↓2012.10.02 ミラー形状テストの場合はすべてノーマル形状として取り込む
        intDifference = 5

        ' intTemp keeps the unscaled lngValue5 so it can be restored after the handles are built,
        ' leaving other readers of lngValue5 with the original size.
        Dim intTemp As Integer
        Dim STemp() As String = {}
        Dim intAngleTemp As Integer
        Dim sngRate As Single

        '↑2012.10.02 ここまで
        ''↓2018/08/29 ミラー図形ファン画面の表示不具合対応
        If sngValue9 = 0 Then
            ' A zero sngValue9 would multiply lngValue5 to 0 and put every point on the centre, so
            ' it is set to 1; this change to the shared value remains after the routine returns.
            sngValue9 = 1
        End If
        ''↑2018/08/29 ミラー図形ファン画面の表示不具合対応
        'Yターン
        '文字の大きさをスケールに当てはめる
        intTemp = lngValue5 '2018/08/29 ミラー図形ファン画面の表示不具合対応
        ' Size chain example: lngValue5 100, sngValue9 0 (becomes 1), Scale_S 2 gives 100 * 1 * 2
        ' = 200; a Scale_S of 1 or less leaves it at 100.
        lngValue5 = lngValue5 * sngValue9
        'スケール設定されると大きくなる設定
        If Scale_S > 1 Then
            lngValue5 = (lngValue5 * Scale_S)
        End If

        ' Types 14, 15 and 16 use a rectangle twice as wide as high, half-width lngValue5 and
        ' half-height lngValue5 / 2, corners listed top-left, top-right, bottom-right, bottom-left
        ' in local coordinates.
        If (intType = 14) Or (intType = 15) Or (intType = 16) Then 'Ｙターンの場合
            udtPoint(0).X = -(lngValue5)
            udtPoint(0).Y = lngValue5 / 2
            udtPoint(1).X = lngValue5
            udtPoint(1).Y = lngValue5 / 2
            udtPoint(2).X = lngValue5
            udtPoint(2).Y = (-lngValue5) / 2
            udtPoint(3).X = -(lngValue5)
            udtPoint(3).Y = (-lngValue5) / 2
            ' Only type 14 gets a fifth handle at the middle of the left edge, (-lngValue5, 0), so
            ' intMaxKazu is 5 instead of 4 and both loops include it.
            If intType = 14 Then '数量がある場合
                udtPoint(4).X = -(lngValue5)
                udtPoint(4).Y = 0
                intMaxKazu = 5
            Else
                intMaxKazu = 4
            End If
            For intSpos = 0 To intMaxKazu - 1
                ' Each point becomes a length and an angle (the angle from basZumen.Atn2 of Y and
                ' X), the angle is advanced by lngValue6 degrees using 3.141592 for pi, and the
                ' point is rebuilt around (lngValue1, lngValue2) with Y subtracted, so positive
                ' local Y lands above the centre on a downward screen axis. Example: scaled size
                ' 200, point (200, 100), lngValue6 90 gives length about 223.6 and a result near
                ' (lngValue1 - 100, lngValue2 - 200).
                dblSize(intSpos) = System.Math.Sqrt((udtPoint(intSpos).X ^ 2) + (udtPoint(intSpos).Y) ^ 2)
                dblAngle(intSpos) = basZumen.Atn2(CDblSafty(udtPoint(intSpos).Y), CDblSafty(udtPoint(intSpos).X))
                '座標で指定したカーソルを回転
                udtPoint(intSpos).X = lngValue1 + dblSize(intSpos) * System.Math.Cos(dblAngle(intSpos) + (lngValue6 * 3.141592 / 180))
                udtPoint(intSpos).Y = lngValue2 - dblSize(intSpos) * System.Math.Sin(dblAngle(intSpos) + (lngValue6 * 3.141592 / 180))
            Next
            ' One handle per rotated point, added in point order; the local reference is cleared
            ' after each Add.
            For intSpos = 0 To intMaxKazu - 1
                uSizeHandle = New SizeHandle
                uSizeHandle.lngX = udtPoint(intSpos).X
                uSizeHandle.lngY = udtPoint(intSpos).Y
                uSizeHandle.strType = "Fixed" '固定OK
                uSizeHandle.intMousePointer = 0
                colHandles.Add(uSizeHandle)
                uSizeHandle = Nothing
            Next
            '逆Yターン
        ElseIf (intType = 58) Then
            ' Type 58 uses a small square with half-side lngValue5 / 4; with a scaled size of 200
            ' the corners sit 50 units from the centre on each axis before rotation.
            udtPoint(0).X = (-(lngValue5)) / 4
            udtPoint(0).Y = lngValue5 / 4
            udtPoint(1).X = lngValue5 / 4
            udtPoint(1).Y = lngValue5 / 4
            udtPoint(2).X = lngValue5 / 4
            udtPoint(2).Y = (-lngValue5) / 4
            udtPoint(3).X = (-(lngValue5)) / 4
            udtPoint(3).Y = (-lngValue5) / 4
            intMaxKazu = 4
            For intSpos = 0 To intMaxKazu - 1
                dblSize(intSpos) = System.Math.Sqrt((udtPoint(intSpos).X ^ 2) + (udtPoint(intSpos).Y) ^ 2)
                dblAngle(intSpos) = basZumen.Atn2(CDblSafty(udtPoint(intSpos).Y), CDblSafty(udtPoint(intSpos).X))
                '座標で指定したカーソルを回転
                udtPoint(intSpos).X = lngValue1 + dblSize(intSpos) * System.Math.Cos(dblAngle(intSpos) + (lngValue6 * 3.141592 / 180))
                udtPoint(intSpos).Y = lngValue2 - dblSize(intSpos) * System.Math.Sin(dblAngle(intSpos) + (lngValue6 * 3.141592 / 180))
            Next
            For intSpos = 0 To intMaxKazu - 1
                uSizeHandle = New SizeHandle
                uSizeHandle.lngX = udtPoint(intSpos).X
                uSizeHandle.lngY = udtPoint(intSpos).Y
                uSizeHandle.strType = "Fixed" '固定OK
                uSizeHandle.intMousePointer = 0
                colHandles.Add(uSizeHandle)
                uSizeHandle = Nothing
            Next
            '外Yターン
        ElseIf (intType = 49) Then
            ' Type 49 uses a square with half-side lngValue5 / 2, giving four corner handles.
            udtPoint(0).X = (-(lngValue5)) / 2
            udtPoint(0).Y = lngValue5 / 2
            udtPoint(1).X = lngValue5 / 2
            udtPoint(1).Y = lngValue5 / 2
            udtPoint(2).X = lngValue5 / 2
            udtPoint(2).Y = (-lngValue5) / 2
            udtPoint(3).X = (-(lngValue5)) / 2
            udtPoint(3).Y = (-lngValue5) / 2
            If intType = 14 Then '数量がある場合
                udtPoint(4).X = -(lngValue5)
                udtPoint(4).Y = 0
                intMaxKazu = 5
            Else
                intMaxKazu = 4
            End If
            For intSpos = 0 To intMaxKazu - 1
                dblSize(intSpos) = System.Math.Sqrt((udtPoint(intSpos).X ^ 2) + (udtPoint(intSpos).Y) ^ 2)
                dblAngle(intSpos) = basZumen.Atn2(CDblSafty(udtPoint(intSpos).Y), CDblSafty(udtPoint(intSpos).X))
                '座標で指定したカーソルを回転
                udtPoint(intSpos).X = lngValue1 + dblSize(intSpos) * System.Math.Cos(dblAngle(intSpos) + (lngValue6 * 3.141592 / 180))
                udtPoint(intSpos).Y = lngValue2 - dblSize(intSpos) * System.Math.Sin(dblAngle(intSpos) + (lngValue6 * 3.141592 / 180))
            Next
            For intSpos = 0 To intMaxKazu - 1
                uSizeHandle = New SizeHandle
                uSizeHandle.lngX = udtPoint(intSpos).X
                uSizeHandle.lngY = udtPoint(intSpos).Y
                uSizeHandle.strType = "Fixed" '固定OK
                uSizeHandle.intMousePointer = 0
                colHandles.Add(uSizeHandle)
                uSizeHandle = Nothing
            Next
            '外Yターン逆
        ElseIf (intType = 62) Then
            ' Type 62 builds the same square as type 49, so both produce identical handles for the
            ' same inputs.
            udtPoint(0).X = (-(lngValue5)) / 2
            udtPoint(0).Y = lngValue5 / 2
            udtPoint(1).X = lngValue5 / 2
            udtPoint(1).Y = lngValue5 / 2
            udtPoint(2).X = lngValue5 / 2
            udtPoint(2).Y = (-lngValue5) / 2
            udtPoint(3).X = (-(lngValue5)) / 2
            udtPoint(3).Y = (-lngValue5) / 2
            If intType = 14 Then '数量がある場合
                udtPoint(4).X = -(lngValue5)
                udtPoint(4).Y = 0
                intMaxKazu = 5
            Else
                intMaxKazu = 4
            End If
            For intSpos = 0 To intMaxKazu - 1
                dblSize(intSpos) = System.Math.Sqrt((udtPoint(intSpos).X ^ 2) + (udtPoint(intSpos).Y) ^ 2)
                dblAngle(intSpos) = basZumen.Atn2(CDblSafty(udtPoint(intSpos).Y), CDblSafty(udtPoint(intSpos).X))
                '座標で指定したカーソルを回転
                udtPoint(intSpos).X = lngValue1 + dblSize(intSpos) * System.Math.Cos(dblAngle(intSpos) + (lngValue6 * 3.141592 / 180))
                udtPoint(intSpos).Y = lngValue2 - dblSize(intSpos) * System.Math.Sin(dblAngle(intSpos) + (lngValue6 * 3.141592 / 180))
            Next
            For intSpos = 0 To intMaxKazu - 1
                uSizeHandle = New SizeHandle
                uSizeHandle.lngX = udtPoint(intSpos).X
                uSizeHandle.lngY = udtPoint(intSpos).Y
                uSizeHandle.strType = "Fixed" '固定OK
                uSizeHandle.intMousePointer = 0
                colHandles.Add(uSizeHandle)
                uSizeHandle = Nothing
            Next
            '斜めYターン
        ElseIf (intType = 50) Then
            ' Type 50 uses a rectangle with half-width 0.8 * lngValue5 and half-height lngValue5 /
            ' 2, rotated and added like the other four-point shapes.
            udtPoint(0).X = (-(lngValue5)) * 0.8
            udtPoint(0).Y = lngValue5 / 2
            udtPoint(1).X = (lngValue5) * 0.8
            udtPoint(1).Y = lngValue5 / 2
            udtPoint(2).X = (lngValue5) * 0.8
            udtPoint(2).Y = (-lngValue5) / 2
            udtPoint(3).X = (-(lngValue5)) * 0.8
            udtPoint(3).Y = (-lngValue5) / 2
            intMaxKazu = 4
            intAngleTemp = 45 + lngValue6
            '３６０度を越える場合は３６０引く
            If intAngleTemp > 360 Then
                intAngleTemp = intAngleTemp - 360
            End If
            For intSpos = 0 To intMaxKazu - 1
                dblSize(intSpos) = System.Math.Sqrt((udtPoint(intSpos).X ^ 2) + (udtPoint(intSpos).Y) ^ 2)
                dblAngle(intSpos) = basZumen.Atn2(CDblSafty(udtPoint(intSpos).Y), CDblSafty(udtPoint(intSpos).X))
                '座標で指定したカーソルを回転
                udtPoint(intSpos).X = lngValue1 + dblSize(intSpos) * System.Math.Cos(dblAngle(intSpos) + (lngValue6 * 3.141592 / 180))
                udtPoint(intSpos).Y = lngValue2 - dblSize(intSpos) * System.Math.Sin(dblAngle(intSpos) + (lngValue6 * 3.141592 / 180))
            Next
            For intSpos = 0 To intMaxKazu - 1
                uSizeHandle = New SizeHandle
                uSizeHandle.lngX = udtPoint(intSpos).X
                uSizeHandle.lngY = udtPoint(intSpos).Y
                uSizeHandle.strType = "Fixed" '固定OK
                uSizeHandle.intMousePointer = 0
                colHandles.Add(uSizeHandle)
                uSizeHandle = Nothing
            Next
        Else
            '俗様式のファン
            If (intType = 33) Then
                ' For type 33, strStrings is split on commas into STemp and intMaxKazu receives
                ' the piece count; here it is not a vertex count, since this branch always uses
                ' eight points.
                intMaxKazu = SplitStringByDelimiter(strStrings, STemp, ",")
                ' With exactly 10 pieces the enlargement setting defaults to 5; any other count
                ' reads the eleventh piece, STemp(10), as the setting, so that piece must exist
                ' and convert to Short.
                If intMaxKazu = 10 Then   '配列サイズMAX5
                    intDifference = 5
                Else
                    intDifference = CShort(STemp(10)) '拡大率
                End If
                ' Setting 5 divides the height by 1.5, any other value by 2: with a scaled size of
                ' 120, half-height is 80 for setting 5 and 60 otherwise, while half-width stays
                ' 60.
                If intDifference = 5 Then
                    sngRate = 1.5
                Else
                    sngRate = 2
                End If
                '広い四角
                udtPoint(0).X = (-(lngValue5)) / 2
                ' Type 33 outline: corners and edge midpoints listed clockwise on screen from the
                ' top-left: top-left, top, top-right, right, bottom-right, bottom, bottom-left,
                ' left.
                udtPoint(0).Y = lngValue5 / sngRate
                udtPoint(1).X = 0
                udtPoint(1).Y = lngValue5 / sngRate
                udtPoint(2).X = (lngValue5) / 2
                udtPoint(2).Y = lngValue5 / sngRate
                udtPoint(3).X = (lngValue5) / 2
                udtPoint(3).Y = 0
                udtPoint(4).X = (lngValue5) / 2
                udtPoint(4).Y = (-lngValue5) / sngRate
                udtPoint(5).X = 0
                udtPoint(5).Y = (-lngValue5) / sngRate
                udtPoint(6).X = (-(lngValue5)) / 2
                udtPoint(6).Y = (-lngValue5) / sngRate
                udtPoint(7).X = (-(lngValue5)) / 2
                udtPoint(7).Y = 0
                '通常の四角
            Else
                ' Any other type reaching here gets eight points on a rectangle of half-width
                ' lngValue5 and half-height lngValue5 / 2, in the same top-left-first order.
                udtPoint(0).X = -(lngValue5)
                udtPoint(0).Y = lngValue5 / 2
                udtPoint(1).X = 0
                udtPoint(1).Y = lngValue5 / 2
                udtPoint(2).X = lngValue5
                udtPoint(2).Y = lngValue5 / 2
                udtPoint(3).X = lngValue5
                udtPoint(3).Y = 0
                udtPoint(4).X = lngValue5
                udtPoint(4).Y = (-lngValue5) / 2
                udtPoint(5).X = 0
                udtPoint(5).Y = (-lngValue5) / 2
                udtPoint(6).X = -(lngValue5)
                udtPoint(6).Y = (-lngValue5) / 2
                udtPoint(7).X = -(lngValue5)
                udtPoint(7).Y = 0
            End If
            ' All eight points are rotated and added, so this branch always yields eight handles.
            For intSpos = 0 To 7
                dblSize(intSpos) = System.Math.Sqrt((udtPoint(intSpos).X ^ 2) + (udtPoint(intSpos).Y ^ 2))
                dblAngle(intSpos) = basZumen.Atn2(CDblSafty(udtPoint(intSpos).Y), CDblSafty(udtPoint(intSpos).X))
                '座標で指定したカーソルを回転
                udtPoint(intSpos).X = lngValue1 + dblSize(intSpos) * System.Math.Cos(dblAngle(intSpos) + (lngValue6 * 3.141592 / 180))
                udtPoint(intSpos).Y = lngValue2 - dblSize(intSpos) * System.Math.Sin(dblAngle(intSpos) + (lngValue6 * 3.141592 / 180))
            Next
            For intSpos = 0 To 7
                uSizeHandle = New SizeHandle
                uSizeHandle.lngX = udtPoint(intSpos).X
                uSizeHandle.lngY = udtPoint(intSpos).Y
                uSizeHandle.strType = "Fixed" '固定OK
                uSizeHandle.intMousePointer = 0
                colHandles.Add(uSizeHandle)
                uSizeHandle = Nothing
            Next
        End If
        ' Restoring the saved size undoes the sngValue9 and Scale_S scaling for later users of
        ' lngValue5.
        lngValue5 = intTemp
    End Sub

    'ミラー図形用サイズハンドル作成 Fan2
    Private Sub GetSizeHandlesSymbolFan2(ByRef colHandles As Collection)

        ' Same scale, lay out, rotate and add sequence as GetSizeHandlesSymbolFan, always
        ' producing eight handles; intType, lngValue7 and lngKigouPos only choose between a
        ' centred square and a rectangle extending left of the centre.
        Dim uSizeHandle As SizeHandle 'サイズハンドルオブジェクト
        Dim intSpos As Short 'ループ用カウンタ
        Dim udtPoint(7) As POINTAPI 'カーソルの定義
        Dim dblAngle() As Double 'XY座標から求めた角度（極座標データ初期値）
        Dim dblSize() As Double 'XY座標から求めた長さ（極座標データ初期値）
        Dim intDirection As Short '上下左右方向確認用(XDAN)
        Dim intTemp As Integer '保存用

        Dim shtPts As Short
        ReDim dblAngle(7), dblSize(7)

        '文字の大きさをスケールに当てはめる
        intTemp = lngValue5

        ''↓2018/08/29 ミラー図形ファン画面の表示不具合対応
        If sngValue9 = 0 Then
            ' As in the other routines, a zero sngValue9 is replaced by 1 and stays 1 afterwards.
            sngValue9 = 1
        End If
        ''↑2018/08/29 ミラー図形ファン画面の表示不具合対応

        lngValue5 = (lngValue5 * sngValue9) '2018/08/29 ミラー図形ファン画面の表示不具合対応
        'スケール設定されると大きくなる設定
        If Scale_S > 1 Then
            lngValue5 = (lngValue5 * Scale_S)
        End If

        ' intDirection stays 0 unless intType is 38, 39, 40 or 41, lngKigouPos is 1 and lngValue7
        ' is 1 or 3; then it becomes 1 and the offset rectangle is used.
        intDirection = 0
        '吸込上下
        If (intType = 40) Or (intType = 41) Or (intType = 38) Or (intType = 39) Then
            '角度変化の場合
            If lngValue7 = 1 And lngKigouPos = 1 Then '東 
                intDirection = 1
            End If
            If lngValue7 = 3 And lngKigouPos = 1 Then '西
                intDirection = 1
            End If
        End If
        ' Default shape: a square whose half-side is lngValue5 * Sin(0.785398), about 0.7071 *
        ' lngValue5, so its corners lie lngValue5 from the centre; with a scaled size of 100 the
        ' corners are near (±70.7, ±70.7) and the edge midpoints 70.7 away.
        If intDirection = 0 Then '1:右 2：左 3：上 4：下 デフォルト
            udtPoint(0).X = (-(lngValue5)) * System.Math.Sin(0.785398)
            udtPoint(0).Y = lngValue5 * System.Math.Sin(0.785398)
            udtPoint(1).X = 0
            udtPoint(1).Y = lngValue5 * System.Math.Sin(0.785398)
            udtPoint(2).X = lngValue5 * System.Math.Sin(0.785398)
            udtPoint(2).Y = lngValue5 * System.Math.Sin(0.785398)
            udtPoint(3).X = lngValue5 * System.Math.Sin(0.785398)
            udtPoint(3).Y = 0
            udtPoint(4).X = lngValue5 * System.Math.Sin(0.785398)
            udtPoint(4).Y = (-lngValue5) * System.Math.Sin(0.785398)
            udtPoint(5).X = 0
            udtPoint(5).Y = (-lngValue5) * System.Math.Sin(0.785398)
            udtPoint(6).X = (-(lngValue5)) * System.Math.Sin(0.785398)
            udtPoint(6).Y = (-lngValue5) * System.Math.Sin(0.785398)
            udtPoint(7).X = (-(lngValue5)) * System.Math.Sin(0.785398)
            udtPoint(7).Y = 0
        Else '1:右 2：左 3：上 4：下 デフォルトをマイナス９０度した時
            ' Offset rectangle: X runs from -lngValue5 to 0 and Y from -lngValue5 / 2 to lngValue5
            ' / 2, so the centre lies on the middle of its right edge and point 3, at (0, 0),
            ' stays on the centre after rotation.
            udtPoint(0).X = -(lngValue5)
            udtPoint(0).Y = lngValue5 / 2
            udtPoint(1).X = (-(lngValue5)) / 2
            udtPoint(1).Y = lngValue5 / 2
            udtPoint(2).X = 0
            udtPoint(2).Y = lngValue5 / 2
            udtPoint(3).X = 0
            udtPoint(3).Y = 0
            udtPoint(4).X = 0
            udtPoint(4).Y = (-lngValue5) / 2
            udtPoint(5).X = (-(lngValue5)) / 2
            udtPoint(5).Y = (-lngValue5) / 2
            udtPoint(6).X = -(lngValue5)
            udtPoint(6).Y = (-lngValue5) / 2
            udtPoint(7).X = -(lngValue5)
            udtPoint(7).Y = 0
        End If
        If intDirection = 0 Then
            For intSpos = 0 To 7
                dblSize(intSpos) = System.Math.Sqrt((udtPoint(intSpos).X ^ 2) + (udtPoint(intSpos).Y) ^ 2)
                dblAngle(intSpos) = basZumen.Atn2(CDblSafty(udtPoint(intSpos).Y), CDblSafty(udtPoint(intSpos).X))
                '座標で指定したカーソルを回転
                udtPoint(intSpos).X = lngValue1 + dblSize(intSpos) * System.Math.Cos(dblAngle(intSpos) + (lngValue6 * 3.141592 / 180))
                udtPoint(intSpos).Y = lngValue2 - dblSize(intSpos) * System.Math.Sin(dblAngle(intSpos) + (lngValue6 * 3.141592 / 180))
            Next
        Else
            ' This branch copies lngValue6 into the Short shtPts before the same rotation, so the
            ' angle must fit in Short range.
            shtPts = lngValue6
            For intSpos = 0 To 7
                dblSize(intSpos) = System.Math.Sqrt((udtPoint(intSpos).X ^ 2) + (udtPoint(intSpos).Y) ^ 2)
                dblAngle(intSpos) = basZumen.Atn2(CDblSafty(udtPoint(intSpos).Y), CDblSafty(udtPoint(intSpos).X))
                '座標で指定したカーソルを回転
                udtPoint(intSpos).X = lngValue1 + dblSize(intSpos) * System.Math.Cos(dblAngle(intSpos) + (shtPts * 3.141592 / 180))
                udtPoint(intSpos).Y = lngValue2 - dblSize(intSpos) * System.Math.Sin(dblAngle(intSpos) + (shtPts * 3.141592 / 180))
            Next
        End If
        ' All eight points become Fixed handles in point order, whichever shape was chosen.
        For intSpos = 0 To 7
            uSizeHandle = New SizeHandle
            uSizeHandle.lngX = udtPoint(intSpos).X
            uSizeHandle.lngY = udtPoint(intSpos).Y
            uSizeHandle.strType = "Fixed" '固定OK
            uSizeHandle.intMousePointer = 0
            colHandles.Add(uSizeHandle)
            uSizeHandle = Nothing
        Next
        ' Restores the unscaled size so the scaling applies only while these handles are computed.
        lngValue5 = intTemp
    End Sub

    'Ｙ管矩形四角用サイズハンドル作成
    Private Sub GetSizeHandlesYKan(ByRef colHandles As Collection)

        ' Builds eight handles on an axis-aligned square of side lngValue5 (after scaling) centred
        ' on (lngValue1, lngValue2); lngValue6 is not applied here, so the square is never
        ' rotated.
        Dim uSizeHandle As SizeHandle '辺のサイズハンドルオブジェクト
        ' intTempSize holds the unscaled lngValue5 for restoring at the end.
        Dim intTempSize As Integer
        '文字の大きさをスケールに当てはめる
        intTempSize = lngValue5
        ' A zero sngValue9 is replaced by 1 permanently so the square does not shrink to a point.
        If sngValue9 = 0 Then
            sngValue9 = 1
        End If
        lngValue5 = lngValue5 * sngValue9
        'スケール設定されると大きくなる設定
        If Scale_S > 1 Then
            ' Scale_S enlarges the square only when above 1; values of 1 or less leave the
            ' sngValue9-scaled size unchanged.
            lngValue5 = lngValue5 * Scale_S
        End If

        'Ｙ管矩形用
        ' 左下
        uSizeHandle = New SizeHandle
        ' Screen Y grows downward, so adding half the size gives the lower edge: with lngValue5 60
        ' after scaling and centre (500, 300), this handle is at (470, 330).
        uSizeHandle.lngX = lngValue1 - (lngValue5 / 2)
        uSizeHandle.lngY = lngValue2 + (lngValue5 / 2)
        uSizeHandle.strType = "Fixed" '固定OK
        uSizeHandle.intMousePointer = 0
        colHandles.Add(uSizeHandle)
        uSizeHandle = Nothing

        '下
        uSizeHandle = New SizeHandle
        ' The handles go counterclockwise on screen from the bottom-left: bottom, bottom-right,
        ' right, top-right, top, top-left, left.
        uSizeHandle.lngX = lngValue1
        uSizeHandle.lngY = lngValue2 + (lngValue5 / 2)
        uSizeHandle.strType = "Fixed" '固定OK
        uSizeHandle.intMousePointer = 0
        colHandles.Add(uSizeHandle)
        uSizeHandle = Nothing

        '右下
        uSizeHandle = New SizeHandle
        uSizeHandle.lngX = lngValue1 + (lngValue5 / 2)
        uSizeHandle.lngY = lngValue2 + (lngValue5 / 2)
        uSizeHandle.strType = "Fixed" '固定OK
        uSizeHandle.intMousePointer = 0
        colHandles.Add(uSizeHandle)
        uSizeHandle = Nothing

        '右
        uSizeHandle = New SizeHandle
        uSizeHandle.lngX = lngValue1 + (lngValue5 / 2)
        uSizeHandle.lngY = lngValue2
        uSizeHandle.strType = "Fixed" '固定OK
        uSizeHandle.intMousePointer = 0
        colHandles.Add(uSizeHandle)
        uSizeHandle = Nothing

        '右上
        uSizeHandle = New SizeHandle
        uSizeHandle.lngX = lngValue1 + (lngValue5 / 2)
        uSizeHandle.lngY = lngValue2 - (lngValue5 / 2)
        uSizeHandle.strType = "Fixed" '固定OK
        uSizeHandle.intMousePointer = 0
        colHandles.Add(uSizeHandle)
        uSizeHandle = Nothing

        '上
        uSizeHandle = New SizeHandle
        uSizeHandle.lngX = lngValue1
        uSizeHandle.lngY = lngValue2 - (lngValue5 / 2)
        uSizeHandle.strType = "Fixed" '固定OK
        uSizeHandle.intMousePointer = 0
        colHandles.Add(uSizeHandle)
        uSizeHandle = Nothing

        '左上
        uSizeHandle = New SizeHandle
        uSizeHandle.lngX = lngValue1 - (lngValue5 / 2)
        uSizeHandle.lngY = lngValue2 - (lngValue5 / 2)
        uSizeHandle.strType = "Fixed" '固定OK
        uSizeHandle.intMousePointer = 0
        colHandles.Add(uSizeHandle)
        uSizeHandle = Nothing

        '左
        uSizeHandle = New SizeHandle
        ' The last handle, middle of the left edge, completes the ring so the eight handles
        ' alternate between corners and edge midpoints.
        uSizeHandle.lngX = lngValue1 - (lngValue5 / 2)
        uSizeHandle.lngY = lngValue2
        uSizeHandle.strType = "Fixed" '固定OK
        uSizeHandle.intMousePointer = 0
        colHandles.Add(uSizeHandle)
        uSizeHandle = Nothing
        '文字の大きさを戻す
        lngValue5 = intTempSize
    End Sub

End Class
