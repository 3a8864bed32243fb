''' <summary>
''' Computes ventilation figures per room and per ventilation system, and fills the area calculation
''' grid on the main form. CalcFloor first calls CalcNeedQ for every room row of flexRoom. CalcNeedQ
''' writes a unit rate, a rounded need and a rounded effective amount into columns 14 to 16 of that
''' row. CalcFloor then sums those columns by label, room type and system column over six passes,
''' one per area number, and keeps each pass in flexAreaCalcArea and in an .xls file in the work
''' folder. Both routines round through fRound_Cap. CalcFloor sets the module-level gintMaxAreaNo
''' and gintMultiAreaSw and reads them while summing.
''' </summary>
Module basRoomList

    '----------------------------
    '部屋の換気量計算に関する処理
    '----------------------------

    '計算用の変数の宣言
    Public gintMaxAreaNo As Short = 0       '最大系統数
    ''' <summary>
    ''' Set to 1 by CalcFloor whenever gintMaxAreaNo exceeds 1; on the first pass it keeps the
    ''' individual-part amount out of the row 6 subtraction.
    ''' </summary>
    Public gintMultiAreaSw As Short = 0     '2系統以上の使用フラグ

    Public Area_Data(5) As AreaHantei
    Structure AreaHantei
        Dim NeedQ As Decimal        '必要有効換気量
        Dim EffectQ As Decimal      '実行有効換気量
        Dim Kekka_Kanki As Decimal  '還気カウント
        Dim KankiCnt0 As Decimal    '還気カウント０
        Dim KankiCnt As Decimal     '還気カウント（0以外）
        Dim Kekka_Kaisu As Decimal  '必要およびカウント
        Dim EffectQ0 As Decimal     '実行有効換気量（還気なし）
        Dim EffectQ1 As Decimal     '実行有効換気量（還気あり）
        Dim Kekka_InOut As Decimal  '系統数のカウント
        Dim Capacity As Decimal     '計算に使用した換気量
    End Structure

    'フレクサーエリア計算表の行
    Public Enum flexAreaCalcRow
        ''' <summary>
        ''' Values run 0 to 10 and match the literal row indexes CalcFloor writes; Area_Need = 10 is
        ''' the row whose caption CalcFloor sets.
        ''' </summary>
        Floor = 0
        Area_Kentou
        Area_Taisyougai
        Area_Kobetu
        Area_Kyouyou
        Area_Kisai_Ari
        Area_Kisai_Nasi
        Area_Taisyou
        Area_Kiseki
        Area_AllVent
        Area_Need
    End Enum

    'フレクサーエリア計算表のカラム
    Public Enum flexAreaCalcCol
        ''' <summary>
        ''' Values run 0 to 10; CalcFloor fills columns 1 to 9 per system and column 10 (Area_Calc)
        ''' with their totals.
        ''' </summary>
        ID = 0
        Area_1
        Area_2
        Area_3
        Area_4
        Area_tikai
        Area_U2
        Area_U3
        Area_U4
        Area_NON
        Area_Calc
    End Enum

    ''' <summary>
    ''' Needs flexRoom rows ordered by area number in column 0, because the bottom-up scans stop at
    ''' the first row whose number falls below the current maximum. Pass k (1 to 6) sums the rows
    ''' whose column 0 equals k, plus, on pass 1, every row whose type in column 2 is 2.
    ''' </summary>
    Public Sub CalcFloor()
        Dim intCol As Short
        Dim i As Short
        Dim strFloor As String

        '計算書の各行の値（1系統～9系統、10は合計）
        Dim Kekka_1(10) As Decimal    '計算書：1行目
        Dim Kekka_7(10) As Decimal    '計算書：7行目
        Dim Kekka_2(10) As Decimal    '計算書：2行目（対象外）
        Dim Kekka_3(10) As Decimal    '計算書：3行目（個別）
        Dim Kekka_4(10) As Decimal    '計算書：4行目
        Dim Kekka_5(10) As Decimal    '計算書：5行目
        Dim Kekka_6(10) As Decimal    '計算書：6行目

        '各行の必要換気量
        Dim Kekka_Need7(10) As Decimal
        Dim Kekka_Need2(10) As Decimal
        Dim Kekka_Need3(10) As Decimal
        Dim Kekka_Need1(10) As Decimal
        Dim Kekka_Need5(10) As Decimal
        Dim Kekka_Need6(10) As Decimal
        Dim Kekka_Need4(10) As Decimal

        ' Unit rate from column 14 of the last fan row met in each system.
        Dim Kekka_CapUnit(10) As Decimal    'CapacityのUnit
        Dim Kekka_A2_1(10) As Decimal       '実行有効換気量
        Dim Kekka_A1(10) As Decimal         '1行目の実行有効換気量
        Dim Kekka_Capacity(10) As Decimal   '5行目の実行有効換気量
        ' Sum of column 9 over the fan rows, used as the rate for row 6.
        Dim Kekka_Kanki(10) As Decimal      '還気カウント

        Dim strMsg As String = ""
        Dim dblCap As Decimal = 0
        Dim Kekka_InOut(10) As Decimal      '系統数のカウント

        Dim ModArea As Short
        Dim intRow As Short
        Dim intColNo As Short
        Dim AreaCheck As Short
        Dim intAreaSw As Short
        Dim strArea As String
        Dim intOut As Short
        Dim Room_Type1 As Short

        ModArea = 0
        intRow = 0
        intColNo = 0

        ' Only the header row is present, so columns 1 to 10 of every data row of the calculation
        ' grid are zeroed and the routine leaves; gintMaxAreaNo is reset only for plan number 80
        ' and otherwise keeps its previous value.
        If frmMain.flexRoom.Rows.Count = 1 Then
            'データがない場合は、計算書をクリアして終了
            For intRow = 1 To frmMain.flexAreaCalc.Rows.Count - 1
                For intColNo = 1 To 10
                    frmMain.flexAreaCalc.Item(intRow, intColNo) = 0
                Next intColNo
            Next intRow

            If (L_W.PlanNo = 80) Then
                gintMaxAreaNo = 0
            End If
            Exit Sub
        End If

        ' Columns 14, 15 and 16 of each room row must be refreshed before the passes read them.
        For i = 1 To frmMain.flexRoom.Rows.Count - 1
            Call CalcNeedQ(i)
        Next i

        ModArea = 1     '最初のチェック

        Do
            ' All accumulators, index 10 included, are cleared so that each pass starts from zero.
            For i = 0 To 10
                Kekka_1(i) = 0
                Kekka_7(i) = 0
                Kekka_2(i) = 0
                Kekka_3(i) = 0
                Kekka_4(i) = 0
                Kekka_5(i) = 0
                Kekka_6(i) = 0

                Kekka_Need7(i) = 0
                Kekka_Need2(i) = 0
                Kekka_Need3(i) = 0
                Kekka_Need1(i) = 0
                Kekka_Need5(i) = 0
                Kekka_Need6(i) = 0
                Kekka_Need4(i) = 0

                Kekka_CapUnit(i) = 0
                Kekka_A2_1(i) = 0
                Kekka_A1(i) = 0
                Kekka_Capacity(i) = 0
                Kekka_Kanki(i) = 0
            Next i

            gintMaxAreaNo = 1
            AreaCheck = 1

            'フロア(室行)でソート→フロアは必ず１
            For intRow = frmMain.flexRoom.Rows.Count - 1 To 1 Step -1
                ' Only rows with column 30 equal to 0 count. A row whose column 8 is zero is
                ' skipped if its type is 3, or if neither of the flags in columns 10 and 11 is
                ' set. Example: with area numbers 1, 1, 2, 2 from the top and the last row
                ' skipped, the third row sets 2 and the second row (1 < 2) ends the scan.
                If CIntSafty(frmMain.flexRoom.Item(intRow, 30)) = 0 Then
                    If CIntSafty(frmMain.flexRoom.Item(intRow, 0)) < gintMaxAreaNo Then
                        Exit For
                    End If

                    AreaCheck = 1
                    If CDecSafty(frmMain.flexRoom.Item(intRow, 8)) = 0 Then
                        '換気量にゼロが入った場合は計算に使わない
                        If CIntSafty(frmMain.flexRoom.Item(intRow, 2)) = 3 Then
                            '非居室が対象外の場合
                            AreaCheck = 0
                        Else
                            '自動で対象外指定された場合 特例で残しておくフラグがある場合は計算に含める
                            If frmMain.flexRoom.Item(intRow, 10) = False And frmMain.flexRoom.Item(intRow, 11) = False Then
                                AreaCheck = 0
                            End If
                        End If
                    End If

                    If AreaCheck = 1 Then
                        gintMaxAreaNo = CIntSafty(frmMain.flexRoom.Item(intRow, 0))
                    End If
                End If
            Next

            If gintMaxAreaNo > 1 Then
                gintMultiAreaSw = 1
            Else
                gintMultiAreaSw = 0
            End If

            'フロア(室行)でソート→フロアは必ず１
            intAreaSw = 0
            Room_Type1 = 0
            For i = 1 To frmMain.flexRoom.Rows.Count - 1
                ' And binds tighter than Or, so this reads (ModArea = area number) Or (ModArea = 1
                ' And type = 2).
                If ModArea = CIntSafty(frmMain.flexRoom.Item(i, 0)) Or ModArea = 1 And CIntSafty(frmMain.flexRoom.Item(i, 2)) = 2 Then
                    Room_Type1 = CIntSafty(frmMain.flexRoom.Item(i, 2))
                    intAreaSw = CIntSafty(frmMain.flexRoom.Item(i, 30))

                    ' Column 30 equal to zero marks an ordinary row, which is summed by the label
                    ' in column 3; any other value marks an extra row, which can only add an
                    ' excluded amount.
                    If intAreaSw = 0 Then
                        strFloor = Trim(frmMain.flexRoom.Item(i, 4))
                        strMsg = Trim(frmMain.flexRoom.Item(i, 3))

                        intCol = flexAreaCalcCol.Area_NON   'デフォルトは対象外

                        ' Column 1 picks the system index; the Area_NON default above is always
                        ' replaced, and the value stays in intCol for the extra rows that follow.
                        intCol = CShort(frmMain.flexRoom.Item(i, 1))     'カラム番号を格納しておく

                        Select Case strMsg
                            Case "対象外"       '対象外
                                Kekka_2(intCol) = Kekka_2(intCol) + CDecSafty(frmMain.flexRoom.Item(i, 8))
                                Kekka_Need2(intCol) = Kekka_Need2(intCol) + CDecSafty(frmMain.flexRoom.Item(i, 15))
                            Case "個別"         '個別部分
                                Kekka_3(intCol) = Kekka_3(intCol) + CDecSafty(frmMain.flexRoom.Item(i, 8))
                                Kekka_Need3(intCol) = Kekka_Need3(intCol) + CDecSafty(frmMain.flexRoom.Item(i, 15))
                            ' Shared rows split by type. Type 3 adds to row 1 and keeps the summed
                            ' column 9 rate used later for row 6. Types 51 to 56 add to row 5 and
                            ' sum their column 16 amounts after rounding each with method 1. Other
                            ' types add nothing.
                            Case "共用1", "共用2", "共用3", "共用4", "共用5", "共用6", "共用", ""
                                Select Case Room_Type1
                                    Case 3          '換気扇の場合
                                        Kekka_1(intCol) = Kekka_1(intCol) + CDecSafty(frmMain.flexRoom.Item(i, 8))
                                        Kekka_Need1(intCol) = Kekka_Need1(intCol) + CDecSafty(frmMain.flexRoom.Item(i, 15))
                                        Kekka_CapUnit(intCol) = CDec(frmMain.flexRoom.Item(i, 14))
                                        Kekka_A1(intCol) = Kekka_A1(intCol) + CDecSafty(frmMain.flexRoom.Item(i, 16))
                                        Kekka_Kanki(intCol) = Kekka_Kanki(intCol) + CDecSafty(frmMain.flexRoom.Item(i, 9))
                                        Kekka_InOut(intCol) = 1
                                    Case 51 To 56   '居室の場合
                                        Kekka_5(intCol) = Kekka_5(intCol) + CDecSafty(frmMain.flexRoom.Item(i, 8))
                                        Kekka_Need5(intCol) = Kekka_Need5(intCol) + CDecSafty(frmMain.flexRoom.Item(i, 15))
                                        dblCap = CDec(frmMain.flexRoom.Item(i, 16))
                                        dblCap = fRound_Cap(1, dblCap)
                                        Kekka_Capacity(intCol) = Kekka_Capacity(intCol) + dblCap
                                End Select
                        End Select
                    Else
                        strFloor = Trim(frmMain.flexRoom.Item(i, 4))
                        strArea = Trim(frmMain.flexRoom.Item(i, 3))
                        intOut = 9          '対象外は計算対象外

                        intOut = CShort(frmMain.flexRoom.Item(i, 1))

                        ' intCol still holds the system of the last ordinary row, so an extra row
                        ' is added only when it names that same system and the current row type is
                        ' not 3.
                        If Room_Type1 <> 3 And intCol = intOut Then
                            Select Case strArea
                                Case "対象外"       '対象外行   小計にも足す 2015.09.18
                                    Kekka_2(intCol) = Kekka_2(intCol) + CDecSafty(frmMain.flexRoom.Item(i, 8))
                                    Kekka_Need2(intCol) = Kekka_Need2(intCol) + CDecSafty(frmMain.flexRoom.Item(i, 15))
                            End Select
                        End If
                    End If
                End If
            Next i

            '各系統の有効換気量を求める
            For i = 1 To 9
                ' Row 6 is the fan amount left after the excluded amount, the habitable amount
                ' and, except on the multi-system first pass, the individual amount are removed.
                ' Example: row1=100, row2=10, row3=20, row5=30 with a single system gives row6=40;
                ' with a summed rate of 0.5 its need is 20 before rounding with method 0.
                If Kekka_1(i) > 0 Then
                    '系統毎の対象換気量を求める
                    If ModArea = 1 And gintMultiAreaSw = 1 Then
                        Kekka_6(i) = Kekka_1(i) - (Kekka_2(i) + Kekka_5(i))
                    Else
                        Kekka_6(i) = Kekka_1(i) - (Kekka_2(i) + Kekka_3(i) + Kekka_5(i))
                    End If
                    Kekka_Need6(i) = Kekka_6(i) * Kekka_Kanki(i)
                    Kekka_Need6(i) = fRound_Cap(0, Kekka_Need6(i))
                Else
                    Kekka_6(i) = 0
                    Kekka_Need6(i) = 0
                End If

                ' Row 4 adds the habitable and target amounts, and row 7 adds the individual part
                ' on top; in the example, row4=70 and row7=90.
                Kekka_4(i) = Kekka_5(i) + Kekka_6(i)
                Kekka_Need4(i) = Kekka_Need5(i) + Kekka_Need6(i)

                Kekka_7(i) = Kekka_3(i) + Kekka_4(i)
                Kekka_Need7(i) = Kekka_Need3(i) + Kekka_Need4(i)

                ' With no fan amount, row 1 is rebuilt from its parts so the column still shows a
                ' total.
                If Kekka_1(i) = 0 Then
                    Kekka_1(i) = Kekka_2(i) + Kekka_3(i) + Kekka_4(i)
                End If

                ' The effective amount is the target need times the fan unit rate plus the
                ' habitable effective amounts, or only the habitable amounts when no fan row gave
                ' an effective amount.
                If Kekka_A1(i) > 0 Then
                    Kekka_A2_1(i) = (Kekka_Need6(i) * Kekka_CapUnit(i)) + Kekka_Capacity(i)
                Else
                    Kekka_A2_1(i) = Kekka_Capacity(i)
                End If

                '計算書案：小計行にも代入
                frmMain.flexAreaCalc.Item(1, i) = Kekka_1(i)
                ' Rows 1 to 8 and 10 are written per system; row 9 keeps whatever the grid already
                ' held.
                frmMain.flexAreaCalc.Item(7, i) = Kekka_7(i)
                frmMain.flexAreaCalc.Item(2, i) = Kekka_2(i)
                frmMain.flexAreaCalc.Item(3, i) = Kekka_3(i)
                frmMain.flexAreaCalc.Item(4, i) = Kekka_4(i)
                frmMain.flexAreaCalc.Item(5, i) = Kekka_5(i)
                frmMain.flexAreaCalc.Item(6, i) = Kekka_6(i)
                frmMain.flexAreaCalc.Item(8, i) = Kekka_Need7(i)
                frmMain.flexAreaCalc.Item(10, i) = Kekka_A2_1(i)

                ' Index 10 gathers the totals of systems 1 to 9 for the total column.
                Kekka_1(10) = Kekka_1(10) + Kekka_1(i)
                Kekka_7(10) = Kekka_7(10) + Kekka_7(i)
                Kekka_2(10) = Kekka_2(10) + Kekka_2(i)
                Kekka_3(10) = Kekka_3(10) + Kekka_3(i)
                Kekka_4(10) = Kekka_4(10) + Kekka_4(i)
                Kekka_5(10) = Kekka_5(10) + Kekka_5(i)
                Kekka_6(10) = Kekka_6(10) + Kekka_6(i)
                Kekka_Need7(10) = Kekka_Need7(10) + Kekka_Need7(i)
                Kekka_A2_1(10) = Kekka_A2_1(10) + Kekka_A2_1(i)
                Kekka_Need4(10) = Kekka_Need4(10) + Kekka_Need4(i)
            Next i

            '総合計
            frmMain.flexAreaCalc.Item(1, 10) = Kekka_1(10)
            frmMain.flexAreaCalc.Item(7, 10) = Kekka_7(10)
            frmMain.flexAreaCalc.Item(2, 10) = Kekka_2(10)
            frmMain.flexAreaCalc.Item(3, 10) = Kekka_3(10)
            frmMain.flexAreaCalc.Item(4, 10) = Kekka_4(10)
            frmMain.flexAreaCalc.Item(5, 10) = Kekka_5(10)
            frmMain.flexAreaCalc.Item(6, 10) = Kekka_6(10)
            ' The total column takes the summed row 4 need, while each system column shows its row
            ' 7 need in row 8.
            frmMain.flexAreaCalc.Item(8, 10) = Kekka_Need4(10)
            frmMain.flexAreaCalc.Item(10, 10) = Kekka_A2_1(10)

            'ワーク用に計算表を保存
            For intRow = 0 To frmMain.flexAreaCalc.Rows.Count - 1
                ' The whole grid is copied for this pass, so the six results stay available after
                ' the shared grid is reused.
                For intColNo = 0 To frmMain.flexAreaCalc.Cols.Count - 1
                    frmMain.flexAreaCalcArea(ModArea).Item(intRow, intColNo) = frmMain.flexAreaCalc.Item(intRow, intColNo)
                Next intColNo
            Next intRow

            Dim strSearch As String

            strSearch = gIni.strWorkFolder & "\flexArea_" & ModArea & ".xls"
            ' An earlier export is removed first so that SaveExcel writes a fresh file.
            If System.IO.File.Exists(strSearch) = True Then
                IO.File.Delete(strSearch)
            End If
            ' Any error while saving is ignored, so a failed export does not stop the remaining
            ' passes.
            On Error Resume Next
            frmMain.flexAreaCalcArea(ModArea).SaveExcel(strSearch, "AreaCalc", C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells Or C1.Win.C1FlexGrid.FileFlags.VisibleOnly)
            On Error GoTo 0
            ModArea = ModArea + 1

        Loop Until ModArea > 6

        ' The visible grid ends up showing pass 1, the result for area 1 plus all type 2 rows.
        ModArea = 1
        'ワーク用に保存した計算表を戻す
        For intRow = 0 To frmMain.flexAreaCalc.Rows.Count - 1
            For intColNo = 0 To frmMain.flexAreaCalc.Cols.Count - 1
                frmMain.flexAreaCalc.Item(intRow, intColNo) = frmMain.flexAreaCalcArea(ModArea).Item(intRow, intColNo)
            Next intColNo
        Next intRow

        ' Row 3 is shown at the header row height.
        frmMain.flexAreaCalc.Rows(3).HeightDisplay = frmMain.flexAreaCalc.Rows(0).HeightDisplay
        frmMain.flexAreaCalc.Rows(3).Caption = "　（内、個別部分）"
        frmMain.flexAreaCalc.Rows(10).Caption = "必要有効換気量(共用1)"

        '最大系統数を求める
        Dim Area As Short

        ' Repeats the scan done at the start of each pass so the globals hold the maximum area
        ' number when CalcFloor returns; flexRoom is not changed between the scans, so the value
        ' matches the one used in the passes.
        gintMaxAreaNo = 1
        Area = 1
        For intRow = frmMain.flexRoom.Rows.Count - 1 To 1 Step -1
            If CIntSafty(frmMain.flexRoom.Item(intRow, 30)) = 0 Then
                If CIntSafty(frmMain.flexRoom.Item(intRow, 0)) < gintMaxAreaNo Then
                    Exit For
                End If

                Area = 1
                If CDecSafty(frmMain.flexRoom.Item(intRow, 8)) = 0 Then
                    If CIntSafty(frmMain.flexRoom.Item(intRow, 2)) = 3 Then
                        Area = 0
                    Else
                        If frmMain.flexRoom.Item(intRow, 10) = False And frmMain.flexRoom.Item(intRow, 11) = False Then
                            Area = 0
                        End If
                    End If
                End If

                If Area = 1 Then
                    gintMaxAreaNo = CIntSafty(frmMain.flexRoom.Item(intRow, 0))
                End If
            End If
        Next

        If gintMaxAreaNo > 1 Then
            gintMultiAreaSw = 1
        Else
            gintMultiAreaSw = 0
        End If

    End Sub

    ''' <summary>
    ''' Fills columns 14, 15 and 16 of one flexRoom row. The mode flag comes from VentChk in
    ''' tblBukken: every record is read, the last one wins, and an empty value gives 0. Example with
    ''' the flag set: 0.5 in column 13, 20 in column 8 and 3.0 in column 9 give unit 0.4, need 60
    ''' and effective amount 24, subject to the configured rounding.
    ''' </summary>
    Public Sub CalcNeedQ(ByVal intRow As Short)
        '========================================================================================
        '機能：計算を行う関数
        '       （要求風量設定は使用しない）
        '
        '========================================================================================

        Dim dblNeedQ As Decimal
        Dim dblEffectQ As Decimal
        Dim dblVent As Decimal
        Dim strLight As Decimal
        Dim dblEffectQ_Unit As Decimal
        Dim intKoujyouSeisei As Short = 0   '衛生芿---2012.05.25

        gcmd.CommandText = "select * from tblBukken "
        gdbRD = gcmd.ExecuteReader
        Do While gdbRD.Read
            '処理１
            If gdbRD("VentChk").ToString = "" Then        '衛生芿---2012.05.25
                intKoujyouSeisei = 0
            Else
                intKoujyouSeisei = CIntSafty(gdbRD("VentChk"))
            End If
        Loop
        gdbRD.Close()

        dblVent = frmMain.flexRoom.Item(intRow, 13)
        ' With the flag set, the unit rate comes from a step table on column 9 for base rates 0.3,
        ' 0.5 and 0.7, and any other base rate leaves it at 0; without the flag, the base rate is
        ' used as it is.
        If intKoujyouSeisei = 1 Then        '衛生芿---2012.05.25
            strLight = frmMain.flexRoom.Item(intRow, 9)
            Select Case dblVent
                Case 0.3D
                    If strLight < 3.5 Then
                        dblEffectQ_Unit = 0.3
                    ElseIf strLight < 6.9 Then
                        dblEffectQ_Unit = 0.2
                    ElseIf strLight < 13.8 Then
                        dblEffectQ_Unit = 0.1
                    Else
                        dblEffectQ_Unit = 0.05
                    End If
                Case 0.5D
                    If strLight < 2.9 Then
                        dblEffectQ_Unit = 0.5
                    ElseIf strLight < 3.9 Then
                        dblEffectQ_Unit = 0.4
                    ElseIf strLight < 5.8 Then
                        dblEffectQ_Unit = 0.3
                    ElseIf strLight < 11.5 Then
                        dblEffectQ_Unit = 0.2
                    Else
                        dblEffectQ_Unit = 0.1
                    End If
                Case 0.7D
                    If strLight < 2.7 Then
                        dblEffectQ_Unit = 0.7
                    ElseIf strLight < 3.3 Then
                        dblEffectQ_Unit = 0.6
                    ElseIf strLight < 4.1 Then
                        dblEffectQ_Unit = 0.5
                    ElseIf strLight < 5.4 Then
                        dblEffectQ_Unit = 0.4
                    ElseIf strLight < 8.1 Then
                        dblEffectQ_Unit = 0.3
                    ElseIf strLight < 16.1 Then
                        dblEffectQ_Unit = 0.2
                    Else
                        dblEffectQ_Unit = 0.1
                    End If
            End Select
        Else
            dblEffectQ_Unit = dblVent
        End If

        ' Written back first because the effective amount below reads the rate from the grid.
        frmMain.flexRoom.Item(intRow, 14) = dblEffectQ_Unit

        ' The need is column 8 times column 9, rounded with method 0.
        dblNeedQ = CDecSafty(frmMain.flexRoom.Item(intRow, 8)) * CDecSafty(frmMain.flexRoom.Item(intRow, 9))
        dblNeedQ = fRound_Cap(0, dblNeedQ)
        frmMain.flexRoom.Item(intRow, 15) = dblNeedQ

        ' The effective amount is the need times the unit rate, rounded with method 1; CalcFloor
        ' rounds it with method 1 again when it sums habitable rooms.
        dblVent = CDecSafty(frmMain.flexRoom.Item(intRow, 14))
        dblEffectQ = dblNeedQ * dblVent
        dblEffectQ = fRound_Cap(1, dblEffectQ)
        frmMain.flexRoom.Item(intRow, 16) = dblEffectQ

    End Sub

    ''' <summary>
    ''' Rounds a value by the settings in entry intID of tblMathMethod; in this module, entry 0 is
    ''' used for needs and entry 1 for effective amounts.
    ''' </summary>
    Public Function fRound_Cap(ByVal intID As Short, ByVal MyVal As Decimal) As Decimal
        '機能 precision level operation
        Dim intTensi As Short = 0
        Dim intPosition As Short = 0
        Dim intFR As Decimal

        '精度は、入力する行の位置で決定(小数点〇位を四捨五入)
        intPosition = tblMathMethod(intID).PositionS - 1
        ' PositionS is one-based, and any value of 0 or less maps to position 0; for example,
        ' PositionS 2 gives position 1.
        If intPosition < 0 Then
            intPosition = 0
        End If

        ' Methods 1 to 4 map to the mode codes passed to fRound; any other method leaves the code
        ' at 0, the same as method 2.
        Select Case tblMathMethod(intID).Method
            Case 1      '四捨五入
                intTensi = 9                'FindRound=9
            Case 2      '１の位まで
                intTensi = 0                'FindNone=0
            Case 3      '切り捨て
                intTensi = 2                'FindRoundDown=2
            Case 4      '切り上げ
                intTensi = 1                'FindRoundUp=1
        End Select

        ' The last argument is always 0 here.
        intFR = fRound(MyVal, intPosition, intTensi, 0)

        Return intFR

    End Function

End Module
