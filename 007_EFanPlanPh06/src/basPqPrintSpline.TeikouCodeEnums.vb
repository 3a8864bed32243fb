' Draws a fan's resistance curve onto a picture box image, fills that curve's static-pressure
' points, and supplies helpers for a rectangular duct's equivalent diameter and a DC-model flag
' read from tbl_Hontai. CalcTeikouGF takes an airflow array and writes a pressure for each index,
' stopping once airflow decreases or the pressure passes the given limit, and leaves zero after
' that point. PlotTeikou reads basSpline.gdblCalcZX/ZY from index 0 through 49 and joins the
' points with positive pressure into a polyline. It also splices in the clicked point where that
' point falls. The enums name column or field positions, numbered from 0 upward.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Partial Module basPqPrintSpline

    Public Structure DEV_51
        Dim SW As Short
        Dim R_QD As Single
        ''' <summary>
        ''' In VB an As clause applies to every name in the list, so R_QK1 and R_QK2 are both
        ''' Single.
        ''' </summary>
        Dim R_QK1, R_QK2 As Single
    End Structure

    '================================================================
    '機能      :予測値をプロットする
    '
    '機能説明  :
    '
    '返り値    :なし
    '
    '引数      : ･描写先のピクチャボックス
    '          : ･縦軸静圧上限値
    '          : ･X座標に加える値(sngBaseX)
    '          : ･Y座標に加える値(sngBaseY)
    '          : ･X倍率(sngAx)
    '          : ･Y倍率(sngAy)
    '          : ･結果セット（主風量)
    '          : ･結果セット（主静圧)
    '          : ･描写する線の太さ
    '          : ･管種(0:亜鉛 1:中 2:新)
    '          : ･品番
    '          : ･RA/SA
    '          : ･必要風量
    '          : ･計算スイッチ
    '          : ･描写する線のスタイル(0:実線 1:1点鎖線 2:破線)
    '          : ･クリックされた点の中で一番近いものの必要風量
    '          : ･クリックされた点の中で一番近いものの必要静圧
    '================================================================
    Public Sub PlotTeikou(ByRef objTarget As PictureBox, _
                       ByRef sngMaxSeiatu As Single, _
                       ByRef sngBaseX As Single, _
                       ByRef sngBaseY As Single, _
                       ByRef sngAx As Single, _
                       ByRef sngAy As Single, _
                       ByRef sngMstQ() As Single, _
                       ByRef sngMstP() As Single, _
                       ByRef intDrawWidth As Short, _
                       ByRef intDuct As Short, _
                       ByRef strHinban As String, _
                       ByRef intRASA As Short, _
                       ByRef sngQ0 As Single, _
                       ByRef intCalcSw As Short, _
                       ByRef intDrawStyle As Short, _
                       ByRef sngCalcQ As Single, _
                       ByRef sngCalcP As Single)

        Dim grfTarget As Graphics
        Dim lngZX_SIZE As Short = 280
        Dim lngPicX_HEI As Short = 578
        Dim lngPanelP As Short

        ' Both names are Pen, because the As clause covers both.
        Dim mcolorGraph, mcolorZako As Pen  '描画する線の色
        Dim dblBefPva As Double
        Dim sngX_ As Single     '風量
        Dim lngQ_LIMIT As Integer
        Dim lngDA As Single
        Dim sngY_ As Single     '静圧
        Dim sngX_MAG As Single
        Dim sngTargetX As Single
        ' sngPva1 and sngTARGET_Y hold the previous point in the 320-unit drawing space, and zero
        ' means the point is not yet set.
        Dim sngPva1 As Single = 0   '前の点のX座標
        Dim sngZX As Single     '主風量
        Dim sngTargetY As Single
        Dim sngTARGET_Y As Single = 0   '前の点のY座標
        Dim sngKago1 As Single = 0
        Dim intI As Short

        lngPanelP = 0
        sngZX = 0

        lngDA = sngMstQ(0)
        lngQ_LIMIT = CInt(gsngMaxFuryo)

        If intDuct = 0 Then
            lngZX_SIZE = 280
        ElseIf intDuct = 1 Then
            lngZX_SIZE = 100
        Else
            lngZX_SIZE = 10
        End If

        sngX_MAG = (lngQ_LIMIT - lngDA) / (mintPQ_CNT * 2)

        '初期化
        sngPva1 = 0
        sngTARGET_Y = 0
        sngZX = 0
        sngKago1 = 0

        lngDA = sngMstQ(0)
        sngX_ = lngDA
        ' Drawing goes onto the image bitmap, so objTarget.Image must already be set.
        grfTarget = Graphics.FromImage(objTarget.Image)

        ' The logical space is 320 by 320 units. For example, a height of 640 pixels gives a Y
        ' factor of 2. picPQ_1 always uses a fixed width of 578 rather than its actual width.
        If objTarget.Name = "picPQ_1" Then
            grfTarget.ScaleTransform(CSng(lngPicX_HEI / 320), CSng(objTarget.Height / 320))
        Else
            grfTarget.ScaleTransform(CSng(objTarget.Width / 320), CSng(objTarget.Height / 320))
        End If

        mcolorGraph = New Pen(Color.Blue)
        mcolorGraph.Width = intDrawWidth

        ' Any other style value keeps the default solid blue pen.
        Select Case intDrawStyle
        Case 0  '実線
            mcolorGraph.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            mcolorGraph.Color = Color.Blue
        Case 1  '1点鎖線
            mcolorGraph.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot
            mcolorGraph.Color = Color.Magenta
        Case 2  ' 破線
            mcolorGraph.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
            mcolorGraph.Color = Color.Magenta
        End Select

        mcolorZako = New Pen(Color.Black)

        mcolorZako.Width = intDrawWidth
        mcolorZako.Width = CSng(2)

        mcolorZako.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash

        ' The curve starts at index 0. When CalcTeikouGF produced the pressures, index 0 is 0, so
        ' the first point sits on the baseline at 320 - sngBaseY.
        sngX_ = CSng(basSpline.gdblCalcZX(0))
        sngY_ = CSng(basSpline.gdblCalcZY(0))

        dblBefPva = 0
        For intI = 1 To 49 '計算結果のとり出し

            If sngPva1 = 0 Then
                sngPva1 = sngX_ * sngAx + sngBaseX
            End If
            If sngTARGET_Y = 0 Then
                sngTARGET_Y = (320 - (sngY_ * sngAy + sngBaseY))
            End If

            ' This splices the clicked point in by airflow order. Suppose the previous X is 100,
            ' ZX(intI) is 150 and sngCalcQ is 120. The point (120, sngCalcP) is drawn, and intI is
            ' stepped back so the same index is used again. On that pass dblBefPva is 120, so the
            ' test fails and ZX(intI) is drawn.
            If sngCalcQ > dblBefPva And sngCalcQ < basSpline.gdblCalcZX(intI) Then
                sngX_ = sngCalcQ
                sngY_ = sngCalcP
                intI = intI - 1
            Else
                sngX_ = CSng(basSpline.gdblCalcZX(intI))
                sngY_ = CSng(basSpline.gdblCalcZY(intI))
            End If


            Debug.Print("Q=" & sngX_ & " P=" & sngY_)

            If sngX_ > lngQ_LIMIT Then
            End If
            ' A drop in airflow marks the end of valid data, the same rule CalcTeikouGF uses.
            If sngX_ < dblBefPva Then
                Exit For
            End If
            ' Points with zero or negative pressure are not drawn, but they still advance
            ' dblBefPva. The next drawn segment therefore starts from the last plotted point and
            ' spans the gap.
            If sngY_ > 0 Then
                sngTargetX = sngX_ * sngAx + sngBaseX
                sngTargetY = 320 - (sngY_ * sngAy + sngBaseY)

                grfTarget.DrawLine(mcolorGraph, New Point(CInt(sngPva1), CInt(sngTARGET_Y)), New Point(CInt(sngTargetX), CInt(sngTargetY)))
                sngPva1 = sngTargetX
                sngTARGET_Y = sngTargetY
                dblBefPva = CDbl(sngX_)

            Else
                dblBefPva = CDbl(sngX_)
            End If

        Next intI

        ' The graphics object and both pens are disposed here because each is created on every
        ' call.
        grfTarget.Dispose()

        mcolorGraph.Dispose()
        mcolorZako.Dispose()

    End Sub

    '================================================================
    '機能      ：抵抗曲線の座標算出
    '
    '機能説明  :
    '
    '返り値    :なし
    '
    '引数      : 制御開始点の必要風量
    '          : 制御開始点の静圧
    '          : 計算値の配列（風量）
    '          : 計算値の配列（静圧）
    '          : 静圧上限値
    '================================================================
    Public Sub CalcTeikouGF(ByVal sngQ0 As Single, _
                        ByVal sngP0 As Single, _
                        ByRef gdblCalcZX() As Double, _
                        ByRef gdblCalcZY() As Double, _
                        ByVal sngMaxSeiatu As Single)

        Dim intCount As Short
        Dim dblBefQv As Double
        Dim p_aru As Single = 1
        Dim Pv As Single
        Dim sngQ1 As Single
        Dim sngQv As Single = 0
        Dim t_GAISU As Single = 0
        Dim sngPV_A As Single
        Dim p_GF As Single = 0

        Pv = 0
        intCount = 0


        sngQv = Cal_Fusoku(sngQ0, p_aru)
        Pv = Cal_Pv(sngQv)

        ' p_GF is the ratio of the control-start pressure sngP0 to the Cal_Pv value at sngQ0.
        ' Cal_AtuBu combines it with each point's Cal_Pv value.
        p_GF = sngP0 / Pv
        sngQ1 = CSng(gdblCalcZX(0))
        sngPV_A = 0
        dblBefQv = 0
        intCount = 0
        ' Both arrays need at least 501 elements. Clearing them first makes every entry past the
        ' stopping index read as zero, and index 0 is never filled.
        For intCount = 0 To 500
            gdblCalcZY(intCount) = 0
        Next

        For intCount = 1 To 500
            sngQ1 = CSng(gdblCalcZX(intCount))
            sngPV_A = CSng(gdblCalcZY(intCount))
            ' The loop stops at the first airflow that is lower than the previous one.
            If sngQ1 < dblBefQv Then
                Exit For
            End If

            sngQv = Cal_Fusoku(sngQ1, p_aru)
            Pv = Cal_Pv(sngQv)

            t_GAISU = Cal_AtuBu(p_GF, Pv)

            ' The first pressure above the limit is stored as zero and ends the curve, so
            ' PlotTeikou skips it.
            If t_GAISU > sngMaxSeiatu Then
                gdblCalcZY(intCount) = 0
                Exit For
            End If

            gdblCalcZY(intCount) = t_GAISU
            dblBefQv = sngQ1
        Next

    End Sub

    '================================================================
    '機能      ：矩形ダクトの相当直径を算出する
    '
    '引数      : 辺の長さ(mm)
    '          : 辺の長さ(mm)
    '
    '返り値    :相当直径(mm)
    '================================================================
    Public Function Cal_De3(ByRef sun2 As Short, ByRef sun3 As Short) As Short
        Dim dblA As Double = sun2 / 1000
        Dim dblNum, dblDen As Double
        Dim dblB As Double = sun3 / 1000
        ' The equivalent diameter is 1.3 * ((a*b)^5 / (a+b)^2)^(1/8), with the sides converted
        ' from mm to m.
        dblNum = (dblA * dblB) ^ 5
        dblDen = (dblA + dblB) ^ 2
        Dim dblDe As Double

        ' A zero side length makes the numerator zero, and the function returns 0.
        If dblNum = 0 Or dblDen = 0 Then
            Return 0
        Else
            dblDe = 1.3 * (dblNum / dblDen) ^ 0.125
            ' The result is rounded up to a whole mm. For a 200 x 200 duct, De is about 0.21863 m,
            ' which gives 218.63 and becomes 219.
            If dblDe * 1000 - Int(dblDe * 1000) > 0 Then
                dblDe = Int(dblDe * 1000) + 1
            Else
                dblDe = Int(dblDe * 1000)
            End If
            Return CIntSafty(dblDe)
        End If
    End Function

    '================================================================
    '機能      ：DC機種かどうかを取得する
    '
    '引数      : 品番
    '
    '返り値    :1:DC 0:DC以外
    '================================================================
    Public Function IsDCFlg(ByVal strHinban As String) As Short
        Dim intDC As Short
        Dim intRet As Short
        Dim strMainPN As String = GetMainPN(strHinban)

        intDC = 0
        intRet = 0

        ' Single quotes in the main product number are doubled so the SQL string literal stays
        ' intact.
        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strMainPN, "'", "''") & "'"
        gdbRDMst = gcmdMst.ExecuteReader()

        ' When no row matches, the result stays 0.
        If Not gdbRDMst.HasRows Then
        Else
            Do While gdbRDMst.Read()
                intDC = CIntSafty(gdbRDMst("dc").ToString())
                ' A dc value of -1 or 1 maps to 1, and any other value maps to 0.
                Select Case intDC
                    Case -1, 1
                        intDC = 1
                    Case Else
                        intDC = 0
                End Select
                ' Only the first matching row is read.
                Exit Do
            Loop
        End If

        ' The reader is shared at module level and is closed before returning.
        gdbRDMst.Close()

        intRet = intDC
        Return intRet
    End Function

    ''' <summary>
    ''' The members take the values 0 through 6 in declaration order.
    ''' </summary>
    Public Enum BuzaiCode As Integer
        bQ0
        bDsize
        bQs
        bPv
        bMas0
        bPr
        bHinban
    End Enum


    ''' <summary>
    ''' The members take the values 0 through 6 in declaration order.
    ''' </summary>
    Public Enum DuctCode As Integer
        dDlen
        dMas
        dMas0
        dDpos
        dPr
        dHinban
        dMasSyu

    End Enum

    ''' <summary>
    ''' The members run consecutively from 0 (Floor) to 12 (PlanNo), so reordering them shifts every
    ''' later index.
    ''' </summary>
    Public Enum DuctKisyuTextMatrixIndex As Integer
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
    ''' The members run from 0 (key) to 10 (Data) in declaration order.
    ''' </summary>
    Public Enum PQCode As Integer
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

End Module

''' <summary>
''' A plain holder with public fields for a position, a type string and a mouse pointer value, and
''' no behavior of its own.
''' </summary>
Friend Class SizeHandle
    Public lngX As Integer
    Public lngY As Integer
    Public strType As String
    Public intMousePointer As Short
End Class
