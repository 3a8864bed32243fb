' Draws the equipment list as a ruled table with a header row and one row per entry in
' frmMain.flexKikiList. It first fills that grid from frmMain.flexRoomEdit1 when the grid holds
' only its header row. SetKikiList builds each list row from the multi-line caption that
' GetLabelBoxCaption returns for a room-edit row's kind and id, plus two of that row's cells.
Option Strict Off
Option Explicit On

Partial Module basZumen
	
	
	
	'==========================================================================================
	'   機器一覧表の描画, 基点は定めず、指定座標での描画とする
	'
	'   [引き数] HDC                        - デバイス・コンテキスト
	'   [戻り値] なし
	'==========================================================================================
    Sub DrawZumenKikiList(ByRef hdc As Integer)

        Dim Style As Integer
        Dim hFont As Integer
        Dim Pen As Integer
        Dim i As Short
        Dim rCnt As Short
        Dim pt As POINTAPI
		
		Dim HPITCH As Integer
        Dim VMGN As Integer
		Dim HS0 As Integer
		Dim HS1 As Integer
		Dim HS2 As Integer
		Dim HS3 As Integer
		Dim HS4 As Integer
		Dim HS5 As Integer
		
		Pen = CreatePen(0, 1, RGB(0, 0, 0))
		Style = SelectObject(hdc, Pen)
		
        VMGN = 20 'TOP MARGIN
        ' HS0 to HS4 are the left edges of the five columns and HS5 is the table's right edge; HS0
        ' works out to 315, giving 325, 344, 375, 400 and 408.
        HS0 = 220 + 1 + 9 + 1 + 18 + 1 + 30 + 1 + 24 + 1 + 9 'LINE POSITION, FLOOR
        HS1 = HS0 + 1 + 9 'LINE POSITION, ROOM NAME
        HS2 = HS1 + 1 + 18 'LINE POSITION, PRODUCT NAME
        HS3 = HS2 + 1 + 30 'LINE POSITION, PRODUCT NUMBER
        HS4 = HS3 + 1 + 24 'LINE POSITION, QUANTITY
        HS5 = HS4 + 1 + 9 - 2 'LINE POSITION, RIGHT EDGE
		HPITCH = 5 'ROW PITCH
		
		With frmMain.flexKikiList
			
            ' SetKikiList appends rows without clearing, so it is called only while the grid holds
            ' just its header row; later draws reuse the rows already there.
            If .Rows.Count = 1 Then
                SetKikiList()
            End If

            rCnt = .Rows.Count - 1
			
			'FOR HORIZONTAL LINE
			Call MoveToEx(hdc, m2tX(m2b(HS0)), m2tY(m2b(VMGN)), pt)
			Call LineTo(hdc, m2tX(m2b(HS5)), m2tY(m2b(VMGN)))
			
			' Lines fall at VMGN plus each multiple of HPITCH up to rCnt+1, closing the header and
			' every data row; with 3 data rows they sit at 20, 25, 30, 35 and 40, the same span
			' the vertical lines cover.
			For i = 1 To rCnt + 1
				Call MoveToEx(hdc, m2tX(m2b(HS0)), m2tY(m2b(VMGN + (HPITCH * i))), pt)
				Call LineTo(hdc, m2tX(m2b(HS5)), m2tY(m2b(VMGN + (HPITCH * i))))
			Next 
			
			'FOR VERTICAL LINE
			Call MoveToEx(hdc, m2tX(m2b(HS0)), m2tY(m2b(VMGN)), pt)
			Call LineTo(hdc, m2tX(m2b(HS0)), m2tY(m2b(VMGN + (HPITCH * (rCnt + 1)))))
			
			Call MoveToEx(hdc, m2tX(m2b(HS1)), m2tY(m2b(VMGN)), pt)
			Call LineTo(hdc, m2tX(m2b(HS1)), m2tY(m2b(VMGN + (HPITCH * (rCnt + 1)))))
			
			Call MoveToEx(hdc, m2tX(m2b(HS2)), m2tY(m2b(VMGN)), pt)
			Call LineTo(hdc, m2tX(m2b(HS2)), m2tY(m2b(VMGN + (HPITCH * (rCnt + 1)))))
			
			Call MoveToEx(hdc, m2tX(m2b(HS3)), m2tY(m2b(VMGN)), pt)
			Call LineTo(hdc, m2tX(m2b(HS3)), m2tY(m2b(VMGN + (HPITCH * (rCnt + 1)))))
			
			Call MoveToEx(hdc, m2tX(m2b(HS4)), m2tY(m2b(VMGN)), pt)
			Call LineTo(hdc, m2tX(m2b(HS4)), m2tY(m2b(VMGN + (HPITCH * (rCnt + 1)))))
			
			Call MoveToEx(hdc, m2tX(m2b(HS5)), m2tY(m2b(VMGN)), pt)
			Call LineTo(hdc, m2tX(m2b(HS5)), m2tY(m2b(VMGN + (HPITCH * (rCnt + 1)))))
			
			' The original pen goes back into the DC before the created one is deleted, because
			' GDI does not delete an object still selected into a device context.
			Call SelectObject(hdc, Style)
			Call DeleteObject(Pen)
			
			'LABEL TEXT
			hFont = CreateFont(CInt(m2b(3) * L_W.Ratio), CInt((m2b(3) / 2) * L_W.Ratio), 0, 0, 0, 0, 0, 0, &H1S, 0, 0, 0, 0, "ＭＳ ゴシック")
			
			' The font is 3 units high and half that wide, scaled by L_W.Ratio; it is swapped out
			' and deleted the same way once the text is written.
			Style = SelectObject(hdc, hFont)
			
            ' The last TextOut argument is a byte count, so each full-width character counts as 2,
            ' as AnsiLenB gives for the data cells.
            TextOut(hdc, m2tX(m2b(HS0 + 1 + 1)), m2tY(m2b(VMGN + 1)), "階", 2)
            TextOut(hdc, m2tX(m2b(HS1 + 1 + 1 + 4)), m2tY(m2b(VMGN + 1)), "部屋名", 6)
            TextOut(hdc, m2tX(m2b(HS2 + 1 + 1 + 4)), m2tY(m2b(VMGN + 1)), "品　名", 6)
            TextOut(hdc, m2tX(m2b(HS3 + 1 + 1 + 4)), m2tY(m2b(VMGN + 1)), "品　番", 6)
            TextOut(hdc, m2tX(m2b(HS4 + 1)), m2tY(m2b(VMGN + 1)), "台数", 4)

            rCnt = 0
            For i = 1 To .Rows.Count - 1
                rCnt = rCnt + 1
                ' Grid columns 0 to 4 are written in order, each 2 units right of its column's
                ' left edge and 1 unit below the row's top line.
                TextOut(hdc, m2tX(m2b(HS0 + 1 + 1)), m2tY(m2b(VMGN + 1 + (HPITCH * rCnt))), .GetData(i, 0), AnsiLenB(.GetData(i, 0)))
                TextOut(hdc, m2tX(m2b(HS1 + 1 + 1)), m2tY(m2b(VMGN + 1 + (HPITCH * rCnt))), .GetData(i, 1), AnsiLenB(.GetData(i, 1)))
                TextOut(hdc, m2tX(m2b(HS2 + 1 + 1)), m2tY(m2b(VMGN + 1 + (HPITCH * rCnt))), .GetData(i, 2), AnsiLenB(.GetData(i, 2)))
                TextOut(hdc, m2tX(m2b(HS3 + 1 + 1)), m2tY(m2b(VMGN + 1 + (HPITCH * rCnt))), .GetData(i, 3), AnsiLenB(.GetData(i, 3)))
                TextOut(hdc, m2tX(m2b(HS4 + 1 + 1)), m2tY(m2b(VMGN + 1 + (HPITCH * rCnt))), .GetData(i, 4), AnsiLenB(.GetData(i, 4)))
            Next

            Call SelectObject(hdc, Style)
            Call DeleteObject(hFont)
		End With
	End Sub

	Sub SetKikiList()
		
		Dim com As String
		Dim cnt As Short
		Dim bufSu As Short
		
		Dim buf As String
		Dim ss() As String = New String() {}
		Dim SuryoName As String
		Dim RoomName As String
		Dim KikiID As String
		Dim FloorName As String
		Dim Dummy As Short
		
		With frmMain
			
            For cnt = 1 To .flexRoomEdit1.Rows.Count - 1

                If (.flexRoomEdit1(cnt, 11) = True) Then
                    Dummy = 1
                Else
                    Dummy = 0
                End If

                Dim lgKind As Integer = CLngSafty(.flexRoomEdit1.GetData(cnt, 22)) 'kind
                Dim inId As Short = CIntSafty(.flexRoomEdit1.GetData(cnt, 23)) 'id
                com = GetLabelBoxCaption(lgKind, inId, Dummy)

                If com <> "" Then
                    ' The caption is split on line breaks, and the first three lines are read:
                    ' ss(0) is the item name, ss(1) the room and ss(2) the floor source, so the
                    ' code expects at least three lines.
                    bufSu = SplitStringByDelimiter(com, ss, vbCrLf)
                    SuryoName = .flexRoomEdit1.GetData(cnt, 4)
                    KikiID = .flexRoomEdit1.GetData(cnt, 5)
                    RoomName = ss(1)
                    ' Everything from the first parenthesis on is dropped, so a room line of
                    ' Office(A) becomes Office.
                    If InStr(RoomName, "(") > 0 Then
                        RoomName = Left(RoomName, InStr(RoomName, "(") - 1)
                    End If
                    ' (090928)機器ID空白のとき１行目の最後の品名を表とならないようにする
                    buf = ss(0)
                    ' Rows whose first caption line is empty or just # add nothing to the list.
                    If buf = "" Or buf = "#" Then
                        ' 機器ID空白 なにもしない
                    Else
                        'FLOOR NAME
                        If ss(2) = "" Then
                            FloorName = "  1"
                        Else
                            ' The floor is two spaces plus the third character of the third
                            ' caption line, so XX3F gives "  3"; an empty line defaults to floor
                            ' 1.
                            FloorName = "  " & Mid(ss(2), 3, 1)
                        End If
                        'ROW NAME,FLOOR NAME,ROOM NAME,KIKI NAME,ID
                        frmMain.flexKikiList.AddItem(SuryoName & vbTab & KikiID & vbTab & RoomName & vbTab & buf & vbTab & FloorName)
                    End If
                End If
            Next

		End With
	End Sub
End Module
