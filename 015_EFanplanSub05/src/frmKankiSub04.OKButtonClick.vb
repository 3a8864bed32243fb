' Commits a finished ventilation calculation from this dialog into the main form's room grid
' frmMain.flexRoomK. It writes one room row, then one row for each data row of the dialog's
' flexHood grid. mintCalcMode decides where the rows go: mode 1 appends them at the end of the
' grid, and mode 2 replaces the block at the grid's current row in place. Every written row
' carries the room number mlngNowID and the txtCalcV1, txtCalcV2 and txtCalcQ values. The button
' does nothing until txtCalcQ is non-zero, and on success the dialog closes with DialogResult.OK.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class frmKankiSub04
    Inherits System.Windows.Forms.Form

	
	''' <summary>
	''' insRow tracks the grid row being written: first the room row, then each hood row in turn.
	''' </summary>
	Private Sub OK_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OK_Button.Click
        Dim iRow As Short
        Dim insRow As Short
        Dim orgID As Short
        Dim NowID As Short

        insRow = 0
        orgID = 0
        NowID = 0

        ' A zero or unparsable txtCalcQ means no calculation has been done, so nothing is written
        ' and focus returns to the first input box.
        If CDecSafty(txtCalcQ.Text) = 0 Then
            MsgBox("換気計算が未処理です。", MsgBoxStyle.Information, Me.Text)
            txtIn_0.Focus()
            Exit Sub
        End If

        lblRoomNo_Disp.Text = "R" & CStr(mlngNowID)

        ' Any mode other than 1 or 2 adds no row, so insRow stays 0.
        Select Case mintCalcMode
            Case 1
                '行追加(同一室)
                frmMain.flexRoomK.Rows.Count = frmMain.flexRoomK.Rows.Count + 1
                insRow = frmMain.flexRoomK.Rows.Count - 1
                mlngID = mlngID + 1
            Case 2
                ' Mode 2 takes the grid's selected row as the room's position, and that row's ID
                ' column names the block to replace.
                insRow = frmMain.flexRoomK.Row
                orgID = CLngSafty(frmMain.flexRoomK.Item(insRow, flexRoomKIndex.ID))
                ' The loop walks from the bottom up, so removing a row does not shift the rows
                ' still to be checked. Only matching rows at or below insRow are removed.
                For iRow = frmMain.flexRoomK.Rows.Count - 1 To insRow Step -1
                    If CLngSafty(frmMain.flexRoomK.Item(iRow, flexRoomKIndex.ID)) = orgID Then frmMain.flexRoomK.Rows.Remove(iRow)
                Next iRow
                ' A blank row is inserted at the old position, so the new block sits where the
                ' removed one began.
                frmMain.flexRoomK.Rows.Insert(insRow)
        End Select

        frmMain.flexRoomK.Item(insRow, 0) = "R" & CStr(mlngNowID)
        frmMain.flexRoomK.Item(insRow, 1) = mlngNowID
        ' Column 2 is 0 for the room row and the hood's row number for each hood row. Column 5 is
        ' left unwritten on the room row.
        frmMain.flexRoomK.Item(insRow, 2) = 0
        frmMain.flexRoomK.Item(insRow, 3) = cboFloor.Text
        frmMain.flexRoomK.Item(insRow, 4) = txtRoomName.Text
        frmMain.flexRoomK.Item(insRow, 6) = ""

        frmMain.flexRoomK.Item(insRow, 7) = mKankiCalcCode
        frmMain.flexRoomK.Item(insRow, 8) = 0
        ' Column 9 holds the name that SetCodeFiguretoName gives for mKankiCalcCode in the
        ' KankiMethod_S list. Hood rows leave it empty.
        frmMain.flexRoomK.Item(insRow, 9) = SetCodeFiguretoName("KankiMethod_S", mKankiCalcCode)
        frmMain.flexRoomK.Item(insRow, 10) = 0
        frmMain.flexRoomK.Item(insRow, 11) = 0
        frmMain.flexRoomK.Item(insRow, 12) = 0
        frmMain.flexRoomK.Item(insRow, 13) = CDecSafty(txtCalcQ.Text)
        frmMain.flexRoomK.Item(insRow, 15) = CIntSafty(cmdRoom.Tag)
        frmMain.flexRoomK.Item(insRow, 16) = cboFloor.SelectedIndex + 1

        ' Columns 17, 18 and 47 to 49 are zeroed only when appending. In mode 2 they are not
        ' written on the inserted row.
        If mintCalcMode = 1 Then
            frmMain.flexRoomK.Item(insRow, 17) = 0
            frmMain.flexRoomK.Item(insRow, 18) = 0
            frmMain.flexRoomK.Item(insRow, 47) = 0
            frmMain.flexRoomK.Item(insRow, 48) = 0
            frmMain.flexRoomK.Item(insRow, 49) = 0
        End If

        frmMain.flexRoomK.Item(insRow, 19) = 0
        frmMain.flexRoomK.Item(insRow, 20) = 0
        frmMain.flexRoomK.Item(insRow, 21) = 0
        frmMain.flexRoomK.Item(insRow, 22) = 0
        frmMain.flexRoomK.Item(insRow, 23) = 0
        frmMain.flexRoomK.Item(insRow, 24) = 0
        frmMain.flexRoomK.Item(insRow, 25) = ""

        ' Column 26 is a flag on the room row: V1 = 120 and V2 = 100 give 0, while V1 = V2 = 100
        ' gives 1.
        Select Case CDecSafty(txtCalcV1.Text)
            Case Is > (CDecSafty(txtCalcV2.Text))
                frmMain.flexRoomK.Item(insRow, 26) = 0
            Case Else
                frmMain.flexRoomK.Item(insRow, 26) = 1
        End Select

        ' The four input boxes are copied to columns 27 to 30 on the room row and on every hood
        ' row.
        frmMain.flexRoomK.Item(insRow, 27) = CSngSafty(txtIn_0.Text)
        frmMain.flexRoomK.Item(insRow, 28) = CSngSafty(txtIn_1.Text)
        frmMain.flexRoomK.Item(insRow, 29) = CSngSafty(txtIn_2.Text)
        frmMain.flexRoomK.Item(insRow, 30) = CDecSafty(txtIn_3.Text)

        ' Columns 31 to 41 are zero on the room row. Hood rows fill them from hood columns 23 to
        ' 33.
        frmMain.flexRoomK.Item(insRow, 31) = 0
        frmMain.flexRoomK.Item(insRow, 32) = 0
        frmMain.flexRoomK.Item(insRow, 33) = 0
        frmMain.flexRoomK.Item(insRow, 34) = 0
        frmMain.flexRoomK.Item(insRow, 35) = 0
        frmMain.flexRoomK.Item(insRow, 36) = 0
        frmMain.flexRoomK.Item(insRow, 37) = 0
        frmMain.flexRoomK.Item(insRow, 38) = 0
        frmMain.flexRoomK.Item(insRow, 39) = 0
        frmMain.flexRoomK.Item(insRow, 40) = 0
        frmMain.flexRoomK.Item(insRow, 41) = 0

        frmMain.flexRoomK.Item(insRow, 42) = CDecSafty(txtCalcV1.Text)
        frmMain.flexRoomK.Item(insRow, 43) = CDecSafty(txtCalcV2.Text)
        frmMain.flexRoomK.Item(insRow, 44) = CDecSafty(txtCalcQ.Text)

        frmMain.flexRoomK.Item(insRow, 45) = 0
        frmMain.flexRoomK.Item(insRow, 46) = 0

        ' Hood rows start at index 1, so flexHood's row 0 is never copied. An empty hood grid
        ' leaves only the room row.
        For iRow = 1 To flexHood.Rows.Count - 1
            Select Case mintCalcMode
                Case 1
                    '行追加(同一室)
                    frmMain.flexRoomK.Rows.Count = frmMain.flexRoomK.Rows.Count + 1
                    insRow = frmMain.flexRoomK.Rows.Count - 1
                Case 2
                    '行追加処理
                    insRow = insRow + 1
                    frmMain.flexRoomK.Rows.Insert(insRow)
            End Select

            frmMain.flexRoomK.Item(insRow, 0) = "R" & CStr(mlngNowID)
            frmMain.flexRoomK.Item(insRow, 1) = mlngNowID
            ' Columns 2 and 8 both take the hood's row number, which numbers the hood rows 1, 2,
            ' and so on under the room row.
            frmMain.flexRoomK.Item(insRow, 2) = iRow
            frmMain.flexRoomK.Item(insRow, 3) = ""

            frmMain.flexRoomK.Item(insRow, 4) = ""
            ' Column 5 shows the hood's column 1 prefixed with "H". Column 19 also stores that
            ' value raw.
            frmMain.flexRoomK.Item(insRow, 5) = "H" & CStr(flexHood.Item(iRow, 1))
            frmMain.flexRoomK.Item(insRow, 6) = flexHood.Item(iRow, 3)
            frmMain.flexRoomK.Item(insRow, 7) = mKankiCalcCode
            frmMain.flexRoomK.Item(insRow, 8) = iRow
            frmMain.flexRoomK.Item(insRow, 9) = ""

            ' Unlike the room row, hood rows copy the first two inputs into columns 10 and 11 as
            ' well.
            frmMain.flexRoomK.Item(insRow, 10) = CSngSafty(txtIn_0.Text)
            frmMain.flexRoomK.Item(insRow, 11) = CSngSafty(txtIn_1.Text)

            frmMain.flexRoomK.Item(insRow, 12) = 0

            frmMain.flexRoomK.Item(insRow, 13) = flexHood.Item(iRow, 17)

            ' When V1 exceeds V2, each hood row is marked "（参考値）", meaning "reference value". This
            ' is the same case that sets the room row's column 26 flag to 0.
            Select Case CDecSafty(txtCalcV1.Text)
                Case Is > (CDecSafty(txtCalcV2.Text))
                    frmMain.flexRoomK.Item(insRow, 14) = "（参考値）"
                Case Else
                    frmMain.flexRoomK.Item(insRow, 14) = ""
            End Select

            frmMain.flexRoomK.Item(insRow, 15) = CIntSafty(cmdRoom.Tag)
            frmMain.flexRoomK.Item(insRow, 16) = cboFloor.SelectedIndex + 1

            If mintCalcMode = 1 Then
                frmMain.flexRoomK.Item(insRow, 17) = 0
                frmMain.flexRoomK.Item(insRow, 18) = 0
                frmMain.flexRoomK.Item(insRow, 47) = 0
                frmMain.flexRoomK.Item(insRow, 48) = 0
                frmMain.flexRoomK.Item(insRow, 49) = 0
            End If

            ' Columns 19 to 26 take hood columns 1, 2, 5, 6, 7, 9, 10 and 18, in that order.
            frmMain.flexRoomK.Item(insRow, 19) = flexHood.Item(iRow, 1)
            frmMain.flexRoomK.Item(insRow, 20) = flexHood.Item(iRow, 2)
            frmMain.flexRoomK.Item(insRow, 21) = flexHood.Item(iRow, 5)
            frmMain.flexRoomK.Item(insRow, 22) = flexHood.Item(iRow, 6)

            frmMain.flexRoomK.Item(insRow, 23) = flexHood.Item(iRow, 7)
            frmMain.flexRoomK.Item(insRow, 24) = flexHood.Item(iRow, 9)
            frmMain.flexRoomK.Item(insRow, 25) = flexHood.Item(iRow, 10)
            frmMain.flexRoomK.Item(insRow, 26) = flexHood.Item(iRow, 18)

            frmMain.flexRoomK.Item(insRow, 27) = CSngSafty(txtIn_0.Text)
            frmMain.flexRoomK.Item(insRow, 28) = CSngSafty(txtIn_1.Text)
            frmMain.flexRoomK.Item(insRow, 29) = CSngSafty(txtIn_2.Text)
            frmMain.flexRoomK.Item(insRow, 30) = CDecSafty(txtIn_3.Text)

            frmMain.flexRoomK.Item(insRow, 31) = flexHood.Item(iRow, 23)
            frmMain.flexRoomK.Item(insRow, 32) = flexHood.Item(iRow, 24)
            frmMain.flexRoomK.Item(insRow, 33) = flexHood.Item(iRow, 25)
            frmMain.flexRoomK.Item(insRow, 34) = flexHood.Item(iRow, 26)
            frmMain.flexRoomK.Item(insRow, 35) = flexHood.Item(iRow, 27)
            frmMain.flexRoomK.Item(insRow, 36) = flexHood.Item(iRow, 28)
            frmMain.flexRoomK.Item(insRow, 37) = flexHood.Item(iRow, 29)
            frmMain.flexRoomK.Item(insRow, 38) = flexHood.Item(iRow, 30)
            frmMain.flexRoomK.Item(insRow, 39) = flexHood.Item(iRow, 31)
            frmMain.flexRoomK.Item(insRow, 40) = flexHood.Item(iRow, 32)
            frmMain.flexRoomK.Item(insRow, 41) = flexHood.Item(iRow, 33)

            frmMain.flexRoomK.Item(insRow, 42) = CDecSafty(txtCalcV1.Text)
            frmMain.flexRoomK.Item(insRow, 43) = CDecSafty(txtCalcV2.Text)
            frmMain.flexRoomK.Item(insRow, 44) = CDecSafty(txtCalcQ.Text)

            ' Hood column 17 is written both here and to column 13.
            frmMain.flexRoomK.Item(insRow, 45) = flexHood.Item(iRow, 17)
            frmMain.flexRoomK.Item(insRow, 46) = 0
        Next iRow

        ' Returning OK tells the caller that flexRoomK has been changed.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
