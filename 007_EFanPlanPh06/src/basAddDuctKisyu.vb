' Recomputes ventilation results for every area after duct rows change. It first reads a safety
' factor (ACHRate) from tblHinGroupName_ACHRate, using the PES or SP master connection chosen by
' L_W.PlanGroupNo. It then makes three passes. The first loop sums the flexDuctB airflows assigned
' to each area, writes them to the row-2 header cells, and stores amounts and pass/fail flags in
' Area_Data. The second loop totals Area_Data over all areas into those same header cells. The
' last part picks the area of the first checked optApplyKbn option, fills the summary labels for
' it, and then shows each area's flags in lblHantei1 and lblHantei2. Later parts read Area_Data,
' so the first loop must run before them.
Option Strict Off
Option Explicit On
Module basAddDuctKisyu
    '******************************************************
    '   機能　：行を追加した後処理をする
    '   引数　：
    '*******************************************************
    Public Sub addDuctKisyu()
        ' Nine-slot scratch array reused for every area and every section. Slot 0 holds volume or
        ' floor area, 1 air changes, 2 recommended airflow or capacity, 3 needed airflow, 5 the
        ' InQ sum, 6 the OutQ sum, 7 the CalcQ sum and 8 the base airflow; slot 4 stays zero.
        Dim 対象室Qty(8) As Decimal
        ' Defaults to 1, meaning no increase; only a factor above 1 changes the required-rate
        ' checks further down.
        Dim 安全率 As Decimal = 1
        Dim 必要回数 As Decimal = 0
        ' Holds the actual air-change rate, cut to two decimals, and is reused by every area and
        ' by the summary section.
        Dim KankiCnt As Decimal

        'cmdMstHinAutoにする  cmdMaster SPDB PES判断
        If L_W.PlanGroupNo = 1 Then
            ' Plan group 1 reads from the PES master database; any other group number reads from
            ' the SP database.
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If
        ' The group number is joined into the SQL as text, and rows whose SetFlg is 1 are
        ' excluded.
        gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & CStr(L_W.PlanGroupNo) & " AND SetFlg<>1 ORDER BY GroupNo"
        ' Shared reader; it must be closed before the shared command runs another query.
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
        If gdbRDMstHinAuto.HasRows = False Then
            安全率 = 1
        Else
            ' Each Read overwrites 安全率, so when several rows match, the last row read sets the
            ' factor.
            Do While gdbRDMstHinAuto.Read
                安全率 = gdbRDMstHinAuto!ACHRate
            Loop
        End If
        gdbRDMstHinAuto.Close()

        Dim F2 As Short
        Dim lngRoom As Short = 0

        ' First pass, one iteration per area; Area_Data is zero-based, so area n is stored at
        ' index n - 1.
        For lngRoom = 1 To gintMaxAreaNo
            '初期化
            For F2 = 0 To 8
                対象室Qty(F2) = 0
            Next
            対象室Qty(0) = frmMain.flexAreaCalcArea(lngRoom)(4, 10)  '室容積
            対象室Qty(1) = 0
            対象室Qty(2) = frmMain.flexAreaCalcArea(lngRoom)(8, 10)    '50%推奨風量
            対象室Qty(3) = frmMain.flexAreaCalcArea(lngRoom)(10, 10)     '平均必要風量
            対象室Qty(4) = 0
            対象室Qty(8) = frmMain.flexAreaCalcArea(lngRoom)(8, 10)

            ' The flexDuctA row-2 cells are overwritten on every iteration, so after the loop they
            ' show the last area's figures until the totals below replace most of them.
            frmMain.flexDuctA(2, 2) = 対象室Qty(0)       '容積
            ' Air changes = 50% recommended airflow / room volume, for example 120 / 40 = 3.000; a
            ' zero volume gives 0 instead of dividing by zero.
            If 対象室Qty(0) <> 0 Then
                対象室Qty(1) = 対象室Qty(2) / 対象室Qty(0) '換気回数  50%推奨風量 / 室容量

            Else
                対象室Qty(1) = 0
            End If

            frmMain.flexDuctA(2, 3) = Format(対象室Qty(1), "0.000")  '換気回数
            frmMain.flexDuctA(2, 4) = Format(対象室Qty(2), "0.00") '合計50%推奨風量
            frmMain.flexDuctA(2, 6) = Format(対象室Qty(3), "0.00") '平均必要風量
            frmMain.flexDuctA(2, 7) = Format(対象室Qty(4), "0.00")

            ' Duct rows start at grid row 3. A row belongs to the current area when its area
            ' number matches, and rows whose area number reads as 0 are counted toward area 1.
            For F2 = 3 To frmMain.flexDuctB.Rows.Count - 1
                If lngRoom = CIntSafty(frmMain.flexDuctB.Item(F2, basSetDuctA.DuctBIndex.mcintDuctB_AreaNo)) Or _
                   (lngRoom = 1 And CIntSafty(frmMain.flexDuctB.Item(F2, basSetDuctA.DuctBIndex.mcintDuctB_AreaNo)) = 0) Then
                    対象室Qty(5) = 対象室Qty(5) + CDecSafty(frmMain.flexDuctB.Item(F2, basSetDuctA.DuctBIndex.mcintDuctB_InQ)) '有効排出量
                    対象室Qty(6) = 対象室Qty(6) + CDecSafty(frmMain.flexDuctB.Item(F2, basSetDuctA.DuctBIndex.mcintDuctB_OutQ)) '有効給気量
                    対象室Qty(7) = 対象室Qty(7) + CDecSafty(frmMain.flexDuctB.Item(F2, basSetDuctA.DuctBIndex.mcintDuctB_CalcQ))
                End If
            Next
            ' Actual air changes = effective sum / base airflow, cut (not rounded) to two
            ' decimals: 250 / 120 = 2.0833, times 100 = 208.33, Int gives 208, divided by 100
            ' gives 2.08.
            If 対象室Qty(8) <> 0 Then
                KankiCnt = (対象室Qty(7) / 対象室Qty(8)) * 100
                If KankiCnt <> 0 Then KankiCnt = Int(KankiCnt)
                KankiCnt = KankiCnt / 100
                frmMain.flexDuctA(2, 8) = Format(KankiCnt, "0.00")
            Else
                frmMain.flexDuctA(2, 8) = Format(0, "0.00")
            End If
            For F2 = 9 To 8
                frmMain.flexDuctB.Row = 2
                frmMain.flexDuctB.Col = F2
            Next
            ' Per-area sums go into flexDuctB row 2, with the InQ sum in column 9, the OutQ sum in
            ' 7 and the CalcQ sum in 8; the totals pass overwrites them later.
            frmMain.flexDuctB.Item(2, 9) = Format(対象室Qty(5), "0.00")
            frmMain.flexDuctB.Item(2, 7) = Format(対象室Qty(6), "0.00")
            frmMain.flexDuctB.Item(2, 8) = Format(対象室Qty(7), "0.00")


            '二元管理 ------------------------ START
            Area_Data(lngRoom - 1).NeedQ = CDec(frmMain.flexAreaCalcArea(lngRoom)(10, 10))
            ' EffectQ is the CalcQ sum only; the roof-unit additions further down change slots 5
            ' and 6 but never this stored value.
            Area_Data(lngRoom - 1).EffectQ = 対象室Qty(7)

            ' Kekka_Kanki 1 marks a fail when the needed airflow is greater than the effective
            ' airflow; equal amounts pass.
            If 対象室Qty(3) > 対象室Qty(7) Then             '判定データ保存
                Area_Data(lngRoom - 1).Kekka_Kanki = 1
            Else
                Area_Data(lngRoom - 1).Kekka_Kanki = 0
            End If
            ' The reset comes before the test so that an area with zero recommended airflow keeps
            ' every rate field at zero.
            Area_Data(lngRoom - 1).KankiCnt0 = 0.0
            Area_Data(lngRoom - 1).KankiCnt = 0.0
            Area_Data(lngRoom - 1).Kekka_Kaisu = 0.00
            ' KankiCnt0 = needed / recommended airflow; its divisor is slot 2, checked just above.
            If 対象室Qty(2) <> 0 Then
                Area_Data(lngRoom - 1).KankiCnt0 = 対象室Qty(3) / 対象室Qty(2)
                If 対象室Qty(8) <> 0 Then    '装置処分手配
                    ' Mode 0 truncates to two decimals. Any other mode rounds through Format
                    ' "0.00" and converts back, so 2.086 becomes 2.09 here but 2.08 in mode 0.
                    If gIni.intKankiCalc = 0 Then
                        KankiCnt = (対象室Qty(7) / 対象室Qty(8)) * 100
                        If KankiCnt <> 0 Then KankiCnt = Int(KankiCnt)
                        KankiCnt = KankiCnt / 100
                        Area_Data(lngRoom - 1).KankiCnt = KankiCnt
                    Else
                        KankiCnt = basCommon.CDecSafty(Format(対象室Qty(7) / 対象室Qty(8), "0.00"))    '処分手配用
                        Area_Data(lngRoom - 1).KankiCnt = KankiCnt
                    End If
                Else
                    KankiCnt = 0
                    Area_Data(lngRoom - 1).KankiCnt = KankiCnt
                End If

                '50％推奨風量をm3/h⇒必要換気回数に返還する
                必要回数 = basCommon.CdecMar2(対象室Qty(3) / 対象室Qty(2))

                ' With a factor above 1 the required rate is scaled, for example 2.5 × 1.2 = 3.0.
                ' It is then compared with the actual KankiCnt, and a larger requirement sets
                ' Kekka_Kaisu to 1 (fail).
                If 安全率 > 1 Then
                    必要回数 = basCommon.CdecMar2(対象室Qty(3) / 対象室Qty(2)) * 安全率

                    If 必要回数 > KankiCnt Then
                        Area_Data(lngRoom - 1).Kekka_Kaisu = 1
                    Else
                        Area_Data(lngRoom - 1).Kekka_Kaisu = 0
                    End If
                Else
                    ' Without a factor, the unscaled required rate is compared with the actual
                    ' rate.
                    If basCommon.CdecMar2(対象室Qty(3) / 対象室Qty(2)) > KankiCnt Then
                        Area_Data(lngRoom - 1).Kekka_Kaisu = 1
                    Else
                        Area_Data(lngRoom - 1).Kekka_Kaisu = 0
                    End If
                End If
            Else
                Area_Data(lngRoom - 1).KankiCnt0 = 0.0
                Area_Data(lngRoom - 1).KankiCnt = 0.0
                Area_Data(lngRoom - 1).Kekka_Kaisu = 0.00
            End If

            ' EffectQ0 takes the OutQ sum (slot 6) and EffectQ1 the InQ sum (slot 5). Both are
            ' captured before the roof-unit additions below change those slots.
            Area_Data(lngRoom - 1).EffectQ0 = 対象室Qty(6)     '有効給気量
            Area_Data(lngRoom - 1).EffectQ1 = 対象室Qty(5)     '有効排出量
            ' Supply/exhaust balance defaults to pass and changes only when the area has some
            ' supply or exhaust airflow (see below).
            Area_Data(lngRoom - 1).Kekka_InOut = 0               '給排気判定
            Area_Data(lngRoom - 1).Capacity = 対象室Qty(8)     '基準風量


            ' For the building-material mode, each duct row of this area is checked again for
            ' roof-unit equipment. Matching rows add their GetQ9 airflow to slot 5 or 6, which
            ' affects only the balance check that follows.
            If L_W.Kenzai <> 0 Then
                Dim lngKikaiFlg As Integer = 0
                Dim lngRoofunit As Short = 0
                Dim KikuYoukiKaiki As String = ""
                Dim strKaikiKaisu As String = ""
                Dim lngFanNumber As Short = 0
                Dim intFindRow As Short = 0
                Dim dQ9 As Decimal = 0
                Dim intInOut As Short

                For F2 = 3 To frmMain.flexDuctB.Rows.Count - 1
                    If lngRoom = CIntSafty(frmMain.flexDuctB.Item(F2, basSetDuctA.DuctBIndex.mcintDuctB_AreaNo)) Or _
                        (lngRoom = 1 And CIntSafty(frmMain.flexDuctB.Item(F2, basSetDuctA.DuctBIndex.mcintDuctB_AreaNo)) = 0) Then
                        ' The column-3 text is joined with column 22 of the flexSystem row found
                        ' by fan number, and the joined text is passed to GetQ9.
                        KikuYoukiKaiki = CStr(frmMain.flexDuctB.Item(F2, 3))              '空調機診断
                        ' CIntSafty reads column 20 as the fan number.
                        lngFanNumber = CIntSafty(frmMain.flexDuctB.Item(F2, 20))         '空調機診断
                        ' Searches column 8 from row 1 for the fan number as text; -1 means no row
                        ' was found, so only the column-3 text is used.
                        intFindRow = frmMain.flexSystem.FindRow(CStr(lngFanNumber), 1, 8, False, True, False)
                        If intFindRow <> -1 Then
                            strKaikiKaisu = frmMain.flexSystem.Item(intFindRow, 22)
                            KikuYoukiKaiki = KikuYoukiKaiki & strKaikiKaisu
                        End If
                        '空調機診断　判定処理
                        lngKikaiFlg = GetKikiFlg_N(frmMain.flexDuctB.Item(F2, basSetDuctA.DuctBIndex.mcintDuctB_Hinban))  '空調機診断
                        ' The area is treated as a roof unit when IsSizen_All returns 1 or
                        ' IsRoofUnitSizen returns 1; only case 1 adds airflow.
                        lngRoofunit = IsSizen_All(lngKikaiFlg)                          'ルーフユニット判定
                        If IsRoofUnitSizen(lngKikaiFlg) = 1 Then
                            lngRoofunit = 1
                        End If
                        Select Case lngRoofunit
                            Case 1
                                '空調時診断の給気・排気両方ある場合はiniの内容により判定するように修正
                                If KikuYoukiKaiki <> "" Then
                                    ' Empty text is skipped, so GetQ9 is never called without an
                                    ' equipment string.
                                    dQ9 = CDec(GetQ9(KikuYoukiKaiki))
                                    dQ9 = dQ9 * 1
                                    '引き当てた機器がエアコンのときは50%ではなくて100%
                                    '100%変換なのでdQ9はそのままでOK

                                    intInOut = GetInOut(lngKikaiFlg)    '給排気区分取得
                                    ' GetInOut values 1 and 3 add the airflow to the exhaust slot;
                                    ' any other value adds it to the supply slot.
                                    Select Case intInOut
                                        Case 1, 3
                                            '排気
                                            対象室Qty(5) = 対象室Qty(5) + CDec(basCommon.CdecMar2(dQ9))       '排気時は排出量
                                        Case Else
                                            '給気
                                            対象室Qty(6) = 対象室Qty(6) + CDec(basCommon.CdecMar2(dQ9))       '給気時は給気量
                                    End Select
                                End If

                        End Select

                    End If

                Next

            End If

            ' Balance = exhaust / supply × 100. For example, 90 / 100 gives 90.0, which fails
            ' against a limit of 100 and passes against 80. Exhaust with zero supply gives 0,
            ' which always fails.
            If 対象室Qty(6) <> 0 Or 対象室Qty(5) <> 0 Then
                Dim dblinsideKyouyou As Double
                Dim strtekigou As String
                If 対象室Qty(6) = 0 Then
                    dblinsideKyouyou = 0
                Else
                    dblinsideKyouyou = 対象室Qty(5) / 対象室Qty(6) * 100
                End If
                strtekigou = Format(dblinsideKyouyou, "0.0") & "%"
                Dim decKijun As Decimal = 100
                ' The limit is 100 except in building-material mode with eco mode 1 and customer
                ' 0, where it drops to 80.
                If L_W.Kenzai = 0 Then
                    decKijun = 100
                Else
                    If gIni.intEcoMode = 1 And gIni.intCustomer = 0 Then decKijun = 80
                End If
                If dblinsideKyouyou >= decKijun Then
                    Area_Data(lngRoom - 1).Kekka_InOut = 0
                Else
                    Area_Data(lngRoom - 1).Kekka_InOut = 1
                End If
            End If
            '二元管理 --------------------------- END
        Next

        ' Clears the scratch slots before they are reused by the totals pass.
        For F2 = 0 To 8
            対象室Qty(F2) = 0
        Next
        Dim AreaCalc As Decimal        '面積計算
        Dim HokuCalc As Decimal        '換気回数
        Dim PairCalc As Decimal        '50%推奨風量
        Dim NeedCalc As Decimal        '必要換気量
        Dim RoomCalc As Decimal        '室容量
        Dim N0Calc_O1 As Decimal        '排気量
        Dim N0Calc_I1 As Decimal        '給気量
        Dim N3Calc_A1 As Decimal        '有効風量
        Dim CapaCalc As Decimal        '基準換気量

        AreaCalc = 0     '面積計算
        HokuCalc = 0     '換気回数
        PairCalc = 0     '50%推奨風量
        NeedCalc = 0     '必要換気量
        RoomCalc = 0     '室容量
        N0Calc_O1 = 0     '排気量
        N0Calc_I1 = 0     '給気量
        N3Calc_A1 = 0     '有効風量
        CapaCalc = 0     '基準換気量

        ' Totals pass. The floor area comes from the Area_Kyouyou row and Area_Calc column of each
        ' area's grid; every other figure comes from Area_Data filled above. PairCalc sums
        ' Capacity, not NeedQ.
        For lngRoom = 1 To gintMaxAreaNo
            対象室Qty(0) = CDecSafty(frmMain.flexAreaCalcArea(lngRoom - 1)(basRoomList.flexAreaCalcRow.Area_Kyouyou, basRoomList.flexAreaCalcCol.Area_Calc))
            AreaCalc = AreaCalc + 対象室Qty(0)     '面積計算
            対象室Qty(2) = Area_Data(lngRoom - 1).Capacity
            PairCalc = PairCalc + 対象室Qty(2)          '50%推奨風量
            対象室Qty(3) = Area_Data(lngRoom - 1).NeedQ
            NeedCalc = NeedCalc + 対象室Qty(3)          '必要換気量
            対象室Qty(6) = Area_Data(lngRoom - 1).EffectQ0
            N0Calc_I1 = N0Calc_I1 + 対象室Qty(6) '給気量
            対象室Qty(5) = Area_Data(lngRoom - 1).EffectQ1
            N0Calc_O1 = N0Calc_O1 + 対象室Qty(5) '排気量
            対象室Qty(7) = Area_Data(lngRoom - 1).EffectQ
            N3Calc_A1 = N3Calc_A1 + 対象室Qty(7)  '有効風量
            対象室Qty(8) = Area_Data(lngRoom - 1).Capacity
            CapaCalc = CapaCalc + 対象室Qty(8)       '基準換気量
        Next
        ' Cell (2,2) now shows the summed floor area instead of a volume, and the air-change
        ' figure becomes capacity / area, for example 300 / 100 = 3.000.
        frmMain.flexDuctA(2, 2) = AreaCalc      '面積計算
        If AreaCalc <> 0 Then
            HokuCalc = PairCalc / AreaCalc
        Else
            HokuCalc = 0                                                     '換気回数
        End If
        frmMain.flexDuctA(2, 3) = Format(HokuCalc, "0.000")         '換気回数
        frmMain.flexDuctA(2, 4) = Format(PairCalc, "0.00")    '50%推奨風量
        frmMain.flexDuctA(2, 6) = Format(NeedCalc, "0.00")   '必要換気量

        ' Overall totals replace the per-area sums in flexDuctB row 2.
        frmMain.flexDuctB.Item(2, 9) = Format(N0Calc_O1, "0.00")
        frmMain.flexDuctB.Item(2, 7) = Format(N0Calc_I1, "0.00")
        frmMain.flexDuctB.Item(2, 8) = Format(N3Calc_A1, "0.00")


        '計画概要 ＋++++++++++++++++++++++++++++++++++===
        For lngRoom = 0 To 7
            ' Stops at the first checked option. If none is checked, lngRoom ends at 8, so the
            ' eighth area is used.
            If frmMain.optApplyKbn(lngRoom).Checked Then Exit For
        Next
        ' Option 0 leaves lngRoom at 0, which is moved to 1; options 0 and 1 therefore both show
        ' the first area.
        If lngRoom = 0 Then lngRoom = 1
        For F2 = 0 To 8

            対象室Qty(F2) = 0

        Next

        対象室Qty(0) = CDecSafty(frmMain.flexAreaCalcArea(lngRoom - 1)(basRoomList.flexAreaCalcRow.Area_Kyouyou, basRoomList.flexAreaCalcCol.Area_Calc))
        対象室Qty(2) = Area_Data(lngRoom - 1).Capacity       '処分手配表用追加
        ' Air changes for the selected area = capacity / floor area, or 0 when the area is zero.
        If 対象室Qty(0) <> 0 Then
            対象室Qty(1) = 対象室Qty(2) / 対象室Qty(0)
        Else
            対象室Qty(1) = 0
        End If
        対象室Qty(3) = Area_Data(lngRoom - 1).NeedQ          '50%推奨風量
        対象室Qty(6) = Area_Data(lngRoom - 1).EffectQ0          '必要換気量
        対象室Qty(5) = Area_Data(lngRoom - 1).EffectQ1 '排気量
        対象室Qty(7) = Area_Data(lngRoom - 1).EffectQ  '有効風量
        対象室Qty(8) = Area_Data(lngRoom - 1).Capacity       '基準換気量

        ' With option 0 checked, flexDuctB row 2 keeps the overall totals; any other option shows
        ' the selected area's amounts instead.
        If frmMain.optApplyKbn(0).Checked = False Then      ' 切り替え対象
            frmMain.flexDuctB.Item(2, 9) = Format(対象室Qty(5), "0.00")
            frmMain.flexDuctB.Item(2, 7) = Format(対象室Qty(6), "0.00")
            frmMain.flexDuctB.Item(2, 8) = Format(対象室Qty(7), "0.00")
        End If

        ' The heading names the selected area by number, and its visibility follows the
        ' detail-display flag.
        frmMain.lblKyouyou.Text = "判定表示 共用" & CStr(lngRoom)
        If frmMain.mintSyousaiDisp = 0 Then
            frmMain.lblKyouyou.Visible = False
        Else
            frmMain.lblKyouyou.Visible = True
        End If

        ' Needed versus effective airflow for the selected area, judged by the same rule as
        ' Kekka_Kanki.
        frmMain.lblD1_0.Text = Format(対象室Qty(3), "0.00")
        frmMain.lblD3_0.Text = Format(対象室Qty(7), "0.00")
        If 対象室Qty(3) > 対象室Qty(7) Then '判定データ保存
            frmMain.lblD2_0.Text = "＞"
            frmMain.lblD4_0.ForeColor = System.Drawing.Color.Red
            frmMain.lblD4_0.Text = "不適合"
        Else
            frmMain.lblD2_0.Text = "≦"
            frmMain.lblD4_0.ForeColor = System.Drawing.Color.Blue
            frmMain.lblD4_0.Text = "適合"
        End If
        '50%推奨用追加
        frmMain.lblKankiMes_1.Text = ""
        ' The rate comparison runs only when the capacity is nonzero; otherwise the labels are
        ' cleared below.
        If 対象室Qty(2) <> 0 Then
            ' Immediately replaced at the next assignment to the same label by the truncated
            ' value, for example 250 / 120 = 2.0833, shown as 2.08.
            frmMain.lblD1_1.Text = Format(対象室Qty(3) / 対象室Qty(2), "0.00") & " 回/h"
            '処分手配用
            KankiCnt = 対象室Qty(3) / 対象室Qty(2) * 100
            If KankiCnt <> 0 Then KankiCnt = Int(KankiCnt)
            KankiCnt = KankiCnt / 100

            frmMain.lblD1_1.Text = Format(KankiCnt, "0.00") & " 回/h"

            ' Same two calculation modes as in the per-area pass, so the label and the stored flag
            ' agree.
            If 対象室Qty(8) <> 0 Then    '装置処分手配
                If gIni.intKankiCalc = 0 Then
                    KankiCnt = (対象室Qty(7) / 対象室Qty(8)) * 100
                    If KankiCnt <> 0 Then KankiCnt = Int(KankiCnt)
                    KankiCnt = KankiCnt / 100

                    frmMain.lblD3_1.Text = Format(KankiCnt, "0.00") & " 回/h"
                Else
                    frmMain.lblD3_1.Text = Format(対象室Qty(7) / 対象室Qty(8), "0.00") & " 回/h"
                    KankiCnt = basCommon.CDecSafty(Format(対象室Qty(7) / 対象室Qty(8), "0.00"))
                End If
            Else
                ' Zero base airflow blanks the label and sets the actual rate to 0, so any
                ' positive required rate fails.
                frmMain.lblD3_1.Text = ""
                KankiCnt = 0
            End If
            必要回数 = basCommon.CdecMar2(対象室Qty(3) / 対象室Qty(2))
            If 安全率 > 1 Then
                必要回数 = basCommon.CdecMar2(対象室Qty(3) / 対象室Qty(2)) * 安全率

                ' The message shows the increase as a percentage, so a factor of 1.2 shows a 20
                ' percent increase, followed by the scaled required rate to three decimals.
                frmMain.lblKankiMes.Text = ((安全率 - 1) * 100) & "%増： " & Format(必要回数, "0.000") & " 回/h以上で適合"
                frmMain.lblKankiMes.ForeColor = System.Drawing.Color.Red
                frmMain.lblKankiMes.Visible = True
                frmMain.lblKankiMes_1.Text = ((安全率 - 1) * 100) & "%増： " & Format(必要回数, "0.000") & " 回/h以上で適合"    '50%推奨用追加
                frmMain.lblKankiMes_1.ForeColor = System.Drawing.Color.Red
                ' lblKankiMes_1 is shown only when the detail display is off, the opposite of the
                ' lblKyouyou heading above.
                If frmMain.mintSyousaiDisp = 0 Then
                    frmMain.lblKankiMes_1.Visible = True
                Else
                    frmMain.lblKankiMes_1.Visible = False
                End If


                If 必要回数 > KankiCnt Then
                    frmMain.lblD2_1.Text = "＞"
                    frmMain.lblD4_1.ForeColor = System.Drawing.Color.Red
                    frmMain.lblD4_1.Text = "不適合"
                Else
                    frmMain.lblD2_1.Text = "≦"
                    frmMain.lblD4_1.ForeColor = System.Drawing.Color.Blue
                    frmMain.lblD4_1.Text = "適合"
                End If

            Else
                frmMain.lblKankiMes.Visible = False     '50%推奨用追加
                frmMain.lblKankiMes_1.Visible = False     '50%推奨用追加
                If basCommon.CdecMar2(対象室Qty(3) / 対象室Qty(2)) > KankiCnt Then
                    frmMain.lblD2_1.Text = "＞"
                    frmMain.lblD4_1.ForeColor = System.Drawing.Color.Red
                    frmMain.lblD4_1.Text = "不適合"
                Else
                    frmMain.lblD2_1.Text = "≦"
                    frmMain.lblD4_1.ForeColor = System.Drawing.Color.Blue
                    frmMain.lblD4_1.Text = "適合"
                End If

            End If
        Else
            ' Zero capacity leaves the rate labels blank with a "≦" sign and no verdict text.
            frmMain.lblD1_1.Text = ""
            frmMain.lblD2_1.Text = "≦"
            frmMain.lblD3_1.Text = ""
            frmMain.lblD4_1.ForeColor = System.Drawing.Color.Blue
            frmMain.lblD4_1.Text = ""
        End If

        ' Repeats the roof-unit addition for the selected area. Slots 5 and 6 start from EffectQ1
        ' and EffectQ0, which exclude the earlier additions, so the equipment airflow is counted
        ' once here.
        If L_W.Kenzai <> 0 Then
            Dim lngKikaiFlg As Integer = 0
            Dim lngRoofunit As Short = 0
            Dim KikuYoukiKaiki As String = ""
            Dim strKaikiKaisu As String = ""
            Dim lngFanNumber As Short = 0
            Dim intFindRow As Short = 0
            Dim dQ9 As Decimal = 0
            Dim intInOut As Short

            For F2 = 3 To frmMain.flexDuctB.Rows.Count - 1
                If lngRoom = CIntSafty(frmMain.flexDuctB.Item(F2, basSetDuctA.DuctBIndex.mcintDuctB_AreaNo)) Or _
                        (lngRoom = 1 And CIntSafty(frmMain.flexDuctB.Item(F2, basSetDuctA.DuctBIndex.mcintDuctB_AreaNo)) = 0) Then
                    KikuYoukiKaiki = CStr(frmMain.flexDuctB.Item(F2, 3))              '空調機診断
                    lngFanNumber = CIntSafty(frmMain.flexDuctB.Item(F2, 20))         '空調機診断
                    intFindRow = frmMain.flexSystem.FindRow(CStr(lngFanNumber), 1, 8, False, True, False)
                    If intFindRow <> -1 Then
                        strKaikiKaisu = frmMain.flexSystem.Item(intFindRow, 22)
                        KikuYoukiKaiki = KikuYoukiKaiki & strKaikiKaisu
                    End If
                    '空調機診断　判定処理
                    lngKikaiFlg = GetKikiFlg_N(frmMain.flexDuctB.Item(F2, basSetDuctA.DuctBIndex.mcintDuctB_Hinban))  '空調機診断
                    lngRoofunit = IsSizen_All(lngKikaiFlg)                          'ルーフユニット判定
                    If IsRoofUnitSizen(lngKikaiFlg) = 1 Then
                        lngRoofunit = 1
                    End If
                    Select Case lngRoofunit
                        Case 1

                            '空調時診断の給気・排気両方ある場合はiniの内容により判定するように修正
                            If KikuYoukiKaiki <> "" Then
                                dQ9 = CDec(GetQ9(KikuYoukiKaiki))
                                dQ9 = dQ9 * 1
                                '引き当てた機器がエアコンのときは50%ではなくて100%
                                '100%変換なのでdQ9はそのままでOK

                                intInOut = GetInOut(lngKikaiFlg)    '給排気区分取得
                                Select Case intInOut
                                    Case 1, 3
                                        '排気
                                        対象室Qty(5) = 対象室Qty(5) + CDec(basCommon.CdecMar2(dQ9))       '排気時は排出量
                                    Case Else
                                        '給気
                                        対象室Qty(6) = 対象室Qty(6) + CDec(basCommon.CdecMar2(dQ9))       '給気時は給気量
                                End Select
                            End If

                    End Select

                End If

            Next
        End If

        ' The balance panel is updated only when there is some supply or exhaust airflow;
        ' otherwise these labels keep their previous state.
        If 対象室Qty(6) <> 0 Or 対象室Qty(5) <> 0 Then
            frmMain.lblVC_2.Text = Format(対象室Qty(6), "0.00")
            frmMain.lblVC_3.Text = Format(対象室Qty(5), "0.00")

            Dim dblinsideKyouyou As Double
            If 対象室Qty(6) = 0 Then
                dblinsideKyouyou = 0
            Else
                dblinsideKyouyou = 対象室Qty(5) / 対象室Qty(6) * 100
            End If

            Dim strtekigou As String
            strtekigou = Format(dblinsideKyouyou, "0.0") & "%"

            Dim decKijun As Decimal = 100
            If L_W.Kenzai = 0 Then
                decKijun = 100
            Else
                If gIni.intEcoMode = 1 And gIni.intCustomer = 0 Then decKijun = 80
            End If

            ' A pass shows the percentage in black and a fail shows it in red; outside
            ' building-material mode the percentage is replaced by the verdict text.
            If dblinsideKyouyou >= decKijun Then
                frmMain.lblTekigou_1.ForeColor = System.Drawing.Color.Black
                frmMain.lblTekigou_1.Text = strtekigou
                If L_W.Kenzai = 0 Then
                    frmMain.lblKekka_5.Text = "判定"
                    frmMain.lblTekigou_1.Text = "適合"
                End If
            Else
                frmMain.lblTekigou_1.ForeColor = System.Drawing.Color.Red
                frmMain.lblTekigou_1.Text = strtekigou
                If L_W.Kenzai = 0 Then
                    frmMain.lblKekka_5.Text = "判定"
                    frmMain.lblTekigou_1.Text = "不適合"
                End If
            End If

            Dim intTekigouflg As Short

            intTekigouflg = 0
            ' With the flag fixed at 13, the Else branch below always takes its first case.
            intTekigouflg = 13
            ' And binds tighter than Or, so this reads as Kenzai = 0, or eco mode 1 together with
            ' customer 0.
            If L_W.Kenzai = 0 Or gIni.intEcoMode = 1 And gIni.intCustomer = 0 Then
                frmMain.lblKanki_3.Visible = True
                If L_W.Kenzai = 0 Then
                    frmMain.lblKanki_5.ForeColor = System.Drawing.Color.Red
                    frmMain.lblKanki_5.Visible = True
                Else
                    frmMain.lblKanki_5.Visible = False
                End If
                frmMain.lblKekka_3.Visible = True
                frmMain.lblKekka_4.Visible = True
                frmMain.lblKekka_5.Visible = True
                frmMain.lblVC_2.Visible = True
                frmMain.lblVC_3.Visible = True
                frmMain.lblTekigou_1.Visible = True
                frmMain.lblComment.Visible = False
            Else
                If intTekigouflg = 3 Or intTekigouflg = 13 Then
                    frmMain.lblKanki_3.Visible = True
                    frmMain.lblKanki_5.Visible = False
                    frmMain.lblKekka_3.Visible = False
                    frmMain.lblKekka_4.Visible = False
                    frmMain.lblKekka_5.Visible = False
                    frmMain.lblVC_2.Visible = False
                    frmMain.lblVC_3.Visible = False
                    frmMain.lblTekigou_1.Visible = False
                    ' The comment label is moved to the position of lblKekka_3, taking the place
                    ' of the result labels hidden just above.
                    frmMain.lblComment.Location = New System.Drawing.Point(frmMain.lblKekka_3.Location.X, frmMain.lblKekka_3.Location.Y)
                    frmMain.lblComment.Visible = True
                Else
                    frmMain.lblKanki_3.Visible = True
                    frmMain.lblKanki_5.Visible = False
                    frmMain.lblKekka_3.Visible = True
                    frmMain.lblKekka_4.Visible = True
                    frmMain.lblKekka_5.Visible = False
                    frmMain.lblVC_2.Visible = True
                    frmMain.lblVC_3.Visible = True
                    frmMain.lblTekigou_1.Visible = False
                    frmMain.lblComment.Visible = False
                End If
            End If
        End If

        ' Shows each area's stored flags: lblHantei1 for airflow and lblHantei2 for air-change
        ' rate. A fail is shown in red 11-point bold and a pass in black 12-point bold;
        ' Kekka_InOut is not shown here.
        For lngRoom = 1 To gintMaxAreaNo
            If Area_Data(lngRoom - 1).Kekka_Kanki = 1 Then
                frmMain.lblHantei1(lngRoom - 1).ForeColor = System.Drawing.Color.Red
                frmMain.lblHantei1(lngRoom - 1).Text = "不適合"
                frmMain.lblHantei1(lngRoom - 1).Font = New System.Drawing.Font("MS UI Gothic", 11, System.Drawing.FontStyle.Bold)
            Else
                frmMain.lblHantei1(lngRoom - 1).ForeColor = System.Drawing.Color.Black
                frmMain.lblHantei1(lngRoom - 1).Text = "適合"
                frmMain.lblHantei1(lngRoom - 1).Font = New System.Drawing.Font("MS UI Gothic", 12, System.Drawing.FontStyle.Bold)
            End If

            If Area_Data(lngRoom - 1).Kekka_Kaisu = 1 Then
                frmMain.lblHantei2(lngRoom - 1).ForeColor = System.Drawing.Color.Red
                frmMain.lblHantei2(lngRoom - 1).Text = "不適合"
                frmMain.lblHantei2(lngRoom - 1).Font = New System.Drawing.Font("MS UI Gothic", 11, System.Drawing.FontStyle.Bold)
            Else
                frmMain.lblHantei2(lngRoom - 1).ForeColor = System.Drawing.Color.Black
                frmMain.lblHantei2(lngRoom - 1).Text = "適合"
                frmMain.lblHantei2(lngRoom - 1).Font = New System.Drawing.Font("MS UI Gothic", 12, System.Drawing.FontStyle.Bold)
            End If

        Next


    End Sub


End Module
