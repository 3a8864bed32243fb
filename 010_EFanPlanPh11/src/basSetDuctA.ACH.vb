' Returns, for a product number, one switch value from the first tblHinGroupName_ACHRate row of
' the current plan group. The device flag sorts the product into the pipe column (0), the Qhi
' column (1) or the other column (9), and the function returns that column's value.
Partial Module basSetDuctA

    Public Function getACHRatePaipeSw(ByVal strHinban As String) As Short

        Dim intRet As Short
        Dim intKikiFlg_N As Integer
        Dim intGroupNo As Short
        Dim intPipe As Short
        Dim intQhi As Short
        Dim intOther As Short
        Dim intKbn As Short

        getACHRatePaipeSw = 0

        intKbn = 0


        intKikiFlg_N = GetKikiFlg_N(strHinban)

        ' The first test that matches decides the column, so a flag that passes both IsQhi_All and
        ' IsPaipe_All reads QhiSW. Kityou_Kabe goes with the Qhi column; the other listed kinds go
        ' with the pipe column.
        If IsQhi_All(intKikiFlg_N) = 1 Then
            intKbn = 1
        ElseIf IsPaipe_All(intKikiFlg_N) = 1 Then
            intKbn = 0

        ElseIf IsSizen_All(intKikiFlg_N) = 1 Then
            intKbn = 0

        ElseIf IsIppan(intKikiFlg_N) = 1 Then
            intKbn = 0

        ElseIf IsYuuatuFan(intKikiFlg_N) = 1 Then
            intKbn = 0

        ElseIf IsKityou_Kabe(intKikiFlg_N) = 1 Then
            intKbn = 1

        ElseIf IsBath_Kabe(intKikiFlg_N) = 1 Then
            intKbn = 0

        ElseIf IsSonota(intKikiFlg_N) = 1 Then
            intKbn = 9
        Else

            ' Leaves with the 0 set above, and no reader is opened.
            intKbn = -1
            Exit Function
        End If

        intGroupNo = 0
        intPipe = 0
        intQhi = 0

        ' Plan group 1 reads the PES master and any other group reads the SP master. Only the
        ' first row by RecNo is read, and when there is no row the result is 0.
        If L_W.PlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If

        gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & L_W.PlanGroupNo & " ORDER BY RecNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
        Do While gdbRDMstHinAuto.Read
            intPipe = CIntSafty(gdbRDMstHinAuto.Item("PipeSW").ToString)
            intQhi = CIntSafty(gdbRDMstHinAuto.Item("QhiSW").ToString)
            intOther = CIntSafty(gdbRDMstHinAuto.Item("OtherSW").ToString)
            Exit Do
        Loop
        gdbRDMstHinAuto.Close()

        Select Case intKbn
            Case 0
                getACHRatePaipeSw = intPipe
            Case 1
                getACHRatePaipeSw = intQhi
            Case 9
                getACHRatePaipeSw = intOther
        End Select

    End Function

End Module
