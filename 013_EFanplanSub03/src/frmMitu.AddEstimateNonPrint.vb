' Saves, loads and toggles the non-print state and quantities of rows in the flexMitu estimate
' grid. Grid columns act as shared state: column 16 holds Syu, 20 the non-print flag, 5 the
' DaisuFlg text, 6 the shown quantity, 17 the quantity held back while a row is not printed, and 7
' and 8 the price and amount. ApplyEstimateRecordToFlexRow fills rows, ApplyMituOutFlgFromDB marks
' rows whose tblBuzai or tblBuzaiK record has Out_Flg=1, and PersistMituAddEstimateRowsToDB writes
' printed hand-added rows back. Every query here runs on the shared gcmd and reads through gdbRD,
' so each reader is closed before the next command runs.
Partial Friend Class frmMitu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes Daisu and Tanka from the grid into existing tblBuzai or tblBuzaiK records. The
    ''' statements built here are UPDATEs only, so a row with no matching record changes nothing in
    ''' that table. Only printed, hand-added rows with a quantity above zero are written.
    ''' </summary>
    Private Sub PersistMituAddEstimateRowsToDB()
        Dim intRow As Short
        Dim intSyu As Short
        Dim intDaisu As Short
        Dim lngTanka As Long
        Dim strHinban As String
        Dim strHinnameQuoted As String
        Dim intRoomIDOverride As Short
        Dim intRoomIDSubOverride As Short
        Dim intRoomWhereOverride As Short
        Dim intRoomWhere As Short

        For intRow = 1 To flexMitu.Rows.Count - 1
            If Not ShouldSaveMituRowToBuzaiTables(intRow) Then GoTo NextPersistMituAddEstimateRow

            intSyu = CIntSafty(GetMituCellTrim(intRow, 16))
            If Not IsMituHandAddEstimateSyu(intSyu) Then GoTo NextPersistMituAddEstimateRow
            ' Non-print rows are skipped, since their column 6 shows 0 and their real quantity
            ' sits in column 17.
            If CIntSafty(GetMituCellTrim(intRow, 20)) = 1 Or IsMituDaisuFlgNonPrint(GetMituCellTrim(intRow, 5)) Then GoTo NextPersistMituAddEstimateRow

            intDaisu = GetMituRowDaisuForSave(intRow)
            If Not (intDaisu > 0) Then GoTo NextPersistMituAddEstimateRow

            strHinban = Trim(GetMituCellTrim(intRow, 3))
            strHinnameQuoted = SqlQuoteMitu(GetMituCellTrim(intRow, 4))
            lngTanka = CLngSafty(GetMituCellTrim(intRow, 7))
            intRoomIDOverride = CIntSafty(GetMituCellTrim(intRow, 10))
            ' Column 10 holds a per-row room; when it is empty or zero, the room of the nearest
            ' body row above is used.
            If Not (intRoomIDOverride > 0) Then intRoomIDOverride = GetMituBodyRoomIDForRow(intRow)
            intRoomIDSubOverride = CIntSafty(GetMituCellTrim(intRow, 11))
            ' Column 19 is passed on as the KikiType filter for the tblBuzai lookup.
            intRoomWhereOverride = CIntSafty(GetMituCellTrim(intRow, 19))

            ' Each target table needs its own room key: tblBuzaiK records are keyed by the
            ' resolved intRoomWhere and tblBuzai records by the grid room. A row lacking the key
            ' for its table is skipped.
            intRoomWhere = ResolveTblBuzaiKRoomIDForMituSave(intRow, intRoomIDOverride)
            If Not UseTblBuzaiForMituSave(intRoomIDOverride) And intRoomWhere <= 0 Then GoTo NextPersistMituAddEstimateRow
            If UseTblBuzaiForMituSave(intRoomIDOverride) And intRoomIDOverride <= 0 Then GoTo NextPersistMituAddEstimateRow

            If UseTblBuzaiForMituSave(intRoomIDOverride) Then
                Dim lngStandardRoomID As Short
                lngStandardRoomID = GetTblBuzaiRoomIDForSave(intRoomIDOverride)
                Dim hinTbl As String
                ' The resolved HinbanB comes back unquoted and is quoted here. It is blank only
                ' when the grid Hinban is blank, so the HinName fallback covers rows with a name
                ' but no part number.
                hinTbl = SqlQuoteMitu(ResolveMituSaveHinbanB(strHinban, False, lngStandardRoomID, intRoomIDSubOverride, intRoomWhereOverride, intSyu, 0))
                If hinTbl <> "" Then
                    ' ResolveMituSaveHinbanB closes gdbRD before returning, so this UPDATE runs
                    ' with no reader open on the shared command.
                    gcmd.CommandText = "UPDATE tblBuzai SET Daisu=" & intDaisu & " ,Tanka=" & lngTanka & " WHERE RoomID=" & lngStandardRoomID & " AND RoomIDSub=" & intRoomIDSubOverride & " AND Syu=" & intSyu & " AND HinbanB='" & hinTbl & "'"
                    gcmd.ExecuteNonQuery()
                ElseIf strHinnameQuoted <> "" Then
                    gcmd.CommandText = "UPDATE tblBuzai SET Daisu=" & intDaisu & " ,Tanka=" & lngTanka & " WHERE RoomID=" & lngStandardRoomID & " AND RoomIDSub=" & intRoomIDSubOverride & " AND Syu=" & intSyu & " AND HinName='" & strHinnameQuoted & "'"
                    gcmd.ExecuteNonQuery()
                End If

                ' The same quantity and price are then passed to MirrorMituDaisuTankaToTblBuzaiK
                ' with the unresolved Hinban and the unquoted name.
                MirrorMituDaisuTankaToTblBuzaiK(intRoomIDOverride, intRoomIDSubOverride, intRoomWhereOverride, intSyu, strHinban, GetMituCellTrim(intRow, 4), intDaisu, lngTanka, -1)
            Else
                Dim hinK As String
                ' For tblBuzaiK the lookup filters by intRoomWhere and Syu only; RoomIDSub and
                ' KikiType are passed as 0 and are not used in that branch.
                hinK = SqlQuoteMitu(ResolveMituSaveHinbanB(strHinban, True, intRoomIDOverride, 0, 0, intSyu, intRoomWhere))
                If hinK <> "" Then
                    gcmd.CommandText = "UPDATE tblBuzaiK SET Daisu=" & intDaisu & " ,Tanka=" & lngTanka & " WHERE RoomID=" & intRoomWhere & " AND Syu=" & intSyu & " AND HinbanB='" & hinK & "'"
                    gcmd.ExecuteNonQuery()
                ElseIf strHinnameQuoted <> "" Then
                    gcmd.CommandText = "UPDATE tblBuzaiK SET Daisu=" & intDaisu & " ,Tanka=" & lngTanka & " WHERE RoomID=" & intRoomWhere & " AND Syu=" & intSyu & " AND HinName='" & strHinnameQuoted & "'"
                    gcmd.ExecuteNonQuery()
                End If
            End If

NextPersistMituAddEstimateRow:
        Next
    End Sub

    ''' <summary>
    ''' Writes one estimate record into a grid row. Text cells are only overwritten with non-blank
    ''' values, so merging into an existing row keeps its earlier name fields when the record leaves
    ''' them empty.
    ''' </summary>
    Private Sub ApplyEstimateRecordToFlexRow(ByVal intRow As Short, ByVal strGroop As String, ByVal strBaseName As String, ByVal strKeitou As String, ByVal strHinban As String, ByVal strHinName As String, ByVal intDaisu As Short, ByVal lngTanka As Long, ByVal lngKingaku As Long, ByVal strFloor As String, ByVal intSeq As Short, ByVal intSyu As Short, ByVal intPAC As Short, ByVal blnMergingExisting As Boolean)
        flexMitu.SetData(intRow, 0, "A" & Trim(strGroop))
        If Trim(strBaseName) <> "" Then flexMitu.SetData(intRow, 1, Trim(strBaseName))
        If Trim(strKeitou) <> "" Then flexMitu.SetData(intRow, 2, Trim(strKeitou))
        If Trim(strHinban) <> "" Then flexMitu.SetData(intRow, 3, Trim(strHinban))
        If Trim(strHinName) <> "" Then flexMitu.SetData(intRow, 4, Trim(strHinName))
        ' A row already marked non-print keeps its 0 quantity; the empty Then branch skips the
        ' quantity write.
        If CIntSafty(GetMituCellTrim(intRow, 20)) = 1 Or IsMituDaisuFlgNonPrint(GetMituCellTrim(intRow, 5)) Then
        Else
            Dim displayDaisu As Short = intDaisu
            If blnMergingExisting Then
                Dim existingDaisu As Short = CIntSafty(GetMituCellTrim(intRow, 6))
                ' When merging, the larger quantity wins except for Syu 100 to 102, which take the
                ' record's value. For example, existing 3 and new 2 shows 3, but with Syu 101 it
                ' shows 2.
                If intSyu >= 100 And intSyu <= 102 Then
                    displayDaisu = intDaisu
                ElseIf existingDaisu > displayDaisu Then
                    displayDaisu = existingDaisu
                End If
            End If
            ' A zero quantity leaves column 6 as it was.
            If displayDaisu > 0 Then flexMitu.SetData(intRow, 6, Format(displayDaisu, "###0"))
        End If
        flexMitu.SetData(intRow, 7, Format(lngTanka, "##,###,##0"))
        flexMitu.SetData(intRow, 8, Format(lngKingaku, "##,###,##0"))
        If Trim(strFloor) <> "" Then
            flexMitu.SetData(intRow, 12, Trim(strFloor))
            ' Column 13 gets a floor sort code: 1F to 4F in either width give 1 to 4, 地階 gives 5,
            ' any other floor text gives 6, and a blank floor gives 9.
            Select Case strFloor
                Case "１Ｆ", "1F"
                    flexMitu.SetData(intRow, 13, 1)
                Case "２Ｆ", "2F"
                    flexMitu.SetData(intRow, 13, 2)
                Case "３Ｆ", "3F"
                    flexMitu.SetData(intRow, 13, 3)
                Case "４Ｆ", "4F"
                    flexMitu.SetData(intRow, 13, 4)
                Case "地階"
                    flexMitu.SetData(intRow, 13, 5)
                Case Else
                    flexMitu.SetData(intRow, 13, 6)
            End Select
        Else
            flexMitu.SetData(intRow, 13, 9)
        End If
        flexMitu.SetData(intRow, 14, 1) '詳上区分　（１：見積区分）
        flexMitu.SetData(intRow, 15, intSeq)
        flexMitu.SetData(intRow, 16, intSyu)

        flexMitu.Item(intRow, 21) = intPAC

        ' A named item with zero quantity and either a zero price or a zero amount is marked
        ' non-print, holding a quantity of 1.
        If intDaisu = 0 And Trim(strHinban & strHinName) <> "" Then
            If lngKingaku = 0 Or lngTanka = 0 Then
                SetMituRowNonPrint(intRow, 1)
            End If
        End If

        PropagateMituEstimateBlockNo(intRow)
    End Sub

    ''' <summary>
    ''' Syncs the non-print flag from the DaisuFlg text on each row whose Syu is above zero; rows
    ''' with Syu 0 or blank are left alone.
    ''' </summary>
    Private Sub FinalizeMituNonPrintDisplay()
        Dim intRow As Short

        For intRow = 1 To flexMitu.Rows.Count - 1
            If CIntSafty(GetMituCellTrim(intRow, 16)) > 0 Then SyncMituOutFlgFromDaisuFlg(intRow)
        Next
    End Sub

    ''' <summary>
    ''' Marks grid rows non-print for each tblBuzai record, then each tblBuzaiK record, flagged
    ''' Out_Flg=1, storing the record's Daisu as the held quantity. Because of Exit For, each record
    ''' marks at most the first matching row.
    ''' </summary>
    Private Sub ApplyMituOutFlgFromDB()
        Dim strHinban As String
        Dim strHinName As String
        Dim intRow As Short
        Dim strGrid As String
        Dim intRoomID As Short
        Dim intRoomIDK As Short
        Dim intSyu As Short
        Dim intDaisu As Short

        'tblBuzai
        gcmd.CommandText = "SELECT RoomID,RoomIDSub,KikiType,Syu,HinbanB,HinName,Daisu FROM tblBuzai WHERE Out_Flg=1"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows Then
            Do While gdbRD.Read
                strHinban = Trim(gdbRD("HinbanB").ToString)
                intRoomID = CIntSafty(gdbRD("RoomID").ToString)
                intSyu = CIntSafty(gdbRD("Syu").ToString)
                intDaisu = CIntSafty(gdbRD("Daisu").ToString)
                For intRow = 1 To flexMitu.Rows.Count - 1
                    If IsMituEstimateBlockRow(intRow) Then GoTo NextOutFlgStockRow
                    If CIntSafty(GetMituCellTrim(intRow, 16)) <= 0 Then GoTo NextOutFlgStockRow
                    ' tblBuzai records must match the grid room exactly; a record Syu of 0 matches
                    ' any Syu.
                    If GetMituFlexRoomIDForRow(intRow) <> intRoomID Then GoTo NextOutFlgStockRow
                    If intSyu > 0 And CIntSafty(GetMituCellTrim(intRow, 16)) <> intSyu Then GoTo NextOutFlgStockRow
                    strGrid = Trim(GetMituCellTrim(intRow, 3))
                    If strHinban <> "" Then
                        ' Part numbers match when equal or when either contains the other. For
                        ' example, record ABC-1 and grid ABC match because InStr finds ABC in
                        ' ABC-1. A blank grid part number never matches a non-blank record.
                        If strGrid = "" Or (strGrid <> strHinban And InStr(strGrid, strHinban) = 0 And InStr(strHinban, strGrid) = 0) Then GoTo NextOutFlgStockRow
                    Else
                        ' Records without a HinbanB fall back to an exact match on the trimmed
                        ' name in column 4.
                        strHinName = Trim(gdbRD("HinName").ToString)
                        If strHinName <> Trim(GetMituCellTrim(intRow, 4)) Then GoTo NextOutFlgStockRow
                    End If
                    SetMituRowNonPrint(intRow, intDaisu)
                    Exit For
NextOutFlgStockRow:
                Next
            Loop
        End If
        gdbRD.Close()

        'tblBuzaiK
        gcmd.CommandText = "SELECT RoomID,Syu,HinbanB,HinName,Daisu FROM tblBuzaiK WHERE Out_Flg=1"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows Then
            Do While gdbRD.Read
                strHinban = Trim(gdbRD("HinbanB").ToString)
                intRoomIDK = CIntSafty(gdbRD("RoomID").ToString)
                intSyu = CIntSafty(gdbRD("Syu").ToString)
                intDaisu = CIntSafty(gdbRD("Daisu").ToString)
                For intRow = 1 To flexMitu.Rows.Count - 1
                    If IsMituEstimateBlockRow(intRow) Then GoTo NextOutFlgKStockRow
                    If CIntSafty(GetMituCellTrim(intRow, 16)) <= 0 Then GoTo NextOutFlgKStockRow
                    Dim intFlexRoomK As Short = GetMituFlexRoomIDForRow(intRow)
                    If intFlexRoomK <= 0 Then GoTo NextOutFlgKStockRow
                    ' A tblBuzaiK RoomID may match either the room mapped by
                    ' GetTblBuzaiKRoomIDForSave or the grid room itself.
                    If GetTblBuzaiKRoomIDForSave(intFlexRoomK) <> intRoomIDK And intFlexRoomK <> intRoomIDK Then GoTo NextOutFlgKStockRow
                    If intSyu > 0 And CIntSafty(GetMituCellTrim(intRow, 16)) <> intSyu Then GoTo NextOutFlgKStockRow
                    strGrid = Trim(GetMituCellTrim(intRow, 3))
                    If strHinban <> "" Then
                        If strGrid = "" Or (strGrid <> strHinban And InStr(strGrid, strHinban) = 0 And InStr(strHinban, strGrid) = 0) Then GoTo NextOutFlgKStockRow
                    Else
                        strHinName = Trim(gdbRD("HinName").ToString)
                        If strHinName <> Trim(GetMituCellTrim(intRow, 4)) Then GoTo NextOutFlgKStockRow
                    End If
                    SetMituRowNonPrint(intRow, intDaisu)
                    Exit For
NextOutFlgKStockRow:
                Next
            Loop
        End If
        gdbRD.Close()
    End Sub

    ''' <summary>
    ''' Switches a row between printed and non-print; rows with Syu 0 or blank are ignored.
    ''' Restoring puts the held quantity from column 17 back (1 if none) and recomputes the amount,
    ''' so a held 3 at price 1,500 gives 4,500.
    ''' </summary>
    Friend Sub ToggleMituRowNonPrint(ByVal intRow As Short)
        If CIntSafty(GetMituCellTrim(intRow, 16)) <= 0 Then Exit Sub
        If CIntSafty(GetMituCellTrim(intRow, 20)) = 1 Or IsMituDaisuFlgNonPrint(GetMituCellTrim(intRow, 5)) Then
            Dim intStockDaisu As Short = CIntSafty(GetMituCellTrim(intRow, 17))
            If intStockDaisu <= 0 Then intStockDaisu = 1
            flexMitu.SetData(intRow, 20, 0)
            flexMitu.SetData(intRow, 5, "") 'DaisuFlg
            flexMitu.SetData(intRow, 6, Format(intStockDaisu, "###0"))
            Dim lngTanka As Long = CLngSafty(GetMituCellTrim(intRow, 7))
            flexMitu.SetData(intRow, 8, Format(intStockDaisu * lngTanka, "##,###,##0"))
        Else
            ' Marking holds back the quantity currently shown in column 6.
            SetMituRowNonPrint(intRow, CIntSafty(GetMituCellTrim(intRow, 6)))
        End If
    End Sub

    ''' <summary>
    ''' Marks a row non-print while keeping its price. The quantity to hold is the argument, else
    ''' the shown column 6 value, else 1, and it goes to column 17 so ToggleMituRowNonPrint can
    ''' restore it. The shown quantity and amount become 0, and DaisuFlg becomes 無.
    ''' </summary>
    Private Sub SetMituRowNonPrint(ByVal intRow As Short, ByVal intDaisuDb As Short)
        Dim intStockDaisu As Short = intDaisuDb
        If intStockDaisu <= 0 Then intStockDaisu = CIntSafty(GetMituCellTrim(intRow, 6))
        If intStockDaisu <= 0 Then intStockDaisu = 1
        flexMitu.SetData(intRow, 20, 1)
        flexMitu.SetData(intRow, 17, intStockDaisu)
        flexMitu.SetData(intRow, 5, "無")
        flexMitu.SetData(intRow, 6, "0")
        flexMitu.SetData(intRow, 8, Format(0, "##,###,##0"))
    End Sub

    ''' <summary>
    ''' True when the trimmed DaisuFlg text is 無, either as is or after StrConv narrowing; blank
    ''' text gives False.
    ''' </summary>
    Private Function IsMituDaisuFlgNonPrint(ByVal s As String) As Boolean
        Dim t As String
        t = Trim(s)
        If t = "" Then Return False
        If t = "無" Then Return True
        If StrConv(t, VbStrConv.Narrow) = "無" Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Trims the text and doubles single quotes for use inside a SQL string literal, so a'b becomes
    ''' a''b.
    ''' </summary>
    Private Function SqlQuoteMitu(ByVal strText As String) As String
        Return Replace(Trim(strText), "'", "''")
    End Function

    ''' <summary>
    ''' Finds the stored HinbanB for a grid part number among the records of one room and Syu. It
    ''' returns the value unquoted, the trimmed input when no record matches, and an empty string
    ''' only for a blank input. With candidates XAB1 and AB read in that order for input AB, XAB1 is
    ''' held first and AB replaces it on the exact match.
    ''' </summary>
    Private Function ResolveMituSaveHinbanB(ByVal strHinban As String, ByVal blnUseBuzaiK As Boolean, ByVal intRoomID As Short, ByVal intRoomIDSub As Short, ByVal intKikiType As Short, ByVal intSyu As Short, ByVal intRoomWhere As Short) As String
        Dim strHinbanQuoted As String
        Dim strResolvedHinban As String = ""

        strHinbanQuoted = SqlQuoteMitu(strHinban)
        If strHinbanQuoted = "" Then Return ""

        If blnUseBuzaiK Then
            ' Any row whose HinbanB equals, starts with or contains the value qualifies. An exact
            ' match is used when present; otherwise the first row read, and with no ORDER BY the
            ' database picks which one.
            gcmd.CommandText = "SELECT HinbanB FROM tblBuzaiK WHERE RoomID=" & intRoomWhere & " AND Syu=" & intSyu & " AND (HinbanB='" & strHinbanQuoted & "' OR HinbanB LIKE '" & strHinbanQuoted & "%' OR HinbanB LIKE '%" & strHinbanQuoted & "%')"
        Else
            gcmd.CommandText = "SELECT HinbanB FROM tblBuzai WHERE RoomID=" & intRoomID & " AND RoomIDSub=" & intRoomIDSub & " AND KikiType=" & intKikiType & " AND Syu=" & intSyu & " AND (HinbanB='" & strHinbanQuoted & "' OR HinbanB LIKE '" & strHinbanQuoted & "%' OR HinbanB LIKE '%" & strHinbanQuoted & "%')"
        End If

        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows Then
            Dim strCandidate As String
            Do While gdbRD.Read()
                strCandidate = Trim(gdbRD("HinbanB").ToString)
                If strResolvedHinban = "" Then strResolvedHinban = strCandidate
                If strCandidate = Trim(strHinban) Then
                    strResolvedHinban = strCandidate
                    Exit Do
                End If
            Loop
        End If
        ' gdbRD is closed on every path that opens it, so callers can run their own commands on
        ' gcmd afterwards.
        gdbRD.Close()

        If strResolvedHinban <> "" Then Return strResolvedHinban
        Return Trim(strHinban)
    End Function

    ''' <summary>
    ''' Walks up from intRow, including it, to the nearest row whose Syu (column 16) and column 14
    ''' are both zero, and returns that row's column 10 room. Returns 0 when no such row exists.
    ''' </summary>
    Private Function GetMituBodyRoomIDForRow(ByVal intRow As Short) As Short
        Dim intUpperRow As Short
        For intUpperRow = intRow To 1 Step -1
            If CIntSafty(GetMituCellTrim(intUpperRow, 16)) = 0 And CIntSafty(GetMituCellTrim(intUpperRow, 14)) = 0 Then
                Return CIntSafty(GetMituCellTrim(intUpperRow, 10))
            End If
        Next intUpperRow
        Return 0
    End Function
End Class
