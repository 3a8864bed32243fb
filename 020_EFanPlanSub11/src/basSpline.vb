' Fits a natural cubic spline through PQ points (Q on x, P on y) and finds where that curve meets
' the pressure returned by CalcDuctPipe or CalcDuctPipeMulti. mSpline solves for the second
' derivative at each knot, samples the curve into gdblCalcX/gdblCalcY, and stores interval widths
' and second derivatives in gdblCalcH/gdblCalcU. PQ_pointSpline reads the samples. mPQ_Plot reuses
' the stored widths and derivatives to bisect for the crossing, so mSpline must run first on the
' same arrays and mintPQ_CNT. mintDC, set by mSpline, tells both routines whether raw point 0 is
' kept out of the spline.
Option Strict Off
Option Explicit On

Module basSpline
    ''' <summary>
    ''' Number of valid samples in gdblCalcX/gdblCalcY written by mSpline; at most 500.
    ''' </summary>
    Public gintCalcCnt As Short
    Public gdblCalcX(500) As Double
    Public gdblCalcY(500) As Double
    ''' <summary>
    ''' Width of each spline interval (D in mSpline), read back as H by mPQ_Plot.
    ''' </summary>
    Public gdblCalcH(500) As Double
    ''' <summary>
    ''' Second derivative of the spline at each knot, with the end knots left at zero.
    ''' </summary>
    Public gdblCalcU(500) As Double
    Public gdblCalcZX(500) As Double
    Public gdblCalcZY(500) As Double
    Private Structure Point2D
        Dim x As Double
        Dim y As Double
    End Structure
    ''' <summary>
    ''' Builds the spline from the knot arrays, samples it in proportion to each interval's chord
    ''' length, and publishes the samples and coefficients in the module arrays. At least three
    ''' knots are required, and no more than 51 fit the local arrays.
    ''' </summary>
    Public Sub mSpline(ByRef sngMstQ() As Single, ByRef sngMstP() As Single)
        'スプライン補正
        Dim i As Short
        Dim j As Short
        Dim Ct As Short
        Dim sw As Short
        Dim Cnt As Short
        Dim Hz As Short
        Dim Point(50) As Point2D
        Dim H(50) As Double
        Dim M(50, 51) As Double
        Dim D(50) As Double
        Dim U(50) As Double
        Dim a As Double
        Dim b As Double
        Dim L(50) As Double
        Dim L_tot As Double
        Dim ZX(499, 1) As Double, ZY(50, 1) As Double
        Dim dXd As Double

        '配列データが無い場合は処理しない
        If mintPQ_CNT = 0 Then Exit Sub

        Hz = L_W.Hz

        If Hz = 50 Then
            sw = 0
        Else
            sw = 21
        End If

        ' A zero last pressure keeps every point (mintDC = 0); otherwise the check at 71 sets
        ' mintDC = -1 and drops raw point 0 from the spline.
        If sngMstP(mintPQ_CNT - 1) = 0 Then
            mintDC = 0
        End If

        '空調機計算なら０からにする
        Dim intDC As Short = mintDC
        Ct = mintPQ_CNT + 1
        Ct = mintPQ_CNT + 1 + intDC  'データ数ｶｳﾝﾄ（Q=0込み）
        ' Ct ends as the index of the last knot. For example, mintPQ_CNT = 6 with last P = 0 gives
        ' Ct = 5 (raw points 0..5). With a nonzero last P it becomes 4 (raw points 1..5).
        Ct = mintPQ_CNT - 1 + intDC
        ''ＣＴ=ﾃﾞｰﾀ数 - 1


        '念のため
        If Ct < 0 Then Exit Sub


        'データ数2以下の場合はPQﾃﾞｰﾀ無し
        If Ct < 2 Then
            MsgBox("PQｸﾞﾗﾌ描画用ﾃﾞｰﾀに問題があります。" & vbLf & "処理を中止します。", MsgBoxStyle.Information)
            Exit Sub
        End If

        'スプライン補正する (補正間隔 4 * ﾃﾞｰﾀ数)
        If sngMstP(mintPQ_CNT - 1) <> 0 Then
            mintDC = -1
            intDC = mintDC
            Ct = mintPQ_CNT - 1 + intDC
            ' The tridiagonal solve below needs at least three knots, Ct ≥ 2.
            If Ct < 2 Then
                MsgBox("PQｸﾞﾗﾌ描画用ﾃﾞｰﾀに問題があります。" & vbLf & "処理を中止します。", MsgBoxStyle.Information)
                Exit Sub
            End If
        End If

        Dim Qdata_0, Pdata_0 As Double
        If intDC = -1 Then
            ' Raw point 0 is kept aside so it can still lead the sampled curve without being a
            ' spline knot.
            Qdata_0 = sngMstQ(0) : Pdata_0 = sngMstP(0)
        End If

        'データ数は空調機運転を含める場合は０リセット分がデータ数に加算されてるので
        For i = 0 To Ct
            Point(i).x = sngMstQ(i) : Point(i).y = sngMstP(i)
        Next

        ' Shifts the knots by one, so Point(0) is raw point 1.
        If intDC = -1 Then
            For i = 0 To Ct
                Point(i).x = sngMstQ(i + 1) : Point(i).y = sngMstP(i + 1)
            Next

        End If

        For i = 0 To Ct - 1
            D(i) = Point(i + 1).x - Point(i).x
        Next i

        ' Row i states that the slope is continuous at knot i. The unknowns are the knot second
        ' derivatives U, and U(0) = U(Ct) = 0 gives natural end conditions.
        For i = 1 To Ct - 1
            M(i, i - 1) = D(i - 1) / 6
            M(i, i) = (D(i) + D(i - 1)) / 3
            M(i, i + 1) = D(i) / 6
            H(i) = Point(i + 1).y / D(i) - (1 / D(i) + 1 / D(i - 1)) * Point(i).y + _
               Point(i - 1).y / D(i - 1)
        Next i

        ' Forward sweep of the tridiagonal elimination. Rows 1 to Ct-2 are normalised so that
        ' their diagonal is 1, and the last row is only eliminated.
        M(1, 2) = M(1, 2) / M(1, 1)
        H(1) = H(1) / M(1, 1)
        For i = 2 To Ct - 2
            M(i, i) = M(i, i) - (M(i - 1, i) * M(i, i - 1))
            H(i) = H(i) - (H(i - 1) * M(i, i - 1))
            M(i, i + 1) = M(i, i + 1) / M(i, i)
            H(i) = H(i) / M(i, i)
        Next i
        M(Ct - 1, Ct - 1) = M(Ct - 1, Ct - 1) - (M(Ct - 2, Ct - 1) * M(Ct - 1, Ct - 2))
        H(Ct - 1) = H(Ct - 1) - (H(Ct - 2) * M(Ct - 1, Ct - 2))

        U(0) = 0
        ' The last row is divided here. When Ct = 2, row 1 is both the first and last row and was
        ' already divided at 111, so the divisor is 1.
        U(Ct - 1) = H(Ct - 1) / CDbl(IIf(Ct > 2, M(Ct - 1, Ct - 1), 1))
        ' Back substitution. U(Ct) is never assigned and stays 0.
        For i = Ct - 2 To 1 Step -1
            U(i) = H(i) - (M(i, i + 1) * U(i + 1))
        Next i

        For i = 0 To Ct - 1
            a = Math.Abs(Point(i + 1).x - Point(i).x)
            b = Math.Abs(Point(i + 1).y - Point(i).y)
            L(i) = Math.Sqrt((a ^ 2) + (b ^ 2))
            L_tot = L_tot + L(i)
        Next

        ' Turns each chord into a sample count. For example, chords of 10, 30 and 60 (total 100)
        ' give 8, 29 and 59. Each segment then adds L(i)-1 interior samples plus its end knot, so
        ' 97 rows in all.
        For i = 0 To Ct - 1
            '曲線部分をなるべく精密にする為。
            L(i) = Int(L(i) / L_tot * 100) - IIf(i = 0, 2, 1)
        Next

        Cnt = 0
        ' In the shifted case, raw point 0 becomes the first sample ahead of the spline.
        If intDC = -1 Then
            ZX(Cnt, 0) = Pdata_0
            ZX(Cnt, 1) = Qdata_0
            Cnt += 1
        End If

        ZX(Cnt, 0) = Point(0).y
        ZX(Cnt, 1) = Point(0).x
        Cnt += 1
        For i = 0 To Ct - 1
            ' A segment with L(i) ≤ 1 gets no interior samples, only its end knot.
            For j = 1 To L(i) - 1
                dXd = Point(i).x + (Point(i + 1).x - Point(i).x) / L(i) * j

                ' Piecewise cubic written in terms of the knot second derivatives. At dXd =
                ' Point(i).x it reduces to Point(i).y.
                a = 1 / D(i) * ((U(i + 1) / 6) * ((dXd - Point(i).x) ^ 3) - (U(i) / 6) * (((dXd - Point(i + 1).x)) ^ 3)) + ((Point(i + 1).y - Point(i).y) / D(i) - ((D(i) / 6) * (U(i + 1) - U(i)))) * dXd + (D(i) / 6) * (U(i + 1) * Point(i).x - U(i) * Point(i + 1).x) - ((Point(i + 1).y * Point(i).x - Point(i).y * Point(i + 1).x) / D(i))
                ZX(Cnt, 0) = a  'Y
                ZX(Cnt, 1) = dXd  'X
                Cnt += 1
                ' ZX has rows 0..499, so sampling stops once 500 rows are filled.
                If Cnt = 500 Then Exit For
            Next j
            If Cnt = 500 Then Exit For
            ZX(Cnt, 0) = Point(i + 1).y
            ZX(Cnt, 1) = Point(i + 1).x
            Cnt += 1
        Next i

        ' In the shifted case, a final sample with the last Q and zero pressure is appended. If
        ' the buffer is full, the last sample overwrites the one before it to free a row.
        If intDC = -1 Then
            If Cnt = 500 Then
                ZX(Cnt - 2, 1) = ZX(Cnt - 1, 1)
                ZX(Cnt - 2, 0) = ZX(Cnt - 1, 0)
                Cnt -= 1
            End If
            ZX(Cnt, 1) = ZX(Cnt - 1, 1)
            ZX(Cnt, 0) = 0
            Cnt += 1
        End If

        ' Saved for mPQ_Plot, which cannot recompute them.
        For i = 0 To Ct - 1
            gdblCalcH(i) = D(i)
            gdblCalcU(i) = U(i)
        Next

        'ZX=ｽﾌﾟﾗｲﾝｸﾞﾗﾌデータ
        For i = 0 To Cnt - 1
            gdblCalcX(i) = ZX(i, 1)
            gdblCalcY(i) = ZX(i, 0)
        Next

        gintCalcCnt = Cnt
    End Sub

    ''' <summary>
    ''' Returns the Y of the first sample whose X is at least sngFuryo. This is a step lookup, not
    ''' an interpolation. The samples must be ordered by rising X, and sngSeiatu is left unchanged
    ''' when no sample qualifies.
    ''' </summary>
    Public Sub PQ_pointSpline(ByRef sngFuryo As Single, ByRef sngSeiatu As Single)
        Dim j As Short

        For j = 0 To gintCalcCnt - 1
            If gdblCalcX(j) >= sngFuryo Then
                sngSeiatu = gdblCalcY(j)
                Exit For
            End If
        Next j
    End Sub

    ''' <summary>
    ''' Finds the Q at which the spline pressure equals the pressure computed by
    ''' CalcDuctPipe/CalcDuctPipeMulti. It first scans the knots to find the segment where the
    ''' crossing lies, then bisects inside that segment. The result is returned through sngFuryo and
    ''' sngSeiatu.
    ''' </summary>
    Public Sub mPQ_Plot(ByRef sngMstQ() As Single, ByRef sngMstP() As Single, ByRef sngFuryo As Single, ByRef sngSeiatu As Single)
        Dim i As Short
        Dim k As Short
        Dim QQ As Double
        Dim VV As Double
        Dim QQq As Double
        Dim VV1 As Double
        Dim judge As Double
        Dim QQ_Max As Double
        Dim N As Short
        Dim n1 As Single
        Dim QighT As Short
        Dim i_tot As Short
        Dim Point(50) As Point2D
        Dim H(50) As Double
        Dim U(50) As Double
        Dim D(50) As Double
        Dim dblCalcX As Double

        Dim Qs As Double, Qe As Double
        Dim m_Qend As Boolean
        Dim Qdata_0, Pdata_0 As Double

        '退避用
        Dim SeiatuKADO As Single
        Dim FuryoKADO As Double


        'データが無い場合は処理しない
        If mintPQ_CNT = 0 Then Exit Sub

        FuryoKADO = sngFuryo

        QQq = 0
        VV1 = 0

        k = mintDC

        '１個ずれている
        'カウントアップ
        i_tot = mintPQ_CNT + 1 + k
        i_tot = i_tot - 1

        '新しいPQデータも利用可能にする為。
        i_tot = mintPQ_CNT - 1 + k

        If k = -1 Then
            Qdata_0 = sngMstQ(0) : Pdata_0 = sngMstP(0)
        End If
        'データ数は空調機運転を含める場合は０リセット分がデータ数に加算されてるので
        For i = 0 To i_tot
            Point(i).x = sngMstQ(i) : Point(i).y = sngMstP(i)
        Next
        If k = -1 Then
            For i = 0 To i_tot
                Point(i).x = sngMstQ(i + 1) : Point(i).y = sngMstP(i + 1)
            Next
        End If

        For i = 0 To i_tot - 1
            ' Depends on mSpline having run with the same data and the same mintDC.
            H(i) = gdblCalcH(i) : U(i) = gdblCalcU(i)
        Next

        '計算
        'VV = 計算して求めた値
        Dim SwSD As Short

        SwSD = SelectRASA
        '位置を押さえる
        gintDuctCalc_UpSw = 0
        gintDuctCalc_ColPos = -1

        ' Stops at the first knot where the computed pressure exceeds the knot pressure. N is the
        ' index of the segment that ends there, or -1 if this happens at the first knot.
        i = 0
        Do
            FuryoKADO = Point(i).x
            sngFuryo = FuryoKADO
            ' When PlanNo is 80 or more, nothing is computed and SeiatuKADO keeps its previous
            ' value, starting at 0.
            If L_W.PlanNo < 80 Then
                If mintPQDuctMode = 3 Then
                    CalcDuctPipeMulti(-1, SwSD, sngFuryo, SeiatuKADO)
                Else
                    CalcDuctPipe(-1, SwSD, sngFuryo, SeiatuKADO)
                End If
            End If


            VV = SeiatuKADO
            If VV > Point(i).y Then
                N = i - 1
                Exit Do
            End If
            i = i + 1
        Loop While (i <= i_tot)

        ' No crossing was found at any knot, so N points at the last knot.
        If i > i_tot Then
            m_Qend = True
            N = i_tot
        Else
            m_Qend = False
        End If

        ' Without the leading point, a crossing before the first knot is out of range.
        If k = 0 And N = -1 Then   '空調機運転無し
            Dim msg As String
            msg = ""
            msg = "能力外です。" & vbCrLf & "　品番: " & Trim(frmMain.lblHinban.Text)
            Select Case SelectRASA
                Case 0
                    msg = msg & " (排気)" & vbCrLf
                Case 1
                    msg = msg & " (給気)" & vbCrLf
            End Select
            msg = msg & vbCrLf & "機種変更をお勧めします。"
            MsgBox(msg, MsgBoxStyle.Information, "確認")

        ElseIf k = 0 And m_Qend = True Then
            ' A zero computed pressure at the last knot is accepted as the last knot's Q.
            If VV = 0 Then
                FuryoKADO = Point(i_tot).x
            Else
                Dim msg As String
                msg = ""
                msg = "能力外です。" & vbCrLf & "　品番: " & Trim(frmMain.lblHinban.Text)
                Select Case SelectRASA
                    Case 0
                        msg = msg & " (排気)" & vbCrLf
                    Case 1
                        msg = msg & " (給気)" & vbCrLf
                End Select
                msg = msg & vbCrLf & "機種変更をお勧めします。"
                MsgBox(msg, MsgBoxStyle.Information, "確認")
            End If

        ElseIf k = -1 And m_Qend = True Then
            Dim sw As Short
            sw = 0
            ' In the shifted case, when no crossing was found, the last knot is returned directly
            ' when PlanNo < 80; otherwise the out-of-capacity message is shown.
            If L_W.PlanNo < 80 Then
                sw = 1
            End If

            '下水道の場合
            If sw = 0 Then
                Dim msg As String
                msg = ""
                msg = "能力外です。" & vbCrLf & "　品番: " & Trim(frmMain.lblHinban.Text)
                Select Case SelectRASA
                    Case 0
                        msg = msg & " (排気)" & vbCrLf
                    Case 1
                        msg = msg & " (給気)" & vbCrLf
                End Select
                msg = msg & vbCrLf & "機種変更をお勧めします。"
                MsgBox(msg, MsgBoxStyle.Information, "確認")
            Else
                FuryoKADO = Point(N).x
                sngFuryo = FuryoKADO
                sngSeiatu = VV
            End If

        Else
            '排気
            If k = -1 And N = -1 Then
                ' A crossing before the first knot is searched from Q = 0, using the straight line
                ' from raw point 0 to raw point 1.
                Qs = 0 : Qe = Point(N + 1).x
            Else
                Qs = Point(N).x
                Qe = Point(N + 1).x
            End If

            QQ_Max = 0
            Dim V_B As Single

            ' Acceptance tolerance for the pressure difference: 0.01 when the grid has more than
            ' 10 columns, otherwise 0.00001.
            If frmMain.flexRA.Cols.Count > 10 Then
                V_B = 0.01
            Else
                V_B = 0.00001
            End If


            ' Bisection on [Qs, Qe] with at most 301 midpoints.
            For i = 0 To 300

                FuryoKADO = Qs + (Qe - Qs) / 2
                QQ = 0
                dblCalcX = QQq
                dblCalcX = FuryoKADO
                sngFuryo = FuryoKADO

                If L_W.PlanNo < 80 Then
                    If mintPQDuctMode = 3 Then
                        CalcDuctPipeMulti(-1, SwSD, sngFuryo, SeiatuKADO)
                    Else
                        CalcDuctPipe(-1, SwSD, sngFuryo, SeiatuKADO)
                    End If
                End If

                VV1 = SeiatuKADO

                If k = -1 And N = -1 Then
                    ' Linear interpolation between raw points 0 and 1, which bound the interval
                    ' before the first spline knot.
                    QQ = sngMstP(1) + (sngMstP(0) - sngMstP(1)) * (sngMstQ(1) - dblCalcX) / (sngMstQ(1) - sngMstQ(0))
                Else
                    QQ = 1 / H(N) * ((U(N + 1) / 6) * ((dblCalcX - Point(N).x) ^ 3) - (U(N) / 6) * (((dblCalcX - Point(N + 1).x)) ^ 3)) + ((Point(N + 1).y - Point(N).y) / H(N) - ((H(N) / 6) * (U(N + 1) - U(N)))) * dblCalcX + (H(N) / 6) * (U(N + 1) * Point(N).x - U(N) * Point(N + 1).x) - ((Point(N + 1).y * Point(N).x - Point(N).y * Point(N + 1).x) / H(N))
                End If

                ' Accept when the spline pressure is at or just above the computed pressure.
                ' Otherwise a positive difference moves the lower bound up and a negative one
                ' moves the upper bound down.
                judge = QQ - VV1
                If judge >= 0 AndAlso judge <= V_B Then
                    Exit For
                ElseIf judge > 0 Then
                    Qs = FuryoKADO
                ElseIf judge < 0 Then
                    Qe = FuryoKADO
                End If

                ' Stops once the midpoint no longer changes between passes, meaning the interval
                ' cannot shrink any further in floating point.
                If QQ_Max = FuryoKADO Then
                    Exit For
                End If

                QQ_Max = FuryoKADO

            Next i
            ' i reaches 301 only when the loop runs out without exiting early.
            If i = 301 Then
                MsgBox("自動算出が出来ませんでした..." & vbCr & vbCr & _
                "手動で再設定してください。", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                FuryoKADO = CInt(Int(Qe))
                sngFuryo = FuryoKADO
            End If
            ' Rounds down to a 0.5 step, but a fraction of 0.9999 or more rounds up. For example,
            ' 12.73 gives 12.5, 12.3 gives 12.0, and 12.99995 gives 13.0.
            QighT = Int(FuryoKADO)
            n1 = FuryoKADO - QighT

            If n1 >= 0.9999 Then
                QighT = QighT + 1 : n1 = 0
            ElseIf n1 >= 0.5 Then
                n1 = 0.5
            Else
                n1 = 0
            End If
            FuryoKADO = QighT + n1
            sngFuryo = FuryoKADO
            ' The pressure returned belongs to the unrounded midpoint, not the rounded Q.
            sngSeiatu = VV1

            gintDuctCalc_UpSw = 0
            gintDuctCalc_ColPos = -1
        End If
    End Sub
End Module
