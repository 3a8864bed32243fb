' Moves estimate data between the flexMitu grid and the tblBuzai, tblBuzaiK and tblEstimateNew
' tables for frmMitu. IsMituFreeDesignBuzaiSave selects the mode. In free-design mode, completed
' tblBuzai rows are copied into tblBuzaiK and old tblBuzai rows are deleted. In the other mode,
' estimate and 400-range rows are removed from tblBuzaiK. LoadEstimateNewToFlexMitu either merges
' each tblEstimateNew record into a matching grid row found by FindFlexRowForEstimateMerge or
' appends a new row, then fills block numbers in column 0 through PropagateMituEstimateBlockNo.
' The database routines share the global gcmd, gdbRD and gcnDatabase, so each reader is closed
' before the next command runs on the connection.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmMitu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only in free-design mode. It first buffers every matching tblBuzai row into parallel
    ''' arrays and closes the reader, then reuses the same command to count, update or insert rows
    ''' in tblBuzaiK. Any exception is only printed to Debug, so rows written before the failure
    ''' stay written.
    ''' </summary>
    Private Sub SyncMituObjectWideToBuzaiKForFree()
        '無料見積時の tblBuzaiK 同期
        If Not IsMituFreeDesignBuzaiSave() Then Exit Sub
        Dim blnIs50Over As Boolean
        ' A PlanNo of 50 or more selects the new layout: only Out_Flg=1 rows are read, and
        ' existing tblBuzaiK rows are updated but never inserted.
        blnIs50Over = basFanPlanning.L_W.PlanNo >= 50

        Dim cmd As OleDb.OleDbCommand
        Dim drData As OleDb.OleDbDataReader
        cmd = New OleDb.OleDbCommand("", gcnDatabase)

        Try
            '完了状態の建具（Syu>0）を読み込み
            If blnIs50Over Then
                '新レイアウト：Out_Flg=1（完了分）のみ
                cmd.CommandText = "SELECT RoomID,Syu,HinbanB,HinName,Daisu,Tanka,Out_Flg" & _
                                  " FROM tblBuzai WHERE Syu>0 AND Out_Flg=1"
            Else
                '旧レイアウト：全て
                cmd.CommandText = "SELECT RoomID,Syu,HinbanB,HinName,Daisu,Tanka,Out_Flg" & _
                                  " FROM tblBuzai WHERE Syu>0 ORDER BY Out_Flg ASC"
            End If
            ' All rows are read into memory before any write, because cmd is reused for the
            ' tblBuzaiK statements and the reader must be closed first.
            drData = cmd.ExecuteReader

            Dim intRoomID() As Short
            Dim intSyu() As Short
            Dim strHinbanB() As String
            Dim strHinName() As String
            Dim intDaisu() As Short
            Dim lngTanka() As Long
            Dim intOut() As Short

            ' The arrays hold indexes 0 to 500, so at most 501 rows are kept.
            ReDim intRoomID(500)
            ReDim intSyu(500)
            ReDim strHinbanB(500)
            ReDim strHinName(500)
            ReDim intDaisu(500)
            ReDim lngTanka(500)
            ReDim intOut(500)

            Dim i As Short
            Dim strTmp As String

            i = 0
            Do While drData.Read
                ' Row 502 and any later rows are silently dropped.
                If i > 500 Then Exit Do
                strTmp = drData("RoomID").ToString
                intRoomID(i) = CIntSafty(strTmp)
                ' The RoomID is passed through GetTblBuzaiRoomIDForSave before it becomes the
                ' tblBuzaiK key, so it matches the RoomID form that the save path uses.
                intRoomID(i) = GetTblBuzaiRoomIDForSave(intRoomID(i))
                strTmp = drData("Syu").ToString
                intSyu(i) = CIntSafty(strTmp)
                '見積JSONの建具行は保存時に Trim するため、比較キーが DB の "Hinban " と "Hinban" で分裂しないよう統一する。
                strHinbanB(i) = Trim(drData("HinbanB").ToString)
                strHinName(i) = Trim(drData("HinName").ToString)
                strTmp = drData("Daisu").ToString
                intDaisu(i) = CIntSafty(strTmp)
                strTmp = drData("Tanka").ToString
                lngTanka(i) = CLngSafty(strTmp)
                strTmp = drData("Out_Flg").ToString
                intOut(i) = CIntSafty(strTmp)

                i = i + 1
            Loop
            drData.Close()
            drData = Nothing

            Dim intMaxIndex As Short
            ' When there are no rows, the value is -1 and the loop below does nothing.
            intMaxIndex = i - 1

            Dim strSearchHinban As String
            Dim strUpdateName As String
            Dim intChk As Integer
            '完了状態の建具を中間テーブル(tblBuzaiK)に追加(UPDATE)
            For i = 0 To intMaxIndex
                If strHinbanB(i) = "" And strHinName(i) = "" Then Continue For
                ' Single quotes are doubled because both values are concatenated into SQL string
                ' literals.
                strSearchHinban = Replace(strHinbanB(i), "'", "''")
                strUpdateName = Replace(strHinName(i), "'", "''")

                intChk = 0
                ' A blank part number leaves intChk at 0. In the old layout such a row is
                ' inserted, and in the new layout it is skipped.
                If strSearchHinban <> "" Then
                    cmd.CommandText = "SELECT COUNT(*) FROM tblBuzaiK WHERE RoomID=" & CStr(intRoomID(i)) & _
                                      " AND Syu=" & CStr(intSyu(i)) & _
                                      " AND HinbanB='" & strSearchHinban & "'"
                    ' ExecuteScalar returns an Object, which Option Strict Off converts to Integer
                    ' implicitly.
                    intChk = cmd.ExecuteScalar()
                End If

                If blnIs50Over Then
                    'Out_Flg＝1の場合→UPDATE
                    If intChk > 0 Then
                        cmd.CommandText = "UPDATE tblBuzaiK SET" & _
                                          " Out_Flg=" & CStr(intOut(i)) & _
                                          " ,Daisu=" & CStr(intDaisu(i)) & _
                                          " WHERE RoomID=" & CStr(intRoomID(i)) & _
                                          " AND Syu=" & CStr(intSyu(i)) & _
                                          " AND HinbanB='" & strSearchHinban & "'"
                        cmd.ExecuteNonQuery()
                    End If
                Else
                    '旧レイアウト時
                    If intChk > 0 Then
                        cmd.CommandText = "UPDATE tblBuzaiK SET" & _
                                          " Daisu=" & CStr(intDaisu(i)) & _
                                          " ,Tanka=" & CStr(lngTanka(i)) & _
                                          " ,HinName='" & strUpdateName & "'" & _
                                          " ,Out_Flg=" & CStr(intOut(i)) & _
                                          " WHERE RoomID=" & CStr(intRoomID(i)) & _
                                          " AND Syu=" & CStr(intSyu(i)) & _
                                          " AND HinbanB='" & strSearchHinban & "'"
                        cmd.ExecuteNonQuery()

                    Else
                        '中間テーブルに追加
                        cmd.CommandText = "INSERT INTO tblBuzaiK (RoomID,Syu,HinbanB,HinName,Daisu,Tanka,Out_Flg) " & _
                                            "VALUES(" & CStr(intRoomID(i)) & "," & _
                                                    CStr(intSyu(i)) & ",'" & strSearchHinban & "','" & strUpdateName & "'," & _
                                                    CStr(intDaisu(i)) & "," & CStr(lngTanka(i)) & "," & CStr(intOut(i)) & ")"
                        ' An insert that fails, for example on a duplicate key, is ignored, and
                        ' the loop moves on to the next row.
                        Try
                            cmd.ExecuteNonQuery()
                        Catch
                            '２重登録エラーは無視する
                        End Try
                    End If
                End If
            Next i

        Catch exc As Exception
            Debug.Print("SyncMituObjectWideToBuzaiKForFree error: " & exc.Message)
        Finally
            ' After a normal read drData is set to Nothing, so this Close runs only when an
            ' exception interrupted the read loop.
            If drData IsNot Nothing Then
                Try : drData.Close() : Catch : End Try
            End If
            If cmd IsNot Nothing Then
                Try : cmd.Dispose() : Catch : End Try
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Runs only outside free-design mode. It deletes estimate rows (Syu 100 to 102) and 400-range
    ''' rooms (RoomID 400 to 499) from tblBuzaiK inside gcmd's transaction.
    ''' </summary>
    Private Sub CleanupTblBuzaiKForSimpleDesign()
        '①既存の見積行（Syu=100～102）を削除 ②400番台建具を削除
        If IsMituFreeDesignBuzaiSave() Then Exit Sub
        Dim cmdClean As OleDb.OleDbCommand
        ' The transaction is passed because OleDb requires a command on a connection with a
        ' pending transaction to be enlisted in it.
        cmdClean = New OleDb.OleDbCommand("", gcnDatabase, gcmd.Transaction)
        ' Errors are suppressed, so the second DELETE still runs if the first one fails.
        On Error Resume Next
        cmdClean.CommandText = "DELETE FROM tblBuzaiK WHERE Syu>=100 AND Syu<=102"
        cmdClean.ExecuteNonQuery()
        cmdClean.CommandText = "DELETE FROM tblBuzaiK WHERE RoomID>=400 AND RoomID<500"
        cmdClean.ExecuteNonQuery()
        On Error GoTo 0
        If cmdClean IsNot Nothing Then
            On Error Resume Next
            cmdClean.Dispose()
            On Error GoTo 0
        End If
    End Sub

    ''' <summary>
    ''' Runs only in free-design mode. It deletes every tblBuzai row with Syu&gt;0 in gcmd's
    ''' transaction, and errors are suppressed.
    ''' </summary>
    Private Sub CleanupTblBuzaiForFreeDesign()
        '無料見積時：旧行（Syu>0）を削除する。
        If Not IsMituFreeDesignBuzaiSave() Then Exit Sub
        Dim cmdClean As OleDb.OleDbCommand
        cmdClean = New OleDb.OleDbCommand("", gcnDatabase, gcmd.Transaction)
        On Error Resume Next
        cmdClean.CommandText = "DELETE FROM tblBuzai WHERE Syu>0"
        cmdClean.ExecuteNonQuery()
        On Error GoTo 0
        If cmdClean IsNot Nothing Then
            On Error Resume Next
            cmdClean.Dispose()
            On Error GoTo 0
        End If
    End Sub

    ''' <summary>
    ''' Returns "" for an empty cell and the trimmed text otherwise, so callers can compare or
    ''' convert the result without null checks.
    ''' </summary>
    Private Function GetMituCellTrim(ByVal intRow As Short, ByVal intCol As Short) As String
        Dim objValue As Object

        objValue = flexMitu(intRow, intCol)
        If objValue Is Nothing Then
            GetMituCellTrim = ""
        Else
            GetMituCellTrim = Trim(CStr(objValue))
        End If
    End Function

    ''' <summary>
    ''' Fills a newly appended row with the context that the estimate record lacks. Column 10 gets a
    ''' room ID when it is missing. Column 11 (only if it is zero) and column 19 are copied from the
    ''' nearest row at or above it whose columns 14 and 16 are both zero.
    ''' </summary>
    Private Sub CopyMituBodyContextToRow(ByVal intRow As Short)
        Dim i As Short
        Dim strTmp As String
        Dim intTmp As Short

        strTmp = GetMituCellTrim(intRow, 10)
        intTmp = CIntSafty(strTmp)
        If intTmp <= 0 Then
            ' GetMituBodyRoomIDForRow is used only when column 10 holds 0 or less, and its result
            ' is written only when it is positive.
            intTmp = GetMituBodyRoomIDForRow(intRow)
            If intTmp > 0 Then
                flexMitu.SetData(intRow, 10, intTmp)
            End If
        End If

        ' The scan starts at intRow itself, so a row that already qualifies copies from itself.
        ' For example, if row 12 has column 16 set to 101 and row 9 has zeros in columns 14 and
        ' 16, row 9 supplies the values.
        For i = intRow To 1 Step -1
            strTmp = GetMituCellTrim(i, 14)
            If CIntSafty(strTmp) = 0 And CIntSafty(GetMituCellTrim(i, 16)) = 0 Then
                strTmp = GetMituCellTrim(intRow, 11)
                If CIntSafty(strTmp) = 0 Then
                    flexMitu.SetData(intRow, 11, GetMituCellTrim(i, 11))
                End If
                flexMitu.SetData(intRow, 19, GetMituCellTrim(i, 19))
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Records are read in Groop then SeqNumber order, and gdbRD stays open for the whole loop.
    ''' </summary>
    Private Sub LoadEstimateNewToFlexMitu()
        Dim shtMaxRow As Short
        Dim intSyu As Short
        Dim intTargetRow As Short
        Dim strWork As String

        ' shtMaxRow starts at the last existing row index and grows by one for each appended
        ' record.
        shtMaxRow = flexMitu.Rows.Count - 1

        gcmd.CommandText = "select * from tblEstimateNew Order By Groop,SeqNumber"
        gdbRD = gcmd.ExecuteReader

        ' An empty tblEstimateNew leaves the grid unchanged.
        If gdbRD.HasRows = False Then
            gdbRD.Close()
            Exit Sub
        End If

        Dim intMergeTargetRow As Short

        Do While gdbRD.Read()
            strWork = gdbRD("Syu").ToString
            intSyu = CIntSafty(strWork)

            intMergeTargetRow = FindFlexRowForEstimateMerge( _
                gdbRD("Groop").ToString, gdbRD("Hinban").ToString, gdbRD("HinName").ToString, intSyu)

            If intMergeTargetRow > 0 Then
                intTargetRow = intMergeTargetRow
            Else
                ' For example, a grid with Rows.Count 20 (rows 0 to 19) grows to 21 rows, and the
                ' record is written to row 20.
                shtMaxRow = shtMaxRow + 1
                flexMitu.Rows.Count = shtMaxRow + 1
                intTargetRow = shtMaxRow
            End If

            ApplyEstimateRecordToFlexRow( _
                intTargetRow, gdbRD("Groop").ToString, gdbRD("BaseName").ToString, _
                gdbRD("RoomName").ToString, gdbRD("Hinban").ToString, gdbRD("HinName").ToString, _
                CIntSafty(gdbRD("Daisu").ToString), CLngSafty(gdbRD("Tanka").ToString), _
                CLngSafty(gdbRD("Kingaku").ToString), gdbRD("Floor").ToString, _
                CIntSafty(gdbRD("SeqNumber").ToString), intSyu, CIntSafty(gdbRD("PAC_Flg").ToString), _
                intMergeTargetRow > 0)

            ' Merged rows keep their own room and base context, so only appended rows inherit it.
            If intMergeTargetRow = 0 Then
                CopyMituBodyContextToRow(intTargetRow)
            End If
        Loop

        gdbRD.Close()

        ' shtMaxRow is the last appended row, or the original last row if every record merged.
        ' That row is dropped when it is empty.
        If IsMituFlexRowEmpty(shtMaxRow) Then
            flexMitu.Rows.Count = flexMitu.Rows.Count - 1
        End If

        Dim intBlockRow As Integer
        ' Each block row that carries a block number spreads it to the neighbouring unnumbered
        ' block rows.
        For intBlockRow = 1 To flexMitu.Rows.Count - 1
            If IsMituEstimateBlockRow(CShort(intBlockRow)) And Trim(GetMituCellTrim(CShort(intBlockRow), 0)) <> "" Then
                PropagateMituEstimateBlockNo(CShort(intBlockRow))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns the row's own column 0 when it is set. For a block row, it returns the first number
    ''' found walking up the contiguous block rows. Otherwise it walks up, ignoring numbered block
    ''' rows, and returns "" when nothing is found.
    ''' </summary>
    Private Function GetMituBlockNoForRow(ByVal intRow As Short) As String
        Dim i As Short
        Dim strBlockNo As String

        strBlockNo = Trim(GetMituCellTrim(intRow, 0))
        If strBlockNo <> "" Then
            GetMituBlockNoForRow = strBlockNo
            Exit Function
        End If

        If IsMituEstimateBlockRow(intRow) Then
            For i = intRow - 1 To 1 Step -1
                If Not IsMituEstimateBlockRow(i) Then Exit For
                If Trim(GetMituCellTrim(i, 0)) <> "" Then
                    GetMituBlockNoForRow = Trim(GetMituCellTrim(i, 0))
                    Exit Function
                End If
            Next
            GetMituBlockNoForRow = ""
            Exit Function
        End If

        For i = intRow - 1 To 1 Step -1
            strBlockNo = Trim(GetMituCellTrim(i, 0))
            If strBlockNo <> "" Then
                If IsMituEstimateBlockRow(i) Then
                    Continue For
                End If
                GetMituBlockNoForRow = strBlockNo
                Exit Function
            End If

            ' A non-empty row whose column 16 is 1 or less ends the search, so a number above it
            ' does not carry over. For example, if row 8 holds "A3", row 9 is empty and row 10
            ' asks, the result is "A3". If row 9 is non-empty with column 16 set to 0, the result
            ' is "".
            If Not IsMituFlexRowEmpty(i) And CIntSafty(GetMituCellTrim(i, 16)) <= 1 Then
                Exit For
            End If
        Next

        GetMituBlockNoForRow = ""
    End Function

    ''' <summary>
    ''' Starting from a numbered block row, fills blank column 0 cells downward and then upward.
    ''' Each direction stops at the first row that is not a block row or that already has a number.
    ''' </summary>
    Friend Sub PropagateMituEstimateBlockNo(ByVal intAnchorRow As Short)
        Dim strBlockNo As String
        Dim i As Short

        strBlockNo = Trim(GetMituCellTrim(intAnchorRow, 0))
        If strBlockNo = "" Or Not IsMituEstimateBlockRow(intAnchorRow) Then Exit Sub

        For i = intAnchorRow + 1 To flexMitu.Rows.Count - 1
            If Not IsMituEstimateBlockRow(i) Then Exit For
            If Trim(GetMituCellTrim(i, 0)) = "" Then
                flexMitu.SetData(i, 0, strBlockNo)
            Else
                Exit For
            End If
        Next

        For i = intAnchorRow - 1 To 1 Step -1
            If Not IsMituEstimateBlockRow(i) Then Exit For
            If Trim(GetMituCellTrim(i, 0)) = "" Then
                flexMitu.SetData(i, 0, strBlockNo)
            Else
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only records with Syu 100 to 102 are merged. Rows with column 14 set to 0 are searched
    ''' first, then rows with column 14 set to 1. A row matches by block number, category and part
    ''' number, or by name when the part number is blank. The function returns 0 when nothing
    ''' matches.
    ''' </summary>
    Private Function FindFlexRowForEstimateMerge(ByVal strGroop As String, ByVal strHinban As String, _
                                           ByVal strHinName As String, ByVal intSyu As Short) As Short
        Dim intRow As Short
        Dim strWorkHinban As String
        Dim strGroopWork As String
        Dim strCandHinban As String
        Dim strCandHinName As String

        ' The "A" prefix makes strGroopWork non-empty every time, so the group filter below
        ' depends only on whether strGroop is blank.
        strGroopWork = "A" & Trim(strGroop)
        strCandHinban = Trim(strHinban)
        strCandHinName = VB.Trim(strHinName)

        If intSyu < 100 Or intSyu > 102 Then
            FindFlexRowForEstimateMerge = 0
            Exit Function
        End If

        Dim strBlockNo As String
        Dim intCategory As Short

        '①手入力行を優先検索
        For intRow = 1 To flexMitu.Rows.Count - 1
            If CIntSafty(GetMituCellTrim(intRow, 14)) <> 0 Then Continue For

            intCategory = CIntSafty(GetMituCellTrim(intRow, 16))
            If intCategory < 100 Or intCategory > 102 Then Continue For

            If Trim(strGroop) <> "" And strGroopWork <> "" Then
                strBlockNo = GetMituBlockNoForRow(intRow)
                If strBlockNo <> strGroopWork Then Continue For
            End If

            ' A record with Syu 100 accepts any row category from 100 to 102, while 101 and 102
            ' require the same category.
            If intSyu >= 101 And intCategory <> intSyu Then Continue For

            strWorkHinban = GetMituCellTrim(intRow, 3)
            If strCandHinban <> "" Then
                If strWorkHinban <> strCandHinban Then
                    ' Either number may contain the other, so AB-12 matches AB-12W. A row with a
                    ' blank column 3 does not match.
                    If strWorkHinban = "" Or _
                       (InStr(strWorkHinban, strCandHinban) = 0 And _
                       InStr(strCandHinban, strWorkHinban) = 0) Then
                        Continue For
                    End If
                End If
            ElseIf strCandHinName <> "" Then
                If Trim(GetMituCellTrim(intRow, 4)) <> strCandHinName Then Continue For
            Else
                ' A record with both part number and name blank never merges.
                Continue For
            End If
            FindFlexRowForEstimateMerge = intRow
            Exit Function
        Next

        '②自動挿入行を次に検索（見積クリア後、作成し直した場合に自動挿入行があればそこへマージする)
        For intRow = 1 To flexMitu.Rows.Count - 1
            If CIntSafty(GetMituCellTrim(intRow, 14)) <> 1 Then Continue For

            intCategory = CIntSafty(GetMituCellTrim(intRow, 16))
            If intCategory < 100 Or intCategory > 102 Then Continue For

            If Trim(strGroop) <> "" And strGroopWork <> "" Then
                strBlockNo = GetMituBlockNoForRow(intRow)
                If strBlockNo <> strGroopWork Then Continue For
            End If

            If intSyu >= 101 And intCategory <> intSyu Then Continue For

            strWorkHinban = GetMituCellTrim(intRow, 3)
            If strCandHinban <> "" Then
                If strWorkHinban <> strCandHinban Then
                    ' Unlike the first pass, a blank column 3 is not excluded here. InStr with an
                    ' empty search string returns 1, so such a row matches any non-empty candidate
                    ' number.
                    If InStr(strWorkHinban, strCandHinban) = 0 And _
                       InStr(strCandHinban, strWorkHinban) = 0 Then
                        Continue For
                    End If
                End If
            ElseIf strCandHinName <> "" Then
                If Trim(GetMituCellTrim(intRow, 4)) <> strCandHinName Then Continue For
            Else
                Continue For
            End If
            FindFlexRowForEstimateMerge = intRow
            Exit Function
        Next

        FindFlexRowForEstimateMerge = 0
    End Function


    ''' <summary>
    ''' For each non-block estimate row, reads the stored Daisu from tblBuzai or tblBuzaiK, as
    ''' chosen by UseTblBuzaiForMituSave, and raises the grid quantity when the stored value is
    ''' larger. For example, with a grid quantity of 2, a stored quantity of 3 and a unit price of
    ''' 15000, column 6 becomes "3" and column 8 becomes "45,000".
    ''' </summary>
    Private Sub ApplyTblBuzaiAddEstimateDaisuToFlex()
        Dim i As Short
        Dim intCategory As Short
        Dim intRoomID As Short
        Dim intRoomIDK As Short
        Dim intRoomIDSub As Short
        Dim strHinbanB As String
        Dim strHinName As String
        Dim intBaseSyu As Short
        Dim intBaseRoomID As Short
        Dim intDaisuK As Short
        Dim intCurrentDaisu As Short
        Dim strWork As String

        For i = 1 To flexMitu.Rows.Count - 1
            If IsMituEstimateBlockRow(i) Then Continue For

            strWork = GetMituCellTrim(i, 16)
            intCategory = CIntSafty(strWork)
            If intCategory < 100 Or intCategory > 102 Then Continue For

            strWork = GetMituCellTrim(i, 20)
            ' Rows flagged 1 in column 20, or whose column 5 is a non-print quantity flag, are
            ' left as they are.
            If CIntSafty(strWork) = 1 Or IsMituDaisuFlgNonPrint(GetMituCellTrim(i, 5)) Then Continue For

            strWork = GetMituCellTrim(i, 10)
            intRoomID = CIntSafty(strWork)
            If intRoomID <= 0 Then
                intRoomID = GetMituBodyRoomIDForRow(i)
            End If
            strWork = GetMituCellTrim(i, 11)
            intRoomIDSub = CIntSafty(strWork)
            strWork = GetMituCellTrim(i, 19)
            intBaseSyu = CIntSafty(strWork)
            strHinbanB = Trim(GetMituCellTrim(i, 3))
            strHinName = Trim(GetMituCellTrim(i, 4))

            intCurrentDaisu = 0
            intRoomIDK = ResolveTblBuzaiKRoomIDForMituSave(i, intRoomID)
            ' Skips the row when the chosen table has no usable room key: no tblBuzaiK room, or a
            ' tblBuzai room ID of 0 or less.
            If Not UseTblBuzaiForMituSave(intRoomID) And intRoomIDK <= 0 Then Continue For
            If UseTblBuzaiForMituSave(intRoomID) And intRoomID <= 0 Then Continue For
            If UseTblBuzaiForMituSave(intRoomID) Then
                intBaseRoomID = GetTblBuzaiRoomIDForSave(intRoomID)
                ' The tblBuzai lookup also keys on RoomIDSub, and tblBuzaiK keys only on RoomID
                ' and Syu. In both cases the part number is tried before the name.
                strHinbanB = ResolveMituSaveHinbanB(strHinbanB, False, intBaseRoomID, intRoomIDSub, intBaseSyu, intCategory, 0)
                If strHinbanB <> "" Then
                    gcmd.CommandText = "SELECT Daisu FROM tblBuzai" & _
                                        " WHERE RoomID=" & CStr(intBaseRoomID) & _
                                        " AND RoomIDSub=" & CStr(intRoomIDSub) & _
                                        " AND Syu=" & CStr(intCategory) & _
                                        " AND HinbanB='" & SqlQuoteMitu(strHinbanB) & "'"
                ElseIf strHinName <> "" Then
                    gcmd.CommandText = "SELECT Daisu FROM tblBuzai" & _
                                        " WHERE RoomID=" & CStr(intBaseRoomID) & _
                                        " AND RoomIDSub=" & CStr(intRoomIDSub) & _
                                        " AND Syu=" & CStr(intCategory) & _
                                        " AND HinName='" & SqlQuoteMitu(strHinName) & "'"
                Else
                    Continue For
                End If
            Else
                strHinbanB = ResolveMituSaveHinbanB(strHinbanB, True, intRoomID, 0, 0, intCategory, intRoomIDK)
                If strHinbanB <> "" Then
                    gcmd.CommandText = "SELECT Daisu FROM tblBuzaiK" & _
                                        " WHERE RoomID=" & CStr(intRoomIDK) & _
                                        " AND Syu=" & CStr(intCategory) & _
                                        " AND HinbanB='" & SqlQuoteMitu(strHinbanB) & "'"
                ElseIf strHinName <> "" Then
                    gcmd.CommandText = "SELECT Daisu FROM tblBuzaiK" & _
                                        " WHERE RoomID=" & CStr(intRoomIDK) & _
                                        " AND Syu=" & CStr(intCategory) & _
                                        " AND HinName='" & SqlQuoteMitu(strHinName) & "'"
                Else
                    Continue For
                End If
            End If

            ' Only the first matching row is read. When there is no match, intCurrentDaisu stays 0
            ' and the grid is left unchanged.
            gdbRD = gcmd.ExecuteReader
            If gdbRD.HasRows Then
                gdbRD.Read()
                strWork = gdbRD("Daisu").ToString
                intCurrentDaisu = CIntSafty(strWork)
            End If
            gdbRD.Close()

            strWork = GetMituCellTrim(i, 6)
            intDaisuK = CIntSafty(strWork)
            ' Quantities are only raised, never lowered, and the amount is recalculated from the
            ' price in column 7.
            If intCurrentDaisu > intDaisuK Then
                flexMitu.SetData(i, 6, VB.Format(intCurrentDaisu, "###0"))
                flexMitu.SetData(i, 8, VB.Format(CLngSafty(GetMituCellTrim(i, 7)) * intCurrentDaisu, "##,###,##0"))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Chooses the quantity to save. When column 20 is 1, column 17 is used. Otherwise the first
    ''' positive value of column 6 is used, and if there is none, the amount divided by the unit
    ''' price. The result is 0 when nothing gives a value.
    ''' </summary>
    Private Function GetMituRowDaisuForSave(ByVal intRow As Short) As Short
        Dim intDaisu As Short
        Dim lngTanka As Long
        Dim lngKingaku As Long
        Dim objValue As Object
        Dim strTmp As String

        If CIntSafty(GetMituCellTrim(intRow, 20)) = 1 Then
            strTmp = GetMituCellTrim(intRow, 17)
            GetMituRowDaisuForSave = CIntSafty(strTmp)
            Exit Function
        End If

        objValue = flexMitu.GetData(intRow, 6)
        If objValue IsNot Nothing Then
            intDaisu = CIntSafty(Trim(CStr(objValue)))
            If intDaisu > 0 Then
                GetMituRowDaisuForSave = intDaisu
                Exit Function
            End If
        End If

        intDaisu = CIntSafty(GetMituCellTrim(intRow, 6))
        If intDaisu > 0 Then
            GetMituRowDaisuForSave = intDaisu
            Exit Function
        End If

        lngTanka = CLngSafty(GetMituCellTrim(intRow, 7))
        lngKingaku = CLngSafty(GetMituCellTrim(intRow, 8))
        If lngTanka > 0 And lngKingaku > 0 Then
            ' Integer division truncates: a price of 1200 and an amount of 3000 give 2. CShort
            ' raises an overflow when the quotient exceeds 32767.
            GetMituRowDaisuForSave = CShort(lngKingaku \ lngTanka)
            Exit Function
        End If

        GetMituRowDaisuForSave = 0
    End Function
End Class
