' Draws a fan static-pressure against airflow chart into a picture box, then rebuilds a shared
' duct resistance table. DisplayPQPipeSpline is the entry point. In mode 1 it hands
' frmMain.picPQ_1 to PQ_PlotPipeSpline, which takes its axis scale from the first fan that has
' data. PQ_PlotPipeSpline then draws the grid and ticks, each fan curve, a component or system
' resistance curve, the legend and the measured point. After plotting, if the plan number is below
' 50 and sngP0 is nonzero, DisplayPQPipeSpline samples CalcDuctPipe or CalcDuctPipeMulti into
' gdblCalcZX and gdblCalcZY.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Module basPqPrintSpline

    ''' <summary>
    ''' intMode is ByRef, so a caller that passes 1 gets 2 back, and the chart is drawn only in that
    ''' case. Any other mode goes straight to the table step. sngQ0 and sngP0 mark the operating
    ''' point on the chart, and sngP0 also decides whether the table gets new points.
    ''' </summary>
    Public Sub DisplayPQPipeSpline(ByRef intMode As Short, ByRef strHinban As String, ByRef intRASA As Short, ByRef sngQ0 As Single, ByRef sngP0 As Single)
        'SPLINE(ダクト配管P－Q)
        Dim intHz As Short
        Dim objTarget As System.Windows.Forms.PictureBox
        Dim objFont As New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75)
        Dim tX As Single
        Dim tY As Single
        Dim L As Short
        Dim dblDenso As Double
        Dim sngTVal As Single
        Dim intQRec As Short

        Dim strQ0 As String
        Dim strP0 As String

        Dim sngQoutMax As Single
        Dim sngPinMax As Single
        Dim sngQRmax As Single
        Dim intTei As Short
        Dim intDanSu As Integer

        Dim sngQinMax As Single
        Dim sngQoutMin As Single
        Dim sngQinMin As Single
        Dim sngPoutMax As Single


        Dim sngPinMin As Single
        Dim sngPoutMin As Single

        Dim sngQoutMinO As Single
        Dim sngPoutMinO As Single

        Dim sngCalcQoutO() As Single
        Dim sngCalcQinO() As Single

        Dim intDanStep As Short
        Dim sngDanStep As Single
        Dim intI As Short
        Dim dblQpiece As Double

        Dim dblPpiece As Double
        Dim sngPpiece As Single
        Dim intDanSu_P As Integer

        Dim dblVal As Single

        Dim intQFanNo As Short

        intHz = L_W.Hz

        ' The mode becomes 2 before plotting, so PQ_PlotPipeSpline sees a value of at least 1 and
        ' draws the red operating-flow line at sngQ0.
        If intMode = 1 Then
            intMode = 2
            With frmMain
                objTarget = .picPQ_1
                PQ_PlotPipeSpline(objTarget, strHinban, intHz, sngQ0, sngP0, intMode, intRASA)
                ' Writes the ByRef picture box reference back to the form field after the plot
                ' call.
                .picPQ_1 = objTarget
            End With
        End If
        ' The font created with the declaration is never drawn with in this method, and it is
        ' released before either early exit.
        objFont.Dispose()

        'フォント削除

        If L_W.PlanNo >= 50 Then
            ' Plan numbers of 50 and above end here, so the resistance table below is only rebuilt
            ' for lower plan numbers.
            GoTo DisplayPQPipeContinue0
        End If

        '未登録モードでは使用しない
        strQ0 = sngQ0
        strP0 = sngP0

        sngQoutMax = 0
        sngPinMax = 0
        intTei = 0

        sngQoutMinO = 0
        sngPoutMinO = 0

        ' Both arrays hold indices 0 to 50 for the first fan's flow and pressure points. The
        ' maxima start at zero, so after the lookup they carry only what that call leaves in them.
        ReDim sngCalcQoutO(50)
        ReDim sngCalcQinO(50)

        intQFanNo = 1
        Call GetPqPointSpline(intQFanNo, intHz, intRASA, sngCalcQoutO, sngCalcQinO, strHinban, sngQoutMax, sngPinMax, 1)

        intTei = 0
        ' Clears indices 0 through 500 of the shared table. The exit test follows the increment,
        ' so index 500 is still cleared before intTei reaches 501. The clearing happens even when
        ' sngP0 is zero and no new points follow.
        Do
            gdblCalcZX(intTei) = 0#
            gdblCalcZY(intTei) = 0#
            intTei = intTei + 1
            If intTei > 500 Then
                Exit Do
            End If
        Loop

        '他機種と共通の呼び出し
        If sngP0 = 0 Then
            ' With no measured pressure the table is left cleared.
            GoTo DisplayPQPipeContinue0
        End If
        ' The flow step is one twentieth of the first fan's largest flow. For example, a maximum
        ' of 1000 gives steps of 50.
        dblVal = sngQoutMax / 20

        sngQRmax = 0
        intTei = 0
        ' The first sample uses the fan's first flow point, and each later sample adds the step to
        ' the last stored flow. Sampling stops when the computed pressure exceeds the fan's
        ' largest pressure, and that point is not stored. It also stops after 21 points, indices 0
        ' to 20.
        Do
            If intTei = 0 Then
                sngQoutMinO = sngCalcQoutO(intTei)
            Else
                sngQoutMinO = sngQRmax + dblVal
            End If
            ' Duct mode 3 selects the multi-run calculation. The same mode selects the multi duct
            ' form in the plotting function.
            If mintPQDuctMode = 3 Then
                Call CalcDuctPipeMulti(-1, intRASA, sngQoutMinO, sngPoutMinO)
            Else
                Call CalcDuctPipe(-1, intRASA, sngQoutMinO, sngPoutMinO)
            End If
            ' The test comes before storing, so every stored point has a pressure no higher than
            ' sngPinMax.
            If sngPoutMinO > sngPinMax Then
                Exit Do
            End If
            gdblCalcZX(intTei) = sngQoutMinO
            gdblCalcZY(intTei) = sngPoutMinO
            ' sngQRmax keeps the last stored flow and is the base for the next step.
            sngQRmax = sngQoutMinO
            intTei = intTei + 1
            If intTei > 20 Then
                Exit Do
            End If
        Loop

' Common exit for plan numbers of 50 and above and for a zero measured pressure.
DisplayPQPipeContinue0:

    End Sub

    ''' <summary>
    ''' Draws into objTarget and returns True once the chart is complete. It returns False after
    ''' writing a no-data notice when no fan from 1 to 10 yields both a nonzero flow and a nonzero
    ''' pressure maximum. All geometry uses a 320-unit logical square. The axes sit 50 units in from
    ''' the left and bottom edges, and 220 units span the largest flow and pressure.
    ''' </summary>
    Private Function PQ_PlotPipeSpline(ByRef objTarget As System.Windows.Forms.PictureBox, ByRef strHinban As String, ByRef intHz As Short, ByRef sngQ0 As Single, ByRef sngP0 As Single, ByRef intMode As Short, ByRef intRASA As Short) As Boolean
        '指定シリーズ・機種のPQ曲線を描く

        Dim objBmp As System.Drawing.Bitmap
        Dim typPen As System.Drawing.Pen
        Dim objG As System.Drawing.Graphics
        Dim sngTVal As Single
        Dim intQAnt As Short

        Dim intQout As Short
        Dim tX As Single
        Dim tY As Single
        Dim dblDenso As Double
        Dim sngLoopVal As Single
        Dim intI As Integer
        Dim intQRec As Short
        Dim L As Integer

        Dim sngZX() As Single
        Dim sngZY() As Single
        ReDim sngZX(50)
        ReDim sngZY(50)

        Dim lonDanSu As Integer
        Dim intDanStep As Short
        Dim sngDanStep As Single

        Dim dblQpiece As Double

        Dim dblPpiece As Double
        Dim sngPpiece As Single

        Dim intQsec As Short
        Dim intQOutB As Short

        Dim sngNumNoOutX As Single
        Dim sngNumNoOutY As Single

        Dim sngNumNoInX As Single
        Dim sngNumNoInY As Single

        Dim sngNum As Single
        Dim sngNumNoCount As Single

        Dim intNumCnt As Short
        Dim objFont As System.Drawing.Font

        Dim intFanCntMax As Short
        Dim sngQoutMax As Single
        Dim sngPinMax As Single
        Dim sngMaxPressure As Single
        Dim sngMaxFuryo As Single

        Dim intQFanNo As Short
        Dim intMaxQfanNo As Short
        Dim intDisplayOK As Short

        Dim strQ0 As String
        Dim strP0 As String
        Dim sngGx As Single
        Dim sngGx2 As Single
        Dim sngGy As Single
        Dim sngGy2 As Single

        Dim sngGxLen As Single
        Dim sngGyLen As Single

        Dim sngZiku As Single
        Dim sngZiku0 As Single

        Dim intKido As Integer


        Dim intOutType As Short

        Dim intHRName As Short
        Dim intDenki As Integer

        Dim intValN As Integer
        Dim sngVal As Single
        Dim dblVal As Double

        Dim bolRet As Boolean
        Dim sngOutM As Single

        Dim intSPchk As Short

        Dim sngDanStepY As Single

        Dim BrushColor As System.Drawing.SolidBrush

        Dim intTei As Integer
        Dim intTeiJudge As Short
        Dim sngTeiQ As Single
        Dim sngTeiP As Single

        Dim intHipNo As Short
        Dim strHin As String

        Dim strKikiNam As String

        Dim fw As Short         '保存用

        Dim intBaseLetfX As Short
        Dim intBaseLetfX2 As Short

        Dim intBaseTopY As Short
        Dim intBaseTopY2 As Short

        Dim intBaseRightX As Short

        Dim intBaseButtomY As Short

        Dim intNum As Short

        Dim sngLegendY As Single
        Dim sngLegendYadd As Single

        Dim sngLegendX As Single
        Dim sngLegendXadd As Single

        Dim intPQCntMax As Short
        Dim intNumCalc As Short

        Dim intGyouSu As Short

        Dim intColumnSu As Short
        Dim intGyouMax As Short

        Dim strLeng As String
        Dim intLengA As Short
        Dim intLengN As Short

        Dim intLengCopyA As Short
        Dim intLengCopyN As Short

        Dim intRecLoop As Short

        Dim sngGxLenHosei As Single

        Dim intBaseRightX2 As Short

        Dim sngLeftY As Single
        Dim sngRiteY As Single

        Dim sngTopY As Single
        Dim sngTopX As Single
        Dim sngRiteX As Single
        Dim sngButtomX As Single

        Dim sngMaxFuryoH As Single
        Dim sngBaseTeirou As Single

        Dim sngTmpX As Single

        Dim intQCnt As Short

        Dim bolDspOK As Short

        Dim sngMaxPressure2 As Single

        Dim sngDanP As Single

        Dim sngTeiX As Single
        Dim sngTeiY As Single

        Dim intDannash As Short
        Dim intTeima As Short

        Dim sngTeiOutP As Single

        Dim sngRecQ As Single
        Dim sngRecP As Single
        Dim sngDrawF As Single
        Dim sngDrawP As Single
        Dim intSeatuFlg As Short
        Dim obbQ As Single
        Dim obbP As Single
        Dim sngTeiLen As Single
        Dim sngTeiLen2 As Single
        Dim sngTeikou2 As Single
        Dim sngTeikouLen2 As Single
        Dim intOverlap As Short
        Dim OverlapPercent As Single

        Dim intSameTeiNo As Short

        Dim sngTeiQmax As Single
        Dim sngTeiPmax As Single
        Dim sngTeiPmax2 As Single

        Dim sngLegendXHosei As Single
        Dim strLegendText As String

        Dim intShortQ As Short
        Dim intShortP As Short

        Dim objKikiInfo As Short
        Dim sngHosei As Single
        Dim sngA As Single

        Dim intSkipCheck As Short

        Dim sngBaseRaidX As Single
        Dim sngBaseRaidYdiv As Single
        Dim sngBaseRaidMin As Single
        Dim sngMaxFanPressure As Single
        Dim sngMinRaidPitchUp As Single
        Dim sngBaseRaidYdiv2 As Single
        Dim sngHoseiMinP As Single

        intFanCntMax = 0

        bolRet = False

        objFont = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75)

        Dim sngRaid1 As Single
        Dim sngRaid2 As Single
        Dim sngRaidGap As Single
        Dim sngRaidScale As Single

        Dim sngMaxQfuryo As Single

        Dim sngRaidScaleX As Single

        Dim sngAddP As Single
        Dim sngAddP2 As Single
        Dim sngRaidRightX As Single

        Dim intBaseLetfX0 As Short

        ' Legend lines start at x 280 in the first column and at x 348 in the second, and
        ' intBaseLetfX0 restores the first column. 578 is the pixel width that 320 logical units
        ' are stretched to on picPQ_1.
        intBaseLetfX = 280
        intBaseLetfX0 = 280
        intBaseLetfX2 = 348
        intBaseRightX2 = 578
        intNum = 0

        strHin = ""

        ' picPQ_1 is forced to 750 pixels wide. Its x scale maps 320 logical units onto 578
        ' pixels, so about 415 logical units fit, which leaves room to the right of the plot for
        ' the legend.
        If objTarget.Name = "picPQ_1" Then
            objTarget.Width = 750
        End If
        ' A fresh bitmap of the target's size replaces the image. The old image is disposed only
        ' after the swap, so the box never holds a disposed image.
        objBmp = New System.Drawing.Bitmap(objTarget.Width, objTarget.Height)
        Dim objOldImage As System.Drawing.Image = objTarget.Image
        objTarget.Image = objBmp
        If objOldImage IsNot Nothing Then objOldImage.Dispose()
        objG = System.Drawing.Graphics.FromImage(objTarget.Image)

        ' Only picPQ_1 gets a white background, a border, a title built from GetHinban_P and a
        ' legend. Other targets get axes, grid and curves only.
        If objTarget.Name = "picPQ_1" Then
            objG.FillRectangle(System.Drawing.Brushes.White, 0, 0, objTarget.Width, objTarget.Height)
            objG.DrawRectangle(System.Drawing.Pens.Black, 1, 1, objTarget.Width - 2, objTarget.Height - 2)
            strHin = GetHinban_P(strHinban)
            strLegendText = strHin & "　静圧-風量特性曲線"
            objG.DrawString(strLegendText, objFont, System.Drawing.Brushes.Black, 10, 6)
        End If

        ' sngZiku and sngZiku0 are the left and bottom margins in logical units. Pressures are
        ' flipped as 320 - (P * tY + 50), so larger values sit higher.
        sngZiku = 50
        sngZiku0 = 50

        '使用するﾌｧﾝのうち、プロット可能な最大風圧を求める
        sngQoutMax = 0   '最大風量を取得
        sngPinMax = 0   '最大静圧

        intQFanNo = 1

        ' Fan 1 is tried first. If it lacks a flow or pressure maximum, fans 2 to 10 are tried
        ' until one gives a nonzero flow. That path sets intFanCntMax to 1, which later leaves out
        ' the fan 1 legend line and label. The points the last of these calls leaves in sngZX and
        ' sngZY are what the first curve plot draws.
        Call GetPqPointSpline(intQFanNo, intHz, intRASA, sngZX, sngZY, strHinban, sngQoutMax, sngPinMax, 1)
        If sngQoutMax = 0 Or sngPinMax = 0 Then
            intFanCntMax = 1
            For intQFanNo = 2 To 10
                Call GetPqPointSpline(intQFanNo, intHz, intRASA, sngZX, sngZY, strHinban, sngQoutMax, sngPinMax, 1)
                If sngQoutMax <> 0 Then
                    Exit For
                End If
            Next
        End If

        '使用機器すべてのDL曲線が表示されないため
        gsngMaxFuryoH = sngQoutMax   '設備機器最大風量（ノズル・ダクト外の拡大縮小用）

        ' With still no data, the notice is drawn on the unscaled bitmap, and the function returns
        ' False before any axis is drawn.
        If sngQoutMax = 0 Or sngPinMax = 0 Then
            objG.DrawString("（PQﾃﾞｰﾀ未登録）", objFont, System.Drawing.Brushes.Black, 50, 70)
            objG.Dispose()
            objFont.Dispose()
            Return bolRet
        End If

        tX = 280
        tY = 280
        ' Run-time errors in this block are suppressed, so a failure reading the kind flags or the
        ' gdblCalcXB0 and gdblCalcXB2 arrays does not stop the chart.
        On Error Resume Next
        intKido = GetKikiFlg_N(strHinban)
        ' Bath-type kinds get 100 Pa of pressure headroom. When a component or roof-unit curve is
        ' present and its last flow or its pressure reaches beyond the fan's maximum, that axis is
        ' widened by 20 percent. For example, a flow maximum of 500 becomes 600.
        If IsBath_All(intKido) = 1 Then
            sngPinMax = sngPinMax + 100
        End If
        If Trim(gstrYuatuBuzai0) <> "" Then
            If sngQoutMax < gdblCalcXB0(gintCalcCntB_Total - 1) Then
                sngQoutMax = sngQoutMax * 1.2
            End If
            If sngPinMax < gsngMaxSeiatuB_Total Then    'マイナス方向
                sngPinMax = sngPinMax * 1.2
            End If
        End If
        If gintRoofUnit = 1 Then
            If sngQoutMax < gdblCalcXB2(gintCalcCntB_Total - 1) Then
                sngQoutMax = sngQoutMax * 1.2
            End If
            If sngPinMax < gsngMaxSeiatuB_Total Then    'マイナス方向
                sngPinMax = sngPinMax * 1.2
            End If
        End If
        ' The adjusted pressure maximum is saved for CalcTeikouGF before the fan loop passes
        ' sngPinMax to further lookups.
        sngMaxQfuryo = sngPinMax
        ' Scale factors map each maximum to 220 logical units. With sngQoutMax at 1100, tX is 0.2,
        ' so 500 m3/h lands at x = 50 + 100 = 150.
        tX = 220 / sngQoutMax
        tY = 220 / sngPinMax

        On Error GoTo 0

        If objTarget.Name = "picPQ_1" Then
            ' picPQ_1 stretches 320 logical units across 578 pixels, while other targets use their
            ' full width. Height always maps 320 units to the box height, so the x and y scales
            ' usually differ.
            objG.ScaleTransform(intBaseRightX2 / 320, objTarget.Height / 320)   ' 拡大率
        Else
            objG.ScaleTransform(objTarget.Width / 320, objTarget.Height / 320)   ' 拡大率
        End If


        typPen = New System.Drawing.Pen(System.Drawing.Color.Black)
        On Error Resume Next
        ' The pressure axis runs from y 50 to y 270 at x 50, and the flow axis runs from x 50 to x
        ' 280 along y 270.
        objG.DrawLine(typPen, New Point(CInt(sngZiku), CInt(sngZiku0)), New Point(CInt(sngZiku), CInt(320 - sngZiku0)))
        objG.DrawLine(typPen, New Point(CInt(sngZiku), CInt(320 - sngZiku0)), New Point(280, CInt(320 - sngZiku0)))
        On Error GoTo 0

        'ラベル表示
        sngGx = 40
        sngGy = 280
        strLeng = "0"
        objG.DrawString(strLeng, objFont, System.Drawing.Brushes.Black, sngGx, sngGy)
        sngGx = 16
        sngGy = 32
        strLeng = "静圧 Pa"
        objG.DrawString(strLeng, objFont, System.Drawing.Brushes.Black, sngGx, sngGy)

        sngGx = 256
        sngGy = 304
        strLeng = "風量 m3/h"
        objG.DrawString(strLeng, objFont, System.Drawing.Brushes.Black, sngGx, sngGy)

        '風量目盛り値をラフに区分する。
        If sngQoutMax < 100 Then
            intDanStep = 10
        ElseIf sngQoutMax < 200 Then
            intDanStep = 20
        ElseIf sngQoutMax < 400 Then
            intDanStep = 100
        ElseIf sngQoutMax < 1000 Then
            intDanStep = 200
        ElseIf sngQoutMax < 2000 Then
            intDanStep = 250
        ElseIf sngQoutMax < 3000 Then
            intDanStep = 500
        ElseIf sngQoutMax < 5000 Then
            intDanStep = 1000
        ElseIf sngQoutMax < 10000 Then
            intDanStep = 2000
        Else
            intDanStep = 2500
        End If

        typPen.DashStyle = Drawing2D.DashStyle.Solid

        ' The tick step comes from the band the flow maximum falls in. For example, 1500 is under
        ' 2000, which gives ticks at 250, 500 and so on up to 1500. Each tick is a 10-unit mark
        ' across the axis. Its label sits 8 units left of the tick, because the divide, subtract
        ' and multiply by 8 reduce to subtracting 8.
        For L = intDanStep To CInt(sngQoutMax) Step intDanStep
            objG.DrawLine(typPen, New Point(CInt(sngZiku + (L * tX)), CInt(320 - sngZiku0 + 5)), New Point(CInt(sngZiku + (L * tX)), CInt(320 - sngZiku0 - 5)))
            sngGx = ((sngZiku + L * tX) / 8 - 1) * 8
            sngGy = 280
            strLeng = Format(L, "##0")
            objG.DrawString(strLeng, objFont, System.Drawing.Brushes.Black, sngGx, sngGy)
        Next

        Dim typPen2 As System.Drawing.Pen
        typPen2 = New System.Drawing.Pen(System.Drawing.Color.DarkGray)
        typPen2.DashStyle = Drawing2D.DashStyle.Dash

        ' Dashed grid lines are drawn every half step, from the flow axis up to y 40. With a step
        ' of 250 they fall every 125, so every other one lines up with a tick.
        For L = CShort(intDanStep / 2) To CInt(sngQoutMax) Step CShort(intDanStep / 2)
            objG.DrawLine(typPen2, New Point(CInt(sngZiku + (L * tX)), CInt(320 - sngZiku0)), New Point(CInt(sngZiku + (L * tX)), 40))
        Next

        '静圧目盛り値をラフに区分する。
        If sngPinMax < 50 Then
            intDanStep = 10
        ElseIf sngPinMax < 100 Then
            intDanStep = 20
        ElseIf sngPinMax < 200 Then
            intDanStep = 50
        Else
            intDanStep = 100
        End If

        ' Pressure ticks run 10 units left of the axis, and the label's y arithmetic reduces to
        ' the tick's own y. With sngPinMax at 150 the step is 50, giving ticks at 50, 100 and 150.
        For L = intDanStep To CInt(sngPinMax) Step intDanStep
            objG.DrawLine(typPen, New Point(CInt(sngZiku - 10), 320 - CShort(L * tY + sngZiku0)), New Point(CInt(sngZiku), 320 - CShort(L * tY + sngZiku0)))
            sngGx = 24
            sngGy = ((320 - (L * tY + sngZiku0)) / 16 - 0) * 16
            strLeng = Format(L, "#0")
            objG.DrawString(strLeng, objFont, System.Drawing.Brushes.Black, sngGx, sngGy)
        Next

        sngDanP = intDanStep / 2
        ' Horizontal dashed lines are drawn at half, one, and one and a half steps, and so on. The
        ' loop body runs before the test, so the first line is always drawn, and drawing stops
        ' after the last multiple not above sngPinMax.
        Do
            objG.DrawLine(typPen2, New Point(CInt(sngZiku), 320 - CShort(sngDanP * tY + sngZiku0)), New Point(280, 320 - CShort(sngDanP * tY + sngZiku0)))
            sngDanP = sngDanP + intDanStep / 2
        Loop Until sngDanP > sngPinMax

        '現在のP-Q曲線を描く
        If intMode < 1 Then
            ' A mode of 0 or below draws no operating-flow line.
            GoTo DisplayPQPipeSplineContinue1
        End If
        ' The red vertical line marks sngQ0 across the full plot height.
        typPen.Color = System.Drawing.Color.Red
        objG.DrawLine(typPen, New Point(CInt(sngQ0 * tX + sngZiku), CInt(sngZiku0)), New Point(CInt(sngQ0 * tX + sngZiku), CInt(320 - sngZiku0)))

DisplayPQPipeSplineContinue1:

        ' Resistance marking for fan 1 is on only when gintCalcTei is 1 and gintNoch selects fan
        ' 1. The fan loop below applies the same test to each fan number.
        If gintCalcTei = 1 Then
            If gintNoch = 1 Then
                intTeiJudge = 1
            Else
                intTeiJudge = 0
            End If
        Else
            intTeiJudge = 0
        End If

        ' Fan 1 is drawn with intQRec 3 and output type 0, the same style that fans 4, 7 and so on
        ' receive below.
        intQRec = 3
        intOutType = 0

        'P-Q曲線プロット
        Call PlotPipeSpline(objTarget, sngPinMax, sngZiku, sngZiku0, tX, tY, sngZX, sngZY, intQRec, 0, strHinban, intRASA, sngQ0, intTeiJudge, intOutType)
        '     任意抵抗記入

        typPen.Width = 3
        typPen.Color = System.Drawing.Color.Blue

        ' PlanNo 80 takes fan names and the fan count from frmMain. Duct mode 3 takes them from
        ' the multi duct form, and anything else from the single duct form. The same three-way
        ' choice recurs for the labels and the count.
        If L_W.PlanNo = 80 Then
            intLengA = AnsiLenB(frmMain.cmdNoti(0).Text)
        ElseIf mintPQDuctMode = 3 Then
            intLengA = AnsiLenB(frmHinPQDuctMulti.cmdNoti(0).Text)
        Else
            intLengA = AnsiLenB(frmHinPQDuct.cmdNoti(0).Text)
        End If

        ' When the first fan had no data (intFanCntMax is 1), its legend line and label are left
        ' out. Otherwise a thick blue line at y 40 and a label at (320, 32) form legend entry 1.
        If intFanCntMax = 1 Then
            If objTarget.Name = "picPQ_1" Then
                sngGx = 320
                sngGy = 32
            End If
        Else
            If objTarget.Name = "picPQ_1" Then
                objG.DrawLine(typPen, New Point(intBaseLetfX, CInt(sngZiku0 - 10)), New Point(intBaseLetfX + 30, CInt(sngZiku0 - 10)))
                sngGx = 320
                sngGy = 32
                intNum = intNum + 1
            End If
        End If

        If L_W.PlanNo = 80 Then
            strLeng = frmMain.cmdNoti(0).Text
        ElseIf mintPQDuctMode = 3 Then
            strLeng = frmHinPQDuctMulti.cmdNoti(0).Text
        Else
            strLeng = frmHinPQDuct.cmdNoti(0).Text
        End If

        If intFanCntMax = 1 Then
            If objTarget.Name = "picPQ_1" Then
                strLegendText = "凡例"
                objG.DrawString(strLegendText, objFont, System.Drawing.Brushes.Black, intBaseLetfX, 8)
            End If
        Else
            If objTarget.Name = "picPQ_1" Then
                strLegendText = "凡例"
                objG.DrawString(strLegendText, objFont, System.Drawing.Brushes.Black, intBaseLetfX, 8)
                objG.DrawString(strLeng, objFont, System.Drawing.Brushes.Black, sngGx, sngGy)
            End If
        End If

        ' The picture box Tag holds how many fans to draw, and fans 2 through that count are
        ' plotted. A count of 1 or less skips the loop.
        If L_W.PlanNo = 80 Then
            intPQCntMax = frmMain.picPQ.Tag
        ElseIf mintPQDuctMode = 3 Then
            intPQCntMax = frmHinPQDuctMulti.picPQ.Tag
        Else
            intPQCntMax = frmHinPQDuct.picPQ.Tag
        End If


        For intQFanNo = 2 To intPQCntMax

            ' A fan is drawn only when the lookup returns True and its maxima are not both zero.
            ' tX and tY are not recomputed, so every fan shares the scale fixed above.
            If GetPqPointSpline(intQFanNo, intHz, intRASA, sngZX, sngZY, strHinban, sngQoutMax, sngPinMax, 1) = True Then
                intDisplayOK = 1
            Else
                intDisplayOK = 0
            End If

            If sngQoutMax = 0 And sngPinMax = 0 Then
                intDisplayOK = 0
            End If
            If intDisplayOK = 1 Then

                intTeiJudge = 0
                ' Only the fan numbered by gintNoch gets resistance marking, and only while
                ' gintCalcTei is 1.
                If gintCalcTei = 1 Then
                    If gintNoch = intQFanNo Then
                        intTeiJudge = 1
                    Else
                        intTeiJudge = 0
                    End If
                End If
                ' The style cycles with the fan number modulo 3. Remainder 2 gives intQRec 1, type
                ' 1 and green; remainder 0 gives intQRec 1, type 2 and chocolate; remainder 1
                ' gives intQRec 3, type 0 and blue. So fan 5 is green, fan 6 chocolate and fan 7
                ' blue.
                If intQFanNo Mod 3 = 2 Then
                    intQRec = 1
                    intOutType = 1
                ElseIf intQFanNo Mod 3 = 0 Then
                    intQRec = 1
                    intOutType = 2
                Else
                    intQRec = 3
                    intOutType = 0
                End If

                '1台毎の静圧に係る数値 TO
                '複数台反映
                Call PlotPipeSpline(objTarget, sngPinMax, sngZiku, sngZiku0, tX, tY, sngZX, sngZY, intQRec, 0, strHinban, intRASA, sngQ0, intTeiJudge, intOutType)
                '詳しくは帳票 QM-127_送風機系統図の凡例参照

                intOutType = 0

                typPen.Width = 1

                If intQFanNo Mod 3 = 2 Then
                    typPen.Color = System.Drawing.Color.Green
                ElseIf intQFanNo Mod 3 = 0 Then
                    typPen.Color = System.Drawing.Color.Chocolate
                Else
                    typPen.Color = System.Drawing.Color.Blue
                End If

                ' Legend rows are 32 units apart for up to 8 fans and 24 units apart for more.
                ' Entries after the eighth move to a second column, with the line at 348 and the
                ' text at 388, and restart at row one. With 10 fans, entry 10 sits at y 32 + 24 =
                ' 56. intBaseLetfX stays in the second column once it has switched.
                If objTarget.Name = "picPQ_1" Then
                    sngLegendXadd = 0#
                    sngLegendY = 0#
                    intNum = intNum + 1
                    If intNum = 1 Then
                        sngLegendY = 32
                    Else
                        If intPQCntMax > 8 Then
                            sngLegendXadd = 1.5
                        Else
                            sngLegendXadd = 2
                        End If
                        If intNum > 8 Then
                            intBaseLetfX = intBaseLetfX2
                            sngLegendY = 32 + (sngLegendXadd * 16) * (intNum - 8 - 1)
                        Else
                            sngLegendY = 32 + (sngLegendXadd * 16) * (intNum - 1)
                        End If
                    End If

                    objG.DrawLine(typPen, New Point(intBaseLetfX, CInt(sngLegendY + 8)), New Point(intBaseLetfX + 30, CInt(sngLegendY + 8)))
                    If intNum > 8 Then
                        sngGx = 388
                    Else
                        sngGx = 320
                    End If
                    sngGy = sngLegendY
                End If

                If L_W.PlanNo = 80 Then
                    ' cmdNoti is indexed from zero, so the label for fan n is element n - 1.
                    strLeng = frmMain.cmdNoti(intQFanNo - 1).Text
                ElseIf mintPQDuctMode = 3 Then
                    strLeng = frmHinPQDuctMulti.cmdNoti(intQFanNo - 1).Text
                Else
                    strLeng = frmHinPQDuct.cmdNoti(intQFanNo - 1).Text
                End If

                If objTarget.Name = "picPQ_1" Then
                    objG.DrawString(strLeng, objFont, System.Drawing.Brushes.Black, sngGx, sngGy)
                End If

            End If
        Next intQFanNo

        ' Kinds for which IsYuuatuSangyou returns 1 or more are drawn through PlotPipeSplineYuatu,
        ' which also receives sngP0. All other kinds take the system resistance branch.
        If IsYuuatuSangyou(intKido) >= 1 Then
            intQRec = 1
            intOutType = 1
            Call PlotPipeSplineYuatu(objTarget, sngPinMax, sngZiku, sngZiku0, tX, tY, sngZX, sngZY, intQRec, 0, strHinban, intRASA, sngQ0, sngP0, intTeiJudge, intOutType)
            intOutType = 0

            If objTarget.Name = "picPQ_1" Then
                ' A roof unit without a second component name gets no legend entry. Otherwise the
                ' entry goes in the first column without wrapping and takes two rows. The second
                ' text line is drawn 12 units above the next row's position so it sits close under
                ' the first, and intNum advances by two.
                If gintRoofUnit = 1 And Trim(gstrYuatuBuzai2) = "" Then
                Else
                    sngLegendXadd = 0#
                    sngLegendY = 0#
                    intNum = intNum + 1
                    If intNum = 1 Then
                        sngLegendY = 32
                    Else
                        If intPQCntMax > 8 Then
                            sngLegendXadd = 1.5
                        Else
                            sngLegendXadd = 2
                        End If
                        sngLegendY = 32 + (sngLegendXadd * 16) * (intNum - 1)
                    End If
                    typPen.Color = System.Drawing.Color.Magenta
                    intBaseLetfX = intBaseLetfX0
                    objG.DrawLine(typPen, New Point(intBaseLetfX, CInt(sngLegendY + 8)), New Point(intBaseLetfX + 30, CInt(sngLegendY + 8)))
                    sngGx = 320
                    sngGy = sngLegendY
                    If gintRoofUnit = 1 Then
                        strLeng = "風圧シャッター"
                        objG.DrawString(strLeng, objFont, System.Drawing.Brushes.Black, sngGx, sngGy)
                        intNum = intNum + 1
                        sngLegendY = 32 + (sngLegendXadd * 16) * (intNum - 1)
                        sngGx = 320
                        sngGy = sngLegendY - 12    '２行
                        strLeng = "　　抵抗曲線"
                        objG.DrawString(strLeng, objFont, System.Drawing.Brushes.Black, sngGx, sngGy)
                    Else
                        strLeng = "部材抵抗曲線"
                        objG.DrawString(strLeng, objFont, System.Drawing.Brushes.Black, sngGx, sngGy)
                        intNum = intNum + 1
                        sngLegendY = 32 + (sngLegendXadd * 16) * (intNum - 1)
                        sngGx = 320
                        sngGy = sngLegendY - 12    '２行
                        strLeng = "　　(合成)"
                        objG.DrawString(strLeng, objFont, System.Drawing.Brushes.Black, sngGx, sngGy)
                    End If
                End If
            End If
        Else
            ' Kinds 50101 and 50103 skip the system curve. A set gintGFFlg overrides that choice.
            ' With a positive sngQ0, CalcTeikouGF fills gdblCalcZX and gdblCalcZY from the
            ' operating point and the saved pressure maximum, and the curve is drawn. With sngQ0
            ' at zero or below, the curve is skipped.
            intSkipCheck = 0
            Select Case intKido
                Case 50101, 50103
                    intSkipCheck = 1    'allFS　ガラリフード単体
            End Select

            If gintGFFlg = 1 Then
                'ガラリフードを通る場合
                intSkipCheck = 1
                If sngQ0 > 0 Then
                    'ガラリフードと機器の作動点把握ができた場合にのみダクト敷設損失曲線表示
                    Call CalcTeikouGF(sngQ0, sngP0, gdblCalcZX, gdblCalcZY, sngMaxQfuryo)
                    intSkipCheck = 0
                Else
                    intSkipCheck = 1
                End If
            End If

            If intSkipCheck = 1 Then
                'GL-BOXなので曲線無し
                GoTo DisplayPQPipeSplineContinue202
            End If

            ' The system curve uses intQRec 1 and type 1, the same values as fans whose number
            ' leaves remainder 2.
            intQRec = 1
            intOutType = 1

            'ｼｽﾃﾑ抵抗曲線を引く
            Call PlotTeikou(objTarget, sngPinMax, sngZiku, sngZiku0, tX, tY, sngZX, sngZY, intQRec, 0, strHinban, intRASA, sngQ0, intTeiJudge, intOutType, sngQ0, sngP0)
            intOutType = 0

            If objTarget.Name = "picPQ_1" Then
                sngLegendXadd = 0#
                sngLegendY = 0#

                ' Past entry 9, the system curve's entry is pinned to the ninth row of the first
                ' column. With 10 fans at 24-unit rows it lands at y 32 + 24 * 8 = 224.
                intNum = intNum + 1
                If intNum = 1 Then
                    sngLegendY = 32
                Else
                    If intPQCntMax > 8 Then
                        sngLegendXadd = 1.5
                    Else
                        sngLegendXadd = 2
                    End If
                    If intNum > 9 Then
                        intBaseLetfX = intBaseLetfX0
                        sngLegendY = 32 + (sngLegendXadd * 16) * (8)
                    Else
                        sngLegendY = 32 + (sngLegendXadd * 16) * (intNum - 1)
                    End If
                End If
                typPen.Color = System.Drawing.Color.Magenta
                objG.DrawLine(typPen, New Point(intBaseLetfX, CInt(sngLegendY + 8)), New Point(intBaseLetfX + 30, CInt(sngLegendY + 8)))
                sngGx = 320
                sngGy = sngLegendY
                strLeng = "ｼｽﾃﾑ抵抗曲線"
                objG.DrawString(strLeng, objFont, System.Drawing.Brushes.Black, sngGx, sngGy)
            End If
        End If

DisplayPQPipeSplineContinue202:

        ' A nonzero sngP0 adds a red horizontal line at the measured pressure and a red dot at
        ' (sngQ0, sngP0).
        If sngP0 <> 0 Then
            '実測点をプロットする
            typPen.Width = 1
            typPen.Color = System.Drawing.Color.Red
            On Error Resume Next
            objG.DrawLine(typPen, New Point(CInt(sngZiku), CInt(320 - (sngP0 * tY + sngZiku0))), New Point(280, CInt(320 - (sngP0 * tY + sngZiku0))))
            On Error GoTo 0

            intShortQ = 6
            intShortP = 3

            sngHosei = intShortQ / tX


            typPen.Width = 1
            typPen.Color = System.Drawing.Color.Red

            On Error Resume Next
            ' sngA is the x scale divided by the y scale, so a dot 6 units wide and 6 * sngA units
            ' high comes out round in pixels. For a 320-pixel-high picPQ_1, sngA is 578 / 320,
            ' about 1.81, and both sides are about 10.8 pixels. The offsets of 3 and 3 * sngA
            ' centre the dot on the point.
            sngA = 0
            If objTarget.Name = "picPQ_1" Then
                sngA = intBaseRightX2 / objTarget.Height
            Else
                sngA = objTarget.Width / objTarget.Height
            End If
            objG.FillEllipse(System.Drawing.Brushes.Red, ((sngQ0 * tX + sngZiku) - intShortP), (320 - (sngP0 * tY + sngZiku0)) - intShortP * sngA, intShortQ, intShortQ * sngA)
            On Error GoTo 0
        End If
        ' The graphics, font and pens are released here, while the bitmap stays with objTarget as
        ' its image.
        objG.Dispose()
        objFont.Dispose()
        typPen.Dispose()
        typPen2.Dispose()

        bolRet = True
        Return bolRet

    End Function

End Module
