' Rewrites one row of the flexMitu grid so that qualifying rows carry a flag of 1 in column 20,
' and their quantity moves from column 6 into column 17.
Option Strict Off
Option Explicit On

Partial Friend Class frmMitu
    Inherits System.Windows.Forms.Form

    Private Sub SyncMituOutFlgFromDaisuFlg(ByVal intRow As Short)
        Dim strShohin As String
        Dim intHachuSu As Short
        Dim intNyukaSu As Short
        Dim intOutFlg As Short

        ' Only rows whose column 16 value converts to a positive number are changed.
        If Not (basCommon.CIntSafty(GetMituCellTrim(intRow, 16)) > 0) Then Exit Sub

        strShohin = GetMituCellTrim(intRow, 5)
        intHachuSu = basCommon.CIntSafty(GetMituCellTrim(intRow, 6))
        intNyukaSu = basCommon.CIntSafty(GetMituCellTrim(intRow, 17))
        intOutFlg = basCommon.CIntSafty(GetMituCellTrim(intRow, 20))

        If IsMituDaisuFlgNonPrint(strShohin) Or intOutFlg = 1 Or (intHachuSu = 0 And intNyukaSu > 0) Then
            ' For example, column 6 = 4 with column 17 = 0 sets column 17 to 4, then column 6
            ' becomes 0, moving the count.
            If intNyukaSu <= 0 And intHachuSu > 0 Then
                flexMitu.SetData(intRow, 17, intHachuSu)
                intNyukaSu = intHachuSu
            ElseIf Not (intNyukaSu > 0) Then
                flexMitu.SetData(intRow, 17, 1)
                intNyukaSu = 1
            End If
            flexMitu.SetData(intRow, 20, 1)
            flexMitu.SetData(intRow, 5, "無")
            If intHachuSu <> 0 Then flexMitu.SetData(intRow, 6, 0)
        ElseIf Not IsMituDaisuFlgNonPrint(strShohin) And Not intOutFlg = 1 And intHachuSu <> 0 Then
            flexMitu.SetData(intRow, 20, 0)
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
