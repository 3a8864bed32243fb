' Builds a fixed duct-diameter legend as drawing entries, and provides a helper that snaps a
' line's end point to horizontal, vertical or 45 degrees. DrawLabelDuct appends every entry to the
' module-level mcolZukeis in a set order: an outer frame, six rule lines, a header text, and then
' a text-and-symbol pair for each of six diameters. All entries share group number 1000 and are
' placed from one origin, with rows stepped by m2b multiples of lngSub. SetLinePos_Hosei rewrites
' the end point in place and reports through its flag arguments which coordinate it changed.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid

Partial Module basZumen

    '************************************************************************************************
    '　機能： 座標補正
    '　機能： 座標補正
    '　動作説明：　--------------------------------------------------------------------
    '　戻り値： なし
    '************************************************************************************************
    Private Sub SetLinePos_Hosei(ByVal lngValue1 As Integer, _
                              ByVal lngValue2 As Integer, _
                              ByRef lngValue3 As Integer, _
                              ByRef lngValue4 As Integer, _
                              ByRef intChgX As Short, _
                              ByRef intChgY As Short)
        ' lngValue1/lngValue2 are used as the start X/Y and lngValue3/lngValue4 as the end X/Y.
        ' Only the end point is rewritten. intChgX and intChgY are only ever set, to 1 or 2, and
        ' never cleared, so the caller must zero them first to see which branch ran.
        Dim lngX1 As Integer
        Dim lngY1 As Integer
        Dim lngX2 As Integer
        Dim lngY2 As Integer
        Dim dblSine As Double
        Dim dblTheata As Double

        lngX1 = lngValue1
        lngX2 = lngValue3
        lngY1 = lngValue2
        lngY2 = lngValue4

        ' Atan2 takes dy first and dx second, which gives the direction in the range -180 to 180
        ' degrees. A zero-length line gives 0 and takes the horizontal branch, which leaves it
        ' unchanged.
        dblSine = Math.Atan2(lngY2 - lngY1, lngX2 - lngX1)
        dblTheata = dblSine * 180 / Math.PI

        ' Within 30 degrees of horizontal, the end Y is copied from the start, which flattens the
        ' line (intChgY = 1).
        If dblTheata >= -30 And dblTheata <= 30 Then
            lngValue4 = lngValue2
            intChgY = 1
        ElseIf dblTheata > 30 And dblTheata < 60 Then
            lngValue4 = lngY1 + Math.Abs(lngX2 - lngX1)
            intChgY = 2
        ElseIf dblTheata >= 60 And dblTheata <= 120 Then
            ' Within 30 degrees of vertical, the end X is copied from the start (intChgX = 1). The
            ' bands overlap only at their shared boundary values, and the earlier branch wins at
            ' each one.
            lngValue3 = lngValue1
            intChgX = 1
        ElseIf dblTheata > 120 And dblTheata < 150 Then
            lngValue4 = lngY1 + Math.Abs(lngX2 - lngX1)
            intChgY = 2
        ElseIf dblTheata >= 150 And dblTheata <= 180 Then
            lngValue4 = lngValue2
            intChgY = 1
        ElseIf dblTheata >= -180 And dblTheata <= -150 Then
            lngValue4 = lngValue2
            intChgY = 1
        ElseIf dblTheata > -150 And dblTheata < -120 Then
            ' For downward diagonals, |dx| is subtracted instead. For example, start (0,0) and end
            ' (-100,-70) gives about -145 degrees, so the end becomes (-100,-100).
            lngValue4 = lngY1 - Math.Abs(lngX2 - lngX1)
            intChgY = 2
        ElseIf dblTheata >= -120 And dblTheata <= -60 Then
            lngValue3 = lngValue1
            intChgX = 1
        ElseIf dblTheata > -60 And dblTheata < -30 Then
            lngValue4 = lngY1 - Math.Abs(lngX2 - lngX1)
            intChgY = 2
        Else
            Debug.Print(CStr(dblTheata))
        End If

    End Sub

    '経路用テキストの配置

    '************************************************************************************************
    '　機能： ダクトラベル図を描く
    '　引数：　intZumenID - 1:掘削完了図 2:ダクト経路詳細図
    '　動作説明：　--------------------------------------------------------------------
    '　戻り値： なし
    '************************************************************************************************
    Public Sub DrawLabelDuct(ByVal intZumenID As Short, _
                             ByVal intType As Short, _
                             ByRef colZukeis As Collection)
        ' Adds the legend to mcolZukeis. Only intType is read, and it picks the horizontal origin;
        ' intZumenID and colZukeis do not affect the result. Each entry is a new Zukei, because
        ' Collection.Add stores the reference. Reusing one object would leave every entry holding
        ' the last values written.
        Dim i As Short
        Dim lngLen As Integer
        Dim j As Short
        Dim intRec As Short
        Dim lngUnder As Integer
        Dim lngSub As Integer
        Dim lngMarginL As Integer
        Dim intDIM As Short
        Dim strD(-1) As String
        Dim strDn As String
        Dim strMsg As String
        Dim strDuctW As String
        Dim i1 As Short
        Dim objZukei As Collection

        'レイヤー
        Dim ZukeiLayer As Zukei   'レイヤー

        '描画関連
        Dim lngYoseki As Integer
        Dim sngYPos As Single
        Dim objZukei1 As Zukei
        Dim lngStartX As Integer
        Dim lngStartY As Integer

        Dim strFontName As String
        Dim intFontSize As Short

        Dim lngGroopCount As Integer

        Dim lngX1 As Integer
        Dim lngX2 As Integer
        Dim lngY1 As Integer
        Dim lngY2 As Integer

        Dim lngBarX As Integer
        Dim lngBarY As Integer

        '文字間隔
        Dim intDuctNo As Short

        Dim Proc As String

        Dim lngMoziY As Integer

        Dim strWk As String

        strDuctW = "D0-50" '一番細いダクト
        strMsg = ""
        i1 = 0

        intDuctNo = 0
        ' lngYoseki is passed to GetTextWidth/GetTextHeight to size every text entry, and is
        ' stored in that entry's lngValue7, so measured size and drawn size stay consistent.
        lngYoseki = 3
        ' Every entry gets lngGroopNo 1000, so the frame, rules, texts and symbols form one group.
        lngGroopCount = 1000

        lngStartY = 0
        lngStartX = 0

        '-----------------------------------------
        'レイヤー作成
        '----------------------------------------
        lngStartY = m2b(355) + m2b(18)
        ' intType 1 uses m2b(218) as the origin and any other value uses m2b(203). In both cases
        ' m2b(8) is then subtracted.
        If intType = 1 Then
            lngStartX = m2b(218)
        Else
            lngStartX = m2b(203)
        End If

        lngMarginL = m2b(20)

        ' lngSub is the row pitch as an m2b argument. Rules and rows advance by m2b(6) each.
        lngSub = 6

        lngStartX = lngStartX - m2b(8)

        ' The intType 0 frame entry uses lngValue5 = m2b(32) and lngValue6 =
        ' m2b(5)+m2b(36)+m2b(1). These match the rules' span and the depth needed for the header
        ' gap plus six rows of pitch 6.
        ZukeiLayer = New Zukei
        With ZukeiLayer
            .intType = 0
            .lngValue1 = lngStartY
            .lngValue2 = lngStartX
            .lngValue5 = m2b(32)
            .lngValue6 = m2b(5) + m2b(lngSub * 6) + m2b(1)
            .sngValue9 = 1
            .lngGroopNo = lngGroopCount
            mcolZukeis.Add(ZukeiLayer) '描画オブジェクトセット
        End With
        '-----------------------------------------
        '経路ライン
        '-----------------------------------------
        '描画スタート座標取得
        Dim lngY As Integer
        lngY = 0

        ' Draws six intType 25 rules of span m2b(32), one at the top of each diameter row.
        For i = 1 To 6
            ' intRec is a local Short that starts at 0, so the first pass sees 1 and takes the
            ' origin branch.
            intRec = intRec + 1

            ZukeiLayer = New Zukei
            With ZukeiLayer
                .intType = 25
                .lngValue1 = lngStartY
                ' The first rule sits at origin + m2b(5). Each later one is chained from the
                ' previous rule plus m2b(6), giving the positions for m2b arguments 5, 11, 17, 23,
                ' 29 and 35 when m2b is additive.
                If intRec = 1 Then
                    .lngValue2 = lngStartX + m2b(5)
                Else
                    .lngValue2 = lngY + m2b(lngSub)
                End If
                ' lngY keeps this rule's position so the next pass can step from it. The start and
                ' end share lngValue2/lngValue4, which keeps every rule straight.
                lngY = ZukeiLayer.lngValue2
                .lngValue3 = lngStartY + m2b(32)
                .lngValue4 = ZukeiLayer.lngValue2
                .lngValue7 = 1
                .sngValue9 = 1
                .lngGroopNo = lngGroopCount
                mcolZukeis.Add(ZukeiLayer, , , ) '描画オブジェクトセット
            End With
        Next

        'ラベル図

        intRec = 0
        ' lngUnder is 0 throughout, so the "- lngUnder" terms below leave positions unchanged.
        lngUnder = 0

        strDn = "　　 ダクト径" & vbCrLf

        ' The intType 26 header text is placed m2b(1) inside the origin, above the first rule at
        ' m2b(5).
        ZukeiLayer = New Zukei
        With ZukeiLayer
            .intType = 26
            .lngValue1 = lngStartY + m2b(1)
            .lngValue2 = lngStartX + m2b(1)
            .lngValue5 = GetTextWidth(strDn, lngYoseki)
            .lngValue6 = GetTextHeight(strDn, lngYoseki)
            .lngValue7 = lngYoseki
            ' Half the header height, rounded by CInt, becomes the offset that centres each symbol
            ' on its row. All rows reuse this value, which assumes the row labels are as tall as
            ' the header.
            lngMoziY = CInt(.lngValue6 / 2)
            .sngValue9 = 1
            .strStrings = strDn
            .lngGroopNo = lngGroopCount
            mcolZukeis.Add(ZukeiLayer, , , ) '描画オブジェクトセット
        End With
        ' Clearing the local makes the next block's New the only source of the next entry. The
        ' collection still holds the header.
        ZukeiLayer = Nothing

        '-----------------------------------------
        'φ50
        '-----------------------------------------
        intRec = intRec + 1

        ' This is row 1; intRec is now 1 after being reset to 0 for the rows.
        strDn = "φ50" & vbCrLf

        ZukeiLayer = New Zukei
        With ZukeiLayer
            .intType = 26
            ' Labels are shifted right by lngMarginL, m2b(20), so they clear the symbol, which
            ' ends at m2b(17).
            .lngValue1 = lngStartY + m2b(1) + lngMarginL
            ' The position is origin + m2b(1 + 6*intRec). For row 1 this is m2b(7), just past the
            ' rule at m2b(5) and before the next at m2b(11).
            .lngValue2 = lngStartX + m2b(1 + lngSub * intRec) - lngUnder
            .lngValue5 = GetTextWidth(strDn, lngYoseki)
            .lngValue6 = GetTextHeight(strDn, lngYoseki)
            .lngValue7 = lngYoseki
            .sngValue9 = 1
            .strStrings = strDn
            .lngGroopNo = lngGroopCount
            mcolZukeis.Add(ZukeiLayer, , , ) '描画オブジェクトセット
        End With
        ZukeiLayer = Nothing

        ' The intType 43 symbol entry takes its row's position plus lngMoziY. Its lngValue1/3/5
        ' are origin + m2b(4), m2b(9) and m2b(17), and lngValue4 and lngValue6 copy lngValue2 so
        ' all its points share one row position.
        ZukeiLayer = New Zukei
        With ZukeiLayer
            .intType = 43
            .lngValue1 = lngStartY + m2b(4)
            .lngValue2 = lngStartX + m2b(1 + lngSub * intRec) + lngMoziY - lngUnder
            .lngValue5 = lngStartY + m2b(17)
            .lngValue6 = .lngValue2
            .lngValue3 = lngStartY + m2b(9)
            .lngValue4 = .lngValue6

            strMsg = "D0"
            i1 = 50

            ' The symbol carries a fixed comma-separated descriptor in strStrings. Each row writes
            ' its own diameter into the same pattern.
            .strStrings = "1,R,50,50φ,Duct50,5,36,D0"

            ' i1 is set just above, so only one case runs. Here 50 gives lngValue7 = 4. The table
            ' maps 50→4, 100→5, 125→6, 150→7, 200→8, 250→9, 300→10, 350→11, 999→12 and 75→22. A
            ' diameter with no case leaves lngValue7 at its default.
            Select Case i1
                Case 50
                    .lngValue7 = 4
                Case 100
                    .lngValue7 = 5
                Case 125
                    .lngValue7 = 6

                Case 150
                    .lngValue7 = 7

                Case 200
                    .lngValue7 = 8

                Case 250
                    .lngValue7 = 9

                Case 300
                    .lngValue7 = 10

                Case 350
                    .lngValue7 = 11

                Case 999
                    .lngValue7 = 12
                Case 75
                    .lngValue7 = 22

            End Select

            'レイヤーに追加
            .lngGroopNo = lngGroopCount
            ' The symbol is added after its label, so each row contributes a text entry followed
            ' by a symbol entry.
            mcolZukeis.Add(ZukeiLayer, , , ) '描画オブジェクトセット
        End With
        ZukeiLayer = Nothing

        '-----------------------------------------
        'φ100
        '-----------------------------------------
        intRec = intRec + 1

        ' Row 2 sits at origin + m2b(13), between the rules at m2b(11) and m2b(17).
        strDn = "φ100" & vbCrLf

        ZukeiLayer = New Zukei
        With ZukeiLayer
            .intType = 26
            .lngValue1 = lngStartY + m2b(1) + lngMarginL
            .lngValue2 = lngStartX + m2b(1 + lngSub * intRec) - lngUnder
            .lngValue5 = GetTextWidth(strDn, lngYoseki)
            .lngValue6 = GetTextHeight(strDn, lngYoseki)
            .lngValue7 = lngYoseki
            .sngValue9 = 1
            .strStrings = strDn
            .lngGroopNo = lngGroopCount
            mcolZukeis.Add(ZukeiLayer, , , ) '描画オブジェクトセット
        End With
        ZukeiLayer = Nothing

        ZukeiLayer = New Zukei
        With ZukeiLayer
            .intType = 43
            .lngValue1 = lngStartY + m2b(4)
            .lngValue2 = lngStartX + m2b(1 + lngSub * intRec) + lngMoziY - lngUnder
            .lngValue5 = lngStartY + m2b(17)
            .lngValue6 = .lngValue2
            .lngValue3 = lngStartY + m2b(9)
            .lngValue4 = .lngValue6

            strMsg = "D0"
            i1 = 100

            .strStrings = "1,R,100,100φ,Duct100,5,36,D0"

            ' With i1 = 100, the case table gives lngValue7 = 5.
            Select Case i1
                Case 50
                    .lngValue7 = 4
                Case 100
                    .lngValue7 = 5
                Case 125
                    .lngValue7 = 6

                Case 150
                    .lngValue7 = 7

                Case 200
                    .lngValue7 = 8

                Case 250
                    .lngValue7 = 9

                Case 300
                    .lngValue7 = 10

                Case 350
                    .lngValue7 = 11

                Case 999
                    .lngValue7 = 12
                Case 75
                    .lngValue7 = 22

            End Select

            'レイヤーに追加
            .lngGroopNo = lngGroopCount
            mcolZukeis.Add(ZukeiLayer, , , ) '描画オブジェクトセット
        End With
        ZukeiLayer = Nothing

        '-----------------------------------------
        'φ125
        '-----------------------------------------
        intRec = intRec + 1

        ' Row 3 sits at origin + m2b(19), between the rules at m2b(17) and m2b(23).
        strDn = "φ125" & vbCrLf

        ZukeiLayer = New Zukei
        With ZukeiLayer
            .intType = 26
            .lngValue1 = lngStartY + m2b(1) + lngMarginL
            .lngValue2 = lngStartX + m2b(1 + lngSub * intRec) - lngUnder
            .lngValue5 = GetTextWidth(strDn, lngYoseki)
            .lngValue6 = GetTextHeight(strDn, lngYoseki)
            .lngValue7 = lngYoseki
            .sngValue9 = 1
            .strStrings = strDn
            .lngGroopNo = lngGroopCount
            mcolZukeis.Add(ZukeiLayer, , , ) '描画オブジェクトセット
        End With
        ZukeiLayer = Nothing

        ZukeiLayer = New Zukei
        With ZukeiLayer
            .intType = 43
            .lngValue1 = lngStartY + m2b(4)
            .lngValue2 = lngStartX + m2b(1 + lngSub * intRec) + lngMoziY - lngUnder
            .lngValue5 = lngStartY + m2b(17)
            .lngValue6 = .lngValue2
            .lngValue3 = lngStartY + m2b(9)
            .lngValue4 = .lngValue6

            strMsg = "D0"
            i1 = 125

            .strStrings = "1,R,125,125φ,Duct125,5,36,D0"

            ' With i1 = 125, the case table gives lngValue7 = 6.
            Select Case i1
                Case 50
                    .lngValue7 = 4
                Case 100
                    .lngValue7 = 5
                Case 125
                    .lngValue7 = 6

                Case 150
                    .lngValue7 = 7

                Case 200
                    .lngValue7 = 8

                Case 250
                    .lngValue7 = 9

                Case 300
                    .lngValue7 = 10

                Case 350
                    .lngValue7 = 11

                Case 999
                    .lngValue7 = 12
                Case 75
                    .lngValue7 = 22

            End Select

            'レイヤーに追加
            .lngGroopNo = lngGroopCount
            mcolZukeis.Add(ZukeiLayer, , , ) '描画オブジェクトセット
        End With
        ZukeiLayer = Nothing

        '-----------------------------------------
        'φ150
        '-----------------------------------------
        intRec = intRec + 1

        ' Row 4 sits at origin + m2b(25), between the rules at m2b(23) and m2b(29).
        strDn = "φ150" & vbCrLf

        ZukeiLayer = New Zukei
        With ZukeiLayer
            .intType = 26
            .lngValue1 = lngStartY + m2b(1) + lngMarginL
            .lngValue2 = lngStartX + m2b(1 + lngSub * intRec) - lngUnder
            .lngValue5 = GetTextWidth(strDn, lngYoseki)
            .lngValue6 = GetTextHeight(strDn, lngYoseki)
            .lngValue7 = lngYoseki
            .sngValue9 = 1
            .strStrings = strDn
            .lngGroopNo = lngGroopCount
            mcolZukeis.Add(ZukeiLayer, , , ) '描画オブジェクトセット
        End With
        ZukeiLayer = Nothing

        ZukeiLayer = New Zukei
        With ZukeiLayer
            .intType = 43
            .lngValue1 = lngStartY + m2b(4)
            .lngValue2 = lngStartX + m2b(1 + lngSub * intRec) + lngMoziY - lngUnder
            .lngValue5 = lngStartY + m2b(17)
            .lngValue6 = .lngValue2
            .lngValue3 = lngStartY + m2b(9)
            .lngValue4 = .lngValue6

            strMsg = "D0"
            i1 = 150

            .strStrings = "1,R,150,150φ,Duct150,5,36,D0"

            ' With i1 = 150, the case table gives lngValue7 = 7.
            Select Case i1
                Case 50
                    .lngValue7 = 4
                Case 100
                    .lngValue7 = 5
                Case 125
                    .lngValue7 = 6

                Case 150
                    .lngValue7 = 7

                Case 200
                    .lngValue7 = 8

                Case 250
                    .lngValue7 = 9

                Case 300
                    .lngValue7 = 10

                Case 350
                    .lngValue7 = 11

                Case 999
                    .lngValue7 = 12
                Case 75
                    .lngValue7 = 22

            End Select

            'レイヤーに追加
            .lngGroopNo = lngGroopCount
            mcolZukeis.Add(ZukeiLayer, , , ) '描画オブジェクトセット
        End With
        ZukeiLayer = Nothing

        '-----------------------------------------
        'φ200
        '-----------------------------------------
        intRec = intRec + 1

        ' Row 5 sits at origin + m2b(31), between the rules at m2b(29) and m2b(35).
        strDn = "φ200" & vbCrLf

        ZukeiLayer = New Zukei
        With ZukeiLayer
            .intType = 26
            .lngValue1 = lngStartY + m2b(1) + lngMarginL
            .lngValue2 = lngStartX + m2b(1 + lngSub * intRec) - lngUnder
            .lngValue5 = GetTextWidth(strDn, lngYoseki)
            .lngValue6 = GetTextHeight(strDn, lngYoseki)
            .lngValue7 = lngYoseki
            .sngValue9 = 1
            .strStrings = strDn
            .lngGroopNo = lngGroopCount
            mcolZukeis.Add(ZukeiLayer, , , ) '描画オブジェクトセット
        End With
        ZukeiLayer = Nothing

        ZukeiLayer = New Zukei
        With ZukeiLayer
            .intType = 43
            .lngValue1 = lngStartY + m2b(4)
            .lngValue2 = lngStartX + m2b(1 + lngSub * intRec) + lngMoziY - lngUnder
            .lngValue5 = lngStartY + m2b(17)
            .lngValue6 = .lngValue2
            .lngValue3 = lngStartY + m2b(9)
            .lngValue4 = .lngValue6

            strMsg = "D0"
            i1 = 200

            .strStrings = "1,R,200,200φ,Duct200,5,36,D0"

            ' With i1 = 200, the case table gives lngValue7 = 8.
            Select Case i1
                Case 50
                    .lngValue7 = 4
                Case 100
                    .lngValue7 = 5
                Case 125
                    .lngValue7 = 6

                Case 150
                    .lngValue7 = 7

                Case 200
                    .lngValue7 = 8

                Case 250
                    .lngValue7 = 9

                Case 300
                    .lngValue7 = 10

                Case 350
                    .lngValue7 = 11

                Case 999
                    .lngValue7 = 12
                Case 75
                    .lngValue7 = 22

            End Select

            'レイヤーに追加
            .lngGroopNo = lngGroopCount
            mcolZukeis.Add(ZukeiLayer, , , ) '描画オブジェクトセット
        End With
        ZukeiLayer = Nothing

        '-----------------------------------------
        'φ250
        '-----------------------------------------
        intRec = intRec + 1

        ' Row 6 sits at origin + m2b(37). This is below the last rule at m2b(35) and inside the
        ' frame depth of m2b(42), so no rule closes its lower edge.
        strDn = "φ250" & vbCrLf

        ZukeiLayer = New Zukei
        With ZukeiLayer
            .intType = 26
            .lngValue1 = lngStartY + m2b(1) + lngMarginL
            .lngValue2 = lngStartX + m2b(1 + lngSub * intRec) - lngUnder
            .lngValue5 = GetTextWidth(strDn, lngYoseki)
            .lngValue6 = GetTextHeight(strDn, lngYoseki)
            .lngValue7 = lngYoseki
            .sngValue9 = 1
            .strStrings = strDn
            .lngGroopNo = lngGroopCount
            mcolZukeis.Add(ZukeiLayer, , , ) '描画オブジェクトセット
        End With
        ZukeiLayer = Nothing

        ZukeiLayer = New Zukei
        With ZukeiLayer
            .intType = 43
            .lngValue1 = lngStartY + m2b(4)
            .lngValue2 = lngStartX + m2b(1 + lngSub * intRec) + lngMoziY - lngUnder
            .lngValue5 = lngStartY + m2b(17)
            .lngValue6 = .lngValue2
            .lngValue3 = lngStartY + m2b(9)
            .lngValue4 = .lngValue6

            strMsg = "D0"
            i1 = 250

            .strStrings = "1,R,250,250φ,Duct250,5,36,D0"

            ' With i1 = 250, the case table gives lngValue7 = 9. The 300, 350, 999 and 75 cases
            ' are not reached by the six rows built here.
            Select Case i1
                Case 50
                    .lngValue7 = 4
                Case 100
                    .lngValue7 = 5
                Case 125
                    .lngValue7 = 6

                Case 150
                    .lngValue7 = 7

                Case 200
                    .lngValue7 = 8

                Case 250
                    .lngValue7 = 9

                Case 300
                    .lngValue7 = 10

                Case 350
                    .lngValue7 = 11

                Case 999
                    .lngValue7 = 12
                Case 75
                    .lngValue7 = 22

            End Select

            'レイヤーに追加
            .lngGroopNo = lngGroopCount
            mcolZukeis.Add(ZukeiLayer, , , ) '描画オブジェクトセット
        End With
        ' The last symbol has been added, so mcolZukeis now holds 20 new entries: one frame, six
        ' rules, one header and six label/symbol pairs.
        ZukeiLayer = Nothing

    End Sub
End Module
