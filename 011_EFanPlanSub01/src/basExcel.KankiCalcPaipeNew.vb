' Writes one room row of the main form's selection grid into the open Excel sheet, filling two
' areas at once: a volume calculation line at row gintXls_P and a matching equipment line
' PosOffset rows lower. Area, height and air changes are written first and then read back from the
' sheet to derive volume and required airflow. For a main room row (sub ID 0), the following sub
' rows are summed to judge whether the room's airflow fits and to draw a border under the group.
' The caller must set xlsSheet, gintXls_P and mintAreaNo before calling.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Partial Module basExcel
	
	
	'冷暖２管式の処理
	Private Sub KankiCalcPaipeNew(ByRef intPos As Short, ByRef intFlg As Short)
		Dim sngEffectQ1 As Decimal
		Dim sngEffectQ0 As Decimal
		Dim dblQ As Decimal
		Dim dblEffectQ1Sum As Decimal
		Dim dblValue As Decimal
		Dim dblQSum As Decimal
		Dim dblEffectQSum As Decimal
		Dim flx As C1FlexGrid
		Dim sEsitei As Short
		Dim shtFlg As Short
		Dim sCnt As Short
		Dim PosOffset As Short
		Dim strResult As String
		Dim strKendo As String
		Dim strNoti As String
		Dim strOption As String
		Dim strHinban As String
		Dim sngRet As Decimal
		
		' The equipment area sits 608 rows below the calculation row, so every second-area write
		' uses gintXls_P + PosOffset.
		PosOffset = 608
		flx = frmMain.flexSelect
		
		If intFlg = 1 Then
			strKendo = Trim(CStr(flx.Item(intPos, 22)))
			sEsitei = CIntSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_Daisu))
			dblQ = CDecSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_EffectQ))
			
			Select Case flx.Item(intPos, 38)
				Case 1, 2, 21, 22, 23, 24, 25, 26
					If sngEffectQ0 = 0 Then
						sngEffectQ0 = CDecSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_EffectQ0))
					End If
					
					If sngEffectQ1 = 0 Then
						sngEffectQ1 = CDecSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_EffectQ1))
					End If
					
				Case Else
					sngEffectQ0 = CDecSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_EffectQ0))
					sngEffectQ1 = CDecSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_EffectQ1))
			End Select
		End If
		
		'室No
		xlsSheet.cells(gintXls_P, 2) = flx.Item(intPos, 1)
		xlsSheet.cells(gintXls_P + PosOffset, 2) = flx.Item(intPos, 1)
		
		'室名称
		xlsSheet.cells(gintXls_P, 3) = "  " & flx.Item(intPos, 2)
		xlsSheet.cells(gintXls_P + PosOffset, 3) = "  " & flx.Item(intPos, 2)
		
		'室面積
		xlsSheet.cells(gintXls_P, 5) = CDecSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_RoomArea))
		
		' A zero area on a sub row (sub ID > 0) is shown as "##" instead of 0.
		If (CDecSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_RoomArea)) = 0) And (CLngSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_RoomIDSub)) > 0) Then
			xlsSheet.cells(gintXls_P, 5) = "##"
		End If
		
		shtFlg = flx.Item(intPos, 45)
		' Column 44 selects how the area cell is labelled. For 3, the area-calc grid for the
		' current area number, read at column shtFlg, decides between "other" and "whole"
		' ventilation targets. For 2, the area written above is left as is.
		If flx.Item(intPos, 44) = 3 Then
			If CDecSafty(frmMain.flexAreaCalcArea(mintAreaNo - 1).Item(basRoomList.flexAreaCalcRow.Area_Kisai_Ari, shtFlg)) > 0 Then
				xlsSheet.cells(gintXls_P, 5) = "##"
				xlsSheet.cells(gintXls_P + PosOffset, 3) = "換気対象(その他)"
			Else
				If CDecSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_RoomArea)) = 0 Then
					xlsSheet.cells(gintXls_P, 5) = "##"
				Else
					xlsSheet.cells(gintXls_P, 3) = "換気対象(全体)"
					xlsSheet.cells(gintXls_P + PosOffset, 3) = "換気対象(全体)"
				End If
			End If
		ElseIf flx.Item(intPos, 44) <> 2 Then
			If CDecSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_RoomArea)) = 0 Then
				xlsSheet.cells(gintXls_P, 5) = "##"
			End If
		End If
		
		If CDecSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_NeedQ)) <> 0 Then
			'天井高さ
			xlsSheet.cells(gintXls_P, 6) = CDecSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_RoomHeight))
		End If
		
		' The area and height are read back from the sheet, not from the grid. The height cell is
		' written only when NeedQ is non-zero, so the product uses whatever cell 6 holds. For
		' example, an area of 20 and a height of 2.5 give 50 before rounding.
		dblValue = CDecSafty(xlsSheet.cells(gintXls_P, 5).value) * CDecSafty(xlsSheet.cells(gintXls_P, 6).value)
		dblValue = fRound_Cap(0, dblValue)
		xlsSheet.cells(gintXls_P, 7) = Format(dblValue, strFormat_0)
		
		If CDecSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_NeedQ)) <> 0 Then
			xlsSheet.cells(gintXls_P, 8) = Format(CDecSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_VentCntAfter)), "0.00")
		End If
		
		' Required airflow is volume times air changes. For example, a volume of 50 at 0.50 air
		' changes gives 25.0 before rounding.
		dblValue = CDecSafty(xlsSheet.cells(gintXls_P, 7).value) * CDecSafty(xlsSheet.cells(gintXls_P, 8).value)
		dblValue = fRound_Cap(1, dblValue)
		xlsSheet.cells(gintXls_P, 9) = Format(dblValue, strFormat_1)
		
		If intFlg = 1 Then
			If dblValue = 0 Then
				' A zero required airflow leaves the second-area cell blank. When intFlg is not 1,
				' a dash placeholder is written instead.
				xlsSheet.cells(gintXls_P + PosOffset, 5) = ""
			Else
				xlsSheet.cells(gintXls_P + PosOffset, 5) = Format(dblValue, strFormat_1)
			End If
		Else
			xlsSheet.cells(gintXls_P + PosOffset, 5) = "      -"
		End If
		
		dblValue = fRound(dblValue, 0, 1, 0.01F)
		
		'機器記号
		strKendo = Trim(CStr(flx.Item(intPos, 22)))
		
		' Symbols carrying an "m3/h" suffix are cut back to the text before the first "(" so that
		' GetHinban_P receives the bare symbol.
		If InStr(strKendo, "m3/h") > 0 Then
			strKendo = AnsiLeftB(strKendo, InStr(strKendo, "(") - 1)
		End If
		
		' "#" as the symbol means no equipment, so the part-number cell is cleared.
		If strKendo = "#" Then
			xlsSheet.cells(gintXls_P + PosOffset, 6) = ""
		Else
			
			strHinban = GetHinban_P(strKendo)
			
			'機器記号(オプション)
			strOption = Trim(CStr(flx.Item(intPos, 25)))
			If strOption <> "" Then
				strOption = GetHinban_P(strOption)
			End If
			
			If strOption <> "" Then
				xlsSheet.cells(gintXls_P + PosOffset, 6) = strHinban & " + " & strOption
			Else
				xlsSheet.cells(gintXls_P + PosOffset, 6) = strHinban
			End If
			
		End If
		
		'台数
		sEsitei = CIntSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_Daisu))
		' A unit count of zero leaves the count cell untouched.
		If sEsitei <> 0 Then
			xlsSheet.cells(gintXls_P + PosOffset, 8) = Format(sEsitei, "0")
		End If
		
		'単体風量
		xlsSheet.cells(gintXls_P + PosOffset, 9) = Format(CDecSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_EffectQ0)), "0.00")
		
		'換気量
		xlsSheet.cells(gintXls_P + PosOffset, 10) = Format(CDecSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_EffectQ)), "0.00")
		
		xlsSheet.cells(gintXls_P + PosOffset, 11) = Format(CDecSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_EffectQ1)), "0.00")
		
		strNoti = GetNotiPipe(CLngSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_RoomID)), CLngSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_RoomIDSub)))
		xlsSheet.cells(gintXls_P + PosOffset, 12) = strNoti
		
		' Totals and judgements are computed only on a room's main row (sub ID 0). Its following
		' rows with a non-zero sub ID belong to the same group, and the group ends at the next row
		' with sub ID 0.
		If intFlg = 1 Then
			If CIntSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_RoomIDSub)) = 0 Then
				
				'必要換気量(積上)
				dblQSum = CDecSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_NeedQ))
				dblEffectQSum = CDecSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_EffectQ))
				
				For sCnt = 1 To flx.Rows.Count - 1
					' Errors raised while looking ahead past the grid's last row are suppressed
					' only around this check. The handler is reset afterwards.
					On Error Resume Next
					If CIntSafty(flx.Item(intPos + sCnt, SelectTextMatrixIndex.gcintSelectIdx_RoomIDSub)) = 0 Then Exit For
					On Error GoTo 0
					
					dblQSum = dblQSum + CDecSafty(flx.Item(intPos + sCnt, SelectTextMatrixIndex.gcintSelectIdx_NeedQ))
					dblEffectQSum = dblEffectQSum + CDecSafty(flx.Item(intPos + sCnt, SelectTextMatrixIndex.gcintSelectIdx_EffectQ))
				Next
				On Error GoTo 0
				
				' The room fits when total required airflow is no more than total effective
				' airflow. For example, required 100 + 50 = 150 against effective 120 + 40 = 160
				' gives 適合.
				If dblQSum <= dblEffectQSum Then
					strResult = "適合"
				Else
					strResult = "不適合"
				End If
				xlsSheet.cells(gintXls_P + PosOffset, 14) = strResult
				
				If CDecSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_RoomCapacity)) <> 0 Then
					' Effective airflow per capacity is truncated, not rounded, to two decimals.
					' For example, 160 / 3 = 53.333 becomes 5333.33, then Int gives 5333, and
					' dividing by 100 gives 53.33.
					sngRet = dblEffectQSum / CDecSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_RoomCapacity))
					sngRet = sngRet * 100
					If sngRet <> 0 Then
						sngRet = Int(sngRet)
					End If
					sngRet = sngRet / 100
					xlsSheet.cells(gintXls_P + PosOffset, 13) = Format(sngRet, "0.00")
				End If
				
				' After the loop, sCnt is the offset of the first row outside the group. Base +
				' sCnt − 1 is therefore the sheet row of the group's last row, and a hairline
				' bottom border is drawn there in columns M, B–D, N and E.
				strResult = "M" & Trim(Str(gintXls_P + PosOffset - 1 + sCnt)) & ":M" & Trim(Str(gintXls_P + PosOffset - 1 + sCnt))
				With xlsSheet.range(strResult).borders(4S)
					.LineStyle = 1S
					.Weight = 1S
				End With
				
				strResult = "B" & Trim(Str(gintXls_P + PosOffset - 1 + sCnt)) & ":D" & Trim(Str(gintXls_P + PosOffset - 1 + sCnt))
				With xlsSheet.range(strResult).borders(4S)
					.LineStyle = 1S
					.Weight = 1S
				End With
				
				strResult = "N" & Trim(Str(gintXls_P + PosOffset - 1 + sCnt)) & ":N" & Trim(Str(gintXls_P + PosOffset - 1 + sCnt))
				With xlsSheet.range(strResult).borders(4S)
					.LineStyle = 1S
					.Weight = 1S
				End With
				
				strResult = "E" & Trim(Str(gintXls_P + PosOffset - 1 + sCnt)) & ":E" & Trim(Str(gintXls_P + PosOffset - 1 + sCnt))
				With xlsSheet.range(strResult).borders(4S)
					.LineStyle = 1S
					.Weight = 1S
				End With
				
				' A second pass sums EffectQ0 against EffectQ1 over the same group. This loop has
				' no error handler around its look-ahead.
				dblEffectQSum = CDecSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_EffectQ0))
				dblEffectQ1Sum = CDecSafty(flx.Item(intPos, SelectTextMatrixIndex.gcintSelectIdx_EffectQ1))
				
				For sCnt = 1 To flx.Rows.Count - 1
					'サブIDの取得
					If CIntSafty(flx.Item(intPos + sCnt, SelectTextMatrixIndex.gcintSelectIdx_RoomIDSub)) = 0 Then Exit For
					
					dblEffectQSum = dblEffectQSum + CDecSafty(flx.Item(intPos + sCnt, SelectTextMatrixIndex.gcintSelectIdx_EffectQ0))
					dblEffectQ1Sum = dblEffectQ1Sum + CDecSafty(flx.Item(intPos + sCnt, SelectTextMatrixIndex.gcintSelectIdx_EffectQ1))
				Next
				
				If L_W.Kenzai = 1 Then
					strResult = ""
				Else
					If dblEffectQSum <= dblEffectQ1Sum Then
						strResult = "適合"
					Else
						strResult = "不適合"
					End If
				End If
				' When L_W.Kenzai is 1, the routine returns before writing column O's judgement
				' and its border.
				If L_W.Kenzai = 1 Then
					Exit Sub
				End If
				xlsSheet.cells(gintXls_P + PosOffset, 15) = strResult
				
				strResult = "O" & Trim(Str(gintXls_P + PosOffset - 1 + sCnt)) & ":O" & Trim(Str(gintXls_P + PosOffset - 1 + sCnt))
				With xlsSheet.range(strResult).borders(4S)
					.LineStyle = 1S
					.Weight = 1S
				End With
				
			Else
				' Sub rows blank the room number, name and column 4 in the equipment area, so
				' those values appear only on the group's main row.
				xlsSheet.cells(gintXls_P + PosOffset, 2) = ""
				xlsSheet.cells(gintXls_P + PosOffset, 3) = ""
				xlsSheet.cells(gintXls_P + PosOffset, 4) = ""
			End If
		End If
		
	End Sub
End Module
