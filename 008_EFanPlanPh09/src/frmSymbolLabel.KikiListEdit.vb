' Maintains the symbol column (8) and check column (7) of the grid flexKikiList, and lets the user
' reorder rows of flexMojiMode. Rows count as one group when they match in columns 11 and 18; for
' symbols the group is narrowed by column 33 when gintLegend_Notch_D is 1 and by column 36 when
' gintLegend_HoodCLR_D is 1. BeforeEdit decides which cells may be edited. ValidateEdit and
' AfterEdit copy a newly entered symbol or check state to the rest of its group. cmdKigou clears
' and rebuilds every symbol automatically.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports EFCommon

Partial Friend Class frmSymbolLabel
	Inherits System.Windows.Forms.Form

	Private Sub cmdUpDown_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cmdUpDown_1.Click, cmdUpDown_0.Click
        Dim intCase As Short

		' Both buttons share this handler; Sender.name is read late-bound (Option Strict Off) to
		' pick the direction.
		Select Case Sender.name
			Case "cmdUpDown_0"
				intCase = 0
			Case "cmdUpDown_1"
				intCase = 1
		End Select

		Select Case intCase
			Case 0 'UP
                ' Row 1 is the top row that can move; at that row it beeps and returns without
                ' moving, but focus still goes back to the grid.
                If flexMojiMode.Row = 1 Then
                    Beep()
                    flexMojiMode.Focus()
                    Exit Sub
                End If
                ' Rows.Move shifts the current row one index up, e.g. the row at index 3 moves to
                ' index 2.
                flexMojiMode.Rows.Move(flexMojiMode.Row, flexMojiMode.Row - 1)
			Case 1 'DOWN
                ' Rows.Count - 1 is the last row index, so the bottom row cannot move down.
                If flexMojiMode.Row = flexMojiMode.Rows.Count - 1 Then
                    Beep()
                    flexMojiMode.Focus()
                    Exit Sub
                End If
                flexMojiMode.Rows.Move(flexMojiMode.Row, flexMojiMode.Row + 1)
		End Select

		' フォーカスの復元
		flexMojiMode.Focus()

	End Sub

	Private Sub cmdKigou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKigou.Click

        Dim stMojiArr As String
        Dim strMoji As String
        Dim intI As Short
        Dim intJ As Short
        Dim intK As Short
        Dim strHFBCon As String
        Dim intEQPPCHFBCon As Short
        Dim intSum As Short
        Dim strSKIJ1 As String

        intSum = 0
        intK = 0
        strSKIJ1 = ""
        ' This is the pool of 52 symbols; the counter intI picks one by position, so the first
        ' group gets "A" and the 27th gets "a".
        stMojiArr = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"

        ' Unless mintNotchKigouSw is 1, the user must confirm, because every existing symbol is
        ' wiped; No is the default button.
        If mintNotchKigouSw <> 1 Then
            If MsgBox("記号を再度設定しなおします。" & vbCrLf & "よろしいですか？", vbQuestion + vbDefaultButton2 + vbYesNo, "シンボルラベル作成") = vbNo Then
                Exit Sub
            End If
        End If

        ' Every symbol is cleared first, so the blank test below treats each row as unassigned.
        For intJ = 1 To flexKikiList.Rows.Count - 1
            flexKikiList.SetData(intJ, 8, "")
        Next intJ
        intI = 1

		For intJ = 1 To flexKikiList.Rows.Count - 1
            ' Only rows whose column 22 is D, E, F or A start a new symbol; all other rows stay
            ' blank.
            Select Case flexKikiList.Item(intJ, 22)
                Case "D", "E", "F", "A"
                    ' A non-blank cell here means an earlier row already passed its symbol to this
                    ' row, so the row is skipped and no letter is used up.
                    If VB.Trim(flexKikiList.Item(intJ, 8)) = "" Then
                        strMoji = AnsiMidB(stMojiArr, intI, 1)
                        strHFBCon = flexKikiList.Item(intJ, 11)
                        flexKikiList.Item(intJ, 8) = strMoji
                        intEQPPCHFBCon = flexKikiList.Item(intJ, 18)
                        intSum = CIntSafty(flexKikiList.Item(intJ, 33))
                        strSKIJ1 = Trim(flexKikiList.Item(intJ, 36))
                        ' Only later rows are scanned. They must match columns 11 and 18, and,
                        ' depending on the two legend flags, also column 33 (as an integer through
                        ' CIntSafty) and trimmed column 36. Their column 22 is not tested here.
                        ' Example: if rows 1 and 3 match and row 2 differs, rows 1 and 3 get "A"
                        ' and row 2 gets "B".
                        For intK = intJ + 1 To flexKikiList.Rows.Count - 1
                            If flexKikiList.Item(intK, 11) = strHFBCon Then
                                If flexKikiList.Item(intK, 18) = intEQPPCHFBCon Then
                                    Dim nintnotch_D As Short
                                    Dim intSame As Short
                                    intSame = 0
                                    If gintLegend_Notch_D = 1 Then
                                        nintnotch_D = CIntSafty(flexKikiList.Item(intK, 33))
                                        If nintnotch_D = intSum Then
                                            If gintLegend_HoodCLR_D = 1 Then
                                                If Trim(flexKikiList.Item(intK, 36)) = strSKIJ1 Then
                                                    intSame = 1
                                                End If
                                            Else
                                                intSame = 1
                                            End If
                                        End If
                                    Else
                                        If gintLegend_HoodCLR_D = 1 Then
                                            If Trim(flexKikiList.Item(intK, 36)) = strSKIJ1 Then
                                                intSame = 1
                                            End If
                                        Else
                                            intSame = 1
                                        End If
                                    End If

                                    If intSame = 1 Then
                                        flexKikiList.Item(intK, 8) = strMoji
                                    End If
                                End If
                            End If
                        Next intK
                        intI = intI + 1
                        ' Once the 52nd letter has been used, the handler stops, and any rows not
                        ' yet reached stay blank.
                        If intI > 52 Then
                            Exit Sub
                        End If
                    End If
            End Select
		Next intJ
	End Sub

    Private Sub flexKikiList_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexKikiList.AfterEdit

        ' The new check state in column 7 is copied to every other row that shares columns 11 and
        ' 18, without the column 33 and 36 narrowing used for symbols.
        Select Case e.Col
            Case 7
                Dim intK As Short

                Dim strHFBCon As String
                Dim intEQPPCHFBCon As Short
                Dim blnCheck As Boolean

                strHFBCon = flexKikiList.Item(e.Row, 11)
                intEQPPCHFBCon = flexKikiList.Item(e.Row, 18)

                If flexKikiList.Item(e.Row, e.Col) = True Then
                    blnCheck = True
                Else
                    blnCheck = False
                End If
                For intK = 1 To flexKikiList.Rows.Count - 1
                    ' The edited row already holds the new state, so it is skipped.
                    If intK = e.Row Then
                        'すでにチェック入れたとこは除く
                        GoTo NEXT_intK
                    End If
                    If flexKikiList.Item(intK, 11) = strHFBCon Then
                        If flexKikiList.Item(intK, 18) = intEQPPCHFBCon Then
                            flexKikiList.Item(intK, e.Col) = blnCheck
                        End If
                    End If
NEXT_intK:
                Next intK
            Case 8

        End Select

    End Sub

    Private Sub flexKikiList_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexKikiList.BeforeEdit
        Dim strSyu As Object

        ' The IME is turned off on every edit attempt, including attempts cancelled below.
        flexKikiList.ImeMode = System.Windows.Forms.ImeMode.Off

        ' Column 7 is always editable. Column 8 is editable only on rows whose column 22 is D, E,
        ' F or A. Every other cell is locked by cancelling the edit.
        Select Case e.Col
            Case 7
                e.Cancel = False
            Case 8
                strSyu = flexKikiList.Item(e.Row, 22)
                Select Case strSyu
                    Case "D", "E", "F", "A"
                        e.Cancel = False
                    Case Else
                        e.Cancel = True
                End Select
            Case Else
                e.Cancel = True
        End Select

    End Sub

    Private Sub flexKikiList_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles flexKikiList.ValidateEdit
        Dim intK As Short
        Dim strKigou As String
        Dim strHFBCon As String
        Dim intEQPPCHFBCon As Short

        Select Case e.Col
            Case 8
                ' The pending editor text is read because the cell still holds its old value
                ' during validation.
                strKigou = flexKikiList.Editor.Text
                ' Text whose AnsiLenB is above 2 is refused, and e.Cancel keeps the editor open;
                ' "AB" passes, "ABC" fails.
                If AnsiLenB(strKigou) > 2 Then
                    MsgBox("記号は半角英数2文字以内にして下さい。", vbOKOnly, "記号設定")
                    e.Cancel = True
                    Exit Sub
                End If
                strHFBCon = flexKikiList.Item(e.Row, 11)
                intEQPPCHFBCon = flexKikiList.Item(e.Row, 18)
                ' The accepted symbol is copied to matching rows with the same flag-driven tests
                ' that cmdKigou uses. Unlike cmdKigou, every row is scanned, and each target must
                ' itself have type D, E, F or A in column 22. The edited row receives the value
                ' when the edit commits.
                For intK = 1 To flexKikiList.Rows.Count - 1
                    If intK = e.Row Then
                        GoTo NEXT_Row
                    End If
                    If flexKikiList.Item(intK, 11) = strHFBCon Then
                        If flexKikiList.Item(intK, 18) = intEQPPCHFBCon Then
                            Select Case flexKikiList.Item(intK, 22)
                                Case "D", "E", "F", "A"
                                    If (gintLegend_Notch_D <> 1 OrElse CIntSafty(flexKikiList.Item(intK, 33)) = CIntSafty(flexKikiList.Item(e.Row, 33))) AndAlso (gintLegend_HoodCLR_D <> 1 OrElse Trim(flexKikiList.Item(intK, 36)) = Trim(flexKikiList.Item(e.Row, 36))) Then
                                        flexKikiList.Item(intK, 8) = strKigou
                                    End If
                            End Select
                        End If
                    End If

NEXT_Row:
                Next intK
        End Select

    End Sub

    ''' <summary>
    ''' Empty handler; changes in the editor have no effect until ValidateEdit runs.
    ''' </summary>
    Private Sub flexKikiList_ChangeEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexKikiList.ChangeEdit
    End Sub

End Class
