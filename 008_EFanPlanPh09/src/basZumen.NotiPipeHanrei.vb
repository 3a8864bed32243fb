' Works out per-room display values for the drawing and its legend, all through the shared
' gcmd/gdbRD reader, which each routine closes before the next query reuses it. GetNotiPipe reads
' the room's main product row from tblHinban. When wiring work is on, it turns a notch index from
' tblDuctPipe or tblDuctPipeMulti into an entry of the refilled frmMain.cboNotch list. Otherwise
' it matches per-unit airflow against the table from Get_Q_HinS1New. The other routines write
' legend symbols into the edit grids, set zoom-dependent drawing scales, snap line endpoints and
' count return-air labels.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports System.Environment
Partial Module basZumen


	'20150726 機器図

	'20140414 追加
	Public Function GetNotiPipe(ByRef lngRoomID As Integer, _
								ByRef lngRoomIDSub As Integer) As String
		Dim intDuctSw2 As Integer
		Dim strPipeSize2 As String
		Dim strHinban As String
		Dim intKiki As Short

		Dim intEffectQ0 As Single
		Dim intEffectQ1 As Single

		Dim strNotchType As String
		Dim intDaisu As Short 'GL=2

		Dim strSQL As String		'20130729
		Dim strNotchType2 As String	'20130729
		Dim intNotch As Short
		Dim intFlgSet As Short
		Dim dblQ0 As Single
		Dim dblQ1 As Single
		Dim intNotchMin As Short
		Dim intNotchMax As Short
		Dim intThermoNum As Short
		Dim cmd As OleDb.OleDbCommand

		Dim intKikiFlg As Short
		Dim Ram As String
		Dim intDummy As Short
		Dim intNotchM As Short
		Dim intFlg As Short

		GetNotiPipe = ""

		strNotchType2 = ""
		intDummy = 0

		cmd = New OleDb.OleDbCommand
		cmd.Connection = gcnDatabase

		'＊＊結線工事
		strHinban = ""	'20130729
		' Every matching row overwrites the kept values, so with several rows the last one read
		' decides Hinban, Daisu, airflows, NotchType and the wiring flag.
		gcmd.CommandText = "select * from tblHinban WHERE RoomID=" & lngRoomID & " AND RoomIDSub=" & lngRoomIDSub & " AND KikiType=0"
		gdbRD = gcmd.ExecuteReader

		If gdbRD.HasRows = False Then
			strNotchType2 = ""
		Else
			Do While gdbRD.Read

				intDuctSw2 = CInt(gdbRD("DuctSw2"))		'結線工事フラグ
				strHinban = gdbRD("Hinban").ToString	'20130729 フラグ追加

				intDaisu = gdbRD("Daisu")

				dblQ0 = gdbRD("EffectQ0")
				dblQ1 = gdbRD("EffectQ1")

				strNotchType2 = gdbRD("NotchType").ToString	'GL=2
				Ram = gdbRD("KikiFlg").ToString
				intKikiFlg = CIntSafty(Ram)

				If gdbRD("DuctSw2") = 1 Then	'結線工事がONの場合

					intNotchM = 0
					intFlg = 0
					' A separate command is used here because gdbRD is still open on the outer
					' tblHinban query.
					cmd.CommandText = "select * from tblDuctPipe WHERE RoomID=" & lngRoomID & " AND RoomIDSub=" & lngRoomIDSub & " AND KikiType=0"
					gdbRDMst = cmd.ExecuteReader

					If gdbRDMst.HasRows = False Then
					Else
						Do While gdbRDMst.Read
							' A non-null LH is taken as the notch count; a blank LH (a DBNull also
							' gives an empty ToString) falls back to LH_1. The last row read wins.
							If IsDBNull(gdbRDMst("LH")) Then
							Else
								intNotchM = gdbRDMst("LH")
								intFlg = 1
							End If
							If Trim(gdbRDMst("LH").ToString) = "" Then
								intNotchM = gdbRDMst("LH_1")
								intFlg = 1
							End If
						Loop
					End If
					gdbRDMst.Close()

					' Only when tblDuctPipe gave no value is the multi-pipe table tried, with its
					' LH text converted by CIntSafty.
					If intFlg = 0 Then
						cmd.CommandText = "select * from tblDuctPipeMulti WHERE RoomID=" & lngRoomID & " AND RoomIDSub=" & lngRoomIDSub & " AND KikiType=0"
						gdbRDMst = cmd.ExecuteReader

						If gdbRDMst.HasRows = False Then
						Else
							Do While gdbRDMst.Read
								Ram = gdbRDMst("LH").ToString
								intNotchM = CIntSafty(Ram)
							Loop
						End If
						gdbRDMst.Close()
					End If


					'２）Notch数
					intThermoNum = GetNotch_Calc_Setting(strHinban, intNotchMin, intNotchMax)
					' The combo is refilled only on this wiring-on path, so the wiring-off path
					' below indexes whatever items the combo holds at that point.
					frmMain.cboNotch.Items.Clear()
					SetNotch(intNotchMax, frmMain.cboNotch)
					'インバータの場合は (インバータ数) - 1 を UPPER とする
					For intNotch = 0 To frmMain.cboNotch.Items.Count - 1
						' Variable-airflow units (KikiFlg 4) treat the notch count as one-based.
						' With intNotchM = 3 they take item 2, and other units take item 3. If no
						' index matches, the NotchType read from the row is kept.
						If intKikiFlg = 4 Then	'変風量の場合の処理'Ram 変風量をフラグで判断
							If intNotch = intNotchM - 1 Then
								strNotchType2 = frmMain.cboNotch.Items(intNotch).ToString
								Exit For
							End If
						Else
							If intNotch = intNotchM Then
								strNotchType2 = frmMain.cboNotch.Items(intNotch).ToString
								Exit For
							End If
						End If	'Ram 変風量をフラグで判断する場合
					Next
				End If
			Loop
		End If
		gdbRD.Close()

		' An empty or "#" product code returns the empty string set at the start.
		If Trim(strHinban) = "" Or Trim(strHinban) = "#" Then
		Else
			' With wiring off (0) and a stored NotchType, that text is returned as is. Flag 1
			' skips the option lookup and returns the value derived in the loop.
			If intDuctSw2 = 0 Then	'基本商品が結線工事がONの時優先
				If strNotchType2 <> "" Then
					GetNotiPipe = strNotchType2
					Exit Function
				End If
			End If
			If intDuctSw2 <> 1 Then	'結線工事がOFFの場合
				'５）オプション部材
				Dim strSyu As String
				strSyu = ""
				' Only option parts with Syu=1 are read; the last HinbanB found is passed as the
				' second product code for the airflow table.
				gcmd.CommandText = "select * from tblBuzai WHERE RoomID=" & lngRoomID & " AND RoomIDSub=" & lngRoomIDSub & " AND Syu=1 AND KikiType=0"
				gdbRD = gcmd.ExecuteReader

				If gdbRD.HasRows = False Then
					strSyu = ""
				Else
					'40Psとか60Psとか
					Do While gdbRD.Read
						strSyu = gdbRD("HinbanB").ToString
					Loop
				End If
				gdbRD.Close()


				intKiki = intDaisu

				'１台あたり単位に戻す
				dblQ0 = dblQ0 / intKiki
				dblQ1 = dblQ1 / intKiki


				Dim dQ0(LR_LOADFROMFILE - 1) As Single
				Dim dQ1(LR_LOADFROMFILE - 1) As Single
				Dim dQ2(LR_LOADFROMFILE - 1) As Single

				Dim strHinban1 As String
				Dim strHinban2 As String
				Dim intnum As Short
				Dim intSei As Short
				Dim intStep(16) As Short
				Dim intStepMax As Short

				strHinban1 = strHinban
				strHinban2 = strSyu

				Get_Q_HinS1New(strHinban1, strHinban2, dQ0, dQ1, dQ2, intStep, intStepMax)

				' Only indexes 0 to 9 are searched. Per-unit Q0 is matched against dQ0 and
				' per-unit Q1 against dQ2, by exact Single equality. With no match intSei stays 0,
				' giving the first combo item.
				For intNotch = 0 To 9
					'使用していないNotch==0
					If dQ0(intNotch) = dblQ0 And dQ2(intNotch) = dblQ1 Then
						intSei = intNotch
						Exit For
					End If
				Next


				'デフォルト
				If frmMain.cboNotch.Items.Count > 0 Then
					strNotchType2 = frmMain.cboNotch.Items(intSei)
				Else
					strNotchType2 = ""
				End If

			End If	'１）結線工事がOFFの場合

			GetNotiPipe = strNotchType2

		End If
	End Function

	''' <summary>
	''' Pen width is 100 divided by the zoom, so a zoom of 2 gives 50. The ratio combines bitmap
	''' size over bitmap width with current size over base size.
	''' </summary>
	Public Sub SetDuctPenSize()
		Dim intDuctSize As Integer

		intDuctSize = 100
		gintDuctPenSize100 = CDblSafty(CStr(intDuctSize)) / CDblSafty(CStr(ZumenArea.Zoom))

		gsngZumenZoom = CDblSafty(CStr(ZumenArea.Zoom))

		gsngZumenRatio = ZumenArea.BmpSizeW / ZumenArea.BmpW
		gsngZumenRatio = gsngZumenRatio * ZumenArea.NowSizeW / ZumenArea.SizeW
	End Sub

	''' <summary>
	''' Snaps the end point relative to the start by the angle of the segment. Within 30 degrees of
	''' horizontal the end takes the start Y (intChgY = 1), and within 30 degrees of vertical it
	''' takes the start X (intChgX = 1). Otherwise Y becomes start Y plus or minus the X distance,
	''' giving a 45-degree line (intChgY = 2). Start (0,0) to end (100,80) is about 38.7 degrees, so
	''' the end Y becomes 100. The flags are only raised here, never reset.
	''' </summary>
	Private Sub SetLinePos_Hosei(ByVal lngValue1 As Integer, ByVal lngValue2 As Integer, ByRef lngValue3 As Integer, _
								ByRef lngValue4 As Integer, ByRef intChgX As Short, ByRef intChgY As Short)
		Dim lngSX As Integer
		Dim lngSY As Integer
		Dim lngEX As Integer
		Dim lngEY As Integer
		Dim dblArc As Double
		Dim dblDeg As Double

		lngSX = lngValue1
		lngEX = lngValue3
		lngSY = lngValue2
		lngEY = lngValue4

		dblArc = System.Math.Atan2(CDbl(lngEY - lngSY), CDbl(lngEX - lngSX))

		dblDeg = dblArc * 180 / Math.PI

		If dblDeg >= -30 And dblDeg <= 30 Then
			lngValue4 = lngValue2	'lngSY
			intChgY = 1				'調整済み

		ElseIf dblDeg > 30 And dblDeg < 60 Then
			lngValue4 = lngSY + Math.Abs(lngEX - lngSX)
			intChgY = 2				'調整済み

		ElseIf dblDeg >= 60 And dblDeg <= 120 Then
			lngValue3 = lngValue1	'lngSX
			intChgX = 1				'調整済み

		ElseIf dblDeg > 120 And dblDeg < 150 Then
			lngValue4 = lngSY + Math.Abs(lngEX - lngSX)
			intChgY = 2				'調整済み

		ElseIf dblDeg >= 150 And dblDeg <= 180 Then
			lngValue4 = lngValue2	'lngSY
			intChgY = 1				'調整済み

		ElseIf dblDeg >= -180 And dblDeg <= -150 Then
			lngValue4 = lngValue2	'lngSY
			intChgY = 1				'調整済み

		ElseIf dblDeg > -150 And dblDeg < -120 Then
			lngValue4 = lngSY - Math.Abs(lngEX - lngSX)
			intChgY = 2				'調整済み

		ElseIf dblDeg >= -120 And dblDeg <= -60 Then
			lngValue3 = lngValue1	'lngSX
			intChgX = 1				'調整済み

		ElseIf dblDeg > -60 And dblDeg < -30 Then
			lngValue4 = lngSY - Math.Abs(lngEX - lngSX)
			intChgY = 2				'調整済み

		Else
			Debug.Print(CStr(dblDeg))
		End If

	End Sub

	''' <summary>
	''' Duct plans (PlanNo over 50) fill column 4 of the duct parts grid; other plans fill column 32
	''' of the room grid.
	''' </summary>
	Public Sub SetHanreiKigouDisp()
		Dim strHinban As String
		Dim intZumenID As Short
		Dim intNum As Short
		Dim intMainID As Short
		Dim intBuzaiID As Short
		Dim strZukei() As String
		Dim strZukeiDisp As String
		Dim strMainPN As String
		Dim lngRoomID As Integer
		Dim lngRoomIDSub As Integer
		Dim intKiki As Short

		Dim objZukei As Zukei
		Dim intRow As Short
		Dim flexDuctBuzaiEdit1 As C1FlexGrid
		Dim flexRoomEdit1 As C1FlexGrid

		Dim strFunctionNo As String				'機能記号
		Dim strHinbanCheck As String
		Dim lngRoomIDTemp As Integer
		Dim lngRoomIDSubTemp As Integer

		strHinban = ""
		intZumenID = 0
		intNum = 0
		intMainID = 0
		intBuzaiID = 0
		strZukeiDisp = ""
		strMainPN = ""
		lngRoomID = 0
		lngRoomIDSub = 0
		intKiki = 0

		If L_W.PlanNo > 50 Then

			flexDuctBuzaiEdit1 = frmMain.flexDuctBuzaiEdit1
			For intRow = 1 To flexDuctBuzaiEdit1.Rows.Count - 1
				strHinban = flexDuctBuzaiEdit1(intRow, 3)
				intZumenID = CIntSafty(flexDuctBuzaiEdit1.Item(intRow, 0))
				strMainPN = GetMainPN(strHinban)
				intMainID = 0
				strZukeiDisp = ""

				' Only the first BuzaiID found for the drawing ID and main part number is used.
				gcmd.CommandText = "select * from tblBuzaiD WHERE HontID=" & intZumenID & " AND Hinban=? Order by HontID,Hinban"
				gcmd.Parameters.Clear()
				gcmd.Parameters.AddWithValue("@Hinban", If(strMainPN, ""))
				gdbRD = gcmd.ExecuteReader
				Do While gdbRD.Read
					intMainID = gdbRD("BuzaiID")
					Exit Do
				Loop
				gdbRD.Close()
				gcmd.Parameters.Clear()

				If intMainID > 0 Then
					For Each objZukei In mcolZukeisDuctPlan
						'機能記号開始位置
						strZukei = objZukei.strStrings.Split(",")

						' Shape strings need at least seven comma fields, with field 1 of D, V or
						' v. Field 6 is compared with the part ID under loose typing.
						If strZukei.Length > 6 Then
							Select Case strZukei(1)
								Case "D", "V", "v"
								Case Else
									Continue For
							End Select

							If intMainID = strZukei(6) Then
								strZukeiDisp = objZukei.strKigou
								Exit For
							End If

						End If

					Next objZukei
				End If

				' Rows with no matching shape get an empty symbol, clearing any earlier value.
				flexDuctBuzaiEdit1(intRow, 4) = strZukeiDisp

			Next intRow
		Else

			flexRoomEdit1 = frmMain.flexRoomEdit1
			For intRow = 1 To flexRoomEdit1.Rows.Count - 1

				strHinban = Trim(flexRoomEdit1(intRow, 29))	'主電源でも　結果に主電源がある場合がある（20130730）
				strMainPN = GetMainPN(strHinban)

				lngRoomID = CLngSafty(flexRoomEdit1(intRow, 22))
				lngRoomIDSub = CLngSafty(flexRoomEdit1(intRow, 23))

				' A checked column 11 selects equipment type 2, otherwise 1. The shape must also
				' match the product code, room ID and sub ID.
				If flexRoomEdit1(intRow, 11) = True Then
					intKiki = 2
				Else
					intKiki = 1
				End If

				strZukeiDisp = ""
				If lngRoomID > 0 Then

					For Each objZukei In mcolZukeis
						'機能記号開始位置
						If objZukei.lngKikiType = intKiki Then
							If objZukei.strHinban = strHinban Then
								If objZukei.lngRoomID = lngRoomID Then
									If objZukei.lngRoomIDSub = lngRoomIDSub Then
										strZukeiDisp = objZukei.strKigou
										Exit For
									End If
								End If
							End If
						End If

					Next objZukei

					' If the exact product code has no shape, the code derived from the main part
					' number by GetHinban_P is tried with the same criteria.
					If strZukeiDisp = "" Then

						Dim strHinbanP As String
						strHinbanP = GetHinban_P(strMainPN)

						For Each objZukei In mcolZukeis
							If objZukei.lngKikiType = intKiki Then
								If objZukei.strHinban = strHinbanP Then
									If objZukei.lngRoomID = lngRoomID Then
										If objZukei.lngRoomIDSub = lngRoomIDSub Then
											strZukeiDisp = objZukei.strKigou
											Exit For
										End If
									End If
								End If
							End If
						Next objZukei
					End If

				End If
				flexRoomEdit1(intRow, 32) = strZukeiDisp

			Next intRow
		End If

	End Sub

	''' <summary>
	''' Counts the 'R' label parts on the current drawing. HontID of 1000 or more counts in
	''' intInout_2 whatever its kind. OA/SA counts in intInout_1 and EA/RA/WC/BR in intInout_0;
	''' other kinds are not counted.
	''' </summary>
	Public Sub GetDuctLabel_InOut(ByRef intInout_0 As Short, _
								ByRef intInout_1 As Short, _
								ByRef intInout_2 As Short)
		Dim intC As Short
		Dim intNum As Short
		Dim strSyu As String
		Dim strZukei() As String
		Dim I As Short	'ID
		Dim strKikiFlg As String

		intC = 0
		intNum = 0

		intInout_0 = 0
		intInout_1 = 0
		intInout_2 = 0

		strSyu = ""
		I = 0

		gcmd.CommandText = "select * from tblBuzaiD WHERE ZumenID=" & L_W.ZumenID & " AND Kigou='R' ORDER BY ZumenID,Kigou"

		gdbRD = gcmd.ExecuteReader

		Do While gdbRD.Read
			strSyu = Trim(gdbRD("Syu").ToString)
			I = CIntSafty(gdbRD("HontID").ToString)

			'メイン
			If I >= 1000 Then
				intInout_2 = intInout_2 + 1
				Continue Do
			End If

			Select Case strSyu
				Case "OA", "SA"
					intInout_1 = intInout_1 + 1
				Case "EA", "RA", "WC", "BR"
					intInout_0 = intInout_0 + 1
			End Select

		Loop


		gdbRD.Close()

	End Sub

End Module
