' Finds the operating point of a fan against the summed pressure loss of up to five components,
' and draws the combined loss curve. calcYuatu clears the shared arrays and loads each slot's flow
' and pressure knots: from tbl_fan_pq_M, as a flat 50 Pa roof-unit slot, or as a flat 60 Pa GF
' slot. mSplineforYuatu fits each slot with a natural cubic spline, and calcYuatu records the most
' restrictive slot in the _Total fields. mPQ_PlotYuatu then bisects on flow until the fan spline
' meets the summed loss splines, and returns the rounded flow and the loss there, or zeros when no
' crossing exists. Slot 0 must be splined first, because the other slots (except a roof-unit slot
' 2) are sampled at slot 0's flows, so the same index in every Y array refers to the same flow.
Option Strict Off
Option Explicit On

Module basSplineYuatu
    '圧損値計算（尤度）
    Public gstrYuatuBuzai0 As String
    Public gstrYuatuBuzai1 As String
    Public gstrYuatuBuzai2 As String
    Public gstrYuatuBuzai3 As String
    ''' <summary>
    ''' Passed to GetPqPointSpline as the notch argument when the fan curve is fetched.
    ''' </summary>
    Public gintSelectNotchY As Short            'notch
    ''' <summary>
    ''' When 1, slot 4 is filled with a flat 60 Pa loss over slot 0's knot flows and joins the sum.
    ''' </summary>
    Public gintYuatuBuzaiGF As Short            'GF
    ''' <summary>
    ''' Set from IsRoofUnit. When 1 and gstrYuatuBuzai2 is blank, slot 2 becomes a flat 50 Pa loss
    ''' on the fan's own flow knots, and slot 2 replaces slot 0 as the flow reference for the totals
    ''' and the plot.
    ''' </summary>
    Public gintRoofUnit As Short                'ルーフユニット

    ''' <summary>
    ''' One knot of a curve as the spline routines use it; only local arrays in this module are of
    ''' this type.
    ''' </summary>
    Private Structure Point2D
        Dim x As Double '風量
        Dim y As Double '静圧
    End Structure

    ''' <summary>
    ''' Per-slot sampled curve, with the same layout for slots 0 to 4. Except for a roof-unit slot
    ''' 2, index k of slots 1 to 4 holds the loss at the flow in gdblCalcXB0(k), so Y values can be
    ''' added index by index; entries not filled stay 0 from the clear in calcYuatu.
    ''' </summary>
    Public gdblCalcXB0(500) As Double  '計算結果 i点での風量マトリックス(Units of [m3/min])(Plot為のデーター)
    Public gdblCalcYB0(500) As Double  '計算結果 i点での静圧マトリックス(Units of [Pa])  (Plot為のデーター)
    ''' <summary>
    ''' Number of samples mSplineforYuatu actually stored for each slot 0..4; a value above 0 is
    ''' what makes mPQ_PlotYuatu include a slot in the sum.
    ''' </summary>
    Public gintCalcCntB(4) As Short         '計算のカウント

    ''' <summary>
    ''' Knot spacings (H) and second derivatives (U) of slot 0's spline, copied out by
    ''' mSplineforYuatu so that mPQ_PlotYuatu can evaluate the spline again at any flow; slots 1 to
    ''' 4 have matching pairs below.
    ''' </summary>
    Public gdblCalcHB0(500) As Double  'Ｄ0
    Public gdblCalcUB0(500) As Double  'Ｕ0

    Public gdblCalcXB1(500) As Double  '計算結果 i点での風量マトリックス(Units of [m3/min])(Plot為のデーター)
    Public gdblCalcYB1(500) As Double  '計算結果 i点での静圧マトリックス(Units of [Pa])  (Plot為のデーター)

    Public gdblCalcHB1(500) As Double  'Ｄ1
    Public gdblCalcUB1(500) As Double  'Ｕ1

    Public gdblCalcXB2(500) As Double  '計算結果 i点での風量マトリックス(Units of [m3/min])(Plot為のデーター)
    Public gdblCalcYB2(500) As Double  '計算結果 i点での静圧マトリックス(Units of [Pa])  (Plot為のデーター)

    Public gdblCalcHB2(500) As Double  'Ｄ2
    Public gdblCalcUB2(500) As Double  'Ｕ2

    Public gdblCalcXB3(500) As Double  '計算結果 i点での風量マトリックス(Units of [m3/min])(Plot為のデーター)
    Public gdblCalcYB3(500) As Double  '計算結果 i点での静圧マトリックス(Units of [Pa])  (Plot為のデーター)

    Public gdblCalcHB3(500) As Double  'Ｄ3
    Public gdblCalcUB3(500) As Double  'Ｕ3


    Public gdblCalcXB4(500) As Double  '計算結果 i点での風量マトリックス(Units of [m3/min])(Plot為のデーター)
    Public gdblCalcYB4(500) As Double  '計算結果 i点での静圧マトリックス(Units of [Pa])  (Plot為のデーター)

    Public gdblCalcHB4(500) As Double  'Ｄ4
    Public gdblCalcUB4(500) As Double  'Ｕ4

    ''' <summary>
    ''' Raw knots of slot 0, filled from index 0 upward; slots 1 to 4 follow the same form. They
    ''' come from database rows in SetPQPointBuzai, or calcYuatu builds them for the roof-unit and
    ''' GF slots.
    ''' </summary>
    Public gsngMstQB0(50) As Single    'x(i)風量
    Public gsngMstPB0(50) As Single    'y(i)静圧
    ''' <summary>
    ''' Largest knot flow and pressure per slot, and the knot count per slot. A largest flow of 0
    ''' after loading means the component had no rows, and calcYuatu then returns zeros.
    ''' </summary>
    Public gsngMaxFuryoB(5) As Single
    Public gsngMaxSeiatuB(5) As Single
    Public gintPQ_CNTB(5) As Short      '節数
    ''' <summary>
    ''' Values of the limiting slot: the smallest largest-flow among the active slots, with that
    ''' slot's knot and sample counts. The pressure is later replaced by the summed loss at the last
    ''' common sample.
    ''' </summary>
    Public gsngMaxFuryoB_Total As Single
    Public gsngMaxSeiatuB_Total As Single
    Public gintPQ_CNTB_Total As Short      '節数
    Public gintCalcCntB_Total As Short
    Public gsngMstQB1(50) As Single    'x(i)風量
    Public gsngMstPB1(50) As Single    'y(i)静圧
    Public gsngMstQB2(50) As Single    'x(i)風量
    Public gsngMstPB2(50) As Single    'y(i)静圧
    Public gsngMstQB3(50) As Single    'x(i)風量
    Public gsngMstPB3(50) As Single    'y(i)静圧
    Public gsngMstQB4(50) As Single    'x(i)風量
    Public gsngMstPB4(50) As Single    'y(i)静圧

    ''' <summary>
    ''' Loss of each slot at the final rounded operating flow, filled by mPQ_PlotYuatu.
    ''' </summary>
    Public gsngCalcP1(5) As Single
    ''' <summary>
    ''' 1.2 times the fan curve's largest flow and pressure; PlotPipeSplineYuatu stops drawing
    ''' beyond either.
    ''' </summary>
    Public gsngMaxFuryo12 As Single
    Public gsngMaxseiatu12 As Single

    ''' <summary>
    ''' Returns in sngFuryo and sngSeiatu the flow and pressure where the fan curve of strHinban
    ''' meets the summed component losses, or 0 and 0 when a component has no data or no crossing is
    ''' found. The part numbers and flags are read from the module fields, so callers set those
    ''' first.
    ''' </summary>
    Public Sub calcYuatu(ByVal strHinban As String, ByRef sngFuryo As Single, ByRef sngSeiatu As Single)
        '圧損値計算（尤度）

        Dim intHz As Short
        Dim intRASA As Short

        Dim sngMstQ(50) As Single
        Dim sngMstP(50) As Single
        Dim sngMaxFuryoB As Single
        Dim sngMaxSeiatuB As Single

        ' Inflow types 1 and 3 select the SA curves and every other value selects EA. The choice
        ' is kept in the shared SelectRASA, which SetPQPointBuzai also reads.
        Select Case GetInOut(GetKikiFlg_N(strHinban))
            Case 1, 3
                SelectRASA = 1 'ＳＡ
            Case Else
                SelectRASA = 0 'ＥＡ
        End Select

        gintRoofUnit = IsRoofUnit(GetKikiFlg_N(strHinban)) 'ﾙｰﾌﾕﾆｯﾄ 2015/03/06

        '機器選定のPQ線図ポイントを取得
        SetPQPoint(strHinban)

        intHz = L_W.Hz
        intRASA = SelectRASA

        SelectNoti = gintSelectNotchY
        ' Fetches the fan curve knots for the current frequency and SA/EA choice into the local
        ' sngMstQ/sngMstP, with the fan's largest flow and pressure in sngMaxFuryoB/sngMaxSeiatuB.
        Call GetPqPointSpline(SelectNoti, intHz, intRASA, sngMstQ, sngMstP, strHinban, sngMaxFuryoB, sngMaxSeiatuB, 1)

        Dim cntH As Short
        Dim j As Short

        j = 0
        ' Every slot's knots, counts and samples are cleared so that values from an earlier
        ' product cannot enter the sum. mSplineforYuatu leaves skipped samples at these zeros, and
        ' the trailing-zero trim further down depends on that.
        For j = 0 To 49
            gsngMstQB0(j) = 0
            gsngMstPB0(j) = 0

            gsngMstQB1(j) = 0 '追加条件 2015/01/15
            gsngMstPB1(j) = 0 '追加条件 2015/01/15

            gsngMstQB2(j) = 0 '追加条件 2015/01/15
            gsngMstPB2(j) = 0 '追加条件 2015/01/15

            gsngMstQB3(j) = 0 '追加条件 2015/01/15
            gsngMstPB3(j) = 0 '追加条件 2015/01/15

            gsngMstQB4(j) = 0 '追加条件 2015/01/15
            gsngMstPB4(j) = 0 '追加条件 2015/01/15
        Next j

        j = 0
        For j = 0 To 4
            gsngMaxFuryoB(j) = 0 '追加条件 2015/01/15
            gsngMaxSeiatuB(j) = 0 '追加条件 2015/01/15
            gintPQ_CNTB(j) = 0 '追加条件 2015/01/15
            gintCalcCntB(j) = 0 '追加条件 2015/01/15

            gsngCalcP1(j) = 0 '追加条件 2015/01/15
        Next j

        j = 0
        For j = 0 To 499
            gdblCalcXB0(j) = 0 '追加条件 2015/01/15
            gdblCalcYB0(j) = 0 '追加条件 2015/01/15
            gdblCalcHB0(j) = 0 '追加条件 2015/01/15
            gdblCalcUB0(j) = 0 '追加条件 2015/01/15

            gdblCalcXB1(j) = 0 '追加条件 2015/01/15
            gdblCalcYB1(j) = 0 '追加条件 2015/01/15
            gdblCalcHB1(j) = 0 '追加条件 2015/01/15
            gdblCalcUB1(j) = 0 '追加条件 2015/01/15

            gdblCalcXB2(j) = 0 '追加条件 2015/01/15
            gdblCalcYB2(j) = 0 '追加条件 2015/01/15
            gdblCalcHB2(j) = 0 '追加条件 2015/01/15
            gdblCalcUB2(j) = 0 '追加条件 2015/01/15

            gdblCalcXB3(j) = 0 '追加条件 2015/01/15
            gdblCalcYB3(j) = 0 '追加条件 2015/01/15
            gdblCalcHB3(j) = 0 '追加条件 2015/01/15
            gdblCalcUB3(j) = 0 '追加条件 2015/01/15

            gdblCalcXB4(j) = 0 '追加条件 2015/01/15
            gdblCalcYB4(j) = 0 '追加条件 2015/01/15
            gdblCalcHB4(j) = 0 '追加条件 2015/01/15
            gdblCalcUB4(j) = 0 '追加条件 2015/01/15
        Next j

        ' Plot cutoffs: for example, a fan largest flow of 50 gives a flow cutoff of 60.
        gsngMaxFuryo12 = sngMaxFuryoB * 1.2
        gsngMaxseiatu12 = sngMaxSeiatuB * 1.2

        ' Slots are loaded in order 0 to 3. The loss is only defined where every chosen component
        ' has data, so a component with no rows ends the calculation at once with zeros.
        If Trim(gstrYuatuBuzai0) <> "" Then
            j = 0
            Call SetPQPointBuzai(intRASA, gsngMstQB0, gsngMstPB0, gstrYuatuBuzai0, gsngMaxFuryoB, gsngMaxSeiatuB, j)
            If gsngMaxFuryoB(0) = 0 Then sngFuryo = 0 : sngSeiatu = 0 : Exit Sub
        End If
        If Trim(gstrYuatuBuzai1) <> "" Then
            j = 1
            Call SetPQPointBuzai(intRASA, gsngMstQB1, gsngMstPB1, gstrYuatuBuzai1, gsngMaxFuryoB, gsngMaxSeiatuB, j)
            If gsngMaxFuryoB(1) = 0 Then sngFuryo = 0 : sngSeiatu = 0 : Exit Sub
        End If
        If Trim(gstrYuatuBuzai2) <> "" Then
            j = 2
            Call SetPQPointBuzai(intRASA, gsngMstQB2, gsngMstPB2, gstrYuatuBuzai2, gsngMaxFuryoB, gsngMaxSeiatuB, j)
            If gsngMaxFuryoB(2) = 0 Then sngFuryo = 0 : sngSeiatu = 0 : Exit Sub
        End If

        ' Roof unit with no slot 2 part: slot 2 takes the fan's flow knots up to the first one
        ' equal to the fan's largest flow, each at a flat 50 Pa, and those knots also serve as its
        ' samples.
        If gintRoofUnit = 1 Then
            If Trim(gstrYuatuBuzai2) = "" Then
                j = 2
                gintPQ_CNTB(j) = gintCalcCnt
                ' gintPQ_CNTB(2) ends as the index of the matching knot, or as the last index
                ' tried.
                For cntH = 0 To 500
                    If sngMstQ(cntH) = sngMaxFuryoB Then
                        gintPQ_CNTB(j) = cntH
                        Exit For
                    Else
                        gintPQ_CNTB(j) = cntH
                    End If
                    gsngMstQB2(cntH) = sngMstQ(cntH)
                    gsngMstPB2(cntH) = 50
                    If gsngMaxFuryoB(j) < gsngMstQB2(cntH) Then gsngMaxFuryoB(j) = gsngMstQB2(cntH)
                Next cntH
                ' The flat line makes 50 the slot's largest pressure.
                gsngMaxSeiatuB(j) = 50

                For cntH = 0 To gintPQ_CNTB(j)
                    gdblCalcXB2(cntH) = gsngMstQB2(cntH)
                    gdblCalcYB2(cntH) = gsngMstPB2(cntH)
                Next cntH
                gintCalcCntB(j) = gintPQ_CNTB(j)
            End If
        End If

        If Trim(gstrYuatuBuzai3) <> "" Then
            j = 3
            Call SetPQPointBuzai(intRASA, gsngMstQB3, gsngMstPB3, gstrYuatuBuzai3, gsngMaxFuryoB, gsngMaxSeiatuB, j)
            If gsngMaxFuryoB(j) = 0 Then sngFuryo = 0 : sngSeiatu = 0 : Exit Sub
        End If

        ' GF slot: copies slot 0's knot flows at indices 0 to gintPQ_CNTB(0), each with a flat 60
        ' Pa, so its largest flow equals slot 0's.
        If gintYuatuBuzaiGF = 1 Then
            gintPQ_CNTB(4) = gintPQ_CNTB(0)
            gsngMaxFuryoB(4) = gsngMaxFuryoB(0)
            gsngMaxSeiatuB(4) = 60
            For cntH = 0 To gintPQ_CNTB(4)
                gsngMstQB4(cntH) = gsngMstQB0(cntH)
                gsngMstPB4(cntH) = 60
            Next cntH

        End If

        ' Fits the fan curve. mPQ_PlotYuatu later reads the resulting H and U from basSpline, so
        ' this call has to come before it.
        Call mSpline(sngMstQ, sngMstP)

        ' Slot 0 is splined first, because slots 1 to 4 (except a roof-unit slot 2) are evaluated
        ' at the flows it writes into gdblCalcXB0.
        If Trim(gstrYuatuBuzai0) <> "" Then
            j = 0
            Call mSplineforYuatu(gsngMstQB0, gsngMstPB0, j)
        End If
        If Trim(gstrYuatuBuzai1) <> "" Then
            j = 1
            Call mSplineforYuatu(gsngMstQB1, gsngMstPB1, j)
        End If
        If Trim(gstrYuatuBuzai2) <> "" Then
            j = 2
            Call mSplineforYuatu(gsngMstQB2, gsngMstPB2, j)
        End If
        If gintRoofUnit = 1 Then
            If Trim(gstrYuatuBuzai2) = "" Then
                '追加設備なし
                j = 2
                Call mSplineforYuatu(gsngMstQB2, gsngMstPB2, j)
            End If
        End If
        If Trim(gstrYuatuBuzai3) <> "" Then
            j = 3
            Call mSplineforYuatu(gsngMstQB3, gsngMstPB3, j)
        End If
        If gintYuatuBuzaiGF = 1 Then
            j = 4
            Call mSplineforYuatu(gsngMstQB4, gsngMstPB4, j)
        End If

        ' The totals start from slot 0, or from slot 2 for a roof unit. Each later active slot
        ' with a smaller largest flow then takes over as the limit.
        gsngMaxFuryoB_Total = gsngMaxFuryoB(0)
        gintPQ_CNTB_Total = gintPQ_CNTB(0)
        gintCalcCntB_Total = gintCalcCntB(0)
        gsngMaxSeiatuB_Total = gsngMaxSeiatuB(0)

        If gintRoofUnit = 1 Then
            gsngMaxFuryoB_Total = gsngMaxFuryoB(2)
            gintPQ_CNTB_Total = gintPQ_CNTB(2)
            gintCalcCntB_Total = gintCalcCntB(2)
            gsngMaxSeiatuB_Total = gsngMaxSeiatuB(2)
        End If

        If Trim(gstrYuatuBuzai1) <> "" Then
            If gsngMaxFuryoB_Total > gsngMaxFuryoB(1) Then
                gsngMaxFuryoB_Total = gsngMaxFuryoB(1)
                gintPQ_CNTB_Total = gintPQ_CNTB(1)
                gintCalcCntB_Total = gintCalcCntB(1)
                ' Walks back from the sample count while entries are 0, so the total count stops
                ' at the last nonzero flow. For example, a count of 80 with indices 60 to 80 at 0
                ' leaves 60, meaning indices 0..59 can be used.
                For j = gintCalcCntB(1) To 0 Step -1 '追加 2015/01/15
                    If gdblCalcXB1(j) = 0 Then
                        gintCalcCntB_Total = j
                    Else
                        Exit For
                    End If
                Next
            End If
        End If

        If Trim(gstrYuatuBuzai2) <> "" Then
            If gsngMaxFuryoB_Total > gsngMaxFuryoB(2) Then
                gsngMaxFuryoB_Total = gsngMaxFuryoB(2)
                gintPQ_CNTB_Total = gintPQ_CNTB(2)
                gintCalcCntB_Total = gintCalcCntB(2)
                For j = gintCalcCntB(2) To 0 Step -1 '追加 2015/01/15
                    If gdblCalcXB2(j) = 0 Then
                        gintCalcCntB_Total = j
                    Else
                        Exit For
                    End If
                Next
            End If
        End If

        ' A roof-unit slot 2 with no part only becomes the limit here when no nonzero total flow
        ' has been set yet.
        If gintRoofUnit = 1 Then
            If Trim(gstrYuatuBuzai2) = "" Then
                If gsngMaxFuryoB_Total = 0 Then
                    gsngMaxFuryoB_Total = gsngMaxFuryoB(2)
                    gintPQ_CNTB_Total = gintPQ_CNTB(2)
                    gintCalcCntB_Total = gintCalcCntB(2)
                    For j = gintCalcCntB(2) To 0 Step -1 '追加 2015/01/15
                        If gdblCalcXB2(j) = 0 Then
                            gintCalcCntB_Total = j
                        Else
                            Exit For
                        End If
                    Next
                End If
            End If
        End If

        If Trim(gstrYuatuBuzai3) <> "" Then
            If gsngMaxFuryoB_Total > gsngMaxFuryoB(3) Then
                gsngMaxFuryoB_Total = gsngMaxFuryoB(3)
                gintPQ_CNTB_Total = gintPQ_CNTB(3)
                gintCalcCntB_Total = gintCalcCntB(3)
                For j = gintCalcCntB(3) To 0 Step -1 '追加 2015/01/15
                    If gdblCalcXB3(j) = 0 Then
                        gintCalcCntB_Total = j
                    Else
                        Exit For
                    End If
                Next
            End If
        End If

        If gintYuatuBuzaiGF = 1 Then
            If gsngMaxFuryoB_Total > gsngMaxFuryoB(4) Then
                gsngMaxFuryoB_Total = gsngMaxFuryoB(4)
                gintPQ_CNTB_Total = gintPQ_CNTB(4)
                gintCalcCntB_Total = gintCalcCntB(4)
                For j = gintCalcCntB(4) To 0 Step -1 '追加 2015/01/15
                    If gdblCalcXB4(j) = 0 Then
                        gintCalcCntB_Total = j
                    Else
                        Exit For
                    End If
                Next
            End If
        End If

        ' The total pressure is the sum of every slot's loss at the last common sample, index
        ' count minus 1. Slots not in use add the 0 left by the clear.
        If gintCalcCntB_Total <> 0 Then

            gsngMaxSeiatuB_Total = 0
            gsngMaxSeiatuB_Total = gdblCalcYB0(gintCalcCntB_Total - 1)
            gsngMaxSeiatuB_Total = gsngMaxSeiatuB_Total + gdblCalcYB1(gintCalcCntB_Total - 1)
            gsngMaxSeiatuB_Total = gsngMaxSeiatuB_Total + gdblCalcYB2(gintCalcCntB_Total - 1)
            gsngMaxSeiatuB_Total = gsngMaxSeiatuB_Total + gdblCalcYB3(gintCalcCntB_Total - 1)
            gsngMaxSeiatuB_Total = gsngMaxSeiatuB_Total + gdblCalcYB4(gintCalcCntB_Total - 1)

            '圧損値を追加
        End If

        ' Solves for the crossing with the fan curve and writes the results through the ByRef
        ' arguments.
        Call mPQ_PlotYuatu(sngMstQ, sngMstP, sngFuryo, sngSeiatu)

    End Sub


    ''' <summary>
    ''' Loads one component's knots into sngMstQ/sngMstP and records its largest flow, largest
    ''' pressure and knot count under slot cntH. Rows of tbl_fan_pq_M match on the main part number
    ''' from GetMainPN_D and on SA/EA. Each row has a point count in data and values in d1..dN; QPa
    ''' = Q marks a flow row, and any other value marks a pressure row.
    ''' </summary>
    Public Sub SetPQPointBuzai(ByRef intRASA As Short, ByRef sngMstQ() As Single, ByRef sngMstP() As Single, ByRef strHinban As String, ByRef sngMaxFuryo() As Single, ByRef sngMaxSeiatu() As Single, ByVal cntH As Short)
        '********************************************************************************
        '引数 intRASA、strHinban
        '機能 PD圧損のあるなしで帯域が異なる為、機種により、PdのチェックＰｑのチェックをする
        '   機器選定のPQ線図ポイントとPd圧損や接続圧損
        '********************************************************************************
        '2011/08/02 新規

        Dim strRASA As String
        Dim intj As Short
        Dim strMainPN As String

        Dim intR_B0 As Short

        Dim intDiv As Short

        intR_B0 = 0

        '機種大分類
        strMainPN = GetMainPN_D(strHinban)
        ' The SA/EA filter comes from the shared SelectRASA set by calcYuatu, not from the intRASA
        ' argument.
        Select Case SelectRASA
            Case 0
                strRASA = "EA"
            Case Else
                strRASA = "SA"
        End Select


        '値の初期化
        sngMaxFuryo(cntH) = 0
        ' Starting at 0 lets the caller detect a component with no rows, because the maximum then
        ' stays 0.
        sngMaxSeiatu(cntH) = 0

        ' The query is parameterised. The parameters are cleared before they are added and again
        ' once the reader is open, so the shared command holds none afterwards.
        gcmdMst.CommandText = "select * " _
                            & "from tbl_fan_pq_M " _
                            & "WHERE PN=? AND SAEA=?"

        gcmdMst.CommandText = gcmdMst.CommandText & " Order by PN"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@PN", If(strMainPN, ""))
        gcmdMst.Parameters.AddWithValue("@SAEA", strRASA)

        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()
        ' With no rows nothing is read, and the slot keeps a largest flow of 0.
        If gdbRDMst.HasRows = False Then
            '圧損のデーターが無い場合には処理を終了
        Else
            intDiv = 0
            ' Each row overwrites the knot count, so the count of the last row read is the one
            ' kept. Q and P values pair by index: d3 of the Q row and d3 of the P row form the
            ' third knot.
            Do Until gdbRDMst.Read = False

                intj = CIntSafty(gdbRDMst.Item("data").ToString)
                gintPQ_CNTB(cntH) = intj
                intR_B0 = 0

                For intR_B0 = 1 To intj Step 1

                    If Trim(gdbRDMst.Item("QPa").ToString) = "Q" Then
                        sngMstQ(intR_B0 - 1) = CSngSafty(gdbRDMst.Item("d" & intR_B0).ToString)
                        If sngMaxFuryo(cntH) < sngMstQ(intR_B0 - 1) Then sngMaxFuryo(cntH) = sngMstQ(intR_B0 - 1)
                    Else
                        sngMstP(intR_B0 - 1) = CSngSafty(gdbRDMst.Item("d" & intR_B0).ToString)
                        If sngMaxSeiatu(cntH) < sngMstP(intR_B0 - 1) Then sngMaxSeiatu(cntH) = sngMstP(intR_B0 - 1)
                    End If

                Next

                intDiv = intDiv + 1
            Loop
        End If
        ' The shared reader is closed on both paths.
        gdbRDMst.Close()
    End Sub

    ''' <summary>
    ''' Fits a natural cubic spline through slot cntH's knots, then stores sampled points plus the
    ''' spline's H and U in that slot's globals. Slot 0, and slot 2 of a roof unit, are sampled
    ''' along their own knots with a density set by segment length. Other slots are evaluated at the
    ''' flows slot 0 already produced, which is why calcYuatu splines slot 0 first.
    ''' </summary>
    Public Sub mSplineforYuatu(ByRef sngMstQ() As Single, ByRef sngMstP() As Single, ByVal cntH As Short)

        Dim matZ(50) As Point2D
        Dim gdblCalcH(50) As Double
        Dim matA(50, 51) As Double 'y(i)tでｘ(i-1)の部分は0
        Dim gdblCalcV(50) As Double
        Dim gdblCalcU(50) As Double
        Dim dblQ As Double
        Dim dblP As Double
        Dim gdblCalcM(50) As Double
        Dim gdblProjX(499, 1) As Double
        Dim intLW As Short
        Dim intWk As Short
        Dim inti0s As Short  'inti0+1
        Dim inti0 As Short  'Q1点の節数の手前
        Dim inti9 As Short
        Dim intDC As Short    'ダンパ有無
        Dim intCnt As Short

        Dim dblQ0 As Double
        Dim dblP0 As Double

        Dim dblSplineLenth As Double

        Dim dblQ_org As Double
        Dim dblP_org As Double

        Dim intCalcCnt As Short

        Dim intPdCntC As Short

        Dim dblKvalue As Double
        Dim dblPvalue As Double

        '*****************************************
        '補助計算ルーチン
        '*****************************************

        'INTERPOLATION IS DONE BY USING CUBIC SPLINE POLYNOMIAL

        'OBTAIN COEFFICIENTS

        '添字のＬＷ判断
        intLW = L_W.Hz

        If intLW = 50 Then
            intWk = 0
        Else
            intWk = 21
        End If


        'DAMPER　FLUG
        mintDC = 0
        ' intDC is 0 here because mintDC was just cleared, so the -1 branches in this routine do
        ' not run.
        intDC = mintDC

        intCalcCnt = gintPQ_CNTB(cntH) + 1
        intCalcCnt = gintPQ_CNTB(cntH) + 1 + intDC
        ' Only this last assignment takes effect: intCalcCnt is the index of the last knot, so 6
        ' knots give 5 segments and intCalcCnt = 5.
        intCalcCnt = gintPQ_CNTB(cntH) - 1 + intDC

        ' A slot with no knots returns without touching its outputs, so its sample count stays 0
        ' from the clear.
        If intCalcCnt < 0 Then Exit Sub

        ' Fewer than 3 knots (intCalcCnt below 2) only show a message and store nothing.
        If intCalcCnt < 2 Then
            MsgBox("PQｸﾞﾗﾌ描画用ﾃﾞｰﾀに問題があります。" & vbLf & "処理を中止します。", MsgBoxStyle.Information)
        Else

            If intDC = -1 Then
                dblQ0 = sngMstQ(0)
                dblP0 = sngMstP(0)
            End If

            For inti0 = 0 To intCalcCnt

                ' 0on Start 2017/03/08
                matZ(inti0).x = sngMstQ(inti0)
                matZ(inti0).y = sngMstP(inti0)
                ' 0on End 2017/03/08

            Next

            If intDC = -1 Then

                For inti0 = 0 To intCalcCnt

                    ' 0on Start 2017/03/08
                    matZ(inti0).x = sngMstQ(inti0 + 1)
                    matZ(inti0).y = sngMstP(inti0 + 1)
                    ' 0on End 2017/03/08

                Next

            End If

            ' H(i) is the flow width of segment i. Flows have to rise strictly, because later
            ' steps divide by H.
            For inti0 = 0 To intCalcCnt - 1

                'COEFF. OF MATRIX A & VECTOR V

                ' 0on Start 2017/03/08
                gdblCalcH(inti0 + 0) = matZ(inti0 + 1).x - matZ(inti0).x

            Next

            ' Row i of the tridiagonal system for the interior second derivatives is H(i-1)/6,
            ' (H(i-1)+H(i))/3 and H(i)/6, and its right side is the change in slope across knot i.
            ' For knots (0,0), (1,1), (2,4): H = 1, 1 and V(1) = 4 - 2*1 + 0 = 2.
            For inti0 = 1 To intCalcCnt - 1

                ' 0on Start 2017/03/08
                matA(inti0, inti0 - 1) = gdblCalcH(inti0 - 1) / 6
                matA(inti0, inti0 - 0) = (gdblCalcH(inti0 - 0) + gdblCalcH(inti0 - 1)) / 3
                matA(inti0, inti0 + 1) = gdblCalcH(inti0 - 0) / 6
                gdblCalcV(inti0) = matZ(inti0 + 1).y / gdblCalcH(inti0) - (1 / gdblCalcH(inti0) + 1 / gdblCalcH(inti0 - 1)) * matZ(inti0).y + (matZ(inti0 - 1).y / gdblCalcH(inti0 - 1))

            Next

            ' Forward elimination (Thomas algorithm): row 1 is normalised, then each later row
            ' subtracts the previous one, so every diagonal becomes 1 and only the superdiagonal
            ' remains. In the 3-knot example, matA(1,1) = 2/3 and V(1) becomes 3.
            matA(1, 2) = matA(1, 2) / matA(1, 1)
            gdblCalcV(1) = gdblCalcV(1) / matA(1, 1)

            For inti0 = 2 To intCalcCnt - 1

                'TRIDIAGONALIZATION
                matA(inti0, inti0) = matA(inti0, inti0) - matA(inti0 - 1, inti0) * matA(inti0, inti0 - 1)


                gdblCalcV(inti0) = gdblCalcV(inti0) - gdblCalcV(inti0 - 1) * matA(inti0, inti0 - 1)
                matA(inti0, inti0 + 1) = matA(inti0, inti0 + 1) / matA(inti0, inti0)
                gdblCalcV(inti0) = gdblCalcV(inti0) / matA(inti0, inti0)

            Next

            'SOLVE MATRIX EQUATION & INTEGRATE
            ' Natural spline: the second derivative U is 0 at both ends. U(0) is set here, and
            ' U(intCalcCnt) is never written, so it stays at the 0 it was created with.
            gdblCalcU(0) = 0
            ' Back-substitution from the last interior knot downward. In the 3-knot example U(1) =
            ' 3, and the loop below has nothing to do.
            gdblCalcU(intCalcCnt - 1) = gdblCalcV(intCalcCnt - 1)

            For inti0 = intCalcCnt - 2 To 1 Step -1
                gdblCalcU(inti0) = gdblCalcV(inti0) - matA(inti0, inti0 + 1) * gdblCalcU(inti0 + 1)
            Next

            'To calculate the length of the arc
            'ﾊﾞｲｵﾘﾆｱに沿った長さを導き出す

            If (cntH = 0) Or (gintRoofUnit = 1 And cntH = 2) Then

                ' Slot 0 and roof-unit slot 2 get their own sampling. Each segment's straight-line
                ' length in (flow, pressure) units is added to the total curve length.
                For inti0 = 0 To intCalcCnt - 1

                    dblKvalue = Math.Abs(matZ(inti0 + 1).x - matZ(inti0).x)
                    dblPvalue = Math.Abs(matZ(inti0 + 1).y - matZ(inti0).y)

                    gdblCalcM(inti0) = Math.Sqrt((dblKvalue ^ 2) + (dblPvalue ^ 2))

                    dblSplineLenth = dblSplineLenth + gdblCalcM(inti0)

                Next

                For inti0 = 0 To intCalcCnt - 1
                    ' Each segment gets a share of about 100 steps in proportion to its length,
                    ' less 2 for the first segment and 1 for the others to leave room for the
                    ' knots. For example, lengths 10, 30 and 60 out of 100 give 8, 29 and 59
                    ' steps.
                    gdblCalcM(inti0) = Int(gdblCalcM(inti0) / dblSplineLenth * 100) - IIf(inti0 = 0, 2, 1)
                Next

            End If

            intCnt = 0

            If intDC = -1 Then
                gdblProjX(intCnt, 0) = dblP0
                gdblProjX(intCnt, 1) = dblQ0
                '値の格納
                intCnt = intCnt + 1
            End If

            ' Sample 0 is always the first knot, and the sample index counts upward from here.
            gdblProjX(intCnt, 0) = matZ(0).y
            gdblProjX(intCnt, 1) = matZ(0).x

            '値の格納
            intCnt = intCnt + 1

            If (cntH = 0) Or (gintRoofUnit = 1 And cntH = 2) Then

                For inti0 = 0 To intCalcCnt - 1

                    ' Segment i yields M-1 evenly spaced flows x(i)+k*H(i)/M for k = 1..M-1, each
                    ' evaluated on the spline. For example, M = 8 on flows 10 to 18 gives 11, 12,
                    ' ... 17, and knot 18 is added after the loop.
                    For inti0s = 1 To gdblCalcM(inti0) - 1

                        ' 0on Start 2017/03/08
                        dblQ_org = matZ(inti0).x + (((matZ(inti0 + 1).x - matZ(inti0).x) / gdblCalcM(inti0)) * inti0s)

                        ' Expanded form of the natural spline on segment i: cubic terms in the
                        ' distance to each end knot weighted by U, plus a straight line written as
                        ' slope times flow plus intercept.
                        dblP_org = ((1 / gdblCalcH(inti0)) * ((gdblCalcU(inti0 + 1) / 6) * ((dblQ_org - matZ(inti0).x) ^ 3) - (gdblCalcU(inti0) / 6) * ((dblQ_org - matZ(inti0 + 1).x) ^ 3))) + (((matZ(inti0 + 1).y - matZ(inti0).y) / gdblCalcH(inti0) - (gdblCalcH(inti0) / 6) * (gdblCalcU(inti0 + 1) - gdblCalcU(inti0))) * dblQ_org) + ((gdblCalcH(inti0) / 6) * (gdblCalcU(inti0 + 1) * matZ(inti0).x - gdblCalcU(inti0) * matZ(inti0 + 1).x) - ((matZ(inti0 + 1).y * matZ(inti0).x - matZ(inti0).y * matZ(inti0 + 1).x) / gdblCalcH(inti0)))

                        ' 0on End 2017/03/08

                        gdblProjX(intCnt, 0) = dblP_org
                        gdblProjX(intCnt, 1) = dblQ_org

                        ' Sampling stops at 500 points, the size of the global sample arrays.
                        intCnt = intCnt + 1

                        '配列外参照の回避
                        If intCnt = 500 Then Exit For

                    Next

                    '配列外参照の回避
                    If intCnt = 500 Then Exit For

                    ' 0on Start 2017/03/08
                    gdblProjX(intCnt, 0) = matZ(inti0 + 1).y
                    gdblProjX(intCnt, 1) = matZ(inti0 + 1).x
                    ' 0on End 2017/03/08

                    intCnt = intCnt + 1
                Next

            Else

                ' Other slots are evaluated at each flow slot 0 produced, from index 1 up, because
                ' index 0 was set from this slot's first knot. Index k here therefore lines up
                ' with gdblCalcXB0(k).
                For inti0 = 1 To gintCalcCntB(0) - 1
                    dblQ = gdblCalcXB0(inti0) 'i=0はクリアしてある

                    ' Finds the segment holding dblQ as the first knot at or above it, minus one.
                    ' A flow at or below the first knot gives -1, and one above the last knot lets
                    ' the loop run out with intCalcCnt + 1. Neither case is evaluated, but intCnt
                    ' still advances, so alignment with slot 0 is kept and that entry stays 0.
                    For inti9 = 0 To intCalcCnt

                        ' 0on Start 2017/03/08
                        If dblQ <= matZ(inti9).x Then
                            inti9 = inti9 - 1
                            Exit For
                        End If
                    Next


                    '添字は00/02/22
                    '静圧マトリックス

                    If inti9 >= 0 And inti9 <= intCalcCnt Then


                        ' 0on Start 2017/03/08
                        dblP = ((1 / gdblCalcH(inti9)) * ((gdblCalcU(inti9 + 1) / 6) * ((dblQ - matZ(inti9).x) ^ 3) - (gdblCalcU(inti9) / 6) * ((dblQ - matZ(inti9 + 1).x) ^ 3))) + (((matZ(inti9 + 1).y - matZ(inti9).y) / gdblCalcH(inti9) - (gdblCalcH(inti9) / 6) * (gdblCalcU(inti9 + 1) - gdblCalcU(inti9))) * dblQ) + ((gdblCalcH(inti9) / 6) * (gdblCalcU(inti9 + 1) * matZ(inti9).x - gdblCalcU(inti9) * matZ(inti9 + 1).x) - ((matZ(inti9 + 1).y * matZ(inti9).x - matZ(inti9).y * matZ(inti9 + 1).x) / gdblCalcH(inti9)))
                        ' 0on End 2017/03/08

                        gdblProjX(intCnt, 0) = dblP
                        gdblProjX(intCnt, 1) = dblQ

                    End If

                    intCnt = intCnt + 1
                Next

            End If

            'Plot

            '2012/10/10
            intPdCntC = 0

            ' Copies H and U for later evaluation, then the samples, into the slot's globals;
            ' gintCalcCntB receives the number of samples actually stored.
            Select Case cntH

                Case 0

                    For inti0 = 0 To intCalcCnt - 1


                        ' 0on Start 2017/03/08
                        gdblCalcHB0(inti0) = gdblCalcH(inti0)
                        gdblCalcUB0(inti0) = gdblCalcU(inti0)
                        ' 0on End 2017/03/08

                    Next

                    For inti0 = 0 To intCnt - 1
                        gdblCalcXB0(inti0) = gdblProjX(inti0, 1)
                        gdblCalcYB0(inti0) = gdblProjX(inti0, 0)
                        intPdCntC = intPdCntC + 1

                    Next

                    gintCalcCntB(cntH) = intPdCntC
                Case 1

                    For inti0 = 0 To intCalcCnt - 1

                        ' 0on Start 2017/03/08
                        gdblCalcHB1(inti0) = gdblCalcH(inti0)
                        gdblCalcUB1(inti0) = gdblCalcU(inti0)
                        ' 0on End 2017/03/08

                    Next

                    For inti0 = 0 To intCnt - 1

                        ' Samples beyond slot 0's last flow are skipped but keep their index, so
                        ' those entries stay 0 and the stored count can be lower than intCnt.
                        If gdblProjX(inti0, 1) > gdblCalcXB0(gintCalcCntB(0) - 1) Then
                            Continue For
                        End If
                        gdblCalcXB1(inti0) = gdblProjX(inti0, 1)
                        gdblCalcYB1(inti0) = gdblProjX(inti0, 0)
                        intPdCntC = intPdCntC + 1
                    Next

                    gintCalcCntB(cntH) = intPdCntC

                Case 2

                    For inti0 = 0 To intCalcCnt - 1

                        ' 0on Start 2017/03/08
                        gdblCalcHB2(inti0) = gdblCalcH(inti0)
                        gdblCalcUB2(inti0) = gdblCalcU(inti0)
                        ' 0on End 2017/03/08

                    Next

                    For inti0 = 0 To intCnt - 1

                        ' A roof-unit slot 2 keeps all its own samples; otherwise the same slot 0
                        ' cutoff as for slot 1 applies.
                        If gintRoofUnit = 1 Then

                            gdblCalcXB2(inti0) = gdblProjX(inti0, 1)
                            gdblCalcYB2(inti0) = gdblProjX(inti0, 0)
                            intPdCntC = intPdCntC + 1

                        Else

                            If gdblProjX(inti0, 1) > gdblCalcXB0(gintCalcCntB(0) - 1) Then

                            Else
                                gdblCalcXB2(inti0) = gdblProjX(inti0, 1)
                                gdblCalcYB2(inti0) = gdblProjX(inti0, 0)
                                intPdCntC = intPdCntC + 1

                            End If

                        End If

                    Next
                    gintCalcCntB(cntH) = intPdCntC

                Case 3

                    For inti0 = 0 To intCalcCnt - 1

                        ' 0on Start 2017/03/08
                        gdblCalcHB3(inti0) = gdblCalcH(inti0)
                        gdblCalcUB3(inti0) = gdblCalcU(inti0)
                        ' 0on End 2017/03/08

                    Next
                    For inti0 = 0 To intCnt - 1
                        ' Slots 3 and 4 are cut at their own largest knot flow instead of slot 0's
                        ' last sample.
                        If gdblProjX(inti0, 1) > gsngMaxFuryoB(3) Then
                            Continue For
                        End If
                        gdblCalcXB3(inti0) = gdblProjX(inti0, 1)
                        gdblCalcYB3(inti0) = gdblProjX(inti0, 0)
                        intPdCntC = intPdCntC + 1
                    Next
                    gintCalcCntB(cntH) = intPdCntC

                Case 4

                    For inti0 = 0 To intCalcCnt - 1

                        ' 0on Start 2017/03/08
                        gdblCalcHB4(inti0) = gdblCalcH(inti0)
                        gdblCalcUB4(inti0) = gdblCalcU(inti0)
                        ' 0on End 2017/03/08

                    Next
                    For inti0 = 0 To intCnt - 1
                        If gdblProjX(inti0, 1) > gsngMaxFuryoB(4) Then
                            Continue For
                        End If
                        gdblCalcXB4(inti0) = gdblProjX(inti0, 1)
                        gdblCalcYB4(inti0) = gdblProjX(inti0, 0)
                        intPdCntC = intPdCntC + 1
                    Next
                    gintCalcCntB(cntH) = intPdCntC

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Finds by bisection the flow where the fan spline meets the summed loss splines, rounds that
    ''' flow down to a 0.5 step, and returns it with the summed loss there. It needs mSpline's
    ''' results in basSpline and the per-slot H, U, knots and counts from calcYuatu. Each path that
    ''' finds no crossing returns 0 and 0.
    ''' </summary>
    Public Sub mPQ_PlotYuatu(ByRef sngMstQ() As Single, ByRef sngMstP() As Single, ByRef sngFuryo As Single, ByRef sngSeiatu As Single)

        Dim gdblCalcH(50) As Double
        Dim gdblCalcU(50) As Double

        Dim dblP As Double
        Dim dblP1 As Double '検算のため
        Dim dblFuryoS As Double
        Dim dblF As Double
        Dim dblFr As Double
        Dim dblX1 As Double
        Dim dblQ0 As Double

        Dim i0 As Short

        Dim sng4 As Single
        Dim intLockAr As Short

        Dim j0s As Short '節数の数
        Dim i9 As Short
        Dim j9 As Short
        Dim j9s As Short
        Dim intDC As Short

        Dim sngFurou0 As Single  '風量

        Dim sngX0 As Single
        Dim sngY0 As Single

        Dim matZ0(50) As Point2D
        Dim matZ1(50) As Point2D

        Dim fNewton As Single
        Dim sngNewX As Single
        Dim IntNewX As Short

        Dim gdblCalcH0(500) As Double  'Ｄ0
        Dim gdblCalcU0(500) As Double  'Ｕ0

        Dim blnOutMain As Boolean
        Dim blnOutBuzai As Boolean

        ' With no fan knots it returns and leaves both arguments unchanged.
        If mintPQ_CNT = 0 Then Exit Sub

        sngFurou0 = sngFuryo

        dblFuryoS = 0
        dblFr = 0

        intDC = mintDC

        j0s = mintPQ_CNT + 1 + intDC
        j0s = j0s - 1
        ' Only the last assignment takes effect: j0s is the fan curve's last knot index plus
        ' intDC.
        j0s = mintPQ_CNT - 1 + intDC

        'SPLINE FUNCTION FBの原点
        If intDC = -1 Then
            ' With intDC = -1, the first stored point serves as an origin used only for
            ' straight-line extrapolation below the first knot, and the knots shift down by one.
            sngX0 = sngMstQ(0)
            sngY0 = sngMstP(0)
        End If

        For i0 = 0 To j0s
            matZ0(i0).x = sngMstQ(i0)
            matZ0(i0).y = sngMstP(i0)

        Next


        If intDC = -1 Then
            For i0 = 0 To j0s
                matZ0(i0).x = sngMstQ(i0 + 1)
                matZ0(i0).y = sngMstP(i0 + 1)

            Next
        End If

        ' Copies the fan spline's spacings and second derivatives produced by mSpline.
        For i0 = 0 To j0s - 1
            gdblCalcH(i0) = basSpline.gdblCalcH(i0)
            gdblCalcU(i0) = basSpline.gdblCalcU(i0)

        Next

        intLockAr = SelectRASA
        sng4 = 0.00001

        'MinQ
        dblFuryoS = matZ0(0).x

        'MaxQ
        dblF = gsngMaxFuryoB_Total

        '静圧計算
        For i9 = 0 To 300
            'N回計算する

            Select Case i9

                ' Steps 0 to 2 test fixed flows: the limiting slot's largest flow, then the fan's
                ' first and last knot flows. From step 3 on, each pass tests the midpoint of the
                ' current bracket, which starts as the fan's first flow and the limiting largest
                ' flow.
                Case 0

                    dblFr = gsngMaxFuryoB_Total
                Case 1

                    dblFr = matZ0(0).x
                Case 2

                    dblFr = matZ0(mintPQ_CNT - 1).x
                Case Else

                    dblFr = dblFuryoS + (dblF - dblFuryoS) / 2
            End Select

            dblP = 0
            dblP1 = 0
            'SPLINEＰ値を求める
            'Find k such that x(k) > x > x(k-1)

            For j9 = 0 To j0s
                ' Same segment search as in mSplineforYuatu; j9 = -1 means at or below the first
                ' knot.
                If dblFr <= matZ0(j9).x Then
                    j9 = j9 - 1
                    Exit For
                End If
            Next

            If intDC = -1 And j9 = -1 Then

                'ダミー位置の計算
                dblP = matZ0(0).y + (sngY0 - matZ0(0).y) * (matZ0(0).x - dblFr) / (matZ0(0).x - sngX0)

            Else

                ' Outside the fan curve's range, blnOutMain is set and dblP stays 0.
                If j9 < 0 Or j9 > j0s Then
                    blnOutMain = True
                Else

                    '################### SPLINE補間の計算部 ###################

                    dblP = ((1 / gdblCalcH(j9)) * ((gdblCalcU(j9 + 1) / 6) * ((dblFr - matZ0(j9).x) ^ 3) - (gdblCalcU(j9) / 6) * ((dblFr - matZ0(j9 + 1).x) ^ 3))) + (((matZ0(j9 + 1).y - matZ0(j9).y) / gdblCalcH(j9) - (gdblCalcH(j9) / 6) * (gdblCalcU(j9 + 1) - gdblCalcU(j9))) * dblFr) + ((gdblCalcH(j9) / 6) * (gdblCalcU(j9 + 1) * matZ0(j9).x - gdblCalcU(j9) * matZ0(j9 + 1).x) - ((matZ0(j9 + 1).y * matZ0(j9).x - matZ0(j9).y * matZ0(j9 + 1).x) / gdblCalcH(j9)))
                    blnOutMain = False

                End If

                j9s = 0

                ' Adds each active slot's loss at dblFr into dblP1, after rebuilding that slot's
                ' knots and H/U from the globals.
                For j9s = 0 To 4

                    If gintCalcCntB(j9s) > 0 Then

                        'PQ曲線用
                        Select Case j9s

                            Case 0

                                For i0 = 0 To gintPQ_CNTB(j9s) - 1
                                    matZ1(i0).x = gsngMstQB0(i0)
                                    matZ1(i0).y = gsngMstPB0(i0)
                                Next

                                'PQ曲線用Ｄ、Ｕ
                                For i0 = 0 To gintPQ_CNTB(j9s) - 1

                                    gdblCalcH0(i0) = gdblCalcHB0(i0)
                                    gdblCalcU0(i0) = gdblCalcUB0(i0)

                                Next

                            Case 1

                                For i0 = 0 To gintPQ_CNTB(j9s) - 1
                                    matZ1(i0).x = gsngMstQB1(i0)
                                    matZ1(i0).y = gsngMstPB1(i0)
                                Next

                                'PQ曲線用Ｄ、Ｕ
                                For i0 = 0 To gintPQ_CNTB(j9s) - 1

                                    gdblCalcH0(i0) = gdblCalcHB1(i0)
                                    gdblCalcU0(i0) = gdblCalcUB1(i0)

                                Next

                            Case 2

                                For i0 = 0 To gintPQ_CNTB(j9s) - 1
                                    matZ1(i0).x = gsngMstQB2(i0)
                                    matZ1(i0).y = gsngMstPB2(i0)
                                Next

                                'PQ曲線用Ｄ、Ｕ
                                For i0 = 0 To gintPQ_CNTB(j9s) - 1

                                    gdblCalcH0(i0) = gdblCalcHB2(i0)
                                    gdblCalcU0(i0) = gdblCalcUB2(i0)

                                Next

                            Case 3

                                For i0 = 0 To gintPQ_CNTB(j9s) - 1
                                    matZ1(i0).x = gsngMstQB3(i0)
                                    matZ1(i0).y = gsngMstPB3(i0)
                                Next

                                'PQ曲線用Ｄ、Ｕ
                                For i0 = 0 To gintPQ_CNTB(j9s) - 1

                                    gdblCalcH0(i0) = gdblCalcHB3(i0)
                                    gdblCalcU0(i0) = gdblCalcUB3(i0)

                                Next

                            Case 4

                                For i0 = 0 To gintPQ_CNTB(j9s) - 1
                                    matZ1(i0).x = gsngMstQB4(i0)
                                    matZ1(i0).y = gsngMstPB4(i0)
                                Next

                                'PQ曲線用Ｄ、Ｕ
                                For i0 = 0 To gintPQ_CNTB(j9s) - 1

                                    gdblCalcH0(i0) = gdblCalcHB4(i0)
                                    gdblCalcU0(i0) = gdblCalcUB4(i0)

                                Next

                        End Select

                        For j9 = 0 To gintPQ_CNTB(j9s)
                            If dblFr <= matZ1(j9).x Then
                                j9 = j9 - 1
                                Exit For
                            End If
                        Next


                        '2015/01/26追加
                        If j9 < 0 Or j9 > gintPQ_CNTB(j9s) Then
                            ' blnOutBuzai is written again for each active slot, so after the loop
                            ' it reflects only the last active slot; a slot out of range adds
                            ' nothing.
                            blnOutBuzai = True
                        Else

                            '################### SPLINE補間の計算部 ###################

                            dblP1 = dblP1 + ((1 / gdblCalcH0(j9)) * ((gdblCalcU0(j9 + 1) / 6) * ((dblFr - matZ1(j9).x) ^ 3) - (gdblCalcU0(j9) / 6) * ((dblFr - matZ1(j9 + 1).x) ^ 3))) + (((matZ1(j9 + 1).y - matZ1(j9).y) / gdblCalcH0(j9) - (gdblCalcH0(j9) / 6) * (gdblCalcU0(j9 + 1) - gdblCalcU0(j9))) * dblFr) + ((gdblCalcH0(j9) / 6) * (gdblCalcU0(j9 + 1) * matZ1(j9).x - gdblCalcU0(j9) * matZ1(j9 + 1).x) - ((matZ1(j9 + 1).y * matZ1(j9).x - matZ1(j9).y * matZ1(j9 + 1).x) / gdblCalcH0(j9)))
                            blnOutBuzai = False

                        End If

                    End If

                Next

            End If

            ' Step 0 fails when the limiting flow is out of the fan range below its last knot. It
            ' also fails when the fan pressure there is above the combined loss limit
            ' gsngMaxSeiatuB_Total, because the fan then stays above the losses over the whole
            ' range.
            Select Case i9

                Case 0
                    '圧損制約があれば

                    If blnOutMain And dblFr < matZ0(mintPQ_CNT - 1).x Then
                        GoTo Exit1
                    ElseIf gsngMaxSeiatuB_Total < dblP Then
                        GoTo Exit1
                    End If

                Case 1

                    'MinP
                    If matZ0(0).y < dblP1 Then
                        ' Step 1: losses above the fan's pressure at its first flow mean the fan
                        ' starts below the losses, so there is no crossing.
                        GoTo Exit3
                    End If

                Case 2
                    'MaxP
                    If matZ0(mintPQ_CNT - 1).y > dblP1 Then
                        ' Step 2: a fan pressure at its last flow still above the losses means the
                        ' fan never drops to them within its range.
                        GoTo Exit4
                    End If

                Case Else

                    ' Bisection on dblQ0 = fan minus loss. A positive gap moves the lower flow
                    ' bound up, a negative gap moves the upper bound down, and a gap from 0 to
                    ' 0.00001 ends the search. For example, bounds 20 and 60 test 40; a fan
                    ' pressure of 300 against a loss of 250 gives +50, so the next test is 50. An
                    ' out-of-range component also pulls the upper bound down.
                    If Not blnOutBuzai Then

                        dblX1 = dblP1
                        dblQ0 = dblP - dblX1
                        If dblQ0 >= 0 And dblQ0 <= 0.00001 Then
                            GoTo Exit2
                        ElseIf dblQ0 > 0 Then
                            dblFuryoS = dblFr 'FuryoMin
                        ElseIf dblQ0 < 0 Then
                            dblF = dblFr 'FuryoMax
                        End If

                    Else
                        dblF = dblFr 'FuryoMax
                    End If

            End Select

        Next i9

Exit2:
        ' Reaching this label by running past step 300 leaves i9 at 301, which means no
        ' convergence, and zeros are returned.
        If i9 = 301 Then 'Q out sample point
            GoTo Exit3
        End If

        ' Rounds the flow down to a 0.5 step, with fractions from 0.9999 up rounding to the next
        ' whole number: 123.3 gives 123, 123.7 gives 123.5, 123.99995 gives 124.
        IntNewX = Int(dblFr)
        sngNewX = dblFr - IntNewX
        If sngNewX >= 0.9999 Then
            IntNewX = IntNewX + 1
            sngNewX = 0
        ElseIf sngNewX >= 0.5 Then
            sngNewX = 0.5
        Else
            sngNewX = 0
        End If

        '戻り値
        sngFurou0 = IntNewX + sngNewX

        '選定曲線用
        dblFr = sngFurou0

        ' Evaluates each active slot's loss at the rounded flow, stores it in gsngCalcP1 and adds
        ' it to the returned pressure; the fan curve itself is not evaluated again here.
        fNewton = 0
        dblP1 = 0
        For i9 = 0 To 4

            If gintCalcCntB(i9) > 0 Then

                'PQ曲線用
                Select Case i9
                    Case 0
                        For i0 = 0 To gintPQ_CNTB(i9) - 1
                            matZ1(i0).x = gsngMstQB0(i0)
                            matZ1(i0).y = gsngMstPB0(i0)
                        Next

                        For i0 = 0 To gintPQ_CNTB(i9) - 1

                            gdblCalcH0(i0) = gdblCalcHB0(i0)
                            gdblCalcU0(i0) = gdblCalcUB0(i0)
                        Next

                    Case 1
                        For i0 = 0 To gintPQ_CNTB(i9) - 1
                            matZ1(i0).x = gsngMstQB1(i0)
                            matZ1(i0).y = gsngMstPB1(i0)
                        Next

                        For i0 = 0 To gintPQ_CNTB(i9) - 1

                            gdblCalcH0(i0) = gdblCalcHB1(i0)
                            gdblCalcU0(i0) = gdblCalcUB1(i0)
                        Next
                    Case 2
                        For i0 = 0 To gintPQ_CNTB(i9) - 1
                            matZ1(i0).x = gsngMstQB2(i0)
                            matZ1(i0).y = gsngMstPB2(i0)
                        Next

                        For i0 = 0 To gintPQ_CNTB(i9) - 1

                            gdblCalcH0(i0) = gdblCalcHB2(i0)
                            gdblCalcU0(i0) = gdblCalcUB2(i0)
                        Next

                    Case 3
                        For i0 = 0 To gintPQ_CNTB(i9) - 1
                            matZ1(i0).x = gsngMstQB3(i0)
                            matZ1(i0).y = gsngMstPB3(i0)
                        Next

                        For i0 = 0 To gintPQ_CNTB(i9) - 1

                            gdblCalcH0(i0) = gdblCalcHB3(i0)
                            gdblCalcU0(i0) = gdblCalcUB3(i0)
                        Next

                    Case 4
                        For i0 = 0 To gintPQ_CNTB(i9) - 1
                            matZ1(i0).x = gsngMstQB4(i0)
                            matZ1(i0).y = gsngMstPB4(i0)
                        Next

                        For i0 = 0 To gintPQ_CNTB(i9) - 1

                            gdblCalcH0(i0) = gdblCalcHB4(i0)
                            gdblCalcU0(i0) = gdblCalcUB4(i0)
                        Next

                End Select

                For j9 = 0 To gintPQ_CNTB(i9) - 1
                    If dblFr <= matZ1(j9).x Then
                        j9 = j9 - 1
                        Exit For
                    End If
                Next

                '################### SPLINE補間の計算部 ###################

                fNewton = 0
                ' Unlike the search loop above, only segments 0 to count-2 are accepted, so a flow
                ' past the last knot contributes 0 for that slot.
                If j9 >= 0 And j9 < gintPQ_CNTB(i9) - 1 Then
                    fNewton = ((1 / gdblCalcH0(j9)) * ((gdblCalcU0(j9 + 1) / 6) * ((dblFr - matZ1(j9).x) ^ 3) - (gdblCalcU0(j9) / 6) * ((dblFr - matZ1(j9 + 1).x) ^ 3))) + (((matZ1(j9 + 1).y - matZ1(j9).y) / gdblCalcH0(j9) - (gdblCalcH0(j9) / 6) * (gdblCalcU0(j9 + 1) - gdblCalcU0(j9))) * dblFr) + ((gdblCalcH0(j9) / 6) * (gdblCalcU0(j9 + 1) * matZ1(j9).x - gdblCalcU0(j9) * matZ1(j9 + 1).x) - ((matZ1(j9 + 1).y * matZ1(j9).x - matZ1(j9).y * matZ1(j9 + 1).x) / gdblCalcH0(j9)))
                End If

                gsngCalcP1(i9) = fNewton

                dblP1 = dblP1 + fNewton

            End If

        Next

        ' The returned flow is the rounded flow, and the returned pressure is the summed loss at
        ' that flow.
        sngFuryo = dblFr
        sngSeiatu = dblP1


        Exit Sub
' Exit1, Exit3 and Exit4 each return 0 for both flow and pressure.
Exit1:
        sngFuryo = 0
        sngSeiatu = 0

        Exit Sub

Exit3:
        sngFuryo = 0
        sngSeiatu = 0
        Exit Sub

Exit4:
        sngFuryo = 0
        sngSeiatu = 0
        Exit Sub

    End Sub
    '■ 管路の静圧計算およびベーン静圧計算法 end

    Public Sub PlotPipeSplineYuatu(ByRef objTarget As System.Windows.Forms.PictureBox, ByRef sngMaxSeiatu As Single, ByRef sngBaseX As Single, ByRef sngBaseY As Single, ByRef sngAx As Single, ByRef sngAy As Single, ByRef sngMstQ() As Single, ByRef sngMstP() As Single, ByRef intDrawWidth As Short, ByRef intDuct As Short, ByRef strHinban As String, ByRef intRASA As Short, ByRef sngQ0 As Single, ByRef sngP0 As Single, ByRef intCalcSw As Short, ByRef intDrawStyle As Short)
        '2011/10/06 ベーン及び管路を曲線（スプライン関数）で描画

        Dim imaxDuctHeight As Integer
        ' Draws the summed loss curve on objTarget's image as joined line segments in a 320 by 320
        ' space, with y flipped so that pressure rises upward. Flow comes from slot 0's samples,
        ' or slot 2's for a roof unit. Pressure is the sum of all slots at the same index, or the
        ' values CalcTeikouGF writes into gdblCalcZY when the GF slot is active. It relies on
        ' calcYuatu having filled the sample arrays and totals.
        Dim sng5 As Single
        Dim x As Single
        Dim y As Single
        Dim sngX0 As Single
        Dim sngY0 As Single
        Dim sngX1 As Single
        Dim sngY1 As Single
        Dim sngMaxseiatu_1 As Single
        Dim sngMaxSeiatu_2 As Single
        Dim sngStep As Single
        Dim sngFurou0 As Single
        Dim sngFuryo0 As Single
        Dim j9 As Short
        Dim jYuatu As Short

        Dim sngPQheight As Short = 280
        Dim sngPQwidth As Short = 578

        j9 = 0
        sngY1 = 0
        sngY0 = 0
        sngX0 = 0
        sngX1 = 0
        sngFurou0 = sngMstQ(0)

        imaxDuctHeight = gsngMaxFuryo

        If intDuct = 0 Then
            sngStep = sngPQheight
        ElseIf intDuct = 1 Then
            sngStep = 100
        Else
            sngStep = 10
        End If

        sng5 = (imaxDuctHeight - sngFurou0) / (mintPQ_CNT * 2)


        sngY0 = 0
        sngX0 = 0
        sngX1 = 0
        sngY1 = 0

        ' Fits the fan curve again from the given knots; the result goes to basSpline's shared H
        ' and U.
        Call mSpline(sngMstQ, sngMstP)
        sngFurou0 = sngMstQ(0)

        sngFuryo0 = sngFurou0

        '画像オブジェクトの生成
        Dim objSource As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(objTarget.Image)

        ' picPQ_1 is scaled by the fixed width 578 instead of its own width, about 1.81
        ' horizontally; other boxes use their own width and height divided by 320.
        If objTarget.Name = "picPQ_1" Then
            objSource.ScaleTransform(CSng(sngPQwidth / 320), CSng(objTarget.Height / 320))
        Else
            objSource.ScaleTransform(CSng(objTarget.Width / 320), CSng(objTarget.Height / 320))
        End If

        'ペンの作成
        Dim objPen1 As New System.Drawing.Pen(System.Drawing.Color.Blue)
        objPen1.Width = intDrawWidth

        ' Style 0 draws solid blue, 1 magenta dash-dot and 2 magenta dashed; any other value keeps
        ' the solid blue pen.
        Select Case intDrawStyle
            Case 0
                objPen1.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                objPen1.Color = System.Drawing.Color.Blue
            Case 1
                objPen1.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot
                objPen1.Color = System.Drawing.Color.Magenta
            Case 2
                objPen1.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                objPen1.Color = System.Drawing.Color.Magenta
        End Select

        Dim objPen2 As New System.Drawing.Pen(System.Drawing.Color.Black)
        objPen2.Width = intDrawWidth
        objPen2.Width = 2
        objPen2.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash

        '始点の風量と静圧
        sngMaxseiatu_1 = gdblCalcXB0(0)
        ' The first sample is the start of the first segment; a roof unit starts from slot 2.
        sngMaxSeiatu_2 = gdblCalcYB0(0)

        If gintRoofUnit = 1 Then
            sngMaxseiatu_1 = gdblCalcXB2(0)
            sngMaxSeiatu_2 = gdblCalcYB2(0)
        End If

        Dim dblGdblCalcXB0 As Double
        Dim intTeikouSw As Short = 0
        Dim j_炉body0 As Short = 0
        Dim i_XB2 As Short
        Dim intTo As Short

        ' A positive first GF sample marks the GF slot as active. Slot 0's flows up to its count
        ' minus 1 are copied to gdblCalcZX, and the pressures drawn are then taken from gdblCalcZY
        ' after CalcTeikouGF.
        If gdblCalcYB4(0) > 0 Then
            intTo = gintCalcCntB(0) - 1
            For j_炉body0 = 0 To intTo
                gdblCalcZX(j_炉body0) = gdblCalcXB0(j_炉body0)
            Next

            Call CalcTeikouGF(sngQ0, sngP0, gdblCalcZX, gdblCalcZY, sngMaxSeiatu)
            intTeikouSw = 1
        End If

        dblGdblCalcXB0 = 0

        ' The loop limit is slot 0's sample count, or slot 2's for a roof unit.
        i_XB2 = gintCalcCntB(0)
        If gintRoofUnit = 1 Then
            i_XB2 = gintCalcCntB(2)
        End If
        For jYuatu = 1 To i_XB2 - 1

            ' Screen start point: x = flow × sngAx + sngBaseX and y = 320 - (pressure × sngAy +
            ' sngBaseY), computed while still 0. For example, flow 10 with Ax 2 and BaseX 30 gives
            ' x 50, and pressure 100 with Ay 1 and BaseY 20 gives y 200.
            If sngX0 = 0 Then

                sngX0 = sngMaxseiatu_1 * sngAx + sngBaseX

            End If

            If sngY0 = 0 Then

                sngY0 = 320 - (sngMaxSeiatu_2 * sngAy + sngBaseY)

            End If

            If gintRoofUnit = 1 Then
                sngMaxseiatu_1 = gdblCalcXB2(jYuatu)
            Else
                sngMaxseiatu_1 = gdblCalcXB0(jYuatu)
            End If

            ' Summed loss at this index; this works because sample k of every aligned slot belongs
            ' to the same flow.
            sngMaxSeiatu_2 = gdblCalcYB0(jYuatu) + gdblCalcYB1(jYuatu) + gdblCalcYB2(jYuatu) + gdblCalcYB3(jYuatu) + gdblCalcYB4(jYuatu)

            If intTeikouSw = 1 Then
                sngMaxSeiatu_2 = gdblCalcZY(jYuatu)
            End If

            ' Drawing stops at the first sample beyond 1.2 times the fan's largest flow or beyond
            ' the limiting slot's last common flow. It also stops where the flow falls below the
            ' last flow seen, or where the pressure exceeds 1.2 times the fan's largest pressure.
            If sngMaxseiatu_1 > gsngMaxFuryo12 Then
                Exit For
            End If

            If gintRoofUnit = 1 Then
                If sngMaxseiatu_1 > gdblCalcXB2(gintCalcCntB_Total - 1) Then
                    Exit For
                End If

                If sngMaxseiatu_1 > gsngMaxFuryo12 Then
                    Exit For
                End If

            Else
                If sngMaxseiatu_1 > gdblCalcXB0(gintCalcCntB_Total - 1) Then
                    Exit For

                End If

            End If

            If sngMaxseiatu_1 < dblGdblCalcXB0 Then
                Exit For
            End If

            If sngMaxSeiatu_2 > gsngMaxseiatu12 Then
                Exit For
            End If

            ' Samples without a positive pressure are not drawn but still update the last flow
            ' seen, so the next drawn segment starts from the last drawn point.
            If sngMaxSeiatu_2 > 0 Then

                x = sngMaxseiatu_1 * sngAx + sngBaseX
                y = 320 - (sngMaxSeiatu_2 * sngAy + sngBaseY)

                ' System.Drawing.Point takes integers, so the Single coordinates are converted to
                ' whole units here.
                objSource.DrawLine(objPen1, New System.Drawing.Point(sngX0, sngY0), New System.Drawing.Point(x, y))

                sngX0 = x
                sngY0 = y
                dblGdblCalcXB0 = sngMaxseiatu_1

            Else
                dblGdblCalcXB0 = sngMaxseiatu_1
            End If

        Next

        ' The Graphics object and pens are released; the drawing stays in objTarget.Image.
        objSource.Dispose()
        objPen1.Dispose()
        objPen2.Dispose()

    End Sub



End Module
