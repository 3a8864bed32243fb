' Loads the dialog from the main form's room grid the first time it activates after the caller
' sets Tag to "Initialize", then clears Tag so later activations change nothing. Mode 1 prepares a
' blank entry with the first floor selected. Mode 2 copies the selected room's values into the
' text boxes, then walks the grid rows that follow it and share its ID, appending one hood row per
' grid row with a computed volume. Afterwards it calls Calc_Q and disables buttons whose grids
' hold only a header row.
Imports VB = Microsoft.VisualBasic

Partial Public Class frmKankiSub04
	Inherits System.Windows.Forms.Form

	Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
		' Setting DialogResult before Close makes the caller's ShowDialog return Cancel.
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	''' <summary>
	''' Runs on every activation, but the Tag check limits the load to activations that follow the
	''' caller setting Tag to "Initialize".
	''' </summary>
	Private Sub frmKankiSub04_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

		Dim intRow As Short
		Dim intRow2 As Short
		Dim intID As Short
		Dim intHoodRow As Short
		Dim intHoodRoom As Short
		Dim intCalcMode As Short
		Dim dblHoodVolume As Decimal

		intRow = 0
		intHoodRow = 0
		intID = 0
		intCalcMode = 0

		'計算モード,計算対象決定
		If Me.Tag = "Initialize" Then

			' A row count of 1 means the grid holds only its header row, so there is no other room
			' to choose.
			If frmMain.flexRoom.Rows.Count = 1 Then
				cmdRoom.Enabled = False
			End If

			lblRoomNo_Disp.Text = "R" & CStr(mlngNowID)

			Select Case mintCalcMode

				Case 1

					cboFloor.SelectedIndex = 0
					txtRoomName.Focus()

				Case 2

					intRow = frmMain.flexRoomK.Row
					' Floor IDs start at 1 while combo indexes start at 0, so floor ID 3 selects
					' index 2.
					cboFloor.SelectedIndex = CIntSafty(frmMain.flexRoomK(intRow, flexRoomKIndex.FloorID)) - 1
					txtRoomName.Text = Trim(CStr(frmMain.flexRoomK(intRow, 4)))
					txtIn_0.Text = CStr(CSngSafty(frmMain.flexRoomK(intRow, flexRoomKIndex.In_0)))
					txtIn_1.Text = CStr(CSngSafty(frmMain.flexRoomK(intRow, flexRoomKIndex.In_1)))
					txtIn_2.Text = CStr(CSngSafty(frmMain.flexRoomK(intRow, flexRoomKIndex.In_2)))
					txtIn_3.Text = CStr(CDecSafty(frmMain.flexRoomK(intRow, flexRoomKIndex.In_3)))
					txtCalcQ.Text = CStr(CDecSafty(frmMain.flexRoomK(intRow, flexRoomKIndex.NeedQ)))
					cmdRoom.Tag = frmMain.flexRoomK(intRow, 15)

					' The room's hood rows sit directly below the selected row and carry its ID;
					' the scan starts one row down and stops at the first row with a different ID,
					' so matching rows further down the grid are not picked up.
					intID = CIntSafty(frmMain.flexRoomK(intRow, flexRoomKIndex.ID))
					intRow2 = frmMain.flexRoomK.Row + 1

					For intRow = intRow2 To frmMain.flexRoomK.Rows.Count - 1

						'ﾃﾞﾊﾞｯｸﾞ用
						Debug.Print(CStr(CIntSafty(frmMain.flexRoomK(intRow, flexRoomKIndex.ID))) & vbTab & CStr(intID))

						If CIntSafty(frmMain.flexRoomK(intRow, flexRoomKIndex.ID)) <> intID Then
							Exit For
						End If

						'フード選択行追加→ フード一覧
						flexHood.Rows.Count = flexHood.Rows.Count + 1
						' Raising Rows.Count by one appends a row, whose index is the new count
						' minus one.
						intHoodRow = flexHood.Rows.Count - 1

						'換気量計算
						dblHoodVolume = 0

						' Area times velocity times 3600; for example 0.5 and 0.4 give 0.5 × 0.4 ×
						' 3600 = 720.
						dblHoodVolume = CDecSafty(frmMain.flexRoomK(intRow, flexRoomKIndex.HoodArea)) * CDecSafty(frmMain.flexRoomK(intRow, flexRoomKIndex.HoodV)) * 3600

						' Formatting to four decimals and parsing back trims the product to four
						' places before fRound takes it to two.
						dblHoodVolume = CDecSafty(Format(dblHoodVolume, "0.0000"))
						dblHoodVolume = fRound(dblHoodVolume, 2, 1, 0)

						flexHood(intHoodRow, 0) = "H" & CStr(frmMain.flexRoomK(intRow, 19))
						flexHood(intHoodRow, 1) = frmMain.flexRoomK(intRow, 19)
						flexHood(intHoodRow, 2) = frmMain.flexRoomK(intRow, 20)
						flexHood(intHoodRow, 5) = frmMain.flexRoomK(intRow, 21)
						flexHood(intHoodRow, 6) = frmMain.flexRoomK(intRow, 22)
						flexHood(intHoodRow, 7) = frmMain.flexRoomK(intRow, 23)
						flexHood(intHoodRow, 3) = frmMain.flexRoomK(intRow, 6)
						flexHood(intHoodRow, 4) = SetCodeFiguretoName("KankiHood_S", frmMain.flexRoomK(intRow, flexRoomKIndex.HoodCode))
						flexHood(intHoodRow, 8) = "M" & CStr(frmMain.flexRoomK(intRow, 24))
						flexHood(intHoodRow, 9) = frmMain.flexRoomK(intRow, 24)
						flexHood(intHoodRow, 10) = frmMain.flexRoomK(intRow, 25)
						flexHood(intHoodRow, 18) = frmMain.flexRoomK(intRow, 26)

						' CalcSelect decides which input column fills column 12, 13 or 14 and
						' which fills column 16; the other two of 12 to 14 get empty strings, and
						' any value other than 0, 1 or 2 leaves columns 11 to 17 unset.
						intCalcMode = CIntSafty(frmMain.flexRoomK(intRow, flexRoomKIndex.CalcSelect))

						Select Case intCalcMode

							Case 0

								flexHood(intHoodRow, 11) = "ガス(0.93)"
								flexHood(intHoodRow, 12) = CSngSafty(frmMain.flexRoomK(intRow, flexRoomKIndex.In_6))
								flexHood(intHoodRow, 13) = ""
								flexHood(intHoodRow, 14) = ""
								' Column 15 stays unset when the volume is zero or negative, for
								' example when the area or the velocity is missing.
								If dblHoodVolume > 0 Then
									flexHood(intHoodRow, 15) = dblHoodVolume
								Else
								End If
								flexHood(intHoodRow, 16) = CDecSafty(frmMain.flexRoomK(intRow, flexRoomKIndex.In_7))
								flexHood(intHoodRow, 17) = 0

							Case 1

								flexHood(intHoodRow, 11) = "灯油(12.1)"
								flexHood(intHoodRow, 12) = ""
								flexHood(intHoodRow, 13) = CSngSafty(frmMain.flexRoomK(intRow, flexRoomKIndex.In_10))
								flexHood(intHoodRow, 14) = ""
								If dblHoodVolume > 0 Then
									flexHood(intHoodRow, 15) = dblHoodVolume
								Else
								End If
								flexHood(intHoodRow, 16) = CDecSafty(frmMain.flexRoomK(intRow, flexRoomKIndex.In_11))
								flexHood(intHoodRow, 17) = 0

							Case 2

								flexHood(intHoodRow, 11) = "電気(30)"
								flexHood(intHoodRow, 12) = ""
								flexHood(intHoodRow, 13) = ""
								flexHood(intHoodRow, 14) = CSngSafty(frmMain.flexRoomK(intRow, flexRoomKIndex.In_13))
								If dblHoodVolume > 0 Then
									flexHood(intHoodRow, 15) = dblHoodVolume
								Else
								End If
								flexHood(intHoodRow, 16) = CDecSafty(frmMain.flexRoomK(intRow, flexRoomKIndex.In_14))
								flexHood(intHoodRow, 17) = 0
						End Select

						' Room columns 27 to 46 copy straight into hood columns 19 to 38, a fixed
						' offset of 8.
						flexHood(intHoodRow, 19) = frmMain.flexRoomK(intRow, 27)
						flexHood(intHoodRow, 20) = frmMain.flexRoomK(intRow, 28)
						flexHood(intHoodRow, 21) = frmMain.flexRoomK(intRow, 29)
						flexHood(intHoodRow, 22) = frmMain.flexRoomK(intRow, 30)
						flexHood(intHoodRow, 23) = frmMain.flexRoomK(intRow, 31)
						flexHood(intHoodRow, 24) = frmMain.flexRoomK(intRow, 32)
						flexHood(intHoodRow, 25) = frmMain.flexRoomK(intRow, 33)
						flexHood(intHoodRow, 26) = frmMain.flexRoomK(intRow, 34)
						flexHood(intHoodRow, 27) = frmMain.flexRoomK(intRow, 35)
						flexHood(intHoodRow, 28) = frmMain.flexRoomK(intRow, 36)
						flexHood(intHoodRow, 29) = frmMain.flexRoomK(intRow, 37)
						flexHood(intHoodRow, 30) = frmMain.flexRoomK(intRow, 38)
						flexHood(intHoodRow, 31) = frmMain.flexRoomK(intRow, 39)
						flexHood(intHoodRow, 32) = frmMain.flexRoomK(intRow, 40)
						flexHood(intHoodRow, 33) = frmMain.flexRoomK(intRow, 41)
						flexHood(intHoodRow, 34) = frmMain.flexRoomK(intRow, 42)
						flexHood(intHoodRow, 35) = frmMain.flexRoomK(intRow, 43)
						flexHood(intHoodRow, 36) = frmMain.flexRoomK(intRow, 44)
						flexHood(intHoodRow, 37) = frmMain.flexRoomK(intRow, 45)
						flexHood(intHoodRow, 38) = frmMain.flexRoomK(intRow, 46)

					Next

					' Runs only after every hood row is added, so it works on the full list.
					Call Calc_Q()
					txtIn_0.Focus()

			End Select

			' With only the header row left, edit and delete have no hood row to act on.
			If flexHood.Rows.Count = 1 Then
				cmdEdit.Enabled = False
				cmdHoodDelete.Enabled = False
				cmdKiguDelete.Enabled = False
			End If

			' Clearing Tag matters because reloading in mode 2 would append the same hood rows
			' again on each reactivation.
			Me.Tag = ""

		End If

	End Sub

	Private Sub frmKankiSub04_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
	End Sub

End Class
