' Gives grid rows symbol letters in row order. KigouClear first asks for confirmation and blanks
' column 8. cmdKigou_Click then gives each blank row of kind D, E, F or A the next letter. It
' copies that letter to later rows with the same columns 11 and 18, and also the same columns 33
' and 36 when those legend flags are 1.
Option Strict Off
Option Explicit On

Partial Friend Class frmSymbolLabel
    Inherits System.Windows.Forms.Form

    '記号再付与：行の順に記号 A～Z,a～z を付け直す（同じ品番・種類の行は同じ記号、風量設定・フード色を表示する時はそれも同じ行）
    Private Sub cmdKigou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKigou.Click
        Dim stMojiArr As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
        Dim strMoji As String
        Dim intI As Short
        Dim intJ As Short
        Dim intK As Short

        ' Blanking column 8 first lets the blank test below reach every row. If the user answers
        ' No, nothing changes.
        If Not KigouClear(mintNotchKigouSw, flexKikiList) Then Exit Sub

        With flexKikiList
            intI = 1
            For intJ = 1 To .Rows.Count - 1
                Select Case CStr(.Item(intJ, 22))
                    Case "D", "E", "F", "A"
                        ' Rows already lettered by an earlier match are skipped, so intI advances
                        ' once per group. For example, matching rows 1 and 3 get "A", and row 2 in
                        ' another group gets "B".
                        If Trim(CStr(.Item(intJ, 8))) = "" Then
                            strMoji = Mid(stMojiArr, intI, 1)
                            .Item(intJ, 8) = strMoji
                            For intK = intJ + 1 To .Rows.Count - 1
                                If CStr(.Item(intK, 11)) = CStr(.Item(intJ, 11)) And CStr(.Item(intK, 18)) = CStr(.Item(intJ, 18)) Then
                                    ' A legend flag other than 1 makes its half of the test always
                                    ' true.
                                    If (gintLegend_Notch_D <> 1 Or CIntSafty(.Item(intK, 33)) = CIntSafty(.Item(intJ, 33))) And _
                                       (gintLegend_HoodCLR_D <> 1 Or Trim(CStr(.Item(intK, 36))) = Trim(CStr(.Item(intJ, 36)))) Then
                                        .Item(intK, 8) = strMoji
                                    End If
                                End If
                            Next intK
                            intI = intI + 1
                            ' After 52 letters the method stops, and later rows keep a blank
                            ' column 8.
                            If intI > 52 Then Exit Sub
                        End If
                End Select
            Next intJ
        End With
    End Sub

    '記号再付与の前：確かめて（風量設定から呼ぶ時は聞かない）記号(8)を空ける。いいえなら False（frmSymbolLabelDuct も使う）
    Friend Shared Function KigouClear(ByVal intNotchKigouSw As Short, ByVal flexList As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
        Dim intJ As Short

        ' A switch value of 1 skips the question and clears at once.
        If intNotchKigouSw <> 1 Then
            If MsgBox("記号を再度設定しなおします。" & vbCrLf & "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "シンボルラベル作成") = MsgBoxResult.No Then
                Return False
            End If
        End If
        For intJ = 1 To flexList.Rows.Count - 1
            flexList.SetData(intJ, 8, "")
        Next intJ
        Return True
    End Function

End Class
