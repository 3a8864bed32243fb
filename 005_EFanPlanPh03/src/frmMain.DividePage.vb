' Loads and saves the room-data page of the main form. On entry, ProcessPageInDivide fills the
' rounding labels, room grid, pattern label and ventilation options from the database, then places
' caption controls from the grid's column widths. On leaving, ProcessPageOutDivide validates and
' writes room data, and for plans numbered 80 and above it copies changed room names onto
' tblBuzaiD rows. It may then set the next phase in L_W and call LinkExe. The Next and Exit
' buttons go through ChangePhase, which must set mintSaveRoomDataChk and mintNextWindow before
' calling ProcessPageOutDivide, because that function reads both.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Data.OleDb
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Function ProcessPageInDivide() As Boolean

        Dim lngResult As Integer
        Dim intMaxRow As Short
        Dim lngX As Short
        Dim i As Short
        Dim intCaptionLeft As Short

        ProcessPageInDivide = True
        ' The drawing button stays disabled until the end, where it is re-enabled only when
        ' drawings exist and the grid has at least one row below the header.
        cmdZumen.Enabled = False

        SetMathMethod()
        Dim strMath As String = ""
        lngResult = 0
        lngX = 0
        i = 0
        ' Codes 1 to 4 choose the unrounded, round-off, round-down and round-up labels. Any other
        ' code gives an empty name, so the label shows only the colon and the position. For
        ' example, Method 3 with PositionS "2" shows the round-down label, the colon and 2.
        For i = 0 To 1
            lngResult = tblMathMethod(i).Method
            Select Case lngResult
                Case 1
                    strMath = "実数"
                Case 2
                    strMath = "四捨"
                Case 3
                    strMath = "切捨"
                Case 4
                    strMath = "切上"
                Case Else
                    strMath = ""
            End Select
            strMath = strMath & "：" & tblMathMethod(i).PositionS
            lblMath(i).Text = strMath
        Next

        '2017/06/21 EDIT START
        Dim intYuka As Short = 0
        Call ReadRoomData(flexRoom, intYuka)
        Call ReadRoomCalcData()
        '2017/06/21 EDIT END

        gcmd.CommandText = "SELECT * FROM tblRoom ORDER BY RoomID ASC;"
        gdbRD = gcmd.ExecuteReader()
        mlngRoomID = 0
        ' Rows are read in ascending order and each one overwrites the field, so mlngRoomID ends
        ' with the highest RoomID, or 0 when tblRoom is empty; the string converts implicitly
        ' under Option Strict Off.
        Do While gdbRD.Read() = True
            mlngRoomID = gdbRD("RoomID").ToString

        Loop
        gdbRD.Close()

        lblRoomPat.Tag = ""
        lblRoomPatName.Text = ""
        gcmd.CommandText = "SELECT * FROM tblPatName ORDER BY PatNo"
        gdbRD = gcmd.ExecuteReader()
        ' Only the first pattern by PatNo is taken. With no rows, the tag and name stay empty and
        ' the lookup below is skipped.
        Do While gdbRD.Read() = True

            lblRoomPat.Tag = gdbRD("PatNo").ToString
            lblRoomPatName.Text = gdbRD("PatName").ToString

            Exit Do

        Loop
        gdbRD.Close()

        ' GetPatNameNew replaces the table's name only when it returns a non-empty string.
        If CIntSafty(lblRoomPat.Tag) > 0 Then
            Dim strRoomPatName As String = ""
            strRoomPatName = GetPatNameNew(CIntSafty(lblRoomPat.Tag))
            If strRoomPatName <> "" Then
                lblRoomPatName.Text = strRoomPatName
            End If
        End If

        gcmd.CommandText = "select * from tblBukken "
        gdbRD = gcmd.ExecuteReader()

        ' Each property row is applied in turn, so with several rows the last one wins. Codes 0, 1
        ' and 2 map to 0.3, 0.5 and 0.7, and any other code falls back to 0.5. An empty VentChk
        ' selects option 0; otherwise its value indexes optVentChkArray.
        Do While gdbRD.Read() = True

            Select Case gdbRD("VentilationCountCode").ToString
                Case CStr(0)
                    cboVenti.Text = "0.3"
                Case CStr(1)
                    cboVenti.Text = "0.5"
                Case CStr(2)
                    cboVenti.Text = "0.7"
                Case Else
                    cboVenti.Text = "0.5"
            End Select

            If gdbRD("VentChk").ToString = "" Then
                optVentChkArray(0).Checked = True
            Else
                optVentChkArray(CIntSafty(gdbRD("VentChk").ToString)).Checked = True
            End If

        Loop

        gdbRD.Close()

        '換気方式によって列幅を調整
        If optVentChk_1.Checked = True Then
            ' Column 15 is visible only when the second ventilation option is set. A zero width
            ' hides it and also drops it from the caption offsets summed below.
            flexRoom.Cols(15).WidthDisplay = mintVenti_AfterDispWith
        Else
            flexRoom.Cols(15).WidthDisplay = 0
        End If


        ' Plan 80 hides column 12, and the height controls below are moved 80 to the left to
        ' match.
        If L_W.PlanNo = 80 Then
            flexRoom.Cols(12).WidthDisplay = 0
        End If

        intCaptionLeft = 0
        intCaptionLeft = flexRoom.Left

        ' Captions are placed by summing displayed widths from the grid's left edge. cmdMath_0
        ' sits 10 left of the end of column 15: Left 8 with columns 0 to 15 totalling 900 gives
        ' 898, and lblMath_0 goes at 908.
        For lngX = 0 To 15      '詳細
            intCaptionLeft = intCaptionLeft + flexRoom.Cols(lngX).WidthDisplay
        Next

        intCaptionLeft = intCaptionLeft - 10

        cmdMath_0.Left = intCaptionLeft

        lblMath_0.Left = intCaptionLeft + 10

        intCaptionLeft = flexRoom.Left

        ' cmdMath_1 starts 10 past the end of column 16, so a width change in any earlier column
        ' moves both captions.
        For lngX = 0 To 16      '必要換気量
            intCaptionLeft = intCaptionLeft + flexRoom.Cols(lngX).WidthDisplay
        Next
        intCaptionLeft = intCaptionLeft + 10
        cmdMath_1.Left = intCaptionLeft

        lblMath_1.Left = intCaptionLeft + 10

        intCaptionLeft = flexRoom.Left
        ' The height entry lines up with the end of column 9. The unit label, floor combo and
        ' button follow, each 6 to the right of the previous control's right edge.
        For lngX = 0 To 9     '廻り
            intCaptionLeft = intCaptionLeft + flexRoom.Cols(lngX).WidthDisplay
        Next

        If L_W.PlanNo = 80 Then
            intCaptionLeft = intCaptionLeft - 80
        End If

        txtHeight.Left = intCaptionLeft
        lblHeight.Left = intCaptionLeft
        lblHeight_m.Left = txtHeight.Left + txtHeight.Width + 6
        cboFloorSelect.Left = lblHeight_m.Left + lblHeight_m.Width + 6
        cmdHeight.Left = cboFloorSelect.Left + cboFloorSelect.Width + 6

        mintRevSw = 0
        ProcessPageInDivide = True
        flexRoom_Sort()

        flexRoom_ColorBase()


        If L_W.ZumenCnt > 0 And flexRoom.Rows.Count > 1 Then
            cmdZumen.Enabled = True
        End If

    End Function

    ''' <summary>
    ''' Returns False when the room check or the update fails, and also after a successful LinkExe
    ''' has closed the form, so ChangePhase stops in both cases. It reads mintSaveRoomDataChk and
    ''' mintNextWindow, which ChangePhase sets before calling it.
    ''' </summary>
    Public Function ProcessPageOutDivide() As Boolean

        Dim cmd As OleDbCommand
        Dim rd As OleDbDataReader
        Dim i As Short
        Dim lngID As Integer
        Dim intCnt As Short
        Dim intRoomNameCnt As Short
        Dim lngRoomID As Integer
        Dim astrBuzaiID() As String
        Dim astrRoomName() As String
        Dim strBuzaiID As String
        Dim strRoomID As String
        Dim strRoomName As String
        Dim strTmpRoomName As String

        ProcessPageOutDivide = False

        ' The flag is cleared on every call, so only a detected area change below leaves it at 1.
        L_W.RoomAreaChg = 0

        ' Validation runs only when the caller set mintSaveRoomDataChk to 1. Both branches below
        ' save in the same way whatever ZumenCnt is.
        If mintSaveRoomDataChk = 1 Then
            '入力された部屋データチェック
            If Not RoomDataChk() Then Exit Function
        End If

        If L_W.ZumenCnt = 0 Then
            '位置１時 部屋データ項目更新
            If Not UpdateRoomData() Then Exit Function
        Else
            '位置２時 部屋データ項目更新
            '位置２時、部屋データ中項目更新（仮）
            If Not UpdateRoomData() Then Exit Function

        End If

        ' Plans below 80 skip the name sync. From 80 up, each tblBuzaiD row tied to a room is
        ' compared with that room's current name.
        If L_W.PlanNo < 80 Then
        Else

            lngID = 0
            lngRoomID = 0
            strTmpRoomName = ""
            strBuzaiID = ""
            strRoomID = ""
            strRoomName = ""
            cmd = New OleDbCommand
            cmd.Connection = gcnDatabase

            gcmd.CommandText = "select * from tblBuzaiD WHERE RoomID>0 Order by BuzaiID"

            gdbRD = gcmd.ExecuteReader()

            ' For each part row, the matching tblRoom row is read through a second command on
            ' gcnDatabase while the outer reader stays open, and only the first match is checked.
            ' When the trimmed names differ, the part ID and the room's new name are added at the
            ' same position of their lists. For example, part 12 on room 3 stored as A, while room
            ' 3 is now B, adds 12 and B.
            Do While gdbRD.Read = True

                lngID = CLngSafty(gdbRD("BuzaiID").ToString)

                lngRoomID = CLngSafty(gdbRD("RoomID").ToString)

                strTmpRoomName = Trim(gdbRD("RoomName").ToString)

                cmd.CommandText = "select * from tblRoom WHERE RoomID=" & lngRoomID & " Order by RoomID"

                rd = cmd.ExecuteReader()

                Do While rd.Read = True
                    If strTmpRoomName <> Trim(rd("RoomName").ToString) Then

                        If strBuzaiID <> "" Then strBuzaiID = strBuzaiID & ","

                        strBuzaiID = strBuzaiID & lngID

                        If strRoomID <> "" Then strRoomID = strRoomID & ","

                        strRoomID = strRoomID & lngRoomID

                        If strRoomName <> "" Then strRoomName = strRoomName & vbNullChar

                        strRoomName = strRoomName & Trim(rd("RoomName").ToString)


                    End If

                    Exit Do
                Loop

                rd.Close()


            Loop

            gdbRD.Close()

            ' The arrays start empty, so nothing is indexed when no name changed.
            ReDim astrBuzaiID(-1)
            ReDim astrRoomName(-1)

            i = 0

            If strBuzaiID <> "" Then

                ' Both lists are split and paired by index. Room names use a null-character
                ' separator so that commas in a name do not break the pairing.
                intCnt = SplitStringByDelimiter(strBuzaiID, astrBuzaiID, ",")

                intRoomNameCnt = SplitStringByDelimiter(strRoomName, astrRoomName, vbNullChar)

                ' Each part ID is paired with the name at the same index, and the name goes in
                ' through a parameter rather than into the SQL text. IDs that convert to 0 are
                ' skipped. Parameters are cleared before and after each update because gcmd is
                ' reused throughout the form.
                For i = 0 To intCnt - 1

                    If CLngSafty(astrBuzaiID(i)) <> 0 Then

                        gcmd.CommandText = "Update tblBuzaiD SET RoomName=? WHERE BuzaiID=" & CLngSafty(astrBuzaiID(i))
                        gcmd.Parameters.Clear()
                        gcmd.Parameters.AddWithValue("RoomName", astrRoomName(i))
                        gcmd.ExecuteNonQuery()
                        gcmd.Parameters.Clear()

                    End If

                Next
            End If
        End If

        ' After a save requested by the Next button, the required-area cell of areas 1 to 6 in
        ' flexAreaCalcAreaWork is compared with the same cell in flexAreaCalcArea. The first
        ' difference sets intChg and ends the scan.
        If mintSaveRoomDataChk = 1 Then

            Dim intCurFlexAreaCalcRow As Short, intY As Short, intLvl As Short, intChg As Short, sngSetArea As Decimal, sngAreaCalc As Decimal
            Dim blnRecCheck As Boolean
            intLvl = 0
            intY = 0
            intCurFlexAreaCalcRow = 0
            intChg = 0
            sngSetArea = 0
            sngAreaCalc = 0

            For intY = 1 To 6

                sngSetArea = CDecSafty(flexAreaCalcAreaWork(intY).Item(flexAreaCalcRow.Area_Need, flexAreaCalcCol.Area_Calc))
                sngAreaCalc = (CDecSafty(flexAreaCalcArea(intY).Item(flexAreaCalcRow.Area_Need, flexAreaCalcCol.Area_Calc)))

                If sngSetArea <> sngAreaCalc Then
                    intChg = 1
                    Exit For
                End If

            Next

            ' A change matters only if equipment rows already exist: tblHinban with KikiType 0
            ' below plan 80, tblHinbanD otherwise. A single Read is enough to tell.
            If intChg = 1 Then

                If L_W.PlanNo < 80 Then
                    gcmd.CommandText = "SELECT * FROM tblHinban WHERE KikiType=0"
                Else
                    gcmd.CommandText = "SELECT * FROM tblHinbanD Order By HontID"
                End If
                gdbRD = gcmd.ExecuteReader()
                blnRecCheck = gdbRD.Read()
                gdbRD.Close()
                If blnRecCheck Then

                    If L_W.PlanNo < 80 Then
                        MsgBox("必要換気量に関わるデータが変更されています。" & vbCrLf & _
                               "機器設定画面に移動します。", MsgBoxStyle.Information, "部屋設定変更")
                    Else
                        Dim strMessage As String = ""
                        ' mintNextWindow minus 9 picks the wording. Cases 0 and 1 say the result
                        ' must be checked on the ventilation judgement screen, 2 asks the user to
                        ' check it, and any other value says that screen will open. ChangePhase
                        ' sets 9 for these plans, which gives case 0.
                        Select Case mintNextWindow - 9
                            Case 0
                                strMessage = "必要換気量に関わるデータが変更されています。" & vbCrLf & _
                                   "換気計算判定画面で結果を確認する必要があります。"
                            Case 1
                                strMessage = "必要換気量に関わるデータが変更されています。" & vbCrLf & _
                                   "換気計算判定画面で結果を確認する必要があります。"
                            Case 2
                                strMessage = "必要換気量に関わるデータが変更されています。" & vbCrLf & _
                                   "換気計算判定画面で結果を確認して下さい。"
                            Case Else
                                strMessage = "必要換気量に関わるデータが変更されています。" & vbCrLf & _
                                   "換気計算判定画面に移動します。"
                        End Select
                        MsgBox(strMessage, MsgBoxStyle.Information, "部屋設定変更")
                    End If

                    ' Below plan 80 the next phase is 7. Otherwise mintNextWindow is used when it
                    ' is 9, 10 or 11, and 11 for any other value, with RoomAreaChg set to 1 in
                    ' every case; mintNextWindow 9 gives PhaseNo 9.
                    mintNeedQChk = 1
                    If L_W.PlanNo < 80 Then
                        L_W.PhaseNo = 7
                    Else
                        Select Case mintNextWindow - 9
                            Case 0
                                L_W.PhaseNo = mintNextWindow
                                L_W.RoomAreaChg = 1
                            Case 1
                                L_W.PhaseNo = mintNextWindow
                                L_W.RoomAreaChg = 1
                            Case 2
                                L_W.PhaseNo = mintNextWindow
                                L_W.RoomAreaChg = 1
                            Case Else
                                L_W.PhaseNo = 11

                                L_W.RoomAreaChg = 1
                        End Select
                    End If

                    ' If LinkExe succeeds, the form closes and the function returns False. If it
                    ' fails, ZumenID and PhaseNo are reset to 1 and 6 and the function goes on to
                    ' return True.
                    If LinkExe() Then
                        Close()
                        Exit Function
                    End If
                    L_W.ZumenID = 1
                    L_W.PhaseNo = 6
                End If

            End If
        End If

        ProcessPageOutDivide = True

    End Function

    ''' <summary>
    ''' Index 0 only saves and ignores the result. Index 1 saves and hands over to an
    ''' equipment-placement phase. Index 2 runs the full save and check, then hands over to a
    ''' ventilation phase. After a failed hand-over, PhaseNo falls back to 6 and the form stays
    ''' open; blnUnload tells the caller to close it.
    ''' </summary>
    Private Sub ChangePhase(ByRef Index As Short, ByRef blnUnload As Boolean)

        Select Case Index
            Case 0
                'データベースへ書き込み処理
                Call UpdateRoomData()

            Case 1
                If Not UpdateRoomData() Then Exit Sub

                ' ZumenMode 1 selects phase 3, and any other mode selects phase 4.
                If L_W.ZumenMode = 1 Then '位置２
                    L_W.PhaseNo = 3       '機器配置（空調参照）
                Else
                    L_W.PhaseNo = 4       '機器配置（間仕切り参照）
                End If

                If LinkExe() Then
                    blnUnload = True
                    Exit Sub
                End If
                L_W.PhaseNo = 6           '換気検討

            Case 2
                ' Both fields must be set before ProcessPageOutDivide runs. A value of 1 turns on
                ' validation and the area-change check, and the window number is 7 below plan 80
                ' and 9 from 80 up.
                mintSaveRoomDataChk = 1
                mintNextWindow = 0
                If L_W.PlanNo < 80 Then
                    mintNextWindow = 7 '換気検討
                Else
                    mintNextWindow = 9 '換気検討
                End If

                If Not ProcessPageOutDivide() Then Exit Sub

                ' With no drawings the plan threshold is 80, but with drawings it is 50, so plans
                ' 50 to 79 that have drawings go to phase 9 rather than 7.
                If L_W.ZumenCnt = 0 Then '部屋データを変更し、位置１を登録していない時
                    If L_W.PlanNo < 80 Then
                        L_W.PhaseNo = 7       '換気検討
                        If LinkExe() Then
                            blnUnload = True
                            Exit Sub
                        End If
                        L_W.ZumenID = 1
                        L_W.PhaseNo = 6           '換気検討
                    Else
                        L_W.PhaseNo = 9
                        If LinkExe() Then
                            blnUnload = True
                            Exit Sub
                        End If
                        ' When the hand-over fails, ZumenID steps back by one but never below 1: 3
                        ' becomes 2, and 1 stays 1.
                        If L_W.ZumenID > 1 Then
                            L_W.ZumenID = L_W.ZumenID - 1
                        Else
                            L_W.ZumenID = 1
                        End If
                        L_W.PhaseNo = 6           '換気検討
                    End If
                Else
                    If L_W.PlanNo < 50 Then
                        L_W.PhaseNo = 7       '換気検討
                        If LinkExe() Then
                            blnUnload = True
                            Exit Sub
                        End If
                        L_W.ZumenID = 1
                        L_W.PhaseNo = 6           '換気検討
                    Else
                        L_W.PhaseNo = 9       '換気検討
                        If LinkExe() Then
                            blnUnload = True
                            Exit Sub
                        End If
                        If L_W.ZumenID > 1 Then
                            L_W.ZumenID = L_W.ZumenID - 1
                        Else
                            L_W.ZumenID = 1
                        End If
                        L_W.PhaseNo = 6           '換気検討
                    End If

                End If

        End Select

    End Sub

    ''' <summary>
    ''' Sender.name is resolved late-bound under Option Strict Off. The Exit button maps to index 1
    ''' and the other handled button to 2. The wait cursor covers the database work and is restored
    ''' before the form may close.
    ''' </summary>
    Private Sub cmdButton_Click(ByVal Sender As System.Object, _
                        ByVal e As System.EventArgs) Handles cmdNext.Click, _
                        cmdExit.Click
        Dim blnUnload As Boolean
        Dim intIndex As Short

        If Sender.name = "cmdExit" Then
            intIndex = 1
        Else
            intIndex = 2
        End If
        Me.Cursor = Cursors.WaitCursor

        Call ChangePhase(intIndex, blnUnload)

        Me.Cursor = Cursors.Default
        If blnUnload Then
            Me.Close()

        Else
            'NEXT へ

        End If

    End Sub

    ''' <summary>
    ''' Deletes the selected rows together with the detail-calculation rows that follow them. Before
    ''' removal, the column 23 value of each deleted row whose flag is not 1 is queued in lstDelRoom
    ''' when it is non-zero. The grid is then re-sorted and recoloured, and CalcFloor runs.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal Sender As System.Object, _
                          ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim i As Short, j As Short, lngRowBefore As Short, intDel As Short
        Dim intRow As Short, intRowS As Short, intRevRow As Short
        Dim lngSyousai As Short

        ' 部屋がない時
        If flexRoom.Rows.Count = 1 Then
            flexRoom.Focus()
            Exit Sub
        End If

        i = 0
        j = 0
        lngRowBefore = 0

        ' 選択された開始位置と終了位置のを取得
        i = flexRoom.Row
        j = flexRoom.RowSel

        ' 開始位置が終了位置より大きい場合
        If i > j Then
            flexRoom.Row = j
            flexRoom.RowSel = i
        End If

        ' 開始行位置または終了列位置
        i = flexRoom.Row
        j = flexRoom.RowSel

        ' 開始位置と終了位置が同じである場合
        If i = j Then

            ' 詳細計算項目の場合
            lngSyousai = CIntSafty(flexRoom(flexRoom.Row, flexRoomTextMatrixIndex.Syousai))

            If lngSyousai = 1 Then
                MsgBox("詳細計算行は削除できません。" & vbCrLf & _
                    "「部屋面積詳細計算」ボタンを押して詳細内容を変更してください。", MsgBoxStyle.Information, "部屋削除")
                flexRoom.Focus()
                Exit Sub
            End If

            ' The flag on the row below is read before the removal, because RemoveItem moves that
            ' row up into the deleted row's place.
            intRevRow = 0

            ' 下の行が残される場合
            If flexRoom.Row < flexRoom.Rows.Count - 1 Then
                intRevRow = CIntSafty(flexRoom(flexRoom.Row + 1, flexRoomTextMatrixIndex.Syousai))
            End If

            If MsgBox("部屋データを削除します。" & vbCrLf & "よろしいですか？", _
                         MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, _
                         My.Application.Info.Title) = MsgBoxResult.No Then Exit Sub

            ' A non-zero column 23 value is queued before the row goes; rows holding 0 there are
            ' removed without being queued.
            If CLngSafty(flexRoom.GetData(flexRoom.Row, 23)) <> 0 Then
                lstDelRoom.Items.Add(flexRoom.GetData(flexRoom.Row, 23))
            End If

            '部屋データ項目１行削除
            flexRoom.RemoveItem(flexRoom.Row)

            ' 下の行がある場合
            If intRevRow = 1 Then

                ' Each pass tests the row at the cursor position and removes it while its flag is
                ' 1, stopping at the first unflagged row. The number of passes is fixed by the row
                ' count read when the loop starts.
                For lngRowBefore = flexRoom.Row To flexRoom.Rows.Count - 1

                    ' 詳細計算項目の場合
                    If CIntSafty(flexRoom(flexRoom.Row, flexRoomTextMatrixIndex.Syousai)) = 1 Then
                        flexRoom.RemoveItem(flexRoom.Row)
                    Else
                        Exit For
                    End If
                Next
            End If
        Else

            ' 開始位置取得
            intRow = flexRoom.Row
            ' The top of the selection is passed through getMoto_Row. The bottom is then extended
            ' through each following row whose flag is non-zero: rows 3 to 4 selected, with 5 and
            ' 6 flagged and 7 not, gives 3 to 6.
            intRow = getMoto_Row(intRow)

            ' 終了位置取得
            intRowS = flexRoom.RowSel

            ' 詳細計算項目の場合
            For lngRowBefore = intRowS + 1 To flexRoom.Rows.Count - 1

                ' 詳細計算項目の場合
                If CIntSafty(flexRoom(lngRowBefore, flexRoomTextMatrixIndex.Syousai)) <> 0 Then
                    ' 終了位置取得
                    intRowS = lngRowBefore
                Else
                    Exit For
                End If
            Next

            ' 選択された開始位置と終了位置のネットを設定
            flexRoom.Row = intRow
            flexRoom.RowSel = intRowS

            ' 操作のキャンセル
            If MsgBox("部屋データを削除します。" & vbCrLf & "よろしいですか？", _
                         MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, _
                         My.Application.Info.Title) = MsgBoxResult.No Then
                Exit Sub
            End If

            intDel = 0

            ' Rows are removed from the bottom up, so a removal never shifts the indices still to
            ' be visited. Rows flagged 1 are dropped without being queued in lstDelRoom.
            For intDel = intRowS To intRow Step -1
                If CLngSafty(flexRoom.GetData(intDel, 23)) <> 0 Then

                    If CIntSafty(flexRoom(intDel, flexRoomTextMatrixIndex.Syousai)) = 1 Then

                        ' 項目の更新
                    Else
                        lstDelRoom.Items.Add(flexRoom.GetData(intDel, 23))
                    End If

                End If
                flexRoom.RemoveItem(intDel)
            Next

            ' 複数選択のトリップ
            flexRoom.SelectionMode = SelectionModeEnum.Cell
        End If

        ' Sorting, recolouring and CalcFloor run after both paths, so they always work on the
        ' reduced grid.
        Call flexRoom_Sort()

        Call flexRoom_ColorBase()

        Call CalcFloor()

    End Sub

End Class
