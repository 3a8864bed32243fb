' Fills three Excel report sheets from the grid flexEneCalcSheet, the grid flexSelect and several
' database tables. A first pass over the grid finds the row with the largest per-unit Q, the
' smallest effect value below 1, and the largest and smallest positive sensible heat. Those
' results set the category mark and the summary cells on the first sheet. Each grid row is then
' written as one table row on the second and third sheets, and the unused template rows below each
' table are deleted. Every cell write goes through xlsSheet and gXls_Row, so each ExSheetOpen call
' must succeed before its sheet is filled; a failed open returns False.
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Function Ene_Print(ByRef intSw As Short) As Boolean
        Dim strCHinban As String = ""
        Dim strTmpHinban As String
        Dim strMasterSyubetu As String
        Dim i As Short
        Dim max As Single
        Dim maxIdx As Short
        Dim intENEONE As Short

        Dim shtExcelBottom As Short
        Dim shtExcelEnd As Short
        Dim strARange As String
        Dim strInputKI As String
        Dim shtKugiri As Short
        Dim hikaku1 As Short
        Dim sngEffectHi1 As Single
        Dim sngSensibleHeatQ As Single
        Dim sngSensibleHeat1 As Single
        Dim sngSensibleHeat2 As Single
        Dim sngRunHi As Single
        Dim intDaisu As Short
        Dim strBukken As String
        Dim dHi As Decimal
        Dim dRi As Decimal
        Dim DPower As Decimal
        Dim DQ As Decimal
        Dim dWork As Decimal
        Dim Deff As Decimal
        Dim dEnergy As Decimal
        Dim intHikakuA As Integer
        Dim intHikakuB As Integer
        Dim intHikakuC As Integer

        Dim intKikiType_0 As Short
        Dim Seq As Short
        Dim Buzaiid As Integer
        Dim intRow As Short

        Dim FlgC As Short '0=該当なし 1=該当あり

        Dim SKikiFlg As Integer

        ' Seeds for the first scan: max starts at -1 so the first row's per-unit Q always wins,
        ' sngEffectHi1 starts at 1 so only effects below 1 can lower it, and sngSensibleHeat2
        ' starts at 9999, which later means no positive sensible heat was found.
        max = -1
        maxIdx = 0
        sngEffectHi1 = 1
        sngSensibleHeat1 = 0
        sngSensibleHeat2 = 9999
        Seq = 0
        SKikiFlg = 0
        sngRunHi = 0
        sngSensibleHeatQ = 0
        '省エネ機種 タイプ なしクリア
        intDaisu = 0
        strMasterSyubetu = ""
        strBukken = ""
        strBukken = getKaisyaNamePQ() '	kaisya name
        Dim ent = 1
        '機種構成-シートの機種数分ループ
        For Seq = ent To flexEneCalcSheet.Rows.Count - 1
            sngSensibleHeatQ = CSngSafty(flexEneCalcSheet(Seq, EneIndex.Q))
            intDaisu = CIntSafty(flexEneCalcSheet(Seq, EneIndex.Daisu))
            '台数取得
            If (intDaisu < 1) Then intDaisu = 1
            ' Q is compared per unit: a row with Q 10 and Daisu 2 scores 5. A Daisu of 0 or less
            ' counts as 1, which also keeps the division away from zero.
            sngSensibleHeatQ = sngSensibleHeatQ / intDaisu

            '最大成績係数(最大成績係数で比較）
            If (sngSensibleHeatQ > max) Then
                max = sngSensibleHeatQ
                strCHinban = Trim(flexEneCalcSheet.Item(Seq, 0))
                maxIdx = Seq
            End If
            ' Effects of 0, 1 or below 0 are skipped. For effects 0.9 and 0.85 the result is 0.85;
            ' when none is below 1 it stays 1.
            If CSngSafty(flexEneCalcSheet(Seq, EneIndex.Effect)) > 0 And CSngSafty(flexEneCalcSheet(Seq, EneIndex.Effect)) <> 1 Then
                If CSngSafty(flexEneCalcSheet(Seq, EneIndex.Effect)) < sngEffectHi1 Then
                    sngEffectHi1 = CSngSafty(flexEneCalcSheet(Seq, EneIndex.Effect))
                End If
            End If
            ' Largest sensible heat; because the seed is 0, only values above 0 are kept.
            If CSngSafty(flexEneCalcSheet(Seq, EneIndex.SensibleHeat)) > sngSensibleHeat1 Then
                sngSensibleHeat1 = CSngSafty(flexEneCalcSheet(Seq, EneIndex.SensibleHeat))
            End If
            ' Smallest positive sensible heat; zeros are ignored so a row without the value cannot
            ' pull the minimum down to zero.
            If CSngSafty(flexEneCalcSheet(Seq, EneIndex.SensibleHeat)) > 0 Then
                If CSngSafty(flexEneCalcSheet(Seq, EneIndex.SensibleHeat)) < sngSensibleHeat2 Then
                    sngSensibleHeat2 = CSngSafty(flexEneCalcSheet(Seq, EneIndex.SensibleHeat))
                End If

            End If
        Next

        '---------------------------
        intHikakuB = 4
        intHikakuA = 3
        intHikakuC = 2

        ' Errors raised from here on jump to err_; the scan above runs before this handler is set.
        On Error GoTo err_

        Ene_Print = False
        Dim strKenmei As String = ""
        ' Only the first tblBukken row is read. With no rows, strKenmei stays empty and the name
        ' cells get an empty value.
        gcmd.CommandText = "select * from tblBukken"
        gdbRD = gcmd.ExecuteReader
        '2009/01/19 物件名称の取得 start
        If gdbRD.HasRows = False Then
        Else
            While gdbRD.Read = True
                strKenmei = gdbRD("Kenmei").ToString
                Exit While
            End While
        End If
        gdbRD.Close()
        '2009/01/19 物件名称の取得 End
        If mintENEONE_A = 0 Then
            If Not ExSheetOpen("B" & "省エネ表紙", "BB" & "省エネ表紙") Then
                Exit Function
            End If
        Else
            If Not ExSheetOpen("B" & "省エネ表紙", "省エネ表紙") Then
                Exit Function
            End If
        End If


        ' VerNo and KanriNo go to column 11 on this sheet and to column 10 on the other two.
        gXls_Row = 1
        xlsSheet.cells(gXls_Row, 11) = L_W.VerNo

        gXls_Row = 2
        xlsSheet.cells(gXls_Row, 11) = L_W.KanriNo

        gXls_Row = 6
        xlsSheet.cells(gXls_Row, 3) = strKenmei
        '-----------------------
        SKikiFlg = GetKikiFlg_N(strCHinban)
        intENEONE = GetEsysNo(SKikiFlg)
        Select Case intENEONE
            Case 1, 11

                gXls_Row = 11
            Case 2

                gXls_Row = 12
            Case 3
                gXls_Row = 13
            Case 4

                gXls_Row = 14

            Case Else

                gXls_Row = 999
        End Select
        ' Categories 2 and 4 may move to another row, but only when no unit passes IsSizen_All.
        ' Plans below 50 check column 22 of flexSelect from row 3; other plans check tblHinbanD
        ' rows whose Syu is not 2.
        Select Case intENEONE
            Case 2, 4 '空調機の時

                Dim FlgOK As Short = 0
                If L_W.PlanNo < 50 Then
                    For intRow = 3 To flexSelect.Rows.Count - 1
                        strTmpHinban = Trim(flexSelect.Item(intRow, 22))
                        SKikiFlg = GetKikiFlg_N(strTmpHinban)
                        If IsSizen_All(SKikiFlg) = 1 Then  '全熱交換器
                            FlgOK = 1
                            Exit For
                        End If

                    Next
                Else

                    'ＲＣＰの時、全熱交換器を含むか？

                    gcmd.CommandText = "select * from tblHinbanD  WHERE Syu<>2 order by ZumenID,HontID"
                    gdbRD = gcmd.ExecuteReader
                    If gdbRD.HasRows = False Then
                    Else
                        While gdbRD.Read = True
                            strTmpHinban = gdbRD("Hinban").ToString
                            SKikiFlg = GetKikiFlg_N(strTmpHinban)
                            If IsSizen_All(SKikiFlg) = 1 Then  '全熱交換器
                                FlgOK = 1
                                Exit While
                            End If

                        End While
                    End If
                    gdbRD.Close()

                End If

                If FlgOK <> 1 Then '全熱交換器　含む時は、描画しない。

                    Dim inhou As Int16 = 0
                    Dim outhou As Int16 = 0
                    Dim spcFlg_N As Int16 = 0

                    ' Each grid row's GetInOut result is collected: 1 sets outhou and 2 sets
                    ' inhou. Flags are never cleared, so one unit of a kind is enough.
                    For Seq = 1 To flexEneCalcSheet.Rows.Count - 1
                        strTmpHinban = Trim(flexEneCalcSheet(Seq, 0))
                        SKikiFlg = GetKikiFlg_N(strTmpHinban)     '部材IDの取得
                        spcFlg_N = GetInOut(SKikiFlg)
                        Select Case spcFlg_N
                            Case 1
                                outhou = 1
                            Case 2
                                inhou = 1
                            Case 3
                            Case Else
                        End Select

                    Next

                    ' The top row's QOut decides which flag counts: QOut above 0 needs outhou,
                    ' otherwise inhou is needed. When the flag is set, category 2 moves from row
                    ' 12 to 11 and category 4 from row 14 to 13. For example, QOut 0 with one
                    ' GetInOut result of 2 marks row 11 for category 2.
                    If CSngSafty(flexEneCalcSheet(maxIdx, EneIndex.QOut)) > 0 Then
                        If outhou = 1 Then
                            If intENEONE = 2 Then
                                gXls_Row = 11
                            ElseIf intENEONE = 4 Then
                                gXls_Row = 13
                            End If
                        End If
                    Else
                        If inhou = 1 Then
                            If intENEONE = 2 Then
                                gXls_Row = 11
                            ElseIf intENEONE = 4 Then
                                gXls_Row = 13
                            End If
                        End If
                    End If
                End If

        End Select
        ' Row 999 leaves no mark. Otherwise column 5 of the marked row is read back as
        ' strMasterSyubetu, which goes to row 12 of the third sheet.
        If gXls_Row <> 999 Then '20090419暫定対応
            xlsSheet.cells(gXls_Row, 4) = "●"
            strMasterSyubetu = xlsSheet.cells(gXls_Row, 5).value
        End If

        gXls_Row = 17
        xlsSheet.cells(gXls_Row, 4) = "●"

        gXls_Row = 19
        ' Rows 19 and 20 show msngRunSummary and msngCalcS with two decimals.
        xlsSheet.cells(gXls_Row, 6) = Format(msngRunSummary, "0.00")
        gXls_Row = 20
        xlsSheet.cells(gXls_Row, 6) = Format(msngCalcS, "0.00")

        gXls_Row = 22
        '2014/02/14 修正 Start
        If (mintNONPowHi = 1) Then
        Else
            sngRunHi = fRound(msngPowHi, 2, 1)  'ENEシートはＣ２の（計算）の値で、端数が表示されるため。
            xlsSheet.cells(gXls_Row, 6) = Format(sngRunHi, "0.00")
        End If


        gXls_Row = 25
        Dim sngroomarea As Single = 0
        Dim STYPE_0 As Short = 0
        Dim sngventiraion As Single = 0    '換気回数
        sngventiraion = 0
        ' The highest Ventilation among rooms whose area is above 0 or whose KikiType_0 is 1 goes
        ' to row 25. With no qualifying room, 0.0 is shown.
        gcmd.CommandText = "select * from tblRoom ORDER BY SeqNumber"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
        Else
            While gdbRD.Read = True
                sngroomarea = CSngSafty(gdbRD("RoomArea").ToString)
                '具体化の修正「機種タイプは－以外有効とする 」（人感センサー無視する）
                STYPE_0 = CIntSafty(gdbRD("KikiType_0").ToString)
                If (sngroomarea > 0 Or STYPE_0 = 1) Then
                    If sngventiraion < CSngSafty(gdbRD("Ventilation").ToString) Then
                        sngventiraion = CSngSafty(gdbRD("Ventilation").ToString)
                    End If
                End If
            End While
        End If
        gdbRD.Close()

        xlsSheet.cells(gXls_Row, 6) = Format(sngventiraion, "0.0")
        gXls_Row = 28
        ' Row 28 gets the smallest effect from the first scan, or 1.00 when none was below 1.
        xlsSheet.cells(gXls_Row, 6) = Format(sngEffectHi1, "0.00")

        gXls_Row = 34
        '最大顕熱
        If sngSensibleHeat1 > 0 Then
            xlsSheet.cells(gXls_Row, 6) = Format(sngSensibleHeat1, "0")
        End If
        gXls_Row = 36
        '最小顕熱　エアコンは対象外
        If sngSensibleHeat2 < 9999 Then '各機にセットされていない
            xlsSheet.cells(gXls_Row, 6) = Format(sngSensibleHeat2, "0")
        End If

        ' FlgPQU stays -1 for plans below 50. For other plans it ends as 1 only when at least one
        ' row has positive sensible heat and every such row passes all three checks below. The
        ' first row that fails sets it to 0 and jumps to Lnexitpq.
        Dim FlgPQU As Short = -1
        FlgC = 0
        Buzaiid = 0

        If L_W.PlanNo < 50 Then
        Else
            '   FlgPQU = 0:excel display
            '   FlgPQU = 1:U

            For Seq = ent To flexEneCalcSheet.Rows.Count - 1
                ' Rows without positive sensible heat are not checked.
                If CSngSafty(flexEneCalcSheet.Item(Seq, EneIndex.SensibleHeat)) > 0 Then
                    FlgC = 0
                    strTmpHinban = Trim(flexEneCalcSheet(Seq, 0))
                    SKikiFlg = GetKikiFlg_N(strTmpHinban)
                    '
                    '検索条件で記号に該当がない場合のメッセージ出力
                    '■主要機器表省エネ対象外(10系)
                    '
                    gcmdMst.CommandText = "select * from MstHinS10 ORDER BY MIN_KikiFlg_N"
                    gdbRDMst = gcmdMst.ExecuteReader
                    If gdbRDMst.HasRows = False Then
                    Else
                        While gdbRDMst.Read = True
                            ' The row passes this check when its flag lies inside the
                            ' MIN_KikiFlg_N to MAX_KikiFlg_N range of any MstHinS10 row, bounds
                            ' included. An empty table means no match.
                            If SKikiFlg >= CLngSafty(gdbRDMst("MIN_KikiFlg_N")) And SKikiFlg <= CLngSafty(gdbRDMst("MAX_KikiFlg_N")) Then
                                FlgC = 1
                                Exit While
                            End If

                        End While
                    End If
                    gdbRDMst.Close()
                    '2018/10/18 変更後：該当なしの場合は全て非表示
                    If (FlgC = 0) Then
                        FlgPQU = 0 '出力しない
                        GoTo Lnexitpq
                    End If
                    ' FlgC is reused here: from this point, 1 means the part has a connection that
                    ' fails the row.
                    FlgC = 0
                    '機器記号で検索-end
                    Buzaiid = CLngSafty(flexEneCalcSheet.Item(Seq, EneIndex.BuzaiID)) '部材ID
                    gcmd.CommandText = "SELECT * FROM tblPointD WHERE BuzaiID=" & Buzaiid & " AND SR='WC' ORDER BY BuzaiID,SubNo"
                    gdbRD = gcmd.ExecuteReader
                    If gdbRD.HasRows = False Then
                    Else
                        While gdbRD.Read = True
                            ' An AiteBuzaiID of 0 or 9999 is skipped. The first WC point with any
                            ' other partner ID sets FlgC and ends the scan.
                            Select Case CLngSafty(gdbRD("AiteBuzaiID").ToString)
                                Case 0, 9999  '通常
                                    Continue While
                                Case Else  '経路計算 1通過
                            End Select
                            FlgC = 1
                            Exit While
                        End While
                    End If
                    gdbRD.Close()
                    If FlgC = 1 Then        '２次回路計算
                        '---出力しない
                        FlgPQU = 0
                        GoTo Lnexitpq
                    End If

                    ' ２次側の最大流量が、「郡の仕様」を超えているかどうか。

                    Dim ptmax2 As Single = 0
                    Dim pkmax2 As Single = 0
                    Dim ptmax As Single = 0
                    Dim pkmax As Single = 0 '水量なしとする
                    FlgC = 0

                    Buzaiid = CLngSafty(flexEneCalcSheet(Seq, EneIndex.BuzaiID)) '部材ID
                    ' After this call, ptmax2 and pkmax2 are compared with RAQ1 and SAQ1 from the
                    ' first tblHinbanD row that has the same BuzaiID.
                    Call GetPqPointEA2(strTmpHinban, Buzaiid, ptmax2, pkmax2)

                    '---sys.dbの設定
                    gcmd.CommandText = "SELECT * FROM tblHinbanD WHERE BuzaiID=" & Buzaiid & " ORDER BY BuzaiID"
                    gdbRD = gcmd.ExecuteReader
                    If gdbRD.HasRows = False Then
                    Else
                        While gdbRD.Read = True
                            ptmax = CSngSafty(gdbRD("RAQ1").ToString)
                            pkmax = CSngSafty(gdbRD("SAQ1").ToString)
                            Exit While
                        End While
                    End If
                    gdbRD.Close()
                    ' With no tblHinbanD row for the part, both limits stay 0, so any positive
                    ' value from GetPqPointEA2 fails the row.
                    If ptmax2 > ptmax Or pkmax2 > pkmax Then
                        FlgPQU = 0 '出力しない
                        GoTo Lnexitpq
                    End If
                    FlgPQU = 1
                End If

            Next
        End If
Lnexitpq:

        ' If both sentinels are untouched, no row had positive sensible heat. Rows 39 and 42 are
        ' then blanked in columns 6 and 7, whatever FlgPQU holds.
        If sngSensibleHeat1 = 0 And sngSensibleHeat2 = 9999 Then
            gXls_Row = 39
            xlsSheet.cells(gXls_Row, 6) = ""
            xlsSheet.cells(gXls_Row, 7) = ""

            gXls_Row = 42
            xlsSheet.cells(gXls_Row, 6) = ""
            xlsSheet.cells(gXls_Row, 7) = ""
        Else
            ' Only a passing result writes 1.00. A FlgPQU of 0 or -1 leaves these template cells
            ' as they are.
            If FlgPQU = 1 Then
                gXls_Row = 39
                xlsSheet.cells(gXls_Row, 6) = Format(FlgPQU, "0.00")
                xlsSheet.cells(gXls_Row, 7) = "" '＊が反転する

                gXls_Row = 42
                xlsSheet.cells(gXls_Row, 6) = Format(FlgPQU, "0.00")
                xlsSheet.cells(gXls_Row, 7) = "" '＊が反転する
            End If
        End If
        gXls_Row = 55
        xlsSheet.cells(gXls_Row, 11) = strBukken

        If mintENEONE_A = 0 Then
            If Not ExSheetOpen("B" & "省エネ内訳", "BB" & "省エネ内訳") Then
                Exit Function
            End If
        Else
            If Not ExSheetOpen("B" & "省エネ内訳", "省エネ内訳") Then
                Exit Function
            End If
        End If


        gXls_Row = 1
        xlsSheet.cells(gXls_Row, 10) = L_W.VerNo

        gXls_Row = 2
        xlsSheet.cells(gXls_Row, 10) = L_W.KanriNo

        gXls_Row = 6
        xlsSheet.cells(gXls_Row, 4) = strKenmei


        gXls_Row = 9
        xlsSheet.cells(gXls_Row, 4) = L_W.Hz & "Hz"

        '機器記号表の最後の行
        shtExcelBottom = 12
        '------- 機器記号表の開始行 ----------
        i = 311 '1行目の行
        ' The value just set in i is used only as the bottom row of the range deleted after the
        ' loop.
        hikaku1 = 311
        strInputKI = ""
        ' Starting one row above 12 lets the loop increment first, so grid row 1 lands on sheet
        ' row 12 and each later grid row takes the next sheet row.
        gXls_Row = shtExcelBottom - 1

        For Seq = ent To flexEneCalcSheet.Rows.Count - 1
            gXls_Row = gXls_Row + 1

            strInputKI = GetHinban_P(Trim(flexEneCalcSheet.Item(Seq, 0)))
            xlsSheet.cells(gXls_Row, 2) = strInputKI
            xlsSheet.cells(gXls_Row, 3) = Format(CIntSafty(flexEneCalcSheet.Item(Seq, EneIndex.Daisu)), "0")
            '定格電力[kW]
            xlsSheet.cells(gXls_Row, 4) = Format(CSngSafty(flexEneCalcSheet.Item(Seq, EneIndex.Power)), "0.00")
            '冷房[kW]
            If CSngSafty(flexEneCalcSheet.Item(Seq, EneIndex.Q)) = 0 Then
                ' In the Q, run ratio and sensible heat columns, a zero value shows a padded dash
                ' instead of 0.00.
                xlsSheet.cells(gXls_Row, 5) = "        -"
            Else
                xlsSheet.cells(gXls_Row, 5) = Format(CSngSafty(flexEneCalcSheet.Item(Seq, EneIndex.Q)), "0.00")
            End If

            If CSngSafty(flexEneCalcSheet.Item(Seq, EneIndex.RunHi)) = 0 Then
                xlsSheet.cells(gXls_Row, 6) = "        -"
            Else
                sngRunHi = CdecROUNDUP3(CDECSafty(flexEneCalcSheet.Item(Seq, EneIndex.RunHi)))
                xlsSheet.cells(gXls_Row, 6) = Format(sngRunHi, "0.00")
            End If
            '冷房性能率[%]
            If CSngSafty(flexEneCalcSheet.Item(Seq, EneIndex.Effect)) = 0 Or CSngSafty(flexEneCalcSheet.Item(Seq, EneIndex.Effect)) = 1 Then
                ' On this sheet an effect of 0 or 1 prints as 1.00; the third sheet shows a dash
                ' instead.
                xlsSheet.cells(gXls_Row, 7) = Format(1, "0.00")
            Else
                xlsSheet.cells(gXls_Row, 7) = Format(CSngSafty(flexEneCalcSheet.Item(Seq, EneIndex.Effect)), "0.00")
            End If

            If CSngSafty(flexEneCalcSheet.Item(Seq, EneIndex.SensibleHeat)) = 0 Then
                xlsSheet.cells(gXls_Row, 8) = "        -"
            Else
                xlsSheet.cells(gXls_Row, 8) = Format(CSngSafty(flexEneCalcSheet.Item(Seq, EneIndex.SensibleHeat)), "0.00")
            End If
            '台数
            If CIntSafty(flexEneCalcSheet.Item(Seq, EneIndex.D_Cnt)) = 0 Then
                ' A D_Cnt of 0 prints a dash. Otherwise grid column 9 is printed with a 口 suffix.
                xlsSheet.cells(gXls_Row, 9) = "－"
            Else
                xlsSheet.cells(gXls_Row, 9) = Trim(flexEneCalcSheet.Item(Seq, 9)) & "口"
            End If
            '冷媒配管
            xlsSheet.cells(gXls_Row, 10) = Trim(flexEneCalcSheet.Item(Seq, 10))

        Next

        ' shtExcelEnd is the last sheet row written; with no data rows it stays 11.
        shtExcelEnd = gXls_Row
        '-------------------------

        gXls_Row = 329

        ' Row 329 lies below i (311), so this write is outside the range deleted next.
        xlsSheet.cells(gXls_Row, 10) = strBukken

        shtKugiri = 0
        ' Template rows from shtKugiri down to row i are deleted. Five grid rows end at row 16, so
        ' A34:J311 goes and rows up to 33 stay; thirty rows end at row 41, so A42:J311 goes.
        If shtExcelEnd <= 33 Then
            shtKugiri = 34
        Else
            shtKugiri = shtExcelEnd + 1
        End If

        strARange = ""
        strARange = "A" & Trim(Str(shtKugiri)) & ":" & "J" & Trim(Str(i))
        xlsSheet.range(strARange).Delete()

        '------------------------ 機器記号 end

        '省エネルギー計算
        If mintENEONE_B = 0 Then
            ' mintENEONE_B selects the sheet name here, separately from mintENEONE_A.
            If Not ExSheetOpen("B" & "省エネ（仕様基準）", "BB" & "省エネ（仕様基準）") Then
                Exit Function
            End If
        Else
            If Not ExSheetOpen("B" & "省エネ（仕様基準）", "省エネ（仕様基準）") Then
                Exit Function
            End If
        End If


        gXls_Row = 1

        xlsSheet.cells(gXls_Row, 10) = L_W.VerNo

        gXls_Row = 2

        xlsSheet.cells(gXls_Row, 10) = L_W.KanriNo

        gXls_Row = 10
        xlsSheet.cells(gXls_Row, 4) = strKenmei
        gXls_Row = 12
        xlsSheet.cells(gXls_Row, 4) = strMasterSyubetu
        gXls_Row = 14
        xlsSheet.cells(gXls_Row, 4) = L_W.Hz & "Hz"

        ' Same table layout as the second sheet, but the first data row is 19 and the delete range
        ' ends at row 318, held in i.
        shtExcelBottom = 19
        '------- 機器記号表の開始行 ----------
        i = 318
        hikaku1 = 318
        strInputKI = ""
        DPower = 0
        Deff = 0
        dEnergy = 0
        DQ = 0
        dWork = 0
        intKikiType_0 = 0
        dHi = 0
        dRi = 0
        ' -1 は 見出しを取り出す為

        gXls_Row = shtExcelBottom - 1

        '0行目は行タイトルの為
        For Seq = ent To flexEneCalcSheet.Rows.Count - 1
            gXls_Row = gXls_Row + 1

            strInputKI = GetHinban_P(Trim(flexEneCalcSheet.Item(Seq, 0)))
            xlsSheet.cells(gXls_Row, 2) = strInputKI
            'entpalty'enthalpy
            intKikiType_0 = GetS23_Flg(Trim(flexEneCalcSheet.Item(Seq, 0)))

            xlsSheet.cells(gXls_Row, 3) = Format(CIntSafty(flexEneCalcSheet.Item(Seq, EneIndex.Daisu)), "0")
            xlsSheet.cells(gXls_Row, 4) = Format(CSngSafty(flexEneCalcSheet.Item(Seq, EneIndex.Power)), "0.00")
            If CSngSafty(flexEneCalcSheet.Item(Seq, EneIndex.Q)) = 0 Then
                xlsSheet.cells(gXls_Row, 5) = "        -"  '0表示
            Else
                xlsSheet.cells(gXls_Row, 5) = Format(CSngSafty(flexEneCalcSheet.Item(Seq, EneIndex.Q)), "0.00")
            End If

            If CSngSafty(flexEneCalcSheet.Item(Seq, EneIndex.RunHi)) = 0 Then
                xlsSheet.cells(gXls_Row, 6) = "        -" '0表示

            Else
                ' Rows where GetS23_Flg returns 1 show a dash for the run ratio. Their column 8
                ' value is worked out from Power and Q instead.
                If intKikiType_0 = 1 Then
                    xlsSheet.cells(gXls_Row, 6) = "        -" '0表示
                Else
                    sngRunHi = CdecROUNDUP3(CDECSafty(flexEneCalcSheet.Item(Seq, EneIndex.RunHi)))
                    xlsSheet.cells(gXls_Row, 6) = Format(sngRunHi, "0.00")
                End If

            End If
            ' Here an effect of 0 or 1 prints a dash, unlike the 1.00 on the second sheet.
            If CSngSafty(flexEneCalcSheet.Item(Seq, EneIndex.Effect)) = 0 Or CSngSafty(flexEneCalcSheet.Item(Seq, EneIndex.Effect)) = 1 Then
                xlsSheet.cells(gXls_Row, 7) = "        -"  '0表示
            Else
                xlsSheet.cells(gXls_Row, 7) = Format(CSngSafty(flexEneCalcSheet.Item(Seq, EneIndex.Effect)), "0.00")
            End If

            ' Column 8 is keyed on RunHi being nonzero, even for type 1 rows whose value comes
            ' from other columns.
            If CSngSafty(flexEneCalcSheet.Item(Seq, EneIndex.RunHi)) = 0 Then
                xlsSheet.cells(gXls_Row, 8) = "        -" '0表示
            Else
                If intKikiType_0 = 1 Then
                    dHi = CDECSafty(flexEneCalcSheet.Item(Seq, EneIndex.Power))
                    dRi = CDECSafty(flexEneCalcSheet.Item(Seq, EneIndex.Q))
                    If CSngSafty(flexEneCalcSheet.Item(Seq, EneIndex.Effect)) = 0 Or CSngSafty(flexEneCalcSheet.Item(Seq, EneIndex.Effect)) = 1 Then
                        Deff = 1
                    Else
                        Deff = CDECSafty(flexEneCalcSheet.Item(Seq, EneIndex.Effect))
                    End If

                    If dRi = 0 Then
                        xlsSheet.cells(gXls_Row, 8) = "        -"
                    Else
                        ' Type 1 energy: Power 2 and Q 4 with effect 0 (taken as 1) give 2 / 4 / 1
                        ' = 0.5 before CdecROUNDUP3. A Q of 0 prints a dash, so the division never
                        ' sees zero.
                        dEnergy = (dHi / dRi) / Deff

                        dEnergy = CdecROUNDUP3(dEnergy)
                        xlsSheet.cells(gXls_Row, 8) = Format(dEnergy, "0.00")
                    End If
                Else
                    ' Other rows read back the values just written to columns 6 and 7, so the
                    ' energy uses the rounded run ratio. For example, 0.80 with effect 0.50 gives
                    ' 1.6 before CdecROUNDUP3. An effect of 0 or 1 uses 1, because column 7 holds
                    ' a dash in that case.
                    DPower = xlsSheet.cells(gXls_Row, 6).value
                    If CSngSafty(flexEneCalcSheet.Item(Seq, EneIndex.Effect)) = 0 Or CSngSafty(flexEneCalcSheet.Item(Seq, EneIndex.Effect)) = 1 Then
                        Deff = 1
                    Else
                        Deff = xlsSheet.cells(gXls_Row, 7).value
                    End If
                    dEnergy = DPower / Deff
                    dEnergy = CdecROUNDUP3(dEnergy)

                    xlsSheet.cells(gXls_Row, 8) = Format(dEnergy, "0.00")
                End If
            End If
            '台数
            If CIntSafty(flexEneCalcSheet.Item(Seq, EneIndex.D_Cnt)) = 0 Then
                xlsSheet.cells(gXls_Row, 9) = "－"
            Else
                xlsSheet.cells(gXls_Row, 9) = Trim(flexEneCalcSheet.Item(Seq, 9)) & "口"
            End If
            '冷媒配管
            xlsSheet.cells(gXls_Row, 10) = Trim(flexEneCalcSheet.Item(Seq, 10))

        Next

        shtExcelEnd = gXls_Row
        '-------------------------

        gXls_Row = 332

        ' Row 332 lies below i (318), so it is outside the deleted range.
        xlsSheet.cells(gXls_Row, 10) = strBukken

        shtKugiri = 0
        ' Rows up to 40 are kept here. Five grid rows (19 to 23) delete A41:J318, and thirty rows
        ' ending at row 48 delete A49:J318.
        If shtExcelEnd <= 40 Then
            shtKugiri = 41
        Else
            shtKugiri = shtExcelEnd + 1
        End If

        strARange = ""
        strARange = "A" & Trim(Str(shtKugiri)) & ":" & "J" & Trim(Str(i))
        xlsSheet.range(strARange).Delete()

        ' Reached once the last sheet is filled, including after errors that err_ resumed past.
        Ene_Print = True
        On Error GoTo 0
        Exit Function

err_:
        ' This one error code resumes at the next statement without calling ErrMsg. Other codes go
        ' to ErrMsg first, and the function then resumes at the next statement whatever ErrMsg
        ' returns.
        If Err.Number = -2147417851 Then
            On Error GoTo 0
            Resume Next
        End If
        If ErrMsg(Err.Number, "Ene_Print") Then
            On Error GoTo 0
            Resume Next
        End If
        On Error GoTo 0
        Resume Next

    End Function

End Class
