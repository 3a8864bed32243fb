' Prints the ventilation-volume detail sheets by scanning the grid frmMain.flexRoomK three times,
' once each for rows whose trimmed column 7 is C01, C02 or C03. Every matching row gets its own
' worksheet, copied from the template named in its pass. Each sheet gets the version, the
' management number and the page number in column 11 of rows 1 to 3. It also gets three values
' from the row on row 6, a written formula with its result, and the result again on row 48.
' intPageNo is passed by reference, so the caller sees the count after the last sheet, and each
' row's page number is written back into grid column 51.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module basExcel
	
	
	
	'-----------------------------------------------------------------------------------------
	'局所判定書換気量算定詳細（局所判定書４）
	'-----------------------------------------------------------------------------------------
	Private Sub KankiLocalPrint_S4(ByRef intPageNo As Short)
		
		Dim r As Short
		Dim c As Short
		Dim intCnt As Short
		Dim i As Short
		
		Dim j As Short
		Dim intNeedRow As Short
		
		Dim w_str1 As String
		Dim w_str2 As String
		' Holds the formula operands and the NeedQ result read from the grid. VB.NET applies the
		' As clause to every name in the list, so all four are Decimal.
		Dim w_d1, w_d2, w_d3, w_d4 As Decimal
		
		i = 0
		j = 14
		r = 0
		c = 0
		intCnt = 0
		w_str1 = ""
		w_str2 = ""
		w_d1 = 0
		w_d2 = 0
		w_d3 = 0
		w_d4 = 0
		
		' Row 48 of each sheet repeats NeedQ in column 10, whichever formula row was used.
		intNeedRow = 48
        ' j is the sheet row for the main formula: 9 for the C01 and C03 templates, and 10 for
        ' C02.
        j = 9

        intCnt = 0
        ' Grid row 0 is never read. If the grid has only one row, the loop body does not run and
        ' no sheet is made.
        For i = 1 To frmMain.flexRoomK.Rows.Count - 1
            w_str2 = Trim(frmMain.flexRoomK.Item(i, 7))
            Select Case w_str2
                Case "C01"

                    ' r is reset to 0 just before the test below, so each matching row opens a
                    ' fresh sheet and takes the next page number.
                    r = (0)

                    'ブックオープン
                    intCnt = intCnt + 1
                    If r = (0) Then
                        intPageNo = intPageNo + 1
                        ' On a False return the whole Sub ends. Later rows and the C02 and C03
                        ' passes print nothing, and intPageNo already counts the page that failed
                        ' to open.
                        If ExSheetOpen2("B換気回数", _
                                            "換気回数(p_" & intPageNo & ")", "Bプラン図") = False Then Exit Sub
                        frmMain.lblProcess.Text = "局所判定書 換気量算定詳細 出力中" & vbCrLf & "（換気回数）"
                        frmMain.fraMess.BringToFront()
                        ' Lets the form repaint the progress label and bring the message frame
                        ' forward before the Excel work carries on.
                        System.Windows.Forms.Application.DoEvents()
                        frmMain.Cursor = System.Windows.Forms.Cursors.WaitCursor
                        r = 1
                        c = 11
                        xlsSheet.cells(r, c) = L_W.VerNo
                        r = 2
                        c = 11
                        xlsSheet.cells(r, c) = "管理No." & Trim(L_W.KanriNo)
                        r = 3
                        c = 11
                        xlsSheet.cells(r, c) = intPageNo
                        r = j
                    Else
                        r = r + 1
                    End If

                    '行項目の出力 
                    r = 6
                    c = 4
                    ' Row 6 gets grid columns 0, 3 and 4 in sheet columns 4, 6 and 9. These
                    ' positions are fixed and do not depend on j.
                    xlsSheet.cells(r, c) = frmMain.flexRoomK.Item(i, 0)
                    c = 6
                    xlsSheet.cells(r, c) = frmMain.flexRoomK.Item(i, 3)
                    c = 9
                    xlsSheet.cells(r, c) = frmMain.flexRoomK.Item(i, 4)

                    '計算式
                    r = j
                    c = 10
                    w_d1 = basCommon.CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.In_2))
                    w_d2 = basCommon.CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.In_3))
                    ' The equation is only text built from the stored operands. For example, In_2
                    ' = 3 and In_3 = 2 give "3 × 2 ＝". Nothing is multiplied here; column 11 shows
                    ' the NeedQ value already held in the grid.
                    w_str1 = w_d1 & " × " & w_d2 & " ＝"
                    xlsSheet.cells(r, c) = w_str1
                    c = 11
                    w_d3 = basCommon.CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.NeedQ))
                    ' When NeedQ is 0, neither the formula-row result nor row 48 is written, so
                    ' those cells keep whatever the template holds.
                    If w_d3 <> 0 Then
                        xlsSheet.cells(r, c) = w_d3
                        c = 10
                        r = intNeedRow
                        xlsSheet.cells(r, c) = w_d3
                    End If

                    ' Writes the page number of the sheet just filled back into this grid row's
                    ' column 51.
                    frmMain.flexRoomK.Item(i, 51) = intPageNo

            End Select

        Next i

        ' The C02 pass uses the population-density template, whose main formula sits on row 10.
        j = 10
        intCnt = 0
        For i = 1 To frmMain.flexRoomK.Rows.Count - 1
            w_str2 = Trim(frmMain.flexRoomK.Item(i, 7))
            Select Case w_str2
                Case "C02"

                    r = (0)

                    'ブックオープン
                    intCnt = intCnt + 1
                    If r = (0) Then
                        intPageNo = intPageNo + 1
                        If ExSheetOpen2("B人員密度", _
                                            "人員密度(p_" & intPageNo & ")", "Bプラン図") = False Then Exit Sub
                        frmMain.lblProcess.Text = "局所判定書 換気量算定詳細 出力中" & vbCrLf & "（人員密度）"
                        frmMain.fraMess.BringToFront()
                        System.Windows.Forms.Application.DoEvents()
                        frmMain.Cursor = System.Windows.Forms.Cursors.WaitCursor
                        r = 1
                        c = 11
                        xlsSheet.cells(r, c) = L_W.VerNo
                        r = 2
                        c = 11
                        xlsSheet.cells(r, c) = "管理No." & Trim(L_W.KanriNo)
                        r = 3
                        c = 11
                        xlsSheet.cells(r, c) = intPageNo
                        r = j
                    Else
                        r = r + 1
                    End If

                    '行項目の出力 
                    r = 6
                    c = 4
                    xlsSheet.cells(r, c) = frmMain.flexRoomK.Item(i, 0)
                    c = 6
                    xlsSheet.cells(r, c) = frmMain.flexRoomK.Item(i, 3)
                    c = 9
                    xlsSheet.cells(r, c) = frmMain.flexRoomK.Item(i, 4)

                    ''室用途
                    Select Case basCommon.CIntSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.CalcSelect))
                        ' CalcSelect picks which of two formula rows is active. With 0, row 10
                        ' gets In_0 × In_1 and row 13 gets "計算なし" with 0. With 1, row 10 gets
                        ' "計算なし" with 0 and row 13 gets a three-factor product. Any other value
                        ' writes neither row, and the template rows stay as they are.
                        Case 0
                            ''換気必要量
                            '計算式
                            r = j
                            c = 10
                            w_d1 = basCommon.CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.In_0))
                            w_d2 = basCommon.CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.In_1))
                            w_str1 = w_d1 & " × " & w_d2 & " ＝"
                            xlsSheet.cells(r, c) = w_str1
                            c = 11
                            w_d3 = basCommon.CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.NeedQ))
                            ' A zero NeedQ leaves column 11 of row 10 unwritten, while row 13
                            ' still gets its explicit 0.
                            If w_d3 <> 0 Then
                                xlsSheet.cells(r, c) = w_d3
                            End If
                            '仮の計算式
                            r = 13 '計算2行目
                            c = 10
                            w_str1 = "計算なし"
                            xlsSheet.cells(r, c) = w_str1
                            c = 11
                            xlsSheet.cells(r, c) = 0
                        Case 1
                            '換気必要量
                            '計算式
                            r = j
                            c = 10
                            w_str1 = "計算なし"
                            xlsSheet.cells(r, c) = w_str1
                            c = 11
                            xlsSheet.cells(r, c) = 0
                            '仮の計算式
                            r = 13 '計算2行目
                            c = 10
                            w_d1 = basCommon.CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.In_0))
                            w_d2 = basCommon.CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.In_2))
                            w_d4 = basCommon.CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.In_3))
                            ' For example, In_0 = 10, In_2 = 2 and In_3 = 3 give "10 × 2 × 3 ＝" on
                            ' row 13. The result beside it is the stored NeedQ, not a product
                            ' worked out here.
                            w_str1 = w_d1 & " × " & w_d2 & " × " & w_d4 & " ＝"
                            xlsSheet.cells(r, c) = w_str1
                            c = 11
                            w_d3 = basCommon.CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.NeedQ))
                            If w_d3 <> 0 Then
                                xlsSheet.cells(r, c) = w_d3
                            End If
                    End Select


                    ''換気必要量
                    w_d3 = basCommon.CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.NeedQ))
                    ' NeedQ is read again because the branch above may not have loaded it. Row 48
                    ' is filled for any CalcSelect value as long as NeedQ is nonzero.
                    If w_d3 <> 0 Then
                        c = 10
                        r = intNeedRow
                        xlsSheet.cells(r, c) = w_d3
                    End If

                    frmMain.flexRoomK.Item(i, 51) = intPageNo

            End Select

        Next i

        ' The C03 pass uses the occupied-area template, which has its formula back on row 9.
        j = 9
        intCnt = 0
        For i = 1 To frmMain.flexRoomK.Rows.Count - 1
            w_str2 = Trim(frmMain.flexRoomK.Item(i, 7))
            Select Case w_str2
                Case "C03"

                    r = (0)

                    'ブックオープン
                    intCnt = intCnt + 1
                    If r = (0) Then
                        intPageNo = intPageNo + 1
                        If ExSheetOpen2("B占有面積", _
                                            "占有面積(p_" & intPageNo & ")", "Bプラン図") = False Then Exit Sub
                        frmMain.lblProcess.Text = "局所判定書 換気量算定詳細 出力中" & vbCrLf & "（占有面積）"
                        frmMain.fraMess.BringToFront()
                        System.Windows.Forms.Application.DoEvents()
                        frmMain.Cursor = System.Windows.Forms.Cursors.WaitCursor
                        r = 1
                        c = 11
                        xlsSheet.cells(r, c) = L_W.VerNo
                        r = 2
                        c = 11
                        xlsSheet.cells(r, c) = "管理No." & Trim(L_W.KanriNo)
                        r = 3
                        c = 11
                        xlsSheet.cells(r, c) = intPageNo
                        r = j
                    Else
                        r = r + 1
                    End If

                    '行項目の出力 
                    r = 6
                    c = 4
                    xlsSheet.cells(r, c) = frmMain.flexRoomK.Item(i, 0)
                    c = 6
                    xlsSheet.cells(r, c) = frmMain.flexRoomK.Item(i, 3)
                    c = 9
                    xlsSheet.cells(r, c) = frmMain.flexRoomK.Item(i, 4)

                    '計算式
                    r = j
                    c = 10
                    w_d1 = basCommon.CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.In_0))
                    w_d2 = basCommon.CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.In_1))
                    w_d4 = basCommon.CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.In_2))
                    ' The order of the operands matters for how the formula reads. For example,
                    ' In_0 = 4, In_1 = 6 and In_2 = 3 print "(4 × 6) ÷ 3 ＝". The quotient is not
                    ' computed here; column 11 shows the stored NeedQ.
                    w_str1 = "(" & w_d1 & " × " & w_d2 & ") ÷ " & w_d4 & " ＝"
                    xlsSheet.cells(r, c) = w_str1
                    c = 11
                    w_d3 = basCommon.CDecSafty(frmMain.flexRoomK.Item(i, flexRoomKIndex.NeedQ))
                    ' As in the other passes, a zero NeedQ leaves both result cells unwritten.
                    If w_d3 <> 0 Then
                        xlsSheet.cells(r, c) = w_d3
                        c = 10
                        r = intNeedRow
                        xlsSheet.cells(r, c) = w_d3
                    End If

                    ' After this last pass, intPageNo holds the number of the final sheet opened,
                    ' and the caller continues numbering from there.
                    frmMain.flexRoomK.Item(i, 51) = intPageNo

            End Select

        Next i

    End Sub

End Module
