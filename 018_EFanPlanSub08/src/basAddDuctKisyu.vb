''' <summary>
''' Works out ventilation airflow results for each area and for the whole plan, writing them into
''' the main form's grids and into Area_Data. It first loads one ACHRate for the plan group from the
''' master database into AHURate. A first loop goes over areas 1 to gintMaxAreaNo. For each area it
''' reads the area grid, adds up the inside, outside and actual flow of the flexDuctB rows that
''' belong to that area, and fills Area_Data(area - 1) with flows and the flags Kekka_Kanki,
''' Kekka_Kaisu and Kekka_InOut. A second loop adds up those Area_Data entries and writes the totals
''' into row 2 of flexDuctA and flexDuctB, so the first loop must run before the second.
''' </summary>
Module basAddDuctKisyu
    Public Sub addDuctKisyu()
        ' AHURate only matters when it is above 1, because only then does it scale the ratio that
        ' is tested for Kekka_Kaisu.
        Dim AHURate As Decimal = 1
        Dim intRecCnt As Short = 0
        Dim intRecCnt2 As Short = 0
        Dim intCntr As Short
        Dim i As Short

        Dim decQ(8) As Decimal
        Dim decKyouyou As Decimal
        Dim decQ2 As Decimal
        Dim dblQ3 As Double
        Dim strQa As String
        Dim decQa As Decimal

        Dim decQ4 As Decimal '合計必要风量
        Dim decQ5 As Decimal '合计実際の送風量
        Dim decQ6 As Decimal '平均实风量
        Dim decQ7 As Decimal '内气量 
        Dim decQ9 As Decimal '外气量 
        Dim decQ8 As Decimal '合计实风量
        Dim decQ10 As Decimal '合计換気量
        Dim decQ11 As Decimal

        ' A PlanGroupNo of 1 selects the PES master connection, and any other value selects the SP
        ' connection. The query below is filtered on the same group number.
        If L_W.PlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If

        'AHU外調率を変える
        gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & CStr(L_W.PlanGroupNo) & " AND SetFlg<>1 ORDER BY GroupNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader

        ' With no matching row, AHURate stays 1.0, which disables the scaling further down.
        If (Not gdbRDMstHinAuto.HasRows) = True Then
            AHURate = 1.0
            GoTo ExitProc
        End If

Dowhile1:
        ' Only the first matching row is read, and its ACHRate becomes AHURate.
        If gdbRDMstHinAuto.Read() = True Then
            ' The ACHRate column value is converted implicitly to Decimal when it is assigned.
            AHURate = gdbRDMstHinAuto.Item("ACHRate")
        End If

ExitProc:
        ' The reader is closed on both the empty and the read path.
        gdbRDMstHinAuto.Close()
        'AHU外調率を変える

        'Ｂ　全外気計算の一般不可室の風量計算を外調率により再計算する-------------------------------------------------------------------------------------------------------------------
        For intRecCnt = 1 To gintMaxAreaNo
            ' Clearing decQ for each area lets decQ(5) to decQ(7) start from zero as running sums.
            For i = 0 To 8
                decQ(i) = 0
            Next i
            ' decQ(0) takes the area's Kyouyou value. Both decQ(2) and decQ(8) read the
            ' Area_Number row, so the Capacity stored later equals this same value.
            decQ(0) = frmMain.flexAreaCalcArea(intRecCnt).Item(flexAreaCalcRow.Area_Kyouyou, flexAreaCalcCol.Area_Calc)
            decQ(1) = 0
            decQ(2) = frmMain.flexAreaCalcArea(intRecCnt).Item(flexAreaCalcRow.Area_Number, flexAreaCalcCol.Area_Calc)
            decQ(3) = frmMain.flexAreaCalcArea(intRecCnt).Item(flexAreaCalcRow.Area_RateInside, flexAreaCalcCol.Area_Calc)
            decQ(4) = 0 '外気量
            decQ(8) = frmMain.flexAreaCalcArea(intRecCnt).Item(flexAreaCalcRow.Area_Number, flexAreaCalcCol.Area_Calc) '内気量

            ' Row 2 is overwritten for every area and finally by the totals after the loop, so
            ' only the totals remain visible.
            frmMain.flexDuctA.Item(2, 2) = decQ(0)
            If decQ(0) <> 0 Then
                ' This is the ratio Number / Kyouyou shown in column 3. Example: 12 / 4 writes
                ' 3.000. A Kyouyou of zero writes 0 so that no division by zero happens.
                decQ(1) = decQ(2) / decQ(0)
            Else
                decQ(1) = 0
            End If
            frmMain.flexDuctA.Item(2, 3) = Format(decQ(1), "0.000")
            frmMain.flexDuctA.Item(2, 4) = Format(decQ(2), "0.00")
            frmMain.flexDuctA.Item(2, 6) = Format(decQ(3), "0.00")
            frmMain.flexDuctA.Item(2, 7) = Format(decQ(4), "0.00")


            '###Ｅ　不可室内外調を計算する=========================================================================================================================================================================================
            For intRecCnt2 = 3 To frmMain.flexDuctB.Rows.Count - 1
                ' Rows start at 3. Rows with area number 0 are counted under area 1.
                If intRecCnt = CIntSafty(frmMain.flexDuctB.Item(intRecCnt2, DuctBIndex.mcintDuctB_AreaNo)) Or (intRecCnt = 1 And CIntSafty(frmMain.flexDuctB.Item(intRecCnt2, DuctBIndex.mcintDuctB_AreaNo)) = 0) Then
                    ' Each matching row adds its inside, outside and actual flow to the area's
                    ' running sums.
                    decQ(5) = decQ(5) + CDecSafty(frmMain.flexDuctB.Item(intRecCnt2, DuctBIndex.mcintDuctB_InQ)) '必要風量(内気量)
                    decQ(6) = decQ(6) + CDecSafty(frmMain.flexDuctB.Item(intRecCnt2, DuctBIndex.mcintDuctB_OutQ)) '必要風量(外気量)
                    decQ(7) = decQ(7) + CDecSafty(frmMain.flexDuctB.Item(intRecCnt2, DuctBIndex.mcintDuctB_CalcQ)) '(実風量)
                End If
            Next intRecCnt2

            ' This truncates to two decimals instead of rounding. Example: 7 / 3 * 100 = 233.33,
            ' Int gives 233, and the result is 2.33.
            If decQ(8) <> 0 Then
                decQa = (decQ(7) / decQ(8)) * 100
                If decQa = 0 Then
                Else
                    decQa = Int(decQa)
                End If
                decQa = decQa / 100
                frmMain.flexDuctA.Item(2, 8) = Format(decQa, "0.00")
            Else
                frmMain.flexDuctA.Item(2, 8) = Format(0, "0.00")
            End If

            For intRecCnt2 = 6 To 5
                frmMain.flexDuctB.Row = 2
                frmMain.flexDuctB.Col = intRecCnt2
            Next intRecCnt2
            ' flexDuctB row 2 is overwritten here with this area's sums. The final totals written
            ' after the loop replace them.
            frmMain.flexDuctB.Item(2, 6) = Format(decQ(5), "0.00")
            frmMain.flexDuctB.Item(2, 4) = Format(decQ(6), "0.00")
            frmMain.flexDuctB.Item(2, 5) = Format(decQ(7), "0.00")

            'E.1．不可室ならば内外調風量を設定--------------------------------------------------------------------------------------------------------------------------------------------------
            Area_Data(intRecCnt - 1).NeedQ = frmMain.flexAreaCalcArea(intRecCnt).Item(flexAreaCalcRow.Area_RateInside, flexAreaCalcCol.Area_Calc)
            Area_Data(intRecCnt - 1).EffectQ = decQ(7) '実Q=RateInside *欲しい風量Q   

            '処理概要：『可』では(実必要風量÷能力)＞(距離内風量÷Cmp能力)にて換気可否判定(共に風量で計算)
            '           『不可』では内気量を均等分割しても換気能力不足
            '　　　　　Pc_Flow≧Pc_Flow_Balance
            If decQ(3) > decQ(7) Then
                Area_Data(intRecCnt - 1).Kekka_Kanki = 1 '=(負荷×距離外への換気量)＞(距離内換気能力と負荷の比)
            Else
                Area_Data(intRecCnt - 1).Kekka_Kanki = 0
            End If
            '　各エリアの『可』換気回数を比較　加算して満たない時外調機追加　
            Area_Data(intRecCnt - 1).KankiCnt0 = 0
            Area_Data(intRecCnt - 1).KankiCnt = 0
            Area_Data(intRecCnt - 1).Kekka_Kaisu = 0

            'ＣＭＰ能力÷(流速×面積)=換気回数
            '			↓
            '2未満1以上の時は2に晒す
            '             |
            '           (能力/(流速×余裕面積))
            '　加算した時の換気回数確認
            '点「,」検索 切り上げ

            If decQ(2) <> 0 Then
                ' KankiCnt0 keeps the plain, unrounded ratio RateInside / Number.
                Area_Data(intRecCnt - 1).KankiCnt0 = decQ(3) / decQ(2)

                If decQ(8) <> 0 Then
                    ' Mode 0 truncates as above. Any other mode rounds through Format, so 2.336
                    ' gives 2.33 in mode 0 and 2.34 otherwise.
                    If gIni.intKankiCalc = 0 Then
                        decQa = (decQ(7) / decQ(8)) * 100
                        If decQa = 0 Then
                        Else
                            decQa = Int(decQa)
                        End If
                        decQa = decQa / 100
                        Area_Data(intRecCnt - 1).KankiCnt = decQa
                    Else
                        decQa = CDecSafty(Format((decQ(7) / decQ(8)), "0.00"))
                        Area_Data(intRecCnt - 1).KankiCnt = decQa
                    End If
                Else
                    decQa = 0
                    Area_Data(intRecCnt - 1).KankiCnt = decQa
                End If

                ' decKyouyou holds CdecMar2 of RateInside / Number, and KankiCnt (decQa) is the
                ' value it is compared with.
                decKyouyou = CdecMar2(decQ(3) / decQ(2))
                'AHU追加時の不可室の内調に変更を行う
                If AHURate > 1 Then
                    ' Example: if CdecMar2 gives 2 and AHURate is 1.5, decKyouyou becomes 3.
                    ' Against a KankiCnt of 2 this sets Kekka_Kaisu to 1.
                    decKyouyou = CdecMar2(decQ(3) / decQ(2)) * AHURate
                    '外調機を追加しても能力不足と状況が変わらない場合
                    If decKyouyou > decQa Then '2+1 > 2
                        Area_Data(intRecCnt - 1).Kekka_Kaisu = 1
                    Else
                        Area_Data(intRecCnt - 1).Kekka_Kaisu = 0
                    End If
                Else
                    ' Without an AHU rate above 1, the unscaled ratio is compared directly against
                    ' the same KankiCnt.
                    If CdecMar2(decQ(3) / decQ(2)) > decQa Then '2+0 > 2
                        Area_Data(intRecCnt - 1).Kekka_Kaisu = 1
                    Else
                        Area_Data(intRecCnt - 1).Kekka_Kaisu = 0
                    End If
                End If
            Else
                Area_Data(intRecCnt - 1).KankiCnt0 = 0
                Area_Data(intRecCnt - 1).KankiCnt = 0
                Area_Data(intRecCnt - 1).Kekka_Kaisu = 0
            End If

            ' These per-area values are stored so that the totals pass after this loop can add
            ' them up.
            Area_Data(intRecCnt - 1).EffectQ0 = decQ(6) '実外気量(外調分を含む)
            Area_Data(intRecCnt - 1).EffectQ1 = decQ(5) '実内気量(外調分を含む)
            Area_Data(intRecCnt - 1).Kekka_InOut = 0
            Area_Data(intRecCnt - 1).Capacity = decQ(8) '内気量

            '　各エリアの必要換気量／内気量換気能力
            '　各エリアごとに不可室を計算
            If decQ(6) <> 0 Or decQ(5) <> 0 Then
                If decQ(6) = 0 Then
                    dblQ3 = 0
                Else
                    ' This is inside flow as a percentage of outside flow. Example: 30 / 40 gives
                    ' 75.0. When outside flow is zero and inside flow is not, the result is 0,
                    ' which falls below any threshold greater than zero.
                    dblQ3 = (decQ(5) / decQ(6)) * 100
                End If
                strQa = Format(dblQ3, "0.0") + "%"
                decQ2 = 100
                '**************************************************************************************内外気負荷余裕度
                If L_W.Kenzai = 0 Then
                    decQ2 = 100 '標準
                ElseIf gIni.intEcoMode = 1 And gIni.intCustomer = 0 Then
                    decQ2 = 80 '厳エコ
                End If
                If dblQ3 >= decQ2 Then ' 25% < 80% = 負荷30% < 余裕80%
                    Area_Data(intRecCnt - 1).Kekka_InOut = 0
                Else
                    Area_Data(intRecCnt - 1).Kekka_InOut = 1
                End If
            End If

        Next intRecCnt
        ' The array is cleared so the totals pass starts with no values left over from the last
        ' area.
        For intCntr = 0 To 8
            decQ(intCntr) = 0
        Next intCntr

        decQ4 = 0 '合計必要风量
        decQ5 = 0 '合计実際の送風量
        decQ6 = 0 '平均实风量
        decQ7 = 0 '内气量 
        decQ9 = 0 '外气量 
        decQ8 = 0 '合计实风量
        decQ10 = 0 '合计換気量
        decQ11 = 0

        ' This loop reads only the Area_Data entries that the loop above filled, plus Kyouyou
        ' again from the area grid.
        For i = 1 To gintMaxAreaNo
            decQ(0) = CDecSafty(frmMain.flexAreaCalcArea(i).Item(flexAreaCalcRow.Area_Kyouyou, flexAreaCalcCol.Area_Calc))
            decQ4 = decQ4 + decQ(0)
            decQ(2) = Area_Data(i - 1).Capacity
            ' decQ8 sums Capacity, so the average below is total capacity divided by total
            ' required flow.
            decQ8 = decQ8 + decQ(2)
            decQ(3) = Area_Data(i - 1).NeedQ
            ' decQ5 totals NeedQ, which is then written to column 6 of flexDuctA.
            decQ5 = decQ5 + decQ(3)
            decQ(6) = Area_Data(i - 1).EffectQ0 '外気量合計(外調分を含む)
            decQ9 = decQ9 + decQ(6)
            decQ(5) = Area_Data(i - 1).EffectQ1 '内気量合計(外調分を含む)
            ' The inside, outside and actual flow totals come from the per-area sums stored above,
            ' not from re-reading flexDuctB.
            decQ7 = decQ7 + decQ(5)
            decQ(7) = Area_Data(i - 1).EffectQ
            decQ10 = decQ10 + decQ(7)
            decQ(8) = Area_Data(i - 1).Capacity
            decQ11 = decQ11 + decQ(8)
        Next i

        frmMain.flexDuctA.Item(2, 2) = decQ4 '合計必要风量
        If decQ4 <> 0 Then
            ' Example: a total capacity of 30 over a total Kyouyou of 10 gives 3.000. A total
            ' Kyouyou of zero writes 0.
            decQ6 = decQ8 / decQ4
        Else
            decQ6 = 0
        End If
        frmMain.flexDuctA.Item(2, 3) = Format(decQ6, "0.000")
        ' Column 4 gets the total capacity, the same quantity that each area wrote there from
        ' Number.
        frmMain.flexDuctA.Item(2, 4) = Format(decQ8, "0.00")
        frmMain.flexDuctA.Item(2, 6) = Format(decQ5, "0.00")

        ' In flexDuctB row 2, column 6 holds inside flow, column 4 outside flow and column 5
        ' actual flow, matching the per-area writes.
        frmMain.flexDuctB.Item(2, 6) = Format(decQ7, "0.00")
        frmMain.flexDuctB.Item(2, 4) = Format(decQ9, "0.00")
        frmMain.flexDuctB.Item(2, 5) = Format(decQ10, "0.00")
    End Sub
End Module
