' Draws a fan's static-pressure versus air-volume chart (the PQ chart) into a picture box bitmap.
' DisplayPQPipeSpline passes its request on to PQ_PlotPipeSpline. That function finds the axis
' maxima, lays out a logical 320 by 320 drawing space, and draws the axes, ticks, grid and
' operating-point markers. For each curve it fetches points with GetPqPointSpline and hands them
' to PlotPipeSpline, which opens its own Graphics on the same image and repeats the same scale
' transform. The curves therefore line up with the grid only because both routines use the same
' base offsets, pixel-per-unit factors and 320-unit mapping. Results are shared through module and
' global values such as gsngMaxFuryo, the basSpline tables and frmMain.picPQ.Tag.
Option Strict Off
Option Explicit On

Partial Module basPqPrintSpline

    '----------------------------------------------------------------------
    ' モジュール名  : basPQPrint
    ' 機能         : ダクト及び機器取付図面のPQ図を描く
    '
    '
    ' 返り値       :
    ' 機能説明     : 描画枠はMainのpicPQ_1
    '
    ' 備考         : 作成日：2008/08/10  改造日：
    '----------------------------------------------------------------------
    Public Sub DisplayPQPipeSpline(ByRef intMode As Short, ByRef strHinban As String, ByRef intRASA As Short, ByRef sngQ0 As Single, ByRef sngP0 As Single)
        'UPGRADE_WARNING: Dim の範囲を小さくすると、データが失われることがあります。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFD9AA-5BBA-405D-85AF-95B2A9F154D0"' をクリックしてください。
        Dim intHz As Short
        ' The frequency read here is passed through to every point lookup, so all curves on the
        ' chart use the same Hz.
        intHz = L_W.Hz
        ' This font is created and disposed here without being drawn with; each drawing routine
        ' creates its own.
        Dim fontMain As New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75, System.Drawing.FontStyle.Regular)
        'Main Form の 取付図枠に描画する

        '取付図の書き込みはここから↓
        If intMode = 1 Then
            With frmMain
                ' The Boolean result is ignored, so a chart with no PQ data still returns normally
                ' from here.
                PQ_PlotPipeSpline(.picPQ, strHinban, intHz, sngQ0, sngP0, intMode, intRASA)
            End With
        End If
        fontMain.Dispose()
    End Sub


    '----------------------------------------------------------------------
    ' モジュール名  : PQ_Plot
    ' 機能         : PQ図を描く
    '
    '　　　　　　　　※複数ダクト部材抵抗曲線対応
    ' 返り値       : 成功・・・True
    '　　　　　　　　失敗・・・False
    '
    ' 機能説明     :
    '
    ' 備考         : 作成日：2008/8/12  改造日：
    '----------------------------------------------------------------------
    Private Function PQ_PlotPipeSpline( _
                                ByRef objTarget As System.Windows.Forms.PictureBox, _
                                ByRef strHinban As String, _
                                ByRef intHz As Short, _
                                ByRef sngQ0 As Single, _
                                ByRef sngP0 As Single, _
                                ByRef intMode As Short, _
                                ByRef intRASA As Short _
                                ) As Boolean


        ' Most locals below are reused for several purposes: sngQp is the loop variable for both
        ' axes, and strTemp holds whatever label was last drawn.
        Dim intI As Integer
        Dim sngBaseX As Single
        Dim sngBaseY As Single
        Dim sngAx As Single
        Dim sngAy As Single
        Dim sngQp As Single
        Dim strMaisuu As String
        Dim intQstep As Short
        Dim sngBaseX0 As Single
        Dim sngBaseY0 As Single
        Dim sngP_MAX As Single
        Dim sngMstQ(50) As Single
        Dim sngMstP(50) As Single
        Dim sngP0t As Single
        Dim intCalcSw As Short
        Dim intCalcSw2 As Short
        Dim intDrawWidth As Short
        Dim intDrawStyle As Short
        Dim intI3 As Short
        Dim intTeiRyu As Short
        Dim intRealMaisuu As Short
        Dim strTemp As String
        Dim intKikiFlg As Integer

        Dim intTargetX As Short
        Dim intTargetY As Short
        Dim intStartX As Short
        Dim intStartY As Short
        Dim sngStartX As Single
        Dim sngStartY As Single
        Dim intIdx As Short
        Dim sngLp As Single

        Dim strWork0 As String = "" '2011/12/12

        ' False is returned on the early "no data" exit; True is set only on the last line after
        ' all drawing finishes.
        PQ_PlotPipeSpline = False
        Dim fontMain As New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75, System.Drawing.FontStyle.Regular)
        Dim PenMain As System.Drawing.Pen
        Dim PenMain2 As System.Drawing.Pen
        ' 280 is the logical extent of both axes inside the 320-unit space; the legend columns
        ' start at X 280, 348 or 578.
        Const intTargetX0 As Short = 280
        Const intTargetY0 As Short = 280
        Const intTargetX3 As Short = 348 '複数部材抵抗曲線
        Const intTargetX4 As Short = 578 '複数部材抵抗曲線


        intTargetX = intTargetX0
        intTargetY = intTargetY0

        ' The width is set before the bitmap is created so that the new bitmap takes the A3 width
        ' of 750.
        If objTarget.Name = "picPQ_1" Then
            'A3図向け
            objTarget.Width = 750
        Else
        End If


        'PQグラフ用まに向け枠の座標系を　線をひく前にセットする。これで比率による座標が使えるから。
        Dim objTargetBit As System.Drawing.Bitmap
        ' A fresh bitmap of the current size replaces the picture, so every call redraws from
        ' blank rather than over an earlier chart.
        objTargetBit = New System.Drawing.Bitmap(objTarget.Width, objTarget.Height)
        ' The old image is disposed only after the new one is assigned, so the box never
        ' references a disposed image.
        Dim objOldImage As System.Drawing.Image = objTarget.Image
        objTarget.Image = objTargetBit
        If objOldImage IsNot Nothing Then objOldImage.Dispose()

        Dim objTargetG As System.Drawing.Graphics
        ' This Graphics draws the frame and title in raw pixels, because no scale transform is
        ' applied until after the maxima are known.
        objTargetG = System.Drawing.Graphics.FromImage(objTarget.Image)

        If objTarget.Name = "picPQ_1" Then
            ''''''''''''''''''ここでまずA3用紙として再描画
            objTargetG.FillRectangle(System.Drawing.Brushes.White, _
                                    0, 0, objTarget.Width, objTarget.Height)
            objTargetG.DrawRectangle(System.Drawing.Pens.Black, _
                                1, 1, objTarget.Width - 2, objTarget.Height - 2)
            ' The title is the part number returned by GetHinban_P followed by the chart caption.
            strWork0 = GetHinban_P(strHinban)
            strMaisuu = strWork0 & "　静圧-風量特性曲線"
            objTargetG.DrawString(strMaisuu, fontMain, System.Drawing.Brushes.Black, 10, 6)
        End If
        'targetは実寸表示の座標値0からプラス５から開始する
        sngBaseX = 50
        sngBaseY = 50


        sngBaseX0 = 0
        sngBaseY0 = 0
        'PQデータの有無を判定する：PQデータがない場合は末尾の静圧のデータが０で戻るから
        GetPqPointSpline(1, intHz, intRASA, sngMstQ, sngMstP, strHinban, sngBaseX0, sngBaseY0, 1) '2009/02/18
        ' If either maximum is zero, curves 2 through 10 are tried in order, and the search stops
        ' at the first one whose X maximum is non-zero.
        If sngBaseX0 = 0 Or sngBaseY0 = 0 Then
            '1番目のデータがない場合は１０番まで確認する
            intCalcSw2 = 1
            For intI3 = 2 To 10
                GetPqPointSpline(intI3, intHz, intRASA, sngMstQ, sngMstP, strHinban, sngBaseX0, sngBaseY0, 1)
                If sngBaseX0 <> 0 Then
                    Exit For
                End If
            Next
        End If

        ' The maximum air volume is published globally before any of the safety enlargements below
        ' are applied.
        gsngMaxFuryoH = sngBaseX0 '新最大風量 m3/h

        ' Data counts as missing if either maximum is still zero after the search, and only a
        ' notice is drawn.
        If sngBaseX0 = 0 Or sngBaseY0 = 0 Then
            'PQデータなし
            objTargetG.DrawString("（PQﾃﾞｰﾀ未登録）", fontMain, System.Drawing.Brushes.Black, 50, 70)
            objTargetG.Dispose()
            fontMain.Dispose()
            Exit Function
        End If
        sngAx = intTargetX0 '最大風量
        sngAy = intTargetY0 '最大静圧
        ' From here until the matching On Error GoTo 0, runtime errors in the safety-factor and
        ' scale lines are skipped instead of raised.
        On Error Resume Next

        '機器の静圧安全率2014/09/17

        intKikiFlg = GetKikiFlg_N(strHinban)
        ' For the bath-type equipment that IsBath_All reports, 100 Pa of headroom is added to the
        ' pressure axis.
        If IsBath_All(intKikiFlg) = 1 Then
            sngBaseY0 += 100
        End If


        '送風機の圧損が入ったX軸の最大を調査
        'モードが２の場合は送風機の圧損を考慮しない場合
        If Trim(gstrYuatuBuzai0) <> "" And intMode <> 2 Then
            ' When the composite resistance curve reaches further than the fan data, the axis
            ' grows by 20%. For example, 1000 m3/h against a last resistance X of 1100 becomes
            ' 1200.
            If sngBaseX0 < gdblCalcXB0(gintCalcCntB_Total - 1) Then
                sngBaseX0 = sngBaseX0 * 1.2
            End If

            ' The pressure axis is enlarged by the same 1.2 factor only when the combined maximum
            ' pressure exceeds the fan's maximum.
            If sngBaseY0 < gsngMaxSeiatuB_Total Then
                sngBaseY0 = sngBaseY0 * 1.2
            Else
            End If

        End If

        ' The roof-unit check repeats the enlargement against gdblCalcXB2, so with both conditions
        ' true an axis can grow by 1.2 twice (a factor of 1.44).
        If gintRoofUnit = 1 Then
            If sngBaseX0 < gdblCalcXB2(gintCalcCntB_Total - 1) Then
                sngBaseX0 = sngBaseX0 * 1.2
            End If

            If sngBaseY0 < gsngMaxSeiatuB_Total Then
                sngBaseY0 = sngBaseY0 * 1.2
            Else
            End If
        End If


        sngP_MAX = sngBaseY0 * 1.0

        'MAX/280の単位はm3/h/pixel
        sngAx = intTargetX0 / sngBaseX0

        ' Same idea for pressure. For example, a maximum of 150 Pa gives about 1.867 units per Pa.
        sngAy = intTargetY0 / sngP_MAX
        On Error GoTo 0


        If objTarget.Name = "picPQ_1" Then
            'A3図向けX軸スケール変換
            objTargetG.ScaleTransform(intTargetX4 / 320, objTarget.Height / 320)
        Else
            objTargetG.ScaleTransform(objTarget.Width / 320, objTarget.Height / 320)
        End If

        PenMain = New System.Drawing.Pen(System.Drawing.Color.Black)
        On Error Resume Next
        ' The two axis lines use a 280-based Y, so the X axis sits at logical Y 230 with the
        ' origin at (50, 230).
        objTargetG.DrawLine(PenMain, _
                        New System.Drawing.Point(sngBaseX, sngBaseY), New System.Drawing.Point(sngBaseX, intTargetY0 - sngBaseY))
        objTargetG.DrawLine(PenMain, _
                        New System.Drawing.Point(sngBaseX, intTargetY0 - sngBaseY), New System.Drawing.Point(intTargetX0, intTargetY0 - sngBaseY))
        On Error GoTo 0
        sngStartX = 40
        sngStartY = 280
        strTemp = "0"
        objTargetG.DrawString(strTemp, fontMain, System.Drawing.Brushes.Black, sngStartX, sngStartY)
        sngStartX = 16
        sngStartY = 32
        strTemp = "静圧 Pa"
        objTargetG.DrawString(strTemp, fontMain, System.Drawing.Brushes.Black, sngStartX, sngStartY)
        sngStartX = 256
        sngStartY = 304
        strTemp = "風量 m3/h"
        objTargetG.DrawString(strTemp, fontMain, System.Drawing.Brushes.Black, sngStartX, sngStartY)

        '１、X軸１０分割セット
        If sngBaseX0 < 100 Then
            intQstep = 10
        ElseIf sngBaseX0 < 200 Then
            intQstep = 20
        ElseIf sngBaseX0 < 400 Then
            intQstep = 100
        ElseIf sngBaseX0 < 1000 Then
            intQstep = 200
        ElseIf sngBaseX0 < 2000 Then
            intQstep = 250
        ElseIf sngBaseX0 < 3000 Then
            intQstep = 500
        ElseIf sngBaseX0 < 5000 Then
            intQstep = 1000
        ElseIf sngBaseX0 < 10000 Then
            intQstep = 2000
        Else
            intQstep = 2500
        End If
        PenMain.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid

        ' Each tick spans 5 units above and below the X axis, and its label is drawn on row 280.
        For sngQp = intQstep To sngBaseX0 Step intQstep
            objTargetG.DrawLine(PenMain, _
                       New System.Drawing.Point(sngBaseX + sngQp * sngAx, intTargetY0 - sngBaseY + 5), New System.Drawing.Point(sngBaseX + sngQp * sngAx, intTargetY0 - sngBaseY - 5))
            ' No integer division is used here, so this is simply the tick X minus 8. For example,
            ' a tick at 190 has its label at 182.
            sngStartX = ((sngBaseX + sngQp * sngAx) / 8 - 1) * 8
            sngStartY = 280
            strTemp = Format(sngQp, "##0")
            objTargetG.DrawString(strTemp, fontMain, System.Drawing.Brushes.Black, sngStartX, sngStartY)
        Next sngQp
        '縦線
        PenMain2 = New System.Drawing.Pen(System.Drawing.Color.DarkGray)
        PenMain2.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        ' The dashed vertical grid uses half the tick step, 125 in the 1400 example, and runs from
        ' the axis up to logical Y 40.
        For sngQp = intQstep \ 2 To sngBaseX0 Step intQstep \ 2
            objTargetG.DrawLine(PenMain2, _
                       New System.Drawing.Point(sngBaseX + sngQp * sngAx, intTargetY0 - sngBaseY), New System.Drawing.Point(sngBaseX + sngQp * sngAx, 40))
        Next sngQp

        '２、Y軸１０分割セット
        If sngBaseY0 < 50 Then
            intQstep = 10
        ElseIf sngBaseY0 < 100 Then
            intQstep = 20
        ElseIf sngBaseY0 < 200 Then
            intQstep = 50
        Else
            intQstep = 100
        End If
        ' Each Y tick is a 10-unit stub to the left of the axis, with its label 14 units further
        ' left.
        For sngQp = intQstep To sngBaseY0 Step intQstep

            objTargetG.DrawLine(PenMain, _
                           New System.Drawing.Point(sngBaseX - 10, intTargetY0 - sngQp * sngAy - sngBaseY), New System.Drawing.Point(sngBaseX, intTargetY0 - sngQp * sngAy - sngBaseY))
            sngStartX = sngBaseX - 10 - 14
            ' The backslash converts to whole numbers and divides, snapping the label row to a
            ' multiple of 16. For 50 Pa at 1.867 units per Pa: 320 − 143.3 = 176.7 rounds to 177,
            ' and 177 \ 16 = 11 gives row 176.
            sngStartY = ((320 - (sngQp * sngAy + sngBaseY)) \ 16 - 0) * 16
            strTemp = Format(sngQp, "#0")
            objTargetG.DrawString(strTemp, fontMain, System.Drawing.Brushes.Black, sngStartX, sngStartY)
        Next sngQp
        '横線
        sngLp = intQstep \ 2
        Do
            objTargetG.DrawLine(PenMain2, _
                   New System.Drawing.Point(sngBaseX, intTargetY0 - sngLp * sngAy - sngBaseY), New System.Drawing.Point(intTargetX0, intTargetY0 - sngLp * sngAy - sngBaseY))
            sngLp = sngLp + intQstep \ 2
        Loop Until sngLp > sngBaseY0


        'm3/hの合流点マーキングを描く
        If intMode >= 1 Then
            PenMain.Color = System.Drawing.Color.Red
            objTargetG.DrawLine(PenMain, _
                           New System.Drawing.Point(sngQ0 * sngAx + sngBaseX, sngBaseY), New System.Drawing.Point(sngQ0 * sngAx + sngBaseX, intTargetY0 - sngBaseY))

        End If

        intCalcSw = 0
        ' The first curve is marked as the recalculation target only when recalculation is on and
        ' gintNoch selects curve 1.
        If gintCalcTei = 1 Then
            If gintNoch = 1 Then
                intCalcSw = 1
            End If
        End If

        ' The first curve is drawn three units wide, solid and blue, with draw style 0.
        intDrawWidth = 3    '線の太さ2012/02/08
        intDrawStyle = 0
        intTeiRyu = 0

        ' PlotPipeSpline reads the arrays filled by the lookup above. It also changes
        ' gsngMaxFuryo-dependent drawing, but it does not touch this function's Graphics or pens.
        PlotPipeSpline(objTarget, sngBaseY0, sngBaseX, sngBaseY, sngAx, sngAy, sngMstQ, sngMstP, intDrawWidth, intTeiRyu, strHinban, intRASA, sngQ0, intCalcSw, intDrawStyle)

        PenMain.Width = 3 '描く線を太くする
        PenMain.Color = System.Drawing.Color.Blue

        ' When curve 1 had no data, only the legend heading is drawn and no legend line or label
        ' is drawn for it.
        If intCalcSw2 = 1 Then
            '表題を描く
            If objTarget.Name = "picPQ_1" Then
                sngStartX = 320
                sngStartY = 32
            Else
            End If
        Else
            If objTarget.Name = "picPQ_1" Then
                objTargetG.DrawLine(PenMain, _
                               New System.Drawing.Point(intTargetX, sngBaseY - 10), New System.Drawing.Point(intTargetX + 30, sngBaseY - 10))
                'M_BOX名を描く
                sngStartX = 320
                sngStartY = 32
                ' intIdx counts legend rows used so far; the first curve occupies row 1.
                intIdx = intIdx + 1
            End If

        End If
        If intCalcSw2 = 1 Then
            If objTarget.Name = "picPQ_1" Then
                strMaisuu = "凡例"
                objTargetG.DrawString(strMaisuu, fontMain, System.Drawing.Brushes.Black, intTargetX, 8)
            End If
        Else
            If objTarget.Name = "picPQ_1" Then
                strMaisuu = "凡例"
                objTargetG.DrawString(strMaisuu, fontMain, System.Drawing.Brushes.Black, intTargetX, 8)
                ' strTemp still holds the text of the last label drawn, which is the highest Y
                ' tick value at this point.
                objTargetG.DrawString(strTemp, fontMain, System.Drawing.Brushes.Black, sngStartX, sngStartY)
            End If
        End If
        ' The number of curves comes from the Tag of frmMain.picPQ, converted implicitly under
        ' Option Strict Off; a count below 2 skips the loop.
        intRealMaisuu = frmMain.picPQ.Tag
        For intI = 2 To intRealMaisuu
            ' A curve is drawn only if the lookup returns True and at least one of its maxima is
            ' non-zero.
            If GetPqPointSpline(intI, intHz, intRASA, sngMstQ, sngMstP, strHinban, sngBaseX0, sngBaseY0, 1) = True Then
                intCalcSw2 = 1
            Else
                intCalcSw2 = 0
            End If
            ' This check also overrides a True result whose maxima both came back zero.
            If sngBaseX0 = 0 And sngBaseY0 = 0 Then
                intCalcSw2 = 0
            End If

            If intCalcSw2 = 1 Then
                intCalcSw = 0
                If gintCalcTei = 1 Then
                    ' Later curves become the recalculation target when gintNoch equals their
                    ' index.
                    If gintNoch = intI Then
                        intCalcSw = 1
                    End If
                End If

                ' Styles cycle in threes. Curve 2 gets dash-dot style 1 with intTeiRyu 1, curve 3
                ' gets style 1 with intTeiRyu 2, and curve 4 gets style 3 at width 0, which
                ' PlotPipeSpline leaves as a solid blue pen.
                If intI Mod 3 = 2 Then
                    intDrawStyle = 1
                    intTeiRyu = 1
                    intDrawWidth = 1  '2011.11.15
                ElseIf intI Mod 3 = 0 Then
                    intDrawStyle = 1
                    intTeiRyu = 2
                    intDrawWidth = 1  '2011.11.15
                Else
                    intDrawStyle = 3
                    intDrawWidth = 0
                    intTeiRyu = 0
                End If

                PlotPipeSpline(objTarget, sngBaseY0, sngBaseX, sngBaseY, sngAx, sngAy, sngMstQ, sngMstP, intDrawWidth, intTeiRyu, strHinban, intRASA, sngQ0, intCalcSw, intDrawStyle)
                intTeiRyu = 0 'もう使わないからClear 2012/02/14
                PenMain.Width = 1

                ' The legend swatch colors cycle in the same threes: green for index mod 3 = 2,
                ' chocolate for 0, blue for 1.
                If intI Mod 3 = 2 Then
                    PenMain.Color = System.Drawing.Color.Green
                ElseIf intI Mod 3 = 0 Then
                    PenMain.Color = System.Drawing.Color.Chocolate
                Else
                    PenMain.Color = System.Drawing.Color.Blue

                End If
                If objTarget.Name = "picPQ_1" Then
                    Dim fFontSize As Single = 0
                    Dim fOffsetY As Single = 0

                    intIdx = intIdx + 1
                    ' Legend row 1 keeps offset 0. Other rows start at 32 and add fFontSize × 16
                    ' per row. For example, row 3 with eight or fewer curves gives 32 + 2 × 16 × 2
                    ' = 96, with the swatch line at 104.
                    If intIdx = 1 Then
                    Else
                        ' More than eight curves tighten the row pitch from 32 to 24 units.
                        If intRealMaisuu > 8 Then
                            fFontSize = 1.5
                        Else
                            fFontSize = 2
                        End If
                        ' Rows beyond 8 move to the second column at X 348 and restart their
                        ' offset count. Row 9 reuses the row 1 offset of 32 plus 0.
                        If intIdx > 8 Then
                            intTargetX = intTargetX3
                            fOffsetY = 32 + fFontSize * 16 * (intIdx - 8 - 1)
                        Else
                            fOffsetY = 32 + fFontSize * 16 * (intIdx - 1)
                        End If
                    End If

                    objTargetG.DrawLine(PenMain, _
                                   New System.Drawing.Point(intTargetX, fOffsetY + 8), New System.Drawing.Point(intTargetX + 30, fOffsetY + 8))
                    'M_BOX名を描く

                    If intIdx > 8 Then
                        ' In the second column the label X works out to 348 + 440 − 130 + 40 =
                        ' 698.
                        sngStartX = intTargetX + 440 - 130 + 40
                    Else
                        sngStartX = 320
                    End If

                    sngStartY = fOffsetY
                End If
                If objTarget.Name = "picPQ_1" Then
                    objTargetG.DrawString(strTemp, fontMain, System.Drawing.Brushes.Black, sngStartX, sngStartY)
                Else
                End If
            End If
        Next intI

        ' This branch decides between two extra curves: the part-resistance curve for equipment
        ' that IsYuuatuSangyou flags, or otherwise the system resistance curve.
        If IsYuuatuSangyou(intKikiFlg) >= 1 Then

            intTeiRyu = 1 '再計算点の前後で点線の漸近線とする
            intDrawStyle = 3
            intDrawWidth = 2   '2012/02/08 線の太さ
            '空調UNITの圧損曲線を描く
            PlotPipeSplineYuatu(objTarget, sngBaseY0, sngBaseX, sngBaseY, sngAx, sngAy, sngMstQ, sngMstP, intDrawWidth, intTeiRyu, _
                  strHinban, intRASA, sngQ0, sngP0, intCalcSw, intDrawStyle)
            intTeiRyu = 0
            If objTarget.Name = "picPQ_1" Then
                ' A roof unit with no wall-mounted part set has a single resistance curve, so no
                ' extra legend entry is added.
                If gintRoofUnit = 1 And Trim(gstrYuatuBuzai2) = "" Then
                    '屋根ユニットは壁付の圧損が設定されていない場合は抵抗曲線１本なので次へ
                Else
                    Dim fFontSize As Single = 0
                    Dim fOffsetY As Single = 0

                    intIdx = intIdx + 1
                    If intIdx = 1 Then
                    Else
                        If intRealMaisuu > 8 Then
                            fFontSize = 1.5
                        Else
                            fFontSize = 2
                        End If

                        fOffsetY = 32 + fFontSize * 16 * (intIdx - 1)

                    End If
                    PenMain.Color = System.Drawing.Color.Magenta
                    objTargetG.DrawLine(PenMain, _
                                    New System.Drawing.Point(intTargetX, fOffsetY + 8), New System.Drawing.Point(intTargetX + 30, fOffsetY + 8))
                    'M_BOX名を描く
                    sngStartX = 320
                    sngStartY = fOffsetY

                    ' Each legend entry takes two rows: the caption at the current offset and its
                    ' second line one row lower, pulled up 12 units.
                    If gintRoofUnit = 1 Then
                        strTemp = "風圧シャッター"
                        objTargetG.DrawString(strTemp, fontMain, System.Drawing.Brushes.Black, sngStartX, sngStartY)
                        intIdx = intIdx + 1
                        fOffsetY = 32 + fFontSize * 16 * (intIdx - 1)
                        sngStartX = 320
                        sngStartY = fOffsetY - 12
                        strTemp = "　　抵抗曲線"
                        objTargetG.DrawString(strTemp, fontMain, System.Drawing.Brushes.Black, sngStartX, sngStartY)
                    Else
                        strTemp = "部材抵抗曲線"
                        objTargetG.DrawString(strTemp, fontMain, System.Drawing.Brushes.Black, sngStartX, sngStartY)
                        intIdx = intIdx + 1
                        fOffsetY = 32 + fFontSize * 16 * (intIdx - 1)
                        sngStartX = 320
                        sngStartY = fOffsetY - 12
                        strTemp = "　　(合成)"
                        objTargetG.DrawString(strTemp, fontMain, System.Drawing.Brushes.Black, sngStartX, sngStartY)
                    End If
                End If
            End If
        Else
            Dim blnTatoumekiiFlg As Short
            blnTatoumekiiFlg = 0

            '2014/09/30 INSERT START
            Select Case intKikiFlg
                Case 50101, 50103
                    blnTatoumekiiFlg = 1
            End Select
            '2014/09/30 INSERT END


            'GrandFanを選択してかつ該当機器がすべてGrade-Fan(=Grand Fan)
            'の場合は定圧明機抵抗は印字しない　　2011/12/12
            If gintGFFlg = 1 Then
                '定圧明機の抵抗を印字しない
                blnTatoumekiiFlg = 1
                If sngQ0 > 0 Then
                    CalcTeikouGF(sngQ0, sngP0, gdblCalcZX, gdblCalcZY, sngBaseY0)
                    blnTatoumekiiFlg = 0
                Else
                    'm3/hを未入力の場合は「定圧明機の抵抗を印字しない」
                    blnTatoumekiiFlg = 1
                End If
            End If


            If blnTatoumekiiFlg = 1 Then

            Else
                intTeiRyu = 1 '再計算点の前後で点線の漸近線とする
                intDrawStyle = 3
                intDrawWidth = 2   '2012/02/08 線の太さ
                'システム抵抗曲線を描く
                PlotTeikou(objTarget, sngBaseY0, sngBaseX, sngBaseY, sngAx, sngAy, sngMstQ, sngMstP, intDrawWidth, intTeiRyu, strHinban, intRASA, sngQ0, intCalcSw, intDrawStyle, sngQ0, sngP0)
                intTeiRyu = 0
                If objTarget.Name = "picPQ_1" Then
                    '凡例エリア
                    Dim fFontSize As Single = 0
                    Dim fOffsetY As Single = 0

                    intIdx = intIdx + 1
                    If intIdx = 1 Then
                    Else
                        If intRealMaisuu > 8 Then
                            fFontSize = 1.5
                        Else
                            fFontSize = 2
                        End If
                        ' The system-resistance legend goes to the X 578 column on row 9 once the
                        ' rows are past 9. For example, with the 1.5 pitch this gives 32 + 1.5 ×
                        ' 16 × 8 = 224.
                        If intIdx > 9 Then
                            intTargetX = intTargetX4
                            fOffsetY = 32 + fFontSize * 16 * (8)
                        Else
                            fOffsetY = 32 + fFontSize * 16 * (intIdx - 1)
                        End If
                    End If

                    PenMain.Color = System.Drawing.Color.Magenta
                    objTargetG.DrawLine(PenMain, _
                                    New System.Drawing.Point(intTargetX, fOffsetY + 8), New System.Drawing.Point(intTargetX + 30, fOffsetY + 8))
                    'M_BOX名を描く
                    sngStartX = 320
                    sngStartY = fOffsetY
                    strTemp = "ｼｽﾃﾑ抵抗曲線"
                    objTargetG.DrawString(strTemp, fontMain, System.Drawing.Brushes.Black, sngStartX, sngStartY)
                End If
            End If
        End If 'gintyuatu
        '2009/10/10 End 空調UNITの圧損曲線を描く


        '指定風量と静圧の合流点を太くマーキングする
        If sngP0 = 0 Then
        Else

            'm3/hの合流点マーキングを描く
            '画面ドットが切り捨てなので曲線と交点の線も細くする

            PenMain.Width = 1

            PenMain.Color = System.Drawing.Color.Red
            On Error Resume Next
            ' The red horizontal at the requested pressure spans from the Y axis to X 280, using
            ' the 320-based Y of the curves.
            objTargetG.DrawLine(PenMain, _
                           New System.Drawing.Point(sngBaseX, 320 - (sngP0 * sngAy + sngBaseY)), New System.Drawing.Point(intTargetX0, 320 - (sngP0 * sngAy + sngBaseY)))
            On Error GoTo 0

            intStartX = 6
            intStartY = 3
            ' This divides the marker width by the X scale, giving the marker width in m3/h.
            sngP0t = intStartX / sngAx
            'Mark交点を描く
            PenMain.Width = 1

            PenMain.Color = System.Drawing.Color.Red
            On Error Resume Next
            'A3縮小率

            Dim sngScale As Single = 0
            ' The marker height is multiplied by the ratio of horizontal to vertical pixel scale
            ' so that it shows as a circle. On A3, 6 × 578 / H logical units times H / 320 gives
            ' the same pixel size as the 6-unit width.
            If objTarget.Name = "picPQ_1" Then
                'A3
                sngScale = intTargetX4 / objTarget.Height
            Else
                sngScale = objTarget.Width / objTarget.Height
            End If
            'A3用
            objTargetG.FillEllipse(System.Drawing.Brushes.Red, _
                              sngQ0 * sngAx + sngBaseX - intStartY, _
                              320 - (sngP0 * sngAy + sngBaseY) - intStartY * sngScale, _
                              intStartX, _
                              intStartX * sngScale)

            On Error GoTo 0

        End If
        '描画終了
        objTargetG.Dispose()    '終了

        '描画終了
        fontMain.Dispose()    '終了
        ' Both pens were created unconditionally before any early exit that follows the data
        ' check, so both are disposed here.
        PenMain.Dispose()
        PenMain2.Dispose()
        PQ_PlotPipeSpline = True '成功 
    End Function

    'ダクト設計図枠と機器一覧表枠とでは描画枠の縦倍率が異なる
    '機器一覧表枠は横が広いため縦を短く（＝＝台形ならぬ菱形描画）して縦軸/横軸の比率を一致させる処理が入っていることに注意
    'それに伴い縦方向の描画開始位置が異なる
    'SelectMode=0以外は追加データとして表示される
    '追加データは枠番号１～から描画。枠番号１はB.全体抵抗曲線想定。

    Private Sub PlotPipeSpline(ByRef objTarget As System.Windows.Forms.PictureBox, ByRef sngMaxSeiatu As Single, _
                               ByRef sngBaseX As Single, ByRef sngBaseY As Single, ByRef sngAx As Single, ByRef sngAy As Single, ByRef sngMstQ() As Single, _
                               ByRef sngMstP() As Single, _
                               ByRef intDrawWidth As Short, _
                               ByRef intDuct As Short, _
                               ByRef strHinban As String, ByRef intRASA As Short, ByRef sngQ0 As Single, ByRef intCalcSw As Short, ByRef intDrawStyle As Short)


        ' Draws one PQ curve onto the picture's current image by following basSpline's tabulated
        ' points, then extends it toward the maximum air volume.
        Dim dblWork As Integer
        Dim sngIQp As Single
        Dim sngQp As Single
        Dim sngPp As Single
        Dim sngP As Single
        Dim intI As Short
        Dim sngDr As Single
        Dim sngPlotX0 As Single
        Dim sngPlotY0 As Single
        Dim sngPlotX1 As Single
        Dim sngPlotY1 As Single
        Dim Cnt As Integer
        Dim intTargetX As Short
        Dim intTargetXB As Short = 578 '複数部材抵抗曲線
        Const intTargetX0 As Short = 280
        '全体抵抗曲線の描画開始位置
        Cnt = 0
        sngPlotX0 = 0
        sngPlotY0 = 0
        sngPlotX1 = 0
        sngPlotY1 = 0
        sngQp = sngMstQ(0)
        Dim sngWorkQ As Single
        ' Assigning to an Integer rounds gsngMaxFuryo to a whole number, and that whole number
        ' caps the X of every plotted point.
        dblWork = gsngMaxFuryo * 1.0#
        ' intTargetX is chosen from the intDuct argument, which callers pass as intTeiRyu.
        If intDuct = 0 Then
            intTargetX = intTargetX0 'BOX描画ならＸ座標開始点をセットする
        ElseIf intDuct = 1 Then
            intTargetX = 100 'ダクトの描画ならＸ座標開始点をセットする
        Else '機器配置図：PG製品追加される場所
            intTargetX = 10
        End If
        '最大風量まで10区間分等分に風量データセット 

        sngIQp = (dblWork - sngQp) / (mintPQ_CNT * 2) 'データ点は１０点均等とする

        sngPlotX0 = 0
        sngPlotY0 = 0
        sngPlotX1 = 0
        sngPlotY1 = 0

        ' mSpline is given the master arrays, and the loop below then reads basSpline.gdblCalcX
        ' and gdblCalcY, so the call must come first.
        mSpline(sngMstQ, sngMstP)
        sngWorkQ = sngMstQ(0)

        sngPp = sngWorkQ
        Dim objTargetG As System.Drawing.Graphics
        ' A separate Graphics on the same bitmap needs the identical scale transform, or the curve
        ' would not match the caller's axes.
        objTargetG = System.Drawing.Graphics.FromImage(objTarget.Image)
        If objTarget.Name = "picPQ_1" Then
            'A3同士の供用系
            objTargetG.ScaleTransform(intTargetXB / 320, objTarget.Height / 320)
        Else
            objTargetG.ScaleTransform(objTarget.Width / 320, objTarget.Height / 320)
        End If

        Dim PenPQ As System.Drawing.Pen
        PenPQ = New System.Drawing.Pen(System.Drawing.Color.Blue)
        PenPQ.Width = intDrawWidth
        ' Style 3, like any style not listed, keeps the solid blue pen created above.
        Select Case intDrawStyle
            Case 0
                PenPQ.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                PenPQ.Color = System.Drawing.Color.Blue
            Case 1
                PenPQ.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot
                PenPQ.Color = System.Drawing.Color.Green
            Case 2
                PenPQ.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                PenPQ.Color = System.Drawing.Color.Chocolate
        End Select

        Dim PenLine As System.Drawing.Pen
        PenLine = New System.Drawing.Pen(System.Drawing.Color.Black)
        PenLine.Width = intDrawWidth
        PenLine.Width = 2
        PenLine.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash


        '静圧曲線を描く
        sngQp = basSpline.gdblCalcX(0)
        sngWorkQ = basSpline.gdblCalcY(0)

        '機器配置図中の１項目空白データは路線を中断するためのもの
        '２項目以降は点線で結ばれ描画される
        '風量の増加方向にそって静圧の符号が反転する
        'ダクト描画上は上記の再計算MODEは一切関与してはならない
        '２の目的は再計算MODEは曲線の頂点テーブルを排除することによる

        Dim dblQW As Double = 0
        For intI = 1 To basSpline.gintCalcCnt
            ' The start point is captured only once. After the first segment, sngPlotX0 is
            ' non-zero and holds the end of the previous drawn segment.
            If sngPlotX0 = 0 Then sngPlotX0 = sngQp * sngAx + sngBaseX
            If sngPlotY0 = 0 Then sngPlotY0 = 320 - (sngWorkQ * sngAy + sngBaseY)

            sngQp = basSpline.gdblCalcX(intI)
            sngWorkQ = basSpline.gdblCalcY(intI)

            ' Points past the rounded maximum air volume end the curve.
            If sngQp > dblWork Then
                Exit For
            End If
            '風量が逆転する一つ前まで処理する
            If sngQp < dblQW Then Exit For
            ' Points with zero or negative pressure are not drawn but still advance dblQW. The
            ' next positive point then joins from the last drawn point.
            If sngWorkQ > 0 Then
                sngPlotX1 = sngQp * sngAx + sngBaseX
                sngPlotY1 = 320 - (sngWorkQ * sngAy + sngBaseY)

                objTargetG.DrawLine(PenPQ, _
                               New System.Drawing.Point(sngPlotX0, sngPlotY0), New System.Drawing.Point(sngPlotX1, sngPlotY1))

                sngPlotX0 = sngPlotX1
                sngPlotY0 = sngPlotY1
                dblQW = sngQp
            Else 'すでに抵抗が逆流する以前の単純に連続する点を描画するはず
                dblQW = sngQp
            End If
        Next

        '定圧明機の風量と処理圧力点を結ぶ基本ロジックの追加
        Dim intReCalcX As Short = 0
        Dim intRePs As Short = 0


        ' When mintDC is −1, the curve continues to the maximum air volume at the pressure that
        ' PQ_pointSpline leaves in sngWorkQ.
        If mintDC = -1 Then
            sngQp = gsngMaxFuryo
            basSpline.PQ_pointSpline(sngQp, sngWorkQ)

            sngPlotX1 = sngQp * sngAx + sngBaseX
            sngPlotY1 = 320 - (sngWorkQ * sngAy + sngBaseY)

            objTargetG.DrawLine(PenPQ, _
                           New System.Drawing.Point(sngPlotX0, sngPlotY0), New System.Drawing.Point(sngPlotX1, sngPlotY1))

            sngPlotX0 = sngPlotX1
            sngPlotY0 = sngPlotY1

            'Grade-Fan(Grand Fan)の時はＤＣ点がなくても動く処理に条件として追加 2011/12/12

            intRePs = IsDCFlg(strHinban)
            ' A zero from IsDCFlg sets the sentinel 9, which stops the final drop line below from
            ' being drawn.
            If intRePs = 0 Then intReCalcX = 9
        End If
        '再計算点はここで終了
        'ただし機器PGとグランドFanの時はＤＣフラグが立ってない時は線を引かない(2012/02/16)

        If intReCalcX = 9 Then
        Else
            '最大風量点までは必ず描く
            sngQp = gsngMaxFuryo
            sngWorkQ = 0
            '再計算点の場合のみ、l最大風量点での静圧値を描画する
            '機器選択図の場合、処理安全率（機器によって異なる）を乗じた値選択機器全体での最も大きい
            If gsngDC_MIN > 0 Then
                '納品図では補助入力点が１点だけでなくのびている場合が殆どである
                '圧損に合わせる場合はここではすでに低圧が補正安全率含み合わせた静圧となっている
                sngWorkQ = gsngDC_MIN
            End If

            sngPlotX1 = sngQp * sngAx + sngBaseX
            sngPlotY1 = 320 - (sngWorkQ * sngAy + sngBaseY)

            objTargetG.DrawLine(PenPQ, _
                           New System.Drawing.Point(sngPlotX0, sngPlotY0), New System.Drawing.Point(sngPlotX1, sngPlotY1))
        End If
        '最大風量点での収束は再計算用ではない

        'gdblCalcX(0)のX,Y点に戻す（最大風量ではなく最終の合成部材抵抗に戻す)
        sngQp = sngMstQ(0)
        sngWorkQ = 0

        ' Only this routine's Graphics and pens are released; the bitmap stays owned by the
        ' picture box.
        objTargetG.Dispose()
        PenPQ.Dispose()
        PenLine.Dispose()
    End Sub


End Module
