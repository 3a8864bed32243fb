' Provides the airflow and pressure-loss calculations for a duct plan, plus the table lookups that
' feed them. ReadDevD reads a part's branch counts from tblDevD and, for D or V parts, recounts
' outlets from tblPointD. The Cal_ functions turn a flow and a size into an air velocity, a
' velocity pressure or a duct and fitting loss. They also rescale a pressure known at one flow to
' another flow. SetToiletDevQ, SetToiletDevQ_53T and SetQ_DevQ_51 read master tables keyed by part
' number, L_W.Hz and outlet counts, and split a total flow into per-system shares. Each query
' closes the shared reader (gdbRD or gdbRDMst) before the next query reuses that variable.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Partial Module basPqPrintSpline


    ''' <summary>
    ''' All four count arguments are ByRef outputs. They start at 1, and if no tblDevD row matches,
    ''' the sub returns early and leaves all three at 1.
    ''' </summary>
    Public Sub ReadDevD(ByRef intBuzaiID As Short, ByRef intAiteID As Short, ByRef intBungiCnt As Short, ByRef intDevCal As Short, ByRef intDev As Short)

        Dim strTable As String
        Dim intLoop As Short
        Dim strHinban As String
        Dim SNG_TEI As Single
        Dim strKigou As String
        Dim strKind As String

        strTable = "tblDevD" 'DEV table


        intLoop = 0
        strHinban = ""

        intBungiCnt = 1
        intDevCal = 1
        intDev = 1

        ' A partner ID above 5000 is not used as a filter, so any row of the part qualifies except
        ' one whose partner is 9999.
        If intAiteID > 5000 Then

            gcmd.CommandText = "select * from " & strTable & " WHERE BuzaiID=" & intBuzaiID & " AND AiteID<>9999" & " order by BuzaiID"
            gdbRD = gcmd.ExecuteReader
            ' Each row overwrites the outputs, so the last row read wins. intLoop records that at
            ' least one row was found.
            Do Until gdbRD.Read = False
                intBungiCnt = CShort(gdbRD("DevMax"))
                intDevCal = CShort(gdbRD("DevCal"))
                intDev = CShort(gdbRD("Dev"))
                strHinban = Trim(gdbRD("Hinban").ToString) 'NO HATUBAN MAE NO KAKEAWASE HINBAN
                intLoop = 1
            Loop
            gdbRD.Close()

        Else

            gcmd.CommandText = "select * from " & strTable & " WHERE BuzaiID=" & intBuzaiID & " AND AiteID=" & intAiteID & " order by BuzaiID"
            gdbRD = gcmd.ExecuteReader
            Do Until gdbRD.Read = False
                intBungiCnt = CShort(gdbRD("DevMax"))
                intDevCal = CShort(gdbRD("DevCal"))
                intDev = CShort(gdbRD("Dev"))
                strHinban = Trim(gdbRD("Hinban").ToString) 'NO HATUBAN MAE NO KAKEAWASE HINBAN
                intLoop = 1
            Loop
            gdbRD.Close()

        End If

        If intLoop = 0 Then
            Exit Sub
        End If


        ' DevCal read above is discarded. The value becomes the sum of Dev over every row of the
        ' part whose partner is not 9999, whichever branch ran. For example, Dev values 1, 2 and 0
        ' give 3.
        intDevCal = 0
        '  DEVCAL CHECK
        gcmd.CommandText = "select * from " & strTable & " WHERE BuzaiID=" & intBuzaiID & " AND AiteID<>9999" & " order by BuzaiID"
        gdbRD = gcmd.ExecuteReader
        Do Until gdbRD.Read = False
            intDevCal = intDevCal + gdbRD("Dev")
        Loop
        gdbRD.Close()

        ' A sum of zero is raised to 1, so callers never receive a zero count from this step.
        If intDevCal = 0 Then
            intDevCal = 1 'DEV KAKUSU
        End If

        strKigou = ""
        gcmd.CommandText = "select * from tblBuzaiD WHERE BuzaiID=" & intBuzaiID & " order by BuzaiID"
        gdbRD = gcmd.ExecuteReader
        ' Only the first tblBuzaiD row's Kigou is used. With no row, strKigou stays empty and the
        ' D/V block is skipped.
        Do Until gdbRD.Read = False
            strKigou = gdbRD("Kigou").ToString 'Kigou
            Exit Do
        Loop
        gdbRD.Close()

        Dim strSR As String
        Dim strSR_PAIR As String
        Dim strSRAite As String
        Dim SRAITEID As Integer

        If strKigou = "D" Or strKigou = "V" Then


            ' The count is capped at DevMax. For example, a sum of 5 with DevMax 3 gives 3.
            If intDevCal > intBungiCnt Then intDevCal = intBungiCnt


            strSR = ""
            strSR_PAIR = ""
            gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intBuzaiID & " AND AiteBuzaiID=" & intAiteID & " Order by BuzaiID,SubNo"
            gdbRD = gcmd.ExecuteReader

            ' SR comes from the first point joining this part to intAiteID. If there is none,
            ' strSR stays empty and the capped value above is what the caller gets.
            Do Until gdbRD.Read = False
                strSR = Trim(gdbRD("SR").ToString) 'SR
                Exit Do
            Loop
            gdbRD.Close()
            ' RA and WC are each other's pair. OA, SA, EA and any other code have no pair, so only
            ' their own group is counted.
            If strSR = "OA" Or strSR = "SA" Or strSR = "EA" Then
                strSR_PAIR = ""
            ElseIf strSR = "RA" Then
                strSR_PAIR = "WC"
            ElseIf strSR = "WC" Then
                strSR_PAIR = "RA"
            Else
                strSR_PAIR = ""
            End If

            ' For an RA or WC point, the points of the other group of the same part are also
            ' counted, so both outlet groups share one count. Points whose partner is 9999 or
            ' whose partner symbol is Z are skipped.
            If strSR <> "" Then
                ' Once an SR code is known, the count of qualifying points replaces the capped
                ' value. A partner also has to convert through CIntSafty to a number above 0. For
                ' example, RA partners 12, 9999 and 15 (Kigou Z) plus WC partner 20 give 2.
                intDevCal = 0

                gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intBuzaiID & " AND SR='" & Replace(strSR, "'", "''") & "' Order by BuzaiID,SubNo"
                gdbRD = gcmd.ExecuteReader
                Do Until gdbRD.Read = False
                    strSRAite = gdbRD("AitebuzaiID").ToString 'SR
                    If CIntSafty(strSRAite) = 9999 Or Trim(gdbRD("AiteKigou").ToString) = "Z" Then
                    Else
                        strSRAite = gdbRD("AitebuzaiID").ToString 'SR
                        SRAITEID = CIntSafty(strSRAite)
                        If SRAITEID > 0 Then intDevCal = intDevCal + 1
                    End If
                Loop
                gdbRD.Close()

                If strSR_PAIR <> "" Then
                    ' strSR_PAIR can only be "WC" or "RA" here, so it is inserted without the
                    ' quote doubling used for strSR.
                    gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intBuzaiID & " AND SR='" & strSR_PAIR & "' Order by BuzaiID,SubNo"
                    gdbRD = gcmd.ExecuteReader
                    Do Until gdbRD.Read = False
                        strSRAite = gdbRD("AitebuzaiID").ToString 'SR
                        If CIntSafty(strSRAite) = 9999 Or Trim(gdbRD("AiteKigou").ToString) = "Z" Then
                        Else
                            strSRAite = gdbRD("AitebuzaiID").ToString 'SR
                            SRAITEID = CIntSafty(strSRAite)
                            If SRAITEID > 0 Then intDevCal = intDevCal + 1
                        End If
                    Loop
                    gdbRD.Close()
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Computes 1.2 × v² / 2, with 1.2 in the place sngAirDensity takes in Cal_Pv_WL. For example,
    ''' v = 5 gives 15.
    ''' </summary>
    Public Function Cal_Pv(ByRef sngFusoku As Single) As Single
        Dim SNG_KA As Single
        SNG_KA = 1.2
        Cal_Pv = SNG_KA * (sngFusoku ^ 2) / 2
        Cal_Pv = CSngSafty(Cal_Pv)
    End Function
    ''' <summary>
    ''' Returns the velocity pressure through a rectangular opening of sngW by sngL whose area is
    ''' reduced by the factor 0.82.
    ''' </summary>
    Public Function Cal_Pv_WL(ByRef sngQ As Single,
                              ByRef sngW As Single,
                              ByRef sngL As Single) As Single
        Dim dblVelocity As Double 'm/s
        Dim sngKa As Single

        sngKa = 0.82
        ' The flow is divided by 3600 to turn a per-hour flow into per-second. For example, Q =
        ' 360, W = 0.5 and L = 0.2 give 0.1 / 0.082 ≈ 1.22 m/s.
        dblVelocity = sngQ / 3600 / (sngW * sngL * sngKa)
        Return 0.5 * sngAirDensity * dblVelocity ^ 2
    End Function


    ''' <summary>
    ''' Gives the mean velocity in a round duct of diameter sngDe, which is Q / (π·De²/4) / 3600.
    ''' For example, Q = 360 and De = 0.2 give about 3.18. A zero diameter returns 0 instead of
    ''' dividing.
    ''' </summary>
    Public Function Cal_Fusoku(ByRef sngFuryo As Single, ByRef sngDe As Single) As Single
        Dim dblFusoku As Double

        If sngDe = 0 Then
            Cal_Fusoku = 0
        Else
            dblFusoku = sngFuryo / (sngDe ^ 2) * (4 / 3.141592 / 3600)
            Cal_Fusoku = CSngSafty(dblFusoku)
        End If
    End Function

    ''' <summary>
    ''' A fitting loss is its resistance coefficient times the velocity pressure. For example, 0.5 ×
    ''' 15 gives 7.5.
    ''' </summary>
    Public Function Cal_AtuBu(ByRef sngTeiko As Single, ByRef sngPv As Single) As Single

        Cal_AtuBu = sngTeiko * sngPv
        Cal_AtuBu = CSngSafty(Cal_AtuBu)
    End Function
    ''' <summary>
    ''' Straight-duct friction is sngMas × (length / diameter) × Pv. Then sngbDpos fittings are
    ''' added, each costing Cal_AtuBu(sngP1, Pv). For example, 0.02 × (5/0.2) × 15 + 0.5 × 15 × 2
    ''' gives 22.5.
    ''' </summary>
    Public Function Cal_AtuDu(ByRef sngMas As Single, ByRef sngLen As Single, ByRef sngDe As Single, ByRef sngbDpos As Single, ByRef sngP1 As Single, ByRef sngPv As Single) As Single
        'geijyutsu kitei Shidou ha kouon kandan masta
        Dim sngAtuBu As Single

        Cal_AtuDu = sngMas * (sngLen / sngDe) * sngPv


        ' The fitting term is added only for a positive fitting count. Zero or negative counts
        ' leave the friction term alone.
        If sngbDpos > 0 Then
            sngAtuBu = Cal_AtuBu(sngP1, sngPv)
            Cal_AtuDu = Cal_AtuDu + sngAtuBu * sngbDpos
        End If
        Cal_AtuDu = CSngSafty(Cal_AtuDu)
    End Function


    ''' <summary>
    ''' Same velocity-pressure formula as Cal_Pv_WL, but the area is the full circle π(D/2)² of
    ''' diameter sngDsize.
    ''' </summary>
    Public Function Cal_Ps(ByRef sngQs As Single, ByRef sngDsize As Single) As Single
        Dim dblVelocity As Double 'm/s


        dblVelocity = sngQs / 3600 / ((sngDsize / 2) ^ 2 * 3.141592)
        Return 0.5 * sngAirDensity * dblVelocity ^ 2


    End Function

    ''' <summary>
    ''' Rescales the duct loss known at reference flow sngQs to flow sngQ by (Q/Qs)², because loss
    ''' grows with the square of flow. Doubling the flow multiplies the loss by 4. A zero size or
    ''' zero reference flow returns 0.
    ''' </summary>
    Public Function Cal_P1Du(ByRef sngMas As Single,
                             ByRef sngDlen As Single,
                             ByRef sngDsize As Single,
                             ByRef sngP1 As Single, ByRef sngDpos As Single,
                             ByRef sngPs As Single, ByRef sngQ As Single, ByRef sngQs As Single) As Single
        'geijyutsu kitei Shidou ha kouon kandan masta
        If sngDsize = 0 Or sngQs = 0 Then
            Cal_P1Du = 0
        Else
            Cal_P1Du = (sngMas * sngDlen / sngDsize + sngP1 * sngDpos) * sngPs * (sngQ / sngQs) ^ 2
        End If
    End Function

    ''' <summary>
    ''' Fitting-only form of Cal_P1Du, which is Ps × P1 × (Q/Qs)². A zero reference flow returns 0.
    ''' </summary>
    Public Function Cal_P1Bu(ByRef sngPs As Single, ByRef sngP1 As Single, ByRef sngQ As Single, ByRef sngQs As Single) As Single
        'geijyutsu kitei Shidou ha kouon kandan masta

        If sngQs = 0 Then
            Cal_P1Bu = 0
        Else
            Cal_P1Bu = sngPs * sngP1 * (sngQ / sngQs) ^ 2
        End If
    End Function

    ''' <summary>
    ''' Splits total flow sngQ1 into sngWCQ1 and, for two WC units, sngWCQ2. It uses the tbl_Dev52T
    ''' row matching part, frequency and outlet counts whose Pr_30 first reaches gsngPr1Max_52New.
    ''' </summary>
    Public Sub SetToiletDevQ(ByRef sngQ1 As Single, ByRef sngWCQ1 As Single, ByRef sngWCQ2 As Single, ByRef strHinban As String, ByRef intWC As Short, ByRef intGrille As Short)
        Dim strRev_Cd As String
        Dim X As Integer
        Dim intWC1 As Integer 'NO KIKI NO SU
        Dim intGrille1 As Integer 'NO KIKI NO SU
        Dim sngQT1(2) As Single 'KEISANZUMI JISSOKU
        Dim sngQT2(2) As Single
        Dim sngQD(2) As Single
        Dim sngQTO(2) As Single
        Dim sngQPo(2) As Single


        Dim KQ1 As Single
        Dim KQ2 As Single
        Dim KQD As Single
        Dim kPr1 As Single

        Dim strHinban1 As String
        Dim intMSW As Integer

        Dim sngPr As Single
        Dim strPr As String
        Dim sngQ1esp As Single
        Dim intVKY As Short


        Dim intBunki As Integer
        Dim X3bunki() As Short
        Dim X5bunki() As Short
        Dim HzChk As Integer


        Dim X5bunki_check As Integer
        Dim strGriC As String
        Dim intHz1 As Short
        Dim X_check As Integer
        Dim intNotch As Integer

        '2011 11 12 add 
        X_check = GetKikiFlg_N(strHinban)
        ' Parts that IsKityou_51NewT flags as 1 are handled entirely by SetToiletDevQ_53T, which
        ' also takes the fan notch into account.
        If IsKityou_51NewT(X_check) = 1 Then
            '5300xx
            SetToiletDevQ_53T(sngQ1, sngWCQ1, sngWCQ2, strHinban, intWC, intGrille)
            Exit Sub
        End If


        'DEV TABLE CHECK
        strHinban1 = strHinban

        ' Lookups use the main part number from GetMainPN_D, not the part number as passed.
        strHinban1 = GetMainPN_D(strHinban)

        intWC1 = intWC
        intGrille1 = intGrille

        For X = 0 To 2
            sngQT1(X) = 0
            sngQT2(X) = 0
            sngQD(X) = 0
            sngQTO(X) = 0
            sngQPo(X) = 0
        Next X

        intMSW = 0
        ' Rows come back in ascending Pr_30, so array slot 0 holds the lowest pressure band.
        gcmdMst.CommandText = "select * from tbl_Dev52T WHERE Hinban='" & Replace(strHinban1, "'", "''") & "' AND Hz=" & L_W.Hz & " AND A_Cnt=" & intGrille1 & " AND H_Cnt=" & intWC1 & " Order by Pr_30"

        gdbRDMst = gcmdMst.ExecuteReader
        ' QT2 is read only when there are two WC units. Otherwise its slot stays 0 and so does
        ' KQ2. intVKY is set once any row is read.
        Do Until gdbRDMst.Read = False
            sngQT1(intMSW) = gdbRDMst("QT1")
            If intWC1 = 2 Then
                sngQT2(intMSW) = gdbRDMst("QT2")
            End If

            sngQD(intMSW) = gdbRDMst("QD")
            sngQTO(intMSW) = gdbRDMst("Q_Total")

            sngQPo(intMSW) = gdbRDMst("Pr_30")
            ' The third band's pressure is forced to 9999, so it acts as the catch-all for any
            ' higher pressure.
            If intMSW = 2 Then sngQPo(intMSW) = 9999

            intVKY = 1
            intMSW = intMSW + 1
        Loop
        gdbRDMst.Close()

        ' Outputs are cleared first, so no match leaves both at 0.
        sngWCQ1 = 0
        sngWCQ2 = 0

        If intVKY = 1 Then
            For intBunki = 0 To 2
                ' The first band whose Pr_30 is at least the system pressure is chosen. For
                ' example, bands 50, 100 and 9999 with pressure 80 pick slot 1.
                If gsngPr1Max_52New <= sngQPo(intBunki) Then
                    KQ1 = sngQT1(intBunki) / sngQTO(intBunki)
                    KQ2 = sngQT2(intBunki) / sngQTO(intBunki)
                    KQD = sngQD(intBunki) / sngQTO(intBunki)
                    '原系統
                    sngPr = sngQ1 * KQ1
                    ' The share goes through a two-decimal string before conversion. For example,
                    ' Q1 = 200 with QT1/Q_Total = 60/150 gives "80.00".
                    strPr = Format(sngPr, "0.00")
                    sngWCQ1 = CSngSafty(strPr)
                    If intWC1 = 2 Then
                        '排気系統
                        sngPr = sngQ1 * KQ2
                        strPr = Format(sngPr, "0.00")
                        sngWCQ2 = CSngSafty(strPr)
                    End If

                    Exit For
                End If
            Next intBunki
        End If

    End Sub
    ''' <summary>
    ''' Variant of SetToiletDevQ that also filters tbl_Dev53T by the current notch and chooses the
    ''' band by fixed slot comparisons.
    ''' </summary>
    Public Sub SetToiletDevQ_53T(ByRef sngQ1 As Single, ByRef sngWCQ1 As Single, ByRef sngWCQ2 As Single, ByRef strHinban As String, ByRef intWC As Short, ByRef intGrille As Short)
        Dim strRev_Cd As String
        Dim X As Integer
        Dim intWC1 As Integer 'NO KIKI NO SU
        Dim intGrille1 As Integer 'NO KIKI NO SU

        Dim sngQT1(30) As Single 'KEISANZUMI JISSOKU
        Dim sngQT2(30) As Single
        Dim sngQD(30) As Single
        Dim sngQTO(30) As Single
        Dim sngQPo(30) As Single

        Dim KQ1 As Single
        Dim KQ2 As Single
        Dim KQD As Single
        Dim kPr1 As Single

        Dim strHinban1 As String
        Dim intMSW As Integer

        Dim sngPr As Single
        Dim strPr As String
        Dim sngQ1esp As Single
        Dim intVKY As Short


        Dim intBunki As Integer
        Dim X3bunki() As Short
        Dim X5bunki() As Short
        Dim HzChk As Integer


        Dim X5bunki_check As Integer
        Dim strGriC As String
        Dim intHz1 As Short
        Dim X_check As Integer
        Dim intNotch As Integer
        Dim intNo As Integer
        Dim MAX_PR As Single
        Dim MAX_Q As Single
        Dim write_Max As Integer

        '2011 11 17 for 二段階統制
        'INTNOTCHが一段の場合はINTNOTCH=1
        intNotch = SelectNoti

        MAX_PR = 0
        MAX_Q = 0

        'DEV TABLE CHECK
        strHinban1 = strHinban

        strHinban1 = GetMainPN_D(strHinban)

        intWC1 = intWC
        intGrille1 = intGrille

        For X = 0 To 30
            sngQT1(X) = 0
            sngQT2(X) = 0
            sngQD(X) = 0
            sngQTO(X) = 0
            sngQPo(X) = 0
        Next X

        intMSW = 0
        ' Up to 31 rows fit the arrays. They are ordered by Pr_30 so the slot comparisons below
        ' run from low to high pressure.
        gcmdMst.CommandText = "select * from tbl_Dev53T WHERE Hinban='" & Replace(strHinban1, "'", "''") & "' AND Hz=" & L_W.Hz & " AND A_Cnt=" & intGrille1 & " AND H_Cnt=" & intWC1 & " AND notch=" & intNotch & " Order by Pr_30"

        gdbRDMst = gcmdMst.ExecuteReader
        Do Until gdbRDMst.Read = False
            sngQT1(intMSW) = gdbRDMst("QT1")
            If intWC1 = 2 Then
                sngQT2(intMSW) = gdbRDMst("QT2")
            End If

            sngQD(intMSW) = gdbRDMst("QD")
            sngQTO(intMSW) = gdbRDMst("Q_Total")

            sngQPo(intMSW) = gdbRDMst("Pr_30")
            If intMSW = 2 Then
                MAX_PR = gdbRDMst("Pr_30")
                MAX_Q = gdbRDMst("Q_Total")
            End If

            intVKY = 1
            intMSW = intMSW + 1
        Loop
        gdbRDMst.Close()

        ' A 9999 in the first row's QT1 or QT2 is passed straight to the matching output as a
        ' marker, with the other output set to 0, and no split is made. With no rows read, both
        ' slots are 0 and this is skipped.
        If sngQT1(0) = 9999 Or sngQT2(0) = 9999 Then
            'HI ZU HI
            sngWCQ1 = 0
            sngWCQ2 = 0
            If sngQT1(0) = 9999 Then
                sngWCQ1 = 9999
            End If
            If sngQT2(0) = 9999 Then
                sngWCQ2 = 9999
            End If
            Exit Sub
        End If

        sngWCQ1 = 0
        sngWCQ2 = 0

        write_Max = 0

        ' Pressure up to Pr_30(0) takes slot 0, and pressure below Pr_30(2) takes slot 1. Pressure
        ' at or above Pr_30(3) takes slot 2; with exactly three rows Pr_30(3) is 0, so any
        ' non-negative remaining pressure lands there. Pressure from Pr_30(2) up to Pr_30(3) keeps
        ' slot 0.
        If intVKY = 1 Then
            If gsngPr1Max_52New <= sngQPo(0) Then
                write_Max = 0
            ElseIf gsngPr1Max_52New < sngQPo(2) Then
                write_Max = 1
            ElseIf gsngPr1Max_52New >= sngQPo(3) Then
                write_Max = 2
            End If

            ' Each output is its component over Q_Total times sngQ1, rounded to two decimals the
            ' same way as in SetToiletDevQ.
            KQ1 = sngQT1(write_Max) / sngQTO(write_Max)
            KQ2 = sngQT2(write_Max) / sngQTO(write_Max)
            KQD = sngQD(write_Max) / sngQTO(write_Max)
            '原系統
            sngPr = sngQ1 * KQ1
            strPr = Format(sngPr, "0.00")
            sngWCQ1 = CSngSafty(strPr)
            If intWC1 = 2 Then
                '排気系統
                sngPr = sngQ1 * KQ2
                strPr = Format(sngPr, "0.00")
                sngWCQ2 = CSngSafty(strPr)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Stores the flow ratios QK1, QK2 and QD over Q_Total from tbl_Dev51 into mdevDEV51. SW = 1
    ''' means a row was found, and 0 means the ratios stay 0.
    ''' </summary>
    Public Sub SetQ_DevQ_51(ByVal strHinban As String, ByVal intBuzaiID As Short)
        Dim strHinban1 As String
        Dim intSelect As Short
        Dim kiki_chk As Integer
        Dim intTKY As Short
        Dim intMSW As Integer
        Dim sngBaseQ As Single
        Dim sngQK1 As Single
        Dim sngQK2 As Single
        Dim sngQD1 As Single
        Dim sngQTO As Single
        Dim sngQ1 As Single
        Dim sngR_QK1 As Single
        Dim sngR_QK2 As Single
        Dim sngR_QD As Single
        Dim intMax As Short
        Dim intBunki As Integer
        Dim sngQK1Dev() As Single
        Dim sngQK2Dev() As Single
        Dim sngQD1Dev() As Single
        Dim sngQTODev() As Single

        Dim SQL As String
        Dim intZakanSW As Short
        Dim inou As Short
        Dim intQ2Cnt As Short

        Dim intNotch As Integer
        Dim MaxPq As Single
        Dim SourceQtotal As Single

        intSelect = SelectNoti

        'DEV TABLE CHECK
        strHinban1 = strHinban

        strHinban1 = GetMainPN_D(strHinban)

        ' The ratios are reset first, so a failed lookup never leaves values from an earlier call.
        With mdevDEV51
            .SW = 0

            .R_QD = 0
            .R_QK1 = 0
            .R_QK2 = 0

        End With

        '原系個数SEARCH
        kiki_chk = GetKikiFlg_N(strHinban1)

        ' The outlet count comes from SA points when GetInOut returns 1, and from RA points
        ' otherwise. Points whose partner is 9999 are not counted.
        inou = GetInOut(kiki_chk)

        intQ2Cnt = 0
        If inou = 1 Then
            gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intBuzaiID & " AND SR='SA' AND AiteBuzaiID<>9999 Order by SubNo"
        Else
            gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intBuzaiID & " AND SR='RA' AND AiteBuzaiID<>9999 Order by SubNo"
        End If


        gdbRD = gcmd.ExecuteReader

        Do Until gdbRD.Read = False

            intQ2Cnt = intQ2Cnt + 1

        Loop
        gdbRD.Close()

        ' The row must match the main part number, frequency, outlet count and notch exactly.
        gcmdMst.CommandText = "select * from tbl_Dev51 WHERE MainPN_D='" & Replace(strHinban1, "'", "''") & "' AND Hz=" & L_W.Hz & " AND K_Cnt=" & intQ2Cnt & " AND notch=" & intSelect & " Order by MainPN_D"

        gdbRDMst = gcmdMst.ExecuteReader
        ' Only the first matching row is used.
        Do Until gdbRDMst.Read = False
            sngQD1 = CSngSafty(gdbRDMst("QD").ToString)
            sngQK1 = CSngSafty(gdbRDMst("QK1").ToString)
            sngQK2 = CSngSafty(gdbRDMst("QK2").ToString)
            sngQTO = CSngSafty(gdbRDMst("Q_Total").ToString)
            mdevDEV51.SW = 1
            Exit Do
        Loop
        gdbRDMst.Close()


        If mdevDEV51.SW = 0 Then
            Exit Sub
        End If


        ' Each component is divided by the total. For example, QK1 120, QK2 80 and QD 50 over a
        ' Q_Total of 250 give 0.48, 0.32 and 0.2.
        sngR_QK1 = sngQK1 / sngQTO
        sngR_QK2 = sngQK2 / sngQTO
        sngR_QD = sngQD1 / sngQTO


        mdevDEV51.SW = 1


        mdevDEV51.R_QD = sngR_QD
        mdevDEV51.R_QK1 = sngR_QK1
        mdevDEV51.R_QK2 = sngR_QK2


    End Sub


End Module
