' Builds the rows of duct sheet B on frmMain from the system list flexSystem2, using flexBuzai as
' the lookup table for each row's location, area, type and floor label. Each included system row
' gets flow values, a notch text, a calculated Q scaled by the GetEffect factor, a floor code and
' its source row number. The DuctRASA setting read from tblBukken decides whether the RA or SA
' side feeds the calculated Q. The sheet is then trimmed, sorted by area and floor and given
' merged header cells, and addDuctKisyu is called. Option Strict Off lets Object grid cells be
' compared with strings and numbers directly.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Module basSetDuctA
    ''' <summary>
    ''' Fills duct sheet B from flexSystem2, one row per row that is not skipped. It starts at row 3
    ''' below the three header rows. Returns True only when the end is reached. Columns of flexSystem2 and
    ''' flexDuctB are taken by the part's HontaiIndex/DuctBIndex, so 007 (which links this file) fills its own layout.
    ''' </summary>
    Function ProcessPageInCalcDuct() As Boolean
        '機種選定ダクトA処理
        '2011/8
        'ここではダクトＡとダクトＢを作る

        Dim Edison As Decimal
        ' Scratch value reused for each flow read from the grid and for its product with Edison
        ' before formatting.
        Dim Q_A_SAQ_KINGAKU As Decimal
        Dim ArrayAndSyougai(8) As Decimal
        Dim i As Short
        Dim KikiType As Short
        Dim _RASA As Short
        Dim BuzaiROW As Short
        Dim HontaiNo As Short
        Dim KyumeiNoNum As Short
        Dim KyumeiNo As Short
        Dim DuctRASA As Short
        Dim floorNO As Short
        Dim QfoundRow As Short
        Dim BfoundRow As Short
        Dim HzSW As Short
        Dim RhiNotch As Short
        Dim FanNotch As Short
        Dim RlowNotch As Short
        Dim SlowNotch As Short
        Dim NotchStr As String
        Dim intGyoumu12 As Short
        Dim OkRow As Short
        Dim OkBuzddai As Short
        Dim OkBuzai As Short
        Dim HinbanByouki3 As Integer

        Dim BASYO, EdisonBukken, SyouhinSetForDuct, KyumeiDuct As String
        Dim KYUMEI As String = ""

        Dim sumcalcQ1_A As Decimal
        Dim sumcalcQ1_C As Decimal
        Dim sumcalcQ1_B As Decimal
        Dim IFKUMI As Short
        Dim IFToColNo As Short
        Dim IFBUZAItoROWNO As Short
        Dim ChkRow As Short
        Dim intBuzaiID As Short
        Dim HontaiNAME As String
        Dim CellComment As String

        Dim Ccell As CellRange

        _RASA = 0
        KikiType = 0
        BASYO = ""
        KyumeiDuct = ""
        KyumeiNoNum = 0
        KyumeiNo = 0

        ProcessPageInCalcDuct = False

        ' The sheet controls are initialised and duct sheet A is refreshed from the current grids
        ' before any row of sheet B is written.
        Call InitSheetControl()

        'ダクト機種選定部に現在のFLEX内容をコピーする　20141120
        SetFlexDuctA(0)

        ' Errors while opening or reading tblBukken are ignored; On Error GoTo 0 below restores
        ' normal error raising for the rest of the function.
        On Error Resume Next

        gcmd.CommandText = "select * from tblBukken"
        gdbRD = gcmd.ExecuteReader()  'SQL実行、読込レコードセット送出

        ' DuctRASA ends with the value from the last record read. A NULL field gives 1, and with
        ' no records it keeps its default 0, which sends every row down the SA branch below.
        If gdbRD.HasRows = True Then
            Do While gdbRD.Read()           '１レコード読込・・・終端の場合 False を返す
                If IsDBNull(gdbRD("DuctRASA")) = True Then
                    DuctRASA = 1
                Else
                    DuctRASA = CShort(gdbRD("DuctRASA"))
                End If
            Loop
        End If
        gdbRD.Close()
        On Error GoTo 0

        'ダクトＢの現場列にコピーする範囲
        BfoundRow = 3
        ' Rows 0 to 2 are headers and row 3 is the first data row. BfoundRow points at the next
        ' row to fill, and the grid is kept at least one row longer than that.
        frmMain.flexDuctB.Rows.Count = 4

        'システムリストの行を基にデータを集める

        For QfoundRow = 1 To frmMain.flexSystem2.Rows.Count - 1

            '工事区分が２以上は計算しないコード 20120705   2016/07/28 計算しないという並び順を入れる
            If frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.Kobetu) = 1 Then
                '何もしない
            ElseIf frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.Syu) = "局所" Or frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.Kobetu) = 2 Then
                '何もしない
            ElseIf frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.Syu) = "空調" Or frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.Kobetu) = 2 Then
                '何もしない
            ElseIf frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.Syu) = "循環" Or frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.Kobetu) = 2 Then
                '何もしない
            ElseIf frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.Syu) = "PAC" Or frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.Kobetu) = 2 Then
                '何もしない
            ElseIf frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.Syu) = "*局所" Then
                '2016/07/28追加
                '何もしない
            Else
                ' Reached only for rows whose Kobetu is neither 1 nor 2 and whose Syu is none of
                ' 局所, 空調, 循環, PAC or *局所. Row 0 of flexSystem2 is never read.
                EdisonBukken = ""
                KYUMEI = ""
                ' Defaults used when no flexBuzai row matches: type 51 gives location 共用1 and area
                ' 1.
                BASYO = "共用1"
                KikiType = 51
                _RASA = 1
                ' Linear search for the first flexBuzai row whose column 2 equals this row's
                ' BuzaiID. In that row, column 12 is the floor label, column 13 is KYUMEI, column
                ' 24 is the area and column 25 is the type.
                For BuzaiROW = 1 To frmMain.flexBuzai.Rows.Count - 1
                    If frmMain.flexBuzai.Item(BuzaiROW, 2) = frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.BuzaiID) Then
                        EdisonBukken = frmMain.flexBuzai.Item(BuzaiROW, 12)
                        KYUMEI = frmMain.flexBuzai.Item(BuzaiROW, 13)
                        KikiType = frmMain.flexBuzai.Item(BuzaiROW, 25)
                        ' Types below 50 are raised to 51, so the location suffix KikiType - 50 is
                        ' at least 1; type 53 gives 共用3.
                        If KikiType < 50 Then
                            KikiType = 51
                        End If
                        _RASA = frmMain.flexBuzai.Item(BuzaiROW, 24)
                        BASYO = "共用" & CStr(KikiType - 50)
                        Exit For
                    End If
                Next BuzaiROW

                ' The floor label is written even when empty, and it is matched against the floor
                ' codes further down.
                frmMain.flexDuctB.Item(BfoundRow, 1) = EdisonBukken

                ' When the loop ends without Exit For, BuzaiROW equals Rows.Count, one past the
                ' last row, so this test means no match. The defaults are then re-applied and the
                ' RoomID cell is not written.
                If BuzaiROW > (frmMain.flexBuzai.Rows.Count - 1) Then
                    KikiType = 51
                    _RASA = 1
                    BASYO = "共用" & CStr(KikiType - 50)
                Else
                    frmMain.flexDuctB.Item(BfoundRow, DuctBIndex.mcintDuctB_RoomID) = frmMain.flexBuzai.Item(BuzaiROW, 14)
                End If
                frmMain.flexDuctB.Item(BfoundRow, 0) = BASYO '機器設置場所
                frmMain.flexDuctB.Item(BfoundRow, DuctBIndex.mcintDuctB_AreaNo) = _RASA
                frmMain.flexDuctB.Item(BfoundRow, DuctBIndex.mcintDuctB_ApplyKbnCode) = KikiType
                ' Column 1 of flexSystem2 holds the product set, which is the key for GetEffect,
                ' the KikiFlg lookups and the notch lists, and it is shown in column 3 of sheet B.
                SyouhinSetForDuct = frmMain.flexSystem2.Item(QfoundRow, 1)

                frmMain.flexDuctB.Item(BfoundRow, 3) = SyouhinSetForDuct

                Edison = 1
                HontaiNo = 0
                HontaiNo = CIntSafty(frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.HontID))
                ' Edison is set here, before the DuctRASA branch, so both branches have a
                ' multiplier even when intGyoumu12 is not 1.
                Edison = GetEffect(SyouhinSetForDuct, HontaiNo)
                Q_A_SAQ_KINGAKU = CDecSafty(frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.SAQ1))    '基準静圧値の取得
                ' InQ and OutQ first receive SAQ1 and RAQ1 with two decimals. For the equipment
                ' types handled further down, they are replaced by the GetNonDuctQ results.
                frmMain.flexDuctB.Item(BfoundRow, DuctBIndex.mcintDuctB_InQ) = Format(Q_A_SAQ_KINGAKU, "0.00")
                Q_A_SAQ_KINGAKU = CDecSafty(frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.RAQ1))    '基準静圧値の取得
                frmMain.flexDuctB.Item(BfoundRow, DuctBIndex.mcintDuctB_OutQ) = Format(Q_A_SAQ_KINGAKU, "0.00")

                OkRow = 0
                OkBuzddai = 0
                OkBuzai = OkRow
                intGyoumu12 = basKikiFlg_N.IsGyoumu12(basSetData.GetKikiFlg_N(SyouhinSetForDuct))
                ' DuctRASA 1 bases CalcQ on RAQ1, and any other value bases it on SAQ1, each
                ' multiplied by Edison; for example, RAQ1 150 with Edison 2 is written as 300.00.
                If DuctRASA = 1 Then
                    If intGyoumu12 = 1 Then
                        OkRow = 0
                        OkBuzddai = frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.RASelectNotch)
                        Edison = GetEffect(SyouhinSetForDuct, HontaiNo)
                    End If
                    Q_A_SAQ_KINGAKU = CDecSafty(frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.RAQ1))    '基準静圧値の取得
                    Q_A_SAQ_KINGAKU = Q_A_SAQ_KINGAKU * Edison '機器の台数と静圧範囲の掛け算
                    frmMain.flexDuctB.Item(BfoundRow, DuctBIndex.mcintDuctB_CalcQ) = Format(Q_A_SAQ_KINGAKU, "0.00")

                    OkRow = OkBuzai
                Else
                    If intGyoumu12 = 1 Then
                        OkRow = 1
                        OkBuzddai = frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.SASelectNotch)
                        Edison = GetEffect(SyouhinSetForDuct, HontaiNo)
                    End If
                    Q_A_SAQ_KINGAKU = CDecSafty(frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.SAQ1))    '基準静圧値の取得
                    Q_A_SAQ_KINGAKU = Q_A_SAQ_KINGAKU * Edison '機器の台数と静圧範囲の掛け算
                    frmMain.flexDuctB.Item(BfoundRow, DuctBIndex.mcintDuctB_CalcQ) = Format(Q_A_SAQ_KINGAKU, "0.00")
                    OkRow = OkBuzai
                End If

                ' A NotchType of zero or below skips all notch text for this row.
                RhiNotch = frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.NotchType)      '強運転時のノッチをセット
                HzSW = frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.SelectNotch)    '50Hz 60Hz SWの取得
                ' A zero switch is treated as 1 so that the later index HzSW - 1 is 0 rather than
                ' -1.
                If HzSW = 0 Then
                    HzSW = 1 '50Hz60Hz SW 未設定時の対応
                End If

                If RhiNotch > 0 Then
                    'ダクトＢのノッチ構成を作る

                    HinbanByouki3 = basSetData.GetKikiFlg_N(SyouhinSetForDuct)

                    ' For products flagged by IsGyoumu10, the notch text comes from a combined
                    ' SA/RA code instead of the Hz switch. SetNotchOnOff and SetNotch10 fill
                    ' lstNotch10 and cboNotch, which are read by index below.
                    If basKikiFlg_N.IsGyoumu10(HinbanByouki3) = 1 Then
                        FanNotch = 0

                        basFigure.SetNotchOnOff(SyouhinSetForDuct, FanNotch, frmMain.lstNotchOnOff)

                        basFigure.SetNotch10(frmMain.cboNotch,
                                            frmMain.cboNotchKAll,
                                            frmMain.lstNotch10,
                                            frmMain.lstNotchOnOff,
                                            HinbanByouki3,
                                            FanNotch)

                        RlowNotch = 0
                        SlowNotch = 0
                        NotchStr = ""

                        SlowNotch = CIntSafty(frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.SASelectNotch))  'SA選択ノッチを取得
                        RlowNotch = CIntSafty(frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.RASelectNotch))  'RA選択ノッチの取得
                        ' Two two-digit numbers are joined; for example, SA notch 3 and RA notch 1
                        ' give 0301. The entry at the matching index of cboNotch becomes the notch
                        ' text, and with no match the cell is left as it was.
                        NotchStr = Format(SlowNotch, "00") & Format(RlowNotch, "00")

                        For i = 0 To frmMain.lstNotch10.Items.Count - 1
                            If frmMain.lstNotch10.Items(i) = NotchStr Then
                                frmMain.cboNotch.SelectedIndex = i
                                frmMain.flexDuctB.Item(BfoundRow, DuctBIndex.mcintDuctB_Noti) = frmMain.cboNotch.Items(i)
                                Exit For
                            End If
                        Next

                    Else
                        ' Cleared before SetNotch so that the list holds only this row's entries
                        ' and the HzSW - 1 index below points into them.
                        frmMain.cboNotch.Items.Clear() '20080313 台数変更でNotchが増えるバグ対応

                        basFigure.SetNotch(RhiNotch, frmMain.cboNotch)

                        'ダクトＢのノッチを設定する　20110707
                        If frmMain.cboNotch.Items.Count = 0 Then
                            '何もしない
                        Else
                            ' Item 0 is used for a switch of 1 and item 1 for a switch of 2; an
                            ' empty entry is shown as 強弱なし.
                            If frmMain.cboNotch.Items(HzSW - 1) = "" Then
                                frmMain.flexDuctB.Item(BfoundRow, DuctBIndex.mcintDuctB_Noti) = "強弱なし"
                            Else
                                frmMain.flexDuctB.Item(BfoundRow, DuctBIndex.mcintDuctB_Noti) = frmMain.cboNotch.Items(HzSW - 1)
                            End If

                        End If
                    End If

                End If

                ' Types 1, 24, 23, 4, 12 and 120 get extra handling; rows of other types keep the
                ' flows and CalcQ written above.
                If frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.KikiType) = 1 Or frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.KikiType) = 24 _
                    Or frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.KikiType) = 23 _
                    Or frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.KikiType) = 4 _
                    Or frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.KikiType) = 12 _
                    Or frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.KikiType) = 120 Then

                    ' Rotation 10 or 11 keeps the flows above and only marks type 4 rows; other
                    ' rotations recompute the flows through GetNonDuctQ.
                    If frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.Rotation) = 10 Or frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.Rotation) = 11 Then
                        If CIntSafty(frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.KikiType)) = 4 Then
                            Dim aRange As CellRange
                            Dim aStyle As CellStyle
                            aStyle = frmMain.flexDuctB.Styles.Add("Gold")    '色をつける
                            aStyle.BackColor = Color.Gold
                            ' The gold style goes on InQ when it holds a non-zero value and
                            ' otherwise on OutQ.
                            If CDecSafty(frmMain.flexDuctB.Item(BfoundRow, DuctBIndex.mcintDuctB_InQ)) <> 0 Then  'Qiがあれば
                                aRange = frmMain.flexDuctB.GetCellRange(BfoundRow, DuctBIndex.mcintDuctB_InQ, BfoundRow, DuctBIndex.mcintDuctB_InQ)
                            Else        'Qiがなければ
                                aRange = frmMain.flexDuctB.GetCellRange(BfoundRow, DuctBIndex.mcintDuctB_OutQ, BfoundRow, DuctBIndex.mcintDuctB_OutQ)
                            End If
                            aRange.Style = aStyle
                        End If
                    Else
                        ' The three sums and CellComment start empty for each row. The values they
                        ' hold after GetNonDuctQ, and after getQhiDuctQ for type 24, are what get
                        ' written.
                        sumcalcQ1_A = 0
                        sumcalcQ1_C = 0
                        sumcalcQ1_B = 0
                        CellComment = ""

                        IFKUMI = frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.HontID)
                        IFToColNo = frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.BuzaiID)
                        ' C1FlexGrid FindRow searches column 1 for the HontID text as a full match
                        ' without wrapping, and returns -1 when nothing matches. BuzaiROW, the
                        ' first such row, is kept so that the checks below never return that same
                        ' row.
                        BuzaiROW = frmMain.flexBuzai.FindRow(CStr(IFKUMI), 1, 1, False, True, False)
                        IFBUZAItoROWNO = frmMain.flexBuzai.FindRow(CStr(IFKUMI), BuzaiROW + 1, 1, False, True, False)
                        ChkRow = 0
                        IFBUZAItoROWNO = -1
                        ' Starting from the first row that carries this HontID, the scan takes the
                        ' first row with the same value in column 1 and E or F in column 4. If
                        ' that row is BuzaiROW itself, the check further down discards it.
                        ChkRow = frmMain.flexBuzai.FindRow(CStr(IFKUMI), 1, 1, False, True, False)
                        If ChkRow <> -1 Then
                            For i = ChkRow To frmMain.flexBuzai.Rows.Count - 1
                                If frmMain.flexBuzai.Item(i, 1) = IFKUMI Then
                                    If frmMain.flexBuzai.Item(i, 4) = "E" Or frmMain.flexBuzai.Item(i, 4) = "F" Then
                                        If IFBUZAItoROWNO = -1 Then
                                            IFBUZAItoROWNO = i
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next
                        End If

                        ' Fallback when no E/F row shares the HontID: column 2 is searched for
                        ' BuzaiID + 1 (BuzaiID 7 looks for 8), skipping BuzaiROW. The hit is kept
                        ' only if its column 4 is E or F.
                        If IFBUZAItoROWNO = -1 Then
                            IFBUZAItoROWNO = frmMain.flexBuzai.FindRow(CStr(IFToColNo + 1), 1, 2, False, True, False)
                            If IFBUZAItoROWNO = BuzaiROW Then
                                IFBUZAItoROWNO = frmMain.flexBuzai.FindRow(CStr(IFToColNo + 1), BuzaiROW + 1, 2, False, True, False)
                            End If
                            If IFBUZAItoROWNO > 0 Then
                                If frmMain.flexBuzai.Item(IFBUZAItoROWNO, 4) = "E" Or frmMain.flexBuzai.Item(IFBUZAItoROWNO, 4) = "F" Then
                                Else
                                    IFBUZAItoROWNO = -1
                                End If
                            End If
                        End If

                        ' HontaiNAME is column 3 of the chosen row. It is empty when no row was
                        ' found or the result is BuzaiROW, and it is passed to GetNonDuctQ.
                        If IFBUZAItoROWNO = -1 Or IFBUZAItoROWNO = BuzaiROW Then
                            IFBUZAItoROWNO = -1
                            HontaiNAME = ""
                        Else
                            HontaiNAME = frmMain.flexBuzai.Item(IFBUZAItoROWNO, 3)
                        End If

                        ' gintHinbanSw is a module-wide flag set for each row before GetNonDuctQ:
                        ' 1 for the Syu values listed here, otherwise 0.
                        gintHinbanSw = 0
                        If frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.Syu) = "局所" Then
                            gintHinbanSw = 1
                        End If
                        If frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.Syu) = "*局所" Then
                            gintHinbanSw = 1
                        End If
                        If frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.Syu) = "空調" Then
                            gintHinbanSw = 1
                        End If
                        If frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.Syu) = "循環" Then
                            gintHinbanSw = 1
                        End If
                        If frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.Syu) = "PAC" Then
                            gintHinbanSw = 1
                        End If

                        ' The sums are passed in the order C, A, B, while getQhiDuctQ below takes
                        ' A, C, B. B goes to InQ and A goes to OutQ; C goes to CalcQ for the
                        ' listed types.
                        GetNonDuctQ(SyouhinSetForDuct, HontaiNAME, sumcalcQ1_C, sumcalcQ1_A, sumcalcQ1_B, HzSW, RhiNotch, CellComment)

                        ' Type 24 also calls getQhiDuctQ after GetNonDuctQ, so any values it
                        ' leaves in the sums are the ones written.
                        If frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.KikiType) = 24 Then
                            intBuzaiID = CIntSafty(frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.BuzaiID))
                            getQhiDuctQ(IFKUMI, intBuzaiID, sumcalcQ1_A, sumcalcQ1_C, sumcalcQ1_B)
                        End If

                        frmMain.flexDuctB.Item(BfoundRow, DuctBIndex.mcintDuctB_InQ) = Format(sumcalcQ1_B, "0.00")
                        frmMain.flexDuctB.Item(BfoundRow, DuctBIndex.mcintDuctB_OutQ) = Format(sumcalcQ1_A, "0.00")

                        ' Type 4 is not in this list, so its CalcQ is the side chosen by DuctRASA
                        ' times Edison; for example, DuctRASA 1 with sum A 120 and Edison 2 gives
                        ' 240.00.
                        If frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.KikiType) = 1 Or frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.KikiType) = 24 _
                            Or frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.KikiType) = 23 _
                            Or frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.KikiType) = 12 _
                            Or frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.KikiType) = 120 Then
                            frmMain.flexDuctB.Item(BfoundRow, DuctBIndex.mcintDuctB_CalcQ) = Format(sumcalcQ1_C, "0.00")
                        Else
                            If DuctRASA = 1 Then
                                Q_A_SAQ_KINGAKU = sumcalcQ1_A * Edison
                                frmMain.flexDuctB.Item(BfoundRow, DuctBIndex.mcintDuctB_CalcQ) = Format(Q_A_SAQ_KINGAKU, "0.00")
                            Else
                                Q_A_SAQ_KINGAKU = CDecSafty(frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.SAQ1))
                                Q_A_SAQ_KINGAKU = sumcalcQ1_B * Edison
                                frmMain.flexDuctB.Item(BfoundRow, DuctBIndex.mcintDuctB_CalcQ) = Format(Q_A_SAQ_KINGAKU, "0.00")
                            End If
                        End If

                        ' A non-empty comment from GetNonDuctQ replaces the notch text written
                        ' earlier into the same cell.
                        If CellComment <> "" Then
                            frmMain.flexDuctB.Item(BfoundRow, DuctBIndex.mcintDuctB_Noti) = CellComment
                        End If
                    End If
                End If

                ' Floor labels map to codes with the floor in the tens and the part in the units;
                ' for example, 2F-3 gives 23. Labels are matched exactly, so full-width １Ｆ maps to
                ' 10 but half-width 1F gives 0, as does any unlisted or empty label.
                Select Case EdisonBukken
                    Case "１Ｆ"
                        floorNO = 10
                    Case "1F-1"
                        floorNO = 11
                    Case "1F-2"
                        floorNO = 12
                    Case "1F-3"
                        floorNO = 13
                    Case "1-2F"
                        floorNO = 14
                    Case "２Ｆ"
                        floorNO = 20
                    Case "2F-1"
                        floorNO = 21
                    Case "2F-2"
                        floorNO = 22
                    Case "2F-3"
                        floorNO = 23
                    Case "2-3F"
                        floorNO = 24
                    Case "３Ｆ"
                        floorNO = 30
                    Case "3F-1"
                        floorNO = 31
                    Case "3F-2"
                        floorNO = 32
                    Case "3F-3"
                        floorNO = 33
                    Case "3-4F"
                        floorNO = 34
                    Case "４Ｆ"
                        floorNO = 40
                    Case "地階"
                        floorNO = 50
                    Case "全体"
                        floorNO = 60
                    Case "ロフト"
                        floorNO = 70
                    Case Else
                        floorNO = 0
                End Select

                ' FloorID and AreaNo become the sort keys after the loop. LineNo keeps the source
                ' flexSystem2 row so that each sorted row can be traced back.
                frmMain.flexDuctB.Item(BfoundRow, DuctBIndex.mcintDuctB_FloorID) = floorNO
                frmMain.flexDuctB.Item(BfoundRow, DuctBIndex.mcintDuctB_LineNo) = QfoundRow

                ' Growing the grid to BfoundRow + 1 keeps one spare row below the next row to
                ' fill.
                BfoundRow += 1

                'ダクトＢの行数を調整する
                If frmMain.flexDuctB.Rows.Count <= BfoundRow Then
                    frmMain.flexDuctB.Rows.Count = BfoundRow + 1
                End If
            End If

        Next QfoundRow

        ' Drops the trailing spare row. For example, two filled rows leave BfoundRow at 5 and six
        ' grid rows, which are trimmed to five: headers 0 to 2 and data rows 3 and 4. With no rows
        ' filled, only the headers remain.
        If frmMain.flexDuctB.Rows.Count > 3 Then
            frmMain.flexDuctB.Rows.Count -= 1
        End If

        'ダクトB処理終わり
        gintSecondCalc = 0

        frmMain.flexDuctB.Cols(DuctBIndex.mcintDuctB_AreaNo).Sort = SortFlags.Ascending
        frmMain.flexDuctB.Cols(DuctBIndex.mcintDuctB_FloorID).Sort = SortFlags.Ascending

        ' UseColSort sorts on the columns from AreaNo to FloorID, using the Sort flag of each
        ' column; both flags are set to ascending just above.
        frmMain.flexDuctB.Sort(SortFlags.UseColSort, DuctBIndex.mcintDuctB_AreaNo, DuctBIndex.mcintDuctB_FloorID)

        Dim CountOfB As Short
        Dim CountOfD As Short
        Dim CountOfRB As Short
        Dim CountOfRD As Short
        Dim CountOfF As Short
        Dim CountOfOther As Short

        CountOfB = 0
        CountOfD = 0
        CountOfRB = 0
        CountOfRD = 0
        CountOfF = 0
        CountOfOther = 0

        'ダクトBでマージセル処理
        frmMain.flexDuctB.MergedRanges.Clear()
        With frmMain.flexDuctB
            Ccell = .GetCellRange(0, 1, 2, 1)
            .MergedRanges.Add(Ccell)
            Ccell = .GetCellRange(0, 3, 1, 3)
            .MergedRanges.Add(Ccell)
            Ccell = .GetCellRange(0, DuctBIndex.mcintDuctB_Noti, 2, DuctBIndex.mcintDuctB_Noti)
            .MergedRanges.Add(Ccell)
        End With

        Dim CountOfRA As Short
        Dim CountOfSA As Short
        Dim CountOfGroupA As Short
        Dim CountOfGroupB As Short

        CountOfRA = 0
        CountOfSA = 0
        CountOfGroupA = 0
        CountOfGroupB = 0

        ' Counts rows per type group over every row whose Kobetu is not 1. Type 56 appears in both
        ' lists, but Select Case stops at the first matching Case, so it counts only toward
        ' GroupA.
        For QfoundRow = 1 To frmMain.flexSystem2.Rows.Count - 1
            If frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.Kobetu) = 1 Then
            Else
                Select Case frmMain.flexSystem2.Item(QfoundRow, HontaiIndex.KikiType)
                    Case 52, 56, 57, 58
                        CountOfGroupA += 1
                    Case 53, 54, 55, 56, 60, 59, 61
                        CountOfGroupB += 1
                    Case 3
                        CountOfSA += 1
                    Case 9
                        CountOfRA += 1
                    Case Else
                        '何もしない
                End Select
            End If
        Next

        ' Runs only after sheet B has been filled, sorted and merged.
        basAddDuctKisyu.addDuctKisyu()

        ' L_W.Hz_chg is cleared before the function returns.
        L_W.Hz_chg = 0
        ProcessPageInCalcDuct = True
        Exit Function

    End Function

End Module
