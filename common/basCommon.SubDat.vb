Option Strict Off
Option Explicit On

Partial Module basCommon
    ''' <summary>
    ''' The hand-over file of the report programs (strFileName in the user folder): KanriNo, mode (0 Excel,
    ''' 1 preview, 2 printer, 3 into the caller's book) and PlanNo, a line each. True when all three are usable
    ''' and the project's database and the masters are open (L_W.KanriNo/PlanNo set).
    ''' </summary>
    Public Function ReadSubDat(ByVal strFileName As String, ByRef strKanriNo As String, ByRef intMode As Short, ByRef intPlanNo As Short) As Boolean
        Dim fnum As Short
        Dim i As Short
        Dim strFilePass As String
        Dim strBUFFER As String

        ' ***** 引数ファイル・オープン *****
        strFilePass = gIni.strUserFolder & "\" & strFileName
        If IO.File.Exists(strFilePass) = False Then Return False
        strKanriNo = ""
        intMode = -1
        intPlanNo = 0
        fnum = FreeFile()
        FileOpen(fnum, strFilePass, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
        For i = 0 To 2
            If EOF(fnum) Then Exit For
            strBUFFER = LineInput(fnum)
            Select Case i
                Case 0
                    strKanriNo = Trim(strBUFFER)
                Case 1
                    If Trim(strBUFFER) <> "" Then intMode = CIntSafty(strBUFFER)
                Case 2
                    intPlanNo = CIntSafty(strBUFFER)
            End Select
        Next
        FileClose(fnum)

        ' ***** パラメータチェック・管理ファイルの確認 *****
        If strKanriNo = "" Or strKanriNo = "-9" Or intMode < 0 Or intMode > 3 Or intPlanNo = 0 _
            Or IO.File.Exists(gIni.strWorkFolder & "\" & strKanriNo & "\EFanPlan.mdb") = False Then Return False

        ' Open DB
        If gcnDatabase.State = ConnectionState.Open Then gcnDatabase.Close()
        OpenKenDB(strKanriNo, gIni.strWorkFolder)
        If (Open_Check() = False) Then Return False
        OpenMstDB()
        OpenAutoPESDB()
        OpenAutoSPDB()
        L_W.KanriNo = strKanriNo
        L_W.PlanNo = intPlanNo
        Return True
    End Function
End Module
