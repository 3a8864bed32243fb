' Looks up the switch part and the grille part that go with a product number in the master
' databases. It also provides CreateCommand, which the module's other code uses to run
' parameterised SQL on shared commands. Both lookups open the two group databases, map the product
' number to its main number and take the first matching master row. The switch lookup then lets
' the plan group's display list override the switch, first by main number and then by equipment
' flag. The switch lookup always, and the grille lookup only when getMescNew returns 1, leave
' gcmdMstHinAuto bound to the connection chosen by L_W.PlanGroupNo.
Partial Module basSetData
    Public Function getSWHinban_INI(strHinban As String) As String
        '設計部材 ﾌﾘｰ設定の電気品 スイッチCode取得用
        Dim strMainPn, IchiMainPN, strSite, strSW, strMesc As String
        Dim intKikiFlg_N As Integer
        Dim kbn As Short
        Dim i As Short

        getSWHinban_INI = ""
        strMainPn = ""
        intKikiFlg_N = 0
        strSite = ""
        strSW = ""
        IchiMainPN = ""
        strMesc = ""
        kbn = 0

        OpenAutoPESDB()
        OpenAutoSPDB()

        strMainPn = GetMainPN(strHinban)
        intKikiFlg_N = GetKikiFlg_N(strHinban)

        ' Only the first tbl_Hontai row for the main number is used; if there is no row, strSW
        ' stays empty.
        gdbRDMst = CreateCommand(gcmdMst, "select * from tbl_Hontai WHERE MainPN=? Order by MainPN", strMainPn).ExecuteReader
        Do While gdbRDMst.Read
            strSite = Trim(gdbRDMst("SWType").ToString)
            strSW = Trim(gdbRDMst("SWHinban").ToString)
            Exit Do
        Loop

        gdbRDMst.Close()
        i = 0
        IchiMainPN = ""
        i = getMescNew(Trim(strSW), L_W.PlanGroupNo)
        ' i is set to 1 after getMescNew returns, so the group-master lookup below runs on every
        ' call.
        i = 1 'temp 20230315
        If i = 1 Then
            'グループマスターの室外機のスイッチ設定を読み込む
            If L_W.PlanGroupNo = 1 Then
                gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
            Else
                gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            End If
            gdbRDMstHinAuto = CreateCommand(gcmdMstHinAuto, "select * from tblHinDisplayList WHERE GroupNo=" & L_W.PlanGroupNo & " AND MainPN=? ORDER BY GroupNo", strMainPn).ExecuteReader
            If gdbRDMstHinAuto.HasRows = False Then
            Else
                Do While gdbRDMstHinAuto.Read
                    IchiMainPN = Trim(gdbRDMstHinAuto("Hinban_SW").ToString)
                    Exit Do
                Loop
            End If
            gdbRDMstHinAuto.Close()
            ' Falls back to the equipment flag, compared as a quoted string, when no display-list
            ' row matches the main number or the matching row's Hinban_SW is blank.
            If Trim(IchiMainPN) = "" Then
                gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList WHERE GroupNo=" & L_W.PlanGroupNo & " AND KikiFlg_N='" & intKikiFlg_N & "' ORDER BY GroupNo"
                gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
                If gdbRDMstHinAuto.HasRows = False Then
                Else
                    Do While gdbRDMstHinAuto.Read
                        IchiMainPN = Trim(gdbRDMstHinAuto("Hinban_SW").ToString)
                        Exit Do
                    Loop
                End If
                gdbRDMstHinAuto.Close()
            End If

            If Trim(IchiMainPN) <> "" Then
                strSW = IchiMainPN
            End If
        End If

        kbn = 0
        kbn = getACHRatePaipeSw(strMainPn)
        ' A found switch becomes "スイッチなし" when getACHRatePaipeSw returns 1, while an empty result
        ' stays empty.
        If kbn = 1 Then
            If strSW <> "" Then
                strSW = "スイッチなし"
            End If
        End If

        getSWHinban_INI = strSW

    End Function
    Public Function getLVHinban_INI(strHinban As String) As String
        '設計部材 ﾌﾘｰ設定の電気品 スイッチCode取得用
        Dim strMainPn, strSite, strGrille, strMesc As String
        Dim intKikiFlg_N As Integer
        Dim kbn As Short
        Dim i As Short

        getLVHinban_INI = ""
        strMainPn = ""
        intKikiFlg_N = 0
        strSite = ""
        strGrille = ""
        strMesc = ""
        kbn = 0

        OpenAutoPESDB()
        OpenAutoSPDB()

        strMainPn = GetMainPN(strHinban)
        intKikiFlg_N = GetKikiFlg_N(strHinban)

        gdbRDMst = CreateCommand(gcmdMst, "select * from tbl_grille_V WHERE MainPN_GR=? Order by MainPN_GR", strMainPn).ExecuteReader
        Do While gdbRDMst.Read
            strSite = Trim(gdbRDMst("LVType").ToString)
            strGrille = Trim(gdbRDMst("LVMainPN").ToString)
            Exit Do
        Loop
        gdbRDMst.Close()
        i = 0
        strMesc = ""
        i = getMescNew(Trim(strGrille), L_W.PlanGroupNo)
        ' This only rebinds the shared gcmdMstHinAuto; the returned grille number is the
        ' tbl_grille_V value either way.
        If i = 1 Then
            If L_W.PlanGroupNo = 1 Then
                gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
            Else
                gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            End If
        End If
        getLVHinban_INI = strGrille
    End Function

    Private Function CreateCommand(ByVal cmdBase As OleDb.OleDbCommand, ByVal strSQL As String, ByVal ParamArray vntValues() As Object) As OleDb.OleDbCommand
        Dim cmd As New OleDb.OleDbCommand(strSQL, cmdBase.Connection, cmdBase.Transaction)
        Dim i As Integer

        For i = 0 To vntValues.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, vntValues(i))
        Next
        Return cmd
    End Function

End Module
