' Works out the operating point where a fan's pressure–flow (PQ) curve meets the combined
' resistance of up to five component slots, and draws the combined resistance curve. calcYuatu
' drives the work: it loads the main fan curve, fills slots 0–3 from database PQ rows through
' SetPQPointBuzai, and builds the optional roof-unit and constant-60 slots. It then fits a natural
' cubic spline to each slot with mSplineforYuatu and finally finds the crossing with
' mPQ_PlotYuatu. Every slot's samples share slot 0's Q grid, so pressures can be summed index by
' index here and in PlotPipeSplineYuatu. All state passes through the module's public arrays, so
' slot 0 must be splined before the other slots are.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D

Module basSplineYuatu

    '※yuatuqq2.davの計算プログラムコード
    Private Structure Point2D
        Dim x As Double
        Dim y As Double
    End Structure

    ''' <summary>
    ''' Part numbers for component slots 0 to 3. A blank or all-space value means that slot is not
    ''' used, and calcYuatu skips it wherever it tests Trim(...) &lt;&gt; "".
    ''' </summary>
    Public gstrYuatuBuzai0 As String
    Public gstrYuatuBuzai1 As String
    Public gstrYuatuBuzai2 As String
    Public gstrYuatuBuzai3 As String

    Public gintSelectNotchY As Short
    ''' <summary>
    ''' When 1, calcYuatu builds slot 4 as a flat 60-pressure curve on slot 0's Q points.
    ''' </summary>
    Public gintYuatuBuzaiGF As Short
    ''' <summary>
    ''' Sampled spline curve for each slot (XB = Q, YB = P). Slots 1–4 are sampled on slot 0's Q
    ''' grid, so the same index means the same Q in every slot from index 1 on. Unfilled entries
    ''' stay 0.
    ''' </summary>
    Public gdblCalcXB0(500) As Double
    Public gdblCalcYB0(500) As Double
    ''' <summary>
    ''' Number of valid samples in each slot's XB/YB arrays, indexed by slot 0 to 4.
    ''' </summary>
    Public gintCalcCntB(4) As Short
    ''' <summary>
    ''' Per-slot interval widths (HB) and spline second derivatives (UB), saved by mSplineforYuatu
    ''' so mPQ_PlotYuatu can re-evaluate the spline at any Q.
    ''' </summary>
    Public gdblCalcHB0(500) As Double
    Public gdblCalcUB0(500) As Double

    Public gdblCalcXB1(500) As Double
    Public gdblCalcYB1(500) As Double
    Public gdblCalcHB1(500) As Double
    Public gdblCalcUB1(500) As Double
    Public gdblCalcXB2(500) As Double
    Public gdblCalcYB2(500) As Double
    Public gdblCalcHB2(500) As Double
    Public gdblCalcUB2(500) As Double
    Public gdblCalcXB3(500) As Double
    Public gdblCalcYB3(500) As Double
    Public gdblCalcHB3(500) As Double
    Public gdblCalcUB3(500) As Double
    Public gdblCalcXB4(500) As Double
    Public gdblCalcYB4(500) As Double
    Public gdblCalcHB4(500) As Double
    Public gdblCalcUB4(500) As Double

    ''' <summary>
    ''' Raw PQ points for each slot, read from the database or built in calcYuatu, with up to 51
    ''' points per slot.
    ''' </summary>
    Public gsngMstQB0(50) As Single
    Public gsngMstPB0(50) As Single
    ''' <summary>
    ''' Largest Q and largest P found in each slot's raw points. A zero max Q after loading makes
    ''' calcYuatu give up with a zero result.
    ''' </summary>
    Public gsngMaxFuryoB(5) As Single
    Public gsngMaxSeiatuB(5) As Single
    ''' <summary>
    ''' Raw point count for each slot, as loaded from the data column or derived for the roof-unit
    ''' slot.
    ''' </summary>
    Public gintPQ_CNTB(5) As Short
    Public gsngMstQB1(50) As Single
    Public gsngMstPB1(50) As Single
    Public gsngMstQB2(50) As Single
    Public gsngMstPB2(50) As Single
    Public gsngMstQB3(50) As Single
    Public gsngMstPB3(50) As Single
    Public gsngMstQB4(50) As Single
    Public gsngMstPB4(50) As Single

    ''' <summary>
    ''' Each slot's pressure at the final rounded operating Q, filled by mPQ_PlotYuatu.
    ''' </summary>
    Public gsngCalcP1(5) As Single
    ''' <summary>
    ''' Q limit, point counts and static pressure of the slot with the smallest max Q, chosen in
    ''' calcYuatu. The static value is then replaced by the summed pressure at that slot's last
    ''' sample.
    ''' </summary>
    Public gsngMaxFuryoB_Total As Single
    Public gsngMaxSeiatuB_Total As Single
    Public gintPQ_CNTB_Total As Short
    Public gintCalcCntB_Total As Short
    ''' <summary>
    ''' Drawing limits at 1.2 times the fan's reference Q and P. PlotPipeSplineYuatu stops the curve
    ''' beyond either limit.
    ''' </summary>
    Public gsngMaxFuryo12 As Single
    Public gsngMaxseiatu12 As Single

    ''' <summary>
    ''' 1 when the product is a roof unit. Slot 2 then gets its own sampling grid and can stand in
    ''' for slot 0 in the total selection and in the drawing.
    ''' </summary>
    Public gintRoofUnit As Short

    ''' <summary>
    ''' Returns the operating flow and pressure in sngFuryo/sngSeiatu, or 0/0 when any used slot has
    ''' no data or no crossing exists. The order of steps matters: load the main curve, clear every
    ''' slot array, load the slots, spline slot 0 before the others, pick the limiting slot, then
    ''' solve.
    ''' </summary>
    Public Sub calcYuatu(ByVal strHinban As String, ByRef sngFuryo As Single, ByRef sngSeiatu As Single)
        'yuatuqq2.davに記載されている一部の内容を引用しスプライン計算

        Dim i, intCnt, j, intCnt01 As Short
        Dim sngQ0, sngP0 As Single
        Dim intPQ_CNT As Short
        Dim intKikiFlg_N As Short
        Dim SngMstQ(50) As Single
        Dim SngMstP(50) As Single
        i = 0
        intCnt = 0
        intCnt01 = 0
        j = 0

        'ダクト枝IN.OUT区分
        intKikiFlg_N = basKikiFlg_N.GetInOut(basSetData.GetKikiFlg_N(strHinban))
        ' GetInOut results 1 and 3 set SelectRASA to 1, which makes SetPQPointBuzai query "SA"
        ' rows. Any other result queries "EA" rows.
        Select Case intKikiFlg_N
            Case 1, 3
                SelectRASA = 1
            Case Else
                SelectRASA = 0
        End Select

        gintRoofUnit = basKikiFlg_N.IsRoofUnit(basSetData.GetKikiFlg_N(strHinban))

        ' Runs before GetPqPointSpline, which then fills the main fan points SngMstQ/SngMstP and
        ' the reference point sngQ0/sngP0 used for the 1.2 limits.
        SetPQPoint(strHinban)

        'PQﾃﾞｰﾀを計算して格納
        intPQ_CNT = L_W.Hz
        intCnt01 = SelectRASA
        SelectNoti = gintSelectNotchY
        GetPqPointSpline(SelectNoti, intPQ_CNT, intCnt01, SngMstQ, SngMstP, strHinban, sngQ0, sngP0, 1)

        ' Every slot array is cleared before loading. Later steps rely on unfilled entries being
        ' 0: the trailing-zero trims, the skipped samples, and the roof-unit copy that reads one
        ' entry past the last point.
        intCnt = 0
        i = 0

        'SngMstQとSngMstPの初期化
        For i = 0 To 49
            gsngMstQB0(i) = 0
            gsngMstPB0(i) = 0
            gsngMstQB1(i) = 0
            gsngMstPB1(i) = 0
            gsngMstQB2(i) = 0
            gsngMstPB2(i) = 0
            gsngMstQB3(i) = 0
            gsngMstPB3(i) = 0
            gsngMstQB4(i) = 0
            gsngMstPB4(i) = 0
        Next
        'gsngMaxFuryoBとgsngMaxSeiatuB
        For i = 0 To 4
            gsngMaxFuryoB(i) = 0
            gsngMaxSeiatuB(i) = 0
            gintPQ_CNTB(i) = 0
            gintCalcCntB(i) = 0
            gsngCalcP1(i) = 0
        Next

        For i = 0 To 499
            gdblCalcXB0(i) = 0
            gdblCalcYB0(i) = 0
            gdblCalcHB0(i) = 0
            gdblCalcUB0(i) = 0
            gdblCalcXB1(i) = 0
            gdblCalcYB1(i) = 0
            gdblCalcHB1(i) = 0
            gdblCalcUB1(i) = 0
            gdblCalcXB2(i) = 0
            gdblCalcYB2(i) = 0
            gdblCalcHB2(i) = 0
            gdblCalcUB2(i) = 0
            gdblCalcXB3(i) = 0
            gdblCalcYB3(i) = 0
            gdblCalcHB3(i) = 0
            gdblCalcUB3(i) = 0
            gdblCalcXB4(i) = 0
            gdblCalcYB4(i) = 0
            gdblCalcHB4(i) = 0
            gdblCalcUB4(i) = 0
        Next

        ' Example: a reference point of Q 10, P 200 gives drawing limits of 12 and 240.
        gsngMaxFuryo12 = sngQ0 * 1.2
        gsngMaxseiatu12 = sngP0 * 1.2

        '減衰部材PQ表示処理
        'basSplineに記載されている処理内容をベースに作成

        '数量１
        If Trim(gstrYuatuBuzai0) <> "" Then
            ' Each used slot is loaded into its own arrays and index. If a slot yields no rows or
            ' only zero Q values, its max Q is 0 and the whole calculation ends with 0/0 before
            ' any later slot is read.
            intCnt = 0
            SetPQPointBuzai(intCnt01, gsngMstQB0, gsngMstPB0, gstrYuatuBuzai0, gsngMaxFuryoB, gsngMaxSeiatuB, intCnt)
            '減衰部材により中止
            If gsngMaxFuryoB(0) = 0 Then sngFuryo = 0 : sngSeiatu = 0 : Exit Sub
        End If

        '数量２
        If Trim(gstrYuatuBuzai1) <> "" Then
            intCnt = 1
            SetPQPointBuzai(intCnt01, gsngMstQB1, gsngMstPB1, gstrYuatuBuzai1, gsngMaxFuryoB, gsngMaxSeiatuB, intCnt)
            '減衰部材により中止
            If gsngMaxFuryoB(1) = 0 Then sngFuryo = 0 : sngSeiatu = 0 : Exit Sub
        End If

        '数量３
        If Trim(gstrYuatuBuzai2) <> "" Then
            intCnt = 2
            SetPQPointBuzai(intCnt01, gsngMstQB2, gsngMstPB2, gstrYuatuBuzai2, gsngMaxFuryoB, gsngMaxSeiatuB, intCnt)
            '減衰部材により中止
            If gsngMaxFuryoB(2) = 0 Then sngFuryo = 0 : sngSeiatu = 0 : Exit Sub
        End If

        'ﾙｰﾌﾒｲﾝﾕﾆｯﾄの場合の処理
        If gintRoofUnit = 1 Then
            If Trim(gstrYuatuBuzai2) = "" Then

                '数量３
                intCnt = 2

                gintPQ_CNTB(intCnt) = gintCalcCnt

                ' The loop stops at the first main-fan Q equal to sngQ0 and sets the point count
                ' to that index. Example: if SngMstQ(6) equals sngQ0, points 0–5 are copied and
                ' the count is 6.
                For i = 0 To 500
                    If SngMstQ(i) = sngQ0 Then
                        gintPQ_CNTB(intCnt) = i
                        Exit For
                    End If
                    gintPQ_CNTB(intCnt) = i
                    gsngMstQB2(i) = SngMstQ(i)
                    gsngMstPB2(i) = 50
                    If gsngMaxFuryoB(intCnt) < gsngMstQB2(i) Then gsngMaxFuryoB(intCnt) = gsngMstQB2(i)
                Next
                gsngMaxSeiatuB(intCnt) = 50

                ' Copies count+1 entries, so the entry at index count is the cleared 0 left by the
                ' reset. The later trailing-zero trims rely on this.
                For i = 0 To gintPQ_CNTB(intCnt)
                    gdblCalcXB2(i) = gsngMstQB2(i)
                    gdblCalcYB2(i) = gsngMstPB2(i)
                Next

                gintCalcCntB(2) = gintPQ_CNTB(intCnt)
            End If
        End If

        '数量４
        If Trim(gstrYuatuBuzai3) <> "" Then
            intCnt = 3
            SetPQPointBuzai(intCnt01, gsngMstQB3, gsngMstPB3, gstrYuatuBuzai3, gsngMaxFuryoB, gsngMaxSeiatuB, intCnt)
            '減衰部材により中止
            If gsngMaxFuryoB(3) = 0 Then sngFuryo = 0 : sngSeiatu = 0 : Exit Sub
        End If

        If gintYuatuBuzaiGF = 1 Then
            ' Slot 4 reuses slot 0's point count, max Q and Q values, with the pressure fixed at
            ' 60, so it only exists when slot 0 was loaded.
            gintPQ_CNTB(4) = gintPQ_CNTB(0)
            gsngMaxFuryoB(4) = gsngMaxFuryoB(0)
            gsngMaxSeiatuB(4) = 60

            For i = 0 To gintPQ_CNTB(4)
                gsngMstQB4(i) = gsngMstQB0(i)
                gsngMstPB4(i) = 60
            Next

        End If

        'PQPointSpline描画前、各ｲﾝﾃﾞｯｸｽ
        Call mSpline(SngMstQ, SngMstP)

        '数量１
        If Trim(gstrYuatuBuzai0) <> "" Then
            intCnt = 0
            ' Slot 0 must be splined first: mSplineforYuatu samples slots 1–4 at the Q values this
            ' call stores in gdblCalcXB0.
            mSplineforYuatu(gsngMstQB0, gsngMstPB0, intCnt)
        End If

        '数量２
        If Trim(gstrYuatuBuzai1) <> "" Then
            intCnt = 1
            mSplineforYuatu(gsngMstQB1, gsngMstPB1, intCnt)
        End If

        '数量３
        If Trim(gstrYuatuBuzai2) <> "" Then
            intCnt = 2
            mSplineforYuatu(gsngMstQB2, gsngMstPB2, intCnt)
        End If

        'ﾙｰﾌﾒｲﾝﾕﾆｯﾄの場合の処理
        If gintRoofUnit = 1 Then
            If Trim(gstrYuatuBuzai2) = "" Then

                intCnt = 2

                mSplineforYuatu(gsngMstQB2, gsngMstPB2, intCnt)
            End If
        End If

        '数量４
        If Trim(gstrYuatuBuzai3) <> "" Then
            intCnt = 3
            mSplineforYuatu(gsngMstQB3, gsngMstPB3, intCnt)
        End If

        If gintYuatuBuzaiGF = 1 Then
            intCnt = 4
            mSplineforYuatu(gsngMstQB4, gsngMstPB4, intCnt)
        End If

        '***********危険点描画と特性値テーブル値選定

        gsngMaxFuryoB_Total = gsngMaxFuryoB(0)
        ' The limiting slot starts as slot 0, or slot 2 for a roof unit. Each later used slot with
        ' a smaller max Q replaces it, so the total reflects the slot whose data ends first.
        gintPQ_CNTB_Total = gintPQ_CNTB(0)
        gintCalcCntB_Total = gintCalcCntB(0)
        gsngMaxSeiatuB_Total = gsngMaxSeiatuB(0)

        '両端吊機構の場合
        If gintRoofUnit = 1 Then
            gsngMaxFuryoB_Total = gsngMaxFuryoB(2)
            gintPQ_CNTB_Total = gintPQ_CNTB(2)
            gintCalcCntB_Total = gintCalcCntB(2)
            gsngMaxSeiatuB_Total = gsngMaxSeiatuB(2)
        End If

        If Trim(gstrYuatuBuzai1) <> "" Then
            ' Strictly smaller only, so a slot with an equal max Q does not replace an earlier
            ' one.
            If gsngMaxFuryoB_Total > gsngMaxFuryoB(1) Then

                gsngMaxFuryoB_Total = gsngMaxFuryoB(1)
                gintPQ_CNTB_Total = gintPQ_CNTB(1)
                gintCalcCntB_Total = gintCalcCntB(1)

                ' Walks back from the sample count over trailing zero Q values so that count-1
                ' points to the last real sample. Example: count 40 with XB1(40)=0, XB1(39)=0 and
                ' XB1(38)=12.5 gives a total count of 39.
                For i = gintCalcCntB(1) To 0 Step -1
                    If gdblCalcXB1(i) = 0 Then
                        gintCalcCntB_Total = i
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

                For i = gintCalcCntB(2) To 0 Step -1
                    If gdblCalcXB2(i) = 0 Then
                        gintCalcCntB_Total = i
                    Else
                        Exit For
                    End If
                Next
            End If
        End If

        '両端吊機構の場合
        If gintRoofUnit = 1 Then
            If Trim(gstrYuatuBuzai2) = "" Then
                If gsngMaxFuryoB_Total = 0 Then

                    gsngMaxFuryoB_Total = gsngMaxFuryoB(2)
                    gintPQ_CNTB_Total = gintPQ_CNTB(2)
                    gintCalcCntB_Total = gintCalcCntB(2)

                    For i = gintCalcCntB(2) To 0 Step -1
                        If gdblCalcXB2(i) = 0 Then
                            gintCalcCntB_Total = i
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

                For i = gintCalcCntB(3) To 0 Step -1
                    If gdblCalcXB3(i) = 0 Then
                        gintCalcCntB_Total = i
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

                For i = gintCalcCntB(4) To 0 Step -1
                    If gdblCalcXB4(i) = 0 Then
                        gintCalcCntB_Total = i
                    Else
                        Exit For
                    End If
                Next
            End If
        End If

        '総計最大静圧の表示対象データ選定と値算出

        If gintCalcCntB_Total <> 0 Then
            ' The total static pressure is the sum of all five slots' pressures at the limiting
            ' slot's last sample index. This works because every slot is sampled on the same Q
            ' grid, and unused slots contribute 0.
            gsngMaxSeiatuB_Total = 0
            gsngMaxSeiatuB_Total = gdblCalcYB0(gintCalcCntB_Total - 1)
            gsngMaxSeiatuB_Total = gsngMaxSeiatuB_Total + gdblCalcYB1(gintCalcCntB_Total - 1)
            gsngMaxSeiatuB_Total = gsngMaxSeiatuB_Total + gdblCalcYB2(gintCalcCntB_Total - 1)
            gsngMaxSeiatuB_Total = gsngMaxSeiatuB_Total + gdblCalcYB3(gintCalcCntB_Total - 1)
            gsngMaxSeiatuB_Total = gsngMaxSeiatuB_Total + gdblCalcYB4(gintCalcCntB_Total - 1)
        End If

        ' Solves for the crossing of the main fan curve with the summed slot curves and writes the
        ' rounded result to the ByRef outputs.
        Call mPQ_PlotYuatu(SngMstQ, SngMstP, sngFuryo, sngSeiatu)

    End Sub

    ''' <summary>
    ''' Fills one slot (cntH) with raw Q and P points from tbl_fan_pq_M and records that slot's max
    ''' Q, max P and point count. The PN is derived from strHinban, and the SA/EA filter comes from
    ''' SelectRASA, not from intRASA.
    ''' </summary>
    Public Sub SetPQPointBuzai(ByRef intRASA As Short, ByRef sngMstQ() As Single, _
                               ByRef sngMstP() As Single, ByRef strHinban As String, _
                               ByRef sngMaxFuryo() As Single, ByRef sngMaxSeiatu() As Single, cntH As Short)
        'BasSplineYoJ.SetPQPointBuzaiをもとに作成
        'gintPQ_CNTB、sngMstQ、sngMstPのセットは本処理内で行う

        Dim intCnt As Short
        Dim intCntD As Short

        Dim strAS_EA As String
        Dim MainPN As String = ""

        '部材のMasterを検索してPQ取得
        Dim datacnt As Short = 0

        MainPN = GetMainPN_D(strHinban)
        'PQ抽出の場合はPN込みの検索
        strAS_EA = If(SelectRASA = 0, "EA", "SA")

        ' The maxima are cleared first. If the query returns no rows, they stay 0, and calcYuatu
        ' reads that as no usable data.
        sngMaxFuryo(cntH) = 0
        sngMaxSeiatu(cntH) = 0

        ' The "?" placeholders are positional, so the parameters must be added in the order PN,
        ' then SAEA.
        gcmdMst.CommandText = "select * from tbl_fan_pq_M WHERE PN=?" & _
                            " AND SAEA=?"
        gcmdMst.CommandText &= " Order by PN"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@PN", If(MainPN, ""))
        gcmdMst.Parameters.AddWithValue("@SAEA", strAS_EA)
        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.HasRows = False Then
            If L_W.Hz = 60 Then
            End If
        Else
            '該当部材の現在のﾃﾞｰﾀ数を取得
            intCnt = 0
            Do While gdbRDMst.Read

                ' The "data" column gives the point count. Columns d1..dN hold the values, stored
                ' at indexes 0..N-1. When several rows match, later rows overwrite earlier values
                ' and the count from the last row wins.
                datacnt = CIntSafty(gdbRDMst("data").ToString())
                gintPQ_CNTB(cntH) = datacnt
                intCntD = 0
                For intCntD = 1 To datacnt
                    ' A row whose QPa is "Q" holds flows. Any other row is treated as pressures,
                    ' so a slot needs one of each to have a usable curve.
                    If Trim(gdbRDMst("QPa").ToString) = "Q" Then
                        sngMstQ(intCntD - 1) = CSngSafty(gdbRDMst("d" & intCntD).ToString)
                        If sngMaxFuryo(cntH) < sngMstQ(intCntD - 1) Then
                            sngMaxFuryo(cntH) = sngMstQ(intCntD - 1)
                        End If
                    Else
                        sngMstP(intCntD - 1) = CSngSafty(gdbRDMst("d" & intCntD).ToString)
                        If sngMaxSeiatu(cntH) < sngMstP(intCntD - 1) Then
                            sngMaxSeiatu(cntH) = sngMstP(intCntD - 1)
                        End If
                    End If

                Next
                intCnt = intCnt + 1
            Loop
        End If
        ' The reader is closed and the parameters cleared so the next call can reuse the shared
        ' command object.
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()

    End Sub

    ''' <summary>
    ''' Fits a natural cubic spline (end second derivatives 0) through one slot's raw points and
    ''' stores samples of it in that slot's XB/YB, HB/UB and count arrays. Slot 0 and the roof-unit
    ''' slot 2 get their own adaptive sample grid. All other slots are evaluated on slot 0's grid.
    ''' </summary>
    Public Sub mSplineforYuatu(ByRef sngMstQ() As Single, _
                                ByRef sngMstP() As Single, cntH As Short)
        'yuatuqq2.davのプログラムコードを引用

        Dim ptDat(50) As Point2D
        Dim klUE(50) As Double
        Dim klUA(50, 51) As Double
        Dim klUZ(50) As Double
        Dim klNN(50) As Double
        Dim klEU(50) As Double
        Dim klDX(499, 1) As Double
        Dim klER(50, 1) As Double
        Dim difa, B, PJsum, cr31, cr32 As Double
        Dim i, j, km, kn, kl, n, stFlg, PJ As Short
        Dim intKAISUU As Short

        intKAISUU = L_W.Hz

        If intKAISUU = 50 Then
            stFlg = 0
        Else
            stFlg = 21
        End If

        ' With kl fixed at 0, n is the last point index. Example: 8 loaded points give n = 7.
        mintDC = 0
        kl = mintDC
        n = gintPQ_CNTB(cntH) + 1
        n = gintPQ_CNTB(cntH) + 1 + kl
        n = gintPQ_CNTB(cntH) - 1 + kl

        ' An empty slot returns silently. Fewer than three points cannot form the tridiagonal
        ' system, so the user is warned and nothing is stored.
        If n < 0 Then Exit Sub
        If n < 2 Then
            MsgBox("PQｸﾞﾗﾌ描画用ﾃﾞｰﾀに問題があります。" & vbLf & "処理を中止します。", MsgBoxStyle.Information)
            Exit Sub
        End If

        ' These steps run only when kl is -1, and mintDC is set to 0 just above.
        If kl = -1 Then

            difa = sngMstQ(0)
            B = sngMstP(0)

        End If

        For i = 0 To n
            ptDat(i).x = sngMstQ(i)
            ptDat(i).y = sngMstP(i)
        Next

        If kl = -1 Then
            For i = 0 To n
                ptDat(i).x = sngMstQ(i + 1)
                ptDat(i).y = sngMstP(i + 1)
            Next
        End If

        ' Interval widths h(j) = x(j+1) - x(j). Q values must strictly increase, because a zero
        ' width makes the later divisions blow up.
        For j = 0 To n - 1
            klUE(j) = ptDat(j + 1).x - ptDat(j).x
        Next

        ' Builds row i of the tridiagonal system for the second derivatives: h(i-1)/6,
        ' (h(i-1)+h(i))/3 and h(i)/6 on the left, with the difference of neighbouring slopes on
        ' the right.
        For i = 1 To n - 1
            klUA(i, i - 1) = klUE(i - 1) / 6
            klUA(i, i) = (klUE(i) + klUE(i - 1)) / 3
            klUA(i, i + 1) = klUE(i) / 6
            klUZ(i) = (ptDat(i + 1).y / klUE(i) - (1 / klUE(i) + 1 / klUE(i - 1)) * ptDat(i).y + ptDat(i - 1).y / klUE(i - 1))
        Next

        '連立1次方程式をｶﾞｳｽの消去法で解く。
        klUA(1, 2) = klUA(1, 2) / klUA(1, 1)
        ' Forward elimination without pivoting (Thomas algorithm): each diagonal is normalised and
        ' its multiple is removed from the next row.
        klUZ(1) = klUZ(1) / klUA(1, 1)
        For i = 2 To n - 1
            klUA(i, i) = klUA(i, i) - klUA(i - 1, i) * klUA(i, i - 1)
            klUZ(i) = klUZ(i) - klUZ(i - 1) * klUA(i, i - 1)
            klUA(i, i + 1) = klUA(i, i + 1) / klUA(i, i)
            klUZ(i) = klUZ(i) / klUA(i, i)
        Next

        '　解
        klNN(0) = 0#

        ' Back substitution. klNN(0) is set to 0 and klNN(n) is never written, so it keeps its
        ' default 0, which gives the natural end conditions.
        klNN(n - 1) = klUZ(n - 1)
        For i = n - 2 To 1 Step -1
            klNN(i) = klUZ(i) - klUA(i, i + 1) * klNN(i + 1)
        Next

        '******区間毎の長さから分割数を求める*****
        If cntH = 0 Or (gintRoofUnit = 1 And cntH = 2) Then
            ' Splits the curve into about 100 steps by each segment's share of the total chord
            ' length in (Q,P) space, minus 2 for the first segment and 1 for the rest. Example:
            ' chord lengths 10, 30 and 60 give 8, 29 and 59 steps, for 97 samples in all.
            For j = 0 To n - 1
                cr31 = System.Math.Abs(ptDat(j + 1).x - ptDat(j).x)
                cr32 = System.Math.Abs(ptDat(j + 1).y - ptDat(j).y)

                klEU(j) = System.Math.Sqrt(cr31 ^ 2 + cr32 ^ 2)
                PJsum = PJsum + klEU(j)
            Next j

            For j = 0 To n - 1
                klEU(j) = Int(klEU(j) / PJsum * 100) - IIf(j = 0, 2, 1)
            Next j
        End If
        '***************************

        PJ = 0
        '　３:描画用データの設定
        If kl = -1 Then
            klDX(PJ, 0) = B
            klDX(PJ, 1) = difa
            PJ = PJ + 1
        End If
        ' Sample 0 is always the slot's own first raw point, so index 0 is not on slot 0's grid
        ' for the other slots.
        klDX(PJ, 0) = ptDat(0).y
        klDX(PJ, 1) = ptDat(0).x
        PJ = PJ + 1

        '******描画用補間データの設定*****
        If cntH = 0 Or (gintRoofUnit = 1 And cntH = 2) Then
            ' Segment j is divided into klEU(j) equal Q steps. The interior samples come from the
            ' spline formula, and the exact end point is appended afterwards. A step count of 1 or
            ' less adds only the end point.
            For j = 0 To n - 1
                For km = 1 To CShort(klEU(j) - 1)
                    cr31 = ptDat(j).x + (ptDat(j + 1).x - ptDat(j).x) / klEU(j) * km
                    cr32 = 1 / klUE(j) * (klNN(j + 1) / 6 * (cr31 - ptDat(j).x) ^ 3 - klNN(j) / 6 * (cr31 - ptDat(j + 1).x) ^ 3) + ((ptDat(j + 1).y - ptDat(j).y) / klUE(j) - klUE(j) / 6 * (klNN(j + 1) - klNN(j))) * cr31 + klUE(j) / 6 * (klNN(j + 1) * ptDat(j).x - klNN(j) * ptDat(j + 1).x) - (ptDat(j + 1).y * ptDat(j).x - ptDat(j).y * ptDat(j + 1).x) / klUE(j)
                    klDX(PJ, 0) = cr32
                    klDX(PJ, 1) = cr31


                    PJ = PJ + 1
                    ' The klDX buffer and the slot arrays hold 500 samples, so sampling stops at
                    ' 500 even mid-segment.
                    If PJ = 500 Then Exit For
                Next
                If PJ = 500 Then Exit For
                klDX(PJ, 0) = ptDat(j + 1).y
                klDX(PJ, 1) = ptDat(j + 1).x
                PJ = PJ + 1
            Next
        Else

            ' Other slots are evaluated at slot 0's sample Q values, indexes 1 to count-1, so
            ' index i lines up with slot 0's index i for summing.
            For j = 1 To gintCalcCntB(0) - 1
                cr31 = gdblCalcXB0(j)

                ' Finds the segment containing the Q value: the first point with x >= Q, minus
                ' one. A Q at or below the first point gives -1, and a Q beyond the last point
                ' gives n+1. Both are skipped.
                kn = 0
                Do
                    If cr31 <= ptDat(kn).x Then
                        kn = kn - 1
                        Exit Do
                    End If
                    kn = kn + 1
                Loop Until kn > n
                If kn >= 0 And kn <= n Then
                    cr32 = 1 / klUE(kn) * (klNN(kn + 1) / 6 * (cr31 - ptDat(kn).x) ^ 3 - klNN(kn) / 6 * (cr31 - ptDat(kn + 1).x) ^ 3) + ((ptDat(kn + 1).y - ptDat(kn).y) / klUE(kn) - klUE(kn) / 6 * (klNN(kn + 1) - klNN(kn))) * cr31 + klUE(kn) / 6 * (klNN(kn + 1) * ptDat(kn).x - klNN(kn) * ptDat(kn + 1).x) - (ptDat(kn + 1).y * ptDat(kn).x - ptDat(kn).y * ptDat(kn + 1).x) / klUE(kn)
                    klDX(PJ, 0) = cr32
                    klDX(PJ, 1) = cr31
                End If
                ' PJ advances even for skipped Q values, leaving a 0,0 sample there so the indexes
                ' stay aligned with slot 0.
                PJ = PJ + 1

            Next
        End If

        kn = 0
        ' Copies the results into the chosen slot's arrays. Slot 0 keeps every sample. Slots 1 and
        ' 2 (when not a roof unit) drop samples past slot 0's last Q. Slots 3 and 4 drop samples
        ' past their own max Q. Dropped indexes keep their cleared 0.
        Select Case cntH
            Case 0

                'PQDataValueへ再設定
                For j = 0 To n - 1
                    ' The widths and second derivatives are kept so mPQ_PlotYuatu can evaluate
                    ' this slot's spline at an arbitrary Q.
                    gdblCalcHB0(j) = klUE(j)
                    gdblCalcUB0(j) = klNN(j)
                Next

                '危険点描画用のデータ(各数量：３次曲線ｺｰﾄﾞ値)の設定
                For i = 0 To PJ - 1
                    gdblCalcXB0(i) = klDX(i, 1)
                    gdblCalcYB0(i) = klDX(i, 0)
                    kn = kn + 1
                Next
                gintCalcCntB(0) = kn
            Case 1

                'PQDataValueへ再設定
                For j = 0 To n - 1
                    gdblCalcHB1(j) = klUE(j)
                    gdblCalcUB1(j) = klNN(j)
                Next

                '危険点描画用のデータ(各数量：３次曲線ｺｰﾄﾞ値)の設定
                For i = 0 To PJ - 1
                    ' The count kn covers only kept samples, while the samples keep their original
                    ' indexes.
                    If klDX(i, 1) > gdblCalcXB0(gintCalcCntB(0) - 1) Then
                        GoTo SKIP
                    End If
                    gdblCalcXB1(i) = klDX(i, 1)
                    gdblCalcYB1(i) = klDX(i, 0)
                    kn = kn + 1
SKIP:
                Next
                gintCalcCntB(1) = kn
            Case 2
                'PQDataValueへ再設定
                For j = 0 To n - 1
                    gdblCalcHB2(j) = klUE(j)
                    gdblCalcUB2(j) = klNN(j)
                Next

                '危険点描画用のデータ(各数量：３次曲線ｺｰﾄﾞ値)の設定
                For i = 0 To PJ - 1

                    ' For a roof unit, slot 2 has its own grid and keeps every sample, like slot
                    ' 0.
                    If gintRoofUnit = 1 Then
                        gdblCalcXB2(i) = klDX(i, 1)
                        gdblCalcYB2(i) = klDX(i, 0)
                        kn = kn + 1
                    Else
                        If klDX(i, 1) > gdblCalcXB0(gintCalcCntB(0) - 1) Then
                            GoTo SKIP2
                        End If

                        gdblCalcXB2(i) = klDX(i, 1)
                        gdblCalcYB2(i) = klDX(i, 0)
                        kn = kn + 1
                    End If
SKIP2:
                Next
                gintCalcCntB(2) = kn
            Case 3
                'PQDataValueへ再設定
                For j = 0 To n - 1
                    gdblCalcHB3(j) = klUE(j)
                    gdblCalcUB3(j) = klNN(j)
                Next

                '危険点描画用のデータ(各数量：３次曲線ｺｰﾄﾞ値)の設定
                For i = 0 To PJ - 1
                    ' Slots 3 and 4 are capped by their own max raw Q, not by slot 0's range.
                    If klDX(i, 1) > gsngMaxFuryoB(3) Then
                        GoTo SKIP3
                    End If

                    gdblCalcXB3(i) = klDX(i, 1)
                    gdblCalcYB3(i) = klDX(i, 0)
                    kn = kn + 1
SKIP3:
                Next
                gintCalcCntB(3) = kn
            Case 4
                'PQDataValueへ再設定
                For j = 0 To n - 1
                    gdblCalcHB4(j) = klUE(j)
                    gdblCalcUB4(j) = klNN(j)
                Next

                '危険点描画用のデータ(各数量：３次曲線ｺｰﾄﾞ値)の設定
                For i = 0 To PJ - 1
                    If klDX(i, 1) > gsngMaxFuryoB(4) Then
                        GoTo SKIP4
                    End If

                    gdblCalcXB4(i) = klDX(i, 1)
                    gdblCalcYB4(i) = klDX(i, 0)
                    kn = kn + 1
SKIP4:
                Next
                gintCalcCntB(4) = kn
        End Select

    End Sub

    ''' <summary>
    ''' Finds the flow at which the main fan pressure equals the summed slot pressures, rounds it
    ''' down to a 0.5 step, and returns that flow with the summed pressure there. It returns 0/0
    ''' when the curves cannot cross within range or no crossing is found in 298 bisection steps.
    ''' </summary>
    Public Sub mPQ_PlotYuatu(ByRef sngMstQ() As Single, _
                        ByRef sngMstP() As Single, _
                        ByRef sngFuryo As Single, _
                        ByRef sngSeiatu As Single)

        Dim ptDat(50) As Point2D
        Dim h(50) As Double
        Dim u(50) As Double
        Dim y(50) As Double
        Dim x(50) As Point2D
        Dim hb(500) As Double
        Dim uu(500) As Double
        Dim i, ms2, MsOLD, msi, intDC, intRASA As Short
        Dim mx, mxOLD, mp, rr, sRo, PX As Double
        Dim ptRefMst, MX0, MXA, mxB As Double
        Dim blMstRoop, blIRoop As Boolean
        Dim kcru As Single
        Dim msi_3 As Single
        Dim mt As Single
        Dim pqx As Double
        Dim msCNT As Integer

        ' No main fan points means no curve to intersect, and the outputs are left unchanged.
        If mintPQ_CNT = 0 Then Exit Sub

        mx = sngFuryo
        mxOLD = 0
        sRo = 0

        'PQﾃﾞｰﾀ数
        intDC = mintDC

        'STEP1:	PQ点をﾃｰﾌﾞﾙに読み込み
        ms2 = mintPQ_CNT + 1 + intDC
        ms2 = ms2 - 1 '最終ﾃﾞｰﾀ数減
        ' With intDC at 0, ms2 is the last index of the main fan points.
        ms2 = mintPQ_CNT - 1 + intDC


        If intDC = -1 Then
            ptRefMst = sngMstQ(0)
            mp = sngMstP(0)
        End If

        For i = 0 To ms2
            ptDat(i).x = sngMstQ(i)
            ptDat(i).y = sngMstP(i)
        Next

        If intDC = -1 Then
            For i = 0 To ms2
                ptDat(i).x = sngMstQ(i + 1)
                ptDat(i).y = sngMstP(i + 1)
            Next
        End If

        For i = 0 To ms2 - 1
            ' The main fan spline uses the widths and second derivatives in gdblCalcH/gdblCalcU,
            ' which must already hold values for the current SngMstQ/SngMstP.
            h(i) = gdblCalcH(i)
            u(i) = gdblCalcU(i)
        Next

        intRASA = SelectRASA
        mt = 1e-05
        ' The bisection bracket runs from the fan's first Q (pqx) to the limiting slot's max Q
        ' (mxB).
        pqx = ptDat(0).x

        mxB = gsngMaxFuryoB_Total

        Dim ss As Double
        Dim it As Short

        ' Pass 0 tests the upper end, pass 1 the fan's first Q and pass 2 the fan's last Q. Passes
        ' 3 to 300 bisect the bracket at its midpoint.
        For it = 0 To 300

            Select Case it
                Case 0
                    ss = gsngMaxFuryoB_Total
                Case 1
                    ss = ptDat(0).x
                Case 2
                    ss = ptDat(mintPQ_CNT - 1).x
                Case Else
                    ss = pqx + (mxB - pqx) / 2
            End Select

            PX = 0
            rr = 0

            msi = 0

            'ﾃｰﾌﾞﾙNo0にXの添え字を探す
            Do
                ' Finds the fan segment containing ss the same way as in mSplineforYuatu. An
                ' out-of-range index marks the fan pressure as unavailable through blIRoop.
                If ss <= ptDat(msi).x Then
                    msi = msi - 1
                    Exit Do
                End If
                msi = msi + 1
            Loop Until msi > ms2

            If intDC = -1 And msi = -1 Then
                PX = ptDat(0).y + (mp - ptDat(0).y) * (ptDat(0).x - ss) / (ptDat(0).x - ptRefMst)
            Else
                ' PX is the natural cubic spline value of the main fan curve in segment msi.
                If (msi < 0) Or (msi > ms2) Then
                    blIRoop = True
                Else
                    'ｽﾌﾟﾗｲﾝ関数を算出
                    PX = 1 / h(msi) * (u(msi + 1) / 6 * (ss - ptDat(msi).x) ^ 3 - u(msi) / 6 * (ss - ptDat(msi + 1).x) ^ 3) + ((ptDat(msi + 1).y - ptDat(msi).y) / h(msi) - h(msi) / 6 * (u(msi + 1) - u(msi))) * ss + h(msi) / 6 * (u(msi + 1) * ptDat(msi).x - u(msi) * ptDat(msi + 1).x) - (ptDat(msi + 1).y * ptDat(msi).x - ptDat(msi).y * ptDat(msi + 1).x) / h(msi)
                    blIRoop = False
                End If


                ' Adds up the pressure of every slot that has samples, at the same Q, rebuilding
                ' each slot's points and spline data into the shared x, hb and uu buffers.
                msCNT = 0

                Do
                    If gintCalcCntB(msCNT) > 0 Then
                        Select Case msCNT
                            Case 0
                                For k = 0 To gintPQ_CNTB(msCNT) - 1
                                    x(k).x = gsngMstQB0(k)
                                    x(k).y = gsngMstPB0(k)
                                Next
                                For k = 0 To gintPQ_CNTB(msCNT) - 1
                                    hb(k) = gdblCalcHB0(k)
                                    uu(k) = gdblCalcUB0(k)
                                Next
                            Case 1
                                For k = 0 To gintPQ_CNTB(msCNT) - 1
                                    x(k).x = gsngMstQB1(k)
                                    x(k).y = gsngMstPB1(k)
                                Next
                                For k = 0 To gintPQ_CNTB(msCNT) - 1
                                    hb(k) = gdblCalcHB1(k)
                                    uu(k) = gdblCalcUB1(k)
                                Next
                            Case 2
                                For k = 0 To gintPQ_CNTB(msCNT) - 1
                                    x(k).x = gsngMstQB2(k)
                                    x(k).y = gsngMstPB2(k)
                                Next
                                For k = 0 To gintPQ_CNTB(msCNT) - 1
                                    hb(k) = gdblCalcHB2(k)
                                    uu(k) = gdblCalcUB2(k)
                                Next
                            Case 3
                                For k = 0 To gintPQ_CNTB(msCNT) - 1
                                    x(k).x = gsngMstQB3(k)
                                    x(k).y = gsngMstPB3(k)
                                Next
                                For k = 0 To gintPQ_CNTB(msCNT) - 1
                                    hb(k) = gdblCalcHB3(k)
                                    uu(k) = gdblCalcUB3(k)
                                Next
                            Case 4
                                For k = 0 To gintPQ_CNTB(msCNT) - 1
                                    x(k).x = gsngMstQB4(k)
                                    x(k).y = gsngMstPB4(k)
                                Next
                                For k = 0 To gintPQ_CNTB(msCNT) - 1
                                    hb(k) = gdblCalcHB4(k)
                                    uu(k) = gdblCalcUB4(k)
                                Next
                        End Select

                        msi = 0

                        'ﾃｰﾌﾞﾙにXの添え字を探す
                        Do
                            If ss <= x(msi).x Then
                                msi = msi - 1
                                Exit Do
                            End If
                            msi = msi + 1
                        Loop Until msi > gintPQ_CNTB(msCNT)
                        ' blMstRoop ends up reflecting only the last slot evaluated.
                        If (msi < 0) Or (msi > gintPQ_CNTB(msCNT)) Then
                            blMstRoop = True
                        Else
                            rr = rr + 1 / hb(msi) * (uu(msi + 1) / 6 * (ss - x(msi).x) ^ 3 - uu(msi) / 6 * (ss - x(msi + 1).x) ^ 3) + ((x(msi + 1).y - x(msi).y) / hb(msi) - hb(msi) / 6 * (uu(msi + 1) - uu(msi))) * ss + hb(msi) / 6 * (uu(msi + 1) * x(msi).x - uu(msi) * x(msi + 1).x) - (x(msi + 1).y * x(msi).x - x(msi).y * x(msi + 1).x) / hb(msi)

                            blMstRoop = False
                        End If
                    End If

                    msCNT = msCNT + 1

                Loop Until msCNT > 4
            End If

            ' Pass 0: if the fan pressure at the limiting max Q exceeds the summed static
            ' pressure, there is no crossing in range. Passes 1 and 2: if the fan is already below
            ' the resistance at its first Q, or still above it at its last Q, the curves do not
            ' cross.
            Select Case it
                Case 0
                    If blIRoop And ss < ptDat(mintPQ_CNT - 1).x Then GoTo EXCESS0
                    If gsngMaxSeiatuB_Total < PX Then GoTo EXCESS0
                Case 1
                    If ptDat(0).y < rr Then GoTo FOOTER
                Case 2
                    If ptDat(mintPQ_CNT - 1).y > rr Then GoTo FOOTER2
                Case Else
                    ' Bisection: fan above resistance (MXA > 0) moves the lower bound up, fan
                    ' below moves the upper bound down. An out-of-range slot also moves the upper
                    ' bound down. The search stops once the fan is above the resistance by at most
                    ' 1e-05.
                    If blMstRoop = False Then
                        MX0 = rr
                        MXA = PX - MX0

                        If MXA >= 0 AndAlso MXA <= 1e-05 Then GoTo OEXESS

                        If MXA > 0 Then
                            pqx = ss
                        ElseIf MXA < 0 Then
                            mxB = ss
                        End If
                    Else
                        mxB = ss
                    End If

            End Select
        Next it
OEXESS:
        ' When the For finishes without converging, the counter ends at 301 and the result is 0/0.
        If it = 301 Then GoTo FOOTER
        ' Rounds Q down to a 0.5 step, except that fractions of 0.9999 or more go up to the next
        ' whole number. Examples: 12.73 gives 12.5, 12.3 gives 12.0, and 12.99995 gives 13.
        MsOLD = Int(ss)
        kcru = ss - MsOLD
        If kcru >= 0.9999 Then
            MsOLD = MsOLD + 1
            kcru = 0
        ElseIf kcru >= 0.5 Then
            kcru = 0.5
        Else
            kcru = 0
        End If
        mx = MsOLD + kcru
        ss = mx

        msi_3 = 0

        rr = 0
        ' Re-evaluates each slot at the rounded Q, stores each contribution in gsngCalcP1 and sums
        ' them for the returned pressure. A Q outside a slot's inner segments contributes 0.
        For msCNT = 0 To 4
            If gintCalcCntB(msCNT) > 0 Then
                Select Case msCNT
                    Case 0
                        For k = 0 To gintPQ_CNTB(msCNT) - 1
                            x(k).x = gsngMstQB0(k)
                            x(k).y = gsngMstPB0(k)
                        Next
                        For k = 0 To gintPQ_CNTB(msCNT) - 1
                            hb(k) = gdblCalcHB0(k)
                            uu(k) = gdblCalcUB0(k)
                        Next
                    Case 1
                        For k = 0 To gintPQ_CNTB(msCNT) - 1
                            x(k).x = gsngMstQB1(k)
                            x(k).y = gsngMstPB1(k)
                        Next
                        For k = 0 To gintPQ_CNTB(msCNT) - 1
                            hb(k) = gdblCalcHB1(k)
                            uu(k) = gdblCalcUB1(k)
                        Next
                    Case 2
                        For k = 0 To gintPQ_CNTB(msCNT) - 1
                            x(k).x = gsngMstQB2(k)
                            x(k).y = gsngMstPB2(k)
                        Next
                        For k = 0 To gintPQ_CNTB(msCNT) - 1
                            hb(k) = gdblCalcHB2(k)
                            uu(k) = gdblCalcUB2(k)
                        Next
                    Case 3
                        For k = 0 To gintPQ_CNTB(msCNT) - 1
                            x(k).x = gsngMstQB3(k)
                            x(k).y = gsngMstPB3(k)
                        Next
                        For k = 0 To gintPQ_CNTB(msCNT) - 1
                            hb(k) = gdblCalcHB3(k)
                            uu(k) = gdblCalcUB3(k)
                        Next
                    Case 4
                        For k = 0 To gintPQ_CNTB(msCNT) - 1
                            x(k).x = gsngMstQB4(k)
                            x(k).y = gsngMstPB4(k)
                        Next
                        For k = 0 To gintPQ_CNTB(msCNT) - 1
                            hb(k) = gdblCalcHB4(k)
                            uu(k) = gdblCalcUB4(k)
                        Next
                End Select

                msi = 0
                Do
                    If ss <= x(msi).x Then
                        msi = msi - 1
                        Exit Do
                    End If
                    msi = msi + 1
                Loop Until msi > gintPQ_CNTB(msCNT) - 1

                msi_3 = 0
                ' Only segments 0 to count-2 are evaluated, so a Q at or below a slot's first
                ' point, or beyond its last, adds nothing.
                If msi >= 0 And msi < gintPQ_CNTB(msCNT) - 1 Then
                    msi_3 = 1 / hb(msi) * (uu(msi + 1) / 6 * (ss - x(msi).x) ^ 3 - uu(msi) / 6 * (ss - x(msi + 1).x) ^ 3) + ((x(msi + 1).y - x(msi).y) / hb(msi) - hb(msi) / 6 * (uu(msi + 1) - uu(msi))) * ss + hb(msi) / 6 * (uu(msi + 1) * x(msi).x - uu(msi) * x(msi + 1).x) - (x(msi + 1).y * x(msi).x - x(msi).y * x(msi + 1).x) / hb(msi)
                End If

                gsngCalcP1(msCNT) = msi_3
                rr = rr + msi_3

            End If

        Next

        ' The returned flow is the rounded Q, and the pressure is the slot sum at that rounded Q,
        ' not at the unrounded crossing.
        sngFuryo = mx
        sngSeiatu = rr

        Exit Sub

' The three failure exits all return 0/0.
EXCESS0:

        sngFuryo = 0
        sngSeiatu = 0
        Exit Sub

FOOTER:
        sngFuryo = 0
        sngSeiatu = 0
        Exit Sub

FOOTER2:
        sngFuryo = 0
        sngSeiatu = 0
        Exit Sub
    End Sub

    ''' <summary>
    ''' Draws the combined resistance curve onto the PictureBox's image in a 320×320 logical space.
    ''' Q maps to x through sngAx/sngBaseX, and P maps to y through sngAy/sngBaseY, flipped so
    ''' pressure rises upward. It relies on the sample arrays that calcYuatu filled.
    ''' </summary>
    Public Sub PlotPipeSplineYuatu(ByRef objTarget As PictureBox, ByRef sngMaxSeiatu As Single, _
                            ByRef sngBaseX As Single, ByRef sngBaseY As Single, _
                            ByRef sngAx As Single, ByRef sngAy As Single, _
                            ByRef sngMstQ() As Single, ByRef sngMstP() As Single, _
                            ByRef intDrawWidth As Short, ByRef intDuct As Short, _
                            ByRef strHinban As String, ByRef intRASA As Short, _
                            ByRef sngQ0 As Single, ByRef sngP0 As Single, _
                            ByRef intCalcSw As Short, ByRef intDrawStyle As Short)

        Dim BaseG As Graphics
        Dim intCnt01 As Short
        Dim intCms As Short
        Dim intfanLength As Short = 280 'ファン全長
        Dim i, intPJ As Short
        Dim PenPipe As Pen, Pen13 As Pen
        Dim pX, pY As Single
        Dim pXX As Single = 0
        Dim pYY As Single = 0
        Dim pX13 As Single = 0
        Dim pY13 As Single = 0
        Dim yY As Integer
        Dim sngQ As Single
        Dim intPG As Short
        Dim ptPQTT1, ptPQTT2 As Point
        Dim Moment As Double

        'PQ値に従って、ftを描く
        Dim p, q As Single
        Dim sngA0 As Single

        Dim intlaneCount As Short

        Dim intPowWidth As Short = 578 '幅

        intlaneCount = 0

        sngQ = sngMstQ(0)

        'Q max値の取得
        yY = CInt(gsngMaxFuryo)

        If intDuct = 0 Then
            intfanLength = 280
        ElseIf intDuct = 1 Then
            intfanLength = 100
        Else
            intfanLength = 10
        End If

        sngA0 = (yY - sngQ) / (mintPQ_CNT * 2)

        pXX = 0.0#
        pYY = 0.0#
        pX13 = 0.0#
        pY13 = 0.0#

        ' Refits the main fan spline from the passed points before drawing.
        Call basSpline.mSpline(sngMstQ, sngMstP)

        sngQ = sngMstQ(0)
        q = sngQ

        ' Draws directly into the PictureBox's image, so the image must already exist.
        BaseG = Graphics.FromImage(objTarget.Image)

        ' The control named "picPQ_1" is scaled from a fixed width of 578. Other controls use
        ' their real width. Both map 320 logical units onto the target.
        If objTarget.Name = "picPQ_1" Then
            BaseG.ScaleTransform(intPowWidth / 320, objTarget.Height / 320)
        Else
            BaseG.ScaleTransform(objTarget.Width / 320, objTarget.Height / 320)

        End If

        PenPipe = New Pen(Color.Blue)

        ' Style 0 draws a solid blue line, style 1 a magenta dash-dot line, and style 2 a magenta
        ' dashed line. Any other value keeps the solid blue pen.
        Select Case intDrawStyle
            Case 0
                PenPipe.Color = Color.Blue
                PenPipe.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            Case 1
                PenPipe.Color = Color.Magenta
                PenPipe.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot
            Case 2
                PenPipe.Color = Color.Magenta
                PenPipe.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash

        End Select
        PenPipe.Width = intDrawWidth

        Pen13 = New Pen(Color.Black)
        Pen13.Width = intDrawWidth
        Pen13.Width = 2
        Pen13.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash

        ' The curve starts at slot 0's first sample, or slot 2's for a roof unit, using that
        ' slot's own pressure rather than a sum.
        q = gdblCalcXB0(0)
        p = gdblCalcYB0(0)

        '両端吊機構の場合
        If gintRoofUnit = 1 Then
            q = gdblCalcXB2(0)
            p = gdblCalcYB2(0)
        End If

        intPG = 0

        'ftの描画
        intPJ = 0

        ' When slot 4 has data, CalcTeikouGF computes pressures along slot 0's Q values into
        ' gdblCalcZY, and those replace the per-index sum in the loop.
        If gdblCalcYB4(0) > 0 Then
            For intPJ = 0 To gintCalcCntB(0) - 1
                basSpline.gdblCalcZX(intPJ) = gdblCalcXB0(intPJ)
            Next
            Call CalcTeikouGF(sngQ0, sngP0, basSpline.gdblCalcZX, basSpline.gdblCalcZY, sngMaxSeiatu)
            intPG = 1
        End If

        Moment = 0

        ' The limiting curve's sample count: slot 0, or slot 2 for a roof unit.
        intCms = gintCalcCntB(0)
        '両端吊機構の場合
        If gintRoofUnit = 1 Then
            intCms = gintCalcCntB(2)
        End If

        For i = 1 To intCms - 1

            ' The previous point is set from the start sample only while its coordinate is still
            ' 0.
            If pXX = 0 Then pXX = q * sngAx + sngBaseX
            If pYY = 0 Then pYY = (320 - (p * sngAy + sngBaseY))

            If gintRoofUnit = 1 Then
                q = gdblCalcXB2(i)
            Else
                q = gdblCalcXB0(i)
            End If

            ' Adds the five slots' pressures at the same index. This is valid because all slots
            ' share slot 0's Q grid.
            p = gdblCalcYB0(i) + gdblCalcYB1(i) + gdblCalcYB2(i) + gdblCalcYB3(i) + gdblCalcYB4(i)

            If intPG = 1 Then p = basSpline.gdblCalcZY(i)

            ' Drawing ends at the first sample that passes 1.2 times the reference Q or the
            ' limiting slot's last Q.
            If q > gsngMaxFuryo12 Then GoTo EXTSPH

            '両端吊機構の場合
            If gintRoofUnit = 1 Then
                If q > gdblCalcXB2(gintCalcCntB_Total - 1) Then
                    GoTo EXTSPH
                End If

                If q > gsngMaxFuryo12 Then GoTo EXTSPH
            Else
                If q > gdblCalcXB0(gintCalcCntB_Total - 1) Then
                    GoTo EXTSPH
                End If
            End If

            ' Drawing also ends when Q falls below the last accepted Q or the pressure passes 1.2
            ' times the reference P. Both cases catch the zero Q left at skipped sample indexes.
            If q < Moment Then
                GoTo EXTSPH
            End If
            If p > gsngMaxseiatu12 Then GoTo EXTSPH
            ' Samples with zero or negative pressure are not drawn but still advance the last
            ' accepted Q, so the next drawn segment starts from the last drawn point.
            If p > 0 Then
                pX = q * sngAx + sngBaseX
                pY = (320 - (p * sngAy + sngBaseY))

                ' Point takes integers, so the Single coordinates are converted to whole logical
                ' units.
                ptPQTT1 = New Point(pXX, pYY)
                ptPQTT2 = New Point(pX, pY)
                BaseG.DrawLine(PenPipe, ptPQTT1, ptPQTT2)

                pXX = pX
                pYY = pY
                Moment = q
            Else
                Moment = q
            End If
        Next
EXTSPH:

        ' Releases the Graphics object and pens. The drawing stays in objTarget.Image.
        BaseG.Dispose()
        PenPipe.Dispose()
        Pen13.Dispose()

    End Sub

End Module
