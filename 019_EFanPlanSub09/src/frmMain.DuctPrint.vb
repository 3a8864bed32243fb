' Writes the per-route duct combination table into the Excel sheet opened by ExSheetOpen, walking
' flexDuctSN from row 1 and keeping the current sheet row in the shared gXls_Row. For each grid
' row it writes a description line. Whenever the HontID or RASA value changes from the previous
' row, it first inserts a bold heading built from flexSystem2 and flexBuzai lookups. It then
' clears frmDuctMitu's list boxes and flexDuctList, calls SetDuctMitu_09 to fill flexDuctList for
' that row, and saves that grid as a workbook in the work folder. Every list row with a non-zero
' mcintList_Dai3 value is copied into columns C to E beside the description, borders are drawn
' around each block, and any runtime error resumes at the next statement so the loop carries on.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A heading is written only when HontID or RASA differs from the row directly above. Rows that
    ''' belong together must therefore already be adjacent in flexDuctSN, or the same heading
    ''' appears again each time the group reappears.
    ''' </summary>
    Public Function Duct_Print(ByRef intSw As Short) As Boolean
        'ダクト経路別出力処理 Ver 1.3.0

        Dim strFNameK As String
        Dim strFNameU As String
        Dim i As Short
        Dim j As Short
        Dim intCnt As Short
        Dim intPoint As Short
        Dim intPoint3 As Short
        Dim intPoint4 As Short
        Dim KHinmei As String
        Dim KSetchi As String
        Dim intChCopy As Short
        Dim Branchi As String
        Dim intChBranchi As Short
        Dim intCntDefine As Short
        Dim intCntDefinePrint As Short
        Dim intKY1Row As Short
        Dim strItemCode As String
        Dim strItemHinmei As String
        Dim intWork, intPlus As Short
        Dim strHinmei, strMemo, strItemCodeH, strItemCodeY As String
        Dim intBuzaiIDH As Short
        Dim const_Renamed As Integer

        ' Line weight passed to every border this method draws.
        const_Renamed = 2

        On Error GoTo Duct_Print_Err
        Duct_Print = True

        '４：ダクト経路別出力処理
        If ExSheetOpen("B経路別ダクト表", "経路別ダクト組合せ表") = False Then
            ' When the template sheet cannot be opened, nothing is written to any sheet.
            Exit Function
        End If
        ' Row 1 column F receives the version number and row 2 column E the estimate number after
        ' its label; the per-route blocks start below row 4.
        gXls_Row = 1
        xlsSheet.cells(gXls_Row, 6) = L_W.VerNo
        gXls_Row = 2
        xlsSheet.cells(gXls_Row, 5) = "見積No. " & L_W.KanriNo

        gXls_Row = 4
        strFNameU = ""
        i = 0
        ' Starting intPoint at 0 and intPoint3 at 9 makes the first route row produce a heading.
        ' The only exception is a row whose HontID is 0 and whose RASA is also 9.
        intPoint3 = 9
        intPoint = 0
        intPoint4 = 0
        Branchi = ""
        KHinmei = ""
        KSetchi = ""
        intChBranchi = 0
        intChCopy = 0
        intCnt = 0
        strFNameK = ""
        intKY1Row = 0
        intCntDefinePrint = 0
        intCntDefine = 0
        ' Each pass begins one row below wherever the previous pass left gXls_Row, which is the
        ' last list row it wrote, or its description row if it wrote none.
        For i = 1 To flexDuctSN.Rows.Count - 1

            ' Worked layout for the first pass: gXls_Row goes 4→5 and row 5 gets the border. A
            ' heading then lands on row 6 and the description on row 7. Three list entries fill
            ' rows 7–9, so the next pass starts at row 10.
            gXls_Row = gXls_Row + 1
            strFNameK = "A" & CStr(gXls_Row) & ":F" & CStr(gXls_Row)

            '枠線
            With xlsSheet.Range(strFNameK).Borders(3S)
                .ColorIndex = 1
                .LineStyle = 1S
                .Weight = const_Renamed
            End With

            ' intCnt = 1 means a heading row must be inserted before this route row.
            intCnt = 0
            '分岐がなったとき
            If intPoint <> CIntSafty(flexDuctSN.Item(i, DuctSNIndex.HontID)) Then
                '当該部材をしる
                intPoint = CIntSafty(flexDuctSN.Item(i, DuctSNIndex.HontID))
                ' The product number comes from column 1 of the first row of the new HontID group,
                ' and it stays in use until HontID changes again.
                Branchi = Trim(flexDuctSN.Item(i, 1)) 'コメントNo
                intPoint3 = CIntSafty(flexDuctSN.Item(i, DuctSNIndex.RASA))
                ' C1FlexGrid FindRow searches column 7 from row 1 with a case-insensitive,
                ' full-cell match and no wrap-around. Its result is the system row whose BuzaiID
                ' then keys the lookup in column 2 of flexBuzai.
                intChBranchi = flexSystem2.FindRow(CStr(intPoint), 1, 7, False, True, False)
                ' FindRow returns -1 when no row in column 7 matches. The part is then left
                ' as 0 and no part row is looked up, so the heading has no name or memo.
                intPoint4 = 0
                intChCopy = -1
                If intChBranchi >= 0 Then
                    intPoint4 = CIntSafty(flexSystem2.Item(intChBranchi, HontaiIndex.BuzaiID))
                    intChCopy = flexBuzai.FindRow(CStr(intPoint4), 1, 2, False, True, False)
                End If
                KHinmei = ""
                KSetchi = ""
                KHinmei = Trim(flexBuzai.Item(intChCopy, 12))
                KSetchi = Trim(flexBuzai.Item(intChCopy, 13))
                ' A memo of "0" in flexBuzai column 13 is treated as no installation detail.
                If (KSetchi = "0") Then
                    KSetchi = ""
                End If
                intCnt = 1
            Else
                '給気・排気がなったとき
                If intPoint3 <> CIntSafty(flexDuctSN.Item(i, DuctSNIndex.RASA)) Then
                    intPoint3 = CIntSafty(flexDuctSN.Item(i, DuctSNIndex.RASA))
                    intCnt = 1
                Else
                    intCnt = 0
                End If
            End If

            If intCnt = 1 Then
                ' The heading takes its own sheet row directly under the row that just received
                ' the top border, and only column A is styled and filled.
                gXls_Row = gXls_Row + 1
                strFNameK = "A" & CStr(gXls_Row)

                With xlsSheet.Range(strFNameK)
                    .Font.size = 12
                    .Font.bold = True
                    .ShrinkToFit = False
                End With

                '書く
                strFNameK = "品番：" & Branchi
                strFNameK = strFNameK & "　設置場所：" & KHinmei & "　" & KSetchi

                strFNameK = strFNameK & "　系統："

                ' Only RASA values 0 (exhaust) and 1 (supply) add a label; any other value leaves
                ' the text ending at the system caption.
                Select Case intPoint3
                    Case 0
                        strFNameK = strFNameK & "排気"
                    Case 1
                        strFNameK = strFNameK & "給気"
                End Select
                xlsSheet.cells(gXls_Row, 1) = strFNameK

                '枠線
                strFNameK = "A" & CStr(gXls_Row - 1) & ":A" & CStr(gXls_Row)
                With xlsSheet.Range(strFNameK).Borders(1S)
                    .ColorIndex = 1
                    .LineStyle = 1S
                    .Weight = const_Renamed
                End With
                strFNameK = "F" & CStr(gXls_Row - 1) & ":F" & CStr(gXls_Row)
                With xlsSheet.Range(strFNameK).Borders(2S)
                    .ColorIndex = 1
                    .LineStyle = 1S
                    .Weight = const_Renamed
                End With

                ' The description line goes on the row after the heading.
                gXls_Row = gXls_Row + 1
            End If

            '初回
            intKY1Row = gXls_Row

            ' Column A gets column 3 with columns 9 and 10 in full-width brackets, joined by a
            ' full-width dash; for example "K1", "3", "5" become "K1（3－5）".
            strFNameK = Trim(CStr(flexDuctSN.Item(i, 3)))
            strFNameK = strFNameK & "（" & Trim(CStr(flexDuctSN.Item(i, 9)))
            strFNameK = strFNameK & "－" & Trim(CStr(flexDuctSN.Item(i, 10))) & "）"
            xlsSheet.cells(gXls_Row, 1) = strFNameK

            ' Column 13 is copied to column B as it is, without trimming.
            strFNameK = flexDuctSN.Item(i, 13)
            xlsSheet.cells(gXls_Row, 2) = strFNameK

            '組合せ表セット
            strItemCodeH = Trim(CStr(flexDuctSN.Item(i, 7)))
            strItemCodeY = Trim(CStr(flexDuctSN.Item(i, 8)))
            intBuzaiIDH = 0
            strHinmei = ""
            strMemo = ""
            If strItemCodeH = "A" Or strItemCodeH = "H" Or strItemCodeH = "G" Or strItemCodeH = "E" Or strItemCodeH = "F" Or strItemCodeH = "X" Or strItemCodeH = "Y" Or strItemCodeH = "h" Then
                intBuzaiIDH = CIntSafty(flexDuctSN.Item(i, DuctSNIndex.BuzaiID_1))
            End If

            ' When both codes are in the set, this assignment runs second, so BuzaiID_2 wins over
            ' BuzaiID_1.
            If strItemCodeY = "A" Or strItemCodeY = "H" Or strItemCodeY = "G" Or strItemCodeY = "E" Or strItemCodeY = "F" Or strItemCodeY = "X" Or strItemCodeY = "Y" Or strItemCodeY = "h" Then
                intBuzaiIDH = CIntSafty(flexDuctSN.Item(i, DuctSNIndex.BuzaiID_2))
            End If

            ' With neither code in the set, intBuzaiIDH stays 0 and column F is left blank.
            ' Otherwise the name (column 12) and memo (column 13) of the matching flexBuzai row
            ' are joined by a full-width space, or the memo alone is used when the name is blank.
            If Not intBuzaiIDH = 0 Then
                intChCopy = flexBuzai.FindRow(CStr(intBuzaiIDH), 1, 2, False, True, False)
                strHinmei = ""
                strMemo = ""
                strHinmei = Trim(CStr(flexBuzai.Item(intChCopy, 12)))
                strMemo = Trim(CStr(flexBuzai.Item(intChCopy, 13)))
                If (strMemo = "0") Then
                    strMemo = ""
                End If
                If Not Trim(strHinmei) = "" Then
                    strFNameK = strHinmei & "　" & strMemo
                Else
                    strFNameK = strMemo
                End If
                xlsSheet.cells(gXls_Row, 6) = strFNameK
            End If

            ' Every frmDuctMitu list from index 0 to 7 is emptied so that SetDuctMitu_09 builds
            ' this route row's lists from nothing rather than adding to the previous row's
            ' entries.
            frmDuctMitu.InitiailizeControl()
            For j = 0 To 7
                frmDuctMitu.lstN0(j).Items.Clear()
                frmDuctMitu.lstN1(j).Items.Clear()
                frmDuctMitu.lstN2(j).Items.Clear()
                frmDuctMitu.lstN3(j).Items.Clear()
                frmDuctMitu.lstN4(j).Items.Clear()
                frmDuctMitu.lstS0(j).Items.Clear()
                frmDuctMitu.lstS1(j).Items.Clear()
                frmDuctMitu.lstN0_ID(j).Items.Clear()
                frmDuctMitu.lstN1_ID(j).Items.Clear()
                frmDuctMitu.lstN2_ID(j).Items.Clear()
                frmDuctMitu.lstN3_ID(j).Items.Clear()
                frmDuctMitu.lstN4_ID(j).Items.Clear()
                frmDuctMitu.lstS0_ID(j).Items.Clear()
                frmDuctMitu.lstS1_ID(j).Items.Clear()
                frmDuctMitu.lstN5(j).Items.Clear()
                frmDuctMitu.lstN6(j).Items.Clear()
                frmDuctMitu.lstN7(j).Items.Clear()
                frmDuctMitu.lstN8(j).Items.Clear()
                frmDuctMitu.lstN9(j).Items.Clear()
                frmDuctMitu.lstN10(j).Items.Clear()
                frmDuctMitu.lstN11(j).Items.Clear()
                frmDuctMitu.lstN12(j).Items.Clear()
                frmDuctMitu.lstN13(j).Items.Clear()
                frmDuctMitu.lstN14(j).Items.Clear()
                frmDuctMitu.lstN15(j).Items.Clear()
                frmDuctMitu.lstN5_ID(j).Items.Clear()
                frmDuctMitu.lstN6_ID(j).Items.Clear()
                frmDuctMitu.lstN7_ID(j).Items.Clear()
                frmDuctMitu.lstN8_ID(j).Items.Clear()
                frmDuctMitu.lstN9_ID(j).Items.Clear()
                frmDuctMitu.lstN10_ID(j).Items.Clear()
                frmDuctMitu.lstN11_ID(j).Items.Clear()
                frmDuctMitu.lstN12_ID(j).Items.Clear()
                frmDuctMitu.lstN13_ID(j).Items.Clear()
                frmDuctMitu.lstN14_ID(j).Items.Clear()
                frmDuctMitu.lstN15_ID(j).Items.Clear()
                frmDuctMitu.lstS2(j).Items.Clear()
                frmDuctMitu.lstS3(j).Items.Clear()
                frmDuctMitu.lstS4(j).Items.Clear()
                frmDuctMitu.lstS5(j).Items.Clear()
                frmDuctMitu.lstS6(j).Items.Clear()
                frmDuctMitu.lstS7(j).Items.Clear()
                frmDuctMitu.lstS8(j).Items.Clear()
                frmDuctMitu.lstS9(j).Items.Clear()
                frmDuctMitu.lstS10(j).Items.Clear()
                frmDuctMitu.lstS11(j).Items.Clear()
                frmDuctMitu.lstS12(j).Items.Clear()
                frmDuctMitu.lstS13(j).Items.Clear()
                frmDuctMitu.lstS14(j).Items.Clear()
                frmDuctMitu.lstS15(j).Items.Clear()
                frmDuctMitu.lstS2_ID(j).Items.Clear()
                frmDuctMitu.lstS3_ID(j).Items.Clear()
                frmDuctMitu.lstS4_ID(j).Items.Clear()
                frmDuctMitu.lstS5_ID(j).Items.Clear()
                frmDuctMitu.lstS6_ID(j).Items.Clear()
                frmDuctMitu.lstS7_ID(j).Items.Clear()
                frmDuctMitu.lstS8_ID(j).Items.Clear()
                frmDuctMitu.lstS9_ID(j).Items.Clear()
                frmDuctMitu.lstS10_ID(j).Items.Clear()
                frmDuctMitu.lstS11_ID(j).Items.Clear()
                frmDuctMitu.lstS12_ID(j).Items.Clear()
                frmDuctMitu.lstS13_ID(j).Items.Clear()
                frmDuctMitu.lstS14_ID(j).Items.Clear()
                frmDuctMitu.lstS15_ID(j).Items.Clear()
                frmDuctMitu.lstN16(j).Items.Clear()
                frmDuctMitu.lstN17(j).Items.Clear()
                frmDuctMitu.lstN18(j).Items.Clear()
                frmDuctMitu.lstN19(j).Items.Clear()
                frmDuctMitu.lstN20(j).Items.Clear()
                frmDuctMitu.lstN21(j).Items.Clear()
                frmDuctMitu.lstN22(j).Items.Clear()
                frmDuctMitu.lstN23(j).Items.Clear()
                frmDuctMitu.lstN24(j).Items.Clear()
                frmDuctMitu.lstN25(j).Items.Clear()
                frmDuctMitu.lstN26(j).Items.Clear()
                frmDuctMitu.lstN27(j).Items.Clear()
                frmDuctMitu.lstN28(j).Items.Clear()
                frmDuctMitu.lstN29(j).Items.Clear()
                frmDuctMitu.lstN30(j).Items.Clear()
                frmDuctMitu.lstN16_ID(j).Items.Clear()
                frmDuctMitu.lstN17_ID(j).Items.Clear()
                frmDuctMitu.lstN18_ID(j).Items.Clear()
                frmDuctMitu.lstN19_ID(j).Items.Clear()
                frmDuctMitu.lstN20_ID(j).Items.Clear()
                frmDuctMitu.lstN21_ID(j).Items.Clear()
                frmDuctMitu.lstN22_ID(j).Items.Clear()
                frmDuctMitu.lstN23_ID(j).Items.Clear()
                frmDuctMitu.lstN24_ID(j).Items.Clear()
                frmDuctMitu.lstN25_ID(j).Items.Clear()
                frmDuctMitu.lstN26_ID(j).Items.Clear()
                frmDuctMitu.lstN27_ID(j).Items.Clear()
                frmDuctMitu.lstN28_ID(j).Items.Clear()
                frmDuctMitu.lstN29_ID(j).Items.Clear()
                frmDuctMitu.lstN30_ID(j).Items.Clear()
                frmDuctMitu.lstS16(j).Items.Clear()
                frmDuctMitu.lstS17(j).Items.Clear()
                frmDuctMitu.lstS18(j).Items.Clear()
                frmDuctMitu.lstS19(j).Items.Clear()
                frmDuctMitu.lstS20(j).Items.Clear()
                frmDuctMitu.lstS21(j).Items.Clear()
                frmDuctMitu.lstS22(j).Items.Clear()
                frmDuctMitu.lstS23(j).Items.Clear()
                frmDuctMitu.lstS24(j).Items.Clear()
                frmDuctMitu.lstS25(j).Items.Clear()
                frmDuctMitu.lstS26(j).Items.Clear()
                frmDuctMitu.lstS27(j).Items.Clear()
                frmDuctMitu.lstS28(j).Items.Clear()
                frmDuctMitu.lstS29(j).Items.Clear()
                frmDuctMitu.lstS30(j).Items.Clear()
                frmDuctMitu.lstS16_ID(j).Items.Clear()
                frmDuctMitu.lstS17_ID(j).Items.Clear()
                frmDuctMitu.lstS18_ID(j).Items.Clear()
                frmDuctMitu.lstS19_ID(j).Items.Clear()
                frmDuctMitu.lstS20_ID(j).Items.Clear()
                frmDuctMitu.lstS21_ID(j).Items.Clear()
                frmDuctMitu.lstS22_ID(j).Items.Clear()
                frmDuctMitu.lstS23_ID(j).Items.Clear()
                frmDuctMitu.lstS24_ID(j).Items.Clear()
                frmDuctMitu.lstS25_ID(j).Items.Clear()
                frmDuctMitu.lstS26_ID(j).Items.Clear()
                frmDuctMitu.lstS27_ID(j).Items.Clear()
                frmDuctMitu.lstS28_ID(j).Items.Clear()
                frmDuctMitu.lstS29_ID(j).Items.Clear()
                frmDuctMitu.lstS30_ID(j).Items.Clear()
            Next j
            ' Cutting the row count to 2 discards the previous row's list entries. Raising it to 3
            ' adds one empty row, so the copy loop below always starts at row 2.
            frmDuctMitu.flexDuctList.Rows.Count = 2
            frmDuctMitu.flexDuctList.Rows.Count = 3

            ' SetDuctMitu_09 fills flexDuctList for flexDuctSN row i, and the loop below reads its
            ' results back.
            Call SetDuctMitu_09(i)

            ' One workbook per route row, numbered by the flexDuctSN row index. An existing file
            ' with that name is removed first so that SaveExcel writes a new file.
            strFNameU = gIni.strWorkFolder & "\UndoDu" & CStr(i) & ".xls"
            If System.IO.File.Exists(strFNameU) Then
                '同名ファイルがある場合、削除する？
                System.IO.File.Delete(strFNameU)
            End If

            ' The list grid is saved to a sheet named "RA", using the flag value passed here.
            Call frmDuctMitu.flexDuctList.SaveExcel(strFNameU, "RA", CType(51, FileFlags))

            'ここから展開する
            intCntDefine = 0
            intPlus = 0
            strItemCode = ""
            strItemHinmei = ""
            intWork = 0

            For j = 2 To frmDuctMitu.flexDuctList.Rows.Count - 1
                ' Rows whose mcintList_Dai3 value is 0 are neither written nor counted.
                If Not CIntSafty(frmDuctMitu.flexDuctList.Item(j, DuctListTextMatrixIndex.mcintList_Dai3)) = 0 Then
                    ' intPlus becomes 1, 8 or 11 according to the code in column 0. An unlisted
                    ' code leaves whatever value the previous written row set, which is 0 at the
                    ' start of each route row.
                    Select Case frmDuctMitu.flexDuctList.Item(j, 0)
                        Case "D0", "D1", "D2", "D3", "D4", "N0", "N1", "N2", "N3", "N4", "H0", "H1", "F0", "F1", "F2", "F3", "S0", "S1", "X0", "Y0", "X1", "Y1", "Y2", "Y3"
                            intPlus = 1
                        Case "D5", "D6", "D7", "D8", "D9", "D10", "D11", "D12", "D13", "D14", "D15"
                            intPlus = 1
                        Case "D16", "D17", "D18", "D19", "D20", "D21", "D22", "D23", "D24", "D25", "D26", "D27", "D28", "D29", "D30"
                            intPlus = 1
                        Case "N5", "N6", "N7", "N8", "N9", "N10", "N11", "N12", "N13", "N14", "N15"
                            intPlus = 1
                        Case "N16", "N17", "N18", "N19", "N20", "N21", "N22", "N23", "N24", "N25", "N26", "N27", "N28", "N29", "N30"
                            intPlus = 1
                        Case "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", "N39", "N40", "N41", "N42", "N43", "N44", "N45", "N46", "N47", "N48", "N49", "N50"
                            intPlus = 1
                        Case "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12", "F13", "F14", "F15"
                            intPlus = 1
                        Case "F16", "F17", "F18", "F19", "F20", "F21", "F22", "F23", "F24", "F25", "F26", "F27", "F28", "F29", "F30"
                            intPlus = 1
                        Case "H0", "H2", "H3", "H4", "H5", "H6", "H7", "H8", "H9", "H10", "H11", "H12", "H13", "H14", "H15"
                            intPlus = 1
                        Case "H16", "H17", "H18", "H19", "H20", "H21", "H22", "H23", "H24", "H25", "H26", "H27", "H28", "H29", "H30"
                            intPlus = 1
                        Case "S2", "S3", "S4", "S5", "S6", "S7", "S8", "S9", "S10", "S11", "S12", "S13", "S14", "S15"
                            intPlus = 1
                        Case "S16", "S17", "S18", "S19", "S20", "S21", "S22", "S23", "S24", "S25", "S26", "S27", "S28", "S29", "S30"
                            intPlus = 1
                        Case "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9", "W10", "W11", "W12", "W13", "W14", "W15"
                            intPlus = 1
                        Case "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29", "W30"
                            intPlus = 1
                        Case "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9", "X10", "X11", "X12", "X13", "X14", "X15"
                            intPlus = 1
                        Case "X16", "X17", "X18", "X19", "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30"
                            intPlus = 1
                        Case "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9", "Z10", "Z11", "Z12", "Z13", "Z14", "Z15"
                            intPlus = 1
                        Case "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30"
                            intPlus = 1
                        Case "T0", "T1", "T2", "T3", "T4", "T5", "T6", "T7", "T8", "T9", "T10"
                            intPlus = 8
                        Case "R1"
                            intPlus = 11
                    End Select

                    ' A blank item code or a blank SetHinmei result is replaced by a single space
                    ' before it is written.
                    strItemCode = Trim(frmDuctMitu.flexDuctList.Item(j, 1))
                    If strItemCode = "" Then
                        strItemCode = " "
                    End If
                    strItemHinmei = SetHinmei(strItemCode)
                    If strItemHinmei = "" Then
                        strItemHinmei = " "
                    End If

                    intWork = CIntSafty(frmDuctMitu.flexDuctList.Item(j, DuctListTextMatrixIndex.mcintList_Dai3))

                    '書き込み
                    gXls_Row = intKY1Row + intCntDefine
                    xlsSheet.cells(gXls_Row, 3) = strItemCode
                    xlsSheet.cells(gXls_Row, 4) = strItemHinmei
                    xlsSheet.cells(gXls_Row, 5) = intWork
                    intCntDefine = intCntDefine + 1

                End If

            Next j

            '枠線
            intCntDefinePrint = intKY1Row + intCntDefine - 1
            ' The block from intKY1Row to intCntDefinePrint gets a border on its first row and on
            ' its last row. Borders(1) is drawn over columns A–C and E–F, so column D is left out
            ' of it, and Borders(2) is drawn on column F.
            strFNameK = "A" & CStr(intKY1Row) & ":F" & CStr(intKY1Row)
            With xlsSheet.Range(strFNameK).Borders(3S)
                .ColorIndex = 1
                .LineStyle = 1S
                .Weight = const_Renamed
            End With

            ' With no written list rows, intCntDefinePrint is intKY1Row − 1. These ranges then
            ' cover the row above the description as well as the description row.
            strFNameK = "A" & CStr(intKY1Row) & ":C" & CStr(intCntDefinePrint)
            With xlsSheet.Range(strFNameK).Borders(1S)
                .ColorIndex = 1
                .LineStyle = 1S
                .Weight = const_Renamed
            End With

            strFNameK = "E" & CStr(intKY1Row) & ":F" & CStr(intCntDefinePrint)
            With xlsSheet.Range(strFNameK).Borders(1S)
                .ColorIndex = 1
                .LineStyle = 1S
                .Weight = const_Renamed
            End With

            strFNameK = "F" & CStr(intKY1Row) & ":F" & CStr(intCntDefinePrint)
            With xlsSheet.Range(strFNameK).Borders(2S)
                .ColorIndex = 1
                .LineStyle = 1S
                .Weight = const_Renamed
            End With

            strFNameK = "A" & CStr(intCntDefinePrint) & ":F" & CStr(intCntDefinePrint)
            With xlsSheet.Range(strFNameK).Borders(4S)
                .ColorIndex = 1
                .LineStyle = 1S
                .Weight = const_Renamed
            End With

        Next i


        Exit Function

Duct_Print_Err:
        ' This one error code resumes at the next statement without going through ErrMsg.
        If Err.Number = -2147417851 Then
            Resume Next
        End If
        ' Every other error is passed to ErrMsg. Both of its outcomes resume at the next
        ' statement, so a failing cell write or lookup does not stop the rest of the table.
        If ErrMsg(Err.Number, "Duct_Print") = True Then
            Resume Next
        End If
        Resume Next


    End Function

End Class
