' Helpers for planning ventilation fans and ducts that read airflow figures and write
' required-airflow results into grids on frmMain. Non-duct airflow comes from per-notch tables
' filled by Get_Q_HinS1New, and per-member airflow comes from the flexBuzaiQhi24 grid. For each
' flexDuctA row, a vent factor is stepped down by mounting height and then multiplied by the area
' times the height. Further queries pick an ACH-rate switch for the plan group, grille and hood
' min/max airflow, and the hood part number to display. The methods share the global commands and
' readers (gcmd/gdbRD, gcmdMst/gdbRDMst, gcmdMstHinAuto/gdbRDMstHinAuto), so each reader is closed
' before the next query runs on the same command, and L_W.PlanGroupNo chooses which of the two
' MstHinAuto connections is used.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid


Partial Module basSetDuctA


    ''' <summary>
    ''' Fills up to 16 notch slots per table from Get_Q_HinS1New, then returns the three airflow
    ''' values for the selected notch through the ByRef arguments. It returns True whenever it
    ''' reaches the end; an index outside the 16 slots raises an error instead.
    ''' </summary>
    Public Function GetNonDuctQ(ByVal strHinban As String, ByVal strHinbanH As String, ByRef sngQ As Single, _
     ByRef sngQ0 As Single, ByRef sngQ1 As Single, ByVal intSelectNotch As Short, ByVal intNotchType As Short, ByRef strNoti As String) As Boolean

        Dim strHinbanMin As String = strHinban
        Dim strHinbanMinH As String = strHinbanH
        Dim intQCnt As Short
        Dim str16Q() As Single
        Dim str16Q0() As Single
        Dim str16Q1() As Single
        Dim str16Notch() As Short
        Dim intNotchTypeStep1 As Short


        intNotchTypeStep1 = 1
        If intNotchType = 2 Then
            '段階切替がある

            If intSelectNotch = 1 Then
                intNotchTypeStep1 = 2
            End If
            If intSelectNotch = 2 Then
                intNotchTypeStep1 = 1
            End If
        Else
            '段階切替がない　特定小電力対策
            If intNotchType = 1 Then
                intNotchTypeStep1 = 1
            End If
        End If
        ' Outputs are cleared first, so a caller that ignores the result still sees zeros rather
        ' than values left over from an earlier call.
        GetNonDuctQ = False
        sngQ = 0
        sngQ0 = 0
        sngQ1 = 0
        strNoti = ""
        ' ReDim (15) gives 16 elements, indexes 0 to 15, one per notch, which Get_Q_HinS1New fills
        ' and counts into intQCnt.
        ReDim str16Q(15)
        ReDim str16Q0(15)
        ReDim str16Q1(15)
        ReDim str16Notch(15)

        intQCnt = 0
        '//**DAMP回転数　その機種の最大Qの図面を取得
        Call Get_Q_HinS1New(strHinbanMin, strHinbanMinH, str16Q, str16Q0, str16Q1, str16Notch, intQCnt)

        ' intSelectNotch is 1-based, and 0 is treated as notch 1.
        If intSelectNotch = 0 Then
            intSelectNotch = 1
        End If

        ' Slot intSelectNotch - 1 is read, so notch 2 reads index 1. sngQ0 receives the str16Q
        ' entry and sngQ receives the str16Q0 entry; callers rely on that pairing.
        sngQ0 = str16Q(intSelectNotch - 1)
        sngQ = str16Q0(intSelectNotch - 1)
        sngQ1 = str16Q1(intSelectNotch - 1)
        GetNonDuctQ = True

    End Function

    ''' <summary>
    ''' Looks up the member's row in flexBuzaiQhi24 by member ID and returns its Q0, QY and Q1 cells
    ''' as decimals. A missing member gets a new row, so the grid grows as a side effect, and the
    ''' function always returns True.
    ''' </summary>
    Public Function getQhiDuctQ(ByVal intHontID As Short, ByVal intBuzaiID As Short, ByRef decQ0 As Decimal, _
    ByRef decQY As Decimal, ByRef decQ1 As Decimal) As Boolean
        Dim intRow As Short = 0

        decQ0 = 0
        decQY = 0
        decQ1 = 0

        ' Searches column 1 from row 1 for a full, case-insensitive match of the ID text without
        ' wrapping around, and returns -1 when nothing matches.
        intRow = frmMain.flexBuzaiQhi24.FindRow(CStr(intBuzaiID), 1, 1, False, True, False)

        ' A new row carries only the plan ID in column 0 and the member ID in column 1; its Q
        ' cells are empty until something else writes them.
        If intRow = -1 Then
            frmMain.flexBuzaiQhi24.Rows.Add()
            intRow = frmMain.flexBuzaiQhi24.Rows.Count - 1
            frmMain.flexBuzaiQhi24(intRow, 0) = intHontID
            frmMain.flexBuzaiQhi24(intRow, 1) = intBuzaiID
        End If
        If intRow <> -1 Then
            ' After the add above, intRow is never -1 here, so the three reads always run, and
            ' CDecSafty converts whatever the cells hold.
            decQ0 = CDecSafty(frmMain.flexBuzaiQhi24(intRow, BuzaiQhi24Index.Q0))
            decQY = CDecSafty(frmMain.flexBuzaiQhi24(intRow, BuzaiQhi24Index.QY))
            decQ1 = CDecSafty(frmMain.flexBuzaiQhi24(intRow, BuzaiQhi24Index.Q1))
        End If

        getQhiDuctQ = True

    End Function
    ''' <summary>
    ''' Recomputes the required airflow for one flexDuctA row. It converts column 5 (vent factor)
    ''' into a height-tiered factor, writes that factor back to column 5, and stores area × height ×
    ''' factor, rounded, in column 6.
    ''' </summary>
    Public Sub CalcNeedQforflexDuctA(ByVal intRow As Short)
        'フレックスにデータが入っていること
        Dim decNeedQ As Decimal
        Dim decWidth As Decimal
        Dim decHeight As Decimal
        Dim decArea As Decimal
        Dim decVent As Decimal
        Dim decNeedQTotal As Decimal
        Dim Ortype As Short = 0
        '1. ダクトaクラスに１つしかない場合
        '　a-Aクラスの能力選択-
        '　風向	計算式  	取付高さ	条件
        '	1	W×3.0	3.5m未満		
        '	 	W×0.2	3.5～6.9m以下	ダクトから200mm
        '	 	W×0.1	7.0～13.8m以下	ダクトから300mm
        '	 	W×0.0		ダクトから500mm
        '	3	W×3.0	3.5m未満		
        '	 	W×2.0	3.5～6.9m以下	（左2/3）
        '2. ダクトaクラスに上下２つある場合
        '　a-Aクラスーダクトなしの能力選択—
        '	1	W×5.0	3.0m未満		
        ' 	 	W×4.0	3.0～3.9m以下	（左2/3、右2/5
        ' 	 	W×3.0	4.0～5.8m以下	（左2.5/3、右2.5/5
        ' 	 	W×2.0	5.9～11.5m以下	（左2/3、右2/5
        ' 	 	W×1.0	11.6m以上		
        '	5	W×7.0	2.7m未満		（左4.5/5、右3/3
        ' 	 	W×6.0	2.7～3.3m以下	（左4/5、右3/3
        ' 	 	W×5.0	3.4～4.1m以下	（左4/5、右2.5/3
        ' 	 	W×4.0	4.2～5.4m以下	（左3/5、右2/3
        ' 	 	W×3.0	5.5～8.1m以下	（左2/5、右1.5/3
        ' 	 	W×2.0	8.2～16.1m以下	（右1/3
        ' 	 	W×1.0	16.1m以上		 
        basFanPlanning.gcmd.CommandText = "select * from tblBukken "

        ' Every tblBukken row is read and each one overwrites Ortype, so the last row decides it;
        ' a blank VentChk gives 0, and with no rows Ortype stays 0.
        basFanPlanning.gdbRD = basFanPlanning.gcmd.ExecuteReader
        While basFanPlanning.gdbRD.Read


            If basFanPlanning.gdbRD("VentChk").ToString() = "" Then
                Ortype = 0
            Else
                Ortype = CIntSafty(basFanPlanning.gdbRD("VentChk"))
            End If
        End While
        basFanPlanning.gdbRD.Close()

        ' Column 5 is both the input factor and, after the write further down, the output. A
        ' second call re-tiers the already reduced value: 0.5 at 4.0 becomes 0.3, and a second
        ' pass on 0.3 at 4.0 gives 0.2.
        decVent = CDec(frmMain.flexDuctA(intRow, 5))
        If Ortype = 1 Then

            ' Column 3 is the value compared against the height thresholds, despite the variable's
            ' name.
            decWidth = CDec(frmMain.flexDuctA(intRow, 3))
            ' Only 0.3, 0.5 and 0.7 have tiers. With Ortype 1, any other factor leaves decNeedQ at
            ' its Decimal default of 0, so column 5 and column 6 become 0.
            Select Case decVent
                ' Bounds use "<", so a value exactly on a limit falls into the next tier: 0.3 with
                ' 3.5 gives 0.2, not 0.3.
                Case 0.3D
                    If CDbl(decWidth) < 3.5 Then
                        decNeedQ = 0.3
                    Else
                        If CDbl(decWidth) < 6.9 Then
                            decNeedQ = 0.2
                        Else
                            If CDbl(decWidth) < 13.8 Then
                                decNeedQ = 0.1
                            Else
                                decNeedQ = 0.05
                            End If
                        End If
                    End If


                Case 0.5D
                    If CDbl(decWidth) < 2.9 Then
                        decNeedQ = 0.5
                    Else
                        If CDbl(decWidth) < 3.9 Then
                            decNeedQ = 0.4
                        Else
                            If CDbl(decWidth) < 5.8 Then
                                decNeedQ = 0.3
                            Else
                                If CDbl(decWidth) < 11.5 Then
                                    decNeedQ = 0.2
                                Else
                                    decNeedQ = 0.1
                                End If
                            End If
                        End If
                    End If



                Case 0.7D
                    If CDbl(decWidth) < 2.7 Then
                        decNeedQ = 0.7
                    Else
                        If CDbl(decWidth) < 3.3 Then
                            decNeedQ = 0.6
                        Else
                            If CDbl(decWidth) < 4.1 Then
                                decNeedQ = 0.5
                            Else
                                If CDbl(decWidth) < 5.4 Then
                                    decNeedQ = 0.4
                                Else
                                    If CDbl(decWidth) < 8.1 Then
                                        decNeedQ = 0.3
                                    Else
                                        If CDbl(decWidth) < 16.1 Then
                                            decNeedQ = 0.2
                                        Else
                                            decNeedQ = 0.1
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

            End Select
        Else
            ' Without VentChk = 1, the factor is kept as entered and only the total is recomputed.
            decNeedQ = decVent
        End If
        frmMain.flexDuctA(intRow, 5) = decNeedQ
        decArea = CDecSafty(frmMain.flexDuctA(intRow, DuctAIndex.mcintDuctA_Area))
        decHeight = CDecSafty(frmMain.flexDuctA(intRow, DuctAIndex.mcintDuctA_Height))
        ' decWidth is reused here for area × height, which is rounded by fRound_Cap(0, ...) before
        ' the factor is applied.
        decWidth = decArea * decHeight

        decWidth = fRound_Cap(0, decWidth)

        decVent = decNeedQ
        ' Worked case: area 20 and height 2.5 give 50; with factor 0.3 the total is 15, rounded by
        ' fRound_Cap(1, ...) and stored in column 6.
        decNeedQTotal = decWidth * decVent
        decNeedQTotal = fRound_Cap(1, decNeedQTotal)

        frmMain.flexDuctA(intRow, 6) = decNeedQTotal

    End Sub
    ''' <summary>
    ''' Applies the same height tiers as the DuctA routine, but as a pure function of the factor and
    ''' the height, with no grid or database access.
    ''' </summary>
    Public Function CalcNeedQforflexDuctC(ByVal decVent As Decimal, ByVal decHeight As Decimal) As Decimal

        Dim decNeedQ As Decimal

        ' Starting from decVent means a factor other than 0.3, 0.5 or 0.7 is returned unchanged,
        ' whereas the DuctA routine zeroes such a factor when VentChk is 1.
        decNeedQ = decVent

        '1. ダクトaクラスに１つしかない場合
        '　a-Aクラスの能力選択-
        '　風向	計算式  	取付高さ	条件
        '	1	W×3.0	3.5m未満		
        '	 	W×0.2	3.5～6.9m以下	ダクトから200mm
        '	 	W×0.1	7.0～13.8m以下	ダクトから300mm
        '	 	W×0.0		ダクトから500mm
        '	3	W×3.0	3.5m未満		
        '	 	W×2.0	3.5～6.9m以下	（左2/3）
        '2. ダクトaクラスに上下２つある場合
        '　a-Aクラスー空調機組込-
        '	1	W×5.0	3.0m未満		
        ' 	 	W×4.0	3.0～3.9m以下	（左2/3、右2/5
        ' 	 	W×3.0	4.0～5.8m以下	（左2.5/3、右2.5/5
        ' 	 	W×2.0	5.9～11.5m以下	（左2/3、右2/5
        ' 	 	W×1.0	11.6m以上		
        '	5	W×7.0	2.7m未満		（左4.5/5、右3/3
        ' 	 	W×6.0	2.7～3.3m以下	（左4/5、右3/3
        ' 	 	W×5.0	3.4～4.1m以下	（左4/5、右2.5/3
        ' 	 	W×4.0	4.2～5.4m以下	（左3/5、右2/3
        ' 	 	W×3.0	5.5～8.1m以下	（左2/5、右1.5/3
        ' 	 	W×2.0	8.2～16.1m以下	（右1/3
        ' 	 	W×1.0	16.1m以上		

        Select Case decVent
            ' Example: 0.7 with height 5.0 fails <2.7, <3.3, <4.1 and passes <5.4, giving 0.4.
            Case 0.3D
                If CDbl(decHeight) < 3.5 Then
                    decNeedQ = 0.3
                Else
                    If CDbl(decHeight) < 6.9 Then
                        decNeedQ = 0.2
                    Else
                        If CDbl(decHeight) < 13.8 Then
                            decNeedQ = 0.1
                        Else
                            decNeedQ = 0.05
                        End If
                    End If
                End If

            Case 0.5D
                If CDbl(decHeight) < 2.9 Then
                    decNeedQ = 0.5
                Else
                    If CDbl(decHeight) < 3.9 Then
                        decNeedQ = 0.4
                    Else
                        If CDbl(decHeight) < 5.8 Then
                            decNeedQ = 0.3
                        Else
                            If CDbl(decHeight) < 11.5 Then
                                decNeedQ = 0.2
                            Else
                                decNeedQ = 0.1
                            End If
                        End If
                    End If
                End If
            Case 0.7D
                If CDbl(decHeight) < 2.7 Then
                    decNeedQ = 0.7
                Else
                    If CDbl(decHeight) < 3.3 Then
                        decNeedQ = 0.6
                    Else
                        If CDbl(decHeight) < 4.1 Then
                            decNeedQ = 0.5
                        Else
                            If CDbl(decHeight) < 5.4 Then
                                decNeedQ = 0.4
                            Else
                                If CDbl(decHeight) < 8.1 Then
                                    decNeedQ = 0.3
                                Else
                                    If CDbl(decHeight) < 16.1 Then
                                        decNeedQ = 0.2
                                    Else
                                        decNeedQ = 0.1
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
        End Select
        Return decNeedQ

    End Function
    ''' <summary>
    ''' Classifies the part by its KikiFlg_N and returns the PipeSW, QhiSW or OtherSW column of the
    ''' plan group's first ACH-rate row; it returns 0 when the type is unknown.
    ''' </summary>
    Public Function getACHRatePaipeSw(ByVal strHinban As String) As Short

        Dim KikiFlg_N As Integer
        Dim intPlanFlg As Short = 0
        Dim intPipeSW As Short
        Dim intQhiSW As Short
        Dim intOtherSW As Short

        getACHRatePaipeSw = 0

        KikiFlg_N = GetKikiFlg_N(strHinban)


        ' Tests run in this order and the first match wins, so a flag that satisfies both
        ' IsQhi_All and IsPaipe_All is treated as Qhi (1).
        If IsQhi_All(KikiFlg_N) = 1 Then
            intPlanFlg = 1
        ElseIf IsPaipe_All(KikiFlg_N) = 1 Then
            intPlanFlg = 0
        ElseIf IsSizen_All(KikiFlg_N) = 1 Then
            intPlanFlg = 0
        ElseIf IsIppan(KikiFlg_N) = 1 Then
            intPlanFlg = 0
        ElseIf IsYuuatuFan(KikiFlg_N) = 1 Then
            intPlanFlg = 0
        ElseIf IsKityou_Kabe(KikiFlg_N) = 1 Then
            intPlanFlg = 1
        ElseIf IsBath_Kabe(KikiFlg_N) = 1 Then
            intPlanFlg = 0
        ElseIf IsSonota(KikiFlg_N) = 1 Then
            intPlanFlg = 9
        Else
            ' An unrecognised type skips the query entirely, leaving the result at its initial 0.
            intPlanFlg = -1
            GoTo GetACHRateExit
        End If

        intPipeSW = 0
        intQhiSW = 0
        intOtherSW = 0

        ' Group 1 reads the PES database, and every other group number reads the SP database.
        If L_W.PlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If

        gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & L_W.PlanGroupNo & " ORDER BY RecNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader

        ' Only the lowest RecNo row is used; with no rows all three switches stay 0, so the result
        ' is 0.
        While gdbRDMstHinAuto.Read
            intPipeSW = CIntSafty(gdbRDMstHinAuto("PipeSW").ToString)
            intQhiSW = CIntSafty(gdbRDMstHinAuto("QhiSW").ToString)
            intOtherSW = CIntSafty(gdbRDMstHinAuto("OtherSW").ToString)
            Exit While
        End While
        gdbRDMstHinAuto.Close()


        ' Flag 0 maps to the pipe switch, 1 to the Qhi switch and 9 to the other switch.
        Select Case intPlanFlg
            Case 0
                getACHRatePaipeSw = intPipeSW
            Case 1
                getACHRatePaipeSw = intQhiSW
            Case 9
                getACHRatePaipeSw = intOtherSW
        End Select

GetACHRateExit:

    End Function
    ''' <summary>
    ''' Returns the grille's airflow limits through sngMinQ and sngMaxQ from the first matching
    ''' tbl_grille_V row.
    ''' </summary>
    Public Function getGrilMaxQ(ByVal strHinbanG As String, ByRef sngMinQ As Single, ByRef sngMaxQ As Single) As Single

        ' 9999 is left in both outputs when no row matches, so callers can tell that no limits
        ' were found.
        sngMinQ = 9999
        sngMaxQ = 9999
        ' Single quotes in the part number are doubled so the value stays inside the SQL string
        ' literal.
        gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR='" & Replace(strHinbanG, "'", "''") & "' Order by Hinban_GR"

        gdbRDMst = gcmdMst.ExecuteReader
        While gdbRDMst.Read
            sngMaxQ = CSngSafty(gdbRDMst("MAX_Q").ToString)
            sngMinQ = CSngSafty(gdbRDMst("MIN_Q").ToString)
            Exit While
        End While
        gdbRDMst.Close()

    End Function
    ''' <summary>
    ''' Works like the grille lookup but reads tbl_hood by Hinban_H, leaving both limits at 9999
    ''' when the hood is not found.
    ''' </summary>
    Public Sub getHoodMaxQ(ByVal strHinbanHood As String, ByRef sngMinQ As Single, ByRef sngMaxQ As Single)

        sngMinQ = 9999
        sngMaxQ = 9999
        gcmdMst.CommandText = "select * from tbl_hood WHERE Hinban_H='" & Replace(strHinbanHood, "'", "''") & "' Order by Hinban_H"

        gdbRDMst = gcmdMst.ExecuteReader
        While gdbRDMst.Read
            sngMinQ = CSngSafty(gdbRDMst("MIN_Q").ToString)
            sngMaxQ = CSngSafty(gdbRDMst("MAX_Q").ToString)
            Exit While
        End While
        gdbRDMst.Close()

    End Sub

    ''' <summary>
    ''' Picks the hood part number for a non-duct unit. A display-list entry for the plan group,
    ''' matched by main part number or else by KikiFlg_N, takes precedence over the machine master's
    ''' own hood. mintFDType 0 selects the standard columns, and any other value selects the FD
    ''' columns.
    ''' </summary>
    Public Function GetNonDuctHood(ByVal strHinban As String) As String
        Dim strMainPN As String
        Dim intKikiFlg_N As Integer
        Dim strKikiHood As String

        Dim strKikiHoodDisp As String

        strKikiHood = ""

        ' Any error jumps to the handler, and the function returns whatever it held at that point,
        ' which is "" unless the final assignment had already run.
        On Error GoTo ErrorHandler
        GetNonDuctHood = ""

        strMainPN = GetMainPN(strHinban)

        ' LIKE with a trailing % matches every master row whose MainPN starts with the main part
        ' number, and only the first row in MainPN order is used.
        gcmdMst.CommandText = "select * from MstHinS0New WHERE MAinPN LIKE '" & Replace(strMainPN, "'", "''") & "%' Order by MainPN"
        gdbRDMst = gcmdMst.ExecuteReader
        While gdbRDMst.Read
            If mintFDType = 0 Then
                strKikiHood = gdbRDMst("HDHinban").ToString
            Else
                strKikiHood = gdbRDMst("HDHinbanFD").ToString
            End If
            Exit While
        End While
        gdbRDMst.Close()

        intKikiFlg_N = GetKikiFlg_N(strMainPN)

        strKikiHoodDisp = ""
        '標準
        If L_W.PlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If

        ' The first lookup is the display list entry for this exact main part number within the
        ' current plan group.
        gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList WHERE GroupNo=" & L_W.PlanGroupNo & " AND MainPN='" & Replace(strMainPN, "'", "''") & "' ORDER BY GroupNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader

        'フレックスで検索して表示するフランジ品番
        If gdbRDMstHinAuto.HasRows = False Then
        Else
            While gdbRDMstHinAuto.Read
                If mintFDType = 0 Then
                    strKikiHoodDisp = gdbRDMstHinAuto("Hinban_Hood").ToString
                Else
                    strKikiHoodDisp = gdbRDMstHinAuto("Hinban_HoodFD").ToString
                End If
                Exit While
            End While
        End If
        gdbRDMstHinAuto.Close()

        ' Only an exactly empty value triggers the fallback by KikiFlg_N. A value that is only
        ' spaces skips it, and the Trim test below then returns the machine hood instead.
        If strKikiHoodDisp = "" Then
            '指定されていない場合は、機種フラグ_Nから探す
            gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList WHERE GroupNo=" & L_W.PlanGroupNo & " AND KikiFlg_N='" & intKikiFlg_N & "' ORDER BY GroupNo"
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader

            'フレックスで検索して表示するフランジ品番
            If gdbRDMstHinAuto.HasRows = False Then
            Else
                While gdbRDMstHinAuto.Read
                    If mintFDType = 0 Then
                        strKikiHoodDisp = gdbRDMstHinAuto("Hinban_Hood").ToString
                    Else
                        strKikiHoodDisp = gdbRDMstHinAuto("Hinban_HoodFD").ToString
                    End If
                    Exit While
                End While
            End If
            gdbRDMstHinAuto.Close()
        End If


        ' A blank display entry falls back to the hood stored on the machine master row, which may
        ' itself be "".
        If Trim(strKikiHoodDisp) <> "" Then

            GetNonDuctHood = strKikiHoodDisp
        Else
            GetNonDuctHood = strKikiHood
        End If


' Reached both on normal completion and after an error; error trapping is turned off before
' returning.
ErrorHandler:
        On Error GoTo 0
    End Function
End Module
