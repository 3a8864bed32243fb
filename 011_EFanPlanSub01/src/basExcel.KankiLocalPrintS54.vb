' Builds one fire-use-room detail page of the local ventilation report in a new Excel sheet,
' reading a room row and its hood/tool rows from the frmMain.flexRoomK grid. The caller passes the
' grid range intTopRow..intEndRow: the top row supplies room-level values (A, the stored total of
' D, NeedQ), and each following row is a hood/tool entry grouped by HoodID and then HoodIDSub. For
' every hood it prints B, the C entries with their subtotal, and D as the larger of B and that
' subtotal, calling KankiLocal_S54_PageChk with a stage code (2 to 5) before each block. It ends
' by comparing A with the stored D total and stamps the page number back into the grid.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module basExcel
	
	''' <summary>
	''' intPageNo is ByRef and is advanced here, so the caller sees the number used for this sheet;
	''' intTopRow is the room row, and intEndRow is the last detail row, equal to intTopRow when the
	''' room has no hoods.
	''' </summary>
	Private Sub KankiLocalPrint_S5_4(ByRef intPageNo As Short, ByRef intTopRow As Short, ByRef intEndRow As Short)
		
		Dim decA_Riyo As Decimal
		Dim decQ_Riyo As Decimal
		
		Dim decCalc1 As Decimal
		Dim decCalc2 As Decimal
		Dim decCalc3 As Decimal
        Dim strMY_Riyo As String
		Dim strMY_Bikou As String
		
		Dim decA_B As Decimal
		Dim intPrintRow As Short
        Dim intBikouNo As Short
		Dim intSameHood_Count As Short
		Dim intHoodID As Short
		Dim intHoodIDSub1 As Short
		Dim intPrintFlag As Short
		Dim intSameNextHood As Short
		Dim intSameNextHoodSub As Short
		Dim decA_D_Work As Decimal
		Dim intCalcSel As Short
		
		Dim decD_D As Decimal
		Dim decSK As Decimal
		Dim intRow As Short
		Dim intSSRow As Short
		Dim intStartRow As Short
		Dim intSaveRow As Short
		Dim decHoodV As Decimal
		
		intSSRow = 0
		intStartRow = 14
		intPrintRow = 0
		intRow = 0
		intSameHood_Count = 0
		strMY_Riyo = ""
		strMY_Bikou = ""
		
		decQ_Riyo = 0
		decCalc1 = 0
		decCalc2 = 0
		decCalc3 = 0
		' Fixed sheet row where the NeedQ value is printed at the end, independent of how far the
		' detail rows ran.
		intBikouNo = 49
		
		intHoodIDSub1 = 0
		intHoodID = 0
		intSameNextHoodSub = 0
		decA_Riyo = 0
		decA_B = 0
		decD_D = 0
		decA_D_Work = 0
		decSK = 0
		intPrintFlag = 0
		
		intStartRow = 9
		intSameHood_Count = 0
		
		' The room's own values are read from the top row; the hood loop below starts at the row
		' after it.
		intSSRow = intTopRow
		' Incremented before the sheet name is built, so a caller passing 0 gets the sheet
		' suffixed "(p_1)".
		intPageNo = intPageNo + 1
        Const strSheetKS As String = "B火気使用室"
        Const strSheetName As String = "火気使用室(p_"
        Const strSheetNameB As String = "Bプラン図"

        ' On failure the method returns before writing anything, but intPageNo has already been
        ' advanced.
        If ExSheetOpen2(strSheetKS, strSheetName & CStr(intPageNo) & ")", strSheetNameB) = False Then Exit Sub
		
		frmMain.lblProcess.Text = "局所判定書 換気量算定詳細 出力中" & vbCrLf & "（火気使用室）"
		frmMain.fraMess.BringToFront()
		' Lets the form repaint the progress message before the long run of Excel writes.
		System.Windows.Forms.Application.DoEvents()
		
		frmMain.Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		intPrintRow = 1
		intRow = 11
		
		' cells takes (row, column), so intRow actually holds the column throughout; column 11 is
		' K, which the "K" range strings below rely on.
		xlsSheet.cells(intPrintRow, intRow) = L_W.VerNo
		intPrintRow = 2
		intRow = 11
		xlsSheet.cells(intPrintRow, intRow) = "管理No." & VB.Trim(L_W.KanriNo)
		intPrintRow = 3
		intRow = 11
		xlsSheet.cells(intPrintRow, intRow) = intPageNo
		
		intPrintRow = intStartRow
		intPrintRow = 6
		intRow = 4
		xlsSheet.cells(intPrintRow, intRow) = frmMain.flexRoomK(intSSRow, 0)
		
		intRow = 6
		xlsSheet.cells(intPrintRow, intRow) = frmMain.flexRoomK(intSSRow, 3)
		
		intRow = 9
		xlsSheet.cells(intPrintRow, intRow) = frmMain.flexRoomK(intSSRow, 4)
		
		' Column 51 of the room row records which page this room was printed on.
		frmMain.flexRoomK(intSSRow, 51) = intPageNo
		intSameHood_Count = intSameHood_Count + 1
		
		intPrintRow = intStartRow
		strMY_Riyo = "1) 換気量(A)"
		intPrintRow = 9
		intRow = 8
		xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
        ' A is taken as already stored in In_3; the formula text beside it is rebuilt from In_0 ×
        ' In_1 and In_2 for display only and is not recomputed, and a zero A prints "計算なし"
        ' instead.
        decA_Riyo = CDecSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.In_3))
        intPrintRow = 10
        intRow = 10
        If decA_Riyo = 0 Then
            strMY_Riyo = "計算なし"
            xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
        Else
            decCalc1 = CDecSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.In_0)) * CDecSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.In_1))
            decCalc2 = CDecSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.In_2))
            strMY_Riyo = CStr(decCalc1) & " × " & CStr(decCalc2) & " ＝"
            xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
        End If
        intRow = 11
        xlsSheet.cells(intPrintRow, intRow) = decA_Riyo
        intHoodID = 0
        intPrintRow = 12
        ' With no detail rows the loop below does not run, so B, C and D are printed here as
        ' "計算なし" with zero on rows 13 to 18.
        If intTopRow = intEndRow Then
            strMY_Riyo = "2) 換気量(B)"
            intPrintRow = intPrintRow + 1
            intRow = 8
            xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
            intPrintRow = intPrintRow + 1
            intRow = 10
            strMY_Riyo = "計算なし"
            xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
            intRow = 11
            xlsSheet.cells(intPrintRow, intRow) = 0
            strMY_Riyo = "3) 換気量(C)"
            intPrintRow = intPrintRow + 1
            intRow = 8
            xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
            intPrintRow = intPrintRow + 1
            intRow = 10
            strMY_Riyo = "計算なし"
            xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
            intRow = 11
            xlsSheet.cells(intPrintRow, intRow) = 0
            strMY_Riyo = "4) 換気量(D)"
            intPrintRow = intPrintRow + 1
            intRow = 8
            xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
            intPrintRow = intPrintRow + 1
            intRow = 10
            strMY_Riyo = "計算なし"
            xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
            intRow = 11
            xlsSheet.cells(intPrintRow, intRow) = 0
        End If
        ' Rows are expected to be ordered so that entries of the same hood are adjacent; grouping
        ' relies on comparing each row with the previous and next one.
        For intSSRow = intTopRow + 1 To intEndRow
            Debug.Print("HoodID=" & CStr(CIntSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.HoodID))) & " HoodIDSub=" & CStr(CIntSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.HoodIDSub))))
            ' intHoodID starts at 0, so the first detail row always opens a hood block, unless its
            ' HoodID itself reads as 0.
            If intHoodID <> CIntSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.HoodID)) Then
                If intHoodID = 0 Then
                    intPrintRow = 12
                Else
                    ' Leaves one blank row after the previous hood's D box before the next hood's
                    ' heading.
                    intPrintRow = intPrintRow + 1
                    intPrintRow = intPrintRow + 1
                    KankiLocal_S54_PageChk(intPageNo, intPrintRow, intSSRow, intTopRow, intEndRow, 2)
                End If
                strMY_Riyo = "●" & VB.Trim(frmMain.flexRoomK(intSSRow, 6))
                intRow = 8
                xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
                strMY_Riyo = "2) 換気量(B)"
                intPrintRow = intPrintRow + 1
                intRow = 8
                xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
                decHoodV = 0
                ' B is hood area × face velocity × 3600, cut to four decimals and then passed
                ' through fRound; e.g. 0.25 × 0.35 × 3600 gives 315.
                decHoodV = CDecSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.HoodArea)) * CDecSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.HoodV)) * 3600
                decHoodV = CDecSafty(VB.Format(decHoodV, "0.0000"))
                decHoodV = fRound(decHoodV, 2, 1)
                decA_B = decHoodV
                intPrintRow = intPrintRow + 1
                intRow = 10
                If decA_B = 0 Then
                    strMY_Riyo = "計算なし"
                    xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
                Else
                    decCalc1 = CDecSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.HoodArea))
                    decCalc2 = CDecSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.HoodV))
                    strMY_Riyo = CStr(decCalc1) & " × " & CStr(decCalc2) & " × 3600 ＝"
                    xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
                End If
                intRow = 11
                xlsSheet.cells(intPrintRow, intRow) = decA_B
                intHoodID = CIntSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.HoodID))
                intPrintFlag = 0
                ' -1 makes the first row of the new hood differ from the remembered sub ID, unless
                ' that row's HoodIDSub is itself -1.
                intSameNextHoodSub = -1
            End If
            ' Consecutive rows repeating the same HoodIDSub are skipped entirely, so each sub
            ' entry contributes to C only once.
            If intSameNextHoodSub <> CIntSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.HoodIDSub)) Then
                ' The C heading and the reset of the subtotal happen only for the first printed
                ' tool of a hood.
                If intPrintFlag = 0 Then
                    KankiLocal_S54_PageChk(intPageNo, intPrintRow, intSSRow, intTopRow, intEndRow, 3)
                    strMY_Riyo = "3) 換気量(C)"
                    intPrintRow = intPrintRow + 1
                    intRow = 8
                    xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
                    decD_D = 0
                End If
                ' Only rows with a tool advance intPrintFlag and the remembered sub ID, so after a
                ' no-tool row the next row is still treated as the hood's first tool and gets its
                ' own C heading.
                If CIntSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.ToolID)) = 0 Then
                    strMY_Riyo = "計算なし"
                    intPrintRow = intPrintRow + 1
                    intRow = 10
                    xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
                    intRow = 11
                    xlsSheet.cells(intPrintRow, intRow) = 0
                Else
                    strMY_Riyo = VB.Trim(frmMain.flexRoomK(intSSRow, 25))
                    intPrintRow = intPrintRow + 1
                    intRow = 9
                    xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
                    intCalcSel = 0
                    intCalcSel = CIntSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.CalcSelect))
                    ' CalcSelect picks which stored inputs form the displayed formula; in each
                    ' case the printed result is the stored value (In_7, In_11 or In_14), not the
                    ' product. Any other value prints only the tool name and adds nothing to
                    ' decD_D.
                    Select Case intCalcSel
                        Case 0
                            decCalc1 = CDecSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.In_4))
                            decCalc2 = CDecSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.In_5))
                            decCalc3 = CDecSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.In_6))
                            strMY_Riyo = CStr(decCalc1) & " × " & CStr(decCalc2) & " × " & CStr(decCalc3) & " ＝"
                            intRow = 10
                            xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
                            intRow = 11
                            decCalc3 = CDecSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.In_7))
                            xlsSheet.cells(intPrintRow, intRow) = decCalc3
                            decD_D = decD_D + decCalc3
                        Case 1
                            decCalc1 = CDecSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.In_8))
                            decCalc2 = CDecSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.In_9))
                            decCalc3 = CDecSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.In_10))
                            strMY_Riyo = CStr(decCalc1) & " × " & CStr(decCalc2) & " × " & CStr(decCalc3) & " ＝"
                            intRow = 10
                            xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
                            intRow = 11
                            decCalc3 = CDecSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.In_11))
                            xlsSheet.cells(intPrintRow, intRow) = decCalc3
                            decD_D = decD_D + decCalc3
                        Case 2
                            decCalc1 = CDecSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.In_12))
                            decCalc2 = CDecSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.In_13))
                            strMY_Riyo = CStr(decCalc1) & " × " & CStr(decCalc2) & " ＝"
                            intRow = 10
                            xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
                            intRow = 11
                            decCalc3 = CDecSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.In_14))
                            xlsSheet.cells(intPrintRow, intRow) = decCalc3
                            decD_D = decD_D + decCalc3
                    End Select
                    intSameNextHoodSub = CIntSafty(frmMain.flexRoomK(intSSRow, flexRoomKIndex.HoodIDSub))
                    intPrintFlag = intPrintFlag + 1
                End If
            End If
            intSameNextHood = 0
            ' A hood block closes on the last row of the range or when the next row has a
            ' different HoodID, so D is printed once per hood.
            If intSSRow = intEndRow Then
                intSameNextHood = 1
            Else
                If intHoodID <> CIntSafty(frmMain.flexRoomK(intSSRow + 1, flexRoomKIndex.HoodID)) Then
                    intSameNextHood = 1
                End If
            End If
            If intSameNextHood = 1 Then
                ' Border index 4 is the bottom edge, LineStyle 1 continuous and Weight 2 thin,
                ' underlining the last C value before its subtotal.
                strMY_Riyo = "K" & VB.Trim(Str(intPrintRow)) & ":K" & VB.Trim(Str(intPrintRow))
                With xlsSheet.range(strMY_Riyo).borders(4S)
                    .LineStyle = 1S
                    .Weight = 2S
                End With
                intPrintRow = intPrintRow + 1
                intRow = 11
                ' Subtotal of this hood's C values, printed one row below the last entry in column
                ' K.
                xlsSheet.cells(intPrintRow, intRow) = decD_D
                KankiLocal_S54_PageChk(intPageNo, intPrintRow, intSSRow, intTopRow, intEndRow, 4)
                strMY_Riyo = "4) 換気量(D)"
                intPrintRow = intPrintRow + 1
                intRow = 8
                xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
                intPrintRow = intPrintRow + 1
                intRow = 10
                ' D is the larger of B and the C subtotal, with the comparison sign shown; e.g. B
                ' 315 and subtotal 280 give "315 ＞ 280" and D = 315, while equal values take B.
                If decA_B > decD_D Then
                    decA_D_Work = decA_B
                    strMY_Riyo = CStr(decA_B) & " ＞ " & CStr(decD_D)
                    xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
                Else
                    If decA_B = decD_D Then
                        decA_D_Work = decA_B
                        strMY_Riyo = CStr(decA_B) & " ＝ " & CStr(decD_D)
                        xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
                    Else
                        decA_D_Work = decD_D
                        strMY_Riyo = CStr(decA_B) & " ＜ " & CStr(decD_D)
                        xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
                    End If
                End If
                intRow = 11
                xlsSheet.cells(intPrintRow, intRow) = decA_D_Work
                ' Draws all four edges around the D cell so each hood's result appears boxed.
                strMY_Riyo = "K" & VB.Trim(Str(intPrintRow)) & ":K" & VB.Trim(Str(intPrintRow))
                With xlsSheet.range(strMY_Riyo).borders(4S)
                    .LineStyle = 1S
                    .Weight = 2S
                End With
                With xlsSheet.range(strMY_Riyo).borders(3S)
                    .LineStyle = 1S
                    .Weight = 2S
                End With
                With xlsSheet.range(strMY_Riyo).borders(1S)
                    .LineStyle = 1S
                    .Weight = 2S
                End With
                With xlsSheet.range(strMY_Riyo).borders(2S)
                    .LineStyle = 1S
                    .Weight = 2S
                End With
            End If
        Next intSSRow
        ' After the loop intSSRow is intEndRow + 1, which is what the page check receives here.
        KankiLocal_S54_PageChk(intPageNo, intPrintRow, intSSRow, intTopRow, intEndRow, 5)
        strMY_Riyo = "換気量(D)の合計"
        intPrintRow = intPrintRow + 1
        intPrintRow = intPrintRow + 1
        intPrintRow = intPrintRow + 1
        intRow = 10
        xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
        intRow = 11
        ' The total of D is read from In_16 of the room row rather than summed from the per-hood D
        ' values printed above.
        decSK = CDecSafty(frmMain.flexRoomK(intTopRow, flexRoomKIndex.In_16))
        xlsSheet.cells(intPrintRow, intRow) = decSK
        strMY_Riyo = "J" & VB.Trim(Str(intPrintRow)) & ":K" & VB.Trim(Str(intPrintRow))
        ' Top edge over J:K marks the total line.
        With xlsSheet.range(strMY_Riyo).borders(3S)
            .LineStyle = 1S
            .Weight = 2S
        End With
        strMY_Riyo = "5) 換気量(A)と換気量(D)の合計を比較"
        intPrintRow = intPrintRow + 1
        intPrintRow = intPrintRow + 1
        intRow = 8
        xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
        intPrintRow = intPrintRow + 1
        intRow = 10
        ' Final result is the larger of A and the stored D total, shown with the comparison sign;
        ' a tie takes A.
        If decA_Riyo > decSK Then
            decA_D_Work = decA_Riyo
            strMY_Riyo = CStr(decA_Riyo) & " ＞ " & CStr(decSK)
            xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
        Else
            If decA_Riyo = decSK Then
                decA_D_Work = decA_Riyo
                strMY_Riyo = CStr(decA_Riyo) & " ＝ " & CStr(decSK)
                xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
            Else
                decA_D_Work = decSK
                strMY_Riyo = CStr(decA_Riyo) & " ＜ " & CStr(decSK)
                xlsSheet.cells(intPrintRow, intRow) = strMY_Riyo
            End If
        End If
        intRow = 11
        xlsSheet.cells(intPrintRow, intRow) = decA_D_Work
        intSaveRow = intPrintRow
        decQ_Riyo = CDecSafty(frmMain.flexRoomK(intTopRow, flexRoomKIndex.NeedQ))
        ' NeedQ is printed only when non-zero, in column J of the fixed row set at the start.
        If decQ_Riyo <> 0 Then
            intRow = 10
            intPrintRow = intBikouNo
            xlsSheet.cells(intPrintRow, intRow) = decQ_Riyo
        End If
	End Sub
End Module
