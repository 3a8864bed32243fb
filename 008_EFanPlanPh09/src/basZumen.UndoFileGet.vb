Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module basZumen
	'本体。
	
	
	Public Sub UndoFileGet()
		
		Dim StrBuf As String
		' Position of the current line within its shape record; it stays at 0 while text block
		' lines are gathered.
		Dim intStep As Short
		Dim oneZukei As Zukei
		Dim idx As Short
		Dim sr As System.IO.StreamReader
		Dim mc_start As Short
		Dim mc_stop As Short
		' Count of lines gathered into a text block; it is reset only when a label or text type is
		' read, not when the block ends.
		Dim mc_conf As Short
		' Text block so far, with each line followed by vbCrLf.
		Dim m As String
		
		' With no snapshot left, the Undo button is switched off.
		If MintUndoCnt = 0 Then
			frmMain.tlbMain.Items("Undo").Enabled = False
			Exit Sub
		End If
		' A count of 1 loads nothing and leaves the count unchanged.
		If MintUndoCnt = 1 Then
			Exit Sub
		End If
		
		' The count is lowered before the file name is built, so a count of 3 loads Undo2.dat and
		' leaves the count at 2.
		MintUndoCnt = MintUndoCnt - 1
		
		sr = New System.IO.StreamReader(gIni.strWorkFolder & "\Undo" & MintUndoCnt & ".dat", System.Text.Encoding.UTF8)
		
		' The bound is read once, so removing item 1 that many times empties the collection before
		' it is refilled.
		For idx = 1 To mcolZukeis.Count
			mcolZukeis.Remove(1)
		Next 
		
		intStep = 0
		mc_conf = 0
		mc_start = 0
		m = ""
		' A record cut off before its 27th line is never added to the collection.
		Do While sr.Peek <> - 1
			StrBuf = sr.ReadLine
			intStep = intStep + 1
' Target for handling the current line again in block mode without reading a new one.
UndoFileGet_1: 
			If mc_start = 1 Then
				If StrBuf = "" Then
					' A blank first line is kept as an empty text line instead of ending the
					' block, so the text may begin with a line break.
					If mc_conf = 0 Then
						m = m & StrBuf & vbCrLf
						intStep = 0
						mc_conf = mc_conf + 1
					Else
						' The block becomes the shape text without the line break of its last
						' line, so "A", "B" and a blank line give "A" & vbCrLf & "B".
						mc_start = 0
						StrBuf = m
						If StrBuf <> "" Then
							StrBuf = VB.Left(StrBuf, Len(StrBuf) - 2)
						End If
						intStep = 4
					End If
				Else
					' Setting the step to 0 keeps the record fields below from taking text lines.
					m = m & StrBuf & vbCrLf
					intStep = 0
					mc_conf = mc_conf + 1
				End If
			End If
			' At the first value line, a blank line is a line break at the end of the text: it is
			' added to the text and the step is held at 4.
			If intStep = 5 Then
				If StrBuf = "" Then
					intStep = 4
					oneZukei.strStrings = oneZukei.strStrings & vbCrLf
					GoTo UndoFileGet_119
				End If
				If IsNumeric(StrBuf) Then
					
				Else
					' While mc_conf is still 0, a non-numeric line goes on to be read by CLngSafty
					' as lngValue1.
					If mc_conf = 0 Then
						
					Else
						' After a text block, a line that is not a number goes back to the text,
						' and the blank lines before it stay inside the text.
						mc_start = 1
						m = oneZukei.strStrings & vbCrLf & vbCrLf
						' The same line is now handled again as block text, appended after the
						' blank lines already in m.
						GoTo UndoFileGet_1
					End If
				End If
			End If
			' Each record starts with a fresh Zukei, which the later steps fill.
			If intStep = 1 Then
				oneZukei = New Zukei
				oneZukei.intZumenID = CShort(StrBuf)
			End If
			' Maps the type name to its numeric code; a name not listed leaves intType as the new
			' Zukei had it.
			If intStep = 3 Then
UndoFileGet_2: 
				'タイプ決定にする。
				Select Case StrBuf
				' Background and picture shapes also take frmMain.leadSub as leadLoad.
				Case "zktBackground"
					oneZukei.intType = 4
					oneZukei.leadLoad = frmMain.leadSub
				Case "zktSymbolFan"
					oneZukei.intType = 5
				Case "zktSymbolFan2"
					oneZukei.intType = 6
				Case "zktSymbolFan3"
					oneZukei.intType = 7
				Case "zktSymbolFan4"
					oneZukei.intType = 8
				Case "zktSymbolFan5"
					oneZukei.intType = 9
				Case "zktSymbolFan6"
					oneZukei.intType = 10
				Case "zktSymbolFan7"
					oneZukei.intType = 11
				Case "zktSymbolFan8"
					oneZukei.intType = 12
				Case "zktSymbolFan9"
					oneZukei.intType = 13
				Case "zktSymbolVent0"
					oneZukei.intType = 14
				Case "zktSymbolVent1"
					oneZukei.intType = 15
				Case "zktSymbolVent2"
					oneZukei.intType = 16
				' Label and text shapes switch to block mode, so the lines up to the next blank
				' line become strStrings.
				Case "zktLabel"
					oneZukei.intType = 17
					mc_start = 1
					mc_conf = 0
					m = ""
				Case "zktBox"
					oneZukei.intType = 0
				Case "zktFillBox"
					oneZukei.intType = 19
				Case "zktBoxNonArea"
					oneZukei.intType = 24
				Case "zktFillBoxRange"
					oneZukei.intType = 20
				Case "zktFillBoxGril"
					oneZukei.intType = 47
				Case "zktFillBoxNetu"
					oneZukei.intType = 21
				Case "zktFillBoxQhi"
					oneZukei.intType = 22
				Case "zktLine"
					oneZukei.intType = 25
				Case "zktPicture"
					oneZukei.intType = 18
					oneZukei.leadLoad = frmMain.leadSub
				Case "zktText"
					oneZukei.intType = 26
					mc_start = 1
					mc_conf = 0
					m = ""
				Case "zktSymbolMainUnit"
					oneZukei.intType = 27
				Case "zktSymbolMainUnit2"
					oneZukei.intType = 28
				Case "zktSymbolJUnit"
					oneZukei.intType = 42
				Case "zktSymbolHoodSp"
					oneZukei.intType = 29
				Case "zktSymbolHoodEx"
					oneZukei.intType = 30
				Case "zktSymbolVentBox"
					oneZukei.intType = 31
				Case "zktSymbolYKan"
					oneZukei.intType = 32
				Case "zktSymbolTYKan"
					oneZukei.intType = 54
				Case "zktSymbolKKan"
					oneZukei.intType = 48
				Case "zktSymbolFloorConnO"
					oneZukei.intType = 34
				Case "zktSymbolFloorConnI"
					oneZukei.intType = 35
				Case "zktSymbolAirOut"
					oneZukei.intType = 36
				Case "zktSymbolAirIn"
					oneZukei.intType = 37
				Case "zktSymbolAirOut2"
					oneZukei.intType = 38
				Case "zktSymbolAirIn2"
					oneZukei.intType = 39
				Case "zktSymbolAirOut3"
					oneZukei.intType = 40
				Case "zktSymbolAirIn3"
					oneZukei.intType = 41
				Case "zktSymbolChanber"
					oneZukei.intType = 33
				Case "zktBezier"
					oneZukei.intType = 43
				Case "zktBezier3"
					oneZukei.intType = 46
				' Both spellings of the name map to the same code, 49.
				Case "zktSymbolductConn", "zktSymbolDuctConn"
					oneZukei.intType = 49
				Case "zktSymbolDamper"
					oneZukei.intType = 50
				Case "zktSymbolNano"
					oneZukei.intType = 51
				Case "zktFillBox30"
					oneZukei.intType = 23
				Case "zktAreaBox"
					oneZukei.intType = 53
				Case "zktSymbolAirOutVHS"
					oneZukei.intType = 55
				Case "zktSymbolAirInVHS"
					oneZukei.intType = 56
				Case "zktSymbolAirInKitchen"
					oneZukei.intType = 57
				Case "zktSymbolSensor"
					oneZukei.intType = 58
				Case "zktSymbolSBox"
					oneZukei.intType = 59
				Case "zktSymbolOutdoorUnit"
					oneZukei.intType = 60
				Case "zktSymbolRoofUnit"
					oneZukei.intType = 61
				Case "zktSymbolPACUnit"
					oneZukei.intType = 63
				Case "zktSymbolFloorConnV"
					oneZukei.intType = 62
				End Select
			End If
			' Step 4 is reached either straight from the file or with StrBuf set to the joined
			' text block.
			If intStep = 4 Then
				'文字列。
				oneZukei.strStrings = StrBuf
			End If
			If intStep = 5 Then
				'lng1へ
				oneZukei.lngValue1 = CLngSafty(StrBuf)
			End If
			If intStep = 6 Then
				'lng2へ
				oneZukei.lngValue2 = CLngSafty(StrBuf)
			End If
			If intStep = 7 Then
				'lng3へ
				oneZukei.lngValue3 = CLngSafty(StrBuf)
			End If
			If intStep = 8 Then
				'lng4へ
				oneZukei.lngValue4 = CLngSafty(StrBuf)
			End If
			If intStep = 9 Then
				'lng5へ
				oneZukei.lngValue5 = CLngSafty(StrBuf)
			End If
			If intStep = 10 Then
				'lng6へ
				oneZukei.lngValue6 = CLngSafty(StrBuf)
			End If
			If intStep = 11 Then
				'lng7へ
				oneZukei.lngValue7 = CLngSafty(StrBuf)
			End If
			If intStep = 12 Then
				'lng8へ
				oneZukei.lngValue8 = CLngSafty(StrBuf)
			End If
			If intStep = 13 Then
				'sng9へ
				oneZukei.sngValue9 = CSngSafty(StrBuf)
			End If
			If intStep = 14 Then
				'グルーピング番号です。
				oneZukei.lngGroopNo = CLngSafty(StrBuf)
			End If
			If intStep = 15 Then
				'機器符号タイプです。
				oneZukei.lngKikiType = CLngSafty(StrBuf)
			End If
			If intStep = 16 Then
				oneZukei.lngDsize = CLngSafty(StrBuf)
			End If
			If intStep = 17 Then
				oneZukei.lngDsizePos = CLngSafty(StrBuf)
			End If
			If intStep = 18 Then
				oneZukei.strKigou = StrBuf
			End If
			If intStep = 19 Then
				oneZukei.lngKigouPos = CLngSafty(StrBuf)
			End If
			If intStep = 20 Then
				'品番を入れます。
				oneZukei.strHinban = StrBuf
			End If
			If intStep = 21 Then
				oneZukei.lngRoomID = CLngSafty(StrBuf)
			End If
			If intStep = 22 Then
				' Converted with CInt instead of CLngSafty.
				oneZukei.lngRoomIDSub = CInt(StrBuf)
			End If
			If intStep = 23 Then
				oneZukei.strColorCodeName = StrBuf
			End If
			If intStep = 24 Then
				oneZukei.KigouMove = CLngSafty(StrBuf)
			End If
			If intStep = 25 Then
				oneZukei.KigouX = CLngSafty(StrBuf)
			End If
			If intStep = 26 Then
				oneZukei.KigouY = CLngSafty(StrBuf)
			End If
			' The 27th line is the last field: the shape is added and the counter reset, so the
			' next line starts a new record.
			If intStep = 27 Then
				oneZukei.Scale_S = CSngSafty(StrBuf)
				mcolZukeis.Add(oneZukei)
				intStep = 0
			End If
' Blank lines after the text jump here and skip every field assignment.
UndoFileGet_119: 
		Loop 
		sr.Close()
		
	End Sub
	
End Module
