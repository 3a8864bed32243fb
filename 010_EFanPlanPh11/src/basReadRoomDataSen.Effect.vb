' CalcEffect and mintJudge_flg of basReadRoomDataSen, in a file of their own so that
' 006 links them (basReadRoomDataSen.vb repeats 006's ReadRoomDataSen and can't be linked whole).
Partial Module basReadRoomDataSen
    Public mintJudge_flg As Int16
    Public Sub CalcEffect()
        '効果Qをもとに必要Qと効果Qの発生品を判断

        Dim L_i As Int16
        Dim L_j As Int16
        Dim L_k As Int16

        Dim intAreaNo As Int16

        Dim D_NeedQ As Decimal
        Dim D_EffectQ As Decimal
        Dim d_Room_EffectQ As Decimal
        Dim d_Room_EffectQ0 As Decimal
        Dim D_Capacity As Decimal
        Dim D_CapacityTotal As Decimal
        Dim d_Kanki_EffectQ As Decimal
        Dim d_Kanki_EffectQ0 As Decimal
        Dim d_Kanki_EffectQ1 As Decimal
        Dim d_Kanki_EffectQ2 As Decimal
        Dim L_DuctSw2 As Int16

        Dim strKbn As String
        Dim D_LoadQ As Decimal
        Dim intKomaCnt As Int16
        Dim CellStyleDef As C1.Win.C1FlexGrid.CellStyle

        strKbn = ""

        ' Rows 1 and 2 receive the area-1 totals at the end, so row scans start at row 3. A row
        ' whose RoomIDSub is 0 starts a room and sets the reference value of column 20. Any
        ' following sub-row whose column 20 differs from it is set to "個別". Sub-rows that come
        ' before the first room row are compared against the empty string.
        For L_i = 3 To frmMain.flexSelect.Rows.Count - 1

            If CIntSafty(frmMain.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_RoomIDSub)) = 0 Then
                strKbn = frmMain.flexSelect(L_i, 20)
            Else
                If strKbn <> frmMain.flexSelect(L_i, 20) Then
                    frmMain.flexSelect(L_i, 20) = "個別"
                End If
            End If

        Next

        ' L_DuctSw2 defaults to 1 when tblBukken has no rows or DuctRASA is null, and with several
        ' rows the last one read wins. A value of 0 later picks the EffectQ1 side (column 18) for
        ' column 17; any other value picks the EffectQ0 side (column 16).
        L_DuctSw2 = 1


        gcmd.CommandText = "select * from tblBukken"

        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
        Else
            Do Until gdbRD.Read = False

                If IsDBNull(gdbRD("DuctRASA")) Then
                    L_DuctSw2 = 1
                Else
                    L_DuctSw2 = gdbRD("DuctRASA")
                End If

            Loop

        End If

        gdbRD.Close()


        For intAreaNo = 1 To gintMaxAreaNo
            ' All per-area totals restart at zero for each area number.
            D_CapacityTotal = 0
            d_Room_EffectQ = 0
            d_Room_EffectQ0 = 0
            d_Kanki_EffectQ = 0
            d_Kanki_EffectQ0 = 0
            d_Kanki_EffectQ1 = 0
            d_Kanki_EffectQ2 = 0

            For L_i = 3 To frmMain.flexSelect.Rows.Count - 1

                ' A row with area number 0 counts as area 1, so an unassigned row is summed once,
                ' under area 1, and under no other area.
                If intAreaNo = CIntSafty(frmMain.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_AreaNo)) Or (intAreaNo = 1 And CIntSafty(frmMain.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_AreaNo)) = 0) Then

                    D_CapacityTotal = D_CapacityTotal + CDecSafty(frmMain.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_RoomArea))

                    ' Column 0 splits the rows. "個別" rows are judged room by room here. Every
                    ' other row gets " － " in column 19 and feeds the area totals below.
                    Select Case frmMain.flexSelect.GetData(L_i, 0)
                        Case "個別"
                            '2010/10/04
                            If frmMain.flexSelect(L_i, 3) = "機器設定なし" Then
                                CellStyleDef = frmMain.flexSelect.Styles.Add("Black")
                                CellStyleDef.ForeColor = System.Drawing.Color.Black
                                frmMain.flexSelect.GetCellRange(L_i, 19, L_i, 19).Style = CellStyleDef
                                frmMain.flexSelect(L_i, 19) = " － "

                            Else

                                D_NeedQ = CDecSafty(frmMain.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_NeedQ))
                                D_EffectQ = CDecSafty(frmMain.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_EffectQ))

                                ' Adds the NeedQ and EffectQ of the sub-rows that follow and stops
                                ' at the next room row (RoomIDSub 0). Example: a room row with
                                ' NeedQ 100 and EffectQ 60, plus one sub-row with EffectQ 50,
                                ' gives 100 against 110.
                                For L_j = L_i + 1 To frmMain.flexSelect.Rows.Count - 1

                                    If CIntSafty(frmMain.flexSelect(L_j, SelectTextMatrixIndex.gcintSelectIdx_RoomIDSub)) = 0 Then
                                        Exit For
                                    Else
                                        D_NeedQ = D_NeedQ + CDecSafty(frmMain.flexSelect(L_j, SelectTextMatrixIndex.gcintSelectIdx_NeedQ))
                                        D_EffectQ = D_EffectQ + CDecSafty(frmMain.flexSelect(L_j, SelectTextMatrixIndex.gcintSelectIdx_EffectQ))
                                    End If
                                Next

                                ' Only the room row gets a verdict. If NeedQ is at most the summed
                                ' EffectQ it shows a blue "適合" (100 ≤ 110 above); otherwise it
                                ' shows a red "不適合". Sub-rows show " － " and keep the style their
                                ' cell already had.
                                If CIntSafty(frmMain.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_RoomIDSub)) = 0 Then
                                    If D_NeedQ <= D_EffectQ Then
                                        CellStyleDef = frmMain.flexSelect.Styles.Add("Blue")
                                        CellStyleDef.ForeColor = System.Drawing.Color.Blue
                                        frmMain.flexSelect.GetCellRange(L_i, 19, L_i, 19).Style = CellStyleDef
                                        frmMain.flexSelect(L_i, 19) = " 適合 "
                                    Else
                                        CellStyleDef = frmMain.flexSelect.Styles.Add("Red")
                                        CellStyleDef.ForeColor = Color.Red
                                        frmMain.flexSelect.GetCellRange(L_i, 19, L_i, 19).Style = CellStyleDef
                                        frmMain.flexSelect(L_i, 19) = "不適合"
                                    End If
                                Else
                                    frmMain.flexSelect(L_i, 19) = " － "

                                End If
                            End If

                        Case Else
                            CellStyleDef = frmMain.flexSelect.Styles.Add("Black")
                            CellStyleDef.ForeColor = System.Drawing.Color.Black

                            frmMain.flexSelect.GetCellRange(L_i, 19, L_i, 19).Style = CellStyleDef
                            frmMain.flexSelect(L_i, 19) = " － "

                            d_Room_EffectQ = d_Room_EffectQ + CDecSafty(frmMain.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_RoomArea))

                            ' Column 9 gets floor area × height, rounded by fRound_Cap mode 0.
                            ' Column 14 gets capacity × ventilation count after, rounded by mode
                            ' 1. Both products are also added into the area totals.
                            D_LoadQ = CDecSafty(frmMain.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_RoomArea)) * CDecSafty(frmMain.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_RoomHeight))
                            D_LoadQ = fRound_Cap(0, D_LoadQ)
                            frmMain.flexSelect.SetData(L_i, 9, D_LoadQ)

                            d_Room_EffectQ0 = d_Room_EffectQ0 + D_LoadQ

                            D_Capacity = CDecSafty(frmMain.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_RoomCapacity))
                            D_LoadQ = D_Capacity * CDecSafty(frmMain.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_VentCntAfter))
                            D_LoadQ = fRound_Cap(1, D_LoadQ)

                            frmMain.flexSelect.SetData(L_i, 14, D_LoadQ)

                            d_Kanki_EffectQ = d_Kanki_EffectQ + D_LoadQ


                            ' When EffectQ0 and EffectQ1 are both nonzero, column 17 is recomputed
                            ' only for rows with KikiFlg 13 and a nonzero DuctSw. The new value is
                            ' the side chosen by L_DuctSw2 times the factor GetEffect returns for
                            ' column 22. When either value is zero, column 17 copies column 18 or
                            ' column 16, picked by the same switch.
                            If CSngSafty(frmMain.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_EffectQ0)) <> 0 And CSngSafty(frmMain.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_EffectQ1)) <> 0 Then
                                System.Diagnostics.Debug.Print(frmMain.flexSelect(L_i, 38))
                                System.Diagnostics.Debug.Print(frmMain.flexSelect(L_i, 40))

                                If CIntSafty(frmMain.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_KikiFlg)) = 13 Then
                                    Dim strShLU As String
                                    Dim shunyu As Single
                                    Dim KEY As Int16
                                    Dim LU As Single

                                    strShLU = Trim(frmMain.flexSelect.GetData(L_i, 22))
                                    KEY = 0
                                    shunyu = 0
                                    LU = 0

                                    shunyu = GetEffect(strShLU, KEY)
                                    '↑からﾘｵﾝLU入手
                                    If CIntSafty(frmMain.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_DuctSw)) <> 0 Then
                                        If L_DuctSw2 = 0 Then
                                            LU = CSngSafty(frmMain.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_EffectQ1)) * shunyu
                                            ' Format returns a string that converts back to
                                            ' Single, so LU keeps two decimals; for example, 1.234
                                            ' becomes 1.23.
                                            LU = Format(LU, "0.00")

                                            frmMain.flexSelect(L_i, 17) = LU
                                        Else
                                            LU = CSngSafty(frmMain.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_EffectQ0)) * shunyu
                                            LU = Format(LU, "0.00")

                                            frmMain.flexSelect(L_i, 17) = LU
                                        End If
                                    End If
                                End If
                            Else
                                If L_DuctSw2 = 0 Then
                                    frmMain.flexSelect(L_i, 17) = frmMain.flexSelect(L_i, 18)
                                Else
                                    frmMain.flexSelect(L_i, 17) = frmMain.flexSelect(L_i, 16)
                                End If
                            End If

                            ' These are the area sums of EffectQ0, EffectQ and EffectQ1, and each
                            ' value passes through CdecMar2 before it is added.
                            d_Kanki_EffectQ0 = d_Kanki_EffectQ0 + CdecMar2(CDecSafty(frmMain.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_EffectQ0)))
                            d_Kanki_EffectQ2 = d_Kanki_EffectQ2 + CdecMar2(CDecSafty(frmMain.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_EffectQ)))
                            d_Kanki_EffectQ1 = d_Kanki_EffectQ1 + CdecMar2(CDecSafty(frmMain.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_EffectQ1)))

                    End Select
                End If

            Next

            ' Only area 1's totals are written to the grid. Row 1, column 7 gets the total floor
            ' area, and row 2, column 7 gets the floor area of non-"個別" rows. Row 2, columns 16–18
            ' get the three effect sums as two-decimal strings, stored as user data rather than as
            ' cell values.
            If intAreaNo = 1 Then
                frmMain.flexSelect(1, 7) = D_CapacityTotal

                frmMain.flexSelect(2, 7) = d_Room_EffectQ
                frmMain.flexSelect(2, 8) = " "

                frmMain.flexSelect.SetUserData(2, 16, Format(d_Kanki_EffectQ0, "0.00"))
                frmMain.flexSelect.SetUserData(2, 17, Format(d_Kanki_EffectQ2, "0.00"))
                frmMain.flexSelect.SetUserData(2, 18, Format(d_Kanki_EffectQ1, "0.00"))
            End If

            ' Area_Data is zero-based, so area n is stored at index n − 1. NeedQ and Capacity are
            ' read from cells (10,10) and (8,10) of that area's calculation grid. The result and
            ' count fields are reset to 0.
            Area_Data(intAreaNo - 1).NeedQ = frmMain.flexAreaCalcArea(intAreaNo)(10, 10)
            Area_Data(intAreaNo - 1).EffectQ = d_Kanki_EffectQ2
            Area_Data(intAreaNo - 1).Kekka_Kanki = 0
            Area_Data(intAreaNo - 1).KankiCnt0 = 0
            Area_Data(intAreaNo - 1).KankiCnt = 0

            Area_Data(intAreaNo - 1).Kekka_Kaisu = 0
            Area_Data(intAreaNo - 1).EffectQ0 = d_Kanki_EffectQ0
            Area_Data(intAreaNo - 1).EffectQ1 = d_Kanki_EffectQ1
            Area_Data(intAreaNo - 1).Kekka_InOut = 0
            Area_Data(intAreaNo - 1).Capacity = frmMain.flexAreaCalcArea(intAreaNo)(8, 10)

        Next

        ' This call runs only after every area's Area_Data entry has been filled.
        CalcEffectShown()
    End Sub

    ''' <summary>The areas' judgement from Area_Data, where a program shows it (006's 共用換気 判定); none here.</summary>
    Partial Private Sub CalcEffectShown()
    End Sub
End Module
