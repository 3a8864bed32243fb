' Draws a fan resistance curve and computes the pressure values behind it, plus two lookup
' helpers. CalcTeikouGF takes the Q samples in gdblCalcZX and fills gdblCalcZY, scaled so the
' curve passes through a reference point (sngQ0, sngP0). PlotTeikou then draws
' gdblCalcZX/gdblCalcZY as a polyline on a PictureBox image, inserting the calculated operating
' point. Both stop at the first Q that goes back down, and points with zero pressure are skipped
' rather than drawn. Cal_De3 turns two duct side lengths into a rounded-up equivalent diameter,
' and IsDCFlg reads the dc flag of a product from tbl_Hontai.
Partial Module basPqPrintSpline

    Public Structure DEV_51
        Dim SW As Short
        Dim R_QD As Single
        Dim R_QK1 As Single
        Dim R_QK2 As Single
    End Structure

    Public Enum DuctKisyuTextMatrixIndex
		mcintDuctKisyuIdx_Floor = 0
		mcintDuctKisyuIdx_ProductNo
		mcintDuctKisyuIdx_A1
		mcintDuctKisyuIdx_A2
		mcintDuctKisyuIdx_RAQ1
		mcintDuctKisyuIdx_RAP1
		mcintDuctKisyuIdx_SAQ1
		mcintDuctKisyuIdx_SAP1
		mcintDuctKisyuIdx_SA
		mcintDuctKisyuIdx_effectk
		mcintDuctKisyuIdx_GroupNo
		mcintDuctKisyuIdx_NotiType
        mcintDuctKisyuIdx_PlanNo
    End Enum

	''' <summary>
	''' Key is 0 and each later member counts up by one, so Data is 10; reordering members shifts
	''' every index.
	''' </summary>
	Public Enum PQCode
		key = 0
		Hinban
		Filter1
		Filter2
		EA
		Noti
		Gril
		Hz
		QPA
		DCnt
		Data
    End Enum

    ''' <summary>
    ''' Members take implicit values 0 to 6 in declared order, as does DuctCode below.
    ''' </summary>
    Public Enum BuzaiCode
        bQ0
        bDsize
        bQs
        bPv
        bMas0
        bPr
        bHinban
    End Enum

    Public Enum DuctCode
        dDlen
        dMas
        dMas0
        dDpos
        dPr
        dHinban
        dMasSyu
    End Enum

    ''' <summary>
    ''' Draws onto objTarget.Image in a 320 by 320 logical space, with Y flipped so larger pressure
    ''' sits higher. A sample maps to X = Q * sngAx + sngBaseX and Y = 320 - (P * sngAy + sngBaseY).
    ''' For example, Q=50, P=100, sngAx=2, sngBaseX=10, sngAy=0.5 and sngBaseY=20 give (110, 250).
    ''' </summary>
    Public Sub PlotTeikou(ByRef objTarget As PictureBox, ByRef sngMaxSeiatu As Single, ByRef sngBaseX As Single, ByRef sngBaseY As Single, ByRef sngAx As Single, ByRef sngAy As Single, ByRef sngMstQ() As Single, ByRef sngMstP() As Single, ByRef intDrawWidth As Short, ByRef intDuct As Short, ByRef strHinban As String, ByRef intRASA As Short, ByRef sngQ0 As Single, ByRef intCalcSw As Short, ByRef intDrawStyle As Short, ByRef sngCalcQ As Single, ByRef sngCalcP As Single)

        Dim gr As System.Drawing.Graphics

        Dim SCALE_X_MAX As Short
        SCALE_X_MAX = 280
        Dim SCALE_Y_MAX As Short
        SCALE_Y_MAX = 578
        Dim intCnt As Short
        intCnt = 0

        Dim p As System.Drawing.Pen
        Dim dp As System.Drawing.Pen
        Dim dblX As Double
        Dim sngQA As Single
        Dim i As Short
        Dim sngQB As Single
        Dim sngH As Single
        Dim sngK As Single
        Dim sngX As Single
        Dim sngY As Single
        Dim XA, YA As Single
        Dim XB, YB As Single

        XA = 0
        YA = 0
        XB = 0
        YB = 0

        ' sngMstQ must hold at least one element or this read throws.
        sngQA = sngMstQ(0)

        Dim intQ_MAX As Integer
        intQ_MAX = gsngMaxFuryo
        Dim sngScaleMnQ As Single   'Qの変化率(ｲﾝﾗｲﾝ）

        Dim sngScaleOfX As Short

        If intDuct = 0 Then
            sngScaleOfX = 280
        ElseIf intDuct = 1 Then
            sngScaleOfX = 100
        Else
            sngScaleOfX = 10
        End If

        Dim intX As Short
        Dim intY As Short
        Dim intNextX As Short
        Dim intNextY As Short
        ' ********************計算方法追加********************

        sngScaleMnQ = (intQ_MAX - sngQA) / (mintPQ_CNT * 2)

        Dim y2 As Double

        Dim n As Integer
        Dim n2 As Integer
        Dim x1 As String
        Dim n3 As Integer

        Dim sngMstS As Single
        Dim sngMasX As Single
        Dim sngMasSA As Single
        Dim sngMasP As Single

        Dim intDevCnt As Short

        Dim intSagyoFlg As Short

        Dim sngStartNo As Single
        Dim sngStartP As Single
        Dim sngStartType As Single
        Dim dblDMasPaX As Double

        Dim X As Single
        Dim Y As Single
        Dim sngXA As Single
        Dim sngYA As Single

        Dim temp As Single

        Dim sngX1 As Single
        Dim sngY1 As Single

        Dim strHinban_R As String

        Dim intSA_ALL As Short
        Dim intBranch As Short
        Dim strRASAFilter As String

        Dim sngCheckD As Single

        Dim intNext As Short

        Dim strFilterNo As String

        '------------------H15.10.22
        Dim intRoopCnt As Short
        '------------------
        ' **************************************************
        ' 性能線描画・初期化
        ' **************************************************
        XA = 0
        YA = 0
        sngXA = 0
        sngYA = 0

        sngQA = sngMstQ(0)
        sngX = sngQA

        gr = System.Drawing.Graphics.FromImage(objTarget.Image)
        '2004/09/01
        If objTarget.Name = "picPQ_1" Then
            gr.ScaleTransform(SCALE_Y_MAX / 320, objTarget.Height / 320)    '座標系変換
        Else
            gr.ScaleTransform(objTarget.Width / 320, objTarget.Height / 320)    '座標系変換
        End If

        '線の幅を設定する
        p = New Pen(Color.Blue)
        p.Width = intDrawWidth

        ' Any other style keeps the solid blue pen created above.
        Select Case intDrawStyle
            Case 0
                p.DashStyle = Drawing2D.DashStyle.Solid
                p.Color = Color.Blue
            Case 1
                p.DashStyle = Drawing2D.DashStyle.DashDot
                p.Color = Color.Magenta
            Case 2
                p.DashStyle = Drawing2D.DashStyle.Dash
                p.Color = Color.Magenta
        End Select

        dp = New Pen(Color.Black)
        dp.Width = intDrawWidth
        dp.Width = 2
        dp.DashStyle = Drawing2D.DashStyle.Dash


        ' **************************************************
        ' 特性線描画
        ' **************************************************
        sngX = gdblCalcZX(0)
        sngY = gdblCalcZY(0)

        dblX = 0

        ' Only sample indices 1 to 49 are drawn, even though CalcTeikouGF fills up to 500.
        For i = 1 To 49

            ' A zero XA or YA means no start point yet, so the line begins at sample 0, which
            ' CalcTeikouGF leaves at zero pressure.
            If XA = 0 Then XA = sngX * sngAx + sngBaseX
            If YA = 0 Then YA = 320 - (sngY * sngAy + sngBaseY)

            ' When the calculated Q lies strictly between the last drawn Q and the next sample,
            ' that point is drawn first. Decrementing i revisits the same sample next pass, and
            ' since dblX is now sngCalcQ the test fails and the sample is drawn. Example: samples
            ' 100 and 200 with sngCalcQ 150 draw 100, 150, 200.
            If sngCalcQ > dblX And sngCalcQ < gdblCalcZX(i) Then '１派計算
                sngX = sngCalcQ
                sngY = sngCalcP
                i = i - 1
            Else
                sngX = gdblCalcZX(i)
                sngY = gdblCalcZY(i)
            End If

            System.Diagnostics.Debug.Print("Q=" & sngX & " P=" & sngY)

            '***************************************************
            If sngX < dblX Then
                Exit For
            End If

            ' A point with no pressure still advances dblX but draws nothing, and the start point
            ' stays where it was.
            If sngY > 0 Then
                XB = sngX * sngAx + sngBaseX
                YB = 320 - (sngY * sngAy + sngBaseY)
                gr.DrawLine(p, New Point(XA, YA), New Point(XB, YB))
                XA = XB
                YA = YB

                dblX = sngX
            Else
                dblX = sngX
            End If

        Next i

        gr.Dispose()

        p.Dispose()
        dp.Dispose()

    End Sub

    ''' <summary>
    ''' Scales one curve to the reference point: sngHi is sngP0 divided by the value Cal_Pv gives at
    ''' sngQ0. Each sample Q is then passed through Cal_Fusoku, Cal_Pv and Cal_AtuBu with that
    ''' ratio. The arrays are the caller's and must hold at least 501 elements.
    ''' </summary>
    Public Sub CalcTeikouGF(ByVal sngQ0 As Single, ByVal sngP0 As Single, ByRef gdblCalcZX() As Double, ByRef gdblCalcZY() As Double, ByVal sngMaxSeiatu As Single)

        Dim intCnt As Short
        Dim dblX As Double
        Dim sngSeiatu As Single
        Dim sngK0 As Single
        Dim sngP As Single
        Dim sngQ As Single
        Dim sngAtuBu As Single
        Dim sngHi As Single

        Dim sngFuSoku As Single

        sngSeiatu = 1
        sngFuSoku = 0
        sngP = 0
        sngAtuBu = 0
        sngHi = 0
        intCnt = 0

        sngFuSoku = Cal_Fusoku(sngQ0, sngSeiatu)
        sngP = Cal_Pv(sngFuSoku)
        sngHi = sngP0 / sngP
        sngQ = gdblCalcZX(0)
        sngK0 = 0

        dblX = 0   '初期値
        intCnt = 0

        ' Clearing first means entry 0 and every entry after a stop stay zero, which PlotTeikou
        ' treats as "do not draw".
        For intCnt = 0 To 500
            gdblCalcZY(intCnt) = 0
        Next

        For intCnt = 1 To 500

            sngQ = gdblCalcZX(intCnt)

            sngK0 = gdblCalcZY(intCnt)

            ' Stops at the first Q lower than the previous one, the same end-of-data rule
            ' PlotTeikou uses.
            If sngQ < dblX Then Exit For

            sngFuSoku = Cal_Fusoku(sngQ, sngSeiatu)
            sngP = Cal_Pv(sngFuSoku)

            sngAtuBu = Cal_AtuBu(sngHi, sngP)

            '最大値を越えている場合は抜ける
            If sngAtuBu > sngMaxSeiatu Then
                gdblCalcZY(intCnt) = 0
                Exit For
            End If

            gdblCalcZY(intCnt) = sngAtuBu

            dblX = sngQ   '帰ってきたQをデータとする

        Next

    End Sub

    ''' <summary>
    ''' Computes 1.3 * ((a*b)^5 / (a+b)^2)^0.125 with a and b as sun2 and sun3 divided by 1000. That
    ''' equals the 1.3 (ab)^0.625 / (a+b)^0.25 equivalent-diameter form for rectangular ducts. For
    ''' 200 and 200 this gives about 0.2187, and the result is 219.
    ''' </summary>
    Public Function Cal_De3(ByRef sun2 As Short, ByRef sun3 As Short) As Short

        Dim A, B, tmp As Double
        Dim dblDe3 As Double

        tmp = sun2 / 1000
        A = tmp * (sun3 / 1000)
        A = System.Math.Pow(A, 5)
        B = tmp + (sun3 / 1000)
        B = System.Math.Pow(B, 2)

        ' A zero side, or sides that sum to zero, returns 0 before the power and the division.
        If A = 0 Or B = 0 Then Cal_De3 = 0 : Exit Function

        dblDe3 = 1.3 * (A / B) ^ 0.125

        ' Rounds up after scaling back by 1000, so any fractional part adds one: 218.7 becomes
        ' 219, while an exact 219.0 stays 219.
        If (dblDe3) * 1000 - Int((dblDe3) * 1000) > 0 Then
            dblDe3 = Int((dblDe3) * 1000) + 1
        Else
            dblDe3 = Int((dblDe3) * 1000)
        End If

        Cal_De3 = CIntSafty(dblDe3)

    End Function

    ''' <summary>
    ''' Returns 1 when the first matching tbl_Hontai row has dc equal to 1 or -1, and 0 for any
    ''' other value or when no row matches.
    ''' </summary>
    Public Function IsDCFlg(ByVal strHinban As String) As Short
        Dim DCFlg As Short
        Dim strMainPN As String
        strMainPN = GetMainPN(strHinban)
        DCFlg = 0  '0-1

        IsDCFlg = 0

        ' Single quotes are doubled so the part number stays inside the SQL string literal.
        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strMainPN, "'", "''") & "'"
        gdbRDMst = gcmdMst.ExecuteReader

        If gdbRDMst.HasRows Then
            Do While gdbRDMst.Read()
                DCFlg = CIntSafty(gdbRDMst.Item("dc").ToString)
                Select Case DCFlg
                    Case -1, 1
                        DCFlg = 1
                    Case Else
                        DCFlg = 0
                End Select
                ' Only the first row is read.
                Exit Do
            Loop
        End If
        ' The shared reader is closed before returning so gcmdMst can run its next query.
        gdbRDMst.Close()
        IsDCFlg = DCFlg
        Exit Function

    End Function
End Module
