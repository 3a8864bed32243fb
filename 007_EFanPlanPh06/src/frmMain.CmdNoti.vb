' Handles clicks on the sixteen notch buttons. It maps the clicked button to a notch number and
' checks that the notch is allowed for the selected unit. It then recalculates the operating point
' and the pressure losses and writes the results back to the current row of both system grids. The
' selected row of flexSystem2 supplies the part number, frequency, part ID and device flag.
' SelectRASA selects exhaust (0) or supply (1), which decides whether columns 13–15 or 16–18 are
' read and written. Pressure fans take a short path that fills flexRA with a per-part loss table;
' other units run CalcDuct, intersect the notch's P-Q spline with the duct curve and mark the
' maximum branch columns in flexRA.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

#Region "ノッチ設定ボタンのクリックイベント"
	Public Sub cmdNoti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNoti_7.Click, cmdNoti_6.Click, cmdNoti_5.Click, cmdNoti_4.Click, cmdNoti_3.Click, cmdNoti_2.Click, cmdNoti_1.Click, cmdNoti_0.Click, cmdNoti_9.Click, cmdNoti_8.Click, cmdNoti_15.Click, cmdNoti_14.Click, cmdNoti_13.Click, cmdNoti_12.Click, cmdNoti_11.Click, cmdNoti_10.Click
		Dim sngCalcX0 As Single
		Dim sngCalcX1 As Single
		Dim sngCalcY1 As Single
		Dim sngCalcY0 As Single
		Dim sngEAY0 As Single
		Dim sngEAY As Single
		Dim decQR As Decimal
		Dim decRetQY As Decimal
		Dim db_DCPQ As Double
		Dim k As Short
		Dim shtBuzaiID As Short
		Dim ll As Short
		Dim i As Short
		Dim j As Short
		Dim cntBuzai As Short
		Dim X2 As Short
		Dim shtHz As Short
		Dim intCalQ As Short
		Dim intResEX As Integer
		Dim q As Short
		Dim siSR As Short
		Dim jj As Short
		Dim shtSPChk As Short
		Dim shtTYApp As Short
		Dim sngCalcX As Single
		Dim sngkyou() As Single
		Dim sngCalcQ(50), sngCalcP(50) As Single
		Dim sngRaQdefJudge As Single
		Dim sngCalcYtotalRA As Single
		Dim sngCalcYtotalSA As Single
		Dim sngSaQdefJudge As Single
		Dim ctl As String
		Dim hinban As String = ""
		' Notch in effect before this click; it is copied back into SelectNoti whenever the new
		' notch is rejected below.
		Dim SelectNoti0 As Short = SelectNoti
		Dim intKikiFlg As Integer = 0
		Dim msgWork As String = ""
		Dim intRes As Short
		Dim intTotalKyuukiEA As Short
		Dim intRAFunenEA As Short
		Dim intTotalHaikiEA As Short
		Dim oRA() As Single, oSA() As Single
		Dim X1 As Short
		Dim ii As Short
		Dim RowCount As Short
		Dim sngBuzaiP() As Single
		Dim sngW, sngW2 As Single
		Dim sngYuatuP, sngYuatuQ As Single
		Dim strWork As String
		Dim sngDevQyobi() As Single, sngDev() As Single
		Dim sngDevPyobi As Single
		Dim shtSR As Short
		Dim strMsg As String
		Dim sngMaxQ As Single
		Dim sngMaxP As Single
		Dim NotchArr() As String
		Dim strHIN As String

		'=== 20041111 エアコンの場合は押せない
		If mintNoti_On = 1 Then
			' Column 30 of the selected row holds the device flag that this test and the later
			' IsKityou_51New, GetInOut and IsGyoumu10 checks all read.
			intKikiFlg = CInt(flexSystem2.Item(flexSystem2.Row, 30))
			If IsGyoumu12(intKikiFlg) = 1 Then
				msgWork = "選択した品番は 使用できるノッチの組合せ制限がある為、" & vbCrLf & "ここでノッチは変更できません。" & vbCrLf & vbCrLf & "プランニング画面に戻って変更してください。"
				MsgBox(msgWork, MsgBoxStyle.Information, "ノッチ変更不可")
				mintNoti_On = 0
				Exit Sub
			End If
		End If
		mintNoti_On = 0
		' The linked plot's pipe-fan path (PlanNo < 80) reads the P-Q duct form's inputs (set up once) and its unit. Set up
		' before the calculation: the set-up runs the hidden form's own P-Q calculation on the shared curve and spline. As its
		' Load does, Tag "Initialize" keeps filling the duct kinds from checking a kind against a size not yet read.
		If frmHinPQDuct.txtInput(0) Is Nothing Then frmHinPQDuct.Tag = "Initialize" : frmHinPQDuct.InitilizeControls()
		frmHinPQDuct.lblHinban.Text = Trim(lblHinban.Text)

		' Option Strict Off lets the sender's Name be read late-bound; that name string alone
		' identifies which button was pressed.
		ctl = CStr(sender.name) '呼んだコントロールへの参照を得る

		' Button cmdNoti_n maps to notch n+1, so SelectNoti runs 1 to 16; a name not listed leaves
		' SelectNoti unchanged.
		Select Case ctl
			Case "cmdNoti_0"
				SelectNoti = 1
			Case "cmdNoti_1"
				SelectNoti = 2
			Case "cmdNoti_2"
				SelectNoti = 3
			Case "cmdNoti_3"
				SelectNoti = 4
			Case "cmdNoti_4"
				SelectNoti = 5
			Case "cmdNoti_5"
				SelectNoti = 6
			Case "cmdNoti_6"
				SelectNoti = 7
			Case "cmdNoti_7"
				SelectNoti = 8
			Case "cmdNoti_8"
				SelectNoti = 9
			Case "cmdNoti_9"
				SelectNoti = 10
			Case "cmdNoti_10"
				SelectNoti = 11
			Case "cmdNoti_11"
				SelectNoti = 12
			Case "cmdNoti_12"
				SelectNoti = 13
			Case "cmdNoti_13"
				SelectNoti = 14
			Case "cmdNoti_14"
				SelectNoti = 15
			Case "cmdNoti_15"
				SelectNoti = 16
		End Select
		gintNoch = SelectNoti

		' Only the button at index SelectNoti-1 is coloured; the loop runs as many times as
		' cboNotch has items, so buttons beyond that count keep whatever colour they had.
		For k = 0 To cboNotch.Items.Count - 1
			If k = SelectNoti - 1 Then
				cmdNoti(k).BackColor = System.Drawing.Color.LightSalmon ' 押されているノッチ/ファンカーブは色付
			Else
				cmdNoti(k).BackColor = System.Windows.Forms.Control.DefaultBackColor
			End If
		Next k

		intResEX = 0
		cntBuzai = 0
		intResEX = CInt(flexSystem2.Item(flexSystem2.Row, 30))
		hinban = CStr(flexSystem2.Item(flexSystem2.Row, 1))
		' When gstrPQ_SQL does not contain this unit's main part number, the duct calculation is
		' displayed again first and mintPQRetry is set, which triggers the trace at the end.
		If InStr(gstrPQ_SQL, GetMainPN_D(hinban)) = 0 Then
			Call DisplayDuctCalc(hinban)
			mintPQRetry = 1
		End If
		shtHz = CShort(flexSystem2.Item(flexSystem2.Row, 8))
		decQR = 1
		' The displayed output lblQY is later the air volume times this factor from GetEffect,
		' e.g. 100.00 with a factor of 0.85 shows 85.00.
		decQR = CDec(GetEffect(hinban, shtHz))
		decRetQY = 0
		lblQY.Text = ""
		lblQR.Text = Format(decQR, "0.00")

		shtBuzaiID = 0
		shtBuzaiID = CShort(flexSystem2.Item(flexSystem2.Row, 9))

		' For these units the chosen notch is checked with GetPqPointEA and with the P-Q spline
		' before any calculation; zero for both outputs of either call means the notch cannot be
		' used.
		If IsKityou_51New(intResEX) = 1 Then

			ReDim oSA(50)
			ReDim oRA(50)
			intTotalKyuukiEA = 0
			intRAFunenEA = 0
			intTotalHaikiEA = 0
			intRes = 0
			Select Case SelectRASA
				' On the exhaust side the EA check runs before the spline check; the supply case
				' below runs the same two checks in the reverse order.
				Case 0
					intRAFunenEA = SelectNoti
					Call GetPqPointEA(intRAFunenEA, intTotalKyuukiEA, hinban, shtBuzaiID, intTotalHaikiEA, intRes, L_W.Hz, oSA, oRA, sngEAY0, sngEAY)
					If sngEAY0 = 0 And sngEAY = 0 Then
						ReDim NotchArr(6)
						NotchArr(0) = "トイレ排気 "
						NotchArr(1) = CStr(intTotalHaikiEA)
						NotchArr(2) = " か所の場合、" & vbCrLf & "選択されたノッチはご使用できません。" & vbCrLf & "　（ 給気口数："
						NotchArr(3) = CStr(intRes)
						NotchArr(4) = "　トイレ接続数："
						NotchArr(5) = CStr(intTotalHaikiEA)
						NotchArr(6) = " ）" & vbCrLf
						MsgBox(String.Concat(NotchArr), MsgBoxStyle.Exclamation, "ノッチ選択")
						' Rolls SelectNoti back to the previous notch and repaints the buttons so
						' the highlight matches it again.
						SelectNoti = SelectNoti0
						For k = 0 To cboNotch.Items.Count - 1
							If k = SelectNoti - 1 Then
								cmdNoti(k).BackColor = System.Drawing.Color.LightSalmon ' 押されているノッチ/ファンカーブは色付
							Else
								cmdNoti(k).BackColor = System.Windows.Forms.Control.DefaultBackColor
							End If
						Next k
						Exit Sub
					End If

					Call GetPqPointSpline(SelectNoti, L_W.Hz, SelectRASA, sngCalcQ, sngCalcP, hinban, sngCalcX1, sngCalcY1, 1)
					If sngCalcX1 = 0 And sngCalcY1 = 0 Then 'SelectRASA  排気の時
						cntBuzai = 0
						' Counts this part's SR='SA' rows whose AiteBuzaiID is not 9999, and
						' reports that count as the number of supply openings in the message.
						gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & CStr(shtBuzaiID) & " AND SR='SA' AND AiteBuzaiID<>9999 Order by SubNo"
						gdbRD = gcmd.ExecuteReader
						Do While gdbRD.Read
							cntBuzai = cntBuzai + 1
						Loop
						gdbRD.Close()
						MsgBox("給気口数： " & cntBuzai & " 個の場合、選択されたノッチはご使用できません。", MsgBoxStyle.Exclamation, "ノッチ選択")
						SelectNoti = SelectNoti0
						For k = 0 To cboNotch.Items.Count - 1
							If k = SelectNoti - 1 Then
								cmdNoti(k).BackColor = System.Drawing.Color.LightSalmon ' 押されているノッチ/ファンカーブは色付
							Else
								cmdNoti(k).BackColor = System.Windows.Forms.Control.DefaultBackColor
							End If
						Next k
						Exit Sub
					End If

				Case 1
					Call GetPqPointSpline(SelectNoti, L_W.Hz, SelectRASA, sngCalcQ, sngCalcP, hinban, sngCalcX1, sngCalcY1, 1)
					If sngCalcX1 = 0 And sngCalcY1 = 0 Then 'SelectRASA  給気の時
						cntBuzai = 0
						gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & CStr(shtBuzaiID) & " AND SR='SA' AND AiteBuzaiID<>9999 Order by SubNo"
						gdbRD = gcmd.ExecuteReader
						Do While gdbRD.Read
							cntBuzai = cntBuzai + 1
						Loop
						gdbRD.Close()
						MsgBox("給気口数： " & cntBuzai & " 個の場合、選択されたノッチはご使用できません。", MsgBoxStyle.Exclamation, "ノッチ選択")
						SelectNoti = SelectNoti0
						For k = 0 To cboNotch.Items.Count - 1
							If k = SelectNoti - 1 Then
								cmdNoti(k).BackColor = System.Drawing.Color.LightSalmon ' 押されているノッチ/ファンカーブは色付
							Else
								cmdNoti(k).BackColor = System.Windows.Forms.Control.DefaultBackColor
							End If
						Next k
						Exit Sub
					End If
					intRAFunenEA = SelectNoti
					Call GetPqPointEA(intRAFunenEA, intTotalKyuukiEA, hinban, shtBuzaiID, intTotalHaikiEA, intRes, L_W.Hz, oSA, oRA, sngEAY0, sngEAY)
					If sngEAY0 = 0 And sngEAY = 0 Then
						'FunenEAのノッチを選択されている時に・・・。
						ReDim NotchArr(6)
						NotchArr(0) = "トイレ排気 "
						NotchArr(1) = CStr(intTotalHaikiEA)
						NotchArr(2) = " か所の場合、" & vbCrLf & "選択されたノッチはご使用できません。" & vbCrLf & "　（ 給気口数："
						NotchArr(3) = CStr(intRes)
						NotchArr(4) = "　トイレ接続数："
						NotchArr(5) = CStr(intTotalHaikiEA)
						NotchArr(6) = " ）" & vbCrLf
						MsgBox(String.Concat(NotchArr), MsgBoxStyle.Exclamation, "ノッチ選択")
						SelectNoti = SelectNoti0
						For k = 0 To cboNotch.Items.Count - 1
							If k = SelectNoti - 1 Then
								cmdNoti(k).BackColor = System.Drawing.Color.LightSalmon ' 押されているノッチ/ファンカーブは色付
							Else
								cmdNoti(k).BackColor = System.Windows.Forms.Control.DefaultBackColor
							End If
						Next k
						Exit Sub
					End If
			End Select

		End If
		ReDim sngkyou(6)
		'UPGRADE_WARNING: オブジェクト Cursor を変更すると、パフォーマンスが低下することがあります。
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

		strHIN = Trim(lblHinban.Text)
		' Pressure fans skip the duct calculation entirely: calcYuatu fills sngYuatuQ and
		' sngYuatuP, and the per-part losses in gsngCalcP1 fill flexRA.
		If IsYuuatuSangyou(GetKikiFlg_N(strHIN)) >= 1 Then 'Pa計算に方々を追加
			strHIN = Trim(lblHinban.Text)
			gintRoofUnit = IsRoofUnit(GetKikiFlg_N(strHIN))
			gintSelectNotchY = SelectNoti
			sngYuatuQ = 0
			sngYuatuP = 0
			Call basSplineYuatu.calcYuatu(hinban, sngYuatuQ, sngYuatuP) '20150111 MOD
			X1 = GetInOut(CInt(flexSystem2.Item(flexSystem2.Row, 30)))
			' GetInOut values 1 and 3 put the pair in columns 16/17, any other value in columns
			' 13/14.
			Select Case X1
				Case 1, 3
					flexSystem2.Item(flexSystem2.Row, 16) = sngYuatuQ
					flexSystem2.Item(flexSystem2.Row, 17) = sngYuatuP
				Case Else
					flexSystem2.Item(flexSystem2.Row, 13) = sngYuatuQ
					flexSystem2.Item(flexSystem2.Row, 14) = sngYuatuP
			End Select
			' The pair is read back according to SelectRASA, not the GetInOut result: columns
			' 13/14 for exhaust, 16/17 for supply.
			If SelectRASA = 0 Then
				siSR = SelectRASA
				sngSaQdefJudge = CSng(flexSystem2.Item(flexSystem2.Row, 13))
				sngRaQdefJudge = CSng(flexSystem2.Item(flexSystem2.Row, 14))
			Else
				siSR = SelectRASA
				sngSaQdefJudge = CSng(flexSystem2.Item(flexSystem2.Row, 16))
				sngRaQdefJudge = CSng(flexSystem2.Item(flexSystem2.Row, 17))
			End If
			lblQ1.Text = Format(sngSaQdefJudge, "0.00")
			lblP1.Text = Format(sngRaQdefJudge, "0.00")

			lblQ0.Text = Format(sngSaQdefJudge, "0.00") '出力計算
			decRetQY = CDec(sngSaQdefJudge * decQR)
			lblQY.Text = Format(decRetQY, "0.00")
			lblQR.Text = Format(decQR, "0.00")
			sngCalcX = sngSaQdefJudge
			RowCount = 0

			X2 = 0
			' flexRA is rebuilt from nothing: one header row, three columns, one fixed column and
			' no merged ranges.
			flexRA.Rows.Count = 1
			flexRA.Cols.Count = 3
			flexRA.Cols.Fixed = 1
			flexRA.AllowMerging = AllowMergingEnum.None
			flexRA.AllowMerging = AllowMergingEnum.Custom
			flexRA.MergedRanges.Clear()

			' Redraw stays off while rows are added and is switched back on only after the table
			' is complete.
			flexRA.Redraw = False

			RowCount = flexRA.Rows.Count - 1
			flexRA.Item(RowCount, 0) = "部材別圧力損失"
			flexRA.Item(RowCount, 1) = "　品　番"
			flexRA.Item(RowCount, 2) = "圧力損失(Pa)"
			flexRA.Rows.Count += 1
			RowCount = flexRA.Rows.Count - 1
			' The second row is hidden with zero height, so part rows start at index 2.
			flexRA.Rows(RowCount).HeightDisplay = 0
			flexRA.Cols(0).WidthDisplay = 100
			sngW = 0
			ReDim sngBuzaiP(4)
			sngW2 = 0
			strWork = ""
			ii = 0
			' The total and each part are compared after rounding to two decimals; sngW2 sums only
			' the nonzero rounded parts.
			sngW = CSngSafty(Format(sngRaQdefJudge, "0.00"))
			For k = 0 To 4
				sngBuzaiP(k) = CSngSafty(Format(gsngCalcP1(k), "0.00"))
				If sngBuzaiP(k) <> 0 Then
					sngW2 = sngW2 + CSngSafty(Format(sngBuzaiP(k), "0.00"))
					ii = ii + 1
				End If
			Next k
			If sngW <> CSngSafty(Format(sngW2, "0.00")) Then
				' Each part pressure is rounded to 0.00 on its own, so their sum can miss the
				' rounded total. The gap goes onto one nonzero part, found by scanning down from
				' index 4. Example: total 25.01 with parts 12.50 and 12.50 sums to 25.00, so
				' part 1 becomes 12.51 and gsngCalcP1 is updated to match.
				For k = 4 To 0 Step -1
					If sngBuzaiP(k) <> 0 Then
						sngBuzaiP(k) = sngBuzaiP(k) + (sngW - CSngSafty(Format(sngW2, "0.00")))
						gsngCalcP1(k) = sngBuzaiP(k)
						Exit For
					End If
				Next k
			End If

			' Roof units get no outdoor hood row, so index 0 of gsngCalcP1 is not shown for them.
			If gintRoofUnit = 1 Then
			Else
				flexRA.Rows.Count += 1
				RowCount = flexRA.Rows.Count - 1
				flexRA.Item(RowCount, 0) = "屋外フード"
				flexRA.Item(RowCount, 1) = gstrYuatuBuzai0
				flexRA.Item(RowCount, 2) = Format(gsngCalcP1(0), "0.00")
			End If

			' Each optional part row appears only when its part name is not blank, and shows the
			' loss at the gsngCalcP1 index matching that part.
			If Trim(gstrYuatuBuzai1) <> "" Then
				flexRA.Rows.Count += 1
				RowCount = flexRA.Rows.Count - 1
				flexRA.Item(RowCount, 0) = "網"
				flexRA.Item(RowCount, 1) = gstrYuatuBuzai1
				flexRA.Item(RowCount, 2) = Format(gsngCalcP1(1), "0.00")
			End If
			If Trim(gstrYuatuBuzai2) <> "" Then
				flexRA.Rows.Count += 1
				RowCount = flexRA.Rows.Count - 1
				If gintRoofUnit = 1 Then
					flexRA.Item(RowCount, 0) = "風圧シャッター"
				Else
					flexRA.Item(RowCount, 0) = "シャッター・ガラリ"
				End If
				flexRA.Item(RowCount, 1) = gstrYuatuBuzai2
				flexRA.Item(RowCount, 2) = Format(gsngCalcP1(2), "0.00")
			End If
			' For a roof unit with no shutter name, index 2 is shown instead as a door closing
			' pressure row with an empty part number.
			If gintRoofUnit = 1 Then
				If Trim(gstrYuatuBuzai2) = "" Then
					flexRA.Rows.Count += 1
					RowCount = flexRA.Rows.Count - 1
					flexRA.Item(RowCount, 0) = "扉等締切圧"
					flexRA.Item(RowCount, 1) = ""
					flexRA.Item(RowCount, 2) = Format(gsngCalcP1(2), "0.00")
				End If
			End If
			If Trim(gstrYuatuBuzai3) <> "" Then
				flexRA.Rows.Count += 1
				RowCount = flexRA.Rows.Count - 1
				flexRA.Item(RowCount, 0) = "フィルターボックス"
				flexRA.Item(RowCount, 1) = gstrYuatuBuzai3
				flexRA.Item(RowCount, 2) = Format(gsngCalcP1(3), "0.00")
			End If
			' The grease filter row shows a fixed 60.00 rather than a value taken from gsngCalcP1.
			If gintYuatuBuzaiGF = 1 Then
				flexRA.Rows.Count += 1
				RowCount = flexRA.Rows.Count - 1
				flexRA.Item(RowCount, 0) = "グリスフィルター"
				flexRA.Item(RowCount, 1) = "－"
				flexRA.Item(RowCount, 2) = Format(60, "0.00")
			End If
			flexRA.Row = 1
			flexRA.Col = 1

			cmdNoti(0).Focus()
			flexRA.Redraw = True

			' Plots the pipe P-Q curve using the Q and P already shown in lblQ0 and lblP1.
			DisplayPQPipeSpline(1, Trim(hinban), siSR, CSngSafty(lblQ0.Text), CSngSafty(lblP1.Text))
			' The notch goes to its own side's column (15 exhaust, 18 supply) and also to the
			' other side's column and column 21, in both grids at flexSystem2's row index.
			If SelectRASA = 0 Then
				flexSystem2.Item(flexSystem2.Row, 13) = sngCalcX
				flexSystem2.Item(flexSystem2.Row, 14) = sngRaQdefJudge
				flexSystem2.Item(flexSystem2.Row, 15) = SelectNoti
				flexSystem.Item(flexSystem2.Row, 13) = sngCalcX
				flexSystem.Item(flexSystem2.Row, 14) = sngRaQdefJudge
				flexSystem.Item(flexSystem2.Row, 15) = SelectNoti
				flexSystem2.Item(flexSystem2.Row, 18) = SelectNoti
				flexSystem2.Item(flexSystem2.Row, 21) = SelectNoti
				flexSystem.Item(flexSystem2.Row, 18) = SelectNoti
				flexSystem.Item(flexSystem2.Row, 21) = SelectNoti
			Else
				flexSystem2.Item(flexSystem2.Row, 16) = sngCalcX
				flexSystem2.Item(flexSystem2.Row, 17) = sngRaQdefJudge
				flexSystem2.Item(flexSystem2.Row, 18) = SelectNoti
				flexSystem.Item(flexSystem2.Row, 16) = sngCalcX
				flexSystem.Item(flexSystem2.Row, 17) = sngRaQdefJudge
				flexSystem.Item(flexSystem2.Row, 18) = SelectNoti
				flexSystem2.Item(flexSystem2.Row, 15) = SelectNoti
				flexSystem2.Item(flexSystem2.Row, 21) = SelectNoti
				flexSystem.Item(flexSystem2.Row, 15) = SelectNoti
				flexSystem.Item(flexSystem2.Row, 21) = SelectNoti
			End If
			'UPGRADE_WARNING: オブジェクト Cursor を変更すると、パフォーマンスが低下することがあります。
			Me.Cursor = System.Windows.Forms.Cursors.Default
			' The pressure-fan path ends here and never reaches the duct calculation below.
			Exit Sub
		End If
		'ダクトのある計算方法に
		If flexRA.Rows.Count() = 1 Then
			'UPGRADE_WARNING: オブジェクト Cursor を変更すると、パフォーマンスが低下することがあります。
			Me.Cursor = System.Windows.Forms.Cursors.Default
			' With only the header row in flexRA there is no duct table to recalculate, so the
			' handler returns after restoring the cursor.
			Exit Sub
		End If
		If L_W.PhaseNo = 10 Then
			lblMess.Text = "計算書作成中・・・" & vbCrLf & "－しばらくお待ち下さい－"
			fraMess.Visible = True
			fraMess.BringToFront()
			' DoEvents lets the message frame paint before the long calculation blocks the UI
			' thread.
			System.Windows.Forms.Application.DoEvents()
		End If
		If SelectRASA = 0 Then
			siSR = SelectRASA
			sngSaQdefJudge = CSng(flexSystem2.Item(flexSystem2.Row, 13))
			sngRaQdefJudge = CSng(flexSystem2.Item(flexSystem2.Row, 14))
		Else
			siSR = SelectRASA
			sngSaQdefJudge = CSng(flexSystem2.Item(flexSystem2.Row, 16))
			sngRaQdefJudge = CSng(flexSystem2.Item(flexSystem2.Row, 17))
		End If
		shtTYApp = 0
		gintTYMasFix = 0

		' When gintTYFlg is 1 and this side's Qdev column holds 2, CalcDuct first runs once with
		' per-terminal volumes from gsngDevQTY.
		If gintTYFlg = 1 Then
			If SelectRASA = 0 Then
				If CIntSafty(flexSystem2.Item(flexSystem2.Row, HontaiIndex.RAQdev)) = 2 Then
					shtTYApp = 1
				End If
			Else
				If CIntSafty(flexSystem2.Item(flexSystem2.Row, HontaiIndex.SAQdev)) = 2 Then
					shtTYApp = 1
				End If
			End If
		End If
		If shtTYApp = 1 Then
			ReDim sngDevQyobi(gintTanmatuMax)
			ReDim sngDev(gintTanmatuMax)
			sngDevPyobi = 0
			' gsngDevQ and gsngDev are saved, replaced for that one CalcDuct call and copied back
			' afterwards, so later code sees the original terminal data.
			For k = 0 To gintTanmatuMax - 1
				sngDevQyobi(k) = gsngDevQ(k)
				sngDev(k) = gsngDev(k)
			Next
			For k = 0 To gintTanmatuMax - 1
				sngDevPyobi = sngDevPyobi + gsngDevQTY(k)
			Next
			For k = 0 To gintTanmatuMax - 1
				gsngDevQ(k) = gsngDevQTY(k)
				' Each terminal's share is its gsngDevQTY over the total; volumes 30, 20 and 50
				' give 0.3, 0.2 and 0.5, and the total 100 is passed to CalcDuct as the air
				' volume.
				gsngDev(k) = (gsngDevQTY(k) / sngDevPyobi)
			Next
			gintDuctToatu = 1

			Call CalcDuct(0, Trim(lblHinban.Text), siSR, sngDevPyobi, sngRaQdefJudge)
			For k = 0 To gintTanmatuMax - 1
				gsngDevQ(k) = sngDevQyobi(k)
				gsngDev(k) = sngDev(k)
			Next
			' gintTYMasFix stays 1 after this pass, while gintDuctToatu is 1 only during it.
			gintTYMasFix = 1
			gintDuctToatu = 0
		End If

		Call CalcDuct(0, Trim(lblHinban.Text), siSR, sngSaQdefJudge, sngRaQdefJudge)
		' The pressure used from here on is whatever lblP1 shows after CalcDuct, not the grid
		' value read earlier.
		sngRaQdefJudge = CSngSafty(lblP1.Text)

		DisplayPQPipeSpline(0, Trim(lblHinban.Text), siSR, sngSaQdefJudge, CSngSafty((lblP1.Text)))
		intCalQ = L_W.Hz

		If InStr(gstrPQ_SQL, GetMainPN_D(hinban)) = 0 Then
			' SetPQPoint is called with SelectRASA forced to 0, and the side is restored at once;
			' in SyousaiMode 1 the notch is then taken from column 21.
			shtSR = SelectRASA
			SelectRASA = 0
			Call SetPQPoint(hinban)
			SelectRASA = shtSR
			If SyousaiMode = 1 Then
				If SelectNoti <> flexSystem2.Item(flexSystem2.Row, 21) Then
					SelectNoti = CShort(flexSystem2.Item(flexSystem2.Row, 21))
				End If
			End If
			mintPQRetry = 1
		End If
		' The last of the mintPQ_CNT curve points is kept as the curve's end, used below to tell
		' whether the operating point sits on that end.
		Call GetPqPointSpline(SelectNoti, intCalQ, siSR, sngCalcQ, sngCalcP, lblHinban.Text, sngCalcX1, sngCalcY1, 1)
		msngMaxPoint_Q = sngCalcQ(mintPQ_CNT - 1)
		msngMaxPoint_P = sngCalcP(mintPQ_CNT - 1)

		sngCalcX = CSngSafty((txtCalQ.Text))
		Call mSpline(sngCalcQ, sngCalcP)
		' mPQ_Plot returns the operating point in sngCalcX0 and sngCalcY0, and CalcDuct then runs
		' in mode 1 at that air volume.
		Call mPQ_Plot(sngCalcQ, sngCalcP, sngCalcX0, sngCalcY0)
		sngCalcX = sngCalcX0
		Call CalcDuct(1, Trim(lblHinban.Text), siSR, sngCalcX, sngRaQdefJudge)
		' gsngDC_MIN is read right after the mode 1 CalcDuct call and is the bound lblP1 is
		' compared against in the capacity check.
		db_DCPQ = gsngDC_MIN

		DisplayPQPipeSpline(1, Trim(lblHinban.Text), siSR, sngCalcX, CSngSafty((lblP1.Text)))

		' The out-of-capacity message needs all of these: Q equals the curve's last point, its
		' pressure is positive, IsDCFlg is 1, gsngDC_MIN is nonzero, the shown pressure is below
		' it, and gintSecondCalc is not 1.
		If sngCalcX = msngMaxPoint_Q Then
			If msngMaxPoint_P > 0 Then
				If IsDCFlg(Trim(lblHinban.Text)) = 1 Then
					If db_DCPQ <> 0 Then
						If CSngSafty((lblP1.Text)) < db_DCPQ Then
							If gintSecondCalc = 1 Then
							Else
								strMsg = ""
								strMsg = "能力外です。" & vbCrLf & "　品番: " & Trim(lblHinban.Text)
								Select Case SelectRASA
									Case 0
										strMsg = strMsg & " (排気)" & vbCrLf
									Case 1
										strMsg = strMsg & " (給気)" & vbCrLf
								End Select
								strMsg = strMsg & vbCrLf & "機種変更をお勧めします。"
								MsgBox(strMsg, MsgBoxStyle.Information, "確認")
							End If
						End If
					End If
				End If
			End If
		End If

		q = 0
		ll = 0
		jj = 0
		X2 = 0
		sngCalcYtotalRA = 0 '静圧用
		sngCalcYtotalSA = 0 '静圧用

		' Finds the first row from 2 whose column 1 is D, V or v; the last four rows are left out
		' of the scan, and X2 stays 0 if none matches.
		For jj = 2 To flexRA.Rows.Count - 5
			If flexRA.Item(jj, 1) = "D" Or flexRA.Item(jj, 1) = "V" Or flexRA.Item(jj, 1) = "v" Then
				X2 = jj
				Exit For
			End If
		Next jj

		' The RA total is column 3 of row X2-1; each column from 3 whose row X2-2 value equals it
		' is flagged ▼最大, e.g. a total of 42.30 flags every branch column also holding 42.30.
		If X2 > 2 Then ' 2009/11/15 条件に = の追加
			sngCalcYtotalRA = CSngSafty(flexRA.Item(X2 - 1, 3))
			For ll = 3 To flexRA.Cols.Count - 1
				flexRA.Item(0, ll) = ""
			Next
			For ll = 3 To flexRA.Cols.Count - 1
				If sngCalcYtotalRA = CSngSafty(flexRA.Item(X2 - 2, ll)) Then
					flexRA.Item(0, ll) = "▼最大"
				End If
				' On the exhaust side the two local branch columns get 局所 after the maximum check,
				' so that label overwrites ▼最大 when both apply.
				If SelectRASA = 0 Then
					If ll = mintBR1Col Or ll = mintBR2Col Then
						flexRA.Rows(0).TextAlign = TextAlignEnum.CenterCenter
						flexRA.Item(0, ll) = "局所"
					End If
				End If
			Next
		End If
		' The SA total is column 3 of the second-to-last row; matching columns in the
		' third-to-last row are flagged ▲最大 in the fifth-to-last row.
		sngCalcYtotalSA = CSngSafty(flexRA.Item(flexRA.Rows.Count - 2, 3))
		For ll = 3 To flexRA.Cols.Count - 1
			flexRA.Item(flexRA.Rows.Count - 5, ll) = ""
		Next
		For ll = 3 To flexRA.Cols.Count - 1
			If sngCalcYtotalSA = CSngSafty(flexRA.Item(flexRA.Rows.Count - 3, ll)) Then
				flexRA.Item(flexRA.Rows.Count - 5, ll) = "▲最大"
			End If
		Next ll

		' The static pressure is the two totals added, e.g. 42.30 + 18.20 = 60.50; with no RA
		' block the RA total stays 0, and for exhaust on IsKityou_51NewT units only the SA total
		' counts.
		sngRaQdefJudge = sngCalcYtotalRA + sngCalcYtotalSA
		If siSR = 0 And IsKityou_51NewT(intResEX) = 1 Then
			sngRaQdefJudge = sngCalcYtotalSA
		End If

		lblQ1.Text = Format(sngCalcX, "0.00")
		lblP1.Text = Format(sngRaQdefJudge, "0.00")

		decRetQY = CDec(sngCalcX * decQR)
		lblQY.Text = Format(decRetQY, "0.00")
		lblQR.Text = Format(decQR, "0.00")
		Dim SIDO As String = "", SIDO0 As String = "", SIDO1 As String = ""
		If SelectRASA = 0 Then
			flexSystem2.Item(flexSystem2.Row, 13) = sngCalcX
			flexSystem2.Item(flexSystem2.Row, 14) = sngRaQdefJudge
			flexSystem2.Item(flexSystem2.Row, 15) = SelectNoti
			flexSystem.Item(flexSystem2.Row, 13) = sngCalcX
			flexSystem.Item(flexSystem2.Row, 14) = sngRaQdefJudge
			flexSystem.Item(flexSystem2.Row, 15) = SelectNoti
			' For IsGyoumu10 units column 21 packs both notches as two digits each, supply first:
			' supply 3 with exhaust 12 gives "0312", stored as 312.
			If IsGyoumu10(intResEX) = 1 Then
				SIDO0 = Format(CIntSafty(flexSystem2.Item(flexSystem2.Row, HontaiIndex.SASelectNotch)), "00")
				SIDO1 = Format(SelectNoti, "00")
				SIDO = SIDO0 & SIDO1
				flexSystem.Item(flexSystem2.Row, 21) = CLngSafty(SIDO)
				flexSystem2.Item(flexSystem2.Row, 21) = CLngSafty(SIDO)
			Else
				flexSystem2.Item(flexSystem2.Row, 18) = SelectNoti
				flexSystem2.Item(flexSystem2.Row, 21) = SelectNoti
				flexSystem.Item(flexSystem2.Row, 18) = SelectNoti
				flexSystem.Item(flexSystem2.Row, 21) = SelectNoti
			End If
		Else
			flexSystem2.Item(flexSystem2.Row, 16) = sngCalcX
			flexSystem2.Item(flexSystem2.Row, 17) = sngRaQdefJudge
			flexSystem2.Item(flexSystem2.Row, 18) = SelectNoti
			flexSystem.Item(flexSystem2.Row, 16) = sngCalcX
			flexSystem.Item(flexSystem2.Row, 17) = sngRaQdefJudge
			flexSystem.Item(flexSystem2.Row, 18) = SelectNoti
			' Same packing as in the exhaust case, with this notch now in the supply position.
			If IsGyoumu10(intResEX) = 1 Then
				SIDO0 = Format(SelectNoti, "00")
				SIDO1 = Format(CIntSafty(flexSystem2.Item(flexSystem2.Row, HontaiIndex.RASelectNotch)), "00")
				SIDO = SIDO0 & SIDO1
				flexSystem.Item(flexSystem2.Row, 21) = CLngSafty(SIDO)
				flexSystem2.Item(flexSystem2.Row, 21) = CLngSafty(SIDO)
			Else
				flexSystem2.Item(flexSystem2.Row, 15) = SelectNoti
				flexSystem2.Item(flexSystem2.Row, 21) = SelectNoti
				flexSystem.Item(flexSystem2.Row, 15) = SelectNoti
				flexSystem.Item(flexSystem2.Row, 21) = SelectNoti
			End If
		End If
		lblDC_chk.Visible = False
		lblSP_chk.Visible = False
		'ダクトの計算点がPマークより高い場合出力にDCが表示されないor表示されるよう修正を行う
		i = 0
		shtSPChk = 0
		j = 0
		' i becomes 1 only when DC checking is on, Q is short of the curve's end, that end's
		' pressure is positive and IsDCFlg is 1; the label shows only in phase 10, but i is stored
		' regardless.
		If mintDC_Chk = 1 Then
			If sngCalcX < msngMaxPoint_Q Then
				j = IsDCFlg(hinban)
				If msngMaxPoint_P > 0 Then
					If j = 1 Then i = 1
				End If
				If i = 1 Then
					If L_W.PhaseNo = 10 Then
						lblDC_chk.Visible = True
					End If
				End If
			End If
		End If
		' GetSP_Check starts from sngMaxQ 0 and sngMaxP 9999; if sngMaxP is still 9999 the
		' upper-limit-only message is used, otherwise the range message.
		If mintSP_Chk = 1 Then
			sngMaxQ = 0
			sngMaxP = 9999
			shtSPChk = GetSP_Check(hinban, sngRaQdefJudge, SelectRASA, SelectNoti, sngMaxQ, sngMaxP)
			If shtSPChk = 1 Then
				If L_W.PhaseNo = 10 Then
					If sngMaxP < 9999 Then
						lblSP_chk.Left = cmdNoti_0.Left
						lblSP_chk.Text = "※おすすめの静圧範囲外となっています。" & vbCrLf & " おすすめ静圧範囲(" & "0～" & sngMaxQ & "Pa以下、" & sngMaxP & "Pa以上)"
					Else
						lblSP_chk.Left = lblDC_chk.Left
						lblSP_chk.Text = "※おすすめの静圧を超えています。" & vbCrLf & "　　おすすめ静圧( " & sngMaxQ & " Pa以下 )"
					End If

					lblSP_chk.Visible = True
					' Whenever the pressure warning is shown the DC label is hidden, so at most
					' one of the two is visible.
					If lblDC_chk.Visible Or i = 1 Then
						lblDC_chk.Visible = False
					End If
				End If
			End If
		End If

		' The check flags go to columns 40 (DC) and 42 (pressure) for exhaust, or 41 and 43 for
		' supply, in both grids.
		If SelectRASA = 0 Then
			flexSystem2.Item(flexSystem2.Row, 40) = i
			flexSystem2.Item(flexSystem2.Row, 42) = shtSPChk
			flexSystem.Item(flexSystem2.Row, 40) = i
			flexSystem.Item(flexSystem2.Row, 42) = shtSPChk
		Else
			flexSystem2.Item(flexSystem2.Row, 41) = i
			flexSystem2.Item(flexSystem2.Row, 43) = shtSPChk
			flexSystem.Item(flexSystem2.Row, 41) = i
			flexSystem.Item(flexSystem2.Row, 43) = shtSPChk
		End If

		If L_W.PhaseNo = 10 Then
			fraMess.Visible = False
		End If
		'UPGRADE_WARNING: オブジェクト Cursor を変更すると、パフォーマンスが低下することがあります。
		Me.Cursor = System.Windows.Forms.Cursors.Default
		' mintPQRetry, set when the P-Q data was loaded again, prints the row and part number to
		' the debug output and is then cleared.
		If mintPQRetry = 1 Then
			Debug.Print(CStr(flexSystem2.Row))
			Debug.Print(hinban)
			mintPQRetry = 0
		End If
	End Sub
#End Region
End Class
