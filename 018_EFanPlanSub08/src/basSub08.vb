' Builds an energy calculation sheet in frmMain.flexEneCalcSheet, with one row per air-moving
' unit, and totals its power and airflow into public module fields. EneSheetCreate is the entry
' point and branches on L_W.PlanNo. Below 50 it walks the rows of frmMain.flexSelect and uses
' GetRunCost and GetEffect_NON. Otherwise it reloads the system, part and duct grids from the
' database and walks tblHinbanD records, calling GetPow_MstHinSPEC, GetNonDuctQ and GetEffect.
' Both paths finish by deriving msngRunSummary, msngCalcS, msngPowHi and msngArea_Need.
' GetPqPointEA2 separately reports the largest Q value of a part's EA and SA fan curves through
' its ByRef arguments.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Module basSub08
    Public mstrKanriNo As String '管理№
    '(新規−０、修正−１)
    Public mintMode As Short
    Public mintPlanNo As Short
    Public mstrDeviceName As String
    Public mintColorMode As Short '0:ｶﾗｰ、1..B/W、2:MONO-GRAY
    Public mintPaperBin As Short
    '20101127
    'Notiの再調査よう
    Public mintENEONE_A As Short
    Public mintENEONE_B As Short
    ''' <summary>
    ''' Set to 1 at the start of every EneSheetCreate call.
    ''' </summary>
    Public SelectRASA As Short
    Public SelectNoti As Short

    ''' <summary>
    ''' Upper bound for the PQ arrays in GetPqPointEA2; ReDim to this bound gives 51 slots, indexes
    ''' 0 to 50.
    ''' </summary>
    Public Const mciPQ_CNT As Short = 50
    ''' <summary>
    ''' Reset to 0 by each EneSheetCreate call that reaches the final totals.
    ''' </summary>
    Public mintZyoken As Short = 0
    ''' <summary>
    ''' Power per unit of airflow from the last completed EneSheetCreate run, msngRunSummary divided
    ''' by msngCalcS, or 0 when msngCalcS is 0.
    ''' </summary>
    Public msngPowHi As Single = 0.0#
    ''' <summary>
    ''' Total power summed over every processed unit, including units that got no sheet row.
    ''' </summary>
    Public msngRunSummary As Single = 0.0#
    ''' <summary>
    ''' Airflow total used as the divisor for msngPowHi.
    ''' </summary>
    Public msngCalcS As Single = 0.0#
    ''' <summary>
    ''' Sum of the Area_Need values of areas 1 to gintMaxAreaNo after CalcFloor has run.
    ''' </summary>
    Public msngArea_Need As Single = 0.0#
    ''' <summary>
    ''' Reset to 0 at the start of EneSheetCreate and set to 1 when a database unit with
    ''' AreaFan_EachFloor takes its Q from SA1 instead of RA1.
    ''' </summary>
    Public mintNONPowHi As Short = 0

    ''' <summary>
    ''' Column indexes of flexEneCalcSheet; the 15 members map to columns 0 to 14, matching the
    ''' Cols.Count of 15 set in EneSheetCreate.
    ''' </summary>
    Enum EneIndex
        Hinban
        Daisu
        Power
        QIn
        QOut
        Q
        RunHi
        Effect
        SensibleHeat
        D_Cnt
        Noti_Name
        RoomID
        RoomIDSub
        HontID
        BuzaiID
    End Enum

    ''' <summary>
    ''' Fills flexEneCalcSheet and the module totals. If a database read or ProcessPageInCalcDuct
    ''' fails, it exits early; the sheet then keeps only its header row, and msngRunSummary,
    ''' msngCalcS, msngPowHi and msngArea_Need keep their values from the previous run.
    ''' </summary>
    Public Sub EneSheetCreate()
        Dim CO2Fan, CO2Kikai, CO2Denki, RunHi As Single
        Dim RoomArea_Sum, RoomCapacity_Sum, NeedQ_Sum, EffectQ0_Sum, EffectQ_Sum, EffectQ1_Sum As Double
        Dim RowCnt As Short
        Dim sngPowHour, sngPowHour_C As Single
        Dim sngSensible, sngSensible_Sum, sngSensible_Tek As Single
        Dim sngPowSum, sngPowSum_Kene, sngQ As Single
        Dim fForm As System.Windows.Forms.Form
        Dim sngRunCost As Single
        Dim intNotch As Short
        Dim strHinban As String
        Dim strHinbanB1 As String
        Dim intRoom As Integer
        Dim intRoomSub As Integer

        Dim strNoti As String
        Dim SA1, RA1 As Single
        Dim AreaFan_EachFloor As Short

        Dim sngNonPowerRate As Single
        Dim sngQin_Non, sngAREA_Tek As Single
        Dim sngMax_Area_RA, sngMax_Area_SA As Single
        Dim sngNonDuctQ As Single
        Dim strQPa As String
        Dim strHinban1, strLVMainPN As String
        Dim intKikiFlg_N As Integer
        Dim lngKikiFlg_N As Long
        Dim intKikiType As Short
        Dim intESysNo As Short
        Dim intPqType As Short
        Dim sngWk As Single
        Dim sngWk2 As Single
        Dim sngWk3 As Single
        Dim sngWk4 As Single

        Dim ii As Short
        Dim intQIn_Denki As Integer
        Dim sngQIn_Denki As Single
        Dim intHontID, intBuzaiID As Short
        Dim intRecBuzaiID As Short
        Dim intNotchType, intNotchCnt As Short
        Dim sngCalcS, sngPowHi As Single

        ' The sheet is cut back to its header row so that every run starts empty; it stays hidden
        ' while rows are added.
        With frmMain.flexEneCalcSheet
            .Rows.Count = 1
            .Cols.Count = 15
            .Visible = False
        End With

        RowCnt = 0
        mintNONPowHi = 0
        '初期化
        fForm = frmMain
        SelectRASA = 1
        ' Below 50 the units come from the on-screen selection grid; at 50 and above they come
        ' from tblHinbanD further down, after CalcFloor.
        If L_W.PlanNo < 50 Then
            '入力したデータ－を変数に代入する
            Call ReadRoomDataSen(frmMain.flexSelect)
            '***前処理***************************************************************************

            sngPowSum = 0.0#
            sngPowSum_Kene = 0.0#
            intQIn_Denki = 0
            sngQin_Non = 0.0#
            sngSensible_Tek = 0.0#
            ' Data rows start at row 3, so rows 0 to 2 of flexSelect are never read as units.
            For ii = 3 To frmMain.flexSelect.Rows.Count - 1

                ' This is the per-unit power from the grid; for duct-connected rows GetRunCost may
                ' replace it with a value derived from the room's duct data.
                sngPowHour = CDblSafty(frmMain.flexSelect(ii, SelectTextMatrixIndex.gcintSelectIdx_Power))
                intRoom = CIntSafty(frmMain.flexSelect(ii, SelectTextMatrixIndex.gcintSelectIdx_RoomID))
                intRoomSub = CIntSafty(frmMain.flexSelect(ii, SelectTextMatrixIndex.gcintSelectIdx_RoomIDSub))
                strHinban = Trim(frmMain.flexSelect(ii, 22))
                strHinbanB1 = Trim(frmMain.flexSelect(ii, 25))
                ' Only rows whose DuctSw column is 1 go through GetRunCost, and kiki type 4 is
                ' excluded even then.
                If CLngSafty(frmMain.flexSelect(ii, SelectTextMatrixIndex.gcintSelectIdx_DuctSw)) = 1 Then
                    intKikiFlg_N = 0
                    intKikiType = 0
                    intKikiFlg_N = GetKikiFlg_N(strHinban)
                    intKikiType = GetKikiType(intKikiFlg_N)
                    If intKikiType = 4 Then
                        '天カセはRoomAreaが0の時がある為
                    Else
                        sngPowHour = GetRunCost(intRoom, intRoomSub, sngPowHour, strHinban, strHinbanB1)
                    End If
                End If
                ' intNotch holds the unit count here. The per-unit power is multiplied by it; for
                ' example, 25 per unit times 3 units adds 75 to both power sums.
                intNotch = CIntSafty(frmMain.flexSelect(ii, SelectTextMatrixIndex.gcintSelectIdx_Daisu))
                sngPowHour = sngPowHour * intNotch
                sngPowSum = sngPowSum + sngPowHour
                ' sngPowSum_Kene is the sum that later becomes msngRunSummary and the numerator of
                ' msngPowHi.
                sngPowSum_Kene = sngPowSum_Kene + sngPowHour

                RoomArea_Sum = RoomArea_Sum + CDblSafty(frmMain.flexSelect(ii, SelectTextMatrixIndex.gcintSelectIdx_RoomArea))
                RoomCapacity_Sum = RoomCapacity_Sum + CDblSafty(frmMain.flexSelect(ii, SelectTextMatrixIndex.gcintSelectIdx_RoomCapacity))
                NeedQ_Sum = NeedQ_Sum + CDblSafty(frmMain.flexSelect(ii, SelectTextMatrixIndex.gcintSelectIdx_NeedQ))
                EffectQ0_Sum = EffectQ0_Sum + CDblSafty(frmMain.flexSelect(ii, SelectTextMatrixIndex.gcintSelectIdx_EffectQ0))
                EffectQ_Sum = EffectQ_Sum + CDblSafty(frmMain.flexSelect(ii, SelectTextMatrixIndex.gcintSelectIdx_EffectQ))
                ' Each row feeds exactly one of the two airflow totals. A positive EffectQ1 goes
                ' to sngQin_Non; otherwise EffectQ0 goes to sngSensible_Tek. For example, EffectQ1
                ' = 120 adds 120 to sngQin_Non, while EffectQ1 = 0 with EffectQ0 = 80 adds 80 to
                ' sngSensible_Tek.
                If CDblSafty(frmMain.flexSelect(ii, SelectTextMatrixIndex.gcintSelectIdx_EffectQ1)) > 0 Then '補正後加算
                    sngQ = CDblSafty(frmMain.flexSelect(ii, SelectTextMatrixIndex.gcintSelectIdx_EffectQ1))
                    sngQin_Non = sngQin_Non + sngQ
                Else
                    '20080429(電算No.3)
                    sngQ = CDblSafty(frmMain.flexSelect(ii, SelectTextMatrixIndex.gcintSelectIdx_EffectQ0))
                    sngSensible_Tek = sngSensible_Tek + sngQ
                End If

                '20080507 指示で変更
                SA1 = CDblSafty(frmMain.flexSelect(ii, SelectTextMatrixIndex.gcintSelectIdx_EffectQ1))
                RA1 = CDblSafty(frmMain.flexSelect(ii, SelectTextMatrixIndex.gcintSelectIdx_EffectQ0))
                ' Rows with both airflows at 0 get no sheet row, but their power has already been
                ' added to the sums above.
                If (SA1 = 0 And RA1 = 0) Then
                Else
                    ' Each new row is appended at the end, and RowCnt is its index.
                    frmMain.flexEneCalcSheet.Rows.Count += 1
                    RowCnt = frmMain.flexEneCalcSheet.Rows.Count - 1


                    frmMain.flexEneCalcSheet(RowCnt, EneIndex.Hinban) = strHinban
                    frmMain.flexEneCalcSheet(RowCnt, EneIndex.Daisu) = intNotch
                    frmMain.flexEneCalcSheet(RowCnt, EneIndex.Power) = sngPowHour
                    frmMain.flexEneCalcSheet(RowCnt, EneIndex.QIn) = SA1
                    frmMain.flexEneCalcSheet(RowCnt, EneIndex.QOut) = RA1
                    frmMain.flexEneCalcSheet(RowCnt, EneIndex.Q) = sngQ
                    ' RunHi is power over Q, with Q = 0 written as 0 to avoid dividing by zero;
                    ' for example, 75 / 200 = 0.375.
                    If sngQ = 0 Then
                        frmMain.flexEneCalcSheet(RowCnt, EneIndex.RunHi) = 0
                    Else
                        frmMain.flexEneCalcSheet(RowCnt, EneIndex.RunHi) = sngPowHour / sngQ
                    End If

                    sngNonPowerRate = 1.0#
                    ' intNotch is reused from here on for the selected notch, not the unit count;
                    ' Daisu was already written above.
                    intNotch = CIntSafty(frmMain.flexSelect(ii, SelectTextMatrixIndex.gcintSelectIdx_SelectNotch))


                    ' GetEffect_NON returns a fraction, 1.0 when the part name is empty or nothing
                    ' changes its default of 100 percent.
                    sngNonPowerRate = GetEffect_NON(strHinban, intNotch)
                    frmMain.flexEneCalcSheet(RowCnt, EneIndex.Effect) = sngNonPowerRate



                    sngSensible = 0.0#

                    frmMain.flexEneCalcSheet(RowCnt, EneIndex.SensibleHeat) = sngSensible
                    frmMain.flexEneCalcSheet(RowCnt, EneIndex.D_Cnt) = 0


                    ' The Noti_Name column in this path comes from the room's duct data, keyed by
                    ' RoomID and RoomIDSub.
                    strNoti = GetNotiPipe(CLngSafty(frmMain.flexSelect(ii, SelectTextMatrixIndex.gcintSelectIdx_RoomID)), CLngSafty(frmMain.flexSelect(ii, SelectTextMatrixIndex.gcintSelectIdx_RoomIDSub)))
                    frmMain.flexEneCalcSheet(RowCnt, EneIndex.Noti_Name) = strNoti
                    frmMain.flexEneCalcSheet(RowCnt, EneIndex.RoomID) = CLngSafty(frmMain.flexSelect(ii, SelectTextMatrixIndex.gcintSelectIdx_RoomID))
                    frmMain.flexEneCalcSheet(RowCnt, EneIndex.RoomIDSub) = CLngSafty(frmMain.flexSelect(ii, SelectTextMatrixIndex.gcintSelectIdx_RoomIDSub))
                    frmMain.flexEneCalcSheet(RowCnt, EneIndex.HontID) = 0
                    frmMain.flexEneCalcSheet(RowCnt, EneIndex.BuzaiID) = 0

                    sngSensible = 0.0#
                    strQPa = ""
                    intPqType = 0
                    ' Only the sensible heat from this call is written to the sheet; the Power
                    ' column was filled before the call.
                    Call GetPow_MstHinSPEC(strHinban, intNotch, strQPa, intPqType, sngPowHour, sngQIn_Denki, sngSensible)


                    frmMain.flexEneCalcSheet(RowCnt, EneIndex.SensibleHeat) = sngSensible
                End If

            Next ii
        Else
            'ダクト計算での風量とビル賃貸での風量
            RoomArea_Sum = 0.0#
            '全量を初期化してReadHontaiData
            With frmMain.flexSystem2
                .Rows.Count = 1
                .Cols.Count = 33
                .Rows.Fixed = 1
                .Cols.Fixed = 0
            End With
            With frmMain.flexSystem
                .Rows.Count = 1
                .Cols.Count = 33
                .Rows.Fixed = 1
                .Cols.Fixed = 0
            End With
            With frmMain.flexBuzai
                .Rows.Count = 1
                .Cols.Count = 34
                .Rows.Fixed = 1
                .Cols.Fixed = 0
            End With
            If ReadHontaiData(frmMain.flexSystem2) = False Then
                Exit Sub
            End If
            '汎用ダクト配管構成
            If ReadHontaiData(frmMain.flexSystem) = False Then
                Exit Sub
            End If
            '空調機器仕様
            If ReadBuzaiData(frmMain.flexBuzai) = False Then
                Exit Sub
            End If
            Application.DoEvents()
            'V/H換気扇仕様
            If ReadBuzaiDataVHS(frmMain.flexBuzaiVHS) = False Then
                Exit Sub
            End If
            Application.DoEvents()
            'kitchen換気扇仕様
            If ReadBuzaiDataKitchen(frmMain.flexBuzaiKitchen) = False Then
                Exit Sub
            End If
            ' flexDuctB ends with 10 columns, since the later Cols.Count assignment wins.
            With frmMain.flexDuctA
                .Rows.Count = 10
                .Cols.Count = 11
                .Visible = False
            End With
            With frmMain.flexDuctB
                .Rows.Count = 9
                .Cols.Count = 17
                .Cols.Count = 10
                .Visible = False
            End With
            '処理系統に登録されている時は初期化しないこと
            If ProcessPageInCalcDuct() = False Then
                Exit Sub
            End If
            ' Row 2 of flexDuctB supplies the calculated airflow for this path.
            EffectQ_Sum = CDblSafty(frmMain.flexDuctB(2, DuctBIndex.mcintDuctB_CalcQ))

        End If

        With frmMain.flexRoom
            .Cols.Count = 31
        End With
        ' Both branches reload room data into flexRoom, widened to 31 columns first.
        Call ReadRoomData(frmMain.flexRoom, 0)

        ' With only the header row in flexSelect, the Sub stops before CalcFloor and before any
        ' totals are updated.
        If frmMain.flexSelect.Rows.Count = 1 Then
            Exit Sub
        End If

        ' flexAreaCalc is set to 12 by 11 with one fixed row and column before CalcFloor fills it.
        With frmMain.flexAreaCalc
            .Rows.Count = 12
            .Cols.Count = 11
            .Rows.Fixed = 1     'FIXED
            .Cols.Fixed = 1     'FIXED
        End With
        Call CalcFloor()
        ' The database walk runs only after CalcFloor, so in this branch the sheet rows are built
        ' after the area grid is ready.
        If L_W.PlanNo < 50 Then
        Else
            ' The sums are reset again here so that this branch counts only database units.
            sngPowSum = 0.0#
            intQIn_Denki = 0
            sngPowSum_Kene = 0.0#
            sngQin_Non = 0.0#
            sngSensible_Tek = 0.0#

            ' Records with Syu = 2 are left out, and the sheet rows follow ZumenID, then HontID
            ' order.
            gcmd.CommandText = "select * from tblHinbanD  WHERE Syu<>2 order by ZumenID,HontID"
            gdbRD = gcmd.ExecuteReader()
            ' The Finally block closes the outer tblHinbanD reader even when an exception leaves
            ' the loop.
            Try
            If gdbRD.HasRows = False Then
            Else

                Do Until gdbRD.Read() = False
                    Dim intQ As Short
                    Dim objConn As System.Data.OleDb.OleDbCommand
                    Dim objRD As System.Data.OleDb.OleDbDataReader
                    Dim intHinbanSW As Short
                    Dim intRA_Notch As Short

                    ' Per-record values are cleared so that nothing carries over from the previous
                    ' unit.
                    intNotch = 0
                    strNoti = ""
                    intRA_Notch = 0
                    intRoom = 0
                    intRecBuzaiID = 0

                    ' While gdbRD stays open over tblHinbanD, the tblPointD and tblBuzaiD lookups
                    ' in this loop run through this separate command on gcnDatabase.
                    objConn = New System.Data.OleDb.OleDbCommand
                    objConn.Connection = gcnDatabase

                    strHinban = gdbRD("Hinban").ToString
                    ' CIntSafty converts the notch field, as for the other reads.
                    intNotch = CIntSafty(gdbRD("SelectNotch").ToString)

                    '20101129追加    'SA温調機は元々は排気(RA)と同じ風量で曲線が描かれていたが途中から(PQ14改訂から)
                    intRoom = CLngSafty(gdbRD("Rotation").ToString)
                    intRecBuzaiID = CIntSafty(gdbRD("BuzaiID").ToString)
                    intKikiFlg_N = GetKikiFlg_N(strHinban)
                    Dim intHaikiSubID As Short
                    intHaikiSubID = 0
                    ' CIntSafty is used for these notch reads, as elsewhere.
                    If IsGyoumu10(intKikiFlg_N) = 1 Then
                        intNotch = CIntSafty(gdbRD("RASelectNotch").ToString)
                        intHaikiSubID = CIntSafty(gdbRD("SASelectNotch").ToString)
                    End If
                    '
                    If intRoom = 1 Then
                        strNoti = "SA"
                    Else
                        strNoti = ""
                    End If

                    intHinbanSW = 0
                    ' If several tbl_Hontai rows match, the last one read supplies grille and
                    ' Flg_rotation.
                    gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strHinban, "'", "''") & "'"
                    gdbRDMst = gcmdMst.ExecuteReader()
                    Do While gdbRDMst.Read
                        intRA_Notch = CIntSafty(gdbRDMst("grille").ToString)
                        intHinbanSW = CIntSafty(gdbRDMst("Flg_rotation").ToString)
                    Loop
                    gdbRDMst.Close()

                    ' "SA" survives only when Rotation is 1 and the part's Flg_rotation is
                    ' nonzero.
                    If intRoom = 1 Then
                        If intHinbanSW = 0 Then
                            strNoti = ""
                        End If
                    End If

                    intQ = 0
                    ' A grille value of 999 is replaced by the number of linked SA points in
                    ' tblPointD. For example, three SA points give intRA_Notch = 3, which is later
                    ' written to D_Cnt.
                    If intRA_Notch = 999 Then
                        intRA_Notch = 0
                        objConn.CommandText = "select * from tblPointD WHERE BuzaiID=" & intRecBuzaiID & " AND SR='SA' AND AiteBuzaiID<>9999 Order by SubNo"
                        objRD = objConn.ExecuteReader()
                        Do While objRD.Read
                            intRA_Notch = intRA_Notch + 1
                        Loop
                        objRD.Close()

                        ' With no SA points, intRA_Notch stays 0 and the count of RA points is
                        ' passed to the power lookup instead.
                        If intRA_Notch = 0 Then
                            intQ = 0
                            objConn.CommandText = "select * from tblPointD WHERE BuzaiID=" & intRecBuzaiID & " AND SR='RA' AND AiteBuzaiID<>9999 Order by SubNo"
                            objRD = objConn.ExecuteReader()
                            Do While objRD.Read
                                intQ = intQ + 1
                            Loop
                            objRD.Close()
                            Call GetPow_MstHinSPEC(strHinban, intNotch, strNoti, intQ, sngPowHour, sngQIn_Denki, sngSensible)
                        Else
                            Call GetPow_MstHinSPEC(strHinban, intNotch, strNoti, intRA_Notch, sngPowHour, sngQIn_Denki, sngSensible)
                        End If
                    Else
                        Call GetPow_MstHinSPEC(strHinban, intNotch, strNoti, intRA_Notch, sngPowHour, sngQIn_Denki, sngSensible)
                    End If

                    ' These units combine two power lookups: the RA-notch result already in
                    ' sngPowHour, plus an "SA" lookup at the SA notch into sngWk3. For example, 40
                    ' + 35 gives 75.
                    If IsGyoumu10(intKikiFlg_N) = 1 Then
                        sngWk = sngPowHour
                        sngWk2 = sngQIn_Denki
                        sngWk3 = 0
                        sngWk4 = 0
                        strNoti = "SA"
                        Call GetPow_MstHinSPEC(strHinban, intHaikiSubID, strNoti, intRA_Notch, sngWk3, sngWk4, sngSensible)
                        sngPowHour = sngWk + sngWk3

                        Dim sngRound As Single = 0.0#
                        sngRound = fRound(sngPowHour, 0, 1, 0)
                        ' The summed power is formatted with "0" and converted back, so it becomes
                        ' a whole number.
                        sngPowHour = CSngSafty(Format(sngRound, "0"))

                        sngRunCost = gIni.sngRunCost
                        Dim intW As Integer
                        intW = 0
                        ' The derived value is power / 1000 * 720 * gIni.sngRunCost. For example,
                        ' 75 with a rate of 27 gives 0.075 * 720 * 27 = 1458; assigning it to an
                        ' Integer rounds any fraction.
                        intW = sngPowHour / 1000.0F * 720.0F * sngRunCost
                        sngQIn_Denki = intW
                        Dim intNotchMin As Short
                        intNotchMin = 0
                        ' intNotchMin is the smaller of the two notches; for example, RA notch 3
                        ' and SA notch 2 give 2.
                        If intNotch <= intHaikiSubID Then
                            intNotchMin = intNotch
                        Else
                            intNotchMin = intHaikiSubID
                        End If
                        strNoti = ""
                        ' This third lookup writes its power outputs to sngWk3 and sngWk4, which
                        ' are not read afterward, so sngPowHour and sngQIn_Denki keep the values
                        ' set above.
                        Call GetPow_MstHinSPEC(strHinban, intNotchMin, strNoti, intRA_Notch, sngWk3, sngWk4, sngSensible)
                    End If
                    ' Power is added for every record, even when no sheet row is created below.
                    sngPowSum = sngPowSum + sngPowHour
                    intQIn_Denki = (intQIn_Denki + sngQIn_Denki)
                    sngPowSum_Kene = sngPowSum_Kene + sngPowHour

                    ' SAQ1 and RAQ1 are the default airflows; for the kiki types listed below they
                    ' may be replaced.
                    SA1 = CDblSafty(gdbRD("SAQ1").ToString)
                    RA1 = CDblSafty(gdbRD("RAQ1").ToString)


                    '20080506 指示で変更

                    intKikiType = CIntSafty(gdbRD("KikiType").ToString)

                    ' For kiki types 1, 4, 23, 24, 12 and 120, except when Rotation is 10 or 11,
                    ' the airflows are recomputed: SA1 becomes the non-duct Q and RA1 the maximum
                    ' RA area value.
                    Select Case intKikiType
                        Case 1, 4, 23, 24, 12, 120
                            If CLngSafty(gdbRD("Rotation").ToString) = 10 Or CLngSafty(gdbRD("Rotation").ToString) = 11 Then
                            Else
                                sngMax_Area_RA = 0.0#
                                sngMax_Area_SA = 0.0#
                                sngNonDuctQ = 0.0#
                                strLVMainPN = ""

                                intHontID = CIntSafty(gdbRD("HontID").ToString)
                                intBuzaiID = CIntSafty(gdbRD("BuzaiID").ToString)
                                strHinban1 = ""
                                ' If several matching E or F parts exist, the last one read
                                ' becomes strHinban1.
                                objConn.CommandText = "select * from tblBuzaiD WHERE HontID=" & intHontID & " AND (Kigou='E' or Kigou='F') Order by HontID"
                                objRD = objConn.ExecuteReader()
                                Do While objRD.Read = True
                                    strHinban1 = Trim(objRD("Hinban").ToString)
                                Loop
                                objRD.Close()

                                intNotch = CIntSafty(gdbRD("SelectNotch").ToString)
                                intNotchType = CIntSafty(gdbRD("NotchType").ToString)

                                gintHinbanSw = 0
                                Call GetNonDuctQ(strHinban, strHinban1, sngMax_Area_SA, sngMax_Area_RA, sngNonDuctQ, intNotch, intNotchType, strLVMainPN)
                                '↑はQが戻り値
                                '↓はQが引数
                                If intKikiType = 24 Then
                                    Call getQhiDuctQ(intHontID, intBuzaiID, sngMax_Area_RA, sngMax_Area_SA, sngNonDuctQ)
                                End If
                                SA1 = sngNonDuctQ
                                RA1 = sngMax_Area_RA
                            End If
                    End Select

                    AreaFan_EachFloor = 0
                    lngKikiFlg_N = GetKikiFlg_N(strHinban)

                    ' E-system numbers 1 and 3 set AreaFan_EachFloor, which changes how RA-only
                    ' units are counted and shown.
                    intESysNo = GetEsysNo(lngKikiFlg_N)
                    Select Case intESysNo
                        Case 1, 3
                            AreaFan_EachFloor = 1
                        Case Else
                            AreaFan_EachFloor = 0
                    End Select

                    ' A positive SA1 goes to sngQin_Non. Otherwise RA1 goes to sngSensible_Tek,
                    ' except for AreaFan_EachFloor units, which add nothing to either airflow
                    ' total.
                    If SA1 > 0 Then
                        sngQin_Non = sngQin_Non + SA1
                    Else
                        If AreaFan_EachFloor = 1 Then
                        Else
                            sngSensible_Tek = sngSensible_Tek + RA1
                        End If
                    End If

                    '20080427
                    If SA1 = 0 And RA1 = 0 Then
                    Else
                        frmMain.flexEneCalcSheet.Rows.Count += 1
                        RowCnt = frmMain.flexEneCalcSheet.Rows.Count - 1

                        ''20080507
                        frmMain.flexEneCalcSheet(RowCnt, EneIndex.Hinban) = strHinban
                        ' A nonempty Opt value is appended to the part name shown in the Hinban
                        ' column.
                        If Trim(gdbRD("Opt").ToString) <> "" Then
                            frmMain.flexEneCalcSheet(RowCnt, EneIndex.Hinban) = strHinban & Trim(gdbRD("Opt").ToString)
                        End If
                        ' Each database record is one unit, so Daisu is always 1 in this path.
                        frmMain.flexEneCalcSheet(RowCnt, EneIndex.Daisu) = 1
                        frmMain.flexEneCalcSheet(RowCnt, EneIndex.Power) = sngPowHour
                        frmMain.flexEneCalcSheet(RowCnt, EneIndex.QIn) = SA1
                        frmMain.flexEneCalcSheet(RowCnt, EneIndex.QOut) = RA1
                        '20101111 CO2計算で非空調時(排気のみ使用時)にNM-30A/30Bの初期Q値表示から排気Only24Q使用時
                        'しか変換するようにしていなかったため変更
                        If SA1 > 0 Then
                            sngQ = SA1
                        Else
                            sngQ = RA1
                            '20101111
                            If AreaFan_EachFloor = 1 Then
                                ' SA1 is not positive in this branch, so these units show Q = SA1,
                                ' which is 0 when SA1 is 0, and RunHi is then written as 0.
                                sngQ = SA1
                                mintNONPowHi = 1
                            End If
                        End If

                        frmMain.flexEneCalcSheet(RowCnt, EneIndex.Q) = sngQ
                        If sngQ = 0 Then
                            frmMain.flexEneCalcSheet(RowCnt, EneIndex.RunHi) = 0
                        Else
                            frmMain.flexEneCalcSheet(RowCnt, EneIndex.RunHi) = sngPowHour / sngQ

                        End If
                        sngNonPowerRate = 1.0#
                        intHontID = CIntSafty(gdbRD("HontID").ToString)
                        ' This path uses GetEffect, keyed by HontID, instead of GetEffect_NON.
                        sngNonPowerRate = GetEffect(strHinban, intHontID)
                        frmMain.flexEneCalcSheet(RowCnt, EneIndex.Effect) = sngNonPowerRate
                        frmMain.flexEneCalcSheet(RowCnt, EneIndex.SensibleHeat) = sngSensible
                        ' D_Cnt receives the grille value or the SA point count worked out above.
                        frmMain.flexEneCalcSheet(RowCnt, EneIndex.D_Cnt) = intRA_Notch

                        strNoti = ""

                        intNotchType = CIntSafty(gdbRD("NotchType").ToString)
                        intNotchCnt = CIntSafty(gdbRD("NotchCnt").ToString)
                        ' SelectNotch is treated as 1-based and turned into a 0-based combo index;
                        ' for example, 3 becomes index 2, while 0 stays 0.
                        intNotch = CIntSafty(gdbRD("SelectNotch").ToString)
                        If intNotch > 0 Then
                            intNotch = intNotch - 1
                        End If
                        ' With no notch type or no notch count, the notch name is left empty.
                        If intNotchType = 0 Or intNotchCnt = 0 Then
                            strNoti = ""
                        Else
                            'lstXXX などに全て取らない様にする為
                            frmMain.cboNotch.Items.Clear()
                            '実体はコンボなんやけど、検索する為
                            Call SetNotch(intNotchType, frmMain.cboNotch)

                            ' For these units the combo and lstNotch10 are refilled from code
                            ' tables, and the notch index is found by code instead of by
                            ' SelectNotch.
                            If IsGyoumu10(intKikiFlg_N) = 1 Then
                                If IsGyoumu12(intKikiFlg_N) = 1 Then
                                    SetCodeFigureforCombo("Gyoumu12", "Name", frmMain.cboNotch)
                                    SetCodeFigureforList("Gyoumu12", "Code2", frmMain.lstNotch10)
                                Else
                                    SetCodeFigureforCombo("Gyoumu10", "Name", frmMain.cboNotch)
                                    SetCodeFigureforList("Gyoumu10", "Code2", frmMain.lstNotch10)
                                End If

                                Dim intSubID As Short
                                Dim intSubIDSearch As Short
                                Dim stRASearch As String
                                intSubID = 0
                                intSubIDSearch = 0
                                stRASearch = ""

                                intSubIDSearch = CIntSafty(gdbRD("SASelectNotch").ToString)
                                intSubID = CIntSafty(gdbRD("RASelectNotch").ToString)

                                ' The search key is the SA notch and then the RA notch, each as
                                ' two digits; for example, SA 2 and RA 3 give "0203". If no list
                                ' item matches, the index from SelectNotch is kept.
                                stRASearch = Format(intSubIDSearch, "00") & Format(intSubID, "00")
                                For ii = 0 To frmMain.lstNotch10.Items.Count - 1
                                    If frmMain.lstNotch10.Items.Item(ii) = stRASearch Then
                                        intNotch = ii
                                        Exit For
                                    End If
                                Next
                            End If

                            If frmMain.cboNotch.Items.Count = 0 Then
                                strNoti = ""
                            Else
                                ' intNotch must be a valid index into cboNotch here; an index
                                ' beyond its items raises an exception, and the Finally block then
                                ' closes gdbRD.
                                strNoti = frmMain.cboNotch.Items.Item(intNotch).ToString

                                ' When there is a single notch and its name is empty, a fixed
                                ' label is shown instead.
                                If intNotchCnt = 1 And strNoti = "" Then
                                    strNoti = "強弱なし"
                                End If

                            End If
                        End If

                        frmMain.flexEneCalcSheet(RowCnt, EneIndex.Noti_Name) = strNoti

                        ' Database rows carry no room IDs; they are identified by HontID and the
                        ' BuzaiID read from the record.
                        frmMain.flexEneCalcSheet(RowCnt, EneIndex.RoomID) = 0
                        frmMain.flexEneCalcSheet(RowCnt, EneIndex.RoomIDSub) = 0
                        frmMain.flexEneCalcSheet(RowCnt, EneIndex.HontID) = intHontID
                        frmMain.flexEneCalcSheet(RowCnt, EneIndex.BuzaiID) = intRecBuzaiID
                    End If

                Loop
            End If
            Finally
                gdbRD.Close()
            End Try

        End If

        sngSensible_Sum = 0.0#
        sngCalcS = 0.0#
        ' The airflow divisor adds both totals. For example, 80 from sngSensible_Tek plus 120 from
        ' sngQin_Non gives 200, and a power sum of 75 then gives msngPowHi = 0.375.
        sngSensible_Sum = sngSensible_Tek + sngQin_Non
        sngAREA_Tek = 0.0#
        ii = 0

        ' Areas are numbered from 1, so index 0 is not summed; when gintMaxAreaNo is below 1 the
        ' area total stays 0.
        For ii = 1 To gintMaxAreaNo
            sngAREA_Tek = sngAREA_Tek + CSngSafty(frmMain.flexAreaCalcArea(ii)(flexAreaCalcRow.Area_Need, flexAreaCalcCol.Area_Calc))
        Next ii
        sngCalcS = sngSensible_Sum
        mintZyoken = 0
        ' A zero airflow total gives a ratio of 0 instead of a division error.
        If sngCalcS <> 0 Then
            sngPowHi = sngPowSum_Kene / sngCalcS
        Else
            sngPowHi = 0.0#
        End If
        msngRunSummary = sngPowSum_Kene
        msngCalcS = sngCalcS
        msngPowHi = sngPowHi
        msngArea_Need = sngAREA_Tek
    End Sub
    ''' <summary>
    ''' Returns the power for one unit. It reads LH for the room from tblDuctPipe, or from
    ''' tblDuctPipeMulti when none is found, and uses LH + 1 as the notch for GetPow_MstHinSPEC.
    ''' When no LH is found or the lookup yields 0 power, the incoming sngRunCost is returned
    ''' instead.
    ''' </summary>
    Public Function GetRunCost(intRoomID As Integer, intRoomIDSub As Integer, sngRunCost As Single, strHinban As String, strHinbanB1 As String) As Single
        Dim strWK As String
        Dim sngPow As Single
        Dim intLH As Integer
        Dim intKadou As Short
        Dim intNotch As Short

        Dim strLH As String

        sngPow = 0.0#
        ' Only KikiType = 0 rows are read; if several match, the last row read decides intLH.
        gcmd.CommandText = "SELECT * FROM tblDuctPipe WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub & " AND KikiType=0"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
            intLH = -1
        Else
            Do Until gdbRD.Read() = False

                ' Errors while reading the fields move on to the next statement, and On Error GoTo
                ' 0 restores normal handling for each row.
                On Error Resume Next

                If IsDBNull(gdbRD("LH")) = False Then
                    strLH = gdbRD("LH")
                    intLH = CIntSafty(strLH)
                Else
                    intLH = -1
                End If
                ' LH_1 is read only when LH is null; if both are null, intLH stays -1.
                If IsDBNull(gdbRD("LH")) = True Then
                    If IsDBNull(gdbRD("LH_1")) = False Then
                        strLH = gdbRD("LH_1")
                        intLH = CIntSafty(strLH)
                    End If
                End If

                On Error GoTo 0

            Loop
        End If


        gdbRD.Close()
        ' The multi-duct table is consulted only when the single-duct table gave no LH.
        If intLH = -1 Then
            gcmd.CommandText = "SELECT * FROM tblDuctPipeMulti WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub & " AND KikiType=0"
            gdbRD = gcmd.ExecuteReader
            If gdbRD.HasRows = False Then
                intLH = -1
            Else
                Do Until gdbRD.Read() = False

                    On Error Resume Next

                    If IsDBNull(gdbRD("LH")) = False Then
                        strLH = gdbRD("LH")
                        intLH = CIntSafty(strLH)
                    Else
                        intLH = -1
                    End If

                    On Error GoTo 0

                Loop
            End If
            gdbRD.Close()
        End If

        ' For example, LH = 2 gives notch 3 for the power lookup.
        If intLH <> -1 Then
            intKadou = intLH + 1
            strWK = ""
            intNotch = 0
            Call GetPow_MstHinSPEC(strHinban, intKadou, strWK, intNotch, sngPow, sngRunCost, 100)
        End If

        ' A zero power result falls back to the caller's own value, so a unit never drops to 0
        ' just because the duct lookup found nothing.
        If sngPow = 0.0# Then
            GetRunCost = sngRunCost
        Else
            GetRunCost = sngPow
        End If

    End Function
    ''' <summary>
    ''' Returns the EffectK value as a fraction, starting from a default of 100. Each later source
    ''' that has a value overrides the earlier one: tbl_Hontai, then MstHinS5 for IsKityou_Ten
    ''' units, then MstHinS8 by notch for IsQhi_All or IsKityou_Kabe units. For example, 80 from
    ''' tbl_Hontai followed by 70 from MstHinS8 returns 0.7.
    ''' </summary>
    Public Function GetEffect_NON(strHinban As String, intNotch As Short) As Single

        Dim intKiki As Integer
        Dim blnMst1 As Boolean
        Dim strHinban1 As String
        Dim strHinbanD As String
        Dim sngWork As Single
        Dim strLVMainPN() As String
        Dim intNotchS8 As Short
        Dim intSAheat As Short
        sngWork = 100.0#
        intKiki = 0
        strHinbanD = strHinban
        Dim QhiSW As Short
        Dim KityouSW As Short

        ' An empty array, so strLVMainPN holds nothing until the Split below fills it.
        ReDim strLVMainPN(-1)
        GetEffect_NON = 1.0#

        If strHinban = "" Then
            Exit Function
        Else
            strHinbanD = GetMainPN_D(strHinbanD)       '型番設定
            strHinban1 = GetMainPN(strHinban)
            gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strHinban1, "'", "''") & "'"
            gdbRDMst = gcmdMst.ExecuteReader()
            Do While gdbRDMst.Read
                ' Hz 50 selects EffectK50; any other value selects EffectK60.
                If L_W.Hz = 50 Then
                    If IsDBNull(gdbRDMst("EffectK50")) = False Then
                        sngWork = gdbRDMst("EffectK50")
                    End If
                Else
                    If IsDBNull(gdbRDMst("EffectK60")) = False Then
                        sngWork = gdbRDMst("EffectK60")
                    End If
                End If
                ' Only the first matching row is read; with no match, intKiki stays 0 and the
                ' default of 100 is kept.
                intKiki = gdbRDMst("KikiFlg_N")
                Exit Do
            Loop
            gdbRDMst.Close()


            '２種目の機器なら
            If IsKityou_Ten(intKiki) = 1 Then
                gcmdMst.CommandText = "select * from MstHinS5 WHERE MainPN='" & Replace(strHinbanD, "'", "''") & "'"
                gdbRDMst = gcmdMst.ExecuteReader()
                If gdbRDMst.HasRows = False Then
                    blnMst1 = False
                Else
                    blnMst1 = True

                    Do While gdbRDMst.Read
                        If L_W.Hz = 50 Then
                            If IsDBNull(gdbRDMst("EffectK50")) = False Then
                                sngWork = gdbRDMst("EffectK50")
                            End If
                        Else
                            If IsDBNull(gdbRDMst("EffectK60")) = False Then
                                sngWork = gdbRDMst("EffectK60")
                            End If
                        End If
                        Exit Do
                    Loop
                End If
                gdbRDMst.Close()

                ' The split lookup runs only when MstHinS5 had no row for the full name and a
                ' slash appears after the first character. For example, "ABC/D" is searched as
                ' MainPN 'ABC' with LVMainPN '/D'.
                If strHinbanD.IndexOf("/") > 0 Then
                    strLVMainPN = strHinbanD.Split("/"c)
                    If blnMst1 = False And strLVMainPN(1) <> "" Then
                        gcmdMst.CommandText = "select * from MstHinS5 WHERE MainPN='" & Replace(strLVMainPN(0), "'", "''") & "' AND LVMainPN='/" & Replace(strLVMainPN(1), "'", "''") & "'"
                        gdbRDMst = gcmdMst.ExecuteReader()
                        Do While gdbRDMst.Read = True
                            If L_W.Hz = 50 Then
                                If IsDBNull(gdbRDMst("EffectK50")) = False Then
                                    sngWork = gdbRDMst("EffectK50")
                                End If
                            Else
                                If IsDBNull(gdbRDMst("EffectK60")) = False Then
                                    sngWork = gdbRDMst("EffectK60")
                                End If
                            End If
                            Exit Do
                        Loop
                        gdbRDMst.Close()
                    End If
                End If
            End If

            QhiSW = IsQhi_All(intKiki)
            KityouSW = IsKityou_Kabe(intKiki)

            intNotchS8 = 0
            intSAheat = 0
            If QhiSW = 1 Or KityouSW = 1 Then
                intNotchS8 = intNotch
                ' Notch 0 is looked up as notch 1 in MstHinS8.
                If intNotchS8 = 0 Then
                    intNotchS8 = 1
                End If
                gcmdMst.CommandText = "select * from MstHinS8 WHERE MainPN='" & Replace(strHinbanD, "'", "''") & "'"
                gcmdMst.CommandText = gcmdMst.CommandText & " AND notch=" & intNotchS8

                gdbRDMst = gcmdMst.ExecuteReader()
                If gdbRDMst.HasRows = False Then
                    blnMst1 = False
                Else
                    blnMst1 = True
                    Do While gdbRDMst.Read
                        If L_W.Hz = 50 Then
                            sngWork = CSngSafty(gdbRDMst("EffectK50").ToString)
                        Else
                            sngWork = CSngSafty(gdbRDMst("EffectK60").ToString)
                        End If
                        Exit Do
                    Loop
                End If
                gdbRDMst.Close()


            End If

            GetEffect_NON = sngWork / 100


        End If

    End Function
    ''' <summary>
    ''' Sets sngMaxFuryoRA to the largest Q point of the part's EA curve at its RA notch and
    ''' sngMaxFuryoSA to the largest Q point of its SA curve at its SA notch, matched on Hz, grille
    ''' and filters. Both outputs are reset to 0 first, and a curve with no rows leaves its output
    ''' at 0. It returns True once both queries finish.
    ''' </summary>
    Public Function GetPqPointEA2(strHinban As String, intBuzaiID As Short, ByRef sngMaxFuryoRA As Single, ByRef sngMaxFuryoSA As Single) As Boolean
        Dim i As Short
        Dim intTabletNo As Short
        Dim sngPQAry() As Single
        Dim sngPQAry1() As Single
        Dim strQPA1 As String
        Dim strQPA2 As String
        Dim intHz As Short
        Dim KikiFlg_N As Integer
        Dim strD As String
        Dim i10 As Short
        Dim i11 As Short
        Dim i12 As Short
        Dim strSAEA As String
        Dim i14 As Short
        Dim i2 As Short
        Dim strHinban1 As String
        Dim strF1 As String
        Dim strF2 As String
        Dim strPN_Col As String
        Dim i15 As Short

        intTabletNo = 0
        i12 = 0
        i10 = 0
        i11 = 0
        strSAEA = ""
        KikiFlg_N = 0
        i15 = 0
        ReDim sngPQAry(mciPQ_CNT)
        ReDim sngPQAry1(mciPQ_CNT)
        GetPqPointEA2 = False

        For i = 0 To mciPQ_CNT
            sngPQAry(i) = 0.0#
            sngPQAry1(i) = 0.0#
        Next i

        sngMaxFuryoRA = 0.0#
        sngMaxFuryoSA = 0.0#

        intHz = L_W.Hz
        i15 = 0

        strSAEA = "EA"
        'ﾀｰｹﾞｯﾄのMainPN再設定
        strHinban = GetMainPN(strHinban)
        KikiFlg_N = GetKikiFlg_N(strHinban)

        intTabletNo = 0
        i12 = 0
        'SAの時の台数を見てEA、EAT、EAT2の何処を計算が対象にするか決める。
        '先に台数確認

        gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intBuzaiID & " AND SR='SA' AND AiteBuzaiID<>9999 Order by SubNo"
        gdbRD = gcmd.ExecuteReader()
        Do While gdbRD.Read
            i12 = i12 + 1
        Loop
        gdbRD.Close()
        i12 = 0

        'Grille
        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strHinban, "'", "''") & "'"
        gdbRDMst = gcmdMst.ExecuteReader()
        Do While gdbRDMst.Read
            strD = gdbRDMst("grille").ToString
            i12 = CIntSafty(strD)
        Loop

        gdbRDMst.Close()
        ' As in EneSheetCreate, a grille value of 999 is replaced by the count of linked SA
        ' points.
        If i12 = 999 Then
            i12 = 0

            gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intBuzaiID & " AND SR='SA' AND AiteBuzaiID<>9999 Order by SubNo"
            gdbRD = gcmd.ExecuteReader()
            Do While gdbRD.Read
                i12 = i12 + 1
            Loop
            gdbRD.Close()
        End If

        ' intTabletNo is 0 at this point, so the first curve is read with SAEA 'EA'.
        Select Case intTabletNo
            Case 0
                strSAEA = "EA"
            Case 1
                strSAEA = "EAT"
            Case 2
                strSAEA = "EAT2"
        End Select

        strHinban1 = strHinban
        strHinban1 = GetMainPN_D(strHinban)

        strF1 = ""
        strF2 = ""
        i14 = 0
        i2 = 0
        ' Only the first tblHinbanD row for the BuzaiID supplies the filters and both notches;
        ' with no row, the notches are 0 and the filters empty.
        gcmd.CommandText = "select * from tblHinbanD WHERE BuzaiID=" & intBuzaiID & " Order by HontID"
        gdbRD = gcmd.ExecuteReader()
        Do While gdbRD.Read
            strF1 = Trim(gdbRD("Filter1").ToString)
            strF2 = Trim(gdbRD("Filter2").ToString)
            strD = gdbRD("RASelectNotch").ToString
            i14 = CIntSafty(strD)
            strD = gdbRD("SASelectNotch").ToString
            i2 = CIntSafty(strD)

            '20080625 これまでは、１種目
            'Hinban1, Notchで検索していたが、２種目Point値に合致する検索で
            ' Hinban1, Noth2で検索して同じ結果だったため２種目からとるようにした。
            '　２種目Notch的にNotchはsngMax_Area_RA（SA）の時は高い強弱になる筈
            Exit Do
        Loop
        gdbRD.Close()
        ' Any Filter2 value other than "N1" is treated as no filter.
        If strF2 <> "N1" Then strF2 = ""

        gcmdMst.CommandText = "select * from tbl_fan_pq WHERE PN='" & Replace(strHinban1, "'", "''") & "' AND SAEA='" & strSAEA & "' AND notch=" & i14 & " AND Hz=" & L_W.Hz & " AND QPa='Q' AND grille=" & i12
        If strF1 <> "" Then
            gcmdMst.CommandText = gcmdMst.CommandText & " AND Filter1='" & Replace(strF1, "'", "''") & "'"
        End If
        If strF2 = "N1" Then
            gcmdMst.CommandText = gcmdMst.CommandText & " AND Filter2='N1'"
        End If
        gcmdMst.CommandText = gcmdMst.CommandText & " Order by PN,notch"
        strPN_Col = ""

        gdbRDMst = gcmdMst.ExecuteReader()

        If gdbRDMst.HasRows = False Then
        Else

            Do While gdbRDMst.Read
                ' Filter2 must equal strF2 exactly, so when strF2 is empty, rows that have any
                ' Filter2 value are skipped even though the query did not filter on it.
                If Trim(gdbRDMst("Filter2").ToString) = strF2 Then
                    i15 = CIntSafty(gdbRDMst("data").ToString)
                    strQPA1 = Trim(gdbRDMst("QPa").ToString)

                    If strQPA1 = "Q" Then
                        ' The data column gives the number of points, read from columns d1, d2 and
                        ' so on; data must not exceed 51, the size of sngPQAry. For example, data
                        ' = 3 with d1 = 100, d2 = 150 and d3 = 120 gives a maximum of 150.
                        For i = 0 To i15 - 1
                            strPN_Col = "d" & i + 1
                            strD = gdbRDMst(strPN_Col).ToString
                            sngPQAry(i) = CSngSafty(strD)
                            If sngMaxFuryoRA < sngPQAry(i) Then
                                sngMaxFuryoRA = sngPQAry(i)
                            End If
                        Next i
                    End If
                End If
            Loop
        End If
        gdbRDMst.Close()

        ' The SA curve reuses sngPQAry and the same filter rules, but uses the SA notch and writes
        ' its maximum to sngMaxFuryoSA.
        strSAEA = "SA"

        gcmdMst.CommandText = "select * from tbl_fan_pq WHERE PN='" & Replace(strHinban1, "'", "''") & "' AND SAEA='" & strSAEA & "' AND notch=" & i2 & " AND Hz=" & L_W.Hz & " AND QPa='Q' AND grille=" & i12
        If strF1 <> "" Then
            gcmdMst.CommandText = gcmdMst.CommandText & " AND Filter1='" & Replace(strF1, "'", "''") & "'"
        End If
        If strF2 = "N1" Then
            gcmdMst.CommandText = gcmdMst.CommandText & " AND Filter2='N1'"
        End If
        gcmdMst.CommandText = gcmdMst.CommandText & " Order by PN,notch"

        gdbRDMst = gcmdMst.ExecuteReader()
        If gdbRDMst.HasRows = False Then
        Else
            Do While gdbRDMst.Read
                If Trim(gdbRDMst("Filter2").ToString) = strF2 Then
                    i15 = CIntSafty(gdbRDMst("data").ToString)
                    strQPA2 = Trim(gdbRDMst("QPa").ToString)
                    If strQPA2 = "Q" Then
                        For i = 0 To i15 - 1
                            strPN_Col = "d" & i + 1

                            strD = gdbRDMst(strPN_Col).ToString
                            sngPQAry(i) = CSngSafty(strD)
                            If sngMaxFuryoSA < sngPQAry(i) Then
                                sngMaxFuryoSA = sngPQAry(i)
                            End If
                        Next i
                    End If
                End If
            Loop
        End If
        gdbRDMst.Close()

        GetPqPointEA2 = True

    End Function

End Module
