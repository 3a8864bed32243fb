' Click hit tests for drawing symbols: each function decides whether a click point falls inside a
' box around the current symbol and returns True or False. Each one first enlarges the size fields
' (lngValue5 and others) by the magnification sngValue9 and, when Me.Scale_S is above 1, by the
' display scale. It then builds a four-corner rectangle around the origin, rotates it by lngValue6
' degrees about the centre (lngValue1, lngValue2), and tests the click against the axis-aligned
' bounds of the rotated corners. The size fields are saved first and restored before returning.
' sngValue9 is left at 1 if it was 0.
Option Strict Off
Option Explicit On
Partial Friend Class Zukei

    ''' <summary>
    ''' Hit test for fan symbols: the rectangle size depends on intType and lngValue5, and the
    ''' result is True only when both click coordinates lie within the min/max bounds of the rotated
    ''' corners. The click arguments are only read, not changed.
    ''' </summary>
    Private Function HitTestSymbolFan(ByRef lngClickX As Integer, ByRef lngClickY As Integer) As Boolean

        ' ファンシンボルのクリックヒットテスト
        ' 引  数： lngClickX    クリック位置Ｘ
        '          lngClickY    クリック位置Ｙ
        ' 戻り値： True or False

        ' 頂点の矩形領域を求める

        Dim blnReturn As Boolean                    ' リターンコード
        Dim dblX(3) As Double                       ' Ｘ座標(中心からの距離)
        Dim dblY(3) As Double                       ' Ｙ座標(中心からの角度)

        ' Index 0 of lngArray holds the smallest X and index 1 the largest X. lngArray2 holds the
        ' same for Y.
        Dim lngArray(1) As Integer, lngArray2(1) As Integer

        Dim typSugataA(3) As basZumen.POINTAPI                   ' 型
        Dim intCnt As Short                         ' カウンタ
        Dim strMaterial() As String                 ' 材料
        Dim intArraySize As Short                                      '行数
        Dim lngTemp As Integer                                         '一時保存用

        intArraySize = 5
        ReDim strMaterial(-1)
        ' The original lngValue5 is kept here so that the enlargement below affects only this
        ' test; it is put back just before returning.
        lngTemp = lngValue5

        ''修正１０(2007)の拡張行のファンによるクリック判定の修正
        '図形選択時の幅の修正
        If sngValue9 = 0 Then sngValue9 = 1     '倍率が０の場合、１にする
        ' For example, lngValue5 = 40 with sngValue9 = 1.5 gives 60, and Scale_S = 2 then gives
        ' 120. Scale_S values of 1 or less leave the size unchanged, so the box is never shrunk by
        ' the display scale.
        lngValue5 = lngValue5 * sngValue9

        '表示倍率が１より大きい場合に適用
        If Me.Scale_S > 1 Then
            lngValue5 = lngValue5 * Me.Scale_S
        End If


        Select Case intType
            Case 33                    '前進パラレル型

                ' The comma list is split. Exactly 10 fields count as 5. Otherwise the 11th field
                ' (index 10) is read as the count, so any other field count needs at least 11
                ' fields.
                intArraySize = SplitStringByDelimiter(strStrings, strMaterial, ",")
                If intArraySize = 10 Then
                    intArraySize = 5
                Else
                    intArraySize = CShort(strMaterial(10))
                End If
                Dim TAKASA As Single
                ' The height divisor for the count: with lngValue5 = 60 and a count of 5, Y is ±40
                ' and X is ±30, a 60 by 80 box. Any other count gives Y = ±30, a 60 by 60 box.
                If intArraySize = 5 Then
                    TAKASA = 1.5
                Else
                    TAKASA = 2
                End If

                typSugataA(0).X = (-lngValue5) / 2
                typSugataA(0).Y = lngValue5 / (TAKASA)
                typSugataA(1).X = lngValue5 / 2
                typSugataA(1).Y = lngValue5 / (TAKASA)
                typSugataA(2).X = lngValue5 / 2
                typSugataA(2).Y = (-lngValue5) / (TAKASA)
                typSugataA(3).X = (-lngValue5) / 2
                typSugataA(3).Y = (-lngValue5) / (TAKASA)

            ' Types 49, 62 and 50 get a square with side lngValue5. Type 58 gets a square half
            ' that size.
            Case 49, 62, 50, 58

                ''修正１０(2007)の拡張行のファンによるクリック判定の修正
                '図形選択時の幅の修正
                Select Case intType
                    Case 49
                        typSugataA(0).X = (-lngValue5) / 2
                        typSugataA(0).Y = (lngValue5) / 2
                        typSugataA(1).X = (lngValue5) / 2
                        typSugataA(1).Y = (lngValue5) / 2
                        typSugataA(2).X = (lngValue5) / 2
                        typSugataA(2).Y = (-lngValue5) / 2
                        typSugataA(3).X = (-lngValue5) / 2
                        typSugataA(3).Y = (-lngValue5) / 2
                    Case 62
                        typSugataA(0).X = (-lngValue5) / 2
                        typSugataA(0).Y = (lngValue5) / 2
                        typSugataA(1).X = (lngValue5) / 2
                        typSugataA(1).Y = (lngValue5) / 2
                        typSugataA(2).X = (lngValue5) / 2
                        typSugataA(2).Y = (-lngValue5) / 2
                        typSugataA(3).X = (-lngValue5) / 2
                        typSugataA(3).Y = (-lngValue5) / 2
                    Case 50
                        typSugataA(0).X = (-lngValue5) / 2
                        typSugataA(0).Y = (lngValue5) / 2
                        typSugataA(1).X = (lngValue5) / 2
                        typSugataA(1).Y = (lngValue5) / 2
                        typSugataA(2).X = (lngValue5) / 2
                        typSugataA(2).Y = (-lngValue5) / 2
                        typSugataA(3).X = (-lngValue5) / 2
                        typSugataA(3).Y = (-lngValue5) / 2
                    Case 58
                        typSugataA(0).X = (-lngValue5) / 4
                        typSugataA(0).Y = (lngValue5) / 4
                        typSugataA(1).X = (lngValue5) / 4
                        typSugataA(1).Y = (lngValue5) / 4
                        typSugataA(2).X = (lngValue5) / 4
                        typSugataA(2).Y = (-lngValue5) / 4
                        typSugataA(3).X = (-lngValue5) / 4
                        typSugataA(3).Y = (-lngValue5) / 4
                End Select

            ' All other types get a box twice lngValue5 wide and lngValue5 high, e.g. X ±60 and Y
            ' ±30 for lngValue5 = 60.
            Case Else
                typSugataA(0).X = -lngValue5
                typSugataA(0).Y = lngValue5 / 2
                typSugataA(1).X = lngValue5
                typSugataA(1).Y = lngValue5 / 2
                typSugataA(2).X = lngValue5
                typSugataA(2).Y = -lngValue5 / 2
                typSugataA(3).X = -lngValue5
                typSugataA(3).Y = -lngValue5 / 2
        End Select

        ' 頂点を回転する
        For intCnt = 0 To 3
            ' 中心からの距離と角度を求める
            dblX(intCnt) = Math.Sqrt(typSugataA(intCnt).X ^ 2 + typSugataA(intCnt).Y ^ 2)
            ' Each corner is turned into a distance and an angle from the centre. Atn2 is given Y
            ' first, then X.
            dblY(intCnt) = Atn2(CDblSafty(typSugataA(intCnt).Y), CDblSafty(typSugataA(intCnt).X))

            ' 新しい座標を求める
            typSugataA(intCnt).X = lngValue1 + dblX(intCnt) * Math.Cos(dblY(intCnt) + lngValue6 * 3.141592 / 180)
            ' The rotation by lngValue6 degrees is added, pi is taken as 3.141592, and the sine
            ' term is subtracted from the centre Y. Corner (30, 40) has distance 50. At 0 degrees
            ' it lands at (lngValue1+30, lngValue2-40); at 90 degrees it lands at (lngValue1-40,
            ' lngValue2-30).
            typSugataA(intCnt).Y = lngValue2 - dblX(intCnt) * Math.Sin(dblY(intCnt) + lngValue6 * 3.141592 / 180)

            ' The first corner seeds both the minimum and the maximum, so the bounds never start
            ' from a zero value.
            If intCnt = 0 Then
                lngArray(0) = typSugataA(intCnt).X
                lngArray2(0) = typSugataA(intCnt).Y
                lngArray(1) = typSugataA(intCnt).X
                lngArray2(1) = typSugataA(intCnt).Y
            Else
                lngArray(0) = MinLong(lngArray(0), typSugataA(intCnt).X)
                lngArray2(0) = MinLong(lngArray2(0), typSugataA(intCnt).Y)
                lngArray(1) = MaxLong(lngArray(1), typSugataA(intCnt).X)
                lngArray2(1) = MaxLong(lngArray2(1), typSugataA(intCnt).Y)
            End If
        Next


        ' The test includes the edges. Because the bounds are axis-aligned, a 60 wide square
        ' turned 45 degrees gives bounds about 84 wide, so clicks near its outer corners also hit.
        If lngArray(0) <= lngClickX And lngClickX <= lngArray(1) And _
           lngArray2(0) <= lngClickY And lngClickY <= lngArray2(1) Then
            blnReturn = True
        Else
            blnReturn = False
        End If

        ' lngValue5 is restored whether or not the click hit.
        lngValue5 = lngTemp
        Return blnReturn
    End Function

    ''' <summary>
    ''' Square hit test for box, square and H shapes, with no rotation: the square has side
    ''' lngValue5 after scaling and is centred on (lngValue1, lngValue2).
    ''' </summary>
    Private Function HitTestBox2(ByRef lngClickX As Integer, ByRef lngClickY As Integer) As Boolean
        '角、Ｈ鋼のクリックの判定時の幅を修正する（標準の矩形について）
        ' ボックス型＆角型＆Ｈ型の頂点の矩形領域を求める

        Dim blnReturn As Boolean                    ' リターンコード
        ' 頂点の矩形領域を求める
        Dim lngArray(1) As Integer, lngArray2(1) As Integer

        Dim lngValue5_TMP As Integer
        Dim lngValue6_TMP As Integer

        '一時保存用
        lngValue5_TMP = lngValue5
        lngValue6_TMP = lngValue6

        If sngValue9 = 0 Then sngValue9 = 1 '倍率が０の場合、１にする 
        ' lngValue6 is scaled together with lngValue5 and is put back with it at the end.
        lngValue5 = lngValue5 * sngValue9
        lngValue6 = lngValue6 * sngValue9

        '表示倍率が１より大きい場合に適用
        If Me.Scale_S > 1 Then
            lngValue5 = lngValue5 * Me.Scale_S
            lngValue6 = lngValue6 * Me.Scale_S
        End If

        blnReturn = False

        ' For centre (100, 200) and lngValue5 = 40, the hit area is X 80..120 and Y 180..220,
        ' edges included.
        lngArray(0) = lngValue1 - lngValue5 / 2
        lngArray2(0) = lngValue2 - lngValue5 / 2
        lngArray(1) = lngValue1 + lngValue5 / 2
        lngArray2(1) = lngValue2 + lngValue5 / 2

        If lngArray(0) <= lngClickX And lngClickX <= lngArray(1) And _
            lngArray2(0) <= lngClickY And lngClickY <= lngArray2(1) Then
            blnReturn = True
        End If

        ' Both saved fields are restored, so the scaling does not carry over into later calls.
        lngValue5 = lngValue5_TMP
        lngValue6 = lngValue6_TMP

        Return blnReturn

    End Function

    ''' <summary>
    ''' Rectangle hit test for measurement shapes: lngValue5 sets the width, and lngValue7 sets the
    ''' height. lngValue3 and lngValue4 may stretch one side. The result is rotated by lngValue6
    ''' like the fan test. The click arguments are Long here and are taken by value.
    ''' </summary>
    Private Function HitTestBox3(ByVal lngClickX As Long, ByVal lngClickY As Long) As Boolean
        '計測円等のクリックの判定時の幅を修正する（標準の矩形について）
        '計測ボックス型のクリック判定時を考慮


        ' 頂点の矩形領域を求める

        Dim blnReturn As Boolean                    ' リターンコード
        Dim dblX(3) As Double                       ' Ｘ座標(中心からの距離)
        Dim dblY(3) As Double                       ' Ｙ座標(中心からの角度)

        Dim lngArray(1) As Long, lngArray2(1) As Long

        Dim typSugata(3) As basZumen.POINTAPI                    ' 型
        Dim intCnt As Integer                       ' カウンタ
        Dim strMaterial() As String                 ' 材料
        Dim intArraySize As Short


        '図形選択時の幅の修正
        Dim lngValue5_TMP As Integer
        Dim lngValue7_TMP As Integer
        Dim lngValueTMP3 As Integer
        Dim lngValueTMP4 As Integer


        ' All four size fields used below are saved, because each is scaled in place and must be
        ' restored afterwards.
        lngValue5_TMP = lngValue5
        lngValue7_TMP = lngValue7
        lngValueTMP3 = lngValue3
        lngValueTMP4 = lngValue4

        If sngValue9 = 0 Then
            sngValue9 = 1
        End If

        ' The same magnification and display scale are applied to all four sizes. lngValue6 and
        ' lngValue8 are not scaled.
        lngValue5 = lngValue5 * sngValue9
        lngValue7 = lngValue7 * sngValue9
        lngValue3 = lngValue3 * sngValue9
        lngValue4 = lngValue4 * sngValue9

        '表示倍率が１より大きい場合に適用
        If Me.Scale_S > 1 Then
            lngValue5 = lngValue5 * Me.Scale_S
            lngValue7 = lngValue7 * Me.Scale_S
            lngValue3 = lngValue3 * Me.Scale_S
            lngValue4 = lngValue4 * Me.Scale_S
        End If


        ' 新しい座標を求める
        typSugata(0).X = (-lngValue5) / 2
        typSugata(0).Y = lngValue7 / 2
        typSugata(1).X = lngValue5 / 2
        typSugata(1).Y = lngValue7 / 2
        typSugata(2).X = lngValue5 / 2
        typSugata(2).Y = (-lngValue7) / 2
        typSugata(3).X = (-lngValue5) / 2
        typSugata(3).Y = (-lngValue7) / 2

        ' The base rectangle, set just above, is lngValue5 wide and lngValue7 high. Type 63 keeps
        ' it as is. Other types may extend it.
        Select Case intType

            Case 63  '計測円対応

            Case Else

                ' When lngValue8 and lngValue4 are both positive, lngValue8 picks one side to push
                ' outward by lngValue3 + lngValue4: 1 is negative X, 2 is positive X, 3 is
                ' positive Y and 4 is negative Y. Other values leave the base rectangle.
                If lngValue8 > 0 And lngValue4 > 0 Then
                    Select Case lngValue8
                        ' For example, width 100 with lngValue3 = 10 and lngValue4 = 5: side 1
                        ' moves corners 0 and 3 from -50 to -65, and the right edge stays at 50.
                        Case 1
                            typSugata(0).X = (-lngValue5) / 2 - (lngValue3 + lngValue4)
                            typSugata(3).X = (-lngValue5) / 2 - (lngValue3 + lngValue4)
                        Case 2
                            typSugata(1).X = lngValue5 / 2 + lngValue3 + lngValue4
                            typSugata(2).X = lngValue5 / 2 + lngValue3 + lngValue4
                        Case 3
                            typSugata(0).Y = lngValue7 / 2 + lngValue3 + lngValue4
                            typSugata(1).Y = lngValue7 / 2 + lngValue3 + lngValue4
                        Case 4
                            typSugata(2).Y = (-lngValue7) / 2 - (lngValue3 + lngValue4)
                            typSugata(3).Y = (-lngValue7) / 2 - (lngValue3 + lngValue4)
                    End Select
                Else


                    ReDim strMaterial(-1)


                    ' Otherwise the shape comes from the comma list. An empty strStrings keeps the
                    ' base rectangle.
                    intArraySize = SplitStringByDelimiter(strStrings, strMaterial, ",") '文字列引数から配列要素を求める
                    If strStrings = "" Then
                    Else
                        ' The third field must exist and must be numeric. The value 72 keeps the
                        ' base rectangle.
                        If CDbl(strMaterial(2)) = 72 Then
                        Else
                            ' A positive lngValue3 widens only the positive X side by that amount.
                            If lngValue3 > 0 Then
                                typSugata(1).X = lngValue5 / 2 + lngValue3
                                typSugata(2).X = lngValue5 / 2 + lngValue3
                            End If
                            ' A positive lngValue4 replaces the height with lngValue4, centred on
                            ' the origin.
                            If lngValue4 > 0 Then
                                typSugata(0).Y = lngValue4 / 2
                                typSugata(1).Y = lngValue4 / 2

                                typSugata(2).Y = (-lngValue4) / 2
                                typSugata(3).Y = (-lngValue4) / 2
                            End If
                        End If
                    End If
                End If
        End Select


        ' 頂点を回転する
        For intCnt = 0 To 3
            ' 中心からの距離と角度を求める
            dblX(intCnt) = Math.Sqrt(typSugata(intCnt).X ^ 2 + typSugata(intCnt).Y ^ 2)
            ' The rotation uses lngValue6 as stored, since only the size fields were scaled.
            dblY(intCnt) = Atn2(CDblSafty(typSugata(intCnt).Y), CDblSafty(typSugata(intCnt).X))

            ' 新しい座標を求める
            typSugata(intCnt).X = lngValue1 + dblX(intCnt) * Math.Cos(dblY(intCnt) + lngValue6 * 3.141592 / 180)
            typSugata(intCnt).Y = lngValue2 - dblX(intCnt) * Math.Sin(dblY(intCnt) + lngValue6 * 3.141592 / 180)

            If intCnt = 0 Then
                lngArray(0) = typSugata(intCnt).X
                lngArray2(0) = typSugata(intCnt).Y
                lngArray(1) = typSugata(intCnt).X
                lngArray2(1) = typSugata(intCnt).Y
            Else
                lngArray(0) = MinLong(lngArray(0), typSugata(intCnt).X)
                lngArray2(0) = MinLong(lngArray2(0), typSugata(intCnt).Y)
                lngArray(1) = MaxLong(lngArray(1), typSugata(intCnt).X)
                lngArray2(1) = MaxLong(lngArray2(1), typSugata(intCnt).Y)
            End If
        Next

        blnReturn = False

        ' The click must lie within the min/max bounds of the rotated corners, edges included.
        If lngArray(0) <= lngClickX And lngClickX <= lngArray(1) And _
           lngArray2(0) <= lngClickY And lngClickY <= lngArray2(1) Then
            blnReturn = True
        End If

        ' All four saved sizes are restored before returning.
        lngValue5 = lngValue5_TMP
        lngValue7 = lngValue7_TMP
        lngValue3 = lngValueTMP3
        lngValue4 = lngValueTMP4

        Return blnReturn

    End Function

    ''' <summary>
    ''' Hit test for a fixed-ratio box, 1.5 times lngValue5 wide and half lngValue5 high, rotated by
    ''' lngValue6 about (lngValue1, lngValue2).
    ''' </summary>
    Private Function HitTestBox30(ByVal lngClickX As Integer, ByVal lngClickY As Integer) As Boolean

        ' 頂点の矩形領域を求める

        Dim blnReturn As Boolean                    ' リターンコード
        Dim dblX(3) As Double                       ' Ｘ座標(中心からの距離)
        Dim dblY(3) As Double                       ' Ｙ座標(中心からの角度)

        Dim lngArray(1) As Integer, lngArray2(1) As Integer

        Dim typSugata(3) As basZumen.POINTAPI                    ' 型
        Dim intCnt As Short                         ' カウンタ
        '固定幅(9a,9d,9b)
        Dim lngHaba As Integer
        Dim lngTakasa As Integer
        Dim lngTemp As Integer

        ''図形選択時の幅の修正
        lngTemp = lngValue5
        ' Same scaling rule as the other tests. Only lngValue5 is changed and later restored.
        If sngValue9 = 0 Then sngValue9 = 1     '倍率が０の場合、１にする
        lngValue5 = lngValue5 * sngValue9

        '表示倍率が１より大きい場合に適用
        If Me.Scale_S > 1 Then
            lngValue5 = lngValue5 * Me.Scale_S
        End If


        ' For example, lngValue5 = 40 gives lngHaba 60 and lngTakasa 20, so the corners are at X
        ' ±30 and Y ±10.
        lngHaba = lngValue5 * 1.5
        lngTakasa = lngValue5 / 2
        ' 新しい座標を求める

        typSugata(0).X = lngHaba / 2
        ' The corners run from (+X, +Y) round to (-X, +Y). Their order differs from the other
        ' tests, but the min/max bounds do not depend on order.
        typSugata(0).Y = lngTakasa / 2

        typSugata(1).X = lngHaba / 2
        typSugata(1).Y = -lngTakasa / 2

        typSugata(2).X = -lngHaba / 2
        typSugata(2).Y = -lngTakasa / 2

        typSugata(3).X = -lngHaba / 2
        typSugata(3).Y = lngTakasa / 2

        ' 頂点を回転する
        For intCnt = 0 To 3
            ' 中心からの距離と角度を求める
            dblX(intCnt) = Math.Sqrt(typSugata(intCnt).X ^ 2 + typSugata(intCnt).Y ^ 2)
            ' Each corner is rotated the same way as in the fan test: distance and angle first,
            ' then lngValue6 degrees added.
            dblY(intCnt) = Atn2(CDblSafty(typSugata(intCnt).Y), CDblSafty(typSugata(intCnt).X))

            ' 新しい座標を求める
            typSugata(intCnt).X = lngValue1 + dblX(intCnt) * Math.Cos(dblY(intCnt) + lngValue6 * 3.141592 / 180)
            typSugata(intCnt).Y = lngValue2 - dblX(intCnt) * Math.Sin(dblY(intCnt) + lngValue6 * 3.141592 / 180)

            If intCnt = 0 Then
                lngArray(0) = typSugata(intCnt).X
                lngArray2(0) = typSugata(intCnt).Y
                lngArray(1) = typSugata(intCnt).X
                lngArray2(1) = typSugata(intCnt).Y
            Else
                lngArray(0) = MinLong(lngArray(0), typSugata(intCnt).X)
                lngArray2(0) = MinLong(lngArray2(0), typSugata(intCnt).Y)
                lngArray(1) = MaxLong(lngArray(1), typSugata(intCnt).X)
                lngArray2(1) = MaxLong(lngArray2(1), typSugata(intCnt).Y)
            End If
        Next


        ' The click counts as a hit when it lies inside the bounds of the rotated box, edges
        ' included.
        If lngArray(0) <= lngClickX And lngClickX <= lngArray(1) And _
           lngArray2(0) <= lngClickY And lngClickY <= lngArray2(1) Then
            blnReturn = True
        Else
            blnReturn = False
        End If

        ' The original lngValue5 is restored before the result is returned.
        lngValue5 = lngTemp

        Return blnReturn
    End Function

End Class
