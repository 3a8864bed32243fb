' Rebuilds the plan's added parts (tblBuzai rows with RoomID 400–499) from the tblHinAddEstimate
' master, and adds a single master part for one main part into tblBuzaiK. The rebuild first
' snapshots the current rows and then deletes them. It then inserts master rows that pass the
' hood, button, and area filters, and writes the snapshot values back. If the group's own master
' has no rows, both routines retry once against the group 1 master on the PES connection. Both
' routines share gcmd/gdbRD for plan tables and gcmdMstHinAuto/gdbRDMstHinAuto for the master, so
' each reader must be closed before the next query.
Option Strict Off
Option Explicit On

Partial Module basMituTotal

	''' <summary>
	''' Order matters: snapshot, delete, regenerate from the master, then restore snapshot values
	''' onto the regenerated rooms, then reapply Out_Flg=1 and Daisu to previously flagged parts.
	''' </summary>
	Public Sub RebuildTblBuzaiObjectWideFromHinAddEstimateForSimple()
		Dim intFirstNo As Short
		
		Dim intSHNo As Short
		' Snapshot of rows with Syu>0, indexed 0..100; intRoomIDS holds their RoomIDs, while
		' intRoomID is later reused for the distinct RoomIDs found after regeneration.
		Dim intRoomID(100) As Short
		Dim intRoomIDS(100) As Short
		Dim strHinbanB(100) As String
		Dim strHinName(100) As String
		Dim intDaisu(100) As Short
		Dim intSyu(100) As Short
		Dim lngTanka(100) As Integer
		Dim intI As Short, intJ As Short
		' Holds the saved Out_Flg as a number despite the str prefix; it is written back unquoted
		' in the restore UPDATE.
		Dim strOut_Flg(100) As Short
		' Snapshot of rows with Out_Flg=1, sized for 150 entries (indices 0..149).
		Dim intRoomIDSetu(150) As Short
		Dim intSyuSetu(150) As Short
		Dim strHinbanBSetu(150) As String
		Dim strHinNameSetu(150) As String
		Dim intDaisuSetu(150) As Short
		
		Dim intLocationCodeNew As Short
		
		Dim intR As Short
		' e-Fan追加 対象外のフードの部材を表示させない
		Dim intCountPCFD As Short
		Dim intBukkenFD As Short

		Dim intBIDai As Short
		Dim intArea As Short
		Dim intButtonNo As Short
		Dim intResult As Short
		Dim strHinban_Slave As String
		Dim strHinmei As String
		Dim lngTankaAdd As Integer
		Dim intDaisuAdd As Short
		Dim intRecCount As Integer
		
		' Only plan numbers below 50 are rebuilt here; other plans leave tblBuzai untouched.
		If L_W.PlanNo >= 50 Then Exit Sub
        intLocationCodeNew = 0

        ' Clears the snapshot arrays so blank HinbanB/HinName values are "" rather than Nothing
        ' when they are later concatenated into SQL.
        For intR = 0 To 100
            intRoomID(intR) = 0
            intRoomIDS(intR) = 0
            strHinbanB(intR) = ""
            strHinName(intR) = ""
            intDaisu(intR) = 0
            intSyu(intR) = 0
            lngTanka(intR) = 0
        Next intR

        intI = 0
        intJ = 0
        gcmd.CommandText = "select * from tblBuzai WHERE (RoomID>=400 and RoomID<500) AND Out_Flg=1"

        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows Then
            Do While gdbRD.Read
                ' Rows beyond the 150th are read but dropped, so their Out_Flg is not reapplied.
                If intJ <= 149 Then
                    intRoomIDSetu(intJ) = CIntSafty(gdbRD("RoomID").ToString)
                    intSyuSetu(intJ) = CIntSafty(gdbRD("Syu").ToString)
                    strHinbanBSetu(intJ) = Trim(gdbRD("HinbanB").ToString)
                    strHinNameSetu(intJ) = Trim(gdbRD("HinName").ToString)
                    intDaisuSetu(intJ) = CIntSafty(gdbRD("Daisu").ToString)
                    intJ = intJ + 1
                End If
            Loop
        End If
        gdbRD.Close()

        gcmd.CommandText = "select * from tblBuzai WHERE (RoomID>=400 and RoomID<500) AND Syu>0"

        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows Then
            Do While gdbRD.Read
                ' Stops after 101 rows (intI 0..100); later rows are not restored.
                If intI > 100 Then Exit Do
                intRoomIDS(intI) = gdbRD("RoomID")
                ' Blank part numbers and names stay "", so the restore UPDATE matches them with
                ' HinbanB=''.
                If Trim(gdbRD("HinbanB").ToString) <> "" Then
                    strHinbanB(intI) = gdbRD("HinbanB").ToString
                End If
                If Trim(gdbRD("HinName").ToString) <> "" Then
                    strHinName(intI) = gdbRD("HinName").ToString
                End If
                intDaisu(intI) = gdbRD("Daisu")
                intSyu(intI) = gdbRD("Syu")
                lngTanka(intI) = gdbRD("Tanka")
                strOut_Flg(intI) = CIntSafty(gdbRD("Out_Flg").ToString)
                intI = intI + 1
            Loop
        End If
        gdbRD.Close()

        '既存の資材
        gcmd.CommandText = "DELETE * FROM tblBuzai WHERE (RoomID>=400 and RoomID<500)"
        ' All added parts in the 400–499 range are removed; everything after this rebuilds them
        ' from the master and the snapshots.
        intRecCount = gcmd.ExecuteNonQuery()

        gcmd.CommandText = "select * from tblBukken"

        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
        Else
            Do While gdbRD.Read
                ' Only the first tblBukken row is used. The stored code is shifted by one before
                ' the area checks, e.g. a stored 2 becomes 3.
                intLocationCodeNew = CIntSafty(gdbRD("LocationCodeNew").ToString)
                intLocationCodeNew = intLocationCodeNew + 1
                Exit Do
            Loop
        End If
        gdbRD.Close()

        ' Both master connections are opened because the query may start on SP and fall back to
        ' PES.
        Call OpenAutoPESDB()
        Call OpenAutoSPDB()

        intSHNo = 50
        Call ApplyMintFDTypeFromHoodControl()
        intCountPCFD = 0
        intBukkenFD = 0
        ' mintFDType 0 admits master rows with FD=1; any other value admits rows with FD=2.
        If mintFDType = 0 Then
            intCountPCFD = 1
        Else
            intBukkenFD = 1
        End If

        'グループによって参照するMaster先を変える
        If L_W.PlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If

        ' Allows one fallback pass: bolSPContinue marks an empty result, and intSPConstinueCount
        ' prevents a second retry.
        Dim bolSPContinue As Short = 0
        Dim intSPConstinueCount As Short = 0

        gcmdMstHinAuto.CommandText = "select * from tblHinAddEstimate  WHERE GroupNo=" & L_W.PlanGroupNo & _
                                     " ORDER BY MainPN,IPflg,Hinban_Slave"
RETEXE:
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
        If gdbRDMstHinAuto.HasRows = False Then
            If L_W.PlanGroupNo > 1 Then bolSPContinue = 1
        Else
            Do While gdbRDMstHinAuto.Read
                intBIDai = CIntSafty(gdbRDMstHinAuto("IPflg").ToString)
                ' The master's IPflg chooses the room; anything below 400, including blank, is
                ' placed in room 400.
                If intBIDai < 400 Then intBIDai = 400
                intArea = 0
                intFirstNo = 0
                ' intFirstNo=0 means accept. A blank slave part number starts as rejected, though
                ' a matching ButtonNo below can still set it back to 0.
                If Trim(gdbRDMstHinAuto("Hinban_Slave").ToString) = "" Then intFirstNo = 1

                ' e-Fan追加 対象外のフードの部材を表示させない
                If IsDBNull(gdbRDMstHinAuto("MainPN")) = True Then 'PN枝番0は対象外

                    ' A row with an FD value is rejected unless it matches the plan's hood type.
                    ' FD values other than 1 or 2 are always rejected.
                    If IsDBNull(gdbRDMstHinAuto("FD")) = False Then 'フードの種類の指定がある場合
                        intFirstNo = 1
                        Select Case gdbRDMstHinAuto("FD").ToString
                            Case 1
                                If intCountPCFD = 1 Then 'PCFDのカウントがある場合
                                    intFirstNo = 0
                                End If
                            Case 2
                                If intBukkenFD = 1 Then 'BukkenFDのカウントがある場合
                                    intFirstNo = 0
                                End If
                        End Select

                    End If

                    ' A ButtonNo overrides the FD and blank-part decisions: the row is accepted
                    ' only when it equals L_W.PlanNo.
                    intButtonNo = CIntSafty(gdbRDMstHinAuto("ButtonNo").ToString)
                    If intButtonNo > 0 Then 'ボタン機種の指定がある場合
                        If L_W.PlanNo = intButtonNo Then
                            intFirstNo = 0
                        Else
                            intFirstNo = 1
                        End If
                    End If
                    ' With an effective code of 3, Area 3 passes and Area 4 fails. Area 20 (code
                    ' ≤2) fails, 21 (≤3) passes, 23 (≥5) fails, and 24 (≥4) fails. Other Area
                    ' values, such as 0, do not filter.
                    intArea = CIntSafty(gdbRDMstHinAuto("Area").ToString)
                    Select Case intArea
                        Case 1 To 8
                            If intLocationCodeNew <> intArea Then intFirstNo = 1
                        Case 20
                            If intLocationCodeNew > 2 Then intFirstNo = 1
                        Case 21
                            If intLocationCodeNew > 3 Then intFirstNo = 1
                        Case 22
                            If intLocationCodeNew > 4 Then intFirstNo = 1
                        Case 23
                            If intLocationCodeNew < 5 Then intFirstNo = 1
                        Case 24
                            If intLocationCodeNew < 4 Then intFirstNo = 1
                    End Select

                    If intFirstNo = 0 Then
                        ' The counter advances for every accepted row, even when the row is later
                        ' skipped or uses an explicit IPflg, so Syu numbers can have gaps. The
                        ' first value used is 51.
                        intSHNo = intSHNo + 1
                        ' IPflg 0, blank, or 400–499 gives the counter value as Syu (e.g. 51). Any
                        ' other IPflg becomes the Syu itself, e.g. IPflg 7 gives room 400 with Syu
                        ' 7.
                        If Not IsDBNull(gdbRDMstHinAuto("IPflg")) Then
                            intResult = CIntSafty(gdbRDMstHinAuto("IPflg"))
                            If intResult = 0 Then
                                intResult = intSHNo
                            ElseIf intResult >= 400 And intResult < 500 Then

                                intResult = intSHNo
                            End If
                        Else
                            intResult = intSHNo
                        End If

                        strHinban_Slave = gdbRDMstHinAuto("Hinban_Slave").ToString
                        If strHinban_Slave <> "" Then
                            strHinmei = ""
                            ' Name and unit price come from this lookup. The row is written only
                            ' when the call leaves strHinmei non-empty.
                            SetHinmeiTanka(strHinban_Slave, lngTankaAdd, strHinmei)
                            intDaisuAdd = gdbRDMstHinAuto("Daisu")
                            If strHinmei <> "" Then

                                ' A bare row keyed by RoomID and Syu is inserted first, then the
                                ' UPDATE on that key fills in the remaining columns.
                                gcmd.CommandText = "INSERT INTO tblBuzai (RoomID,Syu) values(" & intBIDai & "," & intResult & ")"
                                intRecCount = gcmd.ExecuteNonQuery()

                                gcmd.CommandText = "UPDATE tblBuzai SET Syu=" & intResult
                                gcmd.CommandText = gcmd.CommandText & " ,HinbanB='" & Replace(strHinban_Slave, "'", "''") & "'"
                                gcmd.CommandText = gcmd.CommandText & " ,HinName='" & Replace(strHinmei, "'", "''") & "'"
                                gcmd.CommandText = gcmd.CommandText & " ,Daisu=" & intDaisuAdd
                                gcmd.CommandText = gcmd.CommandText & " ,Tanka=" & lngTankaAdd
                                gcmd.CommandText = gcmd.CommandText & " ,RoomIDSub=0"
                                gcmd.CommandText = gcmd.CommandText & " ,KikiType=0"
                                gcmd.CommandText = gcmd.CommandText & " WHERE RoomID=" & intBIDai & " AND Syu=" & intResult
                                ' A failing UPDATE is ignored, which leaves the bare inserted row
                                ' in place.
                                On Error Resume Next
                                gcmd.ExecuteNonQuery()
                                On Error GoTo 0
                            End If
                        End If
                    End If
                End If
                ' e-Fan追加 対象外のフードの部材を表示させない（ここまで）
            Loop
        End If
        gdbRDMstHinAuto.Close()

        Dim intRoom_Index As Short
        Dim intRoomIDSUB As Short
        Dim intROOM_COUNT As Short
        Dim intRoomIDPrev As Short
        Dim intK As Short
        Dim intSetuIndex As Short
        intROOM_COUNT = 0
        intRoomIDPrev = 0
        ' Rows come ordered by RoomID, so comparing with the previous RoomID collects each
        ' regenerated room once into intRoomID.
        gcmd.CommandText = "select * from tblBuzai WHERE (RoomID>=400 and RoomID<500) Order By RoomID"

        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows Then
            Do While gdbRD.Read()
                If intRoomIDPrev <> gdbRD("RoomID") Then
                    intRoomID(intROOM_COUNT) = gdbRD("RoomID")
                    intROOM_COUNT = intROOM_COUNT + 1
                End If
                intRoomIDPrev = gdbRD("RoomID")
            Loop
        End If
        gdbRD.Close()

        For intRoom_Index = 0 To intROOM_COUNT - 1

            intRoomIDSUB = intRoomID(intRoom_Index)

            ' Snapshot rows are written back only for rooms that exist after regeneration. A saved
            ' row whose room received no master parts is dropped.
            For intK = 0 To intI - 1

                If intRoomIDS(intK) = intRoomIDSUB Then
                    Dim bolExist As Boolean = False
                    On Error Resume Next
                    ' If the count query fails, bolExist stays False and a new row is inserted.
                    gcmd.CommandText = "SELECT COUNT(*) FROM tblBuzai WHERE RoomID=" & intRoomIDSUB & " AND Syu=" & intSyu(intK)
                    bolExist = (CInt(gcmd.ExecuteScalar) > 0)
                    On Error GoTo 0

                    If bolExist = False Then
                        ' The inserted key includes HinbanB so that the following UPDATE, which
                        ' also matches on HinbanB, finds this row.
                        gcmd.CommandText = "INSERT INTO tblBuzai (RoomID,Syu,HinbanB) values(" & intRoomIDSUB & "," & intSyu(intK) & ",'" & Replace(strHinbanB(intK), "'", "''") & "')"
                        intRecCount = gcmd.ExecuteNonQuery()
                    End If

                    gcmd.CommandText = "UPDATE tblBuzai SET Syu=" & intSyu(intK)
                    gcmd.CommandText = gcmd.CommandText & " ,HinbanB='" & Replace(strHinbanB(intK), "'", "''") & "'"
                    gcmd.CommandText = gcmd.CommandText & " ,HinName='" & Replace(strHinName(intK), "'", "''") & "'"
                    gcmd.CommandText = gcmd.CommandText & " ,Daisu=" & intDaisu(intK)
                    gcmd.CommandText = gcmd.CommandText & " ,Tanka=" & lngTanka(intK)
                    gcmd.CommandText = gcmd.CommandText & " ,RoomIDSub=0"
                    gcmd.CommandText = gcmd.CommandText & " ,KikiType=0"
                    gcmd.CommandText = gcmd.CommandText & " ,Out_Flg=" & strOut_Flg(intK)

                    ' When a regenerated row has the same RoomID and Syu but a different HinbanB,
                    ' the snapshot values are not copied onto it.
                    gcmd.CommandText = gcmd.CommandText & " WHERE RoomID=" & intRoomIDSUB & " AND Syu=" & intSyu(intK) & " AND HinbanB='" & Replace(strHinbanB(intK), "'", "''") & "'"
                    On Error Resume Next
                    gcmd.ExecuteNonQuery()
                    On Error GoTo 0
                End If

            Next

        Next

        ' Reapplies Out_Flg=1 for each previously flagged part, trying progressively looser
        ' matches until some row is updated.
        For intSetuIndex = 0 To intJ - 1

            intRecCount = 0

            Dim strHinbanBWork As String = Trim(strHinbanBSetu(intSetuIndex))
            Dim strHinNameWork As String = Trim(strHinNameSetu(intSetuIndex))
            Dim intDaisuWork As Short = intDaisuSetu(intSetuIndex)
            ' A saved quantity of zero or less is written as 1.
            If intDaisuWork <= 0 Then intDaisuWork = 1
            If strHinbanBWork = "" And strHinNameWork = "" Then Continue For

            Dim intSyuWork As Short = intSyuSetu(intSetuIndex)

            If strHinbanBWork <> "" Then

                ' Matching goes from an exact HinbanB, to HinbanB as a prefix, to HinbanB anywhere
                ' in the part number. For example, saved "AB1" first matches "AB1", then "AB1-X",
                ' then "Z-AB1".
                gcmd.CommandText = "UPDATE tblBuzai SET Out_Flg=1 ,Daisu=" & intDaisuWork & " WHERE RoomID=" & intRoomIDSetu(intSetuIndex) & " AND HinbanB='" & Replace(strHinbanBWork, "'", "''") & "' AND Syu=" & intSyuWork
                intRecCount = gcmd.ExecuteNonQuery()
                If intRecCount = 0 Then
                    gcmd.CommandText = "UPDATE tblBuzai SET Out_Flg=1 ,Daisu=" & intDaisuWork & " WHERE RoomID=" & intRoomIDSetu(intSetuIndex) & " AND HinbanB LIKE '" & Replace(strHinbanBWork, "'", "''") & "%' AND Syu=" & intSyuWork
                    intRecCount = gcmd.ExecuteNonQuery()
                End If
                If intRecCount = 0 Then
                    gcmd.CommandText = "UPDATE tblBuzai SET Out_Flg=1 ,Daisu=" & intDaisuWork & " WHERE RoomID=" & intRoomIDSetu(intSetuIndex) & " AND HinbanB LIKE '%" & Replace(strHinbanBWork, "'", "''") & "%' AND Syu=" & intSyuWork
                    intRecCount = gcmd.ExecuteNonQuery()
                End If

            End If
            ' The part name is used as the match only when no part-number attempt updated a row,
            ' or when there was no part number.
            If intRecCount = 0 And strHinNameWork <> "" Then

                gcmd.CommandText = "UPDATE tblBuzai SET Out_Flg=1 ,Daisu=" & intDaisuWork & " WHERE RoomID=" & intRoomIDSetu(intSetuIndex) & " AND HinName='" & Replace(strHinNameWork, "'", "''") & "' AND Syu=" & intSyuWork
                intRecCount = gcmd.ExecuteNonQuery()

            End If

        Next

        'SPの追加部材を読み込んだ時にPeSの追加部材に切り替えて再度読み込み
        If bolSPContinue = 1 Then
            ' The jump back re-runs the group 1 master read and every later step, including the
            ' room restore and the Out_Flg pass. intSHNo keeps counting from where the first pass
            ' stopped.
            If intSPConstinueCount = 0 Then
                bolSPContinue = 0
                intSPConstinueCount = 1
                gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
                gcmdMstHinAuto.CommandText = "select * from tblHinAddEstimate  WHERE GroupNo=" & 1 & _
                                     " ORDER BY MainPN,IPflg,Hinban_Slave"
                GoTo RETEXE
            End If
        Else
            Exit Sub
        End If

        ' This runs only when the fallback pass also found no master rows; every other path has
        ' already exited.
        gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        bolSPContinue = 0
        intSPConstinueCount = 0
    End Sub

    ''' <summary>
    ''' Adds a master added part for the main part derived from strBuzai into tblBuzaiK under
    ''' intRoomID. intBuzaiAddNo is a caller-owned running counter that is advanced for each row
    ''' added.
    ''' </summary>
    Public Function SangyouBuzaiAdd2(ByVal strBuzai As String, ByRef intBuzaiAddNo As Short, ByVal intRoomID As Short) As Boolean
        Dim intResult As Short
        Dim intBukkenArea As Short

        Dim strMainPN As String

        Dim intBuzaiMituNo As Short

        Dim intLocationCodeNew As Short

        ' Nothing after this sets False, so callers get True on every normal return.
        SangyouBuzaiAdd2 = False

        intBuzaiMituNo = 0
        strMainPN = ""
        intLocationCodeNew = 0

        gcmd.CommandText = "select * from tblBukken"

        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
        Else
            Do While gdbRD.Read
                ' Unlike the rebuild routine, the area checks here use the stored code without
                ' adding one.
                intLocationCodeNew = CIntSafty(gdbRD("LocationCodeNew").ToString)
                Exit Do
            Loop
        End If
        gdbRD.Close()

        strMainPN = GetMainPN(strBuzai)

        'グループによって参照するMaster先を変える
        If L_W.PlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If

        Dim bolSPContinue As Short = 0
        Dim intSPConstinueCount As Short = 0

        ' Rows are ordered by IPflg, and only the first row returned is considered.
        gcmdMstHinAuto.CommandText = "select * from tblHinAddEstimate  WHERE MainPN='" & Replace(strMainPN, "'", "''") & _
                                     "' AND GroupNo=" & L_W.PlanGroupNo & _
                                     " ORDER BY IPflg"
RETEXE:
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
        If gdbRDMstHinAuto.HasRows = False Then
            If L_W.PlanGroupNo > 1 Then bolSPContinue = 1
        Else
            ' The Exit Do at the end of the body means at most one master row is examined per
            ' call.
            Do While gdbRDMstHinAuto.Read
                intResult = 0

                If Trim(gdbRDMstHinAuto("Hinban_Slave").ToString) = "" Then intResult = 1

                ' IPflg is compared as text, so only the exact strings 21–24, 31, 32, 41 and 42
                ' reject the row.
                If gdbRDMstHinAuto("IPflg").ToString = "21" Or gdbRDMstHinAuto("IPflg").ToString = "22" _
                    Or gdbRDMstHinAuto("IPflg").ToString = "23" Or gdbRDMstHinAuto("IPflg").ToString = "24" Then intResult = 1

                If gdbRDMstHinAuto("IPflg").ToString = "31" Or gdbRDMstHinAuto("IPflg").ToString = "32" Then intResult = 1
                If gdbRDMstHinAuto("IPflg").ToString = "41" Or gdbRDMstHinAuto("IPflg").ToString = "42" Then intResult = 1

                intBukkenArea = 0
                intBukkenArea = CIntSafty(gdbRDMstHinAuto("Area").ToString)
                ' Applies the same area rules as the rebuild routine. For example, with code 4,
                ' Area 24 (≥4) passes and Area 22 (≤4) passes.
                Select Case intBukkenArea
                    Case 1 To 8
                        If intLocationCodeNew <> intBukkenArea Then intResult = 1
                    Case 20
                        If intLocationCodeNew > 2 Then intResult = 1
                    Case 21
                        If intLocationCodeNew > 3 Then intResult = 1
                    Case 22
                        If intLocationCodeNew > 4 Then intResult = 1
                    Case 23
                        If intLocationCodeNew < 5 Then intResult = 1
                    Case 24
                        If intLocationCodeNew < 4 Then intResult = 1
                End Select

                If intResult = 0 Then
                    ' The caller's counter advances only for an accepted row. A zero or blank
                    ' IPflg uses the new counter value as Syu; otherwise IPflg is the Syu.
                    intBuzaiAddNo = intBuzaiAddNo + 1
                    If Not IsDBNull(gdbRDMstHinAuto("IPflg")) Then
                        intBuzaiMituNo = CIntSafty(gdbRDMstHinAuto("IPflg"))
                        If intBuzaiMituNo = 0 Then
                            intBuzaiMituNo = intBuzaiAddNo
                        End If
                    Else
                        intBuzaiMituNo = intBuzaiAddNo
                    End If
                    ' Insert-then-update on the key RoomID and Syu, as in the rebuild. Here the
                    ' name, price and lengths are reset to empty or zero.
                    gcmd.CommandText = "INSERT INTO tblBuzaiK (RoomID,Syu) values(" & intRoomID & "," & intBuzaiMituNo & ")"
                    gcmd.ExecuteNonQuery()

                    gcmd.CommandText = "UPDATE tblBuzaiK SET Syu=" & intBuzaiMituNo
                    gcmd.CommandText = gcmd.CommandText & " ,HinbanB='" & Replace(gdbRDMstHinAuto("Hinban_Slave").ToString, "'", "''") & "'"
                    gcmd.CommandText = gcmd.CommandText & " ,HinName=''"
                    gcmd.CommandText = gcmd.CommandText & " ,Daisu=" & gdbRDMstHinAuto("Daisu")
                    gcmd.CommandText = gcmd.CommandText & " ,Tanka=0"
                    gcmd.CommandText = gcmd.CommandText & " ,Dlen=0"
                    gcmd.CommandText = gcmd.CommandText & " ,DlenNeed=0"
                    gcmd.CommandText = gcmd.CommandText & " WHERE RoomID=" & intRoomID & " AND Syu=" & intBuzaiMituNo

                    gcmd.ExecuteNonQuery()

                End If

                Exit Do
            Loop
        End If
        gdbRDMstHinAuto.Close()

        'SPの追加部材を読み込んだ時にPeSの追加部材に切り替えて再度読み込み
        If bolSPContinue = 1 Then
            ' Falls back once to the group 1 master on the PES connection with the same main part.
            If intSPConstinueCount = 0 Then
                bolSPContinue = 0
                intSPConstinueCount = 1
                gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
                gcmdMstHinAuto.CommandText = "select * from tblHinAddEstimate  WHERE MainPN='" & Replace(strMainPN, "'", "''") & _
                                             "' AND GroupNo=" & 1 & _
                                             " ORDER BY IPflg"
                GoTo RETEXE
            End If

            ' Restores the SP connection and clears the fallback state; this is reached only when
            ' the group's own master returned no rows.
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            bolSPContinue = 0
            intSPConstinueCount = 0
        End If

        SangyouBuzaiAdd2 = True
    End Function

End Module
