' Hit tests for several symbol shapes of Zukei. Each method builds the shape's outline around the
' origin from the current object's fields and scales its sizes by sngValue9, and also by Scale_S
' when that is above 1. It then rotates the outline by lngValue6 degrees around the center
' (lngValue1, lngValue2) and reports whether the click lies inside the axis-aligned box that
' encloses the rotated corners. The size fields are overwritten in place during the test and
' copied back before the method ends, so other code sees them unscaled only after the method
' returns normally. Points on the box edge count as hits.
Partial Friend Class Zukei
    
#Region "図形のクリック位置"

    ''' <summary>
    ''' ファン クリック位置
    ''' </summary>
    Private Function HitTestSymbolFan( _
        ByRef lngClickX As Integer, _
        ByRef lngClickY As Integer) _
        As Boolean
        
        ' Four corners of the outline in local coordinates, centered on the origin before
        ' rotation. ClickRegion index 0 holds the minimum and index 1 the maximum of the rotated
        ' corners.
        Dim TempPoint(3) As basZumen.POINTAPI, intCount As Short
        Dim sinTheta(3) As Double, cosTheta(3) As Double
        Dim ClickRegionX(1) As Integer, ClickRegionY(1) As Integer
        
        ' Grid kind 5 is the default, used when the string has no eleventh field.
        Dim intGridKind As Short = 5       '分割
        Dim intSplitCount As Short
        Dim typGridZumens() As String = New String() {}       '座標軸
        Dim tmpOwnerDrawValue5 As Integer
        
        '仮に保存
        tmpOwnerDrawValue5 = lngValue5
        
        '**** サイズ、スケール 仮対応 2018/12/05 start *********************************
        If sngValue9 = 0 Then sngValue9 = 1
        ' The product is stored back as Integer, so a fractional scale rounds: 25 * 1.5 = 37.5
        ' becomes 38. A zero sngValue9 is first replaced by 1 in the field itself, and that
        ' replacement is not undone.
        lngValue5 = lngValue5 * sngValue9
        '**** サイズ、スケール 仮対応 2018/12/05 end ***********************************
        
        If Scale_S > 1 Then
            ' Scale_S only enlarges; a value of 1 or less leaves the size unchanged.
            lngValue5 = lngValue5 * Scale_S
        End If
        If intType = 33 Then
            '座標軸による分割を取り出す
            intSplitCount = basCommon.SplitStringByDelimiter(strStrings, typGridZumens, ",")
            ' With exactly ten comma-separated fields there is no index 10, so the default kind 5
            ' is kept. Otherwise the eleventh field is converted to the kind.
            If intSplitCount = 10 Then
                intGridKind = 5
            Else
                intGridKind = (typGridZumens(10))
            End If
            Dim dblJij As Single
            ' Kind 5 makes the half-height lngValue5 / 1.5, a box 4/3 as tall as it is wide; any
            ' other kind gives a square. Example: lngValue5 = 90 with kind 5 gives X at ±45 and Y
            ' at ±60.
            If intGridKind = 5 Then
                dblJij = 3 / 2
            Else
                dblJij = 2
            End If
            TempPoint(0).X = -(lngValue5 / 2)
            TempPoint(0).Y = lngValue5 / dblJij
            
            TempPoint(1).X = lngValue5 / 2
            TempPoint(1).Y = lngValue5 / dblJij
            
            TempPoint(2).X = lngValue5 / 2
            TempPoint(2).Y = -lngValue5 / dblJij
            
            TempPoint(3).X = -lngValue5 / 2
            TempPoint(3).Y = -lngValue5 / dblJij
        ElseIf intType = 49 Then
            ' Types 49, 62 and 50 all use a square of side lngValue5.
            TempPoint(0).X = (-lngValue5) / 2
            TempPoint(0).Y = lngValue5 / 2
            
            TempPoint(1).X = lngValue5 / 2
            TempPoint(1).Y = lngValue5 / 2
            
            TempPoint(2).X = lngValue5 / 2
            TempPoint(2).Y = (-lngValue5) / 2
            
            TempPoint(3).X = (-lngValue5) / 2
            TempPoint(3).Y = (-lngValue5) / 2
        ElseIf intType = 62 Then
            TempPoint(0).X = (-lngValue5) / 2
            TempPoint(0).Y = lngValue5 / 2
            
            TempPoint(1).X = lngValue5 / 2
            TempPoint(1).Y = lngValue5 / 2
            
            TempPoint(2).X = lngValue5 / 2
            TempPoint(2).Y = (-lngValue5) / 2
            
            TempPoint(3).X = (-lngValue5) / 2
            TempPoint(3).Y = (-lngValue5) / 2
        ElseIf intType = 50 Then
            TempPoint(0).X = (-lngValue5) / 2
            TempPoint(0).Y = lngValue5 / 2
            
            TempPoint(1).X = lngValue5 / 2
            TempPoint(1).Y = lngValue5 / 2
            
            TempPoint(2).X = lngValue5 / 2
            TempPoint(2).Y = (-lngValue5) / 2
            
            TempPoint(3).X = (-lngValue5) / 2
            TempPoint(3).Y = (-lngValue5) / 2
        ElseIf intType = 58 Then
            ' Type 58 uses a square of half that side: lngValue5 = 100 gives corners at ±25.
            TempPoint(0).X = (-lngValue5) / 4
            TempPoint(0).Y = lngValue5 / 4
            
            TempPoint(1).X = lngValue5 / 4
            TempPoint(1).Y = lngValue5 / 4
            
            TempPoint(2).X = lngValue5 / 4
            TempPoint(2).Y = (-lngValue5) / 4
            
            TempPoint(3).X = (-lngValue5) / 4
            TempPoint(3).Y = (-lngValue5) / 4
        Else
            ' Any other type is twice as wide as it is tall: X at ±lngValue5 and Y at ±lngValue5 /
            ' 2.
            TempPoint(0).X = (-lngValue5)
            TempPoint(0).Y = lngValue5 / 2
            
            TempPoint(1).X = lngValue5
            TempPoint(1).Y = lngValue5 / 2
            
            TempPoint(2).X = lngValue5
            TempPoint(2).Y = (-lngValue5) / 2
            
            TempPoint(3).X = (-lngValue5)
            TempPoint(3).Y = (-lngValue5) / 2
        End If
        
        For intCount = 0 To 3
            ' Despite the array names, this is the corner's distance from the center, and the next
            ' line gives its polar angle from Atn2(y, x).
            sinTheta(intCount) = Math.Sqrt((TempPoint(intCount).X) ^ 2 + (TempPoint(intCount).Y) ^ 2)
            cosTheta(intCount) = basZumen.Atn2(basCommon.CDblSafty(TempPoint(intCount).Y), basCommon.CDblSafty(TempPoint(intCount).X))
            
            ' Adds the rotation (degrees converted to radians) and moves the corner to the center.
            ' Y is subtracted, so positive local Y ends up above the center on screen. Example:
            ' corner (50, 50) at 0 degrees with center (200, 300) lands at (250, 250).
            TempPoint(intCount).X = lngValue1 + (sinTheta(intCount) * Math.Cos(cosTheta(intCount) + (lngValue6) * 3.141592 / 180))
            TempPoint(intCount).Y = lngValue2 - (sinTheta(intCount) * Math.Sin(cosTheta(intCount) + (lngValue6) * 3.141592 / 180))
            ' The first corner seeds both the minimum and the maximum, so the box starts from a
            ' real point rather than from zero.
            If intCount = 0 Then
                ClickRegionX(0) = TempPoint(intCount).X
                ClickRegionY(0) = TempPoint(intCount).Y
                ClickRegionX(1) = TempPoint(intCount).X
                ClickRegionY(1) = TempPoint(intCount).Y
            Else
                ClickRegionX(0) = basCommon.MinLong(ClickRegionX(0), TempPoint(intCount).X)
                ClickRegionY(0) = basCommon.MinLong(ClickRegionY(0), TempPoint(intCount).Y)
                ClickRegionX(1) = basCommon.MaxLong(ClickRegionX(1), TempPoint(intCount).X)
                ClickRegionY(1) = basCommon.MaxLong(ClickRegionY(1), TempPoint(intCount).Y)
            End If
        Next intCount
        
        ' Bounds are inclusive. Rotation can only grow the box: a type 49 square with lngValue5 =
        ' 100 at 45 degrees has corners about 71 from the center, wider than the unrotated ±50.
        If ClickRegionX(0) <= lngClickX And lngClickX <= ClickRegionX(1) And _
            ClickRegionY(0) <= lngClickY And lngClickY <= ClickRegionY(1) Then
            HitTestSymbolFan = True
        Else
            HitTestSymbolFan = False
        End If
        
        '一時保存から戻す
        lngValue5 = tmpOwnerDrawValue5
        
    End Function

    ''' <summary>
    '''  ボックス
    ''' </summary>
    Private Function HitTestBox2( _
        ByRef lngClickX As Integer, _
        ByRef lngClickY As Integer) _
        As Boolean
        
        Dim ClickRegionX(1) As Integer, ClickRegionY(1) As Integer
        Dim tmpOwnerDrawValue5 As Integer
        Dim tmpOwnerDrawValue6 As Integer
        
        ' Both size fields are saved before scaling and written back at the end.
        tmpOwnerDrawValue5 = lngValue5
        tmpOwnerDrawValue6 = lngValue6
        '**** サイズ、スケール 仮対応 2018/12/05 start *********************************
        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9
        lngValue6 = lngValue6 * sngValue9
        '**** サイズ、スケール 仮対応 2018/12/05 end ***********************************
        
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
            lngValue6 = lngValue6 * Scale_S
        End If
        
        ' The result starts as False and only a click inside the box sets it.
        HitTestBox2 = False
        
        ' An axis-aligned square of side lngValue5 around the center, with no rotation applied.
        ' Example: center (100, 100) and lngValue5 = 40 give 80..120 on both axes.
        ClickRegionX(0) = lngValue1 - (lngValue5 / 2)
        ClickRegionY(0) = lngValue2 - (lngValue5 / 2)
        
        ClickRegionX(1) = lngValue1 + (lngValue5 / 2)
        ClickRegionY(1) = lngValue2 + (lngValue5 / 2)
        
        If ClickRegionX(0) <= lngClickX And lngClickX <= ClickRegionX(1) And _
            ClickRegionY(0) <= lngClickY And lngClickY <= ClickRegionY(1) Then
            
            HitTestBox2 = True
            
        End If
        lngValue5 = tmpOwnerDrawValue5
        lngValue6 = tmpOwnerDrawValue6
        
    End Function

    ''' <summary>
    ''' タイプ３  当たり判定
    ''' </summary>
    Private Function HitTestBox3( _
        ByVal lngClickX As Long, _
        ByVal lngClickY As Long) _
        As Boolean
        
        Dim TempPoint(3) As basZumen.POINTAPI, intCount As Integer
        Dim sinTheta(3) As Double, cosTheta(3) As Double
        Dim ClickRegionX(1) As Long, ClickRegionY(1) As Long
        
        Dim tmpOwnerDrawValue5 As Integer       '幅
        Dim tmpOwnerDrawValue7 As Integer       '高さ
        ' lngValue3 and lngValue4 are saved and scaled too, because they can extend the outline
        ' below.
        Dim tmpOwnerDrawValue3 As Integer       '幅    サイズ上書きされる幅
        Dim tmpOwnerDrawValue4 As Integer       '高さ  サイズ上書きされる高さ
        
        '仮に保存   '----------------------
        tmpOwnerDrawValue5 = lngValue5
        tmpOwnerDrawValue7 = lngValue7
        tmpOwnerDrawValue3 = lngValue3
        tmpOwnerDrawValue4 = lngValue4
        '----------------------------------------
        
        '**** サイズ、スケール 仮対応 2018/12/05 start *********************************
        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9
        lngValue7 = lngValue7 * sngValue9
        lngValue3 = lngValue3 * sngValue9
        lngValue4 = lngValue4 * sngValue9
        '**** サイズ、スケール 仮対応 2018/12/05 end ***********************************
        
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
            lngValue7 = lngValue7 * Scale_S
            lngValue3 = lngValue3 * Scale_S
            lngValue4 = lngValue4 * Scale_S
        End If
        
        ' The base rectangle is lngValue5 wide and lngValue7 tall, centered on the origin.
        TempPoint(0).X = (-lngValue5) / 2
        TempPoint(0).Y = lngValue7 / 2
        
        TempPoint(1).X = lngValue5 / 2
        TempPoint(1).Y = lngValue7 / 2
        
        TempPoint(2).X = lngValue5 / 2
        TempPoint(2).Y = (-lngValue7) / 2
        
        TempPoint(3).X = (-lngValue5) / 2
        TempPoint(3).Y = (-lngValue7) / 2
        ' Type 63 keeps the base rectangle unchanged.
        If intType = 63 Then
        ElseIf lngValue8 > 0 And lngValue4 > 0 Then
            ' lngValue8 picks the side to extend by lngValue3 + lngValue4: 1 left, 2 right, 3 top,
            ' 4 bottom. Any other value leaves the base rectangle. Example: lngValue5 = 100,
            ' lngValue3 = 10, lngValue4 = 20 and side 2 move the right edge from 50 to 80.
            Select Case lngValue8
                Case 1
                    TempPoint(0).X = (-lngValue5) / 2 - (lngValue3 + lngValue4)
                    TempPoint(3).X = (-lngValue5) / 2 - (lngValue3 + lngValue4)
                Case 2
                    TempPoint(1).X = lngValue5 / 2 + lngValue3 + lngValue4
                    TempPoint(2).X = lngValue5 / 2 + lngValue3 + lngValue4
                Case 3
                    ' Positive local Y becomes the upper side on screen after the Y flip in the
                    ' loop.
                    TempPoint(0).Y = lngValue7 / 2 + lngValue3 + lngValue4
                    TempPoint(1).Y = lngValue7 / 2 + lngValue3 + lngValue4
                Case 4
                    TempPoint(2).Y = (-lngValue7) / 2 - (lngValue3 + lngValue4)
                    TempPoint(3).Y = (-lngValue7) / 2 - (lngValue3 + lngValue4)
            End Select
        Else
            Dim strBuff() As String
            Dim intSplitCount As Short
            strBuff = New String() {}
            intSplitCount = basCommon.SplitStringByDelimiter(strStrings, strBuff, ",")
            ' Only a non-empty string adjusts the outline. When its third field equals 72, the
            ' jump keeps the base rectangle as it is.
            If strStrings <> "" Then '寸法より大きな図形
                REM == 折りたたみ中は処理しない
                If (strBuff(2)) = 72 Then GoTo Skip
                REM #3204 四角図形の編集 （「幅」の右上部分を削除） 03.Oct.2017 INSERT START
                If lngValue3 > 0 Then
                    ' The right edge is pushed out by lngValue3 while the left edge stays at
                    ' -lngValue5 / 2, so the box grows to one side only.
                    TempPoint(1).X = lngValue5 / 2 + lngValue3
                    TempPoint(2).X = lngValue5 / 2 + lngValue3
                End If
                REM #3204 四角図形の編集 （「幅」の右上部分を削除） 03.Oct.2017 INSERT END
                If lngValue4 > 0 Then
                    ' A positive lngValue4 replaces the height taken from lngValue7 entirely,
                    ' still centered on the origin.
                    TempPoint(0).Y = lngValue4 / 2
                    TempPoint(1).Y = lngValue4 / 2
                    TempPoint(2).Y = -lngValue4 / 2
                    TempPoint(3).Y = -lngValue4 / 2
                End If
            End If
        End If
Skip:
        ' The same rotate-and-bound step as in the fan test, here with Long bounds.
        For intCount = 0 To 3
            sinTheta(intCount) = Math.Sqrt((TempPoint(intCount).X) ^ 2 + (TempPoint(intCount).Y) ^ 2)
            cosTheta(intCount) = basZumen.Atn2(basCommon.CDblSafty(TempPoint(intCount).Y), basCommon.CDblSafty(TempPoint(intCount).X))
            
            TempPoint(intCount).X = lngValue1 + (sinTheta(intCount) * Math.Cos(cosTheta(intCount) + (lngValue6 * 3.141592 / 180)))
            TempPoint(intCount).Y = lngValue2 - (sinTheta(intCount) * Math.Sin(cosTheta(intCount) + (lngValue6 * 3.141592 / 180)))
            If intCount = 0 Then
                ClickRegionX(0) = TempPoint(intCount).X
                ClickRegionY(0) = TempPoint(intCount).Y
                ClickRegionX(1) = TempPoint(intCount).X
                ClickRegionY(1) = TempPoint(intCount).Y
            Else
                ClickRegionX(0) = basCommon.MinLong(ClickRegionX(0), TempPoint(intCount).X)
                ClickRegionY(0) = basCommon.MinLong(ClickRegionY(0), TempPoint(intCount).Y)
                ClickRegionX(1) = basCommon.MaxLong(ClickRegionX(1), TempPoint(intCount).X)
                ClickRegionY(1) = basCommon.MaxLong(ClickRegionY(1), TempPoint(intCount).Y)
            End If
        Next intCount
        
        If ClickRegionX(0) <= lngClickX And lngClickX <= ClickRegionX(1) And _
            ClickRegionY(0) <= lngClickY And lngClickY <= ClickRegionY(1) Then
            HitTestBox3 = True
        Else
            HitTestBox3 = False
        End If
        
        '一時保存していた値を元に戻す    '----------------
        lngValue5 = tmpOwnerDrawValue5
        ' All four fields scaled above are written back, so later drawing or tests see the stored
        ' sizes.
        lngValue7 = tmpOwnerDrawValue7
        lngValue3 = tmpOwnerDrawValue3
        lngValue4 = tmpOwnerDrawValue4
        '----------------------------------------
        
    End Function

    '#2390 吹出し表示 19.Sep.2017 INSERT START
    ''' <summary>
    ''' 吹出し 当たり判定
    ''' </summary>
    Private Function HitTestBox30( _
                         ByVal lngClickX As Integer, _
                         ByVal lngClickY As Integer _
                       ) _
                    As Boolean

        Dim TempPoint(3) As basZumen.POINTAPI, intCount As Short
        Dim sinTheta(3) As Double, cosTheta(3) As Double
        Dim ClickRegionX(1) As Integer, ClickRegionY(1) As Integer
        Dim tmpOwnerDrawValue5 As Integer
        Dim i30W As Integer
        Dim i36H As Integer


        ' Only lngValue5 is scaled here, so it is the only field saved and restored.
        tmpOwnerDrawValue5 = lngValue5
        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
        End If

        '幅と高さ設定
        i30W = lngValue5 * 1.5
        i36H = lngValue5 / 2

        ' Corners run from top right around the rectangle. Their order does not matter, because
        ' only the minimum and maximum survive the loop.
        TempPoint(0).X = i30W / 2
        TempPoint(0).Y = i36H / 2

        TempPoint(1).X = i30W / 2
        TempPoint(1).Y = (-i36H) / 2

        TempPoint(2).X = (-i30W) / 2
        TempPoint(2).Y = (-i36H) / 2

        TempPoint(3).X = (-i30W) / 2
        TempPoint(3).Y = i36H / 2

        ' Rotation by lngValue6 and the Y flip match the other tests, so a tilted outline is
        ' bounded by a larger upright box.
        For intCount = 0 To 3
            sinTheta(intCount) = Math.Sqrt((TempPoint(intCount).X) ^ 2 + (TempPoint(intCount).Y) ^ 2)
            cosTheta(intCount) = basZumen.Atn2(basCommon.CDblSafty(TempPoint(intCount).Y), basCommon.CDblSafty(TempPoint(intCount).X))

            TempPoint(intCount).X = lngValue1 + (sinTheta(intCount) * Math.Cos(cosTheta(intCount) + (lngValue6 * 3.141592 / 180)))
            TempPoint(intCount).Y = lngValue2 - (sinTheta(intCount) * Math.Sin(cosTheta(intCount) + (lngValue6 * 3.141592 / 180)))
            If intCount = 0 Then
                ClickRegionX(0) = TempPoint(intCount).X
                ClickRegionY(0) = TempPoint(intCount).Y
                ClickRegionX(1) = TempPoint(intCount).X
                ClickRegionY(1) = TempPoint(intCount).Y
            Else
                ClickRegionX(0) = basCommon.MinLong(ClickRegionX(0), TempPoint(intCount).X)
                ClickRegionY(0) = basCommon.MinLong(ClickRegionY(0), TempPoint(intCount).Y)
                ClickRegionX(1) = basCommon.MaxLong(ClickRegionX(1), TempPoint(intCount).X)
                ClickRegionY(1) = basCommon.MaxLong(ClickRegionY(1), TempPoint(intCount).Y)
            End If
        Next intCount

        ' A click on any edge of the enclosing box counts as a hit.
        If ClickRegionX(0) <= lngClickX And lngClickX <= ClickRegionX(1) And _
            ClickRegionY(0) <= lngClickY And lngClickY <= ClickRegionY(1) Then
            HitTestBox30 = True
        Else
            HitTestBox30 = False
        End If
        lngValue5 = tmpOwnerDrawValue5

    End Function
    '#2390 吹出し表示 19.Sep.2017 INSERT END

#End Region

End Class
