' Gives each listed row a letter in column 8, in row order, once KigouClear succeeds. The same
' letter is copied to every later row whose size and type match, and also its airflow, notch and
' hood colour where those must agree. A row that got its letter this way is passed over when the
' outer loop reaches it, because its column 8 is no longer blank.
Option Strict Off
Option Explicit On

Partial Friend Class frmSymbolLabelDuct
    Inherits System.Windows.Forms.Form

    '記号再付与：行の順に記号 A～Z,a～z を付け直す（008 の同じボタンと同じ規則）
    '  同じサイズ(25)・種類(18)の行は同じ記号。フード(E,F)の 341～、ｸﾞﾘﾙ(G,H)・ｱｰﾑ(A,a)の種類は風量(36)も同じ行だけ。
    '  風量設定(34)・フード色(37)は表示する時だけ比べる。
    Private Sub cmdKigou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKigou.Click
        Dim strKigou As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
        Dim strMoji As String
        Dim strSyu As String
        Dim intsDanWidth As Short
        Dim intKCount As Short
        Dim intJ As Short
        Dim intHoodStyle As Short
        Dim blnAirVol As Boolean

        ' KigouClear is given the notch switch and the grid, and it must return True before any
        ' letter is written.
        If Not frmSymbolLabel.KigouClear(mintNotchKigouSw, flexKikiList) Then Exit Sub

        With flexKikiList
            intsDanWidth = 1
            For intKCount = 1 To .Rows.Count - 1
                strSyu = CStr(.Item(intKCount, 23))
                Select Case strSyu
                    Case "D", "V", "J", "E", "F", "A", "G", "H", "B", "C", "K", "T", "X", "Y", "v", "h", "M", "t", "a", "c"
                        ' Only rows that are still blank open a new letter. For rows 1, 2 and 3
                        ' where row 3 matches row 1, rows 1 and 3 get A and row 2 gets B.
                        If Trim(CStr(.Item(intKCount, 8))) = "" Then
                            strMoji = Mid(strKigou, intsDanWidth, 1)
                            .Item(intKCount, 8) = strMoji
                            intHoodStyle = CShort(.Item(intKCount, 18))
                            Select Case strSyu
                                Case "E", "F"
                                    blnAirVol = (intHoodStyle > 340)
                                Case "G", "H"
                                    blnAirVol = (intHoodStyle = 32 Or (intHoodStyle >= 330 And intHoodStyle <= 339) Or intHoodStyle = 34 Or intHoodStyle = 3401)
                                Case "A", "a"
                                    blnAirVol = (intHoodStyle = 42 Or (intHoodStyle >= 430 And intHoodStyle <= 439) Or intHoodStyle = 44 Or intHoodStyle = 4401)
                                Case Else
                                    blnAirVol = False
                            End Select
                            ' Only rows below the current one are compared, so earlier rows are
                            ' never relabelled.
                            For intJ = intKCount + 1 To .Rows.Count - 1
                                If CStr(.Item(intJ, 25)) = CStr(.Item(intKCount, 25)) And CIntSafty(.Item(intJ, 18)) = intHoodStyle Then
                                    If (Not blnAirVol Or CSngSafty(.Item(intJ, 36)) = CSngSafty(.Item(intKCount, 36))) And _
                                       (gintLegend_Notch_D <> 1 Or CIntSafty(.Item(intJ, 34)) = CIntSafty(.Item(intKCount, 34))) And _
                                       (gintLegend_HoodCLR_D <> 1 Or Trim(CStr(.Item(intJ, 37))) = Trim(CStr(.Item(intKCount, 37)))) Then
                                        .Item(intJ, 8) = strMoji
                                    End If
                                End If
                            Next intJ
                            intsDanWidth = intsDanWidth + 1
                            ' The 52 letters are used up after the 52nd group, so the handler
                            ' stops there and the later rows keep a blank column 8.
                            If intsDanWidth > 52 Then Exit Sub
                        End If
                End Select
            Next intKCount
        End With
    End Sub

End Class
