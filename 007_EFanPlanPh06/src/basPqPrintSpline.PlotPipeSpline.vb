' Draws a static-pressure versus airflow chart for one unit into a PictureBox by building a new
' bitmap, mapping data into a 320 by 320 logical space and stretching that space to the control
' with ScaleTransform. DisplayPQPipeSpline is the entry point and calls PQ_PlotPipeSpline, which
' loads curve data through GetPqPointSpline, fixes both axis scales from the first curve with
' data, and then draws axes, grid, every system curve, a pressure or resistance curve and the
' design point. PlotPipeSpline draws one spline curve on the same bitmap with its own Graphics
' object, so it must use the same transform and base offsets as the caller. A legend is drawn only
' when the target is named "picPQ_1"; the entry subroutine itself always draws into frmMain.picPQ.
Option Strict Off
Option Explicit On

Partial Module basPqPrintSpline

    '------------------------------
    'PQ曲線印刷
    'イメージコントロールへの描画
    '
    '   引き数
    '       strHinban       : 機器の品番
    '       sngQ0           : 計算点風量
    '       sngP0           : 計算点静圧
    '-------------------------------
    Public Sub DisplayPQPipeSpline(ByRef intMode As Short, ByRef strHinban As String, ByRef intRASA As Short, ByRef sngQ0 As Single, ByRef sngP0 As Single)

        Dim intHz As Short
        Dim FontDraw As Font

        ' The frequency is passed on to every GetPqPointSpline call, so it picks which data set is
        ' plotted.
        intHz = L_W.Hz

        'グラフ描画用フォントの設定
        FontDraw = New Font("ＭＳ Ｐゴシック", 9.75)

        'PQ曲線印刷
        If intMode = 1 Then
            ' Drawing only happens for mode 1; any other mode leaves the picture box untouched.
            Call PQ_PlotPipeSpline(frmMain.picPQ, strHinban, intHz, sngQ0, sngP0, intMode, intRASA)
        End If

        FontDraw.Dispose()
    End Sub

    '----------
    ' PQ曲線表示
    '----------
    Private Function PQ_PlotPipeSpline(ByRef objTarget As System.Windows.Forms.PictureBox, ByRef strHinban As String, ByRef intHz As Short _
                                        , ByRef sngQ0 As Single, ByRef sngP0 As Single, ByRef intMode As Short, ByRef intRASA As Short) As Boolean

        ' picX is where legend line samples start in logical coordinates; picCalc is the second
        ' legend column used after eight entries.
        Dim picX As Short
        Dim picY As Short
        Dim picCalc As Short
        Dim penBlack As System.Drawing.Pen
        Dim penGray As System.Drawing.Pen

        Dim j As Short
        Dim intPos As Short
        Dim intIndex As Short
        Dim intIndex0 As Short
        Dim PQ_cnt As Short
        Dim intNoData As Short
        Dim bgr1 As System.Drawing.Bitmap
        Dim g1 As System.Drawing.Graphics
        Dim intKeisu As Short
        Dim FontWk As Font
        Dim PQ_Qw(50) As Single
        Dim PQ_Pw(50) As Single
        Dim PQ_StepX As Single
        Dim PQ_StepY As Single
        Dim PQ_PointStepY As Single
        Dim PQ_NotiY As Single
        Dim PQ_BuzaiY As Single
        Dim PQ_BuzaiStepY As Single
        Dim PQ_TeikouY As Single
        Dim PQ_TeikouStepY As Single
        Dim PQ_Caption As String
        Dim PQ_Heading As String
        Dim PQ_Strings As String

        Dim PQ_FlgX As Single
        Dim PQ_FlgY As Single

        Dim sngMaxFuryoH As Single
        Dim sngMaxFuryoH_MSP As Single

        Dim intCalcTei As Short
        Dim intDrawStyle As Short
        Dim intMAX As Short
        Dim intLoop As Short
        Dim intCnt As Short
        Dim i1 As Integer
        Dim y1 As Single

        Dim PQ_X01, PQ_Y01 As Single
        Dim OriginX As Single

        Dim intKikiFlg As Integer    '機器タイプフラグ

        Dim intMaxMsp As Single '負荷静圧＋動翼静圧＋部材抵抗最大値

        Dim intGF As Short
        Dim picW As Short
        Dim picMargin As Short
        Dim PW_Temp As Single

        intNoData = 0
        ' Stays False on the no-data early exit and becomes True only after everything is drawn.
        PQ_PlotPipeSpline = False

        'グラフ描画用フォントの設定
        FontWk = New Font("ＭＳ Ｐゴシック", 9.75)

        'PQ曲線X軸開始位置
        picX = 280
        'PQ曲線Y軸開始位置
        picY = 280
        'PQ曲線計算開始位置
        picCalc = 348

        '理論吹出風量座標設定
        intIndex0 = 578
        PQ_cnt = 0
        PQ_Caption = ""

        'Create the bitmap
        If objTarget.Name = "picPQ_1" Then
            ' The bitmap is 750 px wide, but the chart is stretched over only 578 px (intIndex0).
            ' The strip from logical x 320 onward therefore takes the legend.
            objTarget.Width = 750
        End If

        bgr1 = New System.Drawing.Bitmap(objTarget.Width, objTarget.Height)
        'グラフコントロールのソース(Bitmap)をbgrに設定
        Dim imgOld As System.Drawing.Image = objTarget.Image
        objTarget.Image = bgr1
        ' The old image is disposed only after the new bitmap has been assigned, so the control
        ' never holds a disposed image.
        If imgOld IsNot Nothing Then imgOld.Dispose()

        'ドローイングオブジェクトの取得
        g1 = System.Drawing.Graphics.FromImage(objTarget.Image)

        If objTarget.Name = "picPQ_1" Then

            g1.FillRectangle(System.Drawing.Brushes.White, 0, 0, objTarget.Width, objTarget.Height)

            g1.DrawRectangle(System.Drawing.Pens.Black, 1, 1, objTarget.Width - 2, objTarget.Height - 2)

            PQ_Caption = GetHinban_P(strHinban)
            PQ_Heading = PQ_Caption & "　静圧-風量特性曲線"

            g1.DrawString(PQ_Heading, FontWk, System.Drawing.Brushes.Black(), 10, 6)

        End If

        'x軸調整用
        PQ_FlgX = 50
        'y軸調整用
        PQ_FlgY = 50

        sngMaxFuryoH = 0
        sngMaxFuryoH_MSP = 0

        '変換キーの取得
        '一度曲線データ取得関数を読んで最後のPQ点を求めておく
        Call GetPqPointSpline(1, intHz, intRASA, PQ_Qw, PQ_Pw, strHinban, sngMaxFuryoH, sngMaxFuryoH_MSP, 1)

        'コントロールのスケール値と実際の座標の比率計測エラー（データ未登録）
        If sngMaxFuryoH = 0 Or sngMaxFuryoH_MSP = 0 Then
            ' intNoData = 1 means the page-1 curve is not drawn. The arrays may now hold a later
            ' page's data, used only for scaling.
            intNoData = 1

            'データを持っているページがあるか探してみる
            For j = 2 To 10
                ' The search stops at the first page with a nonzero airflow maximum, even if its
                ' pressure maximum is still zero; the check below then treats that as no data.
                Call GetPqPointSpline(j, intHz, intRASA, PQ_Qw, PQ_Pw, strHinban, sngMaxFuryoH, sngMaxFuryoH_MSP, 1)

                If sngMaxFuryoH <> 0 Then
                    Exit For
                End If
            Next
        End If
        ' The global keeps the scale maximum; the later per-system loop overwrites the local copy.
        gsngMaxFuryoH = sngMaxFuryoH

        'コントロールのスケール値と実際の座標の比率計測エラー（データ未登録）
        If sngMaxFuryoH = 0 Or sngMaxFuryoH_MSP = 0 Then
            'データ未登録のイメージのみとする
            g1.DrawString("（PQﾃﾞｰﾀ未登録）", FontWk, System.Drawing.Brushes.Black(), 50, 70)
            g1.Dispose()
            FontWk.Dispose()

            Exit Function
        End If

        PQ_StepX = 280
        PQ_StepY = 280

        ' Errors in this scaling block are ignored, for example an index out of range when
        ' gintCalcCntB_Total is 0, and execution continues with the next statement.
        On Error Resume Next

        intKikiFlg = GetKikiFlg_N(strHinban)
        If IsBath_All(intKikiFlg) = 1 Then
            '個別処理を行う
            sngMaxFuryoH_MSP = sngMaxFuryoH_MSP + 100
        End If

        If Trim(gstrYuatuBuzai0) <> "" Then
            '部材が存在していない場合は0になる
            '不一致の場合
            If sngMaxFuryoH < gdblCalcXB0(gintCalcCntB_Total - 1) Then
                ' When the resistance data reaches beyond the curve, the axis range grows by 20%
                ' once. Example: 1000 becomes 1200; it is not grown until the data fits.
                sngMaxFuryoH = sngMaxFuryoH * 1.2
            End If
            '上限
            If sngMaxFuryoH_MSP < gsngMaxSeiatuB_Total Then
                sngMaxFuryoH_MSP = sngMaxFuryoH_MSP * 1.2
            End If
        End If

        If gintRoofUnit = 1 Then
            '部材抵抗曲線が存在していない場合は0になる
            '不一致の場合
            If sngMaxFuryoH < gdblCalcXB2(gintCalcCntB_Total - 1) Then
                sngMaxFuryoH = sngMaxFuryoH * 1.2
            End If
            '上限
            If sngMaxFuryoH_MSP < gsngMaxSeiatuB_Total Then
                sngMaxFuryoH_MSP = sngMaxFuryoH_MSP * 1.2
            End If
        End If

        ' Despite the prefix this is a Single, and it keeps the final pressure axis maximum for
        ' CalcTeikouGF.
        intMaxMsp = sngMaxFuryoH_MSP

        'PQ曲線座標軸の設定
        '計測座標とコントロールの比率計算
        PQ_StepX = 220 / sngMaxFuryoH
        ' 220 logical units span each axis. With origin offset 50, the maximum airflow lands at x
        ' 270 and the maximum pressure at y 320 - 270 = 50.
        PQ_StepY = 220 / sngMaxFuryoH_MSP

        On Error GoTo 0

        'グラフコントロールのスケール取得（拡大描画用）
        If objTarget.Name = "picPQ_1" Then
            ' The X scale uses 578 rather than the control width, so the 320-unit graph space
            ' fills only the left part of the widened picPQ_1.
            g1.ScaleTransform(intIndex0 / 320, objTarget.Height / 320)
        Else
            g1.ScaleTransform(objTarget.Width / 320, objTarget.Height / 320)
        End If


        'X軸
        penBlack = New System.Drawing.Pen(System.Drawing.Color.Black)

        On Error Resume Next

        ' Y axis at x 50 from y 50 down to y 270, then the X axis along y 270 to x 280.
        g1.DrawLine(penBlack, New Point(PQ_FlgX, PQ_FlgY), New Point(PQ_FlgX, 320 - PQ_FlgY))
        g1.DrawLine(penBlack, New Point(PQ_FlgX, 320 - PQ_FlgY), New Point(280, 320 - PQ_FlgY))

        On Error GoTo 0

        'Y軸目盛
        PQ_X01 = 40    '40: 目盛軸文字位置
        PQ_Y01 = 280
        PQ_Strings = "0"
        g1.DrawString(PQ_Strings, FontWk, System.Drawing.Brushes.Black(), PQ_X01, PQ_Y01)
        'Y軸座標
        PQ_X01 = 16
        PQ_Y01 = 32
        PQ_Strings = "静圧 Pa"
        g1.DrawString(PQ_Strings, FontWk, System.Drawing.Brushes.Black(), PQ_X01, PQ_Y01)
        'X軸座標
        PQ_X01 = 256
        PQ_Y01 = 304
        PQ_Strings = "風量 m3/h"
        g1.DrawString(PQ_Strings, FontWk, System.Drawing.Brushes.Black(), PQ_X01, PQ_Y01)

        'X軸目盛

        If sngMaxFuryoH < 100 Then
            ' Tick spacing steps with the range. Example: a maximum of 1500 gives 250, so ticks
            ' fall at 250, 500 … 1500.
            intKeisu = 10
        ElseIf sngMaxFuryoH < 200 Then
            intKeisu = 20
        ElseIf sngMaxFuryoH < 400 Then
            intKeisu = 100
        ElseIf sngMaxFuryoH < 1000 Then
            intKeisu = 200
        ElseIf sngMaxFuryoH < 2000 Then
            intKeisu = 250
        ElseIf sngMaxFuryoH < 3000 Then
            intKeisu = 500
        ElseIf sngMaxFuryoH < 5000 Then
            intKeisu = 1000
        ElseIf sngMaxFuryoH < 10000 Then
            intKeisu = 2000
        Else
            intKeisu = 2500
        End If

        penBlack.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        For i1 = intKeisu To sngMaxFuryoH Step intKeisu

            ' With max 1500, StepX = 220/1500, so the 750 tick sits at x = 0.1467 × 750 + 50 =
            ' 160, and its label at (160/8 - 1) × 8 = 152, 8 units to the left.
            g1.DrawLine(penBlack, New Point(PQ_StepX * i1 + PQ_FlgX, 320 - PQ_FlgY + 5), New Point(PQ_StepX * i1 + PQ_FlgX, 320 - PQ_FlgY - 5))
            PQ_X01 = ((PQ_StepX * i1 + PQ_FlgX) / 8 - 1) * 8
            PQ_Y01 = 280
            PQ_Strings = Format(i1, "##0")
            g1.DrawString(PQ_Strings, FontWk, System.Drawing.Brushes.Black(), PQ_X01, PQ_Y01)
        Next

        penGray = New System.Drawing.Pen(System.Drawing.Color.DarkGray)
        penGray.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        ' Gray dashed grid lines fall at half the tick spacing, so every other grid line coincides
        ' with a tick.
        For i1 = CShort(intKeisu / 2) To sngMaxFuryoH Step CShort(intKeisu / 2)

            g1.DrawLine(penGray, New Point(PQ_StepX * i1 + PQ_FlgX, 320 - PQ_FlgY), New Point(PQ_StepX * i1 + PQ_FlgX, 40))
        Next

        'Y軸
        If sngMaxFuryoH_MSP < 50 Then
            intKeisu = 10
        ElseIf sngMaxFuryoH_MSP < 100 Then
            intKeisu = 20
        ElseIf sngMaxFuryoH_MSP < 200 Then
            intKeisu = 50
        Else
            intKeisu = 100
        End If
        'Y軸目盛
        For i1 = intKeisu To sngMaxFuryoH_MSP Step intKeisu
            ' The Y value is rounded to Short before subtraction, so tick marks snap to whole
            ' logical units.
            g1.DrawLine(penBlack, New Point(PQ_FlgX - 10, 320 - CShort(PQ_StepY * i1 + PQ_FlgY)), New Point(PQ_FlgX, 320 - CShort(PQ_StepY * i1 + PQ_FlgY)))
            PQ_X01 = 24
            PQ_Y01 = ((320 - (PQ_StepY * i1 + PQ_FlgY)) / 16 - 0) * 16
            PQ_Strings = Format(i1, "#0")
            g1.DrawString(PQ_Strings, FontWk, System.Drawing.Brushes.Black(), PQ_X01, PQ_Y01)
        Next

        y1 = intKeisu / 2.0F
        ' Do…Loop Until runs once even if half a tick already exceeds the maximum, so at least one
        ' horizontal grid line is drawn.
        Do
            g1.DrawLine(penGray, New Point(PQ_FlgX, 320 - CShort(PQ_StepY * y1 + PQ_FlgY)), New Point(280, 320 - CShort(PQ_StepY * y1 + PQ_FlgY)))
            y1 = y1 + intKeisu / 2.0F
        Loop Until y1 > sngMaxFuryoH_MSP

        '計算点破線
        If intMode >= 1 Then
            'X
            penBlack.Color = System.Drawing.Color.Red
            ' Red vertical line at the calculation-point airflow, drawn from the top of the plot
            ' area to the X axis.
            g1.DrawLine(penBlack, New Point(PQ_StepX * sngQ0 + PQ_FlgX, PQ_FlgY), New Point(PQ_StepX * sngQ0 + PQ_FlgX, 320 - PQ_FlgY))
        End If

        '（計算点プロット）
        intCalcTei = 0

        ' The calculation-point marking goes to the curve whose system number equals gintNoch;
        ' here that is curve 1.
        If gintCalcTei = 1 Then
            If gintNoch = 1 Then

                '1:計算点座標
                '  0:通常
                intCalcTei = 1

            End If

        End If

        'PQ曲線描画
        intDrawStyle = 3
        ' Arguments line up with PlotPipeSpline's parameters: intDrawStyle becomes the pen width
        ' and intPos the dash style. Curve 1 is therefore a solid blue line of width 3.
        intPos = 0
        If intNoData = 0 Then
            ' The shared StepX/StepY are passed, so every later curve is drawn on this first
            ' curve's scale.
            Call PlotPipeSpline(objTarget, sngMaxFuryoH_MSP, _
                                PQ_FlgX, PQ_FlgY, PQ_StepX, _
                                PQ_StepY, PQ_Qw, PQ_Pw, intDrawStyle, 0, _
                                strHinban, intRASA, sngQ0, intCalcTei, intPos)
        End If

        penBlack.Width = 3

        penBlack.Color = System.Drawing.Color.Blue

        '凡例
        intIndex = AnsiLenB((frmMain.cmdNoti(0).Text))
        If intNoData = 1 Then
            If objTarget.Name = "picPQ_1" Then
                PQ_X01 = 320
                PQ_Y01 = 32
            End If
            GoTo DrawPrintNotation
        Else

            If objTarget.Name = "picPQ_1" Then
                ' Legend line sample for curve 1, from logical x 280 to 310, with its text at x
                ' 320.
                g1.DrawLine(penBlack, New Point(picX, PQ_FlgY - 10), New Point(picX + 30, PQ_FlgY - 10))
                PQ_X01 = 320
                PQ_Y01 = 32
                PQ_cnt = PQ_cnt + 1
            End If
        End If

DrawPrintNotation:
        PQ_Strings = frmMain.cmdNoti(0).Text

        If intNoData = 1 Then
            If objTarget.Name = "picPQ_1" Then
                PQ_Heading = "凡例"
                g1.DrawString(PQ_Heading, FontWk, System.Drawing.Brushes.Black(), picX, 2 * 4)
            End If
        Else
            If objTarget.Name = "picPQ_1" Then
                PQ_Heading = "凡例"
                g1.DrawString(PQ_Heading, FontWk, System.Drawing.Brushes.Black(), picX, 2 * 4)

                g1.DrawString(PQ_Strings, FontWk, System.Drawing.Brushes.Black(), PQ_X01, PQ_Y01)
            End If
        End If

        '２系統目以降の曲線描画
        intMAX = frmMain.picPQ.Tag

        For intLoop = 2 To intMAX

            ' Each call overwrites PQ_Qw/PQ_Pw and both maxima. A system is skipped when the call
            ' returns False or both maxima are zero.
            If GetPqPointSpline(intLoop, intHz, intRASA, PQ_Qw, PQ_Pw, strHinban, sngMaxFuryoH, sngMaxFuryoH_MSP, 1) = False Then
                intCnt = 0
            Else
                intCnt = 1
            End If

            If sngMaxFuryoH = 0 And sngMaxFuryoH_MSP = 0 Then
                intCnt = 0
            End If
            If intCnt = 1 Then

                intCalcTei = 0
                If gintCalcTei = 1 Then
                    If gintNoch = intLoop Then
                        '1:計算点座標
                        '  0:通常
                        intCalcTei = 1
                    End If
                End If

                ' Styles repeat every three systems: mod 2 is green dash-dot width 1, mod 0 is
                ' chocolate dash width 1, mod 1 is solid blue width 3. The legend colours below
                ' match.
                If intLoop Mod 3 = 2 Then
                    intDrawStyle = 1
                    intPos = 1
                ElseIf intLoop Mod 3 = 0 Then
                    intDrawStyle = 1
                    intPos = 2
                Else
                    intDrawStyle = 3
                    intPos = 0
                End If

                'PQ曲線描画
                Call PlotPipeSpline(objTarget, sngMaxFuryoH_MSP, PQ_FlgX, PQ_FlgY, PQ_StepX, PQ_StepY, PQ_Qw, PQ_Pw, intDrawStyle, 0, strHinban, intRASA, sngQ0, intCalcTei, intPos)
                intPos = 0

                penBlack.Width = 1

                If intLoop Mod 3 = 2 Then
                    penBlack.Color = System.Drawing.Color.Green
                ElseIf intLoop Mod 3 = 0 Then
                    penBlack.Color = System.Drawing.Color.Chocolate
                Else
                    penBlack.Color = System.Drawing.Color.Blue
                End If

                If objTarget.Name = "picPQ_1" Then
                    PQ_PointStepY = 0
                    PQ_NotiY = 0

                    ' PQ_cnt counts legend rows. Row n sits at 32 + step × 16 × (n - 1) with step
                    ' 2, or 1.5 when there are more than eight systems. Example: row 3 of 5 is at
                    ' 32 + 2 × 16 × 2 = 96.
                    PQ_cnt = PQ_cnt + 1
                    If PQ_cnt = 1 Then
                        PQ_NotiY = 32

                    Else

                        If intMAX > 8 Then
                            PQ_PointStepY = 1.5
                        Else
                            PQ_PointStepY = 2
                        End If

                        ' From the ninth row on, samples move to the second column at x 348 with
                        ' text at 388, restarting at y 32. picX keeps that value for all later
                        ' legend entries.
                        If PQ_cnt > 8 Then
                            picX = picCalc
                            PQ_NotiY = 32 + PQ_PointStepY * 16 * (PQ_cnt - 8 - 1)
                        Else

                            PQ_NotiY = 32 + PQ_PointStepY * 16 * (PQ_cnt - 1)
                        End If
                    End If

                    g1.DrawLine(penBlack, New Point(picX, PQ_NotiY + 8), New Point(picX + 30, PQ_NotiY + 8))
                    If PQ_cnt > 8 Then
                        PQ_X01 = 388
                    Else
                        PQ_X01 = 320
                    End If

                    PQ_Y01 = PQ_NotiY
                End If
                ' Buttons are zero-based, so system n takes its legend text from cmdNoti(n - 1).
                PQ_Strings = frmMain.cmdNoti(intLoop - 1).Text

                If objTarget.Name = "picPQ_1" Then
                    g1.DrawString(PQ_Strings, FontWk, System.Drawing.Brushes.Black(), PQ_X01, PQ_Y01)
                End If
            End If
        Next

        '負荷静圧曲線
        If IsYuuatuSangyou(intKikiFlg) >= 1 Then
            ' The calculation-point flag passed on is whatever the last system loop set.
            intDrawStyle = 1
            intPos = 1
            Call PlotPipeSplineYuatu(objTarget, sngMaxFuryoH_MSP, PQ_FlgX, PQ_FlgY, PQ_StepX, PQ_StepY, PQ_Qw, PQ_Pw, intDrawStyle, 0, strHinban, intRASA, sngQ0, sngP0, intCalcTei, intPos)
            intPos = 0
            If objTarget.Name = "picPQ_1" Then

                '平面タイプ P45000, P52000は、風圧がないので、部材抵抗をプロットしない

                If gintRoofUnit = 1 And (Trim(gstrYuatuBuzai2) = "") Then
                Else

                    PQ_BuzaiStepY = 0
                    PQ_BuzaiY = 0
                    ' This entry takes two legend rows: its name, then a second caption line.
                    ' PQ_cnt is raised again for the caption, which is drawn 12 units above the
                    ' next row so it sits just under the name.
                    PQ_cnt = PQ_cnt + 1
                    If PQ_cnt = 1 Then
                        PQ_BuzaiY = 32
                    Else
                        If intMAX > 8 Then
                            PQ_BuzaiStepY = 1.5
                        Else
                            PQ_BuzaiStepY = 2
                        End If
                        PQ_BuzaiY = 32 + PQ_BuzaiStepY * 16 * (PQ_cnt - 1)
                    End If

                    penBlack.Color = System.Drawing.Color.Magenta
                    g1.DrawLine(penBlack, New Point(picX, PQ_BuzaiY + 8), New Point(picX + 30, PQ_BuzaiY + 8))

                    PQ_X01 = 320
                    PQ_Y01 = PQ_BuzaiY

                    '凡例
                    If gintRoofUnit = 1 Then
                        PQ_Strings = "風圧シャッター"
                        g1.DrawString(PQ_Strings, FontWk, System.Drawing.Brushes.Black(), PQ_X01, PQ_Y01)
                        PQ_cnt = PQ_cnt + 1
                        PQ_BuzaiY = 32 + PQ_BuzaiStepY * 16 * (PQ_cnt - 1)

                        PQ_X01 = 320
                        PQ_Y01 = PQ_BuzaiY - 12

                        PQ_Strings = "　　抵抗曲線"
                        g1.DrawString(PQ_Strings, FontWk, System.Drawing.Brushes.Black(), PQ_X01, PQ_Y01)
                    Else
                        PQ_Strings = "部材抵抗曲線"
                        g1.DrawString(PQ_Strings, FontWk, System.Drawing.Brushes.Black(), PQ_X01, PQ_Y01)
                        PQ_cnt = PQ_cnt + 1
                        PQ_BuzaiY = 32 + PQ_BuzaiStepY * 16 * (PQ_cnt - 1)

                        PQ_X01 = 320
                        PQ_Y01 = PQ_BuzaiY - 12

                        PQ_Strings = "　　(合成)"
                        g1.DrawString(PQ_Strings, FontWk, System.Drawing.Brushes.Black(), PQ_X01, PQ_Y01)
                    End If

                End If
            End If
        Else
            '運送必須チェックオンだったらスルー
            intGF = 0

            ' These two equipment flags skip the system resistance curve unless the GF handling
            ' below turns it back on.
            Select Case intKikiFlg
                Case 50101, 50103

                    intGF = 1
            End Select

            '-------------------------------------
            'GFの場合
            'ディフューザーの場合全圧で計算されるため有効落差(Z)５で計算するのが正しい
            'しかしながら仕様優先にてディフューザーの場合はoption選択なしでも
            '設計側で注文が出ているなら計算に反映する
            If gintGFFlg = 1 Then
                ' With the GF option on, a positive design airflow makes CalcTeikouGF fill
                ' gdblCalcZX/gdblCalcZY for the axis maximum, and the resistance curve is drawn.
                ' Without a design airflow it is skipped.
                intGF = 1
                If sngQ0 > 0 Then
                    Call CalcTeikouGF(sngQ0, sngP0, gdblCalcZX, gdblCalcZY, intMaxMsp)
                    intGF = 0
                Else
                    intGF = 1
                End If

            End If
            '------------------------------------

            If intGF = 1 Then
                GoTo SkipUnsouPQ
            End If

            intDrawStyle = 1

            intPos = 1

            ' Pen width 1, dash-dot green style; both design airflow and design pressure are
            ' passed to base the resistance curve on the design point.
            Call PlotTeikou(objTarget, sngMaxFuryoH_MSP, PQ_FlgX, PQ_FlgY, _
                                PQ_StepX, PQ_StepY, PQ_Qw, PQ_Pw, _
                                intDrawStyle, 0, strHinban, intRASA, _
                                sngQ0, intCalcTei, intPos, sngQ0, sngP0)

            intPos = 0

            If objTarget.Name = "picPQ_1" Then
                PQ_TeikouStepY = 0
                PQ_TeikouY = 0

                PQ_cnt = PQ_cnt + 1
                If PQ_cnt = 1 Then
                    PQ_TeikouY = 32
                Else
                    If intMAX > 8 Then
                        PQ_TeikouStepY = 1.5
                    Else
                        PQ_TeikouStepY = 2
                    End If

                    ' Past nine rows, the sample moves back to x 280 and stays on the ninth row's
                    ' Y position.
                    If PQ_cnt > 9 Then
                        picX = picY
                        PQ_TeikouY = 32 + PQ_TeikouStepY * 16 * (9 - 1)
                    Else
                        PQ_TeikouY = 32 + PQ_TeikouStepY * 16 * (PQ_cnt - 1)
                    End If
                End If

                penBlack.Color = System.Drawing.Color.Magenta

                g1.DrawLine(penBlack, New Point(picX, PQ_TeikouY + 8), New Point(picX + 30, PQ_TeikouY + 8))

                '凡例
                PQ_X01 = 320
                PQ_Y01 = PQ_TeikouY
                PQ_Strings = "ｼｽﾃﾑ抵抗曲線"
                g1.DrawString(PQ_Strings, FontWk, System.Drawing.Brushes.Black(), PQ_X01, PQ_Y01)

            End If
        End If
SkipUnsouPQ:

        '設計点座標
        If sngP0 <> 0 Then
            ' The design point is marked only for a nonzero design pressure.
            penBlack.Width = 1
            penBlack.Color = System.Drawing.Color.Red

            On Error Resume Next

            ' Errors are ignored so an out-of-range Point conversion for an extreme pressure does
            ' not stop the chart.
            g1.DrawLine(penBlack, New Point(PQ_FlgX, (320 - (sngP0 * PQ_StepY + PQ_FlgY))), New Point(280, (320 - (sngP0 * PQ_StepY + PQ_FlgY))))

            On Error GoTo 0

            ' 設計点円プロット曲線
            picW = 6
            picMargin = 3

            OriginX = picW / PQ_StepX

            penBlack.Width = 1
            penBlack.Color = System.Drawing.Color.Red

            On Error Resume Next

            PW_Temp = 0.0
            If objTarget.Name = "picPQ_1" Then
                ' The X and Y scales differ, so the ellipse height is multiplied by width/height.
                ' Example: 6 × W/320 px wide and 6 × (W/H) × H/320 px tall, which gives a circle.
                PW_Temp = (intIndex0 / objTarget.Height)
            Else
                PW_Temp = (objTarget.Width / objTarget.Height)
            End If
            ' Subtracting the margin, scaled the same way vertically, centres the 6-unit circle on
            ' the design point.
            Call g1.FillEllipse(System.Drawing.Brushes.Red(), sngQ0 * PQ_StepX + PQ_FlgX - picMargin, (320 - (sngP0 * PQ_StepY + PQ_FlgY)) - picMargin * PW_Temp, picW, picW * PW_Temp)

            On Error GoTo 0

        End If

        ' These disposals are reached only when drawing finishes; the no-data path above disposes
        ' only the Graphics and the font.
        g1.Dispose()
        FontWk.Dispose()
        penBlack.Dispose()
        penGray.Dispose()

        '正常終了
        PQ_PlotPipeSpline = True

    End Function

    ' = ====================================================================================================
    Private Sub PlotPipeSpline(ByRef objTarget As System.Windows.Forms.PictureBox, ByRef sngMaxSeiatu As Single, _
                              ByRef sngBaseX As Single, ByRef sngBaseY As Single, _
                              ByRef sngAx As Single, ByRef sngAy As Single, ByRef sngMstQ() As Single, ByRef sngMstP() As Single, _
                              ByRef intDrawWidth As Short, ByRef intDuct As Short, ByRef strHinban As String, ByRef intRASA As Short, _
                              ByRef sngQ0 As Single, ByRef intCalcSw As Short, ByRef intDrawStyle As Short)

        Dim G As System.Drawing.Graphics
        Dim intDC As Short
        Dim intDuctMax As Short
        ' C repeats the caller's 578-pixel chart width so this Graphics maps coordinates exactly
        ' like the caller's.
        Dim picX As Short = 280
        Dim j As Short
        Dim Y140 As Short
        Dim i_temp As Short
        Dim C As Short = 578
        i_temp = 0

        Dim penBLUE As System.Drawing.Pen
        Dim penL As System.Drawing.Pen
        Dim wkOldQ As Double
        Dim wkQ As Single
        Dim intMaxQ As Integer
        Dim wkStartQ As Single
        Dim wkP As Single
        Dim picMaxP As Single
        Dim X1 As Single
        Dim x0 As Single = 0
        Dim wkOldP As Single
        Dim Y1 As Single
        Dim Y0 As Single = 0
        wkOldP = 0
        Dim wkOldP1 As Single = 0

        '機器性能（古いもの）
        wkStartQ = sngMstQ(0)
        ' Assigning to an Integer rounds the global maximum airflow; curve points beyond it end
        ' the drawing.
        intMaxQ = gsngMaxFuryo

        If intDuct = 0 Then
            intDuctMax = 280
        ElseIf intDuct = 1 Then
            intDuctMax = 100
        Else
            intDuctMax = 10
        End If

        'Y軸目盛り
        picMaxP = (intMaxQ - wkStartQ) / (mintPQ_CNT * 2)

        x0 = 0: Y0 = 0: wkOldP = 0: wkOldP1 = 0

        'PQ値から任意数のq,p値を求める
        Call basSpline.mSpline(sngMstQ, sngMstP)

        wkStartQ = sngMstQ(0)
        wkQ = wkStartQ

        'グラフコントロールのスケール取得（拡大描画用）
        G = System.Drawing.Graphics.FromImage(objTarget.Image)
        If objTarget.Name = "picPQ_1" Then
            ' A separate Graphics on the same bitmap needs the same ScaleTransform as the caller,
            ' or the curve would not line up with the axes.
            G.ScaleTransform(C / 320, objTarget.Height / 320)
        Else
            G.ScaleTransform(objTarget.Width / 320, objTarget.Height / 320)
        End If


        'ペンタイプの設定
        penBLUE = New System.Drawing.Pen(System.Drawing.Color.Blue)

        penBLUE.Width = intDrawWidth
        ' The style argument picks dash pattern and colour. Any value other than 0, 1 or 2 keeps a
        ' solid blue line.
        Select Case intDrawStyle
            ' 実線
            Case 0
                penBLUE.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                penBLUE.Color = System.Drawing.Color.Blue
            ' １段鎖線
            Case 1
                penBLUE.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot
                penBLUE.Color = System.Drawing.Color.Green
            Case 2
                penBLUE.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                penBLUE.Color = System.Drawing.Color.Chocolate
        End Select

        penL = New System.Drawing.Pen(System.Drawing.Color.Black)
        penL.Width = intDrawWidth

        penL.Width = 2
        penL.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash

        'グラフ最大値処理用
        wkQ = gdblCalcX(0)
        wkP = gdblCalcY(0)
        wkOldQ = 0

        '現在のPQ点が最大風量を超えているOr前の点より戻ったら終了
        For j = 1 To gintCalcCnt

            ' Zero marks the start point as unset, so the first sample's position becomes the line
            ' start. Screen X is at least the base offset 50, so this fires only once.
            If x0 = 0 Then x0 = (wkQ * sngAx) + sngBaseX
            If Y0 = 0 Then Y0 = 320 - ((wkP * sngAy) + sngBaseY)

            wkQ = gdblCalcX(j)
            wkP = gdblCalcY(j)

            ' Drawing stops when a point passes the maximum airflow or airflow goes backwards, so
            ' only a rising part of the spline is plotted.
            If wkQ > intMaxQ Then GoTo PrintPqPl2
            If wkQ < wkOldQ Then GoTo PrintPqPl2

            ' Points with zero or negative pressure are skipped but still update wkOldQ. The next
            ' positive point joins straight to the last drawn one.
            If wkP > 0 Then  '静圧が０以上の場合
                X1 = (wkQ * sngAx) + sngBaseX
                Y1 = 320 - ((wkP * sngAy) + sngBaseY)

                G.DrawLine(penBLUE, New Point(x0, Y0), New Point(X1, Y1))
                x0 = X1
                Y0 = Y1
                wkOldQ = wkQ

            Else
                wkOldQ = wkQ

            End If
        Next j
PrintPqPl2:
        intDC = 0
        Y140 = 0

        '最後の点
        If mintDC = -1 Then
            wkQ = gsngMaxFuryo
            Call PQ_pointSpline(wkQ, wkP)
            X1 = (wkQ * sngAx) + sngBaseX
            Y1 = 320 - ((wkP * sngAy) + sngBaseY)

            G.DrawLine(penBLUE, New Point(x0, Y0), New Point(X1, Y1))
            x0 = X1
            Y0 = Y1

            intDC = IsDCFlg(strHinban)

            If intDC = 0 Then
                Y140 = 9
            End If
        End If

        ' Otherwise the curve closes with a segment down to the X axis at maximum airflow, or to
        ' gsngDC_MIN when that is positive.
        If Y140 = 9 Then
        Else
            wkQ = gsngMaxFuryo
            wkP = 0.0

            If gsngDC_MIN > 0 Then

                wkP = gsngDC_MIN
            End If

            X1 = (wkQ * sngAx) + sngBaseX
            Y1 = 320 - ((wkP * sngAy) + sngBaseY)

            G.DrawLine(penBLUE, New Point(x0, Y0), New Point(X1, Y1))
        End If

        wkQ = wkStartQ
        wkP = 0.0
        G.Dispose()
        penBLUE.Dispose()
        penL.Dispose()
    End Sub
End Module
