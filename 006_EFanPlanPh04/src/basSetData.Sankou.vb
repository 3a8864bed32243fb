' SetSankouOutLocal as 010_EFanPlanPh11/src/basSetData.vb holds it (this program links 013's basSetData).
Partial Module basSetData

    ''' <summary>
    ''' Only groups other than 1 set L_W.SankouOutLocal, from the first group master row. Group 1
    ''' leaves it unchanged.
    ''' </summary>
    Public Sub SetSankouOutLocal()
        Dim strHin As String
        Dim intGrp As Short

        intGrp = L_W.PlanGroupNo
        If intGrp = 1 Then Exit Sub

        'グループマスターをオープン
        If gcnMstHinAutoSPDatabase.State = ConnectionState.Closed Then
            Call OpenAutoSPDB()
        End If
        If L_W.PlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If
        gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & L_W.PlanGroupNo & " ORDER BY RecNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
        Do While gdbRDMstHinAuto.Read
            L_W.SankouOutLocal = CIntSafty(gdbRDMstHinAuto("Stamp_rm_flg").ToString)

            Exit Do
        Loop
        gdbRDMstHinAuto.Close()

    End Sub
End Module
