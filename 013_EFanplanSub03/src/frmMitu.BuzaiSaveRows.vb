' Sets up the estimate grid and supplies the helpers that decide whether and where its rows are
' written to the parts tables. A cached save mode selects between simple-design and free-design
' saving, and is filled once from L_W.PlanNo and two table-existence checks. Grid rows are tied to
' block numbers from column 0, to D_C1 entries, and to tblBuzaiK room IDs through a chain of
' fallbacks and 50-offset mappings. Estimate blocks are recognised by hidden column 14 and labels
' such as A3, and get new group numbers from both the grid and tblEstimateNEW. Database reads
' share gcmd and gdbRD, and each reader is closed before the next statement reuses gcmd.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmMitu
    Inherits System.Windows.Forms.Form

    '保存モードキャッシュ値

    Private Sub InitilizeControls()
        Dim i As Short

        ' Builds a 51-row, 23-column grid with one header row and three frozen columns. Only
        ' columns 0 to 8 get captions; the other columns carry row data that later methods read.
        With Me.flexMitu
            '行数、列数
            .Rows.Count = 51
            .Cols.Count = 23

            '固定行数
            .Rows.Fixed = 1
            .Cols.Fixed = 3

            'ヘッダーは表紙に合わせます
            .SetData(0, 0, "No")
            .SetData(0, 1, "表紙明細")
            .SetData(0, 2, "系統")
            .SetData(0, 3, "   　　 品  　番")
            .SetData(0, 4, "            品    名")
            .SetData(0, 5, "印字")
            .SetData(0, 6, "数量")
            .SetData(0, 7, "　単　　価　")
            .SetData(0, 8, "　金　　額　")

            '選択モード
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell

            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Heavy

            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
            .Cols(0).AllowMerging = True
            .Cols(1).AllowMerging = True

            ' Widths are multiples of lblDummy's width, so column sizes follow that label. Column
            ' 1 has a caption but zero width, so it is hidden.
            .Cols(0).WidthDisplay = lblDummy.Width * 2
            .Cols(1).WidthDisplay = 0

            .Cols(2).WidthDisplay = lblDummy.Width * 7
            .Cols(3).WidthDisplay = lblDummy.Width * 7
            .Cols(4).WidthDisplay = lblDummy.Width * 15
            .Cols(5).WidthDisplay = lblDummy.Width * 2.5
            .Cols(6).WidthDisplay = lblDummy.Width * 2.5
            .Cols(7).WidthDisplay = lblDummy.Width * 4
            .Cols(8).WidthDisplay = lblDummy.Width * 5

            ' Columns 9 to 22 are hidden. Other methods read column 10 as a room or type number,
            ' column 14 as the estimate-block flag and column 16 as the value whose positive
            ' setting marks a row for the parts tables.
            .Cols(9).WidthDisplay = 0
            For i = 10 To .Cols.Count - 1
                .Cols(i).WidthDisplay = 0
            Next

            .AllowEditing = False
        End With

        '「ログを残す」ボタンは使用しない
        With cmdLogDisp
            .Enabled = False
        End With

    End Sub

    ''' <summary>
    ''' Returns True as soon as any cell from intColFrom to intColTo is non-blank. Otherwise it
    ''' still checks part number (3), name (4) and a quantity (6) above zero, so a row whose only
    ''' content is a zero or negative quantity counts as having no data. If intColFrom exceeds
    ''' intColTo, only those three checks apply.
    ''' </summary>
    Private Function MituRowHasSaveData(ByVal intRow As Short, ByVal intColFrom As Short, ByVal intColTo As Short) As Boolean
        Dim i As Short

        For i = intColFrom To intColTo
            If Trim(GetMituCellTrim(intRow, i)) <> "" Then Return True
        Next i

        If Trim(GetMituCellTrim(intRow, 3)) <> "" Then Return True
        If Trim(GetMituCellTrim(intRow, 4)) <> "" Then Return True
        If CIntSafty(GetMituCellTrim(intRow, 6)) > 0 Then Return True

        Return False
    End Function

    Private Function MituDbTableHasRows(ByVal strTable As String, ByVal strColumn As String) As Boolean
        Dim cmdSelect As OleDb.OleDbCommand
        Dim rdr As OleDb.OleDbDataReader

        MituDbTableHasRows = False
        cmdSelect = Nothing
        rdr = Nothing

        Try
            ' Fetches at most one row just to test existence, and any failure, such as a missing
            ' table or column, leaves the result False. The command runs on gcmd's transaction, so
            ' it sees changes made earlier in that transaction.
            cmdSelect = New OleDb.OleDbCommand("SELECT TOP 1 " & strColumn & " FROM " & strTable, gcnDatabase, gcmd.Transaction)
            rdr = cmdSelect.ExecuteReader
            MituDbTableHasRows = rdr.HasRows
        Catch
        Finally
            ' Reader and command are released whatever happened, each inside its own swallowed
            ' Try, so a close failure cannot replace the result.
            If Not rdr Is Nothing Then
                Try
                    rdr.Close()
                Catch
                End Try
            End If
            If Not cmdSelect Is Nothing Then
                Try
                    cmdSelect.Dispose()
                Catch
                End Try
            End If
        End Try
    End Function

    Private Sub LoadPlanNoFromTblPlanForMitu()

        ' Only the first tblPlan row is read. An empty table gives PlanNo 0, a blank name and a
        ' PlanGroupNo of at least 1. Under Resume Next, an error skips only the failing statement.
        On Error Resume Next

        With L_W
            gcmd.CommandText = "SELECT * FROM tblPlan"
            gdbRD = gcmd.ExecuteReader
            If Not gdbRD.HasRows Then
                .PlanNo = 0
                .PlanName = ""
                If .PlanGroupNo <= 0 Then .PlanGroupNo = 1
            Else
                gdbRD.Read()

                .PlanNo = CIntSafty(gdbRD("PlanNo").ToString)
                If Not IsDBNull(gdbRD("PlanName")) Then
                    .PlanName = Trim(gdbRD("PlanName").ToString)
                Else
                    .PlanName = ""
                End If
                ' A null group number defaults to 1, matching the empty-table case.
                If IsDBNull(gdbRD("PlanGroupNo")) Then
                    .PlanGroupNo = 1
                Else
                    .PlanGroupNo = CIntSafty(gdbRD("PlanGroupNo").ToString)
                End If
            End If
            gdbRD.Close()
        End With

        On Error GoTo 0

    End Sub

    '保存モードキャッシュ値を初期化します
    Private Sub InitMituBuzaiSaveModeCache()
        ' Setting -1 marks the mode as undetermined. The following call fills the cache again from
        ' the tables and the current L_W.PlanNo.
        mintMituBuzaiSaveMode = -1
        IsMituFreeDesignBuzaiSave()
    End Sub

    '簡易設計図の保存モードであるかどうか
    Private Function IsMituSimpleDesignBuzaiSave() As Boolean
        IsMituSimpleDesignBuzaiSave = False

        ' Simple-design mode needs all three conditions: PlanNo below 50, no row in tblHinbanK and
        ' no row in tblBuzaiD. A failed existence query counts as no rows, so an unreadable table
        ' also leads towards simple mode.
        If L_W.PlanNo >= 50 Then Exit Function
        If MituDbTableHasRows("tblHinbanK", "GroopNo") Then

            Exit Function
        End If
        If MituDbTableHasRows("tblBuzaiD", "HontID") Then

            Exit Function
        End If

        IsMituSimpleDesignBuzaiSave = True

    End Function

    '装備管理保存モードであるかどうか
    Private Function IsMituFreeDesignBuzaiSave() As Boolean
        '一度判定した結果をキャッシュ
        If mintMituBuzaiSaveMode >= 0 Then Return mintMituBuzaiSaveMode = 1

        ' Cache values are -1 for undetermined, 0 for simple design and 1 for free design. Only
        ' the first call after a reset runs the table queries; later calls return the stored
        ' answer even if the tables have changed since.
        If IsMituSimpleDesignBuzaiSave() Then
            mintMituBuzaiSaveMode = 0
            Return False
        End If

        mintMituBuzaiSaveMode = 1
        Return True
    End Function

    Private Function UseTblBuzaiForMituSave(ByVal intRoomID As Short) As Boolean
        ' The answer depends only on the cached save mode: False in free-design mode, True
        ' otherwise.
        UseTblBuzaiForMituSave = True

        '装備管理の場合
        If IsMituFreeDesignBuzaiSave() Then Return False
    End Function

    Private Function GetMituBlockGroopNoForRow(ByVal intRow As Short) As Short
        Dim i As Short
        Dim strNo As String

        ' Walks upward to the first non-blank column 0 label that does not start with A, since A
        ' labels mark estimate blocks, and converts it. For example, rows 5 to 7 labelled "3", "",
        ' "" give 3 for row 7. The result is 0 when no such label exists at or above the row.
        For i = intRow To 1 Step -1
            strNo = Trim(GetMituCellTrim(i, 0))
            If strNo <> "" And UCase(VB.Left(strNo, 1)) <> "A" Then Return CIntSafty(strNo)
        Next i

        Return 0
    End Function

    Private Function GetMituD1RecNoForRow(ByVal intRow As Short) As Short
        Dim intGroop As Short

        intGroop = GetMituBlockGroopNoForRow(intRow)
        If intGroop <= 0 Then Return 0

        Try
            ' Both scans stop at UBound - 1, in line with GetMituD1IndexForBlockGroop. The first
            ' scan takes the element at position group - 1, so group 2 returns D_C1(1).rec_no. The
            ' second looks for a rec_no equal to the group. An exception or no match returns the
            ' group number itself.
            If VB.UBound(D_C1) > 0 Then
                Dim i As Short

                For i = 0 To VB.UBound(D_C1) - 1
                    If i + 1 = intGroop Then Return CIntSafty(D_C1(i).rec_no)
                Next i

                For i = 0 To VB.UBound(D_C1) - 1
                    If CIntSafty(D_C1(i).rec_no) = intGroop Then Return CIntSafty(D_C1(i).rec_no)
                Next i
            End If
        Catch
        End Try

        Return intGroop
    End Function

    Private Function GetMituD1IndexForBlockGroop(ByVal intGroop As Short) As Short
        Dim intIndex As Short

        ' Group n maps to index n - 1, which is accepted only when it is below UBound(D_C1); for
        ' example, group 3 needs a UBound of at least 3. A group of zero or less, or an
        ' unallocated array, yields -1.
        If intGroop <= 0 Then Return -1
        intIndex = intGroop - 1

        Try
            If VB.UBound(D_C1) > intIndex And intIndex >= 0 Then
                Return intIndex
            End If
        Catch
        End Try

        Return -1
    End Function

    Friend Function IsMituDuctBlockRow(ByVal intRow As Short) As Boolean
        Dim intGroop As Short
        Dim intIndex As Short
        Dim intRoomID As Short
        Dim intRecNo As Short

        ' Row 0 is the header. A block is a duct block when its D_C1 RoomID is 460 or lies from
        ' 301 to 399, or when its rec_no is 310 or 311. A row without a matching D_C1 entry gives
        ' False.
        If intRow < 1 Then Return False

        intGroop = GetMituBlockGroopNoForRow(intRow)
        intIndex = GetMituD1IndexForBlockGroop(intGroop)
        If intIndex < 0 Then Return False

        Try
            intRoomID = CIntSafty(D_C1(intIndex).RoomID)
            If intRoomID = 310 Or intRoomID = 311 Or intRoomID = 460 Then Return True
            If intRoomID > 300 And intRoomID < 400 Then Return True

            intRecNo = CIntSafty(D_C1(intIndex).rec_no)
            If intRecNo = 310 Or intRecNo = 311 Then Return True
        Catch
        End Try

        Return False
    End Function

    Private Function ResolveTblBuzaiKRoomIDForMituSave(ByVal intRow As Short, ByVal intRoomID As Short) As Short
        Dim intKataban As Short
        Dim intBodyRoomID As Short

        ResolveTblBuzaiKRoomIDForMituSave = 0

        ' Each fallback runs only while the result is still 0 or less. The order is: the type
        ' number in column 10, the passed room ID, then the row's body room ID, each mapped
        ' through GetTblBuzaiKRoomIDForSave; then the block's D_C1 rec_no; finally the passed room
        ' ID unmapped.
        intKataban = CIntSafty(GetMituCellTrim(intRow, 10))
        If intKataban > 0 Then
            ResolveTblBuzaiKRoomIDForMituSave = GetTblBuzaiKRoomIDForSave(intKataban)
        End If

        If ResolveTblBuzaiKRoomIDForMituSave <= 0 And intRoomID > 0 Then
            ResolveTblBuzaiKRoomIDForMituSave = GetTblBuzaiKRoomIDForSave(intRoomID)
        End If

        If ResolveTblBuzaiKRoomIDForMituSave <= 0 Then
            intBodyRoomID = GetMituBodyRoomIDForRow(intRow)
            If intBodyRoomID > 0 Then
                ResolveTblBuzaiKRoomIDForMituSave = GetTblBuzaiKRoomIDForSave(intBodyRoomID)
            End If
        End If

        If ResolveTblBuzaiKRoomIDForMituSave <= 0 Then
            ResolveTblBuzaiKRoomIDForMituSave = GetMituD1RecNoForRow(intRow)
        End If

        If ResolveTblBuzaiKRoomIDForMituSave <= 0 And intRoomID > 0 Then
            ResolveTblBuzaiKRoomIDForMituSave = intRoomID
        End If

        ' The mapping subtracts 50 from values 50 to 1000, so a 400-series ID lands in 350 to 399,
        ' and this step restores it. For example, column 10 holding 420 maps to 370, and 420 is
        ' put back. A result in this band with no 400-series source stays as it is.
        If ResolveTblBuzaiKRoomIDForMituSave >= 350 And ResolveTblBuzaiKRoomIDForMituSave < 400 Then
            If intKataban >= 400 And intKataban < 500 Then
                ResolveTblBuzaiKRoomIDForMituSave = intKataban
            ElseIf intRoomID >= 400 And intRoomID < 500 Then
                ResolveTblBuzaiKRoomIDForMituSave = intRoomID
            End If
        End If
    End Function

    Friend Function IsMituEstimateBlockRow(ByVal intRow As Short) As Boolean
        Return CIntSafty(GetMituCellTrim(intRow, 14)) = 1
    End Function

    Friend Function ShouldSaveMituRowToBuzaiTables(ByVal intRow As Short) As Boolean
        '価格見積ブロックは常に非保存
        If IsMituEstimateBlockRow(intRow) Then Return False

        ' Apart from estimate blocks, which are never saved, a row is saved only when column 16
        ' holds a positive number.
        Return CIntSafty(GetMituCellTrim(intRow, 16)) > 0
    End Function

    Friend Function ParseMituEstimateGroopFromNo(ByVal strNo As String) As Short
        strNo = Trim(strNo)
        If strNo = "" Then Return 0

        ' Only an A, in either case, followed by more characters is parsed: "A12" and "a12" give
        ' 12, while "A", "12" or a blank give 0. This reverses FormatMituEstimateBlockNo.
        If UCase(VB.Left(strNo, 1)) = "A" And Len(strNo) > 1 Then
            Return CIntSafty(Mid(strNo, 2))
        End If

        Return 0
    End Function

    Friend Function FormatMituEstimateBlockNo(ByVal intGroop As Short) As String
        Return "A" & CStr(intGroop)
    End Function

    Friend Function AllocateNextMituEstimateGroopNo() As Short
        Dim i As Short
        Dim intNo As Short
        Dim intMax As Short

        intMax = 0
        ' The next group is one more than the larger of two values: the highest A-number on grid
        ' estimate rows and MAX(Groop) in tblEstimateNEW. For example, grid A3 with a table
        ' maximum of 5 gives 6, so a new number clashes neither with saved groups nor with groups
        ' that exist only on screen.
        For i = 1 To flexMitu.Rows.Count - 1
            If IsMituEstimateBlockRow(i) Then
                intNo = ParseMituEstimateGroopFromNo(GetMituCellTrim(i, 0))
                If intNo > intMax Then intMax = intNo
            End If
        Next i

        gcmd.CommandText = "SELECT MAX(Groop) FROM tblEstimateNEW"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.Read Then
            intNo = CIntSafty(gdbRD(0).ToString)
            If intNo > intMax Then intMax = intNo
        End If
        gdbRD.Close()

        Return intMax + 1
    End Function

    Private Function GetTblBuzaiRoomIDForSave(ByVal intFlexRoomID As Short) As Short
        ' Only 450 to 499 is shifted down by 50, so 460 becomes 410. All other values, including
        ' 400 to 449, pass through unchanged.
        If intFlexRoomID >= 450 And intFlexRoomID < 500 Then Return intFlexRoomID - 50
        Return intFlexRoomID
    End Function

    Private Function GetTblBuzaiKRoomIDForSave(ByVal intFlexRoomID As Short) As Short
        ' Zero or negative gives 0, values above 1000 pass through, and 50 to 1000 drop by 50 (460
        ' gives 410, 120 gives 70). Values from 1 to 49 are kept.
        If intFlexRoomID <= 0 Then Return 0

        If intFlexRoomID > 1000 Then Return intFlexRoomID

        If intFlexRoomID >= 50 Then Return intFlexRoomID - 50

        Return intFlexRoomID
    End Function

    Private Function IsMituHandAddEstimateSyu(ByVal intSyu As Short) As Boolean
        Return intSyu >= 100 And intSyu <= 102
    End Function

    Private Function IsMituEstimateSaveRow(ByVal intRow As Short) As Boolean
        ' Needs both the column 14 flag and a parsable A-number in column 0, so a flagged row with
        ' a blank or plain label is not an estimate save row.
        If Not IsMituEstimateBlockRow(intRow) Then Return False
        Return ParseMituEstimateGroopFromNo(GetMituCellTrim(intRow, 0)) > 0
    End Function

    Friend Function GetMituFlexRoomIDForRow(ByVal intRow As Short) As Short
        ' A positive value in column 10 takes priority; otherwise the row's body room ID is used.
        GetMituFlexRoomIDForRow = CIntSafty(GetMituCellTrim(intRow, 10))
        If GetMituFlexRoomIDForRow <= 0 Then
            GetMituFlexRoomIDForRow = GetMituBodyRoomIDForRow(intRow)
        End If
    End Function

    Friend Function GetMituBlockNoFromRows(ByVal intStartRow As Short, ByVal intEndRow As Short) As String
        Dim i As Short

        For i = intStartRow To intEndRow
            If Trim(GetMituCellTrim(i, 0)) <> "" Then
                Return Trim(GetMituCellTrim(i, 0))
            End If
        Next i

        Return ""
    End Function

    Friend Sub GetMituBlockRowRange(ByVal intClickRow As Short, ByRef intStartRow As Short, ByRef intEndRow As Short, ByRef strBlockNo As String)
        Dim i As Short
        Dim strGroopNo As String

        intStartRow = intClickRow
        intEndRow = intClickRow
        strBlockNo = ""

        ' For an estimate row, the range grows up and down through adjacent estimate rows. It
        ' stops at a non-estimate row or at a row whose label differs from the block number; rows
        ' without a label of their own do not stop it.
        If IsMituEstimateBlockRow(intClickRow) Then
            strBlockNo = GetMituBlockNoForRow(intClickRow)
            If strBlockNo = "" Then
                strBlockNo = Trim(GetMituCellTrim(intClickRow, 0))
            End If

            intStartRow = intClickRow
            intEndRow = intClickRow

            For i = intClickRow - 1 To 1 Step -1
                If Not IsMituEstimateBlockRow(i) Then Exit For

                strGroopNo = Trim(GetMituCellTrim(i, 0))
                If strGroopNo = "" Then strGroopNo = GetMituBlockNoForRow(i)

                If strBlockNo <> "" And strGroopNo <> "" And strGroopNo <> strBlockNo Then Exit For
                intStartRow = i
            Next i

            For i = intClickRow + 1 To flexMitu.Rows.Count - 1
                If Not IsMituEstimateBlockRow(i) Then Exit For

                strGroopNo = Trim(GetMituCellTrim(i, 0))
                If strGroopNo = "" Then strGroopNo = GetMituBlockNoForRow(i)

                If strBlockNo <> "" And strGroopNo <> "" And strGroopNo <> strBlockNo Then Exit For
                intEndRow = i
            Next i

            If strBlockNo = "" Then strBlockNo = GetMituBlockNoFromRows(intStartRow, intEndRow)
        Else
            strBlockNo = GetMituBlockNoForRow(intClickRow)
            If strBlockNo = "" Then Exit Sub

            ' For an ordinary row, every non-estimate row with the same block number is matched.
            ' The range therefore runs from the first match to the last and may enclose rows of
            ' other blocks in between. A row without a block number returns itself with a blank
            ' number.
            intStartRow = 0
            intEndRow = 0
            For i = 1 To flexMitu.Rows.Count - 1
                If GetMituBlockNoForRow(i) = strBlockNo And Not IsMituEstimateBlockRow(i) Then
                    If intStartRow = 0 Then intStartRow = i
                    intEndRow = i
                End If
            Next i

            If intStartRow = 0 Then
                intStartRow = intClickRow
                intEndRow = intClickRow
            End If
        End If
    End Sub

    ''' <summary>
    ''' A row is empty only when columns 0, 3 and 4 are blank, column 16 is not positive, and
    ''' quantity, unit price and amount are all zero. A negative quantity keeps the row.
    ''' </summary>
    Friend Function IsMituFlexRowEmpty(ByVal intRow As Short) As Boolean
        If Trim(GetMituCellTrim(intRow, 0)) <> "" Then Return False

        If Trim(GetMituCellTrim(intRow, 3)) <> "" Then Return False

        '品名チェック
        If Trim(GetMituCellTrim(intRow, 4)) <> "" Then Return False

        If CIntSafty(GetMituCellTrim(intRow, 16)) > 0 Then Return False

        If CIntSafty(GetMituCellTrim(intRow, 6)) <> 0 Then Return False

        If CLngSafty(GetMituCellTrim(intRow, 7)) <> 0 Then Return False
        If CLngSafty(GetMituCellTrim(intRow, 8)) <> 0 Then Return False

        Return True
    End Function

    Friend Sub RemoveMituEmptyFlexRows()
        Dim i As Short

        ' Runs bottom-up so that removing a row does not shift the rows still to be checked. If
        ' RemoveItem raises error 30015 while only the header and one row remain, the count is set
        ' to 1, leaving just the header; other removal errors are ignored.
        For i = flexMitu.Rows.Count - 1 To 1 Step -1
            If IsMituFlexRowEmpty(i) Then
                On Error Resume Next
                flexMitu.RemoveItem(i)
                If Err.Number = 30015 And flexMitu.Rows.Count = 2 Then
                    flexMitu.Rows.Count = 1
                End If
                On Error GoTo 0
            End If
        Next i
    End Sub

    Private Sub MirrorMituDaisuTankaToTblBuzaiK(ByVal intRoomID As Short, ByVal intRoomIDSub As Short, _
                                                ByVal intKikiType As Short, ByVal intSyu As Short, _
                                                ByVal strHinban As String, ByVal strHinName As String, _
                                                ByVal intDaisu As Short, ByVal lngTanka As Long, _
                                                Optional ByVal intOutFlg As Short = -1)
        Dim intTblBuzaiKRoomID As Short
        Dim strOutFlgUpdate As String
        Dim strHinbanForSql As String
        Dim strHinNameForSql As String
        Dim intEffected As Integer

        '装備管理保存モードでない場合何もしない
        If Not IsMituFreeDesignBuzaiSave() Then Exit Sub

        '部材テーブルへは保存しない場合は何もしない
        If Not UseTblBuzaiForMituSave(intRoomID) Then Exit Sub

        '部屋装備を、及び空調機への手追加のみが対象
        If Not (intRoomID >= 400 And intRoomID < 500 Or IsMituHandAddEstimateSyu(intSyu)) Then Exit Sub
        ' And binds tighter than Or, so the 400 to 499 room range forms one test beside the Syu
        ' 100 to 102 test. For example, room 430 maps to tblBuzaiK room 380, while a hand-added
        ' item with room 0 maps to 0 and is skipped.
        intTblBuzaiKRoomID = GetTblBuzaiKRoomIDForSave(intRoomID)
        If intTblBuzaiKRoomID <= 0 Then Exit Sub

        strOutFlgUpdate = ""
        ' On update, Out_Flg changes only when a value of 0 or more is passed; an insert without
        ' one writes 0.
        If intOutFlg >= 0 Then strOutFlgUpdate = " ,Out_Flg=" & CStr(intOutFlg)

        ' The part number is first resolved by ResolveMituSaveHinbanB using the mapped room ID.
        ' Both text values then go through SqlQuoteMitu before being joined into SQL.
        strHinbanForSql = SqlQuoteMitu(ResolveMituSaveHinbanB(Trim(strHinban), True, intRoomID, 0, 0, intSyu, intTblBuzaiKRoomID))
        strHinNameForSql = SqlQuoteMitu(strHinName)

        intEffected = 0
        ' Rows are matched by HinbanB when it is non-blank, otherwise by name. Each path updates
        ' first and inserts only when no row was affected, so repeated calls rewrite existing rows
        ' instead of adding new ones. When both values are blank, nothing is written.
        If strHinbanForSql <> "" Then
            gcmd.CommandText = "UPDATE tblBuzaiK SET Daisu=" & CStr(intDaisu) & _
                               " ,Tanka=" & CStr(lngTanka) & strOutFlgUpdate & _
                               " WHERE RoomID=" & CStr(intTblBuzaiKRoomID) & _
                               " AND Syu=" & CStr(intSyu) & _
                               " AND HinbanB='" & strHinbanForSql & "'"
            intEffected = gcmd.ExecuteNonQuery()

            If intEffected = 0 Then
                Dim strInsertOutFlg As String
                strInsertOutFlg = ""
                If intOutFlg >= 0 Then
                    strInsertOutFlg = CStr(intOutFlg)
                Else
                    strInsertOutFlg = "0"
                End If
                gcmd.CommandText = "INSERT INTO tblBuzaiK (RoomID,Syu,HinbanB,HinName,Daisu,Tanka,Out_Flg)" & _
                                   " VALUES(" & CStr(intTblBuzaiKRoomID) & "," & _
                                   CStr(intSyu) & ",'" & strHinbanForSql & "'," & _
                                   "'" & strHinNameForSql & "'," & _
                                   CStr(intDaisu) & "," & _
                                   CStr(lngTanka) & "," & _
                                   strInsertOutFlg & ")"
                gcmd.ExecuteNonQuery()
            End If
        ElseIf strHinNameForSql <> "" Then
            gcmd.CommandText = "UPDATE tblBuzaiK SET Daisu=" & CStr(intDaisu) & _
                               " ,Tanka=" & CStr(lngTanka) & strOutFlgUpdate & _
                               " WHERE RoomID=" & CStr(intTblBuzaiKRoomID) & _
                               " AND Syu=" & CStr(intSyu) & _
                               " AND HinName='" & strHinNameForSql & "'"
            intEffected = gcmd.ExecuteNonQuery()

            If intEffected = 0 Then
                Dim strInsertOutFlg2 As String
                strInsertOutFlg2 = ""
                If intOutFlg >= 0 Then
                    strInsertOutFlg2 = CStr(intOutFlg)
                Else
                    strInsertOutFlg2 = "0"
                End If
                gcmd.CommandText = "INSERT INTO tblBuzaiK (RoomID,Syu,HinName,Daisu,Tanka,Out_Flg)" & _
                                   " VALUES(" & CStr(intTblBuzaiKRoomID) & "," & _
                                   CStr(intSyu) & ",'" & strHinNameForSql & "'," & _
                                   CStr(intDaisu) & "," & _
                                   CStr(lngTanka) & "," & _
                                   strInsertOutFlg2 & ")"
                gcmd.ExecuteNonQuery()
            End If
        End If
    End Sub

End Class
