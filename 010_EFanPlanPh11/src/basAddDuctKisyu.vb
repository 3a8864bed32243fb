' Builds the summary rows of the two equipment-list grids on frmMain: the first loop works out
' per-area airflow figures and pass/fail flags into Area_Data, and the second loop adds up those
' Area_Data values across all areas. For each area, required and capacity values come from row 10
' of that area's flexAreaCalcArea grid. Measured flows come from the matching rows of flexDuctB.
' Row 2 of flexDuctA and flexDuctB is rewritten for every area, and the grand totals overwrite it
' at the end. The second loop reads only Area_Data, so the first loop must run first.
Option Strict Off
Option Explicit On
Module basAddDuctKisyu
	
	
	'機種一覧のＡ表及びＢ表を作る
	
	
	Public Sub addDuctKisyu()
		' Scratch slots reused by both loops: 0, 2, 3 and 8 hold area grid values, 1 holds a
		' ratio, and 5 to 7 hold flexDuctB sums in the first loop.
		Dim curWork(0 To 8) As Decimal
		Dim curANeedVDunsuu As Decimal
		Dim curANeedVDunsuuTotal As Decimal
		Dim curAEffectVDunsuuTotal As Decimal
		Dim curBEffectVDunsuu As Decimal
		Dim curBEffectVDunsuu0 As Decimal
		Dim curBEffectVDunsuu1 As Decimal
		Dim curBCapacity As Decimal
		Dim curBCapacityTotal As Decimal
		Dim curBEffectVDunsuuTotal As Decimal
		Dim curBEffectVDunsuu0Total As Decimal
		Dim curBEffectVDunsuu1Total As Decimal
		Dim curBEffectQTotal As Decimal
		
		Dim curKankiCnt As Decimal
		Dim shtNo, shtNo1 As Short
		Dim shtRowIndex As Short
		Dim shtAreanoIndex As Short
		Dim curDoubleWork As Decimal
		Dim strWork, strWork1 As String
		
		Dim dblCalcWork As Double
		Dim decHantei As Decimal
		Dim strHorei As String

		' Area numbers run from 1 while Area_Data is indexed from 0, hence every shtNo - 1 below.
		For shtNo = 1 To gintMaxAreaNo
			'シーケンス初期化（室） －－－－－－－－－－－－－－－－－－－－－－－－－－－ START
			For shtRowIndex = 0 To 8
				' Clearing all nine slots matters because slots 5 to 7 are running sums and would
				' otherwise carry the previous area's flows.
				curWork(shtRowIndex) = 0
			Next shtRowIndex
			'シーケンス初期化（室） －－－－－－－－－－－－－－－－－－－－－－－－－－－ END
			
			'
			'-------------------------------------------------------------------------------
			'    機種一覧　Ａ表　領域区分別　集計                                           '
			'-------------------------------------------------------------------------------
			'
			'    必要風量１　計(w)
			curWork(0) = CDec(frmMain.flexAreaCalcArea(shtNo).Item(4, 10))
			curWork(1) = 0
			curWork(2) = CDec(frmMain.flexAreaCalcArea(shtNo).Item(8, 10)) '::040302
			'    必要量２
			curWork(3) = CDec(frmMain.flexAreaCalcArea(shtNo).Item(10, 10))
			curWork(4) = 0
			curWork(8) = CDec(frmMain.flexAreaCalcArea(shtNo).Item(8, 10))
			With frmMain.flexDuctA
				.Item(2, 2) = curWork(0)
				' The ratio is left at 0 when the base value is 0, which avoids a division by
				' zero.
				If curWork(0) <> 0 Then
					curWork(1) = curWork(2) / curWork(0)
				Else
					curWork(1) = 0
				End If
				.Item(2, 3) = Format(curWork(1), "0.000")
				.Item(2, 4) = Format(curWork(2), "0.00")
				
				.Item(2, 6) = Format(curWork(3), "0.00")
				.Item(2, 7) = Format(curWork(4), "0.00")
			End With
			'    必要量計
			For shtRowIndex = 3 To frmMain.flexDuctB.Rows.Count - 1
				' Data rows begin at index 3. Rows whose area number reads as 0 are counted under
				' area 1, so they are never dropped from the sums.
				If shtNo = CIntSafty(frmMain.flexDuctB.Item(shtRowIndex, basSetDuctA.DuctBIndex.mcintDuctB_AreaNo)) Or _
				(shtNo = 1 And CIntSafty(frmMain.flexDuctB.Item(shtRowIndex, basSetDuctA.DuctBIndex.mcintDuctB_AreaNo)) = 0) Then   'Mod 2004/07/01
					'    風量計
					curWork(5) = curWork(5) + CDecSafty(frmMain.flexDuctB.Item(shtRowIndex, basSetDuctA.DuctBIndex.mcintDuctB_InQ))
					curWork(6) = curWork(6) + CDecSafty(frmMain.flexDuctB.Item(shtRowIndex, basSetDuctA.DuctBIndex.mcintDuctB_OutQ))
					curWork(7) = curWork(7) + CDecSafty(frmMain.flexDuctB.Item(shtRowIndex, basSetDuctA.DuctBIndex.mcintDuctB_CalcQ))		'//SPK_8 ADD 2010/01/28
				End If
			Next shtRowIndex
			
			If curWork(8) <> 0 Then
				'//SPK_8 2010/01/28 START
				curDoubleWork = curWork(7) / curWork(8) * 100
				' Int truncates toward negative infinity, giving a two-decimal floor. For example,
				' CalcQ 123 over capacity 50 gives 246, so the cell shows 2.46.
				If curDoubleWork <> 0 Then curDoubleWork = Int(curDoubleWork)
				curDoubleWork = curDoubleWork / 100
				frmMain.flexDuctA.Item(2, 8) = Format(curDoubleWork, "0.00")		'有効換気能力比
				'//SPK_8 2010/01/28 END
			Else
				'//SPK_8 2010/01/28 START
				frmMain.flexDuctA.Item(2, 8) = Format(0, "0.00")
				'//SPK_8 2010/01/28 END
			End If
			
			For shtRowIndex = 6 To 5
				frmMain.flexDuctB.Row = 2
				frmMain.flexDuctB.Col = shtRowIndex
			Next shtRowIndex
			'   有効換気量
			frmMain.flexDuctB.Item(2, 6) = Format(curWork(5), "0.00")
			'   必要量１
			frmMain.flexDuctB.Item(2, 4) = Format(curWork(6), "0.00")
			'   必要量２
			frmMain.flexDuctB.Item(2, 5) = Format(curWork(7), "0.00")
			
			'処理結果を格納
			Area_Data(shtNo - 1).NeedQ = CDec(frmMain.flexAreaCalcArea(shtNo).Item(10, 10)) '::040302
			' NeedQ re-reads the same cell as curWork(3), and EffectQ keeps the CalcQ sum. The
			' second loop adds up both of these.
			Area_Data(shtNo - 1).EffectQ = curWork(7)           'Add 2005/03/23
			' The airflow flag is 1 when the required amount is strictly greater than the CalcQ
			' sum; equal values count as 0.
			If curWork(3) > curWork(7) Then
				Area_Data(shtNo - 1).Kekka_Kanki = 1
			Else
				Area_Data(shtNo - 1).Kekka_Kanki = 0
			End If
			' These fields are zeroed first so values from an earlier run never survive when the
			' divisors below are 0.
			Area_Data(shtNo - 1).KankiCnt0 = 0      'Add 2006/07/11
			Area_Data(shtNo - 1).KankiCnt = 0       'Add 2006/07/11
			Area_Data(shtNo - 1).Kekka_Kaisu = 0    'Add 2006/07/11
			
			If curWork(2) <> 0 Then
				'Mod Start 2014/05/22 ****************************************
				Area_Data(shtNo - 1).KankiCnt0 = curWork(3) / curWork(2)
				'Mod End   2014/05/22 ****************************************
				If curWork(8) <> 0 Then                       'Add 2004/06/30
					' Mode 0 truncates and any other mode rounds. For example, 2.456 becomes 2.45
					' under truncation and 2.46 under Format rounding.
					If gIni.intKankiCalc = 0 Then
						'//SPK_8 2010/02/23 START
						curDoubleWork = curWork(7) / curWork(8) * 100
						If curDoubleWork <> 0 Then curDoubleWork = Int(curDoubleWork)
						curDoubleWork = curDoubleWork / 100
						Area_Data(shtNo - 1).KankiCnt = curDoubleWork
						'//SPK_8 2010/02/23 END
					Else
						curDoubleWork = CDecSafty(Format(curWork(7) / curWork(8), "0.00"))
						Area_Data(shtNo - 1).KankiCnt = curDoubleWork
					End If
				Else                                          'Add 2004/06/30
					curDoubleWork = 0
					Area_Data(shtNo - 1).KankiCnt = curDoubleWork 'Add 2004/06/30
				End If                                        'Add 2004/06/30
			Else
				Area_Data(shtNo - 1).KankiCnt0 = 0      'Add 2006/07/11
				Area_Data(shtNo - 1).KankiCnt = 0       'Add 2006/07/11
				Area_Data(shtNo - 1).Kekka_Kaisu = 0    'Add 2006/07/11
			End If
			Area_Data(shtNo - 1).EffectQ0 = curWork(6)      'Add 2006/07/25
			Area_Data(shtNo - 1).EffectQ1 = curWork(5)      'Add 2006/07/25
			Area_Data(shtNo - 1).Kekka_InOut = 0
			Area_Data(shtNo - 1).Capacity = curWork(8)      'Add 2014/02/19 ********************************
			
			' The in/out balance is checked only when some flow exists; with no flow the flag
			' stays 0. When OutQ is 0 but InQ is not, the percentage is 0, so the flag becomes 1.
			If curWork(6) <> 0 Or curWork(5) <> 0 Then      'Add 2004/08/31
				If curWork(6) = 0 Then                        'Add 2004/08/31
					dblCalcWork = 0                             'Add 2004/08/31
				Else                                          'Add 2004/08/31
					' This is InQ as a percentage of OutQ. For example, InQ 80 with OutQ 100 gives
					' 80.0, which passes only when the threshold is 80.
					dblCalcWork = CDec(curWork(5) / curWork(6) * 100)
				End If                                        'Add 2004/08/31
				strWork = Format(dblCalcWork, "0.0") & "%"
				
				'optSpec 2013/09/24 ****************************************
				decHantei = 100
				' The threshold is 100 percent unless L_W.Kenzai is nonzero and the eco mode is 1
				' with customer 0, in which case it drops to 80.
				If L_W.Kenzai = 0 Then
					decHantei = 100
				Else
					If gIni.intEcoMode = 1 And gIni.intCustomer = 0 Then
						decHantei = 80
					End If
				End If
				'optSpec--------------------------------------------
				If dblCalcWork >= decHantei Then
					'Mod END   2013/09/24 ****************************************
					Area_Data(shtNo - 1).Kekka_InOut = 0
				Else
					Area_Data(shtNo - 1).Kekka_InOut = 1
				End If
			End If
		Next shtNo
		
		'-------------------------------------------------------------------------------
		'    機種一覧　Ｂ表　領域区分別　集計                                           '
		'-------------------------------------------------------------------------------
		
		'シーケンス初期化（Ｂ表集計値） －－－－－－－－－－－－－－－－－－－－－－－－
		For shtRowIndex = 0 To 8
			curWork(shtRowIndex) = 0
		Next shtRowIndex
		curANeedVDunsuuTotal = 0
		curAEffectVDunsuuTotal = 0
		curBCapacityTotal = 0
		curBEffectVDunsuuTotal = 0
		curBEffectVDunsuu = 0
		curBEffectVDunsuu0Total = 0
		curBEffectVDunsuu1Total = 0
		curBEffectQTotal = 0
		curKankiCnt = 0
		'シーケンス初期化（Ｂ表集計値） －－－－－－－－－－－－－－－－－－－－－－－－
		
		For shtNo = 1 To gintMaxAreaNo
			'    必要量計
			'   ※１．領域区分・必要換気量計（換気量表より）
			curWork(0) = CDecSafty(frmMain.flexAreaCalcArea(shtNo).Item(flexAreaCalcRow.Area_Kyouyou, flexAreaCalcCol.Area_Calc))
			' This row and column come from the named enums, which differs from the fixed cell
			' indexes used in the first loop.
			curANeedVDunsuuTotal = curANeedVDunsuuTotal + CDec(curWork(0))
			'    有効換気量計
			'   ※２．有効換気量計（並び換気量計）
			curWork(2) = Area_Data(shtNo - 1).Capacity          'Mod 2014/02/19 ****************************
			' Capacity is the (8,10) cell stored by the first loop, so this total adds up the
			' per-area capacities.
			curBCapacityTotal = curBCapacityTotal + CDec(curWork(2))
			'    必要量２
			'   ※３．所要換気量
			curWork(3) = Area_Data(shtNo - 1).NeedQ  'Mod 2006/07/25
			curBEffectVDunsuuTotal = curBEffectVDunsuuTotal + CDec(curWork(3))
			'   ※４．有効換気量３（給気量）
			curWork(6) = Area_Data(shtNo - 1).EffectQ0 'Mod 2006/07/25
			curBEffectVDunsuu0Total = curBEffectVDunsuu0Total + CDec(curWork(6))
			'   ※５．有効換気量２（機械並び換気量計）
			curWork(5) = Area_Data(shtNo - 1).EffectQ1 'Mod 2006/07/25
			curBEffectVDunsuu1Total = curBEffectVDunsuu1Total + CDec(curWork(5))
			'   ※５．有効換気量１（計算対象並び換気量計）
			curWork(7) = Area_Data(shtNo - 1).EffectQ  'Mod 2006/07/25
			curBEffectQTotal = curBEffectQTotal + CDec(curWork(7))
			'    機器選定換気量合計
			'   ※６．機器選定換気量２
			curWork(8) = Area_Data(shtNo - 1).Capacity
			curKankiCnt = curKankiCnt + CDec(curWork(8))
		Next shtNo
		
		' These writes replace the last area's values in row 2. Cells (2,7) and (2,8) are not
		' rewritten here, so they keep what the first loop wrote for the final area.
		frmMain.flexDuctA.Item(2, 2) = curANeedVDunsuuTotal
		'   ※８．有効換気量比２
		If curANeedVDunsuuTotal <> 0 Then
			' The overall ratio is total capacity over total requirement, and it falls back to 0
			' when nothing is required.
			curAEffectVDunsuuTotal = curBCapacityTotal / curANeedVDunsuuTotal
		Else
			curAEffectVDunsuuTotal = 0
		End If
		
		frmMain.flexDuctA.Item(2, 3) = Format(curAEffectVDunsuuTotal, "0.000")
		frmMain.flexDuctA.Item(2, 4) = Format(curBCapacityTotal, "0.00")
		
		frmMain.flexDuctA.Item(2, 6) = Format(curBEffectVDunsuuTotal, "0.00")
		
		' The columns match the first loop: 6 holds the InQ total, 4 the OutQ total and 5 the
		' CalcQ total.
		frmMain.flexDuctB.Item(2, 6) = Format(curBEffectVDunsuu1Total, "0.00") '給気量
		frmMain.flexDuctB.Item(2, 4) = Format(curBEffectVDunsuu0Total, "0.00")
		frmMain.flexDuctB.Item(2, 5) = Format(curBEffectQTotal, "0.00")
		
	End Sub
End Module
