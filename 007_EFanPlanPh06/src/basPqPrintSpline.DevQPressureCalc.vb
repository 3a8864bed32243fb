' Works out branch counts from device and connection tables, and supplies the pressure formulas
' for duct runs, fittings and openings. ReadDevD returns its results through ByRef arguments. It
' first reads the values for one connection from tblDevD, then recounts them from tblDevD and, for
' members whose tblBuzaiD Kigou is D or V, from tblPointD. The toilet routines look up master rows
' by main part number, Hz, grille count and H_Cnt. They pick a row by comparing gsngPr1Max_52New
' with the rows' Pr_30, then scale an input flow by that row's ratios. SetQ_DevQ_51 stores ratios
' in mdevDEV51 instead of returning them. Each reader is closed before the shared command runs
' again.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Partial Module basPqPrintSpline

    Public Sub ReadDevD(ByRef intBuzaiID As Short, ByRef intAiteID As Short, ByRef intBungiCnt As Short, ByRef intDevCal As Short, ByRef intDev As Short)
        Dim intSW As Short
        Dim strHinban, strKigo As String
        Dim strTBLDevD As String
        strTBLDevD = "tblDevD"

        intSW = 0
        strHinban = ""
        ' These defaults of 1 are what the caller gets when no tblDevD row matches, because the
        ' routine exits before any later step changes them.
        intBungiCnt = 1
        intDevCal = 1
        intDev = 1
        ' For an AiteID above 5000 the connection is not matched exactly, so any row of the member
        ' whose AiteID is not 9999 is accepted. When several rows match, the values of the last
        ' row read are kept.
        If intAiteID > 5000 Then
            '９９９９は吐出し口なので排除
            gcmd.CommandText = "select * from " & strTBLDevD & " WHERE BuzaiID=" & intBuzaiID & " AND AiteID<>9999 order by BuzaiID"
            gdbRD = gcmd.ExecuteReader
            While gdbRD.Read
                intBungiCnt = gdbRD.Item("DevMax")
                intDevCal = gdbRD.Item("DevCal")
                intDev = gdbRD.Item("Dev")
                strHinban = Trim(gdbRD.Item("Hinban").ToString)
                intSW = 1
            End While
            gdbRD.Close()
        Else
            gcmd.CommandText = "select * from " & strTBLDevD & " WHERE BuzaiID=" & intBuzaiID & " AND AiteID=" & intAiteID & " order by BuzaiID"
            gdbRD = gcmd.ExecuteReader
            While gdbRD.Read
                intBungiCnt = gdbRD.Item("DevMax")
                intDevCal = gdbRD.Item("DevCal")
                intDev = gdbRD.Item("Dev")
                strHinban = Trim(gdbRD.Item("Hinban").ToString)
                intSW = 1
            End While
            gdbRD.Close()
        End If

        ' intSW is 1 only if at least one tblDevD row was read above.
        If intSW = 0 Then
            Exit Sub
        End If
        ' The DevCal read above is replaced by the sum of Dev over the member's rows, excluding
        ' 9999. For example, rows with Dev 2 and 3 give 5. A sum of 0 is turned into 1, so this
        ' step does not leave 0.
        intDevCal = 0
        gcmd.CommandText = "select * from " & strTBLDevD & " WHERE BuzaiID=" & intBuzaiID & " AND AiteID<>9999 order by BuzaiID"
        gdbRD = gcmd.ExecuteReader
        While gdbRD.Read
            intDevCal = intDevCal + gdbRD.Item("Dev")
        End While
        gdbRD.Close()
        If intDevCal = 0 Then
            intDevCal = 1
        End If
        '-------------------------------------
        strKigo = ""
        ' Only the first tblBuzaiD row's Kigou is used. With no row, strKigo stays empty and the
        ' D/V branch below is skipped.
        gcmd.CommandText = "select * from tblBuzaiD WHERE BuzaiID=" & intBuzaiID & " order by BuzaiID"
        gdbRD = gcmd.ExecuteReader
        While gdbRD.Read
            strKigo = gdbRD.Item("Kigou").ToString
            Exit While
        End While
        gdbRD.Close()

        '二重読込み防止-----------------
        If strKigo = "D" Or strKigo = "V" Then
            ' Caps the summed value at the DevMax value held in intBungiCnt. For example, a sum of
            ' 5 with DevMax 4 gives 4. This result stands only when no SR is found below.
            If intDevCal > intBungiCnt Then
                intDevCal = intBungiCnt
            End If
            Dim strSR1, strSR2 As String
            Dim strAiteBuzaiID As String
            strSR1 = ""
            strSR2 = ""
            ' The SR of the first point linking this member to intAiteID decides which SR groups
            ' are counted.
            gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intBuzaiID & " AND AiteBuzaiID=" & intAiteID & " Order by BuzaiID,SubNo"
            gdbRD = gcmd.ExecuteReader
            While gdbRD.Read
                strSR1 = Trim(gdbRD.Item("SR").ToString)
                Exit While
            End While
            gdbRD.Close()

            ' RA and WC are paired, so a point on either side counts the points of both groups.
            ' OA, SA, EA and any other value count only their own group.
            Select Case strSR1
                Case "OA", "SA", "EA"
                    strSR2 = ""
                Case "RA"
                    strSR2 = "WC"
                Case "WC"
                    strSR2 = "RA"
                Case Else
                    strSR2 = ""
            End Select
            If strSR1 <> "" Then
                ' Once an SR is found, intDevCal becomes a plain count of the group's points whose
                ' partner ID is positive and not 9999 and whose AiteKigou is not Z. For example,
                ' RA points with partners 12, 9999 and 0, plus two WC points with partner 15, give
                ' 1 + 2 = 3. This count can be 0.
                intDevCal = 0
                ' Parameters are cleared before each query so the single positional ? binds only
                ' to the SR added next.
                gcmd.Parameters.Clear()
                gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intBuzaiID & " AND SR=? Order by BuzaiID,SubNo"
                gcmd.Parameters.AddWithValue("@SR", strSR1)
                gdbRD = gcmd.ExecuteReader
                While gdbRD.Read
                    strAiteBuzaiID = gdbRD.Item("AitebuzaiID").ToString
                    If CIntSafty(strAiteBuzaiID) = 9999 Or Trim(gdbRD.Item("AiteKigou").ToString) = "Z" Then
                    Else
                        strAiteBuzaiID = gdbRD.Item("AitebuzaiID").ToString
                        If CIntSafty(strAiteBuzaiID) > 0 Then
                            intDevCal = intDevCal + 1
                        End If
                    End If
                End While
                gdbRD.Close()
                gcmd.Parameters.Clear()
                ' The paired group is added onto the same intDevCal total.
                If strSR2 <> "" Then
                    gcmd.Parameters.Clear()
                    gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intBuzaiID & " AND SR=? Order by BuzaiID,SubNo"
                    gcmd.Parameters.AddWithValue("@SR", strSR2)
                    gdbRD = gcmd.ExecuteReader
                    While gdbRD.Read
                        strAiteBuzaiID = gdbRD.Item("AitebuzaiID").ToString
                        If CIntSafty(strAiteBuzaiID) = 9999 Or Trim(gdbRD.Item("AiteKigou").ToString) = "Z" Then
                        Else
                            strAiteBuzaiID = gdbRD.Item("AitebuzaiID").ToString
                            If CIntSafty(strAiteBuzaiID) > 0 Then
                                intDevCal = intDevCal + 1
                            End If
                        End If
                    End While
                    gdbRD.Close()
                    gcmd.Parameters.Clear()
                End If
            End If
        End If
    End Sub

    Public Function Cal_Pv(ByRef sngFusoku As Single) As Single
        Dim sngRow As Single
        Dim snganw As Single
        snganw = 1.2
        ' The result is 1.2 times the square of sngFusoku, divided by 2. For example, 5 gives 1.2
        ' × 25 / 2 = 15.
        sngRow = snganw * (sngFusoku ^ 2) / 2
        Cal_Pv = CSngSafty(sngRow)
    End Function
    Public Function Cal_Pv_WL(ByRef sngQ As Single, ByRef sngW As Single, ByRef sngL As Single) As Single
        '                   気流Ｖ=(Ｑ/3600)/（制気口有効開口面積)　「ダクトオープン面積」の82％
        '                   ダクトオープン面積：Ｗ*Ｌ
        Dim sngSeikiRate As Single = 0.82
        ' Flow per hour is divided by 3600, then by 82% of W×L; the result is squared and
        ' multiplied by half of sngAirDensity. For example, Q 360, W 0.1 and L 0.5 give 0.1 /
        ' 0.041 ≈ 2.44, squared ≈ 5.95.
        Cal_Pv_WL = (0.5 * sngAirDensity * (sngQ / 3600 / (sngW * sngL * sngSeikiRate)) ^ 2)
    End Function

    Public Function Cal_Fusoku(ByRef sngFuryo As Single, ByRef sngDe As Single) As Single
        Dim sngRow As Double
        ' A zero sngDe returns 0 instead of dividing by zero.
        If sngDe = 0 Then
            Cal_Fusoku = 0
            Exit Function
        End If
        ' The flow is divided by the square of sngDe, so doubling sngDe quarters the result. The
        ' arithmetic is done in Double and converted back with CSngSafty.
        sngRow = sngFuryo / (sngDe ^ 2) * 0.00035367772489588436
        Cal_Fusoku = CSngSafty(sngRow)
    End Function

    Public Function Cal_AtuBu(ByRef sngTeiko As Single, ByRef sngPv As Single) As Single
        Dim sngRow As Single

        ' The loss is the coefficient times sngPv. Cal_AtuDu reuses this for its fitting term.
        sngRow = sngTeiko * sngPv
        Cal_AtuBu = CSngSafty(sngRow)
    End Function
    '動圧計算
    Public Function Cal_AtuDu(ByRef sngMas As Single, ByRef sngLen As Single, ByRef sngDe As Single, ByRef sngbDpos As Single, ByRef sngP1 As Single, ByRef sngPv As Single) As Single
        Dim sngRow As Single
        Dim sngPdB As Single

        ' The straight-run term is sngMas × (length/diameter) × sngPv. For example, 0.02 ×
        ' (10/0.2) × 15 = 15. With sngbDpos 2 and sngP1 0.5, the fitting term adds 2 × 7.5, giving
        ' 30.
        sngRow = sngMas * (sngLen / sngDe) * sngPv
        If sngbDpos > 0 Then
            sngPdB = Cal_AtuBu(sngP1, sngPv)
            sngRow = sngRow + (sngPdB * sngbDpos)
        End If

        Cal_AtuDu = CSngSafty(sngRow)
    End Function
    '実吸込み計算
    Public Function Cal_Ps(ByRef sngQs As Single, ByRef sngDsize As Single) As Single
        ' The flow per second is divided by the circle area for diameter sngDsize, squared, and
        ' multiplied by half of sngAirDensity. For example, Qs 360 and Dsize 0.2 give 0.1 / 0.0314
        ' ≈ 3.18, squared ≈ 10.1, before density.
        Cal_Ps = (0.5 * sngAirDensity) * ((sngQs / 3600) / (((sngDsize / 2) ^ 2) * (PI))) ^ 2
    End Function
    'R抵抗計算
    Public Function Cal_P1Du(ByRef sngMas As Single, ByRef sngDlen As Single, ByRef sngDsize As Single, ByRef sngP1 As Single, ByRef sngDpos As Single, ByRef sngPs As Single, ByRef sngQ As Single, ByRef sngQs As Single) As Single
        ' A zero size or zero reference flow returns 0 rather than dividing by it.
        If sngDsize = 0 Or sngQs = 0 Then
            Cal_P1Du = 0
            Exit Function
        End If
        ' The friction-plus-fitting coefficient times sngPs is scaled by the square of Q/Qs. For
        ' example, a Q of half of Qs gives a quarter of the loss.
        Cal_P1Du = ((((sngMas * sngDlen) / (sngDsize)) + (sngP1 * sngDpos)) * sngPs) * ((sngQ / sngQs) ^ 2)
    End Function
    Public Function Cal_P1Bu(ByRef sngPs As Single, ByRef sngP1 As Single, ByRef sngQ As Single, ByRef sngQs As Single) As Single
        If sngQs = 0 Then
            Cal_P1Bu = 0
            Exit Function
        End If
        ' The same square-law scaling is applied to the fitting loss alone.
        Cal_P1Bu = ((sngPs * sngP1) * ((sngQ / sngQs) ^ 2))
    End Function

    '------------------------------------------------------------
    'トイレ機器のTQ1,TQ2
    Public Sub SetToiletDevQ(ByRef sngQ1 As Single, ByRef sngWCQ1 As Single, ByRef sngWCQ2 As Single, ByRef strHinban As String, ByRef intWC As Short, ByRef intGrille As Short)
        Dim i, j As Integer
        Dim intIdx As Integer
        Dim intACnt As Integer = 0
        Dim intKikiFlg_N As Integer
        Dim intWClupKei As Integer = 0
        '--------------------------
        Dim sngQT1(2), sngQT2(2), sngQD(2) As Single
        Dim sngQ_Total(2) As Single
        Dim sngPr_30(2) As Single
        Dim sngTempP_LC As Single
        Dim sngTempP_WC As Single
        Dim sngTempALL_LC As Single
        Dim sngTempQ_WC As Single
        Dim strTempQ_WC As String '仮置き変数(WC)
        Dim strHinTempD As String = ""

        ' When IsKityou_51NewT returns 1, the part is handled by SetToiletDevQ_53T and this
        ' routine returns without touching the outputs itself.
        intKikiFlg_N = basSetData.GetKikiFlg_N(strHinban)
        If IsKityou_51NewT(intKikiFlg_N) = 1 Then
            SetToiletDevQ_53T(sngQ1, sngWCQ1, sngWCQ2, strHinban, intWC, intGrille)
            Exit Sub
        End If

        '制気口の取得
        strHinTempD = strHinban
        strHinTempD = basSetData.GetMainPN_D(strHinban)

        intWClupKei = intWC
        intACnt = intGrille

        '初期化------------------
        For intIdx = 0 To 2
            sngQT1(intIdx) = 0
            sngQT2(intIdx) = 0
            sngQD(intIdx) = 0
            sngQ_Total(intIdx) = 0
            sngPr_30(intIdx) = 0
        Next
        j = 0
        gcmdMst.Parameters.Clear()
        ' The query is keyed by main part number, L_W.Hz, grille count and intWC, and ordered by
        ' Pr_30 so the row index rises with pressure.
        gcmdMst.CommandText = "select * from tbl_Dev52T WHERE Hinban=? AND Hz=" & L_W.Hz & " AND A_Cnt=" & intACnt & " AND H_Cnt=" & intWClupKei & " Order by Pr_30"
        gcmdMst.Parameters.AddWithValue("@Hinban", strHinTempD)
        gdbRDMst = gcmdMst.ExecuteReader
        While gdbRDMst.Read
            sngQT1(j) = gdbRDMst.Item("QT1")
            If intWClupKei = 2 Then
                sngQT2(j) = gdbRDMst.Item("QT2")
            End If
            sngQD(j) = gdbRDMst.Item("QD")
            sngQ_Total(j) = gdbRDMst.Item("Q_Total")
            sngPr_30(j) = gdbRDMst.Item("Pr_30") '吐出し29の場合900か750
            ' Overwriting the third row's Pr_30 with 9999 makes that row the fallback in the
            ' selection loop when the first two rows do not fit.
            If j = 2 Then 'カウンター面後出し300しかなし900固定
                sngPr_30(j) = 9999 'カウンター面900
            End If
            i = 1
            j = j + 1
        End While
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()

        ' The outputs are zeroed first, so when no row was read (i stays 0) the caller receives 0
        ' for both.
        sngWCQ1 = 0
        sngWCQ2 = 0
        If i <> 1 Then
            Exit Sub
        End If

        ' The first row whose Pr_30 is at least gsngPr1Max_52New is chosen. sngWCQ1 is sngQ1 ×
        ' QT1/Q_Total rounded to two decimals through Format. For example, 100 × 30/90 gives
        ' 33.33. sngWCQ2 is set only when intWC is 2.
        For intIdx = 0 To 2
            If gsngPr1Max_52New <= sngPr_30(intIdx) Then
                '比率---------------
                sngTempP_LC = sngQT1(intIdx) / sngQ_Total(intIdx)
                sngTempP_WC = sngQT2(intIdx) / sngQ_Total(intIdx)
                sngTempALL_LC = sngQD(intIdx) / sngQ_Total(intIdx)
                sngTempQ_WC = sngQ1 * sngTempP_LC
                strTempQ_WC = Format(sngTempQ_WC, "0.00")
                sngWCQ1 = CSngSafty(strTempQ_WC)
                If intWClupKei = 2 Then
                    sngTempQ_WC = sngQ1 * sngTempP_WC
                    strTempQ_WC = Format(sngTempQ_WC, "0.00")
                    sngWCQ2 = CSngSafty(strTempQ_WC)
                End If
                Exit For
            End If
        Next
    End Sub

    Public Sub SetToiletDevQ_53T(ByRef sngQ1 As Single, ByRef sngWCQ1 As Single, ByRef sngWCQ2 As Single, ByRef strHinban As String, ByRef intWC As Short, ByRef intGrille As Short)
        Dim i, j As Integer
        Dim intIdx As Integer
        Dim intWClupKei As Integer = 0
        ' The notch value from SelectNoti is an extra key in the tbl_Dev53T lookup.
        Dim intNotch As Short = SelectNoti

        '--------------------------
        Dim sngQT1(30), sngQT2(30), sngQD(30) As Single
        Dim sngQ_Total(30) As Single
        Dim sngPr_30(30) As Single
        Dim sngPr_30LC As Single = 0 '最終負圧　押込用
        Dim sngQ_TotalLC As Single = 0 '最終Q_Total　押込用

        Dim sngTempPr1 As Single
        Dim sngTempQT1, sngTempQT2, sngTempQD As Single
        Dim strTempQT As String

        Dim strHinTempD As String = ""
        Dim intAc As Integer = 0

        '制気口の取得
        strHinTempD = strHinban
        strHinTempD = basSetData.GetMainPN_D(strHinban)

        intWClupKei = intWC
        intAc = intGrille
        '初期化------------------
        For intIdx = 0 To 30
            sngQT1(intIdx) = 0
            sngQT2(intIdx) = 0
            sngQD(intIdx) = 0
            sngQ_Total(intIdx) = 0
            sngPr_30(intIdx) = 0
        Next
        j = 0
        gcmdMst.Parameters.Clear()
        gcmdMst.CommandText = "select * from tbl_Dev53T WHERE Hinban=? AND Hz=" & L_W.Hz & " AND A_Cnt=" & intAc & " AND H_Cnt=" & intWClupKei & " AND notch=" & intNotch & " Order by Pr_30"
        gcmdMst.Parameters.AddWithValue("@Hinban", strHinTempD)
        gdbRDMst = gcmdMst.ExecuteReader
        While gdbRDMst.Read
            sngQT1(j) = gdbRDMst.Item("QT1")
            If intWClupKei = 2 Then
                sngQT2(j) = gdbRDMst.Item("QT2")
            End If
            sngQD(j) = gdbRDMst.Item("QD")
            sngQ_Total(j) = gdbRDMst.Item("Q_Total")
            sngPr_30(j) = gdbRDMst.Item("Pr_30") '吐出し29の場合900か750
            If j = 2 Then 'カウンター面後出し300しかなし900固定
                sngPr_30LC = gdbRDMst.Item("Pr_30") 'カウンター面900
                sngQ_TotalLC = gdbRDMst.Item("Q_Total") 'カウンター面900
            End If
            i = 1
            j = j + 1

        End While
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
        ' A 9999 in the first row's QT1 or QT2 is passed straight to the matching output and the
        ' other output is 0. With no rows, both values stay 0 and this branch is skipped.
        If sngQT1(0) = 9999 Or sngQT2(0) = 9999 Then
            sngWCQ1 = 0
            sngWCQ2 = 0
            If sngQT1(0) = 9999 Then sngWCQ1 = 9999
            If sngQT2(0) = 9999 Then sngWCQ2 = 9999
            Exit Sub
        End If

        sngWCQ1 = 0
        sngWCQ2 = 0
        j = 0
        ' Row 0 is used when the pressure is at or below its Pr_30, and row 1 when the pressure is
        ' below the third row's Pr_30. Row 2 is used otherwise.
        If i = 1 Then
            ' For example, with Pr_30 values 100, 200 and 300, a pressure of 250 selects row 1 and
            ' a pressure of 350 selects row 2.
            If gsngPr1Max_52New <= sngPr_30(0) Then
                j = 0
            ElseIf gsngPr1Max_52New < sngPr_30(2) Then
                j = 1
            Else
                j = 2
            End If
            sngTempQT1 = sngQT1(j) / sngQ_Total(j)
            sngTempQT2 = sngQT2(j) / sngQ_Total(j)
            sngTempQD = sngQD(j) / sngQ_Total(j)

            ' The flow is rounded to two decimals by Format and converted back with CSngSafty,
            ' matching SetToiletDevQ.
            sngTempPr1 = sngQ1 * sngTempQT1
            strTempQT = Format(sngTempPr1, "0.00")
            sngWCQ1 = CSngSafty(strTempQT)
            If intWClupKei = 2 Then
                sngTempPr1 = sngQ1 * sngTempQT2
                strTempQT = Format(sngTempPr1, "0.00")
                sngWCQ2 = CSngSafty(strTempQT)
            End If
        End If

    End Sub

    Public Sub SetQ_DevQ_51(ByVal strHinban As String, ByVal intBuzaiID As Short)
        Dim intKikiFlg_N As Integer
        Dim intInOut As Short
        Dim intAt As Integer
        Dim sngQD, sngQK1, sngQK2 As Single
        Dim intNotch As Short

        Dim sngB_Qt2, sngB_Qt3, sngB_Qt4 As Single
        Dim sngQTD_W As Single

        '初期化------------------
        Dim strHinTempD As String = ""

        strHinTempD = strHinban
        ' The main part number is used both for the machine flag and as the tbl_Dev51 key.
        strHinTempD = basSetData.GetMainPN_D(strHinban)
        intNotch = SelectNoti

        ' Resetting mdevDEV51 first means a failed lookup leaves SW at 0 and all three ratios at
        ' 0.
        mdevDEV51.SW = 0
        mdevDEV51.R_QD = 0
        mdevDEV51.R_QK1 = 0
        mdevDEV51.R_QK2 = 0

        intKikiFlg_N = GetKikiFlg_N(strHinTempD)
        intInOut = GetInOut(intKikiFlg_N)

        intAt = 0
        ' When GetInOut returns 1, the member's SA points are counted, otherwise its RA points.
        ' Points whose partner is 9999 are excluded, and the count becomes the K_Cnt key.
        If intInOut = 1 Then
            gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intBuzaiID & " AND SR='SA' AND AiteBuzaiID<>9999 Order by SubNo"
        Else
            gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intBuzaiID & " AND SR='RA' AND AiteBuzaiID<>9999 Order by SubNo"
        End If
        gdbRD = gcmd.ExecuteReader
        While gdbRD.Read
            intAt = intAt + 1
        End While
        gdbRD.Close()

        Dim strTempQTD As String
        gcmdMst.Parameters.Clear()
        ' Only the first matching row is used because of the Exit While below.
        gcmdMst.CommandText = "select * from tbl_Dev51 WHERE MainPN_D=? AND Hz=" & L_W.Hz & " AND K_Cnt=" & intAt & " AND notch=" & intNotch & " Order by MainPN_D"
        gcmdMst.Parameters.AddWithValue("@MainPN_D", strHinTempD)
        gdbRDMst = gcmdMst.ExecuteReader
        While gdbRDMst.Read
            strTempQTD = gdbRDMst.Item("QD").ToString
            sngQD = CSngSafty(strTempQTD)
            strTempQTD = gdbRDMst.Item("QK1").ToString
            sngQK1 = CSngSafty(strTempQTD)
            strTempQTD = gdbRDMst.Item("QK2").ToString
            sngQK2 = CSngSafty(strTempQTD)
            strTempQTD = gdbRDMst.Item("Q_Total").ToString
            sngQTD_W = CSngSafty(strTempQTD)
            mdevDEV51.SW = 1
            Exit While
        End While
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()

        ' With no master row the routine leaves the cleared values in place.
        If mdevDEV51.SW = 0 Then
            Exit Sub
        End If
        ' Each flow is divided by Q_Total. For example, QK1 40, QK2 20 and QD 60 with Q_Total 120
        ' give ratios of about 0.33, 0.17 and 0.5.
        sngB_Qt2 = sngQK1 / sngQTD_W
        sngB_Qt3 = sngQK2 / sngQTD_W
        sngB_Qt4 = sngQD / sngQTD_W


        mdevDEV51.SW = 1
        mdevDEV51.R_QD = sngB_Qt4
        mdevDEV51.R_QK1 = sngB_Qt2
        mdevDEV51.R_QK2 = sngB_Qt3
    End Sub
End Module
