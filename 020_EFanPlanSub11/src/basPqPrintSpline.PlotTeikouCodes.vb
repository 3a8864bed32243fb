' Enums that name column and field indexes, a small parameter structure, and the routines that
' compute and draw a resistance curve. CalcTeikouGF fills a pressure array for the Q values
' already in the X array, scaling from one reference point. PlotTeikou then reads the module-level
' gdblCalcZX and gdblCalcZY arrays and draws them as line segments into a picture box's image, so
' those arrays must be filled first. Cal_De3 computes a duct size from width and height. IsDCFlg
' reads a DC flag through the shared gcmdMst command and gdbRDMst reader.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Diagnostics ' Debug.Printなどのデバックに使用

Partial Module basPqPrintSpline

    ''<summary>DEV-5用ENUM</summary>
    ''<remarks></remarks>
    Public Enum DuctCode
        dDlen = 0
        dMas = 1
        dMas0 = 2
        dDpos = 3
        dPr = 4
        dHinban = 5
        dMasSyu = 6
    End Enum
    '***********************************************************************************
    ''' <summary>DEV-6用ENUM</summary>
    ''' <remarks></remarks>
    Public Enum BuzaiCode
        bQ0 = 0
        bDsize = 1
        bQs = 2
        bPv = 3
        bMas0 = 4
        bPr = 5
        bHinban = 6
    End Enum

    '***********************************************************************************
    ''' <summary>JIS寸法取得用DEV</summary>
    ''' <remarks>JIS寸法取得用DEV</remarks>
    Public Structure DEV_51
        ''' <summary>スイッチ</summary>
        ''' <remarks>スイッチ初期化は毎回行う事(i.e. 1もしくは0をセットすること)</remarks>
        Public SW As Short
        ''' <summary>電圧(QD)</summary>
        ''' <remarks></remarks>
        Public R_QD As Single
        ''' <summary>電流(QK1)</summary>
        ''' <remarks></remarks>
        Public R_QK1 As Single
        ''' <summary>電流(QK2)</summary>
        ''' <remarks></remarks>
        Public R_QK2 As Single
    End Structure

    '***********************************************************************************
    Public Enum DuctKisyuTextMatrixIndex
        mcintDuctKisyuIdx_Floor = 0
        mcintDuctKisyuIdx_ProductNo = 1
        mcintDuctKisyuIdx_A1 = 2
        mcintDuctKisyuIdx_A2 = 3
        mcintDuctKisyuIdx_RAQ1 = 4
        mcintDuctKisyuIdx_RAP1 = 5
        mcintDuctKisyuIdx_SAQ1 = 6
        mcintDuctKisyuIdx_SAP1 = 7
        mcintDuctKisyuIdx_SA = 8
        mcintDuctKisyuIdx_effectk = 9
        mcintDuctKisyuIdx_GroupNo = 10
        mcintDuctKisyuIdx_NotiType = 11
        mcintDuctKisyuIdx_PlanNo = 12
    End Enum


    '***********************************************************************************
    ''' <summary>PQ図用パラメータ用ENUM</summary>
    ''' <remarks></remarks>
    Public Enum PQCode
        key = 0 ' DT_PQ_DATA->KEY　項目インデックス
        Hinban = 1 ' DT_PQ_DATA->HINBAN　項目インデックス
        Filter1 = 2 ' DT_PQ_DATA->ファンフィルタ小　項目インデックス
        Filter2 = 3 ' DT_PQ_DATA->ファンフィルタ大　項目インデックス
        EA = 4
        Noti = 5
        Gril = 6
        Hz = 7
        QPA = 8
        DCnt = 9
        Data = 10 ' DT_PQ_DATA->データ　項目インデックス

    End Enum

    '***********************************************************************************

    '***********************************************************************************
    ''<summary>抵航表プロット</summary>
    ''<remarks></remarks>
    Public Sub PlotTeikou(ByRef objTarget As System.Windows.Forms.PictureBox, _
                                ByRef sngMaxSeiatu As Single, _
                                ByRef sngBaseX As Single, _
                                ByRef sngBaseY As Single, _
                                ByRef sngAx As Single, _
                                ByRef sngAy As Single, _
                                ByRef sngMstQ() As Single, _
                                ByRef sngMstP() As Single, _
                                ByRef intDrawWidth As Int16, _
                                ByRef intDuct As Int16, _
                                ByRef strHinban As String, _
                                ByRef intRASA As Int16, _
                                ByRef sngQ0 As Single, _
                                ByRef intCalcSw As Int16, _
                                ByRef intDrawStyle As Int16, _
                                ByRef sngCalcQ As Single, _
                                ByRef sngCalcP As Single)

        Dim intQSA As Integer ' 最大 角形ダクト風量
        Dim sngStepQ As Single ' プロット間隔
        Dim intW As Single
        Dim i As Single
        Dim j As Short
        Dim sngPx1 As Single
        Dim sngPy1 As Single
        Dim sngPx2 As Single
        Dim sngPy2 As Single
        Dim sngQ As Single
        Dim sngP As Single

        Dim sngPmax As Short = 280    'グラフの表示領域全体(未使用)
        Dim sngQmax As Short = 578    'ｘ軸の最大座標

        Dim intCount As Short

        Dim intDuctSA As Short
        Dim sngPav As Single
        Dim sngPre As Single
        Dim sngLastQ As Single
        Dim sngLastP As Single

        intCount = 0
        sngPx1 = 0
        sngPy1 = 0
        sngPx2 = 0
        sngPy2 = 0
        sngQ = sngMstQ(0)


        ' Assigning to an Integer rounds gsngMaxFuryo to a whole number.
        intQSA = gsngMaxFuryo

        '選択されているダクトの最大風量を得ます
        If intDuct = 0 Then
            intDuctSA = 280
        ElseIf intDuct = 1 Then
            intDuctSA = 100
        Else
            intDuctSA = 10
        End If


        '   グラフのカウント間隔

        sngStepQ = (intQSA - sngQ) / (mintPQ_CNT * 2)

        '   グラフのカウント間隔 ■


        sngPx1 = 0
        sngPy1 = 0
        sngPx2 = 0
        sngPy2 = 0
        sngQ = sngMstQ(0)
        sngLastQ = sngQ


        Dim objGraphics As Graphics

        ' Drawing goes into the bitmap held by objTarget.Image, so the picture box must already
        ' have an image, and the lines stay in that bitmap after the Graphics is disposed.
        objGraphics = Graphics.FromImage(objTarget.Image)
        '*******************************************************************************************************
        If objTarget.Name = "picPQ_1" Then
            objGraphics.ScaleTransform(sngQmax / 320, objTarget.Height / 320) ',停止中のプロットのピクチャーボックスも統一
        Else
            objGraphics.ScaleTransform(objTarget.Width / 320, objTarget.Height / 320) ',走行中のプロットのピクチャーボックスも統一
        End If

        '*******************************************************************************************************
        Dim g_Pen As New Pen(System.Drawing.Color.Blue) '，変数に生成
        ' Style 0 gives a solid blue line, 1 a magenta dash-dot line and 2 a magenta dashed line.
        ' Any other value keeps the solid blue pen created above.
        Select Case intDrawStyle
            Case 0
                g_Pen.Dispose()
                g_Pen = New Pen(System.Drawing.Color.Blue)
                g_Pen.DashStyle = Drawing2D.DashStyle.Solid
            Case 1
                g_Pen.Dispose()
                g_Pen = New Pen(System.Drawing.Color.Magenta)
                g_Pen.DashStyle = Drawing2D.DashStyle.DashDot
            Case 2
                g_Pen.Dispose()
                g_Pen = New Pen(System.Drawing.Color.Magenta)
                g_Pen.DashStyle = Drawing2D.DashStyle.Dash
        End Select
        g_Pen.Width = intDrawWidth

        Dim g_Pen2 As New Pen(System.Drawing.Color.Black) '，変数に生成
        g_Pen2.Width = intDrawWidth
        g_Pen2.Width = 2
        g_Pen2.DashStyle = Drawing2D.DashStyle.Dash

        ' The curve starts at index 0 of the computed arrays. The loop then joins it to points 1
        ' to 49.
        sngQ = gdblCalcZX(0)
        sngP = gdblCalcZY(0)

        Dim sngPreQ As Double = 0
        Dim sngPreP As Double = 0

        For j = 1 To 49 ' プロット(本番)
            ' A zero start coordinate is read as not yet set, so the first point is computed from
            ' sngQ and sngP here. A point that really lands on x = 0 would also be recomputed.
            If sngPx1 = 0 Then ' 例外処理
                sngPx1 = (sngQ * sngAx) + sngBaseX
            End If

            If sngPy1 = 0 Then ' 例外処理
                ' Y is flipped against the 320-unit height so that larger pressure plots higher.
                ' For example, P = 100, Ay = 1 and BaseY = 20 give y = 200.
                sngPy1 = 320 - ((sngP * sngAy) + sngBaseY)
            End If

            ' The operating point (sngCalcQ, sngCalcP) is put into the curve when it falls
            ' strictly between the previous Q and the next table Q. Decrementing j makes the same
            ' table point come up again on the next pass. By then sngPreQ equals sngCalcQ, so the
            ' test fails and the table point is drawn.
            If (sngCalcQ > sngPreQ And sngCalcQ < gdblCalcZX(j)) Then
                sngQ = sngCalcQ
                sngP = sngCalcP
                j = j - 1
            Else
                sngQ = gdblCalcZX(j)
                sngP = gdblCalcZY(j)
            End If
            Debug.Print("Q=" + CStr(sngQ) + " P=" + CStr(sngP))


            If sngQ > intQSA Then
            End If
            ' A Q smaller than the previous one, such as trailing zeros after the filled part of
            ' the array, ends the curve.
            If sngQ < sngPreQ Then
                Exit For ' スプライン計算していない領域ならループ終了
            End If
            ' Points with zero or negative pressure are not drawn and leave the start point where
            ' it was. The next positive point is therefore joined to the last drawn point, while
            ' sngPreQ still moves forward.
            If sngP > 0 Then
                sngPx2 = (sngQ * sngAx) + sngBaseX
                sngPy2 = 320 - ((sngP * sngAy) + sngBaseY)

                ' Point takes integer coordinates, so the Single values are rounded when converted
                ' under Option Strict Off.
                objGraphics.DrawLine(g_Pen, New Point(sngPx1, sngPy1), New Point(sngPx2, sngPy2))

                sngPx1 = sngPx2
                sngPy1 = sngPy2


                sngPreQ = sngQ
            Else
                sngPreQ = sngQ
            End If

        Next

        objGraphics.Dispose()

        g_Pen.Dispose()
        g_Pen2.Dispose()
    End Sub


    ''<summary>Gnf用抵抗表計算</summary>
    Public Sub CalcTeikouGF(ByVal sngQ0 As Single, ByVal sngP0 As Single, _
                            ByRef gdblCalcZX() As Double, ByRef gdblCalcZY() As Double, _
                            ByVal sngMaxSeiatu As Single)
        Dim sngRa As Single = 1
        Dim sngFusoku As Single = 0
        Dim sngPv As Single = 0
        Dim sngSeiatu As Single = 0
        Dim sngV0 As Single = 0
        Dim intCntQ As Int16 = 0
        Dim sngPreQ As Double

        '基準点のVを求める
        sngFusoku = Cal_Fusoku(sngQ0, sngRa)
        sngPv = Cal_Pv(sngFusoku)
        sngV0 = sngP0 / sngPv

        'X軸（Q軸）の値がcntQを超えないよう処理
        Dim sngQsave As Single = gdblCalcZX(0)
        Dim sngP As Single = 0

        sngPreQ = 0
        ' Indexes 0 to 500 are cleared, so both arrays need at least 501 elements. Index 0 is
        ' never recomputed and stays 0.
        For intCntQ = 0 To 500
            gdblCalcZY(intCntQ) = 0
        Next

        ''1つずつ計算していく
        For intCntQ = 1 To 500

            sngQsave = gdblCalcZX(intCntQ)
            sngP = gdblCalcZY(intCntQ)

            ' A decreasing Q marks the end of the X data. The pressures from there on stay 0.
            If sngQsave < sngPreQ Then
                Exit Sub
            End If

            '風量から静圧に変換
            sngFusoku = Cal_Fusoku(sngQsave, sngRa)
            sngPv = Cal_Pv(sngFusoku)
            ''合成圧力(Pt)=Pv(速度圧)+PBr(静圧)。
            ''さらに逆算すると PBr(静圧)=Pv(速度圧)-Pt
            sngSeiatu = Cal_AtuBu(sngV0, sngPv)

            '測定PBr(sngP)計算
            If sngSeiatu > sngMaxSeiatu Then
                gdblCalcZY(intCntQ) = 0
                Exit For
            Else
                gdblCalcZY(intCntQ) = sngSeiatu
            End If

            'X軸（Q軸）の値がcntQを超えないよう処理
            sngPreQ = sngQsave
        Next

    End Sub

    ''' <summary>
    ''' Takes the width and height in millimetres, converts them to metres, and returns DE = 1.3 *
    ''' ((W*H)^5 / (W+H)^2)^(1/8) rounded up to whole millimetres. For example, 200 by 200 gives
    ''' about 0.2187 m, which is returned as 219. The result is a Short.
    ''' </summary>
    Public Function Cal_De3(ByRef sun2 As Short, ByRef sun3 As Short) As Short
        Dim sngQS As Double
        Dim sngDE As Double
        Dim sngA As Double
        Dim sngB As Double
        Dim sngW As Double = sun2 / 1000
        Dim sngH As Double = sun3 / 1000
        Dim strDE As String
        sngA = (sngW * sngH) ^ 5
        sngB = (sngW + sngH) ^ 2
        ' A zero width or height makes A zero, and the function returns 0 without evaluating the
        ' formula.
        If sngA = 0 Or sngB = 0 Then
            Cal_De3 = 0
            Exit Function
        End If
        'DE=1.3*(A^5/B^2)^(1/8)
        sngDE = 1.3 * (sngA / sngB) ^ (1 / 8)

        ' Any fractional millimetre rounds up: 218.7 becomes 219, while exactly 219.0 stays 219.
        If (sngDE * 1000) - Int(sngDE * 1000) > 0 Then
            sngDE = Int(sngDE * 1000) + 1
        Else
            sngDE = Int(sngDE * 1000)
        End If

        strDE = sngDE
        Cal_De3 = CIntSafty(strDE)
        sngDE = CDbl(strDE)
    End Function
    ''' <summary>
    ''' Returns 1 when the first tbl_Hontai row for the product's main part number has dc equal to 1
    ''' or -1, so a True read as -1 counts as set. It returns 0 when the value is anything else or
    ''' no row exists. It uses the shared gcmdMst command without opening a connection itself.
    ''' </summary>
    Public Function IsDCFlg(ByVal strHinban As String) As Int16
        ''2012.06.06 No.393 Start
        '運転中の時は、DCモーターに効果が現れなのでDCモータ設定可
        Dim intDcFlg As Int16
        Dim strMainPN As String
        strMainPN = GetMainPN(strHinban)

        '発停時の風量変更(基本MG･･･風量一定とする) 
        Dim lngDC As Int16
        lngDC = 0
        IsDCFlg = 0

        gcmdMst.Parameters.Clear()
        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN=?"
        gcmdMst.Parameters.AddWithValue("@MainPN", If(strMainPN, ""))
        gdbRDMst = gcmdMst.ExecuteReader

        If gdbRDMst.HasRows = False Then
        Else
            Do While gdbRDMst.Read()
                lngDC = CIntSafty(gdbRDMst!dc.ToString())
                If lngDC = -1 OrElse lngDC = 1 Then
                    lngDC = 1
                Else
                    lngDC = 0
                End If
                ' Only the first matching row is considered.
                Exit Do
            Loop
        End If
        ' The shared reader is closed and the parameters cleared so the next query on gcmdMst
        ' starts clean.
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
        ''2012.06.06 No.393 END
        IsDCFlg = lngDC
    End Function
End Module
