' Draws a parts table onto a device context with GDI calls. DrawZumenKikiList fills
' frmMain.flexKikiList through SetKikiList when it holds only its header row. It then draws the
' grid lines and the header captions, and copies each list row's five cells into the table's
' cells. SetKikiList builds those rows from frmMain.flexRoomEdit1 and the multi-line caption that
' GetLabelBoxCaption returns for each room row.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Partial Module basZumen
	
	Public Sub DrawZumenKikiList(ByRef hdc As Integer)
		Dim hpen As Integer
		Dim hpenOld As Integer
		Dim hFont As Integer
		Dim ptComp As POINTAPI
		Dim X As Integer
		Dim y As Integer
		Dim TY As Integer
		Dim TX0 As Integer
		Dim TX1 As Integer
		Dim TX2 As Integer
		Dim TX3 As Integer
		Dim TX4 As Integer
		Dim TX5 As Integer
		Dim TXX As Integer
		Dim TitleHeight As Integer
		Dim kaisu As Short
		Dim roomNo As Short
		Dim strOutput As String
		
		Dim rtI As Integer
		
		Dim BX, BY As Integer
		
		' Column edges follow from TY. For example, TX0 = 315+1+9 = 325, TX1 = 344, TX2 = 375, TX3
		' = 400 and TX4 = 400+1+9-2 = 408. Every row is TitleHeight (5) tall.
		y = 20
		TY = 315
		TX0 = TY + 1 + 9
		TX1 = TX0 + 1 + 18
		TX2 = TX1 + 1 + 30
		TX3 = TX2 + 1 + 24
		TX4 = TX3 + 1 + 9 - 2
		TitleHeight = 5
		' SetKikiList only appends rows, so the list is filled only while it holds nothing but the
		' header. This keeps repeated draws from duplicating rows.
		If frmMain.flexKikiList.Rows.Count = 1 Then
			SetKikiList()
		End If
		kaisu = frmMain.flexKikiList.Rows.Count - 1
		hpen = CreatePen(0, 1, RGB(0, 0, 0))
		hpenOld = SelectObject(hdc, hpen)
		MoveToEx(hdc, m2tX(m2b(TY)), m2tY(m2b(y)), ptComp)
		LineTo(hdc, m2tX(m2b(TX4)), m2tY(m2b(y)))
		' This loop draws kaisu+1 lines below the top one. For 3 data rows, lines fall at y+5
		' through y+20, closing the header row and each data row.
		For roomNo = 1 To kaisu + 1
			MoveToEx(hdc, m2tX(m2b(TY)), m2tY(m2b(y + TitleHeight * roomNo)), ptComp)
			LineTo(hdc, m2tX(m2b(TX4)), m2tY(m2b(y + TitleHeight * roomNo)))
		Next 
		MoveToEx(hdc, m2tX(m2b(TY)), m2tY(m2b(y)), ptComp)
		LineTo(hdc, m2tX(m2b(TY)), m2tY(m2b(y + TitleHeight * (kaisu + 1))))
		MoveToEx(hdc, m2tX(m2b(TX0)), m2tY(m2b(y)), ptComp)
		LineTo(hdc, m2tX(m2b(TX0)), m2tY(m2b(y + TitleHeight * (kaisu + 1))))
		MoveToEx(hdc, m2tX(m2b(TX1)), m2tY(m2b(y)), ptComp)
		LineTo(hdc, m2tX(m2b(TX1)), m2tY(m2b(y + TitleHeight * (kaisu + 1))))
		MoveToEx(hdc, m2tX(m2b(TX2)), m2tY(m2b(y)), ptComp)
		LineTo(hdc, m2tX(m2b(TX2)), m2tY(m2b(y + TitleHeight * (kaisu + 1))))
		MoveToEx(hdc, m2tX(m2b(TX3)), m2tY(m2b(y)), ptComp)
		LineTo(hdc, m2tX(m2b(TX3)), m2tY(m2b(y + TitleHeight * (kaisu + 1))))
		MoveToEx(hdc, m2tX(m2b(TX4)), m2tY(m2b(y)), ptComp)
		LineTo(hdc, m2tX(m2b(TX4)), m2tY(m2b(y + TitleHeight * (kaisu + 1))))
		' The old pen is selected back before deleting, so the device context never holds a
		' deleted object.
		SelectObject(hdc, hpenOld)
		DeleteObject(hpen)
		
		' The font height scales with L_W.Ratio, and its width is half the height.
		BX = CInt(m2b(3) * L_W.Ratio)
		BY = CInt(m2b(3) / 2 * L_W.Ratio)
		hFont = CreateFont(BX, BY, 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
		' hpenOld is reused here to hold the object the font replaced, and it is restored at the
		' end.
		hpenOld = SelectObject(hdc, hFont)
		' TextOut lengths are byte counts, so each full-width header character counts as 2. The
		' data cells use AnsiLenB for the same reason.
		TextOut(hdc, m2tX(m2b(TY + 1 + 1)), m2tY(m2b(y + 1)), "階", 2)
		TextOut(hdc, m2tX(m2b(TX0 + 1 + 1 + 4)), m2tY(m2b(y + 1)), "部屋名", 6)
		TextOut(hdc, m2tX(m2b(TX1 + 1 + 1 + 4)), m2tY(m2b(y + 1)), "品　名", 6)
		TextOut(hdc, m2tX(m2b(TX2 + 1 + 1 + 4)), m2tY(m2b(y + 1)), "品　番", 6)
		TextOut(hdc, m2tX(m2b(TX3 + 1)), m2tY(m2b(y + 1)), "台数", 4)
		
		Dim rowCnt As Short
		rowCnt = 0
		' rowCnt starts at 1 for the first data row, which places its text one TitleHeight below
		' the header text.
		For rtI = 1 To frmMain.flexKikiList.Rows.Count - 1
			rowCnt = rowCnt + 1
			
			TextOut(hdc, m2tX(m2b(TY + 1 + 1)), m2tY(m2b(y + 1 + (TitleHeight * rowCnt))), CStr(frmMain.flexKikiList.GetData(rtI, 0)), AnsiLenB(CStr(frmMain.flexKikiList.GetData(rtI, 0))))
			TextOut(hdc, m2tX(m2b(TX0 + 1 + 1)), m2tY(m2b(y + 1 + (TitleHeight * rowCnt))), CStr(frmMain.flexKikiList.GetData(rtI, 1)), AnsiLenB(CStr(frmMain.flexKikiList.GetData(rtI, 1))))
			TextOut(hdc, m2tX(m2b(TX1 + 1 + 1)), m2tY(m2b(y + 1 + (TitleHeight * rowCnt))), CStr(frmMain.flexKikiList.GetData(rtI, 2)), AnsiLenB(CStr(frmMain.flexKikiList.GetData(rtI, 2))))
			TextOut(hdc, m2tX(m2b(TX2 + 1 + 1)), m2tY(m2b(y + 1 + (TitleHeight * rowCnt))), CStr(frmMain.flexKikiList.GetData(rtI, 3)), AnsiLenB(CStr(frmMain.flexKikiList.GetData(rtI, 3))))
			TextOut(hdc, m2tX(m2b(TX3 + 1 + 1)), m2tY(m2b(y + 1 + (TitleHeight * rowCnt))), CStr(frmMain.flexKikiList.GetData(rtI, 4)), AnsiLenB(CStr(frmMain.flexKikiList.GetData(rtI, 4))))
		Next 
		SelectObject(hdc, hpenOld)
		DeleteObject(hFont)
	End Sub
	
	Public Sub SetKikiList()
		Dim sgetQTY As String
		Dim sgetKey As String
		Dim sgetRoom As String
		Dim sgetDef As String
		Dim sgetCode As String
		Dim sgetSyurui As String
		Dim i As Short
		Dim setArr() As String
		Dim ArrCnt As Short
		Dim delimiter As String
		Dim QTY As Short
		Dim lngCode As Integer
		Dim intDef As Short
		Dim QTYCheck As Short
		
		ReDim setArr(-1)
		
		' Row 0 is skipped as the header. Column 11 sets the quantity flag passed to
		' GetLabelBoxCaption, and columns 22 and 23 supply its code and variant.
		For i = 1 To frmMain.flexRoomEdit1.Rows.Count - 1 '部屋設計上の情報をなめる
			If frmMain.flexRoomEdit1.Item(i, 11) = True Then
				QTYCheck = 1
			Else
				QTYCheck = 0
			End If

			lngCode = CLngSafty(frmMain.flexRoomEdit1.GetData(i, 22))
			intDef = CIntSafty(frmMain.flexRoomEdit1.GetData(i, 23))
			sgetQTY = GetLabelBoxCaption(lngCode, intDef, QTYCheck)
			If sgetQTY <> "" Then
				delimiter = Chr(13) & Chr(10)
				ArrCnt = SplitStringByDelimiter(sgetQTY, setArr, delimiter)
				sgetRoom = frmMain.flexRoomEdit1.GetData(i, 4)
				sgetDef = frmMain.flexRoomEdit1.GetData(i, 5)
				sgetKey = setArr(1)
				' Everything from the first parenthesis on is dropped, so "ABC(2)" becomes "ABC".
				If InStr(sgetKey, "(") > 0 Then
					sgetKey = VB.Left(sgetKey, InStr(sgetKey, "(") - 1)
				End If
				sgetCode = setArr(0)
				' Captions whose first line is empty or "#" add no row.
				If sgetCode = "" Or sgetCode = "#" Then
					'Do Nothing
				Else
					' An empty third line counts as type 1. Otherwise the third character of that
					' line is taken, so "ab5" gives "  5".
					If setArr(2) = "" Then
						sgetSyurui = "  1"
					Else
						sgetSyurui = "  " & VB.Mid(setArr(2), 3, 1)
					End If
					' The five tab-separated fields fill columns 0 to 4, in the order
					' DrawZumenKikiList prints them.
					frmMain.flexKikiList.AddItem(sgetRoom & vbTab & sgetDef & vbTab & sgetKey & vbTab & sgetCode & vbTab & sgetSyurui)
				End If
			End If
		Next i
	End Sub
End Module
