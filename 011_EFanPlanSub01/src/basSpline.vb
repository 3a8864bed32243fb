' Fits a natural cubic spline through a fan's measured pressure–flow (PQ) points, samples it into
' module-level arrays, and finds the flow where that curve meets the duct resistance curve.
' mSpline must run first. It sets basPqPrintSpline.mintDC and stores each segment's width and
' second derivative in gdblCalcH and gdblCalcU. mPQ_Plot reads those back instead of solving
' again, so both routines must be given the same Q and P arrays. PQ_pointSpline reads only the
' sampled curve in gdblCalcX, gdblCalcY and gintCalcCnt. When the last measured pressure is
' nonzero, point 0 is kept out of the spline and mintDC becomes -1, which both later routines use
' to rebuild the same knot layout.
Option Strict Off
Option Explicit On

Module basSpline

    Private Structure Point2D
        Dim x As Double
        Dim y As Double
    End Structure

    ''' <summary>
    ''' Sampled curve shared with the rest of the program: gdblCalcX holds flow and gdblCalcY
    ''' pressure for indexes 0 to gintCalcCnt-1, and mSpline fills at most 500 of the 501 slots.
    ''' </summary>
    Public gdblCalcX(500) As Double, gdblCalcY(500) As Double
    ''' <summary>
    ''' Per-segment interval widths and spline second derivatives saved by mSpline for the knots it
    ''' used, read back by mPQ_Plot to evaluate the same spline.
    ''' </summary>
    Public gdblCalcH(500) As Double, gdblCalcU(500) As Double
    Public gdblCalcZX(500) As Double, gdblCalcZY(500) As Double
    Public gintCalcCnt As Short
    '
    ' PQ曲線（スプライン関数）
    '
    ' 2004/04/19
    ' 2004/08/13
    '
    '
    Public Sub mSpline(ByRef sngMstQ() As Single, ByRef sngMstP() As Single)
        ' Spline knots after any held-aside point 0; the fixed bounds limit the fit to 51 knots.
        Dim Q(50) As Point2D
        Dim H(50) As Double
        ' Tridiagonal system for the second derivatives; only rows 1 to cnt-1 are filled, and row
        ' 0 stays zero, so the elimination below reads zeros wherever it touches row 0.
        Dim X2(50, 51) As Double
        Dim B2(50) As Double
        Dim L2(50, 1) As Double
        Dim L(50) As Double
        Dim U2(50) As Double
        ' Sampled output with pressure in column 0 and flow in column 1, limited to 500 rows by
        ' the checks in the sampling loop.
        Dim Ui(499, 1) As Double
        Dim Hx As Double
        Dim Hy As Double
        Dim Xd As Double
        Dim Yd As Double
        Dim tmpXd As Double
        Dim tmpYd As Double
        Dim Rc As Double
        Dim i2 As Double
        Dim i As Short
        Dim K As Short
        Dim Ds As Double
        Dim SQL As Double
        Dim StlLimit As Short
        Dim StartDC As Short
        Dim cnt As Short
        Dim j As Short
        Dim M As Short


        ' ファンデータ無し？
        If (basPqPrintSpline.mintPQ_CNT = 0) Then
            Exit Sub
        End If

        ' 台数　TypeDT
        Select Case (basFanPlanning.L_W.Hz)
            Case 50
                StlLimit = 0
            Case Else
                StlLimit = 21
        End Select

        ' データ数
        If (sngMstP(basPqPrintSpline.mintPQ_CNT - 1) = 0) Then
            ' 圧力0データ有りの場合
            basPqPrintSpline.mintDC = 0    'データを圧力0からとする
        End If
        StartDC = basPqPrintSpline.mintDC     '圧力0データ有
        cnt = basPqPrintSpline.mintPQ_CNT + 1
        cnt = basPqPrintSpline.mintPQ_CNT + 1 + StartDC
        ' Only this last assignment counts: cnt is the index of the last knot, so five points with
        ' StartDC 0 give cnt = 4.
        cnt = basPqPrintSpline.mintPQ_CNT - 1 + StartDC

        If (cnt < 0) Then
            Exit Sub
        End If
        ' The system below has cnt-1 rows, so at least three knots (cnt of 2 or more) are needed.
        If (cnt < 2) Then


            MsgBox("PQｸﾞﾗﾌ描画用ﾃﾞｰﾀに問題があります。" & vbLf & "処理を中止します。", MsgBoxStyle.Information)


            Exit Sub
        End If

        ' 実際にグラフにするデータ　風量
        ' データの最小値に対応する風量の値を設定
        If (sngMstP(basPqPrintSpline.mintPQ_CNT - 1)) Then
            ' With Option Strict Off the Single tests True whenever the last pressure is nonzero.
            ' Point 0 is then set aside and cnt drops by one; for example, six points give knots
            ' 0..4 taken from points 1..5.
            basPqPrintSpline.mintDC = -1    '0データは無視する（圧力0データ無し）
            StartDC = basPqPrintSpline.mintDC     '圧力0データ有
            cnt = basPqPrintSpline.mintPQ_CNT - 1 + StartDC
            If (cnt < 2) Then
                MsgBox("PQｸﾞﾗﾌ描画用ﾃﾞｰﾀに問題があります。" & vbLf & "処理を中止します。", MsgBoxStyle.Information)
                Exit Sub
            End If
        End If
        ' Point 0 is kept so it can be put in front of the sampled curve later.
        If (StartDC = -1) Then
            Hx = sngMstQ(0)
            Hy = sngMstP(0)
        End If
        ' 元データをポイント用に設定
        For i = 0 To cnt
            With Q(i)
                .x = sngMstQ(i)
                .y = sngMstP(i)
            End With
        Next
        ' Every value from the first loop is overwritten with a one-place shift, so knot i becomes
        ' point i+1.
        If (StartDC = -1) Then
            ' 圧力0があった時
            For i = 0 To cnt
                Q(i).x = sngMstQ(i + 1)
                Q(i).y = sngMstP(i + 1)
            Next
        End If

        ' H_n-1 = X_n-X_n-1
        For i = 0 To cnt - 1
            ' Interval widths; H is a divisor below, so the flows must rise strictly from knot to
            ' knot.
            H(i) = Q(i + 1).x - Q(i).x
        Next

        ' 行列aの作成
        For i = 1 To cnt - 1
            ' Rows 1 to cnt-1 are the natural-spline continuity equations for the second
            ' derivatives, with coefficients h(i-1)/6, (h(i-1)+h(i))/3 and h(i)/6.
            X2(i, i - 1) = H(i - 1) / 6
        Next
        For i = 1 To cnt - 1
            X2(i, i) = (H(i) + H(i - 1)) / 3
        Next
        For i = 1 To cnt - 1
            X2(i, i + 1) = H(i) / 6
        Next

        ' ベクトルbの作成
        For i = 1 To cnt - 1
            ' The right side is the change of slope at knot i, (y(i+1)-y(i))/h(i) -
            ' (y(i)-y(i-1))/h(i-1), written out term by term.
            B2(i) = (Q(i + 1).y / H(i)) - ((1 / H(i)) + (1 / H(i - 1))) * Q(i).y + (Q(i - 1).y / H(i - 1))
        Next

        ' 解法　ガウスの消去法による一次方程式の解法
        ' (ア)

        X2(1, 2) = X2(1, 2) / X2(1, 1)

        ' (イ)
        B2(1) = B2(1) / X2(1, 1)

        ' (ウ)
        For i = 2 To cnt - 2
            ' Rows 2 to cnt-2 subtract the row above scaled by their sub-diagonal and are then
            ' normalized; only the super-diagonal and right side are read in back substitution.
            X2(i, i) = X2(i, i) - (X2(i - 1, i) * X2(i, i - 1))
            B2(i) = B2(i) - (B2(i - 1) * X2(i, i - 1))
            X2(i, i + 1) = X2(i, i + 1) / X2(i, i)
            B2(i) = B2(i) / X2(i, i)
        Next

        ' (エ)
        X2(cnt - 1, cnt - 1) = X2(cnt - 1, cnt - 1) - (X2(cnt - 2, cnt - 1) * X2(cnt - 1, cnt - 2))
        B2(cnt - 1) = B2(cnt - 1) - (B2(cnt - 2) * X2(cnt - 1, cnt - 2))

        ' (オ)
        U2(0) = 0
        ' Natural boundary: U2(0) and the never-assigned U2(cnt) stay zero. The last row was
        ' eliminated but not normalized, so it is divided here. With cnt = 2 the only row was
        ' already normalized in row 1's step, and the elimination above subtracted zeros, so the
        ' IIf divides by 1 instead.
        U2(cnt - 1) = B2(cnt - 1) / CDbl(IIf(cnt > 2, X2(cnt - 1, cnt - 1), 1))

        ' (カ)
        For i = cnt - 2 To 1 Step -1
            ' Back substitution with the normalized super-diagonals gives the remaining second
            ' derivatives.
            U2(i) = B2(i) - (X2(i, i + 1) * U2(i + 1))
        Next

        ' ここまでａ行列とｂベクトルから加速度vとする連立方程式を

        ' 求長距離算出
        For i = 0 To cnt - 1
            ' Chord length of each segment in raw flow and pressure units; Rc sums them and starts
            ' at zero as a fresh local.
            Xd = System.Math.Abs(Q(i + 1).x - Q(i).x)
            Yd = System.Math.Abs(Q(i + 1).y - Q(i).y)
            L(i) = System.Math.Sqrt((System.Math.Pow(Xd, 2) + System.Math.Pow(Yd, 2)))
            Rc = Rc + L(i)
        Next

        ' 曲線を描画するにあたり直線に近似しその分点
        ' たの中点を結ぶ
        For i = 0 To cnt - 1
            ' Each chord becomes a share of about 100 sample steps, with the first segment giving
            ' up 2 and the rest 1. For example, chords of 30, 50 and 20 give 28, 49 and 19, and
            ' the inner loop then emits 27, 48 and 18 points between knots.
            L(i) = Int(L(i) / Rc * 100) - IIf(i = 0, 2, 1)
        Next

        j = 0
        If (StartDC = -1) Then
            ' 圧力0があった時　追加
            Ui(j, 0) = Hy
            ' The held-aside point 0 goes first; no interpolated samples are placed between it and
            ' knot 0.
            Ui(j, 1) = Hx
            j = j + 1
        End If

        Ui(j, 0) = Q(0).y
        Ui(j, 1) = Q(0).x
        j = j + 1

        For i = 0 To cnt - 1
            ' A segment whose share is 1 or less gets no interior points, so a zero share never
            ' reaches the division below.
            For M = 1 To (System.Math.Round(L(i) - 1))
                ' Interior points are spaced evenly in flow at dx/L(i) and stop one step short of
                ' the next knot, which is appended after this loop.
                Xd = Q(i).x + _
                     (Q(i + 1).x - Q(i).x) / L(i) * M
                ' Cubic spline on segment i from its end second derivatives: (U2(i+1)(x-x(i))^3 -
                ' U2(i)(x-x(i+1))^3)/(6h), plus the linear part expanded into slope times x plus
                ' intercept, so the value equals y(i) and y(i+1) at the knots.
                Yd = 1 / H(i) * _
                      (U2(i + 1) / 6 * _
                      (System.Math.Pow((Xd - Q(i).x), 3)) - _
                     U2(i) / 6 * (System.Math.Pow((Xd - Q(i + 1).x), 3))) + _
                     ((Q(i + 1).y - Q(i).y) / H(i) - (H(i) / 6 * (U2(i + 1) - U2(i)))) * _
                     Xd + (H(i) / 6 * (U2(i + 1) * Q(i).x - U2(i) * Q(i + 1).x)) - _
                     ((Q(i + 1).y * Q(i).x - Q(i).y * Q(i + 1).x) / H(i))

                Ui(j, 0) = Yd
                Ui(j, 1) = Xd
                j = j + 1

                ' Ui has 500 rows, so sampling stops when they are full and the remaining knots
                ' are dropped.
                If j = 500 Then
                    GoTo ExitVer
                End If

            Next M

ExitVer:
            ' Leaves the outer loop too when the inner loop filled the buffer.
            If j = 500 Then
                Exit For
            End If

            ' 分点に点をうつ
            ' （境界値）
            Ui(j, 0) = Q(i + 1).y
            Ui(j, 1) = Q(i + 1).x
            j = j + 1

        Next i

        If (StartDC = -1) Then
            ' With point 0 held aside, a closing point at the last flow and zero pressure is
            ' appended. If the buffer is full, the final sample first moves back one row, so the
            ' count stays at 500.
            If (j = 500) Then
                Ui(j - 2, 1) = Ui(j - 1, 1)
                Ui(j - 2, 0) = Ui(j - 1, 0)
                j = j - 1
            End If
            Ui(j, 1) = Ui(j - 1, 1)
            Ui(j, 0) = 0
            j = j + 1
        End If

        ' spline計算データ保存
        For i = 0 To cnt - 1
            ' Only entries 0..cnt-1 are stored; mPQ_Plot treats U2(cnt) as zero, which matches the
            ' natural boundary.
            gdblCalcH(i) = H(i)
            gdblCalcU(i) = U2(i)
        Next
        For i = 0 To j - 1
            gdblCalcX(i) = Ui(i, 1)
            gdblCalcY(i) = Ui(i, 0)
        Next
        ' gintCalcCnt is the number of samples, one more than the last index written.
        gintCalcCnt = j
    End Sub


    ''' <summary>
    ''' Returns through sngSeiatu the pressure of the first sample whose flow is at or above
    ''' sngFuryo, without interpolation; with samples at flows 10 and 12, a request for 11 gets the
    ''' pressure at 12. If no sample reaches the flow, sngSeiatu keeps its incoming value.
    ''' </summary>
    Public Sub PQ_pointSpline(ByRef sngFuryo As Single, ByRef sngSeiatu As Single)

        Dim i As Short


        For i = 0 To gintCalcCnt - 1
            If (gdblCalcX(i) >= sngFuryo) Then
                sngSeiatu = gdblCalcY(i)
                Exit For
            End If
        Next i

    End Sub
    '

    ' PQグラフ用データ作成
    '
    ' 2007/07/05
    '
    '
    ' 2009/07/03
    '
    '-------------------------------------------------------
    Public Sub mPQ_Plot(ByRef sngMstQ() As Single, _
                        ByRef sngMstP() As Single, _
                        ByRef sngFuryo As Single, _
                        ByRef sngSeiatu As Single)

        ' Scans the knots for the first one where duct pressure exceeds fan pressure, then bisects
        ' that segment for the crossing. Before knot 0 the fan curve is a straight line from the
        ' held-aside point. Results return through sngFuryo and sngSeiatu.
        Dim fraPos As Short
        Dim sngFrac As Single

        Dim DblX As Double, DblY As Double
        Dim j As Boolean

        Dim Hx As Double
        Dim Hy As Double

        Dim StartDC As Short

        Dim StlLimit As Short
        Dim i As Short

        Dim Q(50) As Point2D
        Dim H(50) As Double
        Dim H2(50) As Double
        Dim U2(50) As Double
        Dim dblFuryo As Double
        Dim dblFuryoMin As Double
        Dim dblFuryoMax As Double
        Dim dblFuryoPrev As Double
        Dim dblY0 As Double
        Dim dblY2 As Double
        Dim SngSeiatu2 As Single
        Dim dblWork As Double
        Dim dblDiff As Double
        Dim SngJudgeVal As Single

        Dim dblWorkY As Double
        Dim strYMsg As String
        Dim strFuryoMsg As String
        Dim DCmode As Short
        Dim strDCMsg As String
        Dim SelectRASA As Short
        Dim FMax As Short
        Dim cnt As Short
        Dim XStr As String


        ' PQ_CNTが0だったら終わる
        If (basPqPrintSpline.mintPQ_CNT = 0) Then
            Exit Sub
        End If

        dblFuryo = sngFuryo
        dblY0 = 0 : dblY2 = 0

        ' データ数
        StartDC = basPqPrintSpline.mintDC    '圧力0データ有
        cnt = basPqPrintSpline.mintPQ_CNT + 1 + StartDC
        cnt = cnt - 1
        ' Same knot count as mSpline, using the mintDC it left behind.
        cnt = basPqPrintSpline.mintPQ_CNT - 1 + StartDC

        If (StartDC = -1) Then
            ' 圧力0があった時
            Hx = sngMstQ(0)
            Hy = sngMstP(0)
        End If

        ' 元データをポイント用に設定
        For i = 0 To cnt
            With Q(i)
                .x = sngMstQ(i)
                .y = sngMstP(i)
            End With
        Next
        If (StartDC = -1) Then
            ' 圧力0があった時
            For i = 0 To cnt
                ' Same one-place shift as in mSpline, so knot indexes match the saved H and U
                ' arrays.
                Q(i).x = sngMstQ(i + 1)
                Q(i).y = sngMstP(i + 1)
            Next
        End If


        ' H_n-1 = X_n-X_n-1
        For i = 0 To cnt - 1
            ' Reuses mSpline's solution instead of solving again; the local U2(cnt) stays zero.
            H2(i) = gdblCalcH(i)
            U2(i) = gdblCalcU(i)
        Next

        SelectRASA = basPqPrintSpline.SelectRASA
        basPqPrintSpline.gintDuctCalc_UpSw = 0
        basPqPrintSpline.gintDuctCalc_ColPos = -1

        i = 0
        Do
            ' 風量に対するダクトR・風速を取得
            dblFuryo = Q(i).x
            sngFuryo = dblFuryo

            ' Plans numbered below 80 use the pipe routines, chosen by mintPQDuctMode; other plans
            ' use CalcDuct, keyed by the part number on the main form.
            If (basFanPlanning.L_W.PlanNo < 80) Then
                If (basPqPrint.mintPQDuctMode = 3) Then
                    ' ファンから見たダクト口径は任意のものを使う
                    basPqPrint.CalcDuctPipeMulti(-1, SelectRASA, sngFuryo, SngSeiatu2)
                Else
                    ' ファンからみたダクト口径は機種別規定値を使用
                    basPqPrint.CalcDuctPipe(-1, SelectRASA, sngFuryo, SngSeiatu2)
                End If
            Else
                ' Vver3.1 ver12.1
                basPqPrintSpline.CalcDuct(-1, Trim(frmMain.lblHinban.Text), SelectRASA, sngFuryo, SngSeiatu2)

                ' ダクトＲ計算のみ
                If (i = 0) Then
                    ' For these plans the duct pressure at the first knot is capped at the fan
                    ' pressure, so the scan can never stop at knot 0.
                    If (SngSeiatu2 > Q(i).y) Then
                        SngSeiatu2 = Q(i).y
                    End If
                End If
            End If

            dblWork = SngSeiatu2
            ' The first knot where duct pressure exceeds fan pressure ends the scan. The crossing
            ' then lies between knot FMax = i-1 and knot i, and FMax is -1 when that knot is knot
            ' 0.
            If (dblWork > Q(i).y) Then
                FMax = i - 1
                Exit Do
            End If

            i = i + 1
            If (i <= cnt) Then
            Else
                Exit Do
            End If
        Loop

        ' 全データ検索してダクト許容差圧　既定の圧力を上まわった
        If (i > cnt) Then
            ' When no knot was exceeded, the loop ran past cnt; j marks that case and FMax points
            ' at the last knot.
            j = True
            FMax = cnt
        Else
            j = False
        End If

        ' DCモードは無く[1台]のデータも無い
        If (StartDC = 0 And FMax = -1) Then
            ' 能力外PassMsggごよう
            strYMsg = ""
            ' Here the duct pressure exceeds the fan at the first knot while every point is a
            ' knot, so there is no crossing to search and the out-of-range message is shown.
            ' SelectRASA 0 or 1 adds the exhaust or supply label.
            strYMsg = "能力外です。" & vbCr & vbLf & _
                      "　品番: " & Trim(frmMain.lblHinban.Text)

            Select Case (basPqPrintSpline.SelectRASA)

                Case 0      ' 排気
                    strYMsg = strYMsg & " (排気)" & vbCr & vbLf

                Case 1      ' 給気
                    strYMsg = strYMsg & " (給気)" & vbCr & vbLf

            End Select

            strYMsg = strYMsg & vbCr & vbLf & _
                      "機種変更をお勧めします。"

            MsgBox(strYMsg, MsgBoxStyle.Information, "確認")


        ElseIf (StartDC = 0 And j = True) Then
            ' No crossing within the data: a zero duct pressure at the last knot puts that knot's
            ' flow into dblFuryo, otherwise the message is shown. Neither result is written back
            ' through sngSeiatu in this branch.
            If (dblWork = 0) Then
                dblFuryo = Q(cnt).x
            Else
                ' 能力外PassMsg
                strFuryoMsg = ""
                strFuryoMsg = "能力外です。" & vbCr & vbLf & _
                          "　品番: " & Trim(frmMain.lblHinban.Text)

                Select Case (basPqPrintSpline.SelectRASA)

                    Case 0      ' 排気
                        strFuryoMsg = strFuryoMsg & " (排気)" & vbCr & vbLf

                    Case 1      ' 給気
                        strFuryoMsg = strFuryoMsg & " (給気)" & vbCr & vbLf

                End Select

                strFuryoMsg = strFuryoMsg & vbCr & vbLf & _
                          "機種変更をお勧めします。"

                MsgBox(strFuryoMsg, MsgBoxStyle.Information, "確認")

            End If

        ElseIf (StartDC = -1 And j = True) Then
            ' DCモードで能力外
            ' 0データ押さえ込みPassMsg2モード
            DCmode = 0
            ' DCmode comes from IsDCFlg for plans 80 and above and is forced to 1 below 80. Zero
            ' shows the message; any other value returns the flow of the last knot.
            If (basFanPlanning.L_W.PlanNo < 80) Then
            Else
                DCmode = basPqPrintSpline.IsDCFlg(Trim(frmMain.lblHinban.Text))
            End If
            If (basFanPlanning.L_W.PlanNo < 80) Then
                DCmode = 1
            End If

            If (DCmode = 0) Then
                ' 能力外PassMsg2
                strDCMsg = ""
                strDCMsg = "能力外です。" & vbCr & vbLf & _
                          "　品番: " & Trim(frmMain.lblHinban.Text)

                Select Case (basPqPrintSpline.SelectRASA)

                    Case 0      ' 排気
                        strDCMsg = strDCMsg & " (排気)" & vbCr & vbLf

                    Case 1      ' 給気
                        strDCMsg = strDCMsg & " (給気)" & vbCr & vbLf

                End Select

                strDCMsg = strDCMsg & vbCr & vbLf & _
                          "機種変更をお勧めします。"

                MsgBox(strDCMsg, MsgBoxStyle.Information, "確認")


            Else
                ' 能力PassMsg3
                dblFuryo = Q(FMax).x
                sngFuryo = dblFuryo

            End If


        Else
            ' 二分法用
            If (StartDC = -1 And FMax = -1) Then                         ' 0から押える
                ' Between the held-aside point and knot 0 the search interval starts at flow 0;
                ' otherwise it spans knot FMax to knot FMax+1.
                dblFuryoMin = 0
                dblFuryoMax = Q(FMax + 1).x
            Else                                                        ' 通常
                dblFuryoMin = Q(FMax).x
                dblFuryoMax = Q(FMax + 1).x
            End If

            dblFuryoPrev = 0
            If (frmMain.flexRA.Cols.Count > 10) Then
                ' The tolerance on fan minus duct pressure depends on the column count of flexRA:
                ' 0.01 above 10 columns, 0.00001 otherwise.
                SngJudgeVal = 0.01
            Else
                SngJudgeVal = 0.00001
            End If
            ' At most 301 halvings; i reaches 301 only when no exit below is taken.
            For i = 0 To 300
                ' 二分法（補間するとこ）
                dblFuryo = dblFuryoMin + (dblFuryoMax - dblFuryoMin) / 2

                '２次元データを作る y=圧力 x=風量
                dblWorkY = 0
                dblY = dblY0
                ' dblY ends up holding the trial flow, which is the x value in both pressure
                ' formulas below.
                dblY = dblFuryo
                sngFuryo = dblFuryo

                ' PQグラフの現在再設定時の風量に対するダクトR・風速を取得
                If (basFanPlanning.L_W.PlanNo < 80) Then
                    If (basPqPrint.mintPQDuctMode = 3) Then
                        ' ファンから見たダクト口径は任意のものを使う
                        basPqPrint.CalcDuctPipeMulti(-1, SelectRASA, sngFuryo, SngSeiatu2)
                    Else
                        ' ファンからみたダクト口径は機種別規定値を使用
                        basPqPrint.CalcDuctPipe(-1, SelectRASA, sngFuryo, SngSeiatu2)
                    End If
                Else
                    ' Vver3.1 ver12.1
                    basPqPrintSpline.CalcDuct(-1, Trim(frmMain.lblHinban.Text), SelectRASA, sngFuryo, SngSeiatu2)
                End If


                ' ダクトR抵抗込みのグラフ
                dblY2 = SngSeiatu2

                ' PQカーブの指定された風量の圧力値dblWorkYを取る
                If (StartDC = -1 And FMax = -1) Then
                    '圧力0データだけ
                    dblWorkY = sngMstP(1) + (sngMstP(0) - sngMstP(1)) * (sngMstQ(1) - dblY) / (sngMstQ(1) - sngMstQ(0))
                Else
                    '指定風量を境に対象ブロックのP値を求める
                    dblWorkY = 1 / H2(FMax) * _
                            (U2(FMax + 1) / 6 * _
                            (System.Math.Pow((dblY - Q(FMax).x), 3)) - _
                            U2(FMax) / 6 * (System.Math.Pow((dblY - Q(FMax + 1).x), 3))) + _
                             ((Q(FMax + 1).y - Q(FMax).y) / H2(FMax) - (H2(FMax) / 6 * _
                             (U2(FMax + 1) - U2(FMax)))) * _
                             dblY + (H2(FMax) / 6 * (U2(FMax + 1) * Q(FMax).x - U2(FMax) * Q(FMax + 1).x)) - _
                             ((Q(FMax + 1).y * Q(FMax).x - Q(FMax).y * Q(FMax + 1).x) / H2(FMax))
                End If

                ' Fan pressure comes from the straight line through raw points 0 and 1 before knot
                ' 0, or else from mSpline's formula on segment FMax. A positive difference means
                ' the fan still exceeds the duct, so the crossing lies at a higher flow and the
                ' lower bound moves up.
                dblDiff = dblWorkY - dblY2

                ' 麗の中に風量が入ったら終り
                If (dblDiff >= 0 And dblDiff <= SngJudgeVal) Then
                    Exit For
                End If

                ' 二分法ルーチン
                If (dblDiff > 0) Then           ' 指定位置より上
                    dblFuryoMin = dblFuryo
                ElseIf (dblDiff < 0) Then       ' 指定位置より下
                    dblFuryoMax = dblFuryo
                End If

                ' 手前の値と同じならループを抜ける
                If (dblFuryoPrev = dblFuryo) Then
                    ' A midpoint equal to the previous one means the interval can no longer shrink
                    ' in Double precision, so the search stops.
                    Exit For
                End If
                dblFuryoPrev = dblFuryo

            Next i
            ' 無限ループ抜け
            If (i = 301) Then
                ' When the iteration limit is reached, the flow becomes the upper bound truncated
                ' to a whole number and the user is asked to set it by hand.
                MsgBox("自動算出が出来ませんでした..." & vbCr & _
                       vbCr & _
                       "手動で再設定してください。", MsgBoxStyle.Information)
                dblFuryo = CInt(Int(dblFuryoMax))
                sngFuryo = dblFuryo
            End If

            ' 被ダクトは許容差圧優先しダクトは捌くが
            ' ダクト許容差圧の機種
            fraPos = Int(dblFuryo)
            ' The flow is floored to a half step. Fractions of 0.9999 or more round up to the next
            ' whole number, 0.5 or more become .5, and the rest .0. For example, 123.74 gives
            ' 123.5, 123.49 gives 123.0 and 123.99995 gives 124.0.
            sngFrac = dblFuryo - fraPos
            If (sngFrac >= 0.9999) Then
                fraPos = fraPos + 1
                sngFrac = 0.0!
            ElseIf (sngFrac >= 0.5) Then
                sngFrac = 0.5
            Else
                sngFrac = 0.0!
            End If
            dblFuryo = fraPos + sngFrac

            sngFuryo = dblFuryo
            ' The pressure returned is the duct pressure at the last trial flow; it is not
            ' recalculated for the rounded flow.
            sngSeiatu = dblY2
            basPqPrintSpline.gintDuctCalc_UpSw = 0    ' 計算->手入力へ変更のシグナル用
            basPqPrintSpline.gintDuctCalc_ColPos = -1   ' 計算->手入力へ変更のシグナル用

        End If

    End Sub

End Module
