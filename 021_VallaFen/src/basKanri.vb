' Lists the project folders under the data folder in a grid, prices the currently open project's
' items, and loads or saves the Kanri output on/off settings. GetBukken walks the data folder and
' fills the grid for each folder either from its cached tblKenmei row in EKenmeiDB.mdb or from the
' folder's own EFanPlan.mdb. Get_Kakaku works on whatever database gcmd is connected to when it is
' called, fills the H_D arrays and returns their total. KanriOutSet moves mstrKanriOutData between
' memory and a file in the user folder. All three use global connections, commands and readers, so
' calls that share gdbRD must not overlap.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.IO
Imports System.Data.OleDb

Module basKanri
    ''' <summary>
    ''' Holds one comma-separated value per KanriOut position. When no saved value exists,
    ''' KanriOutSet builds it from frmKanri.mintOut_OnOff.
    ''' </summary>
    Public mstrKanriOutData As String = ""
    Public mintZENCodeMax As Short = 0

    ''' <summary>
    ''' Positions 0 to 21 of the fields of one Kanri record. The first 17 line up with KanriOut, and
    ''' 17 to 21 follow on after ZENCode.
    ''' </summary>
    Public Enum KanriIndex As Integer
        mcintkanIdx_KanriNo = 0
        mcintkanIdx_EditDate = 1
        mcintKanIdx_Kaisya = 2
        mcintKanIdx_Client = 3
        mcintkanIdx_Siten = 4
        mcintkanIdx_Tantou = 5
        mcintkanIdx_Tel = 6
        mcintkanIdx_Fax = 7
        mcintkanIdx_Address = 8
        mcintKanIdx_Kenmei = 9
        mcintkanIdx_PlanName = 10
        mcintKanIdx_Estimate = 11
        mcintKanIdx_Person = 12
        mcintkanIdx_Eigyou = 13
        mcintkanIdx_Busyo = 14
        mcintkanIdx_Comment = 15
        mcintkanIdx_ZENCode = 16
        mcintKanIdx_PlanNo = 17
        mcintkanIdx_Sw = 18
        mcintkanIdx_Nyy = 19
        mcintkanIdx_Nmm = 20
        mcintKanIdx_Ndd = 21
    End Enum

    ''' <summary>
    ''' Column numbers in the grid that GetBukken fills. GetBukken never writes to columns 0 and 1
    ''' (Flg and Chk).
    ''' </summary>
    Public Enum KenIndex As Integer
        mcintKenIdx_Flg = 0
        mcintKenIdx_Chk = 1
        mcintKenIdx_KanriNo = 2
        mcintKenIdx_Kenmei = 3
        mcintKenIdx_EditDate = 4
        mcintKenIdx_PlanName = 5
        mcintKenIdx_PlanNo = 6
        mcintKenIdx_Nymd = 7
    End Enum

    ''' <summary>
    ''' The 17 positions (0 to 16) of the values in mstrKanriOutData. KanriOutSet builds its default
    ''' string with this same count.
    ''' </summary>
    Public Enum KanriOut As Integer
        KanriNo = 0
        EditDate = 1
        Kaisya = 2
        Client = 3
        Siten = 4
        Tantou = 5
        Tel = 6
        Fax = 7
        Address = 8
        Kenmei = 9
        PlanName = 10
        Estimate = 11
        Person = 12
        Eigyou = 13
        Busyo = 14
        Comment = 15
        ZENCode = 16
    End Enum

    ''' <summary>
    ''' Returns True only when at least one project row was added. Rows are written at index
    ''' intKenntl, starting from 1, so row 0 stays the header. The data folder and its EKenmeiDB.mdb
    ''' are created on first use, and the master copy is only copied when the file is absent.
    ''' </summary>
    Function GetBukken(ByVal FLEX As C1FlexGrid) As Boolean

        GetBukken = False

        If My.Computer.FileSystem.DirectoryExists(gIni.strDataFolder) = False Then
            My.Computer.FileSystem.CreateDirectory(gIni.strDataFolder)
        End If

        If My.Computer.FileSystem.FileExists(gIni.strDataFolder & "\EKenmeiDB.mdb") = False Then
            My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\EKenmeiDB.mdb", _
                                            gIni.strDataFolder & "\EKenmeiDB.mdb", True)

        End If

        Call OpenBukkenDB()

        Dim vntFileName As String
        Dim intKenntl As Integer
        intKenntl = 0

        FLEX.Rows.Count = 1
        FLEX.Rows.Count = 2

        Dim iCnt As Short = 0
        Dim strFanPlanningName As String = ""
        Dim iCnt2 As Short = 0

        gcmdKen.CommandText = "select * from tblKenmei"

        On Error GoTo 0
        ' First pass: cached tblKenmei entries whose folder no longer holds EFanPlan.mdb are only
        ' collected here. The deletes run after this reader is closed.
        gdbRD = gcmdKen.ExecuteReader
        iCnt = 0
        frmMain.dgView.ColumnCount = 0
        frmMain.dgView.Rows.Clear()
        ' dgView column 0 is used as a scratch list of the stale KanriNo values, and iCnt counts
        ' them. The list is rebuilt on every call.
        frmMain.dgView.Columns.Add("Column1", "KanriNo")
        '--------------------------------------------------
        Do While gdbRD.Read
            strFanPlanningName = gIni.strDataFolder & "\" & Trim(gdbRD.Item("KanriNo").ToString) & "\EFanPlan.mdb"
            If Not My.Computer.FileSystem.FileExists(strFanPlanningName) Then
                frmMain.dgView.Rows.Add()
                frmMain.dgView(0, iCnt).Value = gdbRD.Item("KanriNo").ToString
                iCnt = iCnt + 1
            End If
        Loop
        gdbRD.Close()
        If iCnt > 0 Then
            For iCnt2 = 0 To iCnt - 1
                ' Deletes each collected entry with a parameterised query. The parameters are
                ' cleared before and after so that later commands on gcmdKen do not inherit the
                ' KanriNo value.
                gcmdKen.CommandText = "delete * from tblKenmei WHERE KanriNo=?"
                gcmdKen.Parameters.Clear()
                gcmdKen.Parameters.AddWithValue("@KanriNo", CStr(frmMain.dgView.Item(0, iCnt2).Value))
                gcmdKen.ExecuteNonQuery()
                gcmdKen.Parameters.Clear()
            Next
        End If
        '--------------------------------------------------
        vntFileName = Dir(gIni.strDataFolder & "\*", vbDirectory)    ' 検索を開始する。
        ' Dir keeps a single enumeration state, so each Dir() call at the end of this loop carries
        ' on from the Dir(path) call above. The vbDirectory flag also returns plain files. Such a
        ' file, for example EKenmeiDB.mdb, matches no KanriNo and has no EFanPlan.mdb under it, so
        ' it is skipped.
        Do Until vntFileName = ""
            If vntFileName <> "." And vntFileName <> ".." Then
                ' Checks the cache first. When a tblKenmei row exists for this folder name, the
                ' folder's own database is not opened.
                gcmdKen.CommandText = "select * from tblKenmei WHERE KanriNo=?"
                gcmdKen.Parameters.Clear()
                gcmdKen.Parameters.AddWithValue("@KanriNo", Trim(vntFileName))
                gdbRD = gcmdKen.ExecuteReader
                gcmdKen.Parameters.Clear()
                If Not gdbRD.HasRows Then
                Else
                    Do While gdbRD.Read
                        FLEX.Rows.Count = FLEX.Rows.Count + 1

                        intKenntl = intKenntl + 1
                        On Error Resume Next
                        FLEX.Item(intKenntl, KenIndex.mcintKenIdx_KanriNo) = vntFileName
                        FLEX.Item(intKenntl, KenIndex.mcintKenIdx_Kenmei) = RTrim(gdbRD.Item("Kenmei").ToString)
                        FLEX.Item(intKenntl, KenIndex.mcintKenIdx_EditDate) = Trim(gdbRD.Item("EditDate").ToString)
                        FLEX.Item(intKenntl, KenIndex.mcintKenIdx_PlanName) = Trim(gdbRD.Item("Plan").ToString)
                        FLEX.Item(intKenntl, KenIndex.mcintKenIdx_PlanNo) = gdbRD.Item("PlanNo")
                        ' A DBNull Nymd becomes an empty string so the grid cell is cleared rather
                        ' than holding a DBNull.
                        If Not IsDBNull(gdbRD.Item("Nymd")) Then
                            FLEX.Item(intKenntl, KenIndex.mcintKenIdx_Nymd) = gdbRD.Item("Nymd")
                        Else
                            FLEX.Item(intKenntl, KenIndex.mcintKenIdx_Nymd) = ""
                        End If
                        gdbRD.Close()
                        GoTo PlanNameEtr
                    Loop
                End If
                gdbRD.Close()
                On Error Resume Next
                If Not My.Computer.FileSystem.FileExists(gIni.strDataFolder & "\" & Trim(vntFileName) & "\EFanPlan.mdb") Then
                Else
                    OpenKenDB(vntFileName, gIni.strDataFolder)
                    If Err.Number Then
                        On Error GoTo 0
                    Else
                        FLEX.Rows.Count = FLEX.Rows.Count + 1

                        intKenntl = intKenntl + 1
                        FLEX.Item(intKenntl, KenIndex.mcintKenIdx_KanriNo) = vntFileName
                        ' When tblBukken has several rows, the loop overwrites the same grid row,
                        ' so the last row read supplies Kenmei, EditDate and Nymd.
                        gcmd.CommandText = "select * from tblBukken"
                        gdbRD = gcmd.ExecuteReader
                        If Not gdbRD.HasRows Then
                        Else
                            Do While gdbRD.Read
                                FLEX.Item(intKenntl, KenIndex.mcintKenIdx_Kenmei) = gdbRD.Item("Kenmei").ToString
                                FLEX.Item(intKenntl, KenIndex.mcintKenIdx_EditDate) = gdbRD.Item("EditDate").ToString

                                ' Builds the date as a zero-padded yyyymmdd string through
                                ' CIntSafty. For example, year 7, month 3 and day 9 give 00070309.
                                FLEX.Item(intKenntl, KenIndex.mcintKenIdx_Nymd) = Format(CIntSafty(gdbRD.Item("Nyy")), "0000") & _
                                                                        Format(CIntSafty(gdbRD.Item("Nmm")), "00") & _
                                                                        Format(CIntSafty(gdbRD.Item("Ndd")), "00")
                            Loop
                        End If
                        gdbRD.Close()
                        ' tblPlan works the same way, so the last plan row wins. An empty table
                        ' sets PlanNo to 0 and leaves PlanName blank.
                        gcmd.CommandText = "select * from tblPlan"
                        gdbRD = gcmd.ExecuteReader
                        If Not gdbRD.HasRows Then
                            FLEX.Item(intKenntl, KenIndex.mcintKenIdx_PlanNo) = 0
                        Else
                            Do While gdbRD.Read
                                FLEX.Item(intKenntl, KenIndex.mcintKenIdx_PlanName) = gdbRD.Item("PlanName").ToString
                                FLEX.Item(intKenntl, KenIndex.mcintKenIdx_PlanNo) = gdbRD.Item("PlanNo")
                            Loop
                        End If
                        gdbRD.Close()
PlanNameEtr:
                    End If
                End If
                On Error GoTo 0
            End If
            vntFileName = Dir()
        Loop
        ' State 1 means the connection is open. Only the connection gcnDatabase holds at this
        ' point is closed.
        If gcnDatabase.State = 1 Then
            gcnDatabase.Close()
            ' When that connection pointed at the target project, the folder's last-write time is
            ' set back to gdtKenFolderUpdate. Opening a Jet database creates and removes a lock
            ' file in its folder, which changes that time. Failures here are ignored.
            If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                On Error Resume Next
                Call IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                On Error GoTo 0
            End If
        End If

        If gcnKenmeiDatabase.State = 1 Then
            gcnKenmeiDatabase.Close()
        End If

        ' Removes the trailing blank row and selects the first project. With no projects, the grid
        ' keeps its header and one blank row, and the result stays False.
        If intKenntl = 0 Then
        Else
            FLEX.Rows.Count = FLEX.Rows.Count - 1
            FLEX.Row = 1

            GetBukken = True
        End If

    End Function

    ''' <summary>
    ''' Rebuilds the H_D item arrays from the open project database and returns their summed amount,
    ''' which is also stored in H_D.goukei. A PlanNo below 50 prices the rooms through tblHinban and
    ''' tblBuzai. Any other nonzero PlanNo prices the groups in tblHinbanK through tblBuzaiK. Both
    ''' paths then merge the tblEstimateNew rows in at the end.
    ''' </summary>
    Function Get_Kakaku() As Integer
        Dim strMsg As String
        Dim L As Short
        Dim I As Short
        Dim K As Short
        Dim E As Integer
        Dim cnt_b As Short
        Dim cnt_s As Short
        Dim cnt_h As Short
        Dim cnt_H_E As Short
        Dim work_c(2) As Short
        Dim work_b(2) As String
        Dim suryou As Short
        Dim tanka As Integer
        Dim cnt As Short
        Dim Plan_Cnt As Short
        Dim j4 As Short

        Dim textTmp As String
        Dim Kingaku_Su As Integer
        Dim Hinban_flg As Boolean

        On Error GoTo Err_Get_Kakaku
        ' PlanNo 0 returns 0 without touching H_D, so H_D keeps whatever a previous call left in
        ' it.
        If L_W.PlanNo = 0 Then
            Get_Kakaku = 0
            Exit Function
        End If
        If L_W.PlanNo < 50 Then
            cnt_h = 0
            gcmd.CommandText = "select * from tblHinban  order by RoomID,RoomIDSub"
            gdbRD = gcmd.ExecuteReader
            If Not gdbRD.HasRows Then
            Else
                Do While gdbRD.Read
                    cnt_h = cnt_h + 1
                Loop
            End If
            gdbRD.Close()

            ' cnt_s counts one slot per room, plus one more when KikiType_0 or KikiType_1 is 1.
            ' The larger of this and the tblHinban row count is used as the base size.
            gcmd.CommandText = "select * from tblRoom  order by ZumenID,SeqNumber"
            gdbRD = gcmd.ExecuteReader
            If Not gdbRD.HasRows Then
            Else
                Do While gdbRD.Read
                    cnt_s = cnt_s + 1
                    If gdbRD.Item("KikiType_0") = 1 Then
                        cnt_s = cnt_s + 1
                    ElseIf gdbRD.Item("KikiType_1") = 1 Then
                        cnt_s = cnt_s + 1
                    End If
                Loop
            End If
            gdbRD.Close()
            If cnt_h < cnt_s Then
                cnt_h = cnt_s
            End If

            cnt_H_E = 0
            ' The estimate count is read with errors ignored. If this query fails, cnt_H_E simply
            ' stays 0.
            On Error Resume Next
            '-----------------------------------------
            gcmd.CommandText = "select * from tblEstimateNew  order by SeqNumber"
            gdbRD = gcmd.ExecuteReader
            If Not gdbRD.HasRows Then
            Else
                Do While gdbRD.Read
                    cnt_H_E = cnt_H_E + 1
                Loop
            End If
            gdbRD.Close()
            ' From here on, On Error GoTo 0 stays in force for this branch. Errors are no longer
            ' sent to Err_Get_Kakaku and pass to the caller instead.
            On Error GoTo 0
            '-----------------------------------------
            Plan_Cnt = 0
            ' The arrays are given an upper bound of three times the count. For example, 4 rooms
            ' with one flagged (cnt_s 5), 3 tblHinban rows and 2 estimate rows give cnt_h = 5 + 2
            ' = 7 and an upper bound of 21. Only slots 0 to cnt_h are reset below, and the rest
            ' keep their ReDim defaults.
            cnt_h = cnt_h + cnt_H_E + Plan_Cnt
            ReDim D_C1(cnt_h * 3)
            cnt_b = cnt_h

            'hinbanマスタ初期化
            ReDim H_D.bangou(cnt_h * 3)
            ReDim H_D.hinmei(cnt_h * 3)
            ReDim H_D.suryou(cnt_h * 3)
            ReDim H_D.Kingaku(cnt_h * 3)
            ReDim H_D.Hinban(cnt_h * 3)
            ReDim H_D.Plan(cnt_h * 3)
            ReDim H_D.RoomIDSub(cnt_h * 3)
            ReDim H_D.kisyu_no(cnt_h * 3)

            For L = 0 To cnt_h
                H_D.bangou(L) = 0
                H_D.hinmei(L) = ""
                H_D.suryou(L) = 0
                H_D.Kingaku(L) = 0
                H_D.Hinban(L) = ""
                H_D.Plan(L) = ""
                H_D.RoomIDSub(L) = ""
                H_D.kisyu_no(L) = 0
            Next L

            ' cnt_h is reused as the next free slot index. Rooms with neither KikiType flag set
            ' get no slot. When the count above was zero, cnt_b is 0 and every room is skipped.
            cnt_h = 0
            gcmd.CommandText = "select * from tblRoom  order by ZumenID,SeqNumber"
            gdbRD = gcmd.ExecuteReader
            If Not gdbRD.HasRows Then
            Else
                Do While gdbRD.Read
                    ' Each kept room gets a base slot with RoomIDSub 0 and kisyu_no 1, then one
                    ' slot per tblHinban row with RoomIDSub above 0.
                    If gdbRD.Item("KikiType_0") = 0 And gdbRD.Item("KikiType_1") = 0 Then
                    ElseIf cnt_b = 0 Then
                    Else
                        H_D.bangou(cnt_h) = gdbRD.Item("RoomID")
                        If AnsiLenB(gdbRD.Item("Floor").ToString) = 2 Then
                            textTmp = StrConv(gdbRD.Item("Floor").ToString, VbStrConv.Wide)
                        Else
                            textTmp = gdbRD.Item("Floor").ToString
                        End If
                        H_D.hinmei(cnt_h) = textTmp & " 換気設備機器"
                        H_D.suryou(cnt_h) = 1
                        H_D.Kingaku(cnt_h) = 0
                        H_D.Plan(cnt_h) = 1
                        H_D.RoomIDSub(cnt_h) = 0
                        H_D.kisyu_no(cnt_h) = 1
                        cnt_h = cnt_h + 1

                        Dim cmd1 As OleDbCommand = New OleDbCommand
                        cmd1.Connection = gcnDatabase
                        cmd1.CommandText = "select * from tblHinban " & _
                                           " WHERE RoomID=" & gdbRD.Item("RoomID") & _
                                           " AND RoomIDSub>0" & _
                                           " order by RoomID,RoomIDSub"
                        gdbRDMst = cmd1.ExecuteReader
                        If Not gdbRDMst.HasRows Then
                        Else
                            Do While gdbRDMst.Read
                                H_D.bangou(cnt_h) = gdbRD.Item("RoomID")
                                textTmp = gdbRD.Item("Floor").ToString
                                H_D.hinmei(cnt_h) = textTmp & " 換気設備機器"
                                H_D.suryou(cnt_h) = 1
                                H_D.Kingaku(cnt_h) = 0
                                H_D.Plan(cnt_h) = 1
                                H_D.RoomIDSub(cnt_h) = gdbRDMst.Item("RoomIDSub")
                                H_D.kisyu_no(cnt_h) = 1
                                cnt_h = cnt_h + 1
                            Loop
                        End If
                        gdbRDMst.Close()

                        ' Hinban_flg records whether the room has any KikiType 0 hinban row. The
                        ' reader is closed straight away so that cmd1 can run the next query.
                        cmd1.CommandText = "select * from tblHinban " & _
                                           " WHERE RoomID=" & gdbRD.Item("RoomID") & _
                                           " AND KikiType=0" & _
                                           " order by RoomID,RoomIDSub"
                        gdbRDMst = cmd1.ExecuteReader
                        Hinban_flg = gdbRDMst.HasRows
                        gdbRDMst.Close()

                        ' With KikiType 0 rows present, one kisyu_no 2 slot is added for each
                        ' KikiType 1 row. Without them, the slot written last is switched to
                        ' kisyu_no 2 instead, so it is looked up with KikiType 1 below.
                        If Hinban_flg Then
                            cmd1.CommandText = "select * from tblHinban " & _
                                               " WHERE RoomID=" & gdbRD.Item("RoomID") & _
                                               " AND KikiType=1" & _
                                               " order by RoomID,RoomIDSub"
                            gdbRDMst = cmd1.ExecuteReader
                            If Not gdbRDMst.HasRows Then
                            Else
                                Do While gdbRDMst.Read
                                    H_D.bangou(cnt_h) = gdbRD.Item("RoomID")
                                    textTmp = gdbRD.Item("Floor").ToString
                                    H_D.hinmei(cnt_h) = textTmp & " 換気設備機器"
                                    H_D.suryou(cnt_h) = 1
                                    H_D.Kingaku(cnt_h) = 0
                                    H_D.Plan(cnt_h) = 1
                                    H_D.RoomIDSub(cnt_h) = gdbRDMst.Item("RoomIDSub")
                                    H_D.kisyu_no(cnt_h) = 2
                                    cnt_h = cnt_h + 1
                                Loop
                            End If
                        Else
                            H_D.kisyu_no(cnt_h - 1) = 2
                        End If
                        gdbRDMst.Close()
                    End If
                Loop
            End If
            gdbRD.Close()

            'hinbanマスタ資材
            For I = 0 To UBound(H_D.bangou) - 1

                ' Every slot below UBound is visited, including unused ones that still have bangou
                ' 0. kisyu_no 1 selects KikiType 0 and anything else selects KikiType 1. When
                ' several rows match, the last one read sets Hinban and the unit price.
                If H_D.kisyu_no(I) = 1 Then
                gcmd.CommandText = "select * from tblHinban " & _
                                   " WHERE RoomID=" & CIntSafty(H_D.bangou(I)) & _
                                   " AND RoomIDSub=" & CIntSafty(H_D.RoomIDSub(I)) & _
                                   " AND KikiType=0" & _
                                   " ORDER BY RoomID,RoomIDSub"
                Else
                gcmd.CommandText = "select * from tblHinban " & _
                                   " WHERE RoomID=" & CIntSafty(H_D.bangou(I)) & _
                                   " AND RoomIDSub=" & CIntSafty(H_D.RoomIDSub(I)) & _
                                   " AND KikiType=1" & _
                                   " ORDER BY RoomID,RoomIDSub"
                End If

                gdbRD = gcmd.ExecuteReader
                If Not gdbRD.HasRows Then
                Else
                    Do While gdbRD.Read
                        ' A Daisu of 0 or less keeps the count already in the slot, which is 1 for
                        ' the slots filled above.
                        If gdbRD.Item("Daisu") > 0 Then
                            H_D.suryou(I) = gdbRD.Item("Daisu")
                        End If
                        H_D.Hinban(I) = gdbRD.Item("Hinban").ToString
                        H_D.Kingaku(I) = gdbRD.Item("Tanka")
                    Loop
                End If
                gdbRD.Close()
            Next I

            ' Turns the unit price into a line amount, then adds the matching tblBuzai parts. For
            ' example, Tanka 12000 and suryou 2 give 24000. Parts 500×4 and 300×1 then bring it to
            ' 26300, which replaces Kingaku.
            For I = 0 To UBound(H_D.bangou) - 1
                E = 0
                Kingaku_Su = H_D.Kingaku(I)
                suryou = H_D.suryou(I)
                textTmp = Kingaku_Su * suryou
                E = CLngSafty(textTmp)

                K = 0
                If H_D.kisyu_no(I) = 1 Then
                gcmd.CommandText = "select * from tblBuzai " & _
                                  " WHERE RoomID=" & CIntSafty(H_D.bangou(I)) & _
                                  " AND RoomIDSub=" & CIntSafty(H_D.RoomIDSub(I)) & _
                                  " AND KikiType=0" & _
                                  " ORDER BY RoomID,RoomIDSub"
                Else
                gcmd.CommandText = "select * from tblBuzai " & _
                                  " WHERE RoomID=" & CIntSafty(H_D.bangou(I)) & _
                                  " AND RoomIDSub=" & CIntSafty(H_D.RoomIDSub(I)) & _
                                  " AND KikiType=1" & _
                                  " ORDER BY RoomID,RoomIDSub"
                End If
                gdbRD = gcmd.ExecuteReader
                ' Parts are only added when the slot has a Hinban that is neither blank nor "#".
                ' Otherwise the amount is just the unit price times the count.
                If Not gdbRD.HasRows Then
                ElseIf Trim(H_D.Hinban(I)) = "" Or Trim(H_D.Hinban(I)) = "#" Then
                Else
                    Do While gdbRD.Read
                        If CIntSafty(H_D.RoomIDSub(I)) = gdbRD.Item("RoomIDSub") Then
                            Kingaku_Su = gdbRD.Item("Tanka")
                            suryou = gdbRD.Item("Daisu")
                            E = E + CLngSafty(Kingaku_Su * suryou)
                            K = K + 1
                        End If
                    Loop
                End If
                gdbRD.Close()

                H_D.Kingaku(I) = E
            Next I
            '見積No
            cnt_H_E = cnt_h
            ' The search starts at the first slot after the room items, so an estimate row can
            ' only merge with an earlier estimate row that has the same BaseName. For example, two
            ' rows named X with 1000 and 500 leave one slot with 1500 and Plan 50. A new name
            ' takes the next free slot.
            gcmd.CommandText = "select * from tblEstimateNew  order by SeqNumber"
            gdbRD = gcmd.ExecuteReader
            If Not gdbRD.HasRows Then
            Else
                Do While gdbRD.Read
                    j4 = 0
                    For L = cnt_H_E To cnt_h
                        If Trim(H_D.hinmei(L)) = Trim(gdbRD.Item("BaseName").ToString) Then
                            H_D.bangou(L) = gdbRD.Item("SeqNumber")
                            H_D.hinmei(L) = gdbRD.Item("BaseName").ToString
                            H_D.Hinban(L) = gdbRD.Item("Hinban").ToString
                            H_D.suryou(L) = 1
                            H_D.Kingaku(L) = H_D.Kingaku(L) + gdbRD.Item("Kingaku")
                            H_D.Plan(L) = 50
                            j4 = 1
                            Exit For
                        End If
                    Next
                    If j4 = 0 Then
                        H_D.bangou(cnt_h) = gdbRD.Item("SeqNumber")
                        H_D.hinmei(cnt_h) = gdbRD.Item("BaseName").ToString
                        H_D.Hinban(cnt_h) = gdbRD.Item("Hinban").ToString
                        H_D.suryou(cnt_h) = 1
                        H_D.Kingaku(cnt_h) = gdbRD.Item("Kingaku")
                        H_D.Plan(cnt_h) = 1
                        cnt_h = cnt_h + 1
                    End If
                Loop
            End If
            gdbRD.Close()

            E = 0
            ' The total stops one short of UBound, so the last array slot is never counted.
            For I = 0 To UBound(H_D.bangou) - 1
                E = E + H_D.Kingaku(I)
            Next I
            H_D.goukei = E
        Else
            cnt_h = 0
            gcmd.CommandText = "select * from tblHinbanK  order by LHflg,GroopNo"
            gdbRD = gcmd.ExecuteReader
            If Not gdbRD.HasRows Then
            Else
                Do While gdbRD.Read
                    cnt_h = cnt_h + 1
                Loop
                cnt_h = cnt_h + 1
            End If
            gdbRD.Close()


            cnt_H_E = 0
            gcmd.CommandText = "select * from tblEstimateNew  order by SeqNumber"
            gdbRD = gcmd.ExecuteReader
            If Not gdbRD.HasRows Then
            Else
                Do While gdbRD.Read
                    cnt_H_E = cnt_H_E + 1
                Loop
            End If
            gdbRD.Close()

            ' The arrays here are sized exactly to cnt_h. RoomIDSub and kisyu_no are not resized
            ' on this path and keep what they held before.
            cnt_h = cnt_h + cnt_H_E

            'hinbanマスタ初期化
            ReDim H_D.bangou(cnt_h)
            ReDim H_D.hinmei(cnt_h)
            ReDim H_D.suryou(cnt_h)
            ReDim H_D.Kingaku(cnt_h)
            ReDim H_D.Hinban(cnt_h)
            ReDim H_D.Plan(cnt_h)
            For L = 0 To cnt_h
                H_D.bangou(L) = 0
                H_D.hinmei(L) = ""
                H_D.suryou(L) = 0
                H_D.Kingaku(L) = 0
                H_D.Hinban(L) = ""
                H_D.Plan(L) = ""
            Next L

            cnt_h = 0
            ' Each group becomes one slot. PlanNo above 50 uses the group's PlanName as the name
            ' and sets Plan to 50. Otherwise the fixed label is used and Plan is set to the slot's
            ' own index.
            gcmd.CommandText = "select * from tblHinbanK  order by GroopNo"
            gdbRD = gcmd.ExecuteReader
            If Not gdbRD.HasRows Then
            Else
                Do While gdbRD.Read
                    H_D.bangou(cnt_h) = gdbRD.Item("GroopNo")
                    If Len(gdbRD.Item("Floor")) = 2 Then
                        textTmp = StrConv(gdbRD.Item("Floor"), VbStrConv.Wide)
                    Else
                        textTmp = gdbRD.Item("Floor")
                    End If
                    If gdbRD.Item("PlanNo") > 50 Then
                        H_D.hinmei(cnt_h) = textTmp & " " & gdbRD.Item("PlanName")
                    Else
                        H_D.hinmei(cnt_h) = textTmp & " 換気設備機器"
                    End If
                    H_D.Hinban(cnt_h) = gdbRD.Item("Hinban")
                    H_D.suryou(cnt_h) = 1
                    H_D.Kingaku(cnt_h) = 0
                    If gdbRD.Item("PlanNo") > 50 Then
                        H_D.Plan(cnt_h) = 50
                    Else
                        H_D.Plan(cnt_h) = cnt_h
                    End If
                    cnt_h = cnt_h + 1
                    cnt = cnt_h + 1
                Loop
            End If
            gdbRD.Close()
            ' Adds a fixed slot with group number 310 after the groups. In the pricing loop below,
            ' group numbers of 310 and above take every tblBuzaiK row.
            H_D.bangou(cnt_h) = 310
            H_D.hinmei(cnt_h) = "ダクト用部材"
            H_D.Hinban(cnt_h) = " "
            H_D.suryou(cnt_h) = 1
            H_D.Kingaku(cnt_h) = 0
            H_D.Plan(cnt_h) = 50
            cnt_h = cnt_h + 1

            ' Plan_Cnt marks where the estimate slots will start. The pricing loop below still
            ' visits every slot up to UBound - 1.
            Plan_Cnt = cnt_h
            For I = 0 To UBound(H_D.bangou) - 1
                Kingaku_Su = 0
                E = 0
                suryou = 1
                gcmd.CommandText = "select * from tblBuzaiK " & _
                                   " WHERE RoomID=" & H_D.bangou(I) & _
                                   " ORDER BY Syu"
                gdbRD = gcmd.ExecuteReader
                If Not gdbRD.HasRows Then
                Else

                    Do While gdbRD.Read
                        ' For group numbers below 310, Syu 1, 8 and 11 are left out of the amount.
                        ' Syu 7 is also left out when gintSwFlg is 1.
                        If H_D.bangou(I) < 310 Then

                            Select Case gdbRD.Item("Syu")
                                Case 1, 8, 11
                                Case Else
                                    If gintSwFlg = 1 And gdbRD.Item("Syu") = 7 Then
                                    Else
                                        Kingaku_Su = gdbRD.Item("Tanka")
                                        ' The stored Tanka is replaced by GetTanka's price when
                                        ' that price is positive and differs. For example, Tanka
                                        ' 1000, GetTanka 1200 and Daisu 3 add 3600. A slot with no
                                        ' matching rows keeps Kingaku 0.
                                        tanka = GetTanka(gdbRD.Item("HinbanB"))
                                        If tanka > 0 And tanka <> gdbRD.Item("Tanka") Then
                                            Kingaku_Su = tanka
                                        End If

                                        suryou = gdbRD.Item("Daisu")
                                        E = E + CLngSafty(Kingaku_Su * suryou)
                                    End If
                            End Select

                        Else
                            Kingaku_Su = gdbRD.Item("Tanka")
                            tanka = GetTanka(gdbRD.Item("HinbanB"))
                            If tanka > 0 And tanka <> gdbRD.Item("Tanka") Then
                                Kingaku_Su = tanka
                            End If

                            suryou = gdbRD.Item("Daisu")
                            E = E + CLngSafty(Kingaku_Su * suryou)
                        End If
                    Loop
                    H_D.Kingaku(I) = E
                End If
                gdbRD.Close()

            Next I
            '見積No
            cnt_H_E = cnt_h
            ' Same merge by BaseName as in the other branch, but here merged and new slots both
            ' get Plan 1. The amount is GetTanka times Daisu when GetTanka gives a different
            ' positive price, and the row's own Kingaku otherwise.
            gcmd.CommandText = "select * from tblEstimateNew  order by SeqNumber"
            gdbRD = gcmd.ExecuteReader
            If Not gdbRD.HasRows Then
            Else

                Do While gdbRD.Read
                    j4 = 0
                    For L = cnt_H_E To cnt_h
                        If Trim(H_D.hinmei(L)) = Trim(gdbRD.Item("BaseName")) Then
                            H_D.bangou(L) = gdbRD.Item("SeqNumber")
                            H_D.hinmei(L) = gdbRD.Item("BaseName")
                            H_D.Hinban(L) = gdbRD.Item("Hinban")
                            H_D.suryou(L) = 1
                            tanka = GetTanka(gdbRD.Item("Hinban"))
                            If tanka > 0 And tanka <> gdbRD.Item("Tanka") Then
                                H_D.Kingaku(L) = H_D.Kingaku(L) + tanka * CIntSafty(gdbRD.Item("Daisu"))
                            Else
                                H_D.Kingaku(L) = H_D.Kingaku(L) + gdbRD.Item("Kingaku")
                            End If
                            H_D.Plan(L) = 1

                            j4 = 1
                            Exit For
                        End If
                    Next

                    If j4 = 0 Then
                        H_D.bangou(cnt_h) = gdbRD.Item("SeqNumber")
                        H_D.hinmei(cnt_h) = gdbRD.Item("BaseName")
                        H_D.Hinban(cnt_h) = gdbRD.Item("Hinban")
                        H_D.suryou(cnt_h) = 1
                        tanka = GetTanka(gdbRD.Item("Hinban"))
                        If tanka > 0 And tanka <> gdbRD.Item("Tanka") Then
                            H_D.Kingaku(cnt_h) = tanka * CIntSafty(gdbRD.Item("Daisu"))
                        Else
                            H_D.Kingaku(cnt_h) = gdbRD.Item("Kingaku")
                        End If
                        H_D.Plan(cnt_h) = 1

                        cnt_h = cnt_h + 1
                    End If
                Loop
            End If
            gdbRD.Close()


            'hinbanマスタ資材
            For I = Plan_Cnt To UBound(H_D.bangou) - 1
                ' Only the estimate slots are visited. Their amount becomes Kingaku × suryou plus
                ' the tblBuzai parts for that SeqNumber and RoomIDSub, and it is replaced only
                ' when tblBuzai has rows for it.
                E = 0
                Kingaku_Su = H_D.Kingaku(I)
                suryou = H_D.suryou(I)

                textTmp = Kingaku_Su * suryou
                E = CLngSafty(textTmp)

                gcmd.CommandText = "select * from tblBuzai " & _
                                  " WHERE RoomID=" & CIntSafty(H_D.bangou(I))
                gdbRD = gcmd.ExecuteReader
                If Not gdbRD.HasRows Then
                Else
                    K = 0
                    Do While gdbRD.Read
                        If CIntSafty(gdbRD.Item("RoomIDSub")) = CIntSafty(H_D.RoomIDSub(I)) Then
                            Kingaku_Su = gdbRD.Item("Tanka")
                            tanka = GetTanka(gdbRD.Item("HinbanB"))
                            If tanka > 0 And tanka <> gdbRD.Item("Tanka") Then
                                Kingaku_Su = tanka
                            End If
                            suryou = gdbRD.Item("Daisu")
                            E = E + CLngSafty(Kingaku_Su * suryou)
                            K = K + 1
                        End If
                    Loop
                    H_D.Kingaku(I) = E
                End If
                gdbRD.Close()
            Next I

            '総額計算

            E = 0
            ' Same total rule as the other branch: the sum stops one short of UBound and is stored
            ' in H_D.goukei.
            For I = 0 To UBound(H_D.bangou) - 1
                E = E + H_D.Kingaku(I)
            Next I
            H_D.goukei = E

        End If
        ' The result is returned as an Integer, so H_D.goukei must fit in that range.
        Get_Kakaku = H_D.goukei
        Exit Function

Err_Get_Kakaku:
        ' For this one error code, the function shows the PlanNo and ends the whole program.
        If Err.Number = -2147217904 Then
            strMsg = "PlanNo=" & Str(L_W.PlanNo)
            MsgBox(strMsg)
            End
        Else
            ' Other errors go to ErrMsg. A True result resumes at the next statement. False leaves
            ' the function with whatever value it has at that point, 0 if none was set.
            If ErrMsg(Err.Number, "Get_Kakaku") Then
                Resume Next
            End If
        End If
    End Function

    ''' <summary>
    ''' intReadWriteSw 1 saves mstrKanriOutData to KanriOutSetting.DAT in the user folder, and any
    ''' other value loads it from there. Both directions use the system default ANSI encoding.
    ''' </summary>
    Sub KanriOutSet(ByVal intReadWriteSw As Short)
        Dim FF As Short
        Dim intIdx As Short
        Dim strName As String

        On Error GoTo LOCAL_ERR

        FF = FreeFile()
        strName = gIni.strUserFolder & "\KanriOutSetting" & ".DAT"

        If intReadWriteSw = 1 Then
            ' Writes a single line and overwrites any earlier file. A blank value is written as it
            ' is. The default built below is then held in memory only and is not saved by this
            ' call.
            Using sw As System.IO.StreamWriter = New System.IO.StreamWriter(strName, False, System.Text.Encoding.Default)

                sw.WriteLine(mstrKanriOutData)

            End Using
        Else
            If Not My.Computer.FileSystem.FileExists(strName) Then
                mstrKanriOutData = ""
            Else

                Using sr As StreamReader = New StreamReader(strName, System.Text.Encoding.Default)
                    ' Every line is read in turn, so the last line in the file wins. An empty file
                    ' leaves the earlier value in memory.
                    While sr.Peek() > -1
                        mstrKanriOutData = sr.ReadLine()
                    End While

                    sr.Close()

                End Using
            End If
        End If

        ' When the value is blank, the 17 flags from frmKanri.mintOut_OnOff(0 to 16) are joined
        ' with commas. For example, flags 1, 0 and 1 at the start give "1,0,1,...".
        If Trim(mstrKanriOutData) = "" Then
            intIdx = 0
            Do While intIdx <= 16
                If intIdx > 0 Then
                    mstrKanriOutData = mstrKanriOutData & ","
                End If
                mstrKanriOutData = mstrKanriOutData & frmKanri.mintOut_OnOff(intIdx)
                intIdx = intIdx + 1
            Loop
        End If

        On Error GoTo 0
        Exit Sub

LOCAL_ERR:
        ' ErrMsg decides whether to carry on with the next statement. Otherwise the sub simply
        ' returns, leaving mstrKanriOutData as it stood at that point.
        If ErrMsg(Err.Number, "KanriOutSet") Then
            Resume Next
        End If
    End Sub

End Module
