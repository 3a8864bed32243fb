' Rebuilds the equipment grid with ReadKikiData and copies it into an Excel sheet opened by
' ExSheetOpen2, writing into the shared xlsSheet. The header cells come from L_W and the revision
' globals. Then one row is written per grid row whose count is nonzero, with amount = unit price ×
' count and a running total, and borders are drawn. Rows with VIKbn 0 go to the first (FY) sheet.
' If any row has a nonzero VIKbn, a second (VB) sheet is opened and filled from rows with VIKbn 1.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	
	
	Function KikiItiran_Print() As Object
		'********************************************************************************
		'機器一覧印刷
		'
		'	引数　：なし
		'	戻り値：Boolean型（True-正常終了, False-異常終了）
		'********************************************************************************
		On Error GoTo ErrorHandler
		
		Dim r As Short
		Dim typ As Short
		Dim Tanka As Integer
		Dim Su As Short
		Dim ItiRan As Integer
		Dim Kingaku As Integer
		Dim SouGou As Integer
		Dim i, j, k, i_flg As Short
		Dim s As String
		
		KikiItiran_Print = True
		
		'機器一覧表を作り直す
		Call ReadKikiData()
		' Only the header row exists, so the function returns True without opening any sheet.
		If flexKiki.Rows.Count = 1 Then Exit Function
		
		Dim Sha As String = ""
		'改定
		Select Case gintRevision_Ini_R
			' For any other revision setting Sha stays empty, and it is only written when
			' gintRevision_CommentSW is 1.
			Case 0 ' 改定後
				Sha = "改定 (" & Format(gdtRevision_Date_R, "yyyy/M/d") & ") 後"
			Case 1 ' 改定前
				Sha = "改定 (" & Format(gdtRevision_Date_R, "yyyy/M/d") & ") 前"
		End Select
		
		'表題、器具一覧（上段）
		If ExSheetOpen2("B-1", "換気機器一覧（FY）", "B-1") = False Then KikiItiran_Print = False : Exit Function
		
		xlsSheet.cells(1, 2) = Trim(L_W.VerNo)
		If gintRevision_CommentSW = 1 Then
			xlsSheet.cells(1, 1) = Sha
		End If
		xlsSheet.cells(3, 5) = Format(Now, "yyyy年MM月dd日")
		xlsSheet.cells(2, 1) = "機　器　一　覧　表（FY品番）"
		xlsSheet.cells(3, 1) = "管理No：" & Trim(L_W.KanriNo)
		xlsSheet.cells(4, 1) = "件　名：" & RTrim(L_W.Kenmei)
		xlsSheet.cells(4, 5) = CInt(L_W.Hz) & "Hz"
		
		k = 0
		SouGou = 0
		ItiRan = 0
		
		'添付ファイルリストNo
		j = 8
		'20060118追加
		i_flg = 0
		
		' Grid row 0 is the header, and data goes to sheet rows from 8 onward, with j holding the
		' next free row.
		For r = 1 To flexKiki.Rows.Count - 1
			With flexKiki
				If .Item(r, KikiIndex.VIKbn) = 0 Then
					If .Item(r, KikiIndex.Honsuu) = 0 Then
					Else
						typ = .Item(r, KikiIndex.MaxSyo)
						
						' Both branches draw a top line (border index 3) on every item row after
						' the first, separating it from the item above.
						If typ <> 99 Then
							'範囲を囲む
							If j > 8 Then
								s = "A" & Trim(Str(j)) & ":" & "E" & Trim(Str(j))
								xlsSheet.range(s).borders(3S).LineStyle = 1S 'xlBorders
							End If
						Else
							'範囲を囲む
							If j > 8 Then
								s = "A" & Trim(Str(j)) & ":" & "E" & Trim(Str(j))
								xlsSheet.range(s).borders(3S).LineStyle = 1S 'xlBorders
							End If
						End If
						
						xlsSheet.cells(j, 1) = .Item(r, KikiIndex.KikiSymbol)
						xlsSheet.cells(j, 2) = .Item(r, KikiIndex.KikiName)
						xlsSheet.cells(j, 3) = .Item(r, KikiIndex.Honsuu)
						Su = .Item(r, KikiIndex.Honsuu) 'カウント用
						xlsSheet.cells(j, 4) = .Item(r, KikiIndex.Tani)
						Tanka = CLngSafty(.Item(r, KikiIndex.Tanka)) '小数点以下切り捨て
						' For example, unit price 1200 and count 3 give 3600, which is added to
						' SouGou.
						Kingaku = Tanka * Su
						xlsSheet.cells(j, 5) = Kingaku
						SouGou = SouGou + Kingaku
						j = j + 1
					End If
				Else
					' Any row with a nonzero VIKbn marks that the second sheet is needed, but that
					' pass only picks up VIKbn 1.
					i_flg = 1
				End If
			End With
		Next r
		' The total goes on the row after the last item. With no items, it lands on row 8 with 0.
		xlsSheet.cells(j, 2) = "　　　　　　合　　　　　　計"
		xlsSheet.cells(j, 5) = SouGou
		'範囲を囲む
		s = "A" & Trim(Str(j)) & ":" & "E" & Trim(Str(j))
		' Top and bottom lines on the total row, then left and right lines over the whole block A8
		' to E j, close the table.
		xlsSheet.range(s).borders(3S).LineStyle = 1S 'xlBorders
		'範囲を囲む
		s = "A" & Trim(Str(j)) & ":" & "E" & Trim(Str(j))
		xlsSheet.range(s).borders(4S).LineStyle = 1S 'xlBorders
		'範囲を囲む
		s = "A8" & ":" & "E" & Trim(Str(j))
		xlsSheet.range(s).borders(1S).LineStyle = 1S 'xlBorders
		'範囲を囲む
		s = "A8" & ":" & "E" & Trim(Str(j))
		xlsSheet.range(s).borders(2S).LineStyle = 1S 'xlBorders
		
		' Repeats the same layout on a fresh sheet, except the date goes to row 2 instead of row
		' 3.
		If i_flg = 1 Then
			'表題、器具一覧（下段）
			If ExSheetOpen2("B-1", "換気機器一覧（VB）", "B-1") = False Then KikiItiran_Print = False : Exit Function
			xlsSheet.cells(1, 2) = Trim(L_W.VerNo)
			If gintRevision_CommentSW = 1 Then
				xlsSheet.cells(1, 1) = Sha
			End If
			xlsSheet.cells(2, 5) = Format(Now, "yyyy年MM月dd日")
			xlsSheet.cells(2, 1) = "機　器　一　覧　表（VB品番）"
			xlsSheet.cells(3, 1) = "管理No：" & Trim(L_W.KanriNo)
			xlsSheet.cells(4, 1) = "件　名：" & RTrim(L_W.Kenmei)
			xlsSheet.cells(4, 5) = CInt(L_W.Hz) & "Hz"
			
			' The total and the row pointer are reset so the VB list starts at row 8 with its own
			' sum.
			SouGou = 0
			ItiRan = 0
			
			'添付ファイルリストNo
			j = 8
			For r = 1 To flexKiki.Rows.Count - 1
				With flexKiki
					If .Item(r, KikiIndex.VIKbn) = 1 Then
						If .Item(r, KikiIndex.Honsuu) = 0 Then
						Else
							typ = .Item(r, KikiIndex.MaxSyo)
							
							If typ <> 99 Then
								'範囲を囲む
								If j > 8 Then
									s = "A" & Trim(Str(j)) & ":" & "E" & Trim(Str(j))
									xlsSheet.range(s).borders(3S).LineStyle = 1S 'xlBorders
								End If
							Else
								'範囲を囲む
								If j > 8 Then
									s = "A" & Trim(Str(j)) & ":" & "E" & Trim(Str(j))
									xlsSheet.range(s).borders(3S).LineStyle = 1S 'xlBorders
								End If
							End If
							
							xlsSheet.cells(j, 1) = .Item(r, KikiIndex.KikiSymbol)
							xlsSheet.cells(j, 2) = .Item(r, KikiIndex.KikiName)
							xlsSheet.cells(j, 3) = .Item(r, KikiIndex.Honsuu)
							Su = .Item(r, KikiIndex.Honsuu) 'カウント用
							xlsSheet.cells(j, 4) = .Item(r, KikiIndex.Tani)
							Tanka = CLngSafty(.Item(r, KikiIndex.Tanka)) '小数点以下切り捨て
							Kingaku = Tanka * Su
							xlsSheet.cells(j, 5) = Kingaku
							SouGou = SouGou + Kingaku
							j = j + 1
						End If
					End If
				End With
			Next r
			xlsSheet.cells(j, 2) = "　　　　　　合　　　　　　計"
			xlsSheet.cells(j, 5) = SouGou
			'範囲を囲む
			s = "A" & Trim(Str(j)) & ":" & "E" & Trim(Str(j))
			xlsSheet.range(s).borders(3S).LineStyle = 1S 'xlBorders
			'範囲を囲む
			s = "A" & Trim(Str(j)) & ":" & "E" & Trim(Str(j))
			xlsSheet.range(s).borders(4S).LineStyle = 1S 'xlBorders
			'範囲を囲む
			s = "A8" & ":" & "E" & Trim(Str(j))
			xlsSheet.range(s).borders(1S).LineStyle = 1S 'xlBorders
			'範囲を囲む
			s = "A8" & ":" & "E" & Trim(Str(j))
			xlsSheet.range(s).borders(2S).LineStyle = 1S 'xlBorders
		End If
		
KikiItiran_Print_Exit: 
		' Drops the sheet reference on normal completion; the error path below exits without
		' reaching this line.
		xlsSheet = Nothing
		Exit Function
		
		'エラー時の処理
ErrorHandler: 
		' If ErrMsg returns True, execution continues at the statement after the failing one.
		' Otherwise the function reports False.
		If (ErrMsg(Err.Number, "KikiItiran_Print")) Then Resume Next
		KikiItiran_Print = False
		Exit Function
	End Function
End Class
