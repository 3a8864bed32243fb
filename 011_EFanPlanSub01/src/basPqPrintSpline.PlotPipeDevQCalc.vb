' Draws a pressure-versus-flow curve onto a PictureBox image, looks up branch and terminal counts
' and device flow ratios in the database, and provides the velocity and pressure-loss formulas
' used in duct calculations. PlotPipeSpline runs the spline fit on the master Q/P arrays, then
' plots the global gdblCalcX/gdblCalcY points on a 320 by 320 logical canvas and may add closing
' segments up to gsngMaxFuryo. The lookups share the module-wide commands gcmd and gcmdMst and the
' readers gdbRD and gdbRDMst, so each reader is closed before the next ExecuteReader on the same
' command. SetQ_DevQ_51 leaves its result in mdevDEV51, while the toilet routines return theirs
' through ByRef arguments.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Drawing.Text
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D

Partial Module basPqPrintSpline

    ''' <summary>
    ''' Each plotted point maps value x to x*sngAx+sngBaseX and value y to 320-(y*sngAy+sngBaseY),
    ''' so larger values appear higher on the canvas. For example, sngAx 0.5 and sngBaseX 20 put
    ''' x=100 at 70, and sngAy 2 and sngBaseY 10 put y=50 at 320-110=210.
    ''' </summary>
    Private Sub PlotPipeSpline(ByRef objTarget As PictureBox, ByRef sngMaxSeiatu As Single, ByRef sngBaseX As Single, ByRef sngBaseY As Single, ByRef sngAx As Single, ByRef sngAy As Single, ByRef sngMstQ() As Single, ByRef sngMstP() As Single, ByRef intDrawWidth As Short, ByRef intDuct As Short, ByRef strHinban As String, ByRef intRASA As Short, ByRef sngQ0 As Single, ByRef intCalcSw As Short, ByRef intDrawStyle As Short)
        Dim g As Graphics
        Dim DC_POS As Short
        Dim intSyuturyoku As Short
        Dim k As Double

        Const BaseY90 As Short = 280
        Dim BaseY As Short = BaseY90

        Dim PenNetu As System.Drawing.Pen
        Dim PenSyori As System.Drawing.Pen

        'ver2.0.0.4=========================================================
        Dim intPlotAxisX As Short = 578
        Dim intXStart As Short = 0
        'ver2.0.0.4=========================================================

        Dim DELTA_Q As Single
        Dim X9 As Single = 0
        Dim Y9 As Single = 0
        Dim X8 As Single = 0
        Dim Y8 As Single = 0

        Dim i As Short
        Dim PreX As Single
        Dim PreY As Single
        Dim X10 As Single
        Dim Y10 As Single

        Dim sngMax As Single = sngMstQ(0)
        ' CInt rounds the limit to a whole number, so the loop cut-off below uses the rounded
        ' value while the closing segments use gsngMaxFuryo unrounded.
        Dim intMaxFuryo As Integer = CInt(gsngMaxFuryo)

        '局面選択
        If intDuct = 0 Then
            BaseY = BaseY90
        ElseIf intDuct = 1 Then
            BaseY = 100
        Else
            BaseY = 10
        End If

        ' The span from the first Q to the maximum flow is split into 2*mintPQ_CNT steps, e.g.
        ' (600-0)/(50*2)=6.
        DELTA_Q = (intMaxFuryo - sngMax) / (mintPQ_CNT * 2)

        X9 = 0
        Y9 = 0
        X8 = 0
        Y8 = 0

        ' The spline fit runs before the gdblCalcX/gdblCalcY points and gintCalcCnt are read
        ' below.
        basSpline.mSpline(sngMstQ, sngMstP)

        ' The first Q is read again after the spline call, which receives the arrays by reference.
        sngMax = sngMstQ(0)

        PreX = sngMax

        'ver2.0.0.4=========================================================
        g = Graphics.FromImage(objTarget.Image)

        If objTarget.Name = "picPQ_1" Then
            g.ScaleTransform(intPlotAxisX / 320, objTarget.Height / 320)
        Else
            g.ScaleTransform(objTarget.Width / 320, objTarget.Height / 320)
        End If
        'ver2.0.0.4=========================================================
        'net Width
        PenNetu = New System.Drawing.Pen(System.Drawing.Color.Blue)
        PenNetu.Width = intDrawWidth
        ' A style value other than 0, 1 or 2 keeps the pen's solid default with the blue colour it
        ' was created with.
        Select Case intDrawStyle
            Case 0
                PenNetu.DashStyle = DashStyle.Solid
                PenNetu.Color = System.Drawing.Color.Blue
            Case 1
                PenNetu.DashStyle = DashStyle.DashDot
                PenNetu.Color = System.Drawing.Color.Green
            Case 2
                PenNetu.DashStyle = DashStyle.Dash
                PenNetu.Color = System.Drawing.Color.Chocolate
        End Select
        PenSyori = New System.Drawing.Pen(System.Drawing.Color.Black)
        PenSyori.Width = intDrawWidth
        'ver2.0.0.6=================================================
        PenSyori.Width = 2
        PenSyori.DashStyle = DashStyle.Dash
        '===============================================================
        PreX = gdblCalcX(0)
        PreY = gdblCalcY(0)
        k = 0

        ' The walk stops at the first x beyond the rounded maximum flow, or at the first x smaller
        ' than the last one seen (k), so only a non-decreasing run of x is drawn. Points with y of
        ' 0 or below draw nothing but still advance k. The next positive point then joins straight
        ' to the last drawn point.
        For i = 1 To gintCalcCnt
            If X9 = 0 Then
                X9 = PreX * sngAx + sngBaseX
            End If

            If Y9 = 0 Then
                Y9 = 320 - (PreY * sngAy + sngBaseY)
            End If

            PreX = gdblCalcX(i)
            PreY = gdblCalcY(i)

            If PreX > intMaxFuryo Then
                Exit For
            End If

            If PreX < k Then
                Exit For
            End If

            If PreY > 0 Then
                X10 = PreX * sngAx + sngBaseX
                Y10 = 320 - (PreY * sngAy + sngBaseY)
                ' Point takes integers, so the Single coordinates are rounded to whole logical
                ' units here.
                g.DrawLine(PenNetu, New Point(X9, Y9), New Point(X10, Y10))
                X9 = X10
                Y9 = Y10
                k = PreX
            Else
                k = PreX
            End If
        Next

        intSyuturyoku = 0
        DC_POS = 0
        ' With mintDC at -1, the curve is extended to gsngMaxFuryo using the PreY that
        ' PQ_pointSpline returns for that x. IsDCFlg returning 0 sets DC_POS to 9, which
        ' suppresses the closing drop segment below.
        If mintDC = -1 Then
            PreX = gsngMaxFuryo
            Call PQ_pointSpline(PreX, PreY)
            X10 = PreX * sngAx + sngBaseX
            Y10 = 320 - (PreY * sngAy + sngBaseY)
            g.DrawLine(PenNetu, New Point(X9, Y9), New Point(X10, Y10))
            X9 = X10
            Y9 = Y10
            intSyuturyoku = IsDCFlg(strHinban)
            If intSyuturyoku = 0 Then
                DC_POS = 9
            End If
        End If


        If DC_POS = 9 Then
            'DC_POS=9
            '処理なし
        Else
            ' The closing segment runs to gsngMaxFuryo at height 0, or at gsngDC_MIN when that
            ' value is positive.
            PreX = gsngMaxFuryo
            PreY = 0
            If gsngDC_MIN > 0 Then
                PreY = gsngDC_MIN
            End If

            X10 = PreX * sngAx + sngBaseX
            Y10 = 320 - (PreY * sngAy + sngBaseY)

            g.DrawLine(PenNetu, New Point(X9, Y9), New Point(X10, Y10))
        End If

        PreX = sngMax
        PreY = 0
        ' The drawing stays in the image after the Graphics object and the pens are disposed.
        g.Dispose()
        PenNetu.Dispose()
        PenSyori.Dispose()
    End Sub

    'DevD分岐数選択 V1.5.2.1 111003
    '分岐数は主管側の最大の分岐数とする
    Public Sub ReadDevD(ByRef intBuzaiID As Short, ByRef intAiteID As Short, ByRef intBungiCnt As Short, ByRef intDevCal As Short, ByRef intDev As Short)

        ' All three outputs start at 1 and are left that way when no tblDevD row matches. With
        ' intAiteID above 5000 the lookup takes every partner of the part except 9999; otherwise
        ' it takes the exact pair. When several rows match, the last row read wins.
        Dim ReadCNT As Short
        Dim str1 As String
        Dim Ftype As String
        Dim tblDev As String = "tblDevD"
        ReadCNT = 0

        str1 = ""
        '結果初期化
        intBungiCnt = 1
        intDevCal = 1
        intDev = 1


        '9999が付いている場合
        If intAiteID > 5000 Then
            gcmd.CommandText = "select * from " & tblDev & " WHERE BuzaiID=" & intBuzaiID & " AND AiteID<>" & 9999 & " order by BuzaiID"
            gdbRD = gcmd.ExecuteReader
            Do While gdbRD.Read
                intBungiCnt = CShort(gdbRD("DevMax"))
                intDevCal = CShort(gdbRD("DevCal"))
                intDev = CShort(gdbRD("Dev"))
                str1 = Trim(gdbRD("Hinban").ToString)
                ReadCNT = 1
            Loop
            gdbRD.Close()
        Else
            gcmd.CommandText = "select * from " & tblDev & " WHERE BuzaiID=" & intBuzaiID & " AND AiteID=" & intAiteID & " order by BuzaiID"
            gdbRD = gcmd.ExecuteReader
            Do While gdbRD.Read
                intBungiCnt = CShort(gdbRD("DevMax"))
                intDevCal = CShort(gdbRD("DevCal"))
                intDev = CShort(gdbRD("Dev"))
                str1 = Trim(gdbRD("Hinban").ToString)
                ReadCNT = 1
            Loop
            gdbRD.Close()

        End If
        If ReadCNT = 0 Then Exit Sub

        '端末合計読込み
        intDevCal = 0

        ' intDevCal becomes the sum of Dev over all partners of the part except 9999. A sum of 0
        ' is raised to 1, so the result is never zero.
        gcmd.CommandText = "select * from " & tblDev & " WHERE BuzaiID=" & intBuzaiID & " AND AiteID<>" & 9999 & " order by BuzaiID"
        gdbRD = gcmd.ExecuteReader
        Do While gdbRD.Read
            intDevCal = intDevCal + gdbRD("Dev")
        Loop
        gdbRD.Close()
        If intDevCal = 0 Then intDevCal = 1

        'ダクトではない場合
        Ftype = ""
        ' Only the Kigou of the first tblBuzaiD row is used. Kinds other than "D" or "V" keep the
        ' summed value unchanged.
        gcmd.CommandText = "select * from tblBuzaiD WHERE BuzaiID=" & intBuzaiID & " order by BuzaiID"
        gdbRD = gcmd.ExecuteReader
        Do While gdbRD.Read
            Ftype = gdbRD("Kigou").ToString
            Exit Do
        Loop
        gdbRD.Close()

        If Ftype = "D" Or Ftype = "V" Then
            ' The summed terminal count is capped at the DevMax of the matched row.
            If intDevCal > intBungiCnt Then intDevCal = intBungiCnt
            'END======================================================================

            Dim SR As String
            Dim WC_SR As String
            SR = ""
            WC_SR = ""

            ' The SR comes from the first tblPointD row for this pair. RA and WC each search the
            ' other as a counterpart, while OA, SA, EA and any other value have none.
            gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intBuzaiID & " AND AiteBuzaiID=" & intAiteID & " Order by BuzaiID,SubNo"
            gdbRD = gcmd.ExecuteReader
            Do While gdbRD.Read
                SR = Trim(gdbRD("SR").ToString)
                Exit Do
            Loop
            gdbRD.Close()
            Select Case SR
                Case "OA", "SA"
                    WC_SR = ""
                Case "EA"
                    WC_SR = ""
                Case "RA"
                    WC_SR = "WC"
                Case "WC"
                    WC_SR = "RA"
                Case Else
                    WC_SR = ""
            End Select
            'POWERセット変更による追加 V1.4.4.5 101120
            '端末に対する検討

            If SR <> "" Then
                ' When an SR was found, the capped sum is replaced by a count of this part's
                ' tblPointD rows with that SR (plus the counterpart SR). Partners of 9999,
                ' AiteKigou "Z" and IDs of 0 or below are not counted, and the DevMax cap is not
                ' applied again. Example: RA rows with partners 12, 15 and 9999 plus one WC row
                ' with partner 20 give 3.
                intDevCal = 0
                gcmd.Parameters.Clear()
                gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intBuzaiID & " AND SR=? Order by BuzaiID,SubNo"
                gcmd.Parameters.AddWithValue("@SR", SR)
                gdbRD = gcmd.ExecuteReader
                ' The parameter list is cleared once the reader is open, so the SR value does not
                ' carry over into the next query on the shared command.
                gcmd.Parameters.Clear()
                Dim AITE As String
                Do While gdbRD.Read
                    AITE = gdbRD("AitebuzaiID").ToString
                    'END===========================================================================
                    If CIntSafty(AITE) = 9999 Or Trim(gdbRD("AiteKigou").ToString) = "Z" Then
                    Else
                        AITE = gdbRD("AitebuzaiID").ToString
                        If CIntSafty(AITE) > 0 Then '自分自身が含まれない
                            intDevCal = intDevCal + 1
                        End If
                    End If
                Loop
                gdbRD.Close()

                'END=================================================================================

                'WCもそのまま検索へ移行

                If WC_SR <> "" Then
                    gcmd.Parameters.Clear()
                    gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intBuzaiID & " AND SR=? Order by BuzaiID,SubNo"
                    gcmd.Parameters.AddWithValue("@SR", WC_SR)
                    gdbRD = gcmd.ExecuteReader
                    gcmd.Parameters.Clear()
                    Do While gdbRD.Read
                        AITE = gdbRD("AitebuzaiID").ToString
                        'END===========================================================================
                        If CIntSafty(AITE) = 9999 Or Trim(gdbRD("AiteKigou").ToString) = "Z" Then
                        Else
                            AITE = gdbRD("AitebuzaiID").ToString
                            If CIntSafty(AITE) > 0 Then '自分自身が含まれない
                                intDevCal = intDevCal + 1
                            End If
                        End If
                    Loop
                    gdbRD.Close()
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Dynamic pressure ρv²/2 with a fixed density of 1.2; for example, a velocity of 5 gives
    ''' 1.2*25/2=15.
    ''' </summary>
    Public Function Cal_Pv(ByRef sngFusoku As Single) As Single
        Dim PV As Single
        Dim sngAir As Single

        sngAir = 1.2 'D15
        PV = sngAir * sngFusoku ^ 2 / 2
        Cal_Pv = CSngSafty(PV)
    End Function

    ''' <summary>
    ''' The velocity is the hourly flow divided by 3600 and by an effective area of W*L*0.82; the
    ''' result uses the global sngAirDensity rather than 1.2. Example: Q 3600, W and L 0.5 give an
    ''' area of 0.205 and a velocity of about 4.88, which is about 14.3 at density 1.2.
    ''' </summary>
    Public Function Cal_Pv_WL(ByRef sngQ As Single, ByRef sngW As Single, ByRef sngL As Single) As Single
        Dim sngAir As Single

        sngAir = 0.82
        Cal_Pv_WL = 0.5 * sngAirDensity * (sngQ / 3600 / (sngW * sngL * sngAir)) ^ 2
    End Function

    ''' <summary>
    ''' The velocity is proportional to flow over the diameter squared, and a diameter of 0 returns
    ''' 0 instead of dividing. Example: flow 360 and De 0.1 give 36000*0.00035368, about 12.73.
    ''' </summary>
    Public Function Cal_Fusoku(ByRef sngFuryo As Single, ByRef sngDe As Single) As Single
        Dim D14 As Double

        If sngDe = 0 Then
            Cal_Fusoku = 0
            Exit Function
        End If

        D14 = sngFuryo / (sngDe ^ 2) * 0.00035367772489588436 '1/1000*1000*1000/(1000*1000*3600)
        Cal_Fusoku = CSngSafty(D14)
    End Function

    ''' <summary>
    ''' The loss is the loss coefficient times the dynamic pressure.
    ''' </summary>
    Public Function Cal_AtuBu(ByRef sngTeiko As Single, ByRef sngPv As Single) As Single
        Dim d14 As Single
        'v.1.5.2.0

        d14 = sngTeiko * sngPv

        Cal_AtuBu = CSngSafty(d14)
    End Function

    ''' <summary>
    ''' Friction loss is sngMas*(L/De)*Pv. When the damper position is positive, the damper loss
    ''' sngP1*Pv weighted by that position is added. Example: 0.02*(10/0.2)*15=15, plus
    ''' 1.5*15*0.9=20.25, gives 35.25.
    ''' </summary>
    Public Function Cal_AtuDu(ByRef sngMas As Single, ByRef sngLen As Single, ByRef sngDe As Single, ByRef sngbDpos As Single, ByRef sngP1 As Single, ByRef sngPv As Single) As Single
        Dim atuDu As Single
        Dim atuDu_Dmpr As Single

        atuDu = sngMas * (sngLen / sngDe) * sngPv
        If sngbDpos > 0 Then
            'Pdu=0.9*(L/De×λ+M)ρV2/2+0.9×Pdp
            atuDu_Dmpr = Cal_AtuBu(sngP1, sngPv)
            atuDu = atuDu + (atuDu_Dmpr * sngbDpos)

        End If
        Cal_AtuDu = CSngSafty(atuDu)
    End Function

    Public Function Cal_Ps(ByRef sngQs As Single, ByRef sngDsize As Single) As Single
        ' This is the dynamic pressure at reference flow sngQs through a round duct of diameter
        ' sngDsize, with π taken as 3.141592.
        Cal_Ps = 0.5 * sngAirDensity * (sngQs / 3600 / ((sngDsize / 2) ^ 2 * 3.141592)) ^ 2
    End Function

    ''' <summary>
    ''' The duct and damper losses at reference pressure sngPs are rescaled from flow Qs to flow Q
    ''' by (Q/Qs)², so half the reference flow gives a quarter of the loss. A zero size or a zero
    ''' reference flow returns 0.
    ''' </summary>
    Public Function Cal_P1Du(ByRef sngMas As Single, ByRef sngDlen As Single, ByRef sngDsize As Single, ByRef sngP1 As Single, ByRef sngDpos As Single, ByRef sngPs As Single, ByRef sngQ As Single, ByRef sngQs As Single) As Single
        If sngDsize = 0 Or sngQs = 0 Then
            Cal_P1Du = 0
        Else
            Cal_P1Du = (sngMas * sngDlen / sngDsize + sngP1 * sngDpos) * sngPs * (sngQ / sngQs) ^ 2
        End If
    End Function

    ''' <summary>
    ''' The fitting loss at reference flow is scaled by (Q/Qs)², and Qs of 0 returns 0.
    ''' </summary>
    Public Function Cal_P1Bu(ByRef sngPs As Single, ByRef sngP1 As Single, ByRef sngQ As Single, ByRef sngQs As Single) As Single
        If sngQs = 0 Then
            Cal_P1Bu = 0
        Else
            Cal_P1Bu = sngPs * sngP1 * (sngQ / sngQs) ^ 2
        End If
    End Function


    '機器の定格のQを抽出
    Public Sub SetToiletDevQ(ByRef sngQ1 As Single, ByRef sngWCQ1 As Single, ByRef sngWCQ2 As Single, ByRef strHinban As String, ByRef intWC As Short, ByRef intGrille As Short)
        ' Part numbers flagged by IsKityou_51NewT are handed to the 53T variant. Otherwise up to
        ' three tbl_Dev52T rows, ordered by Pr_30, are read for the main part number, L_W.Hz, the
        ' grille count and the WC count. The first row whose Pr_30 reaches gsngPr1Max_52New sets
        ' sngWCQ1=sngQ1*QT1/Q_Total, and QT2 as well when intWC is 2. Both results are rounded to
        ' two decimals, so Q1 100, QT1 30 and Q_Total 120 give 25.00. With no rows, both outputs
        ' stay 0.
        Dim i As Integer
        Dim kw As Integer

        Dim AW_CNT As Integer = 0
        Dim Max_Cnt As Integer
        Dim j As Integer

        ' These arrays hold three rows, at indexes 0 to 2, which is the range j fills.
        Dim sngQTTbl(2) As Single
        Dim sngTT(2) As Single
        Dim sngQtb(2) As Single
        Dim sngShp(2) As Single
        Dim sngSHP1(2) As Single

        Dim sngTWK As Single
        Dim sngTWK2 As Single
        Dim sngSSh As Single
        Dim Q1W As Single
        Dim PNumberQ As String
        Dim strMainPN_D As String
        strMainPN_D = ""
        '======================================================

        kw = GetKikiFlg_N(strHinban)

        If IsKityou_51NewT(kw) = 1 Then
            SetToiletDevQ_53T(sngQ1, sngWCQ1, sngWCQ2, strHinban, intWC, intGrille)
            Exit Sub
        End If

        strMainPN_D = strHinban
        strMainPN_D = GetMainPN_D(strHinban)
        AW_CNT = intGrille

        For i = 0 To 2
            sngQTTbl(i) = 0
            sngTT(i) = 0
            sngQtb(i) = 0
            sngShp(i) = 0
            sngSHP1(i) = 0
        Next

        j = 0 '2012 6 23 
        gcmdMst.Parameters.Clear()
        gcmdMst.CommandText = "select * from tbl_Dev52T WHERE Hinban=? AND Hz=" & L_W.Hz & " AND A_Cnt=" & AW_CNT & " AND H_Cnt=" & intWC & " Order by Pr_30"
        gcmdMst.Parameters.AddWithValue("@Hinban", strMainPN_D)
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()
        Do While gdbRDMst.Read

            sngQTTbl(j) = gdbRDMst("QT1")
            If intWC = 2 Then
                sngTT(j) = gdbRDMst("QT2")
            End If
            sngQtb(j) = gdbRDMst("QD")
            sngShp(j) = gdbRDMst("Q_Total")
            sngSHP1(j) = gdbRDMst("Pr_30")
            ' The third row's Pr_30 is forced to 9999, so any pressure up to that value selects
            ' it.
            If j = 2 Then
                sngSHP1(j) = 9999
            End If

            ' Max_Cnt is set only when at least one row was read, and the selection below depends
            ' on it.
            Max_Cnt = 1
            j = j + 1
        Loop
        gdbRDMst.Close()

        sngWCQ1 = 0
        sngWCQ2 = 0
        If Max_Cnt = 1 Then
            For i = 0 To 2
                If gsngPr1Max_52New <= sngSHP1(i) Then
                    sngTWK = sngQTTbl(i) / sngShp(i)
                    sngTWK2 = sngTT(i) / sngShp(i)
                    sngSSh = sngQtb(i) / sngShp(i)

                    Q1W = sngQ1 * sngTWK
                    PNumberQ = Format(Q1W, "0.00")
                    sngWCQ1 = CSngSafty(PNumberQ)

                    If intWC = 2 Then
                        Q1W = sngQ1 * sngTWK2
                        PNumberQ = Format(Q1W, "0.00")
                        sngWCQ2 = CSngSafty(PNumberQ)
                    End If
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' This works like SetToiletDevQ, but reads tbl_Dev53T filtered by notch (SelectNoti) into
    ''' arrays of up to 31 rows. A value of 9999 in the first row's QT1 or QT2 is passed straight
    ''' through as 9999 instead of a flow.
    ''' </summary>
    Public Sub SetToiletDevQ_53T(ByRef sngQ1 As Single, ByRef sngWCQ1 As Single, ByRef sngWCQ2 As Single, ByRef strHinban As String, ByRef intWC As Short, ByRef intGrille As Short)
        Dim i As Integer

        Dim AW_CNT As Integer = 0
        Dim Max_Cnt As Integer
        Dim sngQTTbl(30) As Single
        Dim sngTT(30) As Single
        Dim sngQtb(30) As Single
        Dim sngShp(30) As Single
        Dim sngSHP1(30) As Single

        Dim sngTWK As Single
        Dim sngTWK2 As Single
        Dim sngSSh As Single
        Dim Q1W As Single
        Dim PNumberQ As String
        Dim strMainPN_D As String
        strMainPN_D = ""
        Dim intSelectNoti As Short
        Dim sngSHP1MAX As Single
        Dim sngW As Single
        '======================================================

        intSelectNoti = SelectNoti
        sngSHP1MAX = 0
        sngW = 0

        strMainPN_D = strHinban
        strMainPN_D = GetMainPN_D(strHinban)
        AW_CNT = intGrille

        For i = 0 To 30
            sngQTTbl(i) = 0
            sngTT(i) = 0
            sngQtb(i) = 0
            sngShp(i) = 0
            sngSHP1(i) = 0
        Next

        i = 0


        gcmdMst.Parameters.Clear()
        gcmdMst.CommandText = "select * from tbl_Dev53T WHERE Hinban=? AND Hz=" & L_W.Hz & " AND A_Cnt=" & AW_CNT & " AND H_Cnt=" & intWC & " AND notch=" & intSelectNoti & " Order by Pr_30"
        gcmdMst.Parameters.AddWithValue("@Hinban", strMainPN_D)
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        Do While gdbRDMst.Read

            sngQTTbl(i) = gdbRDMst("QT1")
            If intWC = 2 Then
                sngTT(i) = gdbRDMst("QT2")
            End If
            sngQtb(i) = gdbRDMst("QD")
            sngShp(i) = gdbRDMst("Q_Total")
            sngSHP1(i) = gdbRDMst("Pr_30")
            If i = 2 Then
                sngSHP1MAX = gdbRDMst("Pr_30")
                sngW = gdbRDMst("Q_Total")
            End If

            Max_Cnt = 1
            i = i + 1
        Loop
        gdbRDMst.Close()


        If sngQTTbl(0) = 9999 Or sngTT(0) = 9999 Then

            sngWCQ1 = 0
            sngWCQ2 = 0
            If sngQTTbl(0) = 9999 Then
                sngWCQ1 = 9999
            End If
            If sngTT(0) = 9999 Then
                sngWCQ2 = 9999
            End If

        Else
            sngWCQ1 = 0
            sngWCQ2 = 0
            i = 0
            If Max_Cnt = 1 Then

                ' The pressure picks row 0 when it is at or below the first Pr_30, and row 1 when
                ' it is below the third Pr_30. It picks row 2 when it reaches the fourth entry's
                ' Pr_30, and otherwise stays on row 0.
                If gsngPr1Max_52New <= sngSHP1(0) Then
                    i = 0
                ElseIf gsngPr1Max_52New < sngSHP1(2) Then
                    i = 1
                ElseIf gsngPr1Max_52New >= sngSHP1(3) Then
                    i = 2
                End If

                sngTWK = sngQTTbl(i) / sngShp(i)
                sngTWK2 = sngTT(i) / sngShp(i)
                sngSSh = sngQtb(i) / sngShp(i)

                ' Each WC flow is sngQ1 times that row's share of Q_Total, formatted to two
                ' decimals before conversion back to Single.
                Q1W = sngQ1 * sngTWK
                PNumberQ = Format(Q1W, "0.00")
                sngWCQ1 = CSngSafty(PNumberQ)

                If intWC = 2 Then
                    Q1W = sngQ1 * sngTWK2
                    PNumberQ = Format(Q1W, "0.00")
                    sngWCQ2 = CSngSafty(PNumberQ)
                End If
            End If
        End If

    End Sub

    '分割など2種類のデータがあるのでどちらか片れで分岐　計算式は45同じ
    Public Sub SetQ_DevQ_51(ByVal strHinban As String, ByVal intBuzaiID As Short)
        ' The SA connections (when GetInOut returns 1) or the RA connections of the part are
        ' counted, excluding partner 9999. That count is used as K_Cnt to find the first tbl_Dev51
        ' row for the main part number, Hz and notch. If no row matches, mdevDEV51 keeps SW 0 and
        ' zero ratios. Otherwise QD, QK1 and QK2 are stored as shares of Q_Total; for example 60,
        ' 30 and 30 out of 120 give 0.5, 0.25 and 0.25.
        Dim intPrQd1, intPrQk1, intPrQk2, intPrQs As Single
        Dim intInOut As Short
        Dim i As Integer = 0
        intInOut = 0
        Dim kw As Integer
        Dim intSelectNoti As Short
        Dim strTarget As String = ""

        intSelectNoti = SelectNoti
        kw = 0
        strTarget = strHinban
        strTarget = GetMainPN_D(strHinban)

        mdevDEV51.SW = 0
        mdevDEV51.R_QD = 0
        mdevDEV51.R_QK1 = 0
        mdevDEV51.R_QK2 = 0

        kw = GetKikiFlg_N(strTarget)

        intInOut = GetInOut(kw)

        i = 0
        If intInOut = 1 Then
            gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intBuzaiID & " AND SR='" & "SA" & "' AND AiteBuzaiID<>" & 9999 & " Order by SubNo"
        Else
            gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intBuzaiID & " AND SR='" & "RA" & "' AND AiteBuzaiID<>" & 9999 & " Order by SubNo"
        End If

        gdbRD = gcmd.ExecuteReader
        Do While gdbRD.Read
            i = i + 1
        Loop
        gdbRD.Close()

        gcmdMst.Parameters.Clear()
        gcmdMst.CommandText = "select * from tbl_Dev51 WHERE MainPN_D=? AND Hz=" & L_W.Hz & " AND K_Cnt=" & i & " AND notch=" & intSelectNoti & " Order by MainPN_D"
        gcmdMst.Parameters.AddWithValue("@MainPN_D", strTarget)

        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()
        Do While gdbRDMst.Read
            intPrQd1 = CSngSafty(gdbRDMst("QD").ToString)
            intPrQk1 = CSngSafty(gdbRDMst("QK1").ToString)
            intPrQk2 = CSngSafty(gdbRDMst("QK2").ToString)
            intPrQs = CSngSafty(gdbRDMst("Q_Total").ToString)
            mdevDEV51.SW = 1
            Exit Do
        Loop
        gdbRDMst.Close()


        If mdevDEV51.SW = 0 Then
            Exit Sub
        End If

        Dim sngWK1, sngWK2, sngWK As Single
        sngWK1 = intPrQk1 / intPrQs
        sngWK2 = intPrQk2 / intPrQs
        sngWK = intPrQd1 / intPrQs

        mdevDEV51.SW = 1
        mdevDEV51.R_QD = sngWK
        mdevDEV51.R_QK1 = sngWK1
        mdevDEV51.R_QK2 = sngWK2

    End Sub

End Module
