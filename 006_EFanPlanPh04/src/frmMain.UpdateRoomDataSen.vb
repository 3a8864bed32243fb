' Saves the equipment selections in the flexSelect and flexOther grids to the plan database, and
' rebuilds the records that depend on them. UpdateRoomDataSen first validates the grids and warns
' the user, returning False on blocking problems. It then writes tblRoom, replaces each row's
' tblHinban and tblBuzai records, regenerates automatic estimate parts for RoomIDs 400–499, and
' prunes stale duct records. All SQL runs through shared command/reader fields, so each reader is
' closed before its command is reused. SqlLiteralText quotes every text value embedded in SQL.
Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only after every step has run through to the phase update. The outdoor-hood
    ''' check and the local-ventilation floor/room check leave it False and write nothing to the
    ''' database. Other warnings (missing supply, cold region, range hood without inlet) are
    ''' informational only, and the save continues after them.
    ''' </summary>
    Private Function UpdateRoomDataSen() As Boolean
        ' The function-name variable is the return value, so every path that leaves before the
        ' final assignment reports False.
        UpdateRoomDataSen = False

        Dim intMaxNo As Integer
        Dim lngTanka As Integer
        Dim shtSameFlg As Short
        Dim ii As Short
        Dim TrueFalse As Boolean
        Dim i As Short
        Dim shtCdSeq As Short
        Dim shtSortFlg As Short
        Dim shtPrintKei As Short
        Dim shtPrintJuN As Short
        Dim shtUpdateMitu As Short
        Dim shtLoc As Short
        Dim strErrMsg As String = ""
        Dim shtCoolFire As Short
        Dim strFan As String
        Dim strHinBan As String
        Dim shtOutFan As Short
        Dim strFanPN As String
        Dim strWorkHinban As String
        ' The six parallel arrays hold up to 101 tblBuzai rows (indexes 0 to 100) read from one
        ' room before its parts are deleted. After capture, ii is the number of rows filled. They
        ' are reset for each grid row and reused by the flexOther pass.
        Dim strQhi(100) As String
        Dim strQhiName(100) As String
        Dim lngQhiDaisu(100) As Short
        Dim shtQhiSyu(100) As Short
        Dim lngQhiTanka(100) As Integer
        Dim intQhiOutFlg(100) As Integer
        Dim shtJ As Short
        Dim shtSosuu As Short
        Dim strKikiBaseFlg As String
        Dim shtSeq As Short
        Dim shtSeqNo As Short = 0
        Dim shtMakeFlg As Short = 0
        Dim shtFD1On3Ti As Short = 0
        Dim shtFD2On3Ti As Short = 0
        Dim shtFD1On1 As Short = 0
        Dim shtFD2On1 As Short = 0
        Dim shtGroupEnd As Short = 0
        Dim shtGroupEnd2 As Short = 0
        Dim intKikiFlg_N As Integer
        Dim strErrMsg2 As String = ""
        Dim shtIsHandIn As Short = 0
        Dim shtHandInNon As Short = 0
        Dim shtKFType As Short = 0
        Dim strFanType As String = ""
        Dim strFanPN1 As String = ""
        Dim shtAreaNo As Short
        Dim shtVentNo As Short
        Dim shtRegi As Short
        Dim shtArea As Short
        Dim strSyu As String
        Dim shtRoomID As Short
        Dim shtCall As Short
        Dim intRoomIDWork As Integer
        Dim intRoomIDSubWork As Integer
        Dim shtFound As Short
        Dim shtRy As Short
        Dim Ryoiki() As Integer
        Dim RyoikiSub() As Integer
        Dim shtIPSeqArray() As Short
        Dim shtIPRoomIDsetSub() As Short
        Dim strIPHinbanArray() As String
        Dim strIPHinNameArray() As String
        Dim shtIPDaisuArray() As Short
        Dim shtIPSyuArray() As Short
        Dim intIPTankaArray() As Integer
        Dim shtIPCount As Short
        Dim shtIPFlgSeq As Short
        Dim shtBtnNo As Short
        Dim shtSeqWork As Short
        Dim shtRoomIDPrev As Short
        Dim shtI As Short
        Dim shtRoomIDWork As Short
        Dim shtIsHin As Short
        Dim shtSetFlg As Short
        Dim shtKikiFlgWork As Short
        Dim shtDelSub As Short
        Dim shtAreaWork As Short
        Dim strSubPN As String
        Dim strSubName As String
        Dim strMain1 As String
        Dim strMain2 As String
        Dim shtKikiCrLoop As Short
        Dim shtKikiType As Short
        Dim shtHandGroup As Short
        Dim shtPrevMituMode As Short

        ' flexSelect data starts at grid row 3. A row fails the check when its outdoor-hood cell
        ' (column 26) is blank but the master record for its main part number has a non-empty
        ' HDType. The first failing row stops the scan and receives the grid cursor at column 23,
        ' so the user lands on the model that needs a hood.
        For i = 3 To flexSelect.Rows.Count - 1
            If Trim(flexSelect(i, 26)) = "" Then
                strFanPN1 = Trim(flexSelect(i, 23))
                strFanPN1 = GetMainPN(strFanPN1)
                strFanType = ""
                strFanType = ""
                If strFanPN1 <> "" Then
                    ' SqlLiteralText doubles any single quote, so a part number cannot end the
                    ' string literal early. GetMainPN may map the grid value to a different key,
                    ' and a blank result skips the lookup.
                    gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN ='" & SqlLiteralText(strFanPN1) & "'"
                    gdbRDMst = gcmdMst.ExecuteReader
                    If gdbRDMst.HasRows = False Then
                    Else
                        ' Only the first matching master row is read, because Exit Do leaves after
                        ' one record. An empty HDType counts as "no hood required".
                        Do While gdbRDMst.Read
                            strFanType = gdbRDMst("HDType").ToString
                            Exit Do
                        Loop
                    End If
                    gdbRDMst.Close()
                    If strFanType <> "" Then
                        strErrMsg = Trim(flexSelect(i, 23)) & "  " & Trim(flexSelect(i, 22))
                        flexSelect.Row = i
                        flexSelect.Col = 23
                        Exit For
                    End If
                End If
            End If
        Next
        ' flexOther is checked only when flexSelect passed, so at most one offending model is
        ' reported. Its data starts at row 1, and columns 9, 6 and 5 play the roles of
        ' flexSelect's 26, 23 and 22.
        If strErrMsg = "" Then
            For i = 1 To flexOther.Rows.Count - 1
                If Trim(flexOther(i, 9)) = "" Then
                    strFanPN1 = Trim(flexOther(i, 6))
                    strFanPN1 = GetMainPN(strFanPN1)
                    strFanType = ""
                    strFanType = ""
                    If strFanPN1 <> "" Then
                        gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN ='" & SqlLiteralText(strFanPN1) & "'"
                        gdbRDMst = gcmdMst.ExecuteReader
                        If gdbRDMst.HasRows = False Then
                        Else
                            Do While gdbRDMst.Read
                                strFanType = gdbRDMst("HDType").ToString
                                Exit Do
                            Loop
                        End If
                        gdbRDMst.Close()
                        If strFanType <> "" Then
                            strErrMsg = Trim(flexOther(i, 6)) & "  " & Trim(flexOther(i, 5))
                            flexOther.Row = i
                            flexOther.Col = 6
                            Exit For
                        End If
                    End If
                End If
            Next
        End If

        If strErrMsg <> "" Then
            ' The message says some models have no outdoor hood selected and must be set manually,
            ' followed by the part number and name. Nothing is saved on this path, so the function
            ' returns False.
            MsgBox("屋外フードが未選定の機種があります。" & vbCrLf & "手動で設定してください。" & vbCrLf & "  " & strErrMsg, MsgBoxStyle.Exclamation, "機器選定")
            strErrMsg = Trim(flexSelect(i, 23)) & "  " & Trim(flexSelect(i, 22))
        Else
            ' Every step below runs only when the outdoor-hood check passed.
            shtLoc = L_W.Location
            shtCoolFire = L_W.FireArea
            Select Case shtCoolFire
                Case 0
                    shtCoolFire = 1
                Case 2
                    shtCoolFire = 1
                Case 4
                    shtCoolFire = 1
                Case 1
                    shtCoolFire = 0
                Case 3
                    shtCoolFire = 0
                Case 5
                    shtCoolFire = 0
            End Select

            shtAreaNo = 0
            ' For each shared area from 1 to gintMaxAreaNo, three flags are collected from the
            ' flexSelect rows of that area (column 49). A value of 0 in column 49 is counted as
            ' area 1. A flag becomes 1 when IsPaipe_All_In, IsSizen_All or IsTen_In returns 1 for
            ' the row's equipment flag.
            For shtAreaNo = 1 To gintMaxAreaNo
                shtPrintKei = 0
                shtPrintJuN = 0
                shtUpdateMitu = 0

                For i = 3 To flexSelect.Rows.Count - 1
                    If shtAreaNo = CIntSafty(flexSelect(i, 49)) Or (shtAreaNo = 1 And CIntSafty(flexSelect(i, 49)) = 0) Then
                        intKikiFlg_N = GetKikiFlg_N(flexSelect(i, 23))
                        If IsPaipe_All_In(intKikiFlg_N) = 1 Then
                            shtPrintKei = 1
                        End If
                        If IsSizen_All(intKikiFlg_N) = 1 Then
                            shtPrintJuN = 1
                        End If
                        If IsTen_In(intKikiFlg_N) = 1 Then
                            shtUpdateMitu = 1
                        End If
                    End If
                Next

                ' For plan numbers 14, 15, 31, 32, 34 and 35, an area where all three flags stayed
                ' 0 gets a warning that neither a supply fan nor a natural air inlet is set. The
                ' area number is appended, for example "(共用2)" for area 2. It is only a warning;
                ' the loop and the save continue.
                If L_W.PlanNo = 14 Or L_W.PlanNo = 31 Or L_W.PlanNo = 32 Or L_W.PlanNo = 15 Or L_W.PlanNo = 34 Or L_W.PlanNo = 35 Then
                    If shtPrintKei = 0 And shtPrintJuN = 0 And shtUpdateMitu = 0 Then
                        strErrMsg2 = "給気機 または 自然給気口 が設定されていません。" & vbCrLf & "設定してください。"
                        strErrMsg2 = strErrMsg2 & "(共用" & shtAreaNo & ")"
                        Call MsgBox(strErrMsg2, MsgBoxStyle.Exclamation, My.Application.Info.Title)
                    End If
                End If
            Next

            ' Location values 0, 1 and 2 are checked against master columns T1, T2 and T3
            ' respectively; any other location skips the check. The first flexSelect row whose
            ' value in that column is not 1 stops the scan and is named in the warning. Part
            ' numbers missing from the master never trigger it.
            If shtLoc < 3 Then
                shtPrintKei = 0
                For i = 3 To flexSelect.Rows.Count - 1
                    strFanPN1 = GetMainPN(flexSelect(i, 23))
                    gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN ='" & SqlLiteralText(strFanPN1) & "'"
                    gdbRDMst = gcmdMst.ExecuteReader
                    If gdbRDMst.HasRows = False Then
                    Else
                        Do While gdbRDMst.Read
                            Select Case shtLoc
                                Case 0
                                    If gdbRDMst("T1").ToString <> 1 Then
                                        shtPrintKei = 1
                                        strErrMsg = Trim(flexSelect(i, 23)) & "  " & Trim(flexSelect(i, 22))
                                        Exit Do
                                    End If
                                Case 1
                                    If gdbRDMst("T2").ToString <> 1 Then
                                        shtPrintKei = 1
                                        strErrMsg = Trim(flexSelect(i, 23)) & "  " & Trim(flexSelect(i, 22))
                                        Exit Do
                                    End If
                                Case 2
                                    If gdbRDMst("T3").ToString <> 1 Then
                                        shtPrintKei = 1
                                        strErrMsg = Trim(flexSelect(i, 23)) & "  " & Trim(flexSelect(i, 22))
                                        Exit Do
                                    End If
                            End Select
                            ' Only the first master record per part number is examined, whichever
                            ' Case was taken.
                            Exit Do
                        Loop
                    End If
                    gdbRDMst.Close()
                    If shtPrintKei = 1 Then Exit For
                Next
                If shtPrintKei = 1 Then
                    ' The message warns that the equipment must not be used in cold regions. It is
                    ' informational and does not stop the save.
                    MsgBox("寒冷地での使用はしないで下さい。" & vbCrLf & "  " & strErrMsg, MsgBoxStyle.Exclamation, "機器選定")
                End If
            End If

            For i = 3 To flexSelect.Rows.Count - 1
                If CIntSafty(flexSelect(i, 41)) = 0 Then
                    If CDecSafty(flexSelect(i, 7)) < 0.0001 Or CDecSafty(flexSelect(i, 9)) < 0.0001 Then
                    End If
                End If
            Next
            ' This is the only validation that returns early once past the hood check. A
            ' local-ventilation row with a part number (column 6) but a blank floor (column 0) or
            ' room type (column 1) stops the save before any database write, so the function
            ' returns False.
            For i = 1 To flexOther.Rows.Count - 1
                If (Trim(flexOther(i, 0)) = "" Or Trim(flexOther(i, 1)) = "") And _
                                Trim(flexOther(i, 6)) <> "" Then
                    MsgBox("局所換気欄に 階・部屋種が設定されていないデータが有ります。" & vbCrLf & "設定してください。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                    Exit Function
                End If
            Next

            ' shtRegi records whether any row is a range exhaust ("レンジ(排気)", column 3 in
            ' flexSelect and column 2 in flexOther). shtVentNo records whether any flexOther row
            ' has 9 in column 19. Together they decide the supply-inlet reminder below.
            shtVentNo = 0
            shtRegi = 0
            For i = 1 To flexSelect.Rows.Count - 1
                If flexSelect(i, 3) = "レンジ(排気)" Then
                    shtRegi = 1
                    Exit For
                End If
            Next
            For i = 1 To flexOther.Rows.Count - 1
                If flexOther(i, 2) = "レンジ(排気)" Then
                    shtRegi = 1
                    Exit For
                End If
            Next
            For i = 1 To flexOther.Rows.Count - 1
                If flexOther(i, 19) = 9 Then
                    shtVentNo = 1
                    Exit For
                End If
            Next
            If shtRegi = 1 And shtVentNo = 0 Then
                ' The reminder asks for an effective supply inlet (natural inlet, motorised
                ' shutter and so on) when a range hood is used. It is informational only.
                Call MsgBox("レンジフードをご使用の際には、　" & vbCrLf & "換気上有効な給気口を設けてください。" & vbCrLf & "（自然給気口、給気電動シャッター等）", MsgBoxStyle.Exclamation, "機器選定")
            End If

            ' From here on, a runtime error jumps to ERR_OracleError, which resumes at the
            ' statement after the failing one. A failed query or insert is therefore skipped
            ' rather than ending the save.
            On Error GoTo ERR_OracleError
            ' Because rows come back in ascending RoomID order and every row overwrites intMaxNo,
            ' it ends holding the largest RoomID, or 0 for an empty table. For example, IDs 1, 2
            ' and 7 leave 7, so the next new room becomes 8. The counter is shared by both grids,
            ' so their IDs never collide within one save.
            gcmd.CommandText = "SELECT * FROM tblRoom ORDER BY RoomID ASC;"
            gdbRD = gcmd.ExecuteReader
            If gdbRD.HasRows = False Then
                intMaxNo = 0
            Else
                Do While gdbRD.Read
                    intMaxNo = gdbRD("RoomID")
                Loop
            End If
            gdbRD.Close()

            shtArea = 0
            ' shtArea is LocationCodeNew plus one, read from the first tblBukken row only; it
            ' stays 0 when the table is empty. For example, code 3 gives area 4. The value later
            ' filters automatic estimate items by area.
            gcmd.CommandText = "select * from tblBukken"
            gdbRD = gcmd.ExecuteReader()
            If gdbRD.HasRows = False Then
            Else
                Do While gdbRD.Read
                    shtArea = CIntSafty(gdbRD("LocationCodeNew").ToString)
                    shtArea += 1
                    Exit Do
                Loop
            End If
            gdbRD.Close()

            shtCdSeq = 0
            ' Only main rows are written here (column 41 = 0), and only those with both column 1
            ' and column 2 filled. Column 10 holds the RoomID, and 0 means "new". A new room gets
            ' the next ID, which is written back into the grid so every later step uses the same
            ' key. Column 36 defaults to 8 when empty or 0.
            For i = 3 To flexSelect.Rows.Count - 1
                If CLngSafty(flexSelect(i, 41)) = 0 Then
                    If Trim(flexSelect(i, 1)) = "" Or Trim(flexSelect(i, 2)) = "" Then
                    Else
                        If CLngSafty(flexSelect(i, 10)) = 0 Then
                            intMaxNo = intMaxNo + 1
                            flexSelect.SetData(i, 10, CStr(intMaxNo))
                            If CLngSafty(flexSelect(i, 36)) = 0 Then
                                flexSelect.SetData(i, 36, CStr(8))
                            End If
                            ' The insert lists values by position without column names, so their
                            ' order must follow tblRoom's column layout. The second value is the
                            ' row's display sequence (grid row minus 2, so row 3 gives 1), and the
                            ' floor text from column 1 is repeated as the last value.
                            gcmd.CommandText = "insert into tblRoom values(" & CStr(flexSelect(i, 36)) & "," & i - 2 & ",'" & SqlLiteralText(flexSelect(i, 1)) & "'," & "'" & SqlLiteralText(flexSelect(i, 2)) & "'," _
                                & CDecSafty(flexSelect(i, 8)) & "," & "'" & SqlLiteralText(flexSelect(i, 3)) & "'," _
                                & CDecSafty(flexSelect(i, 4)) & "," _
                                & CDecSafty(flexSelect(i, 5)) & "," _
                                & CDecSafty(flexSelect(i, 6)) & "," _
                                & CDecSafty(flexSelect(i, 7)) & "," _
                                & CDecSafty(flexSelect(i, 9)) & "," _
                                & CLngSafty(flexSelect(i, 10)) & "," _
                                & CDecSafty(flexSelect(i, 11)) & "," _
                                & CIntSafty(flexSelect(i, 12)) & "," _
                                & CDecSafty(flexSelect(i, 13)) & "," _
                                & "0" & "," & "1" & "," & "0" & "," & "0" & "," & "0" & "," & "0" & "," & "0" & "," & "0" & "," & "0" & "," _
                                & "'" & SqlLiteralText(flexSelect(i, 1)) & "'" & ")"
                            shtSosuu = gcmd.ExecuteNonQuery()
                            ' shtCdSeq keeps the sequence of the last processed main row. The new
                            ' flexOther rooms below start from it and increment it after each
                            ' insert.
                            shtCdSeq = i - 2
                        Else
                            gcmd.CommandText = "Update tblRoom  SET RoomName='" & SqlLiteralText(flexSelect(i, 2)) & "'," _
                                & " KikiType_0=1" _
                                & " WHERE RoomID=" & CLngSafty(flexSelect(i, 10))
                            shtCdSeq = i - 2
                        End If
                    End If
                End If
            Next

            ' flexOther rows whose floor, room type, part number and part name (columns 0, 1, 6,
            ' 5) are all blank are skipped here and in the rewrite loop below. New rooms get the
            ' next shared ID in column 15 and are inserted with 9 as the first value, whereas
            ' flexSelect rooms use column 36.
            For i = 1 To flexOther.Rows.Count - 1
                If Trim(flexOther(i, 0)) = "" And Trim(flexOther(i, 1)) = "" And Trim(flexOther(i, 6)) = "" And Trim(flexOther(i, 5)) = "" Then
                Else
                    If CLngSafty(flexOther(i, 15)) = 0 Then
                        intMaxNo = intMaxNo + 1
                        flexOther.SetData(i, 15, CStr(intMaxNo))
                        gcmd.CommandText = "insert into tblRoom values(9," & shtCdSeq _
                             & ",'" & SqlLiteralText(flexOther(i, 0)) & "'," _
                             & "'" & SqlLiteralText(flexOther(i, 1)) & "'," _
                             & "0" & "," _
                             & "'" & " " & "'," _
                             & "0" & "," _
                             & "0" & "," _
                             & "0" & "," _
                             & "0" & "," _
                             & "0" & "," _
                             & CLngSafty(flexOther(i, 15)) & "," _
                             & "0" & "," _
                             & "0" & "," _
                             & "0" & "," _
                             & "0" & "," _
                             & "0" & "," _
                             & "1" & "," _
                             & "0" & "," _
                             & "0" & "," _
                             & "0" & "," _
                             & "0" & "," _
                             & "0" & "," _
                             & "0" & "," _
                             & "'" & SqlLiteralText(flexOther(i, 0)) & "'" _
                             & ")"
                        shtSosuu = gcmd.ExecuteNonQuery()
                        shtCdSeq = shtCdSeq + 1
                    Else
                        ' An existing room keeps its current name when column 25 is 1 and the
                        ' flexSelect row with the same RoomID has 6 in column 45. Otherwise its
                        ' name is updated and KikiType_1 is set to 1.
                        shtSetFlg = 0
                        If flexOther(i, 25) = 1 Then
                            For shtJ = 3 To flexSelect.Rows.Count - 1
                                If flexSelect(shtJ, 10) = flexOther(i, 15) Then
                                    If flexSelect(shtJ, 45) = 6 Then
                                        shtSetFlg = 1
                                        Exit For
                                    End If
                                End If
                            Next
                        End If
                        If shtSetFlg = 1 Then
                        Else
                            gcmd.CommandText = "Update tblRoom  SET RoomName='" & SqlLiteralText(flexOther(i, 1)) & "'," _
                                & " KikiType_1=1" _
                                & " WHERE RoomID=" & CLngSafty(flexOther(i, 15))
                            shtSosuu = gcmd.ExecuteNonQuery()
                            shtCdSeq = i - 2
                        End If
                    End If
                End If
            Next
            ' Blank part number and name cells become "#". This way every flexSelect row produces
            ' a tblHinban record with a non-empty part number, and the unchanged-part comparison
            ' below never matches on an empty value.
            For i = 3 To flexSelect.Rows.Count - 1
                If Trim(flexSelect(i, 23)) = "" Then
                    flexSelect.SetData(i, 23, "#")
                    flexSelect.SetData(i, 22, "#")
                End If
            Next
            ' The hand-input state is captured before any tblBuzai rows are deleted. It is
            ' compared with the state after the rebuild to decide on the reminder near the end.
            shtIsHandIn = IsHandInDataNon()
            ' Sub rows (column 41 non-zero) with no RoomID inherit column 10 from the row above. A
            ' blank column 36 is copied the same way for any row. This relies on sub rows sitting
            ' directly below their main row: for example, row 5 under a main row 4 with RoomID 12
            ' becomes RoomID 12 as well.
            For i = 3 To flexSelect.Rows.Count - 1
                If Trim(flexSelect(i, 10)) = "" Then
                    If CLngSafty(flexSelect(i, 41)) <> 0 Then
                        flexSelect.SetData(i, 10, flexSelect(i - 1, 10))
                    End If
                    If Trim(flexSelect(i, 36)) = "" Then
                        flexSelect.SetData(i, 36, flexSelect(i - 1, 36))
                    End If
                End If
                ' The stored part number for this room and sub number is read before deletion; if
                ' several rows match, the last one read wins. shtSameFlg becomes 1 only when the
                ' grid still holds the same part. In that case the existing tblBuzai parts are
                ' captured and some of them are restored after the rebuild.
                gcmd.CommandText = "Select Hinban from tblHinban WHERE RoomID=" & CLngSafty(flexSelect(i, 10)) & " AND RoomIDSub=" & CIntSafty(flexSelect(i, 41)) & " AND KikiType=0"
                gdbRD = gcmd.ExecuteReader
                strWorkHinban = ""
                If gdbRD.HasRows = False Then
                    strWorkHinban = ""
                Else
                    Do While gdbRD.Read
                        strWorkHinban = gdbRD("Hinban").ToString
                    Loop
                End If
                gdbRD.Close()

                If Trim(flexSelect(i, 23)) = strWorkHinban Then
                    shtSameFlg = 1
                Else
                    shtSameFlg = 0
                End If
                ' The tblHinban record is replaced rather than updated: it is deleted here and
                ' inserted again below from the current grid values.
                gcmd.CommandText = "DELETE FROM tblHinban WHERE RoomID=" & CLngSafty(flexSelect(i, 10)) & " AND RoomIDSub=" & CIntSafty(flexSelect(i, 41)) & " AND KikiType=0"
                shtSosuu = gcmd.ExecuteNonQuery()

                ' The text in column 20 selects the sort flag stored with the record: "個別" gives
                ' 1, "共用室" gives 2, and anything else gives 0.
                strKikiBaseFlg = flexSelect(i, 20)
                Select Case strKikiBaseFlg
                    Case "個別"
                        shtSortFlg = 1
                    Case "共用室"
                        shtSortFlg = 2
                    Case Else
                        shtSortFlg = 0
                End Select

                ' A DBNull in column 34 is replaced by 0 in the grid itself, before it is
                ' converted for the insert.
                If IsDBNull(flexSelect(i, 34)) Then
                    flexSelect(i, 34) = 0
                End If
                If IsDBNull(flexSelect(i, 43)) Then
                End If
                ' Both module-level values are cleared for each row. mintAddEstimateFlg is set to
                ' 1 again immediately before each UpdateEstimate call below.
                mintAddEstimateFlg = 0
                mintBuzaiAddNo = 0
                ' Both inserts are positional and must follow tblHinban's column order. When
                ' column 40 is 100, column 17 goes in the sixth slot followed by a literal 0, and
                ' a 0 replaces column 17's later slot. For any other value, the sixth and seventh
                ' slots take columns 16 and 18, and column 17 goes after the column 3 text.
                Select Case CIntSafty(flexSelect(i, 40))
                    Case 100
                        gcmd.CommandText = "insert into tblHinban values(" & CStr(flexSelect(i, 36)) & "," & CLngSafty(flexSelect(i, 10)) & "," & CDecSafty(flexSelect(i, 11)) & "," & CDecSafty(flexSelect(i, 14)) & "," & CDecSafty(flexSelect(i, 15)) & "," & CDecSafty(flexSelect(i, 17)) & ",0,'" _
                            & SqlLiteralText(flexSelect(i, 23)) & "'," & "'" & SqlLiteralText(flexSelect(i, 22)) & "'," _
                            & CDecSafty(flexSelect(i, 24)) & "," & CDecSafty(flexSelect(i, 32)) & "," & CDecSafty(flexSelect(i, 33)) & "," & CDecSafty(flexSelect(i, 34)) & "," & CDecSafty(flexSelect(i, 35)) & "," _
                            & CLngSafty(flexSelect(i, 37)) & "," & CLngSafty(flexSelect(i, 40)) & "," & shtSortFlg & "," _
                            & CIntSafty(flexSelect(i, 41)) & "," & "'" & SqlLiteralText(flexSelect(i, 3)) & "'," & "0" & "," _
                            & CLngSafty(flexSelect(i, 42)) & "," & "0" & "," & "'" & SqlLiteralText(flexSelect(i, 43)) & "'," _
                            & CIntSafty(flexSelect(i, 48)) & "," _
                            & CIntSafty(flexSelect(i, 50)) & "," & "'" & SqlLiteralText(flexSelect(i, 51)) & "'" & ")"
                    Case Else
                        gcmd.CommandText = "insert into tblHinban values(" & CStr(flexSelect(i, 36)) & "," & CLngSafty(flexSelect(i, 10)) & "," & CDecSafty(flexSelect(i, 11)) & "," & CDecSafty(flexSelect(i, 14)) & "," & CDecSafty(flexSelect(i, 15)) & "," & CDecSafty(flexSelect(i, 16)) & "," & CDecSafty(flexSelect(i, 18)) & ",'" _
                            & SqlLiteralText(flexSelect(i, 23)) & "'," & "'" & SqlLiteralText(flexSelect(i, 22)) & "'," _
                            & CDecSafty(flexSelect(i, 24)) & "," & CDecSafty(flexSelect(i, 32)) & "," & CDecSafty(flexSelect(i, 33)) & "," & CDecSafty(flexSelect(i, 34)) & "," & CDecSafty(flexSelect(i, 35)) & "," _
                            & CLngSafty(flexSelect(i, 37)) & "," & CLngSafty(flexSelect(i, 40)) & "," & shtSortFlg & "," _
                            & CIntSafty(flexSelect(i, 41)) & "," & "'" & SqlLiteralText(flexSelect(i, 3)) & "'," _
                            & CDecSafty(flexSelect(i, 17)) & "," & "0" & "," _
                            & CLngSafty(flexSelect(i, 42)) & "," & "0" & "," & "'" & SqlLiteralText(flexSelect(i, 43)) & "'," _
                            & CIntSafty(flexSelect(i, 48)) & "," _
                            & CIntSafty(flexSelect(i, 50)) & "," & "'" & SqlLiteralText(flexSelect(i, 51)) & "'" & ")"
                End Select
                shtSosuu = gcmd.ExecuteNonQuery()

                ' The capture arrays are cleared for every grid row, so parts from one room can
                ' never be restored into another. ii is reset to 0 and becomes the capture count.
                For ii = 0 To 100
                    strQhi(ii) = ""
                    strQhiName(ii) = ""
                    lngQhiDaisu(ii) = 0
                    shtQhiSyu(ii) = 0
                    lngQhiTanka(ii) = 0
                    intQhiOutFlg(ii) = 0
                Next
                ii = 0
                ' Existing parts are captured only when the part number is unchanged. Rows with
                ' Syu 10 or 11 are not captured; Syu 11 is rebuilt from column 54 below. A blank
                ' HinbanB or HinName leaves "" in its slot.
                If shtSameFlg = 1 Then
                    gcmd.CommandText = "select * from tblBuzai WHERE RoomID=" & CLngSafty(flexSelect(i, 10)) & " AND RoomIDSub=" & CIntSafty(flexSelect(i, 41)) & " AND KikiType=0"
                    gdbRD = gcmd.ExecuteReader
                    If gdbRD.HasRows = False Then
                    Else
                        Do While gdbRD.Read
                            If CIntSafty(gdbRD("Syu").ToString) = 10 Then Continue Do
                            If CIntSafty(gdbRD("Syu").ToString) = 11 Then Continue Do
                            If Trim(gdbRD("HinbanB").ToString) <> "" Then
                                strQhi(ii) = gdbRD("HinbanB").ToString
                            End If
                            If Trim(gdbRD("HinName").ToString) <> "" Then
                                strQhiName(ii) = gdbRD("HinName").ToString
                            End If
                            lngQhiDaisu(ii) = CShort(gdbRD("Daisu"))
                            shtQhiSyu(ii) = CShort(gdbRD("Syu"))
                            lngQhiTanka(ii) = CInt(gdbRD("Tanka"))
                            intQhiOutFlg(ii) = CIntSafty(gdbRD("Out_Flg").ToString)
                            ii = ii + 1
                        Loop
                    End If
                    gdbRD.Close()
                End If
                ' Every part row of this room, sub number and KikiType 0 is deleted. The rows are
                ' then rebuilt from the grid columns, from UpdateEstimate, and from the captured
                ' arrays.
                gcmd.CommandText = "DELETE FROM tblBuzai WHERE RoomID=" & CLngSafty(flexSelect(i, 10)) & " AND RoomIDSub=" & CIntSafty(flexSelect(i, 41)) & " AND KikiType=0"
                shtSosuu = gcmd.ExecuteNonQuery()
                ' The column 26 part is inserted with Syu 1, quantity from column 27, price from
                ' column 38 and a final value from column 56. UpdateEstimate then gets the part,
                ' the room keys, the quantity, the unchanged flag and the captured arrays with
                ' their count.
                If Trim(flexSelect(i, 26)) <> "" Then
                    shtOutFan = CIntSafty(flexSelect(i, 27))
                    strFan = Trim(flexSelect(i, 26))
                    If shtSameFlg = 1 Then
                        For shtJ = 0 To ii
                            If Trim(strQhi(shtJ)) = strFan Then
                                If intQhiOutFlg(shtJ) = 1 Then
                                End If
                                Exit For
                            End If
                        Next
                    End If
                    gcmd.CommandText = "insert into tblBuzai values(" & CLngSafty(flexSelect(i, 10)) & ",1,'" & SqlLiteralText(flexSelect(i, 26)) & "'," & "'" & SqlLiteralText(flexSelect(i, 25)) & "'," & shtOutFan & "," & CLngSafty(flexSelect(i, 38)) & "," & CIntSafty(flexSelect(i, 41)) & "," & "0" & "," & CIntSafty(flexSelect(i, 56)) & ")"
                    shtSosuu = gcmd.ExecuteNonQuery()
                    mintAddEstimateFlg = 1
                    UpdateEstimate(flexSelect(i, 26), CLngSafty(flexSelect(i, 10)), CIntSafty(flexSelect(i, 41)), CIntSafty(flexSelect(i, 27)), shtSameFlg, ii, strQhi, lngQhiDaisu, 0)
                    ' Captured rows with Syu 50 or above 100 are put back unless an identical row
                    ' (room, Syu, HinbanB, sub, KikiType 0, Out_Flg 0) already exists. This block
                    ' runs after each UpdateEstimate call, so the existence check stops a second
                    ' or third copy. The loop reaches index ii, which is an empty slot with Syu 0,
                    ' and the Syu test skips it.
                    If shtSameFlg = 1 Then
                        shtRoomID = CLngSafty(flexSelect(i, 10))
                        shtCall = CIntSafty(flexSelect(i, 41))
                        For shtJ = 0 To ii
                            If shtQhiSyu(shtJ) = 50 Or shtQhiSyu(shtJ) > 100 Then
                                strSyu = CStr(shtQhiSyu(shtJ))
                                If Trim(strQhi(shtJ)) = "" Then
                                    ' A blank captured part number is stored as "." so that both
                                    ' the lookup and the insert use a non-empty HinbanB.
                                    strFan = "."
                                Else
                                    strFan = Trim(strQhi(shtJ))
                                End If
                                strFanPN = Trim(strQhiName(shtJ))
                                shtOutFan = lngQhiDaisu(shtJ)
                                lngTanka = lngQhiTanka(shtJ)
                                shtIsHin = 0
                                gcmd.CommandText = "select * from tblBuzai WHERE RoomID=" & shtRoomID & " AND Syu=" & strSyu & " AND HinbanB='" & SqlLiteralText(strFan) & "' AND RoomIDSub=" & shtCall & " AND KikiType=0 AND Out_Flg=0"
                                gdbRD = gcmd.ExecuteReader
                                If gdbRD.HasRows = False Then
                                    shtIsHin = 0
                                Else
                                    shtIsHin = 1
                                End If
                                gdbRD.Close()
                                If shtIsHin = 1 Then
                                Else
                                    gcmd.CommandText = "insert into tblBuzai values(" & shtRoomID & "," & strSyu & ",'" & SqlLiteralText(strFan) & "','" & SqlLiteralText(strFanPN) & "'," & shtOutFan & "," & lngTanka & "," & shtCall & ",0,0)"
                                    shtSosuu = gcmd.ExecuteNonQuery()
                                End If
                            End If
                        Next
                    End If
                End If
                ' The column 30 part follows the same pattern as column 26, but with Syu 2,
                ' quantity from column 31, price from column 39 and a final value from column 57.
                If Trim(flexSelect(i, 30)) <> "" Then
                    shtOutFan = CIntSafty(flexSelect(i, 31))
                    strFan = Trim(flexSelect(i, 30))
                    gcmd.CommandText = "insert into tblBuzai values(" & CLngSafty(flexSelect(i, 10)) & ",2,'" & SqlLiteralText(flexSelect(i, 30)) & "'," & "'" & SqlLiteralText(flexSelect(i, 29)) & "'," & shtOutFan & "," & CLngSafty(flexSelect(i, 39)) & "," & CIntSafty(flexSelect(i, 41)) & "," & "0" & "," & CIntSafty(flexSelect(i, 57)) & ")"
                    shtSosuu = gcmd.ExecuteNonQuery()
                    mintAddEstimateFlg = 1
                    UpdateEstimate(flexSelect(i, 30), CLngSafty(flexSelect(i, 10)), CIntSafty(flexSelect(i, 41)), CIntSafty(flexSelect(i, 31)), shtSameFlg, ii, strQhi, lngQhiDaisu, 0)
                    If shtSameFlg = 1 Then
                        shtRoomID = CLngSafty(flexSelect(i, 10))
                        shtCall = CIntSafty(flexSelect(i, 41))
                        For shtJ = 0 To ii
                            If shtQhiSyu(shtJ) = 50 Or shtQhiSyu(shtJ) > 100 Then
                                strSyu = CStr(shtQhiSyu(shtJ))
                                If Trim(strQhi(shtJ)) = "" Then
                                    strFan = "."
                                Else
                                    strFan = Trim(strQhi(shtJ))
                                End If
                                strFanPN = Trim(strQhiName(shtJ))
                                shtOutFan = lngQhiDaisu(shtJ)
                                lngTanka = lngQhiTanka(shtJ)
                                shtIsHin = 0
                                gcmd.CommandText = "select * from tblBuzai WHERE RoomID=" & shtRoomID & " AND Syu=" & strSyu & " AND HinbanB='" & SqlLiteralText(strFan) & "' AND RoomIDSub=" & shtCall & " AND KikiType=0 AND Out_Flg=0"
                                gdbRD = gcmd.ExecuteReader
                                If gdbRD.HasRows = False Then
                                    shtIsHin = 0
                                Else
                                    shtIsHin = 1
                                End If
                                gdbRD.Close()
                                If shtIsHin = 1 Then
                                Else
                                    gcmd.CommandText = "insert into tblBuzai values(" & shtRoomID & "," & strSyu & ",'" & SqlLiteralText(strFan) & "','" & SqlLiteralText(strFanPN) & "'," & shtOutFan & "," & lngTanka & "," & shtCall & ",0,0)"
                                    shtSosuu = gcmd.ExecuteNonQuery()
                                End If
                            End If
                        Next
                    End If
                End If

                ' The column 54 sub-part is added only when the row's main part is one for which
                ' IsSizen_Ten returns 1. It is stored with Syu 11 and the main quantity from
                ' column 24. Its name and price are the variables passed to SetHinmeiTanka; the
                ' name starts empty.
                If Trim(flexSelect(i, 54)) <> "" Then
                    If IsSizen_Ten(GetKikiFlg_N(Trim(flexSelect(i, 23)))) = 1 Then
                        shtOutFan = CIntSafty(flexSelect(i, 24))
                        strSubPN = Trim(flexSelect(i, 54))
                        strSubName = ""
                        Call SetHinmeiTanka(strSubPN, lngTanka, strSubName)

                        gcmd.CommandText = _
                            "insert into tblBuzai values(" _
                            & CLngSafty(flexSelect(i, 10)) _
                            & ",11,'" & SqlLiteralText(strSubPN) & "','" & SqlLiteralText(strSubName) & "'," _
                            & shtOutFan & "," & lngTanka & "," _
                            & CIntSafty(flexSelect(i, 41)) _
                            & ",0,0)"
                        shtSosuu = gcmd.ExecuteNonQuery()
                    End If
                End If
                ' Column 42 values 1 and 101 choose UpdateGrilforDuctMulti; every other value uses
                ' UpdateGrilforINI with the main part number and KikiType 0.
                If CLngSafty(flexSelect(i, 42)) = 1 Or _
                          CLngSafty(flexSelect(i, 42)) = 101 Then
                    Call UpdateGrilforDuctMulti(CLngSafty(flexSelect(i, 10)), CIntSafty(flexSelect(i, 24)), CIntSafty(flexSelect(i, 41)))
                Else
                    Call UpdateGrilforINI(Trim(flexSelect(i, 23)), CLngSafty(flexSelect(i, 10)), CIntSafty(flexSelect(i, 24)), CIntSafty(flexSelect(i, 41)), 0)
                End If

                ' Rows with 23 or 24 in column 40 also get a duct part. If column 42 is below 9,
                ' the fixed number 1000101 is used. Otherwise column 42's number is used as text,
                ' and Trim removes the leading space that Str adds to positive numbers: for
                ' example, 2500 becomes "2500".
                If CIntSafty(flexSelect(i, 40)) = 23 Or CIntSafty(flexSelect(i, 40)) = 24 Then
                    If CLngSafty(flexSelect(i, 42)) < 9 Then
                        strHinBan = CStr(1000101)
                    Else
                        strHinBan = Trim(Str(CDbl(flexSelect(i, 42))))
                    End If
                    Call UpdateQhiDuct(strHinBan, CLngSafty(flexSelect(i, 10)), CIntSafty(flexSelect(i, 24)), CIntSafty(flexSelect(i, 41)), 0)
                End If

                If InStr(flexSelect(i, 23), "28US") > 0 Then
                End If
                mintAddEstimateFlg = 1
                ' The main part's UpdateEstimate call runs last, after the hood, second fan,
                ' sub-part, grille and duct rows, and the captured rows are restored once more
                ' after it.
                UpdateEstimate(flexSelect(i, 23), CLngSafty(flexSelect(i, 10)), CIntSafty(flexSelect(i, 41)), CIntSafty(flexSelect(i, 24)), shtSameFlg, ii, strQhi, lngQhiDaisu, 0)
                If shtSameFlg = 1 Then
                    shtRoomID = CLngSafty(flexSelect(i, 10))
                    shtCall = CIntSafty(flexSelect(i, 41))
                    For shtJ = 0 To ii
                        If shtQhiSyu(shtJ) = 50 Or shtQhiSyu(shtJ) > 100 Then
                            strSyu = CStr(shtQhiSyu(shtJ))
                            If Trim(strQhi(shtJ)) = "" Then
                                strFan = "."
                            Else
                                strFan = Trim(strQhi(shtJ))
                            End If
                            strFanPN = Trim(strQhiName(shtJ))
                            shtOutFan = lngQhiDaisu(shtJ)
                            lngTanka = lngQhiTanka(shtJ)
                            shtIsHin = 0
                            gcmd.CommandText = "select * from tblBuzai WHERE RoomID=" & shtRoomID & " AND Syu=" & strSyu & " AND HinbanB='" & SqlLiteralText(strFan) & "' AND RoomIDSub=" & shtCall & " AND KikiType=0 AND Out_Flg=0"
                            gdbRD = gcmd.ExecuteReader
                            If gdbRD.HasRows = False Then
                                shtIsHin = 0
                            Else
                                shtIsHin = 1
                            End If
                            gdbRD.Close()
                            If shtIsHin = 1 Then
                            Else
                                gcmd.CommandText = "insert into tblBuzai values(" & shtRoomID & "," & strSyu & ",'" & SqlLiteralText(strFan) & "','" & SqlLiteralText(strFanPN) & "'," & shtOutFan & "," & lngTanka & "," & shtCall & ",0,0)"
                                shtSosuu = gcmd.ExecuteNonQuery()
                            End If
                        End If
                    Next
                End If
            Next

            ' This pass removes tblHinban KikiType 0 records whose RoomID and sub number no longer
            ' appear on any flexSelect row. Keys are collected while the reader is open, and the
            ' deletes run only after it is closed, because gcmd cannot run another statement while
            ' its reader is still open. At most 101 keys fit into the arrays.
            ReDim Ryoiki(100)
            ReDim RyoikiSub(100)
            shtRy = 0
            gcmd.CommandText = "SELECT * FROM tblHinban WHERE KikiType=0 ORDER BY RoomID,RoomIDSub"
            gdbRD = gcmd.ExecuteReader
            If gdbRD.HasRows = False Then
            Else
                Do While gdbRD.Read
                    intRoomIDWork = CInt(gdbRD("RoomID"))
                    intRoomIDSubWork = CInt(gdbRD("RoomIDSub"))
                    shtFound = 0
                    For i = 3 To flexSelect.Rows.Count - 1
                        If CLngSafty(flexSelect(i, 10)) = intRoomIDWork Then
                            If CLngSafty(flexSelect(i, 41)) = intRoomIDSubWork Then
                                shtFound = 1
                                Exit For
                            End If
                        End If
                    Next
                    If shtFound = 0 Then
                        Ryoiki(shtRy) = intRoomIDWork
                        RyoikiSub(shtRy) = intRoomIDSubWork
                        shtRy = shtRy + 1
                    End If
                Loop
            End If
            gdbRD.Close()
            For i = 0 To shtRy - 1
                gcmd.CommandText = "delete from tblHinban WHERE RoomID=" & Ryoiki(i) & " AND RoomIDSub=" & RyoikiSub(i) & " AND KikiType=0"
                shtSosuu = gcmd.ExecuteNonQuery()
            Next
            shtRy = 0
            ' The same pruning runs for KikiType 1 against flexOther, matched on column 15
            ' (RoomID) and column 24 (sub number). It reuses the arrays from index 0.
            gcmd.CommandText = "SELECT * FROM tblHinban WHERE KikiType=1 ORDER BY RoomID,RoomIDSub"
            gdbRD = gcmd.ExecuteReader
            If gdbRD.HasRows = False Then
            Else
                Do While gdbRD.Read
                    intRoomIDWork = CInt(gdbRD("RoomID"))
                    intRoomIDSubWork = CInt(gdbRD("RoomIDSub"))
                    shtFound = 0
                    For i = 1 To flexOther.Rows.Count - 1
                        If CLngSafty(flexOther(i, 15)) = intRoomIDWork Then
                            If CLngSafty(flexOther(i, 24)) = intRoomIDSubWork Then
                                shtFound = 1
                                Exit For
                            End If
                        End If
                    Next
                    If shtFound = 0 Then
                        Ryoiki(shtRy) = intRoomIDWork
                        RyoikiSub(shtRy) = intRoomIDSubWork
                        shtRy = shtRy + 1
                    End If
                Loop
            End If
            gdbRD.Close()
            For i = 0 To shtRy - 1
                gcmd.CommandText = "delete from tblHinban WHERE RoomID=" & Ryoiki(i) & " AND RoomIDSub=" & RyoikiSub(i) & " AND KikiType=1"
                shtSosuu = gcmd.ExecuteNonQuery()
            Next

            ' This rewrites each non-blank flexOther row with the same delete, insert, capture and
            ' restore pattern as the flexSelect loop, but with KikiType 1. A blank part number
            ' becomes "#", and a row still without a RoomID takes the next shared ID.
            For i = 1 To flexOther.Rows.Count - 1
                If Trim(flexOther(i, 0)) = "" And Trim(flexOther(i, 1)) = "" And Trim(flexOther(i, 6)) = "" And Trim(flexOther(i, 5)) = "" Then
                Else
                    If Trim(flexOther(i, 6)) = "" Then
                        flexOther.SetData(i, 6, "#")
                        flexOther.SetData(i, 5, "#")
                    End If
                    If CLngSafty(flexOther(i, 15)) = 0 Then
                        intMaxNo = intMaxNo + 1
                        flexOther.SetData(i, 15, CStr(intMaxNo))
                    End If
                    shtKikiFlgWork = 0
                    ' Only the first stored record is read. It supplies both the part number for
                    ' the unchanged check and the stored KikiFlg used just below.
                    gcmd.CommandText = "Select * from tblHinban where RoomID=" & CLngSafty(flexOther(i, 15)) & " AND RoomIDSub=" & CLngSafty(flexOther(i, 24)) & " AND KikiType=1"
                    gdbRD = gcmd.ExecuteReader
                    strWorkHinban = ""
                    If gdbRD.HasRows = False Then
                        strWorkHinban = ""
                        shtKikiFlgWork = 0
                    Else
                        Do While gdbRD.Read
                            strWorkHinban = gdbRD("Hinban").ToString
                            shtKikiFlgWork = CIntSafty(gdbRD("KikiFlg").ToString)
                            Exit Do
                        Loop
                    End If
                    gdbRD.Close()
                    If Trim(flexOther(i, 6)) = strWorkHinban Then
                        shtSameFlg = 1
                    Else
                        shtSameFlg = 0
                    End If
                    shtDelSub = 0
                    ' For a main row (sub 0) whose stored KikiFlg is 8, sub row 1 is checked as
                    ' well; when that sub row's KikiFlg is 9 it is deleted too. For example,
                    ' RoomID 20 stored with flag 8 and sub row 1 with flag 9 loses both records
                    ' before the main row is inserted again.
                    If flexOther(i, 24) = 0 Then
                        If shtKikiFlgWork = 8 Then
                            gcmd.CommandText = "Select * from tblHinban where RoomID=" & CLngSafty(flexOther(i, 15)) & " AND RoomIDSub=1 AND KikiType=1"
                            gdbRD = gcmd.ExecuteReader
                            If gdbRD.HasRows = False Then
                            Else
                                Do While gdbRD.Read
                                    If gdbRD("KikiFlg").ToString = 9 Then
                                        shtDelSub = 1
                                    End If
                                    Exit Do
                                Loop
                            End If
                            gdbRD.Close()
                        End If
                    End If
                    If shtDelSub = 1 Then
                        gcmd.CommandText = "delete from tblHinban where RoomID=" & CLngSafty(flexOther(i, 15)) & " AND RoomIDSub=1 AND KikiType=1"
                        shtSosuu = gcmd.ExecuteNonQuery()
                    End If
                    gcmd.CommandText = "delete from tblHinban where RoomID=" & CLngSafty(flexOther(i, 15)) & " AND RoomIDSub=" & CLngSafty(flexOther(i, 24)) & " AND KikiType=1"
                    shtSosuu = gcmd.ExecuteNonQuery()
                    mintAddEstimateFlg = 0
                    mintBuzaiAddNo = 0
                    ' The insert is positional like the flexSelect one. The first value is 9, and
                    ' columns 7, 16, 19, 24, 23 and 29 fill the grid-driven slots, while the
                    ' remaining slots are literal zeros, blanks or 1.
                    gcmd.CommandText = "insert into tblHinban values(9," & CLngSafty(flexOther(i, 15)) & ",0,0,0,0,0,'" _
                        & SqlLiteralText(flexOther(i, 6)) & "'," & "'" & SqlLiteralText(flexOther(i, 5)) & "'," _
                        & CDecSafty(flexOther(i, 7)) & "," & "0" & "," & "0" & "," & "0" & "," & "0" & "," _
                        & CDecSafty(flexOther(i, 16)) & "," _
                        & CDecSafty(flexOther(i, 19)) & "," & "0" & "," _
                        & CLngSafty(flexOther(i, 24)) & "," & "' '" & "," & "0" & "," & "0" & "," _
                        & CDecSafty(flexOther(i, 23)) & "," & "1" & "," & "' '" & "," _
                        & CIntSafty(flexOther(i, 29)) & "," & "0" & "," & "' '" & ")"
                    shtSosuu = gcmd.ExecuteNonQuery()
                    For ii = 0 To 100
                        strQhi(ii) = ""
                        strQhiName(ii) = ""
                        lngQhiDaisu(ii) = 0
                        shtQhiSyu(ii) = 0
                        lngQhiTanka(ii) = 0
                        intQhiOutFlg(ii) = 0
                    Next
                    ii = 0
                    ' Unlike the KikiType 0 capture, this one keeps rows of every Syu, including
                    ' 10 and 11.
                    If shtSameFlg = 1 Then
                        gcmd.CommandText = "select * from tblBuzai where RoomID=" & CLngSafty(flexOther(i, 15)) & " AND RoomIDSub=" & CLngSafty(flexOther(i, 24)) & " AND KikiType=1"
                        gdbRD = gcmd.ExecuteReader
                        If gdbRD.HasRows = False Then
                        Else
                            Do While gdbRD.Read
                                If Trim(gdbRD("HinbanB").ToString) <> "" Then
                                    strQhi(ii) = gdbRD("HinbanB").ToString
                                End If
                                If Trim(gdbRD("HinName").ToString) <> "" Then
                                    strQhiName(ii) = gdbRD("HinName").ToString
                                End If
                                lngQhiDaisu(ii) = CShort(gdbRD("Daisu"))
                                shtQhiSyu(ii) = CShort(gdbRD("Syu"))
                                lngQhiTanka(ii) = CInt(gdbRD("Tanka"))
                                intQhiOutFlg(ii) = CIntSafty(gdbRD("Out_Flg").ToString)
                                ii = ii + 1
                            Loop
                        End If
                        gdbRD.Close()
                    End If
                    gcmd.CommandText = "delete from tblBuzai where RoomID = " & CLngSafty(flexOther(i, 15)) & " AND RoomIDSub=" & CLngSafty(flexOther(i, 24)) & " AND KikiType=1"
                    shtSosuu = gcmd.ExecuteNonQuery()
                    ' The column 9 part is inserted with Syu 1, quantity from column 10, price
                    ' from column 17 and KikiType 1. The column 13 part below uses Syu 2 with
                    ' columns 14 and 18 instead. Each part is followed by UpdateEstimate and the
                    ' restore of captured rows.
                    If Trim(flexOther(i, 9)) <> "" Then
                        shtOutFan = CIntSafty(flexOther(i, 10))
                        strFan = Trim(flexOther(i, 9))
                        If shtSameFlg = 1 Then
                            For shtJ = 0 To ii
                                If Trim(strQhi(shtJ)) = strFan Then
                                    If intQhiOutFlg(shtJ) = 1 Then
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                        gcmd.CommandText = "insert into tblBuzai values(" & CLngSafty(flexOther(i, 15)) & ",1,'" & SqlLiteralText(flexOther(i, 9)) & "'," & "'" & SqlLiteralText(flexOther(i, 8)) & "'," & shtOutFan & "," & CLngSafty(flexOther(i, 17)) & "," & CLngSafty(flexOther(i, 24)) & "," & "1" & "," & "0" & ")"
                        shtSosuu = gcmd.ExecuteNonQuery()
                        mintAddEstimateFlg = 1
                        UpdateEstimate(flexOther(i, 9), CLngSafty(flexOther(i, 15)), CIntSafty(flexOther(i, 24)), CIntSafty(flexOther(i, 10)), shtSameFlg, ii, strQhi, lngQhiDaisu, 1)
                        If shtSameFlg = 1 Then
                            shtRoomID = CLngSafty(flexOther(i, 15))
                            shtCall = CIntSafty(flexOther(i, 24))
                            For shtJ = 0 To ii
                                If shtQhiSyu(shtJ) = 50 Or shtQhiSyu(shtJ) > 100 Then
                                    strSyu = CStr(shtQhiSyu(shtJ))
                                    If Trim(strQhi(shtJ)) = "" Then
                                        strFan = "."
                                    Else
                                        strFan = Trim(strQhi(shtJ))
                                    End If
                                    strFanPN = Trim(strQhiName(shtJ))
                                    shtOutFan = lngQhiDaisu(shtJ)
                                    lngTanka = lngQhiTanka(shtJ)
                                    shtIsHin = 0
                                    gcmd.CommandText = "select * from tblBuzai WHERE RoomID=" & shtRoomID & " AND Syu=" & strSyu & " AND HinbanB='" & SqlLiteralText(strFan) & "' AND RoomIDSub=" & shtCall & " AND KikiType=1 AND Out_Flg=0"
                                    gdbRD = gcmd.ExecuteReader
                                    If gdbRD.HasRows = False Then
                                        shtIsHin = 0
                                    Else
                                        shtIsHin = 1
                                    End If
                                    gdbRD.Close()
                                    If shtIsHin = 1 Then
                                    Else
                                        gcmd.CommandText = "insert into tblBuzai values(" & shtRoomID & "," & strSyu & ",'" & SqlLiteralText(strFan) & "','" & SqlLiteralText(strFanPN) & "'," & shtOutFan & "," & lngTanka & "," & shtCall & ",1,0)"
                                        shtSosuu = gcmd.ExecuteNonQuery()
                                    End If
                                End If
                            Next
                        End If
                    End If
                    If Trim(flexOther(i, 13)) <> "" Then
                        shtOutFan = CIntSafty(flexOther(i, 14))
                        strFan = Trim(flexOther(i, 13))
                        If shtSameFlg = 1 Then
                            For shtJ = 0 To ii
                                If Trim(strQhi(shtJ)) = strFan Then
                                    If intQhiOutFlg(shtJ) = 1 Then
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                        gcmd.CommandText = "insert into tblBuzai values(" & CLngSafty(flexOther(i, 15)) & ",2,'" & SqlLiteralText(flexOther(i, 13)) & "'," & "'" & SqlLiteralText(flexOther(i, 12)) & "'," & shtOutFan & "," & CLngSafty(flexOther(i, 18)) & "," & CLngSafty(flexOther(i, 24)) & "," & "1" & "," & "0" & ")"
                        shtSosuu = gcmd.ExecuteNonQuery()
                        mintAddEstimateFlg = 1
                        UpdateEstimate(flexOther(i, 13), CLngSafty(flexOther(i, 15)), CIntSafty(flexOther(i, 24)), CIntSafty(flexOther(i, 14)), shtSameFlg, ii, strQhi, lngQhiDaisu, 1)
                        If shtSameFlg = 1 Then
                            shtRoomID = CLngSafty(flexOther(i, 15))
                            shtCall = CIntSafty(flexOther(i, 24))
                            For shtJ = 0 To ii
                                If shtQhiSyu(shtJ) = 50 Or shtQhiSyu(shtJ) > 100 Then
                                    strSyu = CStr(shtQhiSyu(shtJ))
                                    If Trim(strQhi(shtJ)) = "" Then
                                        strFan = "."
                                    Else
                                        strFan = Trim(strQhi(shtJ))
                                    End If
                                    strFanPN = Trim(strQhiName(shtJ))
                                    shtOutFan = lngQhiDaisu(shtJ)
                                    lngTanka = lngQhiTanka(shtJ)
                                    shtIsHin = 0
                                    gcmd.CommandText = "select * from tblBuzai WHERE RoomID=" & shtRoomID & " AND Syu=" & strSyu & " AND HinbanB='" & SqlLiteralText(strFan) & "' AND RoomIDSub=" & shtCall & " AND KikiType=1 AND Out_Flg=0"
                                    gdbRD = gcmd.ExecuteReader
                                    If gdbRD.HasRows = False Then
                                        shtIsHin = 0
                                    Else
                                        shtIsHin = 1
                                    End If
                                    gdbRD.Close()
                                    If shtIsHin = 1 Then
                                    Else
                                        gcmd.CommandText = "insert into tblBuzai values(" & shtRoomID & "," & strSyu & ",'" & SqlLiteralText(strFan) & "','" & SqlLiteralText(strFanPN) & "'," & shtOutFan & "," & lngTanka & "," & shtCall & ",1,0)"
                                        shtSosuu = gcmd.ExecuteNonQuery()
                                    End If
                                End If
                            Next
                        End If
                    End If
                    ' The column 32 sub-part is added only when the column 6 part gives 1 from
                    ' IsSizen_Ten. It is stored with Syu 11, the column 7 quantity and KikiType 1.
                    If Trim(flexOther(i, 32)) <> "" Then
                        If IsSizen_Ten(GetKikiFlg_N(Trim(flexOther(i, 6)))) = 1 Then
                            shtOutFan = CIntSafty(flexOther(i, 7))
                            strSubPN = Trim(flexOther(i, 32))
                            strSubName = ""
                            Call SetHinmeiTanka(strSubPN, lngTanka, strSubName)
                            gcmd.CommandText = _
                                "insert into tblBuzai values(" _
                                & CLngSafty(flexOther(i, 15)) _
                                & ",11,'" & SqlLiteralText(strSubPN) & "','" & SqlLiteralText(strSubName) & "'," _
                                & shtOutFan & "," & lngTanka & "," _
                                & CLngSafty(flexOther(i, 24)) _
                                & ",1,0)"
                            shtSosuu = gcmd.ExecuteNonQuery()
                        End If
                    End If
                    ' The main part's estimate is updated first, then the grille. The duct part is
                    ' added only when column 19 is 23 or 24, with the same rule as flexSelect
                    ' (below 9 gives 1000101), but reading column 23 here.
                    mintAddEstimateFlg = 1
                    UpdateEstimate(flexOther(i, 6), CLngSafty(flexOther(i, 15)), CIntSafty(flexOther(i, 24)), CIntSafty(flexOther(i, 7)), shtSameFlg, ii, strQhi, lngQhiDaisu, 1)
                    Call UpdateGrilforINI(Trim(flexOther(i, 6)), CLngSafty(flexOther(i, 15)), CIntSafty(flexOther(i, 7)), CIntSafty(flexOther(i, 24)), 1)
                    If CIntSafty(flexOther(i, 19)) = 23 Or CIntSafty(flexOther(i, 19)) = 24 Then
                        If CLngSafty(flexOther(i, 23)) < 9 Then
                            strHinBan = CStr(1000101)
                        Else
                            strHinBan = Trim(Str(CDbl(flexOther(i, 23))))
                        End If
                        Call UpdateQhiDuct(strHinBan, CLngSafty(flexOther(i, 15)), CIntSafty(flexOther(i, 7)), CIntSafty(flexOther(i, 24)), 1)
                    End If
                    If InStr(flexOther(i, 6), "28US") > 0 Then
                    End If
                    If shtSameFlg = 1 Then
                        shtRoomID = CLngSafty(flexOther(i, 15))
                        shtCall = CLngSafty(flexOther(i, 24))
                        For shtJ = 0 To ii
                            If shtQhiSyu(shtJ) = 50 Or shtQhiSyu(shtJ) > 100 Then
                                strSyu = CStr(shtQhiSyu(shtJ))
                                If Trim(strQhi(shtJ)) = "" Then
                                    strFan = "."
                                Else
                                    strFan = Trim(strQhi(shtJ))
                                End If
                                strFanPN = Trim(strQhiName(shtJ))
                                shtOutFan = lngQhiDaisu(shtJ)
                                lngTanka = lngQhiTanka(shtJ)
                                shtIsHin = 0
                                gcmd.CommandText = "select * from tblBuzai WHERE RoomID=" & shtRoomID & " AND Syu=" & strSyu & " AND HinbanB='" & SqlLiteralText(strFan) & "' AND RoomIDSub=" & shtCall & " AND KikiType=1 AND Out_Flg=0"
                                gdbRD = gcmd.ExecuteReader
                                If gdbRD.HasRows = False Then
                                    shtIsHin = 0
                                Else
                                    shtIsHin = 1
                                End If
                                gdbRD.Close()
                                If shtIsHin = 1 Then
                                Else
                                    gcmd.CommandText = "insert into tblBuzai values(" & shtRoomID & "," & strSyu & ",'" & SqlLiteralText(strFan) & "','" & SqlLiteralText(strFanPN) & "'," & shtOutFan & "," & lngTanka & "," & shtCall & ",1,0)"
                                    shtSosuu = gcmd.ExecuteNonQuery()
                                End If
                            End If
                        Next
                    End If
                End If
            Next

            ' Automatic estimate parts occupy RoomIDs 400–499. Existing rows there with Syu 101 or
            ' 102 are captured, then every row in the range is deleted and regenerated from
            ' tblHinAddEstimate. Captured rows are restored only for group IDs that are generated
            ' again.
            lstDelRoom.Items.Clear()
            lstDelHinban.Items.Clear()
            ReDim shtIPSeqArray(100)
            ReDim shtIPRoomIDsetSub(100)
            ReDim strIPHinbanArray(100)
            ReDim strIPHinNameArray(100)
            ReDim shtIPDaisuArray(100)
            ReDim shtIPSyuArray(100)
            ReDim intIPTankaArray(100)
            For shtIPCount = 0 To 100
                shtIPSeqArray(ii) = 0
                shtIPRoomIDsetSub(ii) = 0
                strIPHinbanArray(ii) = ""
                strIPHinNameArray(ii) = ""
                shtIPDaisuArray(ii) = 0
                shtIPSyuArray(ii) = 0
                intIPTankaArray(ii) = 0
            Next
            shtIPCount = 0
            ' Up to 101 captured rows are held; shtIPCount ends as their count.
            gcmd.CommandText = "select * from tblBuzai WHERE (RoomID>=400 and RoomID<500) AND (Syu=101 OR Syu=102)"
            gdbRD = gcmd.ExecuteReader
            If gdbRD.HasRows = False Then
            Else
                Do While gdbRD.Read
                    shtIPRoomIDsetSub(shtIPCount) = CShort(gdbRD("RoomID"))
                    If Trim(gdbRD("HinbanB").ToString) <> "" Then
                        strIPHinbanArray(shtIPCount) = gdbRD("HinbanB").ToString
                    End If
                    If Trim(gdbRD("HinName").ToString) <> "" Then
                        strIPHinNameArray(shtIPCount) = gdbRD("HinName").ToString
                    End If
                    shtIPDaisuArray(shtIPCount) = CShort(gdbRD("Daisu"))
                    shtIPSyuArray(shtIPCount) = CShort(gdbRD("Syu"))
                    intIPTankaArray(shtIPCount) = CInt(gdbRD("Tanka"))
                    shtIPCount = shtIPCount + 1
                Loop
            End If
            gdbRD.Close()
            gcmd.CommandText = "DELETE * FROM tblBuzai WHERE (RoomID>=400 and RoomID<500)"
            shtSosuu = gcmd.ExecuteNonQuery()

            ' The automatic-item sequence starts at 50 and is increased before each use, so the
            ' first generated Syu is 51.
            shtSeq = 50
            ' The FD_OA value decides which FD rows are allowed. When it is 0, only FD 1 rows
            ' pass; otherwise only FD 2 rows pass. An FD row with any other value is always
            ' skipped.
            If KikiBaseFlgNew(0).FD_OA = 0 Then
                shtFD1On1 = 1
                shtFD1On3Ti = 1
            Else
                shtFD2On1 = 1
                shtFD2On3Ti = 1
            End If
            ' Plan group 1 reads its items from the PES connection; every other group reads from
            ' the SP connection.
            If L_W.PlanGroupNo = 1 Then
                gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
            Else
                gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            End If

            shtIPFlgSeq = 400
            shtBtnNo = 0
            shtGroupEnd = 0
            shtGroupEnd2 = 0
            gcmdMstHinAuto.CommandText = "select * from tblHinAddEstimate " _
                                  & " WHERE GroupNo=" & L_W.PlanGroupNo _
                                  & " ORDER BY MainPN,IPflg,Hinban_Slave"
' Execution jumps back to this label once for a group-1 fallback pass, so the reader is created
' inside the repeated section.
L_SMALLGROUP:

            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
            ' When a group above 1 has no automatic items at all, shtGroupEnd asks for a second
            ' pass over group 1.
            If gdbRDMstHinAuto.HasRows = False Then
                If L_W.PlanGroupNo > 1 Then
                    shtGroupEnd = 1
                End If
            Else
                Do While gdbRDMstHinAuto.Read
                    ' IPflg becomes the RoomID of the generated row, and any value below 400 is
                    ' raised to 400. For example, IPflg 0 gives 400, and 405 stays 405.
                    shtIPFlgSeq = CIntSafty(gdbRDMstHinAuto("IPflg").ToString)
                    If shtIPFlgSeq < 400 Then shtIPFlgSeq = 400
                    shtMakeFlg = 0
                    If Trim(gdbRDMstHinAuto("Hinban_Slave").ToString) = "" Then
                        shtMakeFlg = 1
                    End If
                    ' Items are generated only from rows whose MainPN is DBNull; every filter and
                    ' the insert sit inside this branch. A row with a blank Hinban_Slave is always
                    ' skipped.
                    If IsDBNull(gdbRDMstHinAuto("MainPN")) = True Then
                        If IsDBNull(gdbRDMstHinAuto("FD")) = False Then
                            shtMakeFlg = 1
                            Select Case gdbRDMstHinAuto("FD").ToString
                                Case 1
                                    If shtFD1On3Ti = 1 Then shtMakeFlg = 0
                                Case 2
                                    If shtFD2On3Ti = 1 Then shtMakeFlg = 0
                            End Select
                        End If
                        ' A positive ButtonNo replaces the FD decision: the row is kept only when
                        ' the plan number equals it. For example, ButtonNo 14 with plan 31 is
                        ' skipped even if its FD value passed.
                        shtBtnNo = CIntSafty(gdbRDMstHinAuto("ButtonNo").ToString)
                        If shtBtnNo > 0 Then
                            If L_W.PlanNo = shtBtnNo Then
                                shtMakeFlg = 0
                            Else
                                shtMakeFlg = 1
                            End If
                        End If
                        ' Area filter, where shtArea is LocationCodeNew plus 1. Codes 1–8 need an
                        ' exact match, 20 keeps areas up to 2, 21 up to 3, 22 up to 4, 23 keeps 5
                        ' and above, 24 keeps 4 and above. Other codes do not filter. For example,
                        ' area 4 keeps codes 22, 24 and 4 but skips 20, 21 and 23.
                        shtAreaWork = 0
                        shtAreaWork = CIntSafty(gdbRDMstHinAuto("Area").ToString)
                        Select Case shtAreaWork
                            Case 1 To 8
                                If shtArea <> shtAreaWork Then
                                    shtMakeFlg = 1
                                End If
                            Case 20
                                If shtArea > 2 Then
                                    shtMakeFlg = 1
                                End If
                            Case 21
                                If shtArea > 3 Then
                                    shtMakeFlg = 1
                                End If
                            Case 22
                                If shtArea > 4 Then
                                    shtMakeFlg = 1
                                End If
                            Case 23
                                If shtArea < 5 Then
                                    shtMakeFlg = 1
                                End If
                            Case 24
                                If shtArea < 4 Then
                                    shtMakeFlg = 1
                                End If
                        End Select
                        If shtMakeFlg = 0 Then
                            ' The Syu of a generated row is IPflg when IPflg is non-zero and
                            ' outside 400–499; otherwise it is the running counter. For example,
                            ' with the counter at 50, IPflg 0 gives 51, and a later IPflg 120
                            ' gives 120 while the counter moves on to 52.
                            shtSeq = shtSeq + 1
                            If Not (IsDBNull(gdbRDMstHinAuto("IPflg"))) Then
                                shtSeqNo = CIntSafty(gdbRDMstHinAuto("IPflg"))
                                If shtSeqNo = 0 Then
                                    shtSeqNo = shtSeq
                                Else
                                    If shtSeqNo >= 400 And shtSeqNo < 500 Then
                                        shtSeqNo = shtSeq
                                    End If
                                End If
                            Else
                                shtSeqNo = shtSeq
                            End If

                            strFan = CStr(gdbRDMstHinAuto("Hinban_Slave"))
                            If strFan <> "" Then
                                strFanPN = ""
                                ' SetHinmeiTanka is given the part number together with the name
                                ' and price variables; the name starts empty. A row is written
                                ' only when the name is non-empty afterwards.
                                Call SetHinmeiTanka(strFan, lngTanka, strFanPN)
                                shtOutFan = CShort(gdbRDMstHinAuto("Daisu"))
                                If shtSameFlg = 1 Then
                                    For shtJ = 0 To ii
                                        If Trim(strQhi(shtJ)) = strFan Then
                                            If lngQhiDaisu(shtJ) = 0 Then
                                            End If
                                            Exit For
                                        End If
                                    Next
                                End If

                                If strFanPN <> "" Then
                                    ' The row is created with only RoomID and Syu. The update then
                                    ' fills the other columns for every row with that RoomID and
                                    ' Syu, so two items that share both keys end up with the same
                                    ' values.
                                    gcmd.CommandText = "INSERT INTO tblBuzai (RoomID,Syu) values(" & shtIPFlgSeq & "," & shtSeqNo & ")"
                                    shtSosuu = gcmd.ExecuteNonQuery()
                                    gcmd.CommandText = "UPDATE tblBuzai SET Syu=" & shtSeqNo
                                    gcmd.CommandText &= " ,HinbanB='" & SqlLiteralText(strFan) & "'"
                                    gcmd.CommandText &= " ,HinName='" & SqlLiteralText(strFanPN) & "'"
                                    gcmd.CommandText &= " ,Daisu=" & shtOutFan
                                    gcmd.CommandText &= " ,Tanka=" & lngTanka
                                    gcmd.CommandText &= " ,RoomIDSub=0"
                                    gcmd.CommandText &= " ,KikiType=0"
                                    gcmd.CommandText &= " WHERE RoomID=" & shtIPFlgSeq & " AND Syu=" & shtSeqNo

                                    ' From here until On Error GoTo 0, this replaces the earlier
                                    ' error handler. A failing statement is skipped, and the same
                                    ' applies on the fallback pass, the restore loop and the group
                                    ' switch.
                                    On Error Resume Next
                                    gcmd.ExecuteNonQuery()
                                End If
                            End If
                        End If
                    End If
                Loop
            End If
            gdbRDMstHinAuto.Close()

            ' This collects the distinct generated RoomIDs in ascending order. Because rows are
            ' sorted by RoomID, each new ID appears exactly once.
            shtSeqWork = 0
            shtRoomIDPrev = 0
            gcmd.CommandText = "select * from tblBuzai WHERE (RoomID>=400 and RoomID<500) Order By RoomID"
            gdbRD = gcmd.ExecuteReader
            If gdbRD.HasRows = False Then
            Else
                Do While gdbRD.Read()
                    If shtRoomIDPrev <> gdbRD("RoomID") Then
                        shtIPSeqArray(shtSeqWork) = CShort(gdbRD("RoomID"))
                        shtSeqWork = shtSeqWork + 1
                    End If
                    shtRoomIDPrev = CShort(gdbRD("RoomID"))
                Loop
            End If
            gdbRD.Close()

            shtI = 0
            shtRoomIDWork = 0
            ' Each captured Syu 101/102 row is put back only when its RoomID was generated again.
            ' For example, captured rows in 401 and 403 with only 401 regenerated: the 401 row
            ' returns and the 403 row is dropped. The update matches RoomID, Syu and HinbanB
            ' together.
            For shtI = 0 To shtSeqWork - 1
                shtRoomIDWork = shtIPSeqArray(shtI)
                For i = 0 To shtIPCount - 1
                    If shtIPRoomIDsetSub(i) = shtRoomIDWork Then
                        gcmd.CommandText = "INSERT INTO tblBuzai (RoomID,Syu,HinbanB) values(" & shtRoomIDWork & "," & shtIPSyuArray(i) & ",'" & SqlLiteralText(strIPHinbanArray(i)) & "')"
                        shtSosuu = gcmd.ExecuteNonQuery()
                        gcmd.CommandText = "UPDATE tblBuzai SET Syu=" & shtIPSyuArray(i)
                        gcmd.CommandText &= " ,HinbanB='" & SqlLiteralText(strIPHinbanArray(i)) & "'"
                        gcmd.CommandText &= " ,HinName='" & SqlLiteralText(strIPHinNameArray(i)) & "'"
                        gcmd.CommandText &= " ,Daisu=" & shtIPDaisuArray(i)
                        gcmd.CommandText &= " ,Tanka=" & intIPTankaArray(i)
                        gcmd.CommandText &= " ,RoomIDSub=0"
                        gcmd.CommandText &= " ,KikiType=0"
                        gcmd.CommandText &= " WHERE RoomID=" & shtRoomIDWork & " AND Syu=" & shtIPSyuArray(i) & " AND HinbanB='" & SqlLiteralText(strIPHinbanArray(i)) & "'"
                        On Error Resume Next
                        gcmd.ExecuteNonQuery()
                    End If
                Next
            Next

            ' Hand-input state after the rebuild; paired with shtIsHandIn for the reminder below.
            shtHandInNon = IsHandInDataNon()

            ' After a normal pass, control goes straight to L_NEXTDB. After an empty pass for a
            ' group above 1, the query is pointed at group 1 on the PES connection and the section
            ' runs once more. The SP connection and the flags are reset only when that second pass
            ' is empty as well.
            If shtGroupEnd = 1 Then
                If shtGroupEnd2 = 0 Then
                    shtGroupEnd = 0
                    shtGroupEnd2 = 1
                    gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
                    gcmdMstHinAuto.CommandText = "select * from tblHinAddEstimate " _
                                              & " WHERE GroupNo=" & CInt(1) _
                                              & " ORDER BY MainPN,IPflg,Hinban_Slave"

                    GoTo L_SMALLGROUP
                End If
            Else
                GoTo L_NEXTDB
            End If
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            shtGroupEnd = 0
            shtGroupEnd2 = 0

L_NEXTDB:
            ' Turns off the resume-next handling set during item generation, so errors in the duct
            ' checks below are raised normally.
            On Error GoTo 0

            ' The parallel arrays hold the key and a delete mark for up to 101 duct records.
            ' Deletes run after the reader closes.
            Dim intRoomID(100) As Integer
            Dim shtRoomIDS(100) As Short
            Dim shtKikF(100) As Short
            Dim shtDel(100) As Short

            ' A separate command object reads tblHinban while gdbRD is still reading the duct
            ' table.
            Dim cnn As System.Data.OleDb.OleDbCommand
            Dim rsCheck As System.Data.OleDb.OleDbDataReader

            Dim shtIdx As Short = 0

            cnn = New OleDbCommand
            cnn.Connection = gcnDatabase

            For i = 0 To 100
                intRoomID(i) = 0
                shtRoomIDS(i) = 0
                shtKikF(i) = 0
                shtDel(i) = 0
            Next

            ' A duct record whose key has no tblHinban row keeps its 0 mark and stays. If
            ' IsSizen_Ten gives 1 for the stored part, the record is deleted when the part number
            ' differs at all. If DuctSw2 is 1, it is deleted when the main part numbers differ. If
            ' DuctSw2 is 0, the case below decides.
            gcmd.CommandText = "select * from tblDuctPipe  Order by RoomID,RoomIDSub"
            gdbRD = gcmd.ExecuteReader

            If gdbRD.HasRows = False Then
            Else
                Do While gdbRD.Read
                    intRoomID(shtIdx) = gdbRD("RoomID")
                    shtRoomIDS(shtIdx) = gdbRD("RoomIDSub")
                    shtKikF(shtIdx) = CIntSafty(gdbRD("KikiType").ToString)

                    cnn.CommandText = "select * from tblHinban  WHERE RoomID=" & gdbRD("RoomID") & " AND RoomIDSub=" & gdbRD("RoomIDSub") & " AND KikiType=" & CIntSafty(gdbRD("KikiType").ToString) & " Order by RoomID,RoomIDSub"
                    rsCheck = cnn.ExecuteReader

                    If rsCheck.HasRows = False Then
                    Else
                        Do While rsCheck.Read
                            intKikiFlg_N = GetKikiFlg_N(rsCheck("Hinban"))

                            If (IsSizen_Ten(intKikiFlg_N) = 1) Then
                                If Trim(rsCheck("Hinban").ToString) <> Trim(gdbRD("Hinban").ToString) Then
                                    shtDel(shtIdx) = 1
                                End If
                            Else
                                If rsCheck("DuctSw2") = 1 Then
                                    strMain1 = GetMainPN(Trim(rsCheck("Hinban").ToString))
                                    strMain2 = GetMainPN(Trim(gdbRD("Hinban").ToString))
                                    If strMain1 <> strMain2 Then
                                        shtDel(shtIdx) = 1
                                    End If
                                ElseIf rsCheck("DuctSw2") = 0 Then
                                    shtKikiCrLoop = 0
                                    shtKikiType = GetKikiType(intKikiFlg_N)

                                    ' With DuctSw2 0, a KikiType 1 record of type 5, 51, 6, 62,
                                    ' 63, 8, 81 or 10, or type 13 for which IsKityou_Ten gives 1,
                                    ' is kept while the main part numbers match. Every other
                                    ' DuctSw2 0 record is deleted.
                                    If CIntSafty(gdbRD("KikiType").ToString) = 1 Then
                                        Select Case shtKikiType
                                            Case 5, 51
                                                shtKikiCrLoop = 1
                                            Case 6, 62, 63
                                                shtKikiCrLoop = 1
                                            Case 8, 81
                                                shtKikiCrLoop = 1
                                            Case 10
                                                shtKikiCrLoop = 1
                                            Case 13
                                                If IsKityou_Ten(intKikiFlg_N) = 1 Then
                                                    shtKikiCrLoop = 1
                                                End If
                                            Case Else
                                        End Select
                                    End If

                                    If shtKikiCrLoop = 1 Then
                                        strMain1 = GetMainPN(Trim(rsCheck("Hinban").ToString))
                                        strMain2 = GetMainPN(Trim(gdbRD("Hinban").ToString))
                                        If strMain1 <> strMain2 Then
                                            shtDel(shtIdx) = 1
                                        End If
                                    Else
                                        shtDel(shtIdx) = 1
                                    End If
                                End If
                            End If
                        Loop
                    End If
                    rsCheck.Close()

                    shtIdx = shtIdx + 1
                Loop
            End If
            gdbRD.Close()

            For i = 0 To shtIdx - 1
                If shtDel(i) = 1 Then
                    gcmd.CommandText = "DELETE FROM tblDuctPipe WHERE RoomID=" & intRoomID(i) & " AND RoomIDSub = " & shtRoomIDS(i) & " AND KikiType = " & shtKikF(i)
                    shtSosuu = gcmd.ExecuteNonQuery()
                End If
            Next

            For i = 0 To 100
                intRoomID(i) = 0
                shtRoomIDS(i) = 0
                shtKikF(i) = 0
                shtDel(i) = 0
            Next
            ' tblDuctPipeMulti uses the same checks as tblDuctPipe, except that a DuctSw2 value of
            ' 0 always marks the record for deletion.
            gcmd.CommandText = "select * from tblDuctPipeMulti  Order by RoomID,RoomIDSub"
            gdbRD = gcmd.ExecuteReader
            If gdbRD.HasRows = False Then
            Else
                Do While gdbRD.Read
                    intRoomID(shtIdx) = gdbRD("RoomID")
                    shtRoomIDS(shtIdx) = gdbRD("RoomIDSub")
                    shtKikF(shtIdx) = CIntSafty(gdbRD("KikiType").ToString)

                    cnn.CommandText = "select * from tblHinban  WHERE RoomID=" & gdbRD("RoomID") & " AND RoomIDSub=" & gdbRD("RoomIDSub") & " AND KikiType=" & CIntSafty(gdbRD("KikiType").ToString) & " Order by RoomID,RoomIDSub"
                    rsCheck = cnn.ExecuteReader

                    If rsCheck.HasRows = False Then
                    Else
                        Do While rsCheck.Read
                            intKikiFlg_N = GetKikiFlg_N(rsCheck("Hinban"))

                            If (IsSizen_Ten(intKikiFlg_N) = 1) Then
                                If Trim(rsCheck("Hinban").ToString) <> Trim(gdbRD("Hinban").ToString) Then
                                    shtDel(shtIdx) = 1
                                End If
                            Else
                                If rsCheck("DuctSw2") = 1 Then
                                    strMain1 = GetMainPN(Trim(rsCheck("Hinban").ToString))
                                    strMain2 = GetMainPN(Trim(gdbRD("Hinban").ToString))
                                    If strMain1 <> strMain2 Then
                                        shtDel(shtIdx) = 1
                                    End If
                                ElseIf rsCheck("DuctSw2") = 0 Then
                                    shtDel(shtIdx) = 1
                                End If
                            End If
                        Loop
                    End If
                    rsCheck.Close()

                    shtIdx = shtIdx + 1
                Loop
            End If
            gdbRD.Close()
            For i = 0 To shtIdx - 1
                If shtDel(i) = 1 Then
                    gcmd.CommandText = "DELETE FROM tblDuctPipeMulti WHERE RoomID=" & intRoomID(i) & " AND RoomIDSub = " & shtRoomIDS(i) & " AND KikiType = " & shtKikF(i)
                    shtSosuu = gcmd.ExecuteNonQuery()
                End If
            Next

            ' The hand-input state is read before the duct dialog and passed to it through
            ' mintHandIndata.
            shtHandGroup = 0
            shtHandGroup = IsHandInData()
            shtPrevMituMode = 0
            shtPrevMituMode = isDuctMitu()
            ' When isDuctMitu returns 1 and gintRevision_flg is 1, the revision dialog is shown
            ' first and both automatic-estimate databases are opened again afterwards.
            If shtPrevMituMode = 1 Then
                If gintRevision_flg = 1 Then
                    frmRevisionSet.ShowDialog(Me)
                    frmRevisionSet.Dispose()

                    OpenAutoPESDB()
                    OpenAutoSPDB()
                End If
            End If

            Call SetDuctMituNon()

            ' If the duct list has more than two grid rows, the dialog is shown modally. Otherwise
            ' its OK handler is run directly without showing it, so the same confirmation work is
            ' done either way.
            If frmDuctMitu.flexDuctList.Rows.Count > 2 Then
                frmDuctMitu.mintHandIndata = shtHandGroup
                TrueFalse = frmDuctMitu.ShowDialog(Me)
                frmDuctMitu.Dispose()
            Else
                frmDuctMitu.mintHandIndata = shtHandGroup
                frmDuctMitu.cmdOK_Click(frmDuctMitu.cmdOK, New System.EventArgs)
                frmDuctMitu.Dispose()
            End If

            If shtIsHandIn = 1 And shtHandInNon = 0 Then
                ' When hand-input data existed before the save but none remains, the user is told
                ' to set again the parts marked as print "none" in the estimate detail editor.
                Call MsgBox("「見積明細編集」で 印字「無」に設定した部材を再度設定しなおしてください。", MsgBoxStyle.Information, "見積明細確認")
            End If

            Call UpdateKikiBaseFlg(L_W.PlanGroupNo, L_W.PlanNo)

            'Update Phase set
            gcmd.CommandText = "Update tblPhase SET mcintPhaseSelect = 1"
            ' Every tblPhase row gets mcintPhaseSelect 1, marking the selection phase as done.
            gcmd.ExecuteNonQuery()

            UpdateRoomDataSen = True
            ' Exit Function keeps normal execution from falling into the error label below.
            Exit Function

ERR_OracleError:
            ' Resume Next continues with the statement after the one that raised the error, so a
            ' failed step is skipped and the function can still reach the True result.
            Resume Next
        End If

    End Function

    ''' <summary>
    ''' Turns any value into text safe to place between single quotes in SQL. Nothing and DBNull
    ''' give an empty string, and each single quote is doubled, so A'B becomes A''B. Numeric values
    ''' in the SQL above are concatenated directly and do not go through this function.
    ''' </summary>
    Private Function SqlLiteralText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value).Replace("'", "''")
    End Function

End Class
