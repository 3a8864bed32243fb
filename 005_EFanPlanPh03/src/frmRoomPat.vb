' Saves the rows of frmMain.flexRoom as a named room pattern in the per-user Access database
' RoomDB.mdb, or loads a stored pattern back into that grid. frmMain.mintRoomPatSyori chooses the
' mode: 1 saves, and any other value loads. Load sets Tag so that the first Activated event fills
' lstPat with pattern names and lstPatNo with the matching PatNo at the same index. OK then runs
' UpdateRoomPat or GetRoomPatData, which use tblPatNameNew for names, tblPatDataNew for main rows
' (Syousai 0) and tblPatCalc for detail rows (Syousai 1), keyed by PatNo and by grid row index as
' SeqNumber. Each database step opens its own OleDbConnection and closes it before returning.
Imports System.Data.OleDb
Imports System.Data
Imports C1.Win.C1FlexGrid
Imports System.Math

Public Class frmRoomPat
    ''' <summary>
    ''' Set by GetRoomPatName to the highest PatNo in tblPatNameNew plus one. In save mode it
    ''' replaces "NON" as the number paired with the placeholder entry.
    ''' </summary>
    Dim mintRoomPatNo As Short

    ''' <summary>
    ''' In save mode, a False from UpdateRoomPat (blank name, declined overwrite or error) keeps the
    ''' dialog open so the user can correct it. In load mode the result of GetRoomPatData is
    ''' ignored, so the dialog closes with OK even when the placeholder was selected and nothing was
    ''' loaded.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If frmMain.mintRoomPatSyori = 1 Then
            If UpdateRoomPat() = False Then
                Exit Sub
            End If
        Else
            GetRoomPatData()
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Activated fires each time the form regains focus, so the "Initialize" tag set in Load limits
    ''' list filling and control setup to the first activation. Clearing the tag afterwards also
    ''' lets lstPat_SelectedIndexChanged start copying names into txtPatName.
    ''' </summary>
    Private Sub frmRoomPat_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim cn As New OleDbConnection
        Dim cm As New OleDbCommand

        If Me.Tag = "Initialize" Then
            ' 部屋パターン名
            GetRoomPatName()
            ' Index 0 is the placeholder that GetRoomPatName adds, so the first entry is selected
            ' in both cases. The list is empty only when GetRoomPatName failed before adding it.
            If lstPat.Items.Count > 1 Then
                lstPat.SelectedIndex = 0
            ElseIf lstPat.Items.Count = 1 Then
                lstPat.SelectedIndex = 0
            End If
            ' Save mode shows the name box for entry. Load mode hides it and shows chkAreaRead,
            ' which decides whether stored areas are written into grid column 9.
            If frmMain.mintRoomPatSyori = 1 Then
                lblPatName.Visible = True
                txtPatName.Visible = True
                lblInfo.Visible = False
                chkAreaRead.Visible = False
            Else
                lblPatName.Visible = False
                txtPatName.Visible = False
                lblInfo.Visible = True
                chkAreaRead.Visible = True
            End If

            ' The tag is cleared only after SelectedIndex has been set above, so the
            ' SelectedIndexChanged event raised by that assignment returns early and leaves
            ' txtPatName alone.
            Me.Tag = ""
            lstPat.Focus()
        End If
    End Sub

    Private Sub frmRoomPat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Tag = "Initialize"
    End Sub

    ''' <summary>
    ''' Makes sure the user folder and its RoomDB.mdb exist, then rebuilds lstPat and lstPatNo as
    ''' parallel lists. Index 0 holds a mode-specific placeholder paired with "NON", followed by
    ''' each tblPatNameNew row in PatNo order. Returns True only when every step succeeded. On error
    ''' a message box is shown and the lists may be partly filled.
    ''' </summary>
    Private Function GetRoomPatName() As Boolean
        Dim cn As New OleDbConnection
        Dim cm As New OleDbCommand
        Dim strCn As String
        Dim aryTemp() As String
        Dim reader As OleDbDataReader
        Dim strSQL As String
        Dim strFolderPath As String

        GetRoomPatName = False

        On Error GoTo ERROR_GetDatabaseName

        ' 設定ファイルフォルダー存在チェック
        On Error Resume Next
        ' Under Resume Next a failing Dir or MkDir is passed over here. A folder that is still
        ' missing then raises in the copy or open below, which the handler reports.
        If Dir(gIni.strUserFolder, vbDirectory) = "" Then MkDir(gIni.strUserFolder)
        ' From here on the ERROR_GetDatabaseName handler is back on, so errors from the copy, open
        ' or read show the message box.
        On Error GoTo ERROR_GetDatabaseName

        '部屋パターンデータベースコピー
        If Dir(gIni.strUserFolder & "\RoomDB.mdb", vbNormal) = "" Then
            ' The master copy is copied only when the user copy is absent, so an existing user
            ' database with its saved patterns is never overwritten.
            FileCopy(gIni.strMstaFolder & "\RoomDB.mdb", gIni.strUserFolder & "\RoomDB.mdb")
        End If

        strCn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\RoomDB.mdb"

        ' Both modes start the lists the same way and differ only in the placeholder text. The
        ' "NON" paired with it tells GetRoomPatData that nothing should be loaded.
        If frmMain.mintRoomPatSyori = 1 Then
            lstPat.Items.Clear()
            lstPat.Items.Add("（部屋パターン追加）")
            lstPatNo.Items.Clear()
            lstPatNo.Items.Add("NON")
        Else
            lstPat.Items.Clear()
            lstPat.Items.Add("（部屋パターン読込なし）")
            lstPatNo.Items.Clear()
            lstPatNo.Items.Add("NON")
        End If
        With cn
            .ConnectionString = strCn
            .Open()
        End With

        cm.Connection = cn
        ' Tracks the largest PatNo read. Example: rows with PatNo 1, 2 and 5 leave 5, and the
        ' increment after the loop gives 6. An empty table gives 1.
        mintRoomPatNo = 0                   'パターンNo
        strFolderPath = "tblPatNameNew"
        cm.CommandText = "select * from " & strFolderPath & " ORDER BY PatNo"
        reader = cm.ExecuteReader
        Do Until reader.Read = False
            lstPat.Items.Add(reader("PatName"))
            lstPatNo.Items.Add(reader("PatNo"))
            If mintRoomPatNo < reader("PatNo") Then
                mintRoomPatNo = CShort(reader("PatNo"))
            End If
        Loop
        reader.Close()

        cm.Dispose()
        cn.Close()

        mintRoomPatNo += 1
        If frmMain.mintRoomPatSyori = 1 Then
            ' Only save mode gives the placeholder a real number. In load mode it keeps "NON".
            lstPatNo.Items(0) = mintRoomPatNo
        End If

        On Error GoTo 0

        GetRoomPatName = True

        Exit Function
ERROR_GetDatabaseName:
        MsgBox(ErrorToString(Err.Number), MsgBoxStyle.Exclamation, My.Application.Info.Title)

        Exit Function

    End Function

    ''' <summary>
    ''' Loads the pattern selected in lstPat into frmMain.flexRoom. tblPatDataNew rows are appended
    ''' as main rows in SeqNumber order, tblPatCalc rows are inserted at their stored SeqNumber
    ''' positions, missing room IDs are then filled in, and finally the PatNo and name are recorded
    ''' on frmMain. Returns False when the placeholder is selected or an error occurs.
    ''' </summary>
    Private Function GetRoomPatData() As Boolean
        Dim cn As New OleDbConnection
        Dim cm As New OleDbCommand
        Dim strCn As String
        Dim reader As OleDbDataReader
        Dim sns As Short, i As Short, cnt As Short
        Dim strSQL As String
        Dim lngPatNo As Long, lngRoomID As Long
        Dim intIndex As Short
        Dim strFloor As String
        Dim strTemp As String
        Dim strFolderPath As String
        Dim strZumen As String

        Dim empStyle As CellStyle 'C1.Win.C1FlexGrid.CellStyle
        Dim rng As CellRange 'C1.Win.C1FlexGrid.CellRange


        GetRoomPatData = False

        intIndex = 0
        On Error GoTo ERROR_GetDatabaseName

        strCn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\RoomDB.mdb"
        ' Because lstPatNo runs parallel to lstPat, the selected index also picks the PatNo. The
        ' placeholder yields "NON", and the method returns before touching the grid or any table.
        strTemp = CStr(lstPatNo.Items(lstPat.SelectedIndex))
        If strTemp = "NON" Then
            Exit Function
        End If
        lngPatNo = CLngSafty(strTemp)   'パターンNo

        ' 部屋リスト初期化
        If frmMain.mintRoomPatRead = 1 Then
            ' These statements run through gcmd, not through the RoomDB.mdb connection cn opened
            ' further down.
            gcmd.CommandText = "Update tblPhase SET mcintPhaseDivide = 1"
            gcmd.ExecuteNonQuery()

            '商品計画テーブルクリア
            gcmd.CommandText = "DELETE FROM tblHinban"
            gcmd.ExecuteNonQuery()

            '部材費テーブルクリア
            gcmd.CommandText = "DELETE FROM tblBuzai"
            gcmd.ExecuteNonQuery()

            '図形情報テーブルクリア
            gcmd.CommandText = "DELETE FROM tblZukei"
            gcmd.ExecuteNonQuery()

            '図形記号テーブルクリア 2014.7.31
            gcmd.CommandText = "DELETE FROM tblZukeiKigou"
            gcmd.ExecuteNonQuery()

            gcmd.CommandText = "Update tblPhase SET mcintPhaseSelect=0 ,mcintPhaseEdit1=0 ,mcintPhaseEdit2=0 ,mcintPhasePrint=0"
            gcmd.ExecuteNonQuery()

            frmMain.tlsMenuBtn5.Enabled = False
            frmMain.tlsMenuBtn6.Enabled = False
            frmMain.tlsMenuBtn7.Enabled = False
            frmMain.tlsMenuBtn8.Enabled = False

            frmMain.flexRoom.Rows.Count = 1
            frmMain.mintRoomPatRead = 0
        Else
            If L_W.PlanNo = 80 Then
                frmMain.flexRoom.Rows.Count = 1
            End If
        End If

        With cn
            .ConnectionString = strCn
            .Open()
        End With

        cm.Connection = cn
        strFolderPath = "tblPatDataNew"
        cm.CommandText = "select * from " & strFolderPath & " WHERE PatNo=" & lngPatNo &
                         " ORDER BY PatNo,SeqNumber"
        reader = cm.ExecuteReader
        Do Until reader.Read = False
            ' Each record becomes a new last row. Rows.Count includes the header row, so sns is
            ' the new row's index: a grid holding only the header gives sns 1.
            sns = frmMain.flexRoom.Rows.Count
            frmMain.flexRoom.Rows.Count += 1
            frmMain.flexRoom.Item(sns, 2) = reader("FloorID").ToString   '階ID
            frmMain.flexRoom.Item(sns, 5) = reader("Floor").ToString    '階
            frmMain.flexRoom.Item(sns, 13) = reader("RoomType").ToString '室用途名
            frmMain.flexRoom.Item(sns, 6) = reader("RoomName").ToString '室名
            frmMain.flexRoom.Item(sns, 14) = reader("Ventilation").ToString '換気量
            frmMain.flexRoom.Item(sns, 10) = reader("RoomHeight").ToString ' 室高さ
            ' Area is copied only when chkAreaRead is ticked. Otherwise column 9 of the new row is
            ' left unset.
            If chkAreaRead.Checked = True Then
                frmMain.flexRoom.Item(sns, 9) = reader("RoomArea").ToString ' 面積2015.02.27
            End If
            ' Stored 0/1 flags become Boolean check values in columns 11 and 12, and any value
            ' other than 1 reads as False. UpdateRoomPat turns them back into 1/0.
            If CIntSafty(reader("KikiType_0").ToString) = 1 Then
                frmMain.flexRoom.Item(sns, 11) = True                    ' 給気機器
            Else
                frmMain.flexRoom.Item(sns, 11) = False                    ' 給気機器
            End If
            If CIntSafty(reader("KikiType_1").ToString) = 1 Then
                frmMain.flexRoom.Item(sns, 12) = True                    ' 排気機器
            Else
                frmMain.flexRoom.Item(sns, 12) = False                    ' 排気機器
            End If

            ' ColorCode 1 maps to the beige label and every other value to the white label.
            ' UpdateRoomPat reverses this by exact comparison with the beige text.
            If CIntSafty(reader("ColorCode").ToString) = 1 Then
                frmMain.flexRoom.Item(sns, 21) = "ﾍﾞｰｼﾞｭ色"
            Else
                frmMain.flexRoom.Item(sns, 21) = "白色"
            End If
            ' This placeholder in column 20 is always overwritten by the drawing block further
            ' down.
            frmMain.flexRoom.Item(sns, 20) = "未設定"

            ' The Floor text set in column 5 above is replaced by the L_W floor label for FloorID
            ' 1 to 9, and any other ID gives an empty label. CShort raises on an empty or
            ' non-numeric FloorID, which sends control to the handler.
            intIndex = CShort(frmMain.flexRoom.Item(sns, 2))
            Select Case intIndex
                Case 1
                    strFloor = L_W.Floor_1
                Case 2
                    strFloor = L_W.Floor_2
                Case 3
                    strFloor = L_W.Floor_3
                Case 4
                    strFloor = L_W.Floor_4
                Case 5
                    strFloor = L_W.Floor_5
                Case 6
                    strFloor = L_W.Floor_6
                Case 7
                    strFloor = L_W.Floor_7
                Case 8
                    strFloor = L_W.Floor_8
                Case 9
                    strFloor = L_W.Floor_9
                Case Else
                    strFloor = ""
            End Select
            frmMain.flexRoom.Item(sns, 5) = strFloor


            ' With at least one drawing, FloorID n picks drawing n, capped at both L_W.ZumenCnt
            ' and 4. Case Else, which covers IDs above 4 and IDs of 0 or less, takes the highest
            ' available drawing up to 4. Example: ZumenCnt 2 with FloorID 3 gives drawing 2, and
            ' FloorID 1 always gives drawing 1.
            If L_W.ZumenCnt >= 1 Then
                strFloor = ""
                If IsDBNull(reader("Floor")) Then
                    strFloor = ""
                Else
                    If Trim(CStr(reader("Floor"))) = "" Then
                        strFloor = ""
                    Else
                        strFloor = Trim(reader("Floor").ToString)
                        strFloor = StrConv(strFloor, vbWide)
                    End If
                End If
                strZumen = ""
                intIndex = CShort(frmMain.flexRoom.Item(sns, 2))
                Select Case intIndex
                    Case 1
                        strZumen = "図面1"
                    Case 2
                        If L_W.ZumenCnt > 1 Then
                            strZumen = "図面2"
                        Else
                            strZumen = "図面1"
                        End If
                    Case 3
                        If L_W.ZumenCnt > 2 Then
                            strZumen = "図面3"
                        Else
                            If L_W.ZumenCnt > 1 Then
                                strZumen = "図面2"
                            Else
                                strZumen = "図面1"
                            End If
                        End If
                    Case 4
                        If L_W.ZumenCnt > 3 Then
                            strZumen = "図面4"
                        Else
                            If L_W.ZumenCnt > 2 Then
                                strZumen = "図面3"
                            Else
                                If L_W.ZumenCnt > 1 Then
                                    strZumen = "図面2"
                                Else
                                    strZumen = "図面1"
                                End If
                            End If
                        End If
                    Case Else
                        If L_W.ZumenCnt > 3 Then
                            strZumen = "図面4"
                        Else
                            If L_W.ZumenCnt > 2 Then
                                strZumen = "図面3"
                            Else
                                If L_W.ZumenCnt > 1 Then
                                    strZumen = "図面2"
                                Else
                                    strZumen = "図面1"
                                End If
                            End If
                        End If
                End Select
                frmMain.flexRoom.Item(sns, 20) = strZumen
            Else
                strZumen = "未設定"
                frmMain.flexRoom.Item(sns, 20) = strZumen
            End If

            ' Turns the ApplyKbn code into the label for column 4. 0 gives blank, 1 to 3 give
            ' their fixed labels, 5 and 51 both give shared 1, and 52 to 56 give shared 2 to 6.
            ' Any other code leaves the label empty.
            Dim strKbn As String = ""
            Select Case CIntSafty(reader("ApplyKbn").ToString)
                Case 0
                    strKbn = ""
                Case 1
                    strKbn = "対象外"
                Case 2
                    strKbn = "個別"
                Case 3
                    strKbn = "全体"
                Case 5, 51
                    strKbn = "共用1"
                Case 52
                    strKbn = "共用2"
                Case 53
                    strKbn = "共用3"
                Case 54
                    strKbn = "共用4"
                Case 55
                    strKbn = "共用5"
                Case 56
                    strKbn = "共用6"
            End Select
            frmMain.flexRoom.Item(sns, 4) = strKbn '適応区分 2015.01.14
            ' The code stored in column 3 treats the old code 5 as 51, matching the label chosen
            ' above.
            Dim intKbn As Short = CIntSafty(reader("ApplyKbn").ToString)
            If intKbn = 5 Then
                intKbn = 51
            End If
            frmMain.flexRoom.Item(sns, 3) = intKbn   '適応区分コード
            ' A zero AreaNo becomes 1, except that code 2 always forces 0. For code 3 the label is
            ' replaced by the shared label of the area. Example: ApplyKbn 3 with AreaNo 0 gives
            ' area 1, column 4 shows shared 1, and column 3 keeps 3. Areas above 6 fall back to
            ' shared 1.
            Dim AreaNo As Short = CIntSafty(reader("AreaNo").ToString)
            If AreaNo = 0 Then
                AreaNo = 1
            End If
            If intKbn = 2 Then
                AreaNo = 0
            End If
            frmMain.flexRoom.Item(sns, 1) = AreaNo
            If intKbn = 3 Then
                Select Case CShort(AreaNo)
                    Case 1
                        strKbn = "共用1"
                    Case 2
                        strKbn = "共用2"
                    Case 3
                        strKbn = "共用3"
                    Case 4
                        strKbn = "共用4"
                    Case 5
                        strKbn = "共用5"
                    Case 6
                        strKbn = "共用6"
                    Case Else
                        strKbn = "共用1"
                End Select
                frmMain.flexRoom.Item(sns, 4) = strKbn '適応区分 2015.01.14
            End If

            frmMain.flexRoom.Item(sns, 13) = reader("RoomType").ToString ' 室用途名 2021.11.1
            frmMain.flexRoom.Item(sns, 18) = reader("RoomBlockID").ToString ' 室グループＩＤ 2023.09.26

        Loop
        reader.Close()
        cnt = 0
        ' Detail rows come from tblPatCalc. AddItem inserts an empty row at index SeqNumber and
        ' shifts later rows down. Since SeqNumber was the grid index at save time and the rows
        ' arrive in ascending order, each detail row returns to its old slot when loading into an
        ' empty grid. Example: main rows saved at 1 and 3 with a detail row at 2 first load to 1
        ' and 2, and inserting at 2 pushes the second main row back to 3.
        cm.CommandText = "SELECT * FROM tblPatCalc" & _
                         " WHERE PatNo=" & lngPatNo &
                         " ORDER BY SeqNumber"
        reader = cm.ExecuteReader
        Do Until reader.Read = False
            cnt = CShort(reader("SeqNumber"))
            frmMain.flexRoom.AddItem("", cnt)
            If Not IsDBNull(reader("RoomName")) Then frmMain.flexRoom.Item(cnt, 6) = reader("RoomName")
            If chkAreaRead.Checked = True Then
                frmMain.flexRoom.Item(cnt, 9) = reader("RoomArea") ' 面積
            End If
            frmMain.flexRoom.Item(cnt, 10) = reader("RoomHeight") '室高さ
            ' Only code 1 sets the excluded label. Every other code leaves column 4 empty, because
            ' the inserted row starts blank.
            If reader("ApplyKbn") = 1 Then
                frmMain.flexRoom.Item(cnt, 4) = "対象外"        '（適用区分）
            End If
            ' 2016.08.19 共通設定
            frmMain.flexRoom.Item(cnt, 17) = ""
            ' Column 31 is set to 1 on every detail row, whatever the stored record holds.
            frmMain.flexRoom.Item(cnt, 31) = 1

            frmMain.flexRoom.Item(cnt, 2) = reader("FloorID") '階ID
            ' 2016.08.19 共通設定

            Dim intApplyKbn As Short, intAreaNo As Short
            Dim intCompSeq As Short, intAddNo As Short, intPlanType As Short

            intApplyKbn = 0
            intAreaNo = 0
            intCompSeq = 0
            intAddNo = 0
            intPlanType = 0
            '複数行入れ子図面の比較
            sns = CShort(cnt - 1)
            ' Walks upward from the row above to the nearest main row (Syousai 0) and copies its
            ' apply code, area, RoomID and RoomIDSub into the detail row, so the detail row
            ' inherits its owning room's settings. If no main row lies above, the walk ends at the
            ' header and those columns stay unset.
            Do Until sns < 1
                If CIntSafty(frmMain.flexRoom.Item(sns, flexRoomTextMatrixIndex.Syousai)) = 0 Then
                    intApplyKbn = CShort(frmMain.flexRoom.Item(sns, 3))     '適応区分コード
                    frmMain.flexRoom.Item(cnt, 3) = intApplyKbn
                    intAreaNo = CIntSafty(frmMain.flexRoom.Item(sns, flexRoomTextMatrixIndex.Area))       ' 省シリーズ
                    frmMain.flexRoom.Item(cnt, 1) = intAreaNo

                    frmMain.flexRoom.Item(cnt, 23) = CIntSafty(frmMain.flexRoom.Item(sns, flexRoomTextMatrixIndex.RoomID))
                    frmMain.flexRoom.Item(cnt, 24) = CIntSafty(frmMain.flexRoom.Item(sns, flexRoomTextMatrixIndex.RoomIDSub))

                    Exit Do
                End If
                sns -= 1
            Loop

            ' 書式を創設
            empStyle = frmMain.flexRoom.Styles.Add("emp") 'C1.Win.C1FlexGrid.CellStyle
            empStyle.DataType = System.Type.GetType("System.String")
            ' 部材名範囲設定
            rng = frmMain.flexRoom.GetCellRange(cnt, 2, cnt, frmMain.flexRoom.Cols.Count - 1)  'C1.Win.C1FlexGrid.CellRange
            rng.Style = empStyle
            ' 連動中背景色
            empStyle.ForeColor = Color.Cyan
            rng.Style = empStyle
            '
            empStyle.ComboList = ""
            rng.Style = empStyle

        Loop
        reader.Close()

        '部屋ＩＤ設定
        Dim lngId As Long
        lngId = 0
        ' Main rows without a RoomID take the next frmMain.mlngRoomID, and detail rows (Syousai 1)
        ' without one take the ID of the last main row above. Example: mlngRoomID 7 and two main
        ' rows without IDs give 8 and 9, and a detail under the second row gets 9. lngId starts at
        ' 0, so a detail row above every main row gets 0. The loop runs to Rows.Count - 1, so every
        ' grid row is visited.
        For sns = 1 To frmMain.flexRoom.Rows.Count - 1
            If CIntSafty(frmMain.flexRoom.Item(sns, flexRoomTextMatrixIndex.Syousai)) = 0 Then
                ' The RoomID of the current main row, whether stored or just assigned, is carried
                ' in lngId for the detail rows that follow it.
                lngId = CLngSafty(frmMain.flexRoom.Item(sns, flexRoomTextMatrixIndex.RoomID))
                If lngId = 0 Then
                    frmMain.mlngRoomID += 1
                    frmMain.flexRoom.Item(sns, 23) = frmMain.mlngRoomID
                    lngId = frmMain.mlngRoomID
                End If
            Else
                If CIntSafty(frmMain.flexRoom.Item(sns, flexRoomTextMatrixIndex.Syousai)) = 1 Then ' 室開始行の判断
                    If CLngSafty(frmMain.flexRoom.Item(sns, flexRoomTextMatrixIndex.RoomID)) = 0 Then
                        frmMain.flexRoom.Item(sns, 23) = lngId
                    End If
                End If
            End If
        Next


        ' Records on frmMain which pattern is now loaded: the PatNo in the label's Tag and the
        ' displayed name in its Text.
        frmMain.lblRoomPat.Tag = lngPatNo    'パターンNo
        frmMain.lblRoomPatName.Text = CStr(lstPat.Items(lstPat.SelectedIndex))

        cm.Dispose()
        cn.Close()

        On Error GoTo 0

        GetRoomPatData = True

        Exit Function
' Reports the error and closes the reader and connection, then returns False. Rows already added
' to the grid, and tblPhase or table clears already run through gcmd, are not undone.
ERROR_GetDatabaseName:
        MsgBox(ErrorToString(Err.Number), MsgBoxStyle.Exclamation, My.Application.Info.Title)
        ' reader is still Nothing when the error happens before the first ExecuteReader.
        If Not reader Is Nothing Then reader.Close()
        cn.Close()

        Exit Function
    End Function

    ''' <summary>
    ''' Saves the grid under the name typed in txtPatName. An existing name is overwritten after the
    ''' user confirms, reusing its PatNo. A new name gets the highest PatNo plus one. Main rows go
    ''' to tblPatDataNew and detail rows to tblPatCalc, each keyed by PatNo and grid row index.
    ''' Returns True only after the success message. A blank name, a declined overwrite or an error
    ''' returns False.
    ''' </summary>
    Private Function UpdateRoomPat() As Boolean

        Dim cn As New OleDbConnection
        Dim cm As New OleDbCommand
        Dim strCn As String
        Dim reader As OleDbDataReader
        Dim sns As Short, i As Short, intIndex As Short, intChk As Short
        Dim strSQL As String
        Dim lngPatNo As Long, lngNextNo As Long
        Dim strPatName As String, strMsg As String
        Dim strFolderPath As String
        Dim blnExistEnable As Boolean
        Dim intKeyNum As Long
        Dim intInsertNum As Integer
        Dim intKikiType_0 As Short
        Dim intKikiType_1 As Short
        Dim intColorCode As Short
        Dim intCalcType As Short
        Dim strApplyName As String
        Dim intApplyCode As Short
        Dim strRoomName As String
        Dim intAreaNo As Short
        Dim intRoomCode As Short

        UpdateRoomPat = False

        On Error GoTo ERROR_UpdateRoomPat


        intApplyCode = 0
        strMsg = ""
        intChk = 0
        strRoomName = ""
        blnExistEnable = False
        strCn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\RoomDB.mdb"

        ' The trimmed name is what is looked up and stored. A blank name returns False with focus
        ' on the box, so the dialog stays open.
        strPatName = Trim(txtPatName.Text)
        If strPatName = "" Then
            MsgBox("部屋パターンとして登録するパターン名を入力して下さい。", MsgBoxStyle.Exclamation, "部屋パターン登録")
            txtPatName.Focus()
            Exit Function
        End If

        With cn
            .ConnectionString = strCn
            .Open()
        End With

        cm.Connection = cn
        strFolderPath = "tblPatNameNew"
        cm.CommandText = "select * from " & strFolderPath & " WHERE PatName=?" &
                         " ORDER BY PatNo"
        ' OleDb binds ? placeholders by position, so the order of AddWithValue calls, not the
        ' parameter name, decides which value fills which placeholder.
        cm.Parameters.AddWithValue("@PatName", Trim(strPatName))
        reader = cm.ExecuteReader
        ' HasRows is read before the loop. The loop leaves lngPatNo at the last match, which is
        ' the highest PatNo when the name occurs more than once.
        blnExistEnable = reader.HasRows
        Do Until reader.Read = False
            lngPatNo = CLng(reader("PatNo"))   'パターンNo
        Loop
        reader.Close()
        cm.Parameters.Clear()
        cm.Dispose()
        cn.Close()

        If blnExistEnable = True Then
            strMsg = "「" & Trim(strPatName) & "」は既に登録されています。" & vbCrLf & "  この部屋パターンの内容を更新しますか？"
            ' Answering No returns False and leaves the dialog open. intChk 1 marks an update of
            ' an existing pattern for every branch below.
            If MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Application.Info.Title) = vbNo Then
                Exit Function
            End If
            intChk = 1
        End If

        If strPatName = "" Then
            Exit Function
        End If

        With cn
            .ConnectionString = strCn
            .Open()
        End With

        cm.Connection = cn

        strFolderPath = "tblPatNameNew"
        If intChk = 1 Then
        Else
            ' For a new pattern this scan leaves the largest existing PatNo in lngPatNo, and the
            ' increment below makes it the new number. Example: 1, 2 and 5 give 6. An empty table
            ' leaves the initial 0, giving 1.
            cm.CommandText = "select * from " & strFolderPath & " ORDER BY PatNo"
            reader = cm.ExecuteReader
            Do Until reader.Read = False
                lngPatNo = CLng(reader("PatNo"))
            Loop
            reader.Close()
        End If

        If intChk = 1 Then
        Else
            lngPatNo = lngPatNo + 1

            cm.Parameters.Clear()
            ' Rows are written in two steps throughout: an INSERT of just the key columns, then an
            ' UPDATE of the rest with a WHERE on the same key.
            cm.CommandText = "INSERT INTO " & strFolderPath & " (PatNo)" & _
                             " VALUES (" & lngPatNo & ")"
            intInsertNum = cm.ExecuteNonQuery()
        End If

        ' For an existing pattern this rewrites the same name. For a new one it fills the row just
        ' inserted.
        cm.CommandText = "UPDATE " & strFolderPath & " SET " &
                         "PatName=?" &
                         " WHERE PatNo=" & lngPatNo
        cm.Parameters.AddWithValue("@PatName", Trim(strPatName))
        intInsertNum = cm.ExecuteNonQuery()
        cm.Parameters.Clear()

        ' The old main rows of an existing pattern are deleted before re-inserting, so rows
        ' removed from the grid do not linger. tblPatCalc is cleared separately later for both new
        ' and existing patterns.
        If intChk = 1 Then
            cm.Parameters.Clear()
            strFolderPath = "tblPatDataNew"
            cm.CommandText = "DELETE FROM " & strFolderPath &
            " WHERE PatNo=" & lngPatNo
            cm.ExecuteNonQuery()
        End If

        ' frmMain's labels are updated before any room rows are written, so they already name this
        ' pattern if a later step fails.
        frmMain.lblRoomPat.Tag = lngPatNo
        frmMain.lblRoomPatName.Text = strPatName


        intIndex = 0

        ' Each main row (Syousai 0) becomes one tblPatDataNew record whose SeqNumber is its grid
        ' index. Because detail rows occupy indexes too, main SeqNumbers have gaps. GetRoomPatData
        ' reads them in order, which closes the gaps, and AddItem then reinserts the detail rows
        ' in between.
        For sns = 1 To frmMain.flexRoom.Rows.Count - 1

            intIndex = CIntSafty(frmMain.flexRoom.Item(sns, flexRoomTextMatrixIndex.Syousai))

            If intIndex = 0 Then

                ' Compares the check cells with True, so any value other than True is stored as 0.
                If frmMain.flexRoom.GetData(sns, 11) = True Then
                    intKikiType_0 = 1
                Else
                    intKikiType_0 = 0
                End If
                If frmMain.flexRoom.GetData(sns, 12) = True Then
                    intKikiType_1 = 1
                Else
                    intKikiType_1 = 0
                End If
                If frmMain.flexRoom.GetData(sns, 21) = "ﾍﾞｰｼﾞｭ色" Then
                    intColorCode = 1
                Else
                    intColorCode = 0
                End If

                cm.Parameters.Clear()
                strFolderPath = "tblPatDataNew"
                cm.CommandText = "INSERT INTO " & strFolderPath & " (SeqNumber,PatNo)" & _
                                 " VALUES (" & sns & "," & lngPatNo & ")"
                cm.ExecuteNonQuery()

                cm.Parameters.Clear()

                intRoomCode = 0

                ' The room-use text in column 13 maps to codes 1 to 7 for seven fixed labels, and
                ' any other text gives 0. The code is stored as RoomTypeID, and the text itself as
                ' RoomType.
                strRoomName = CStr(frmMain.flexRoom.GetData(sns, 13))
                Select Case strRoomName
                    Case "居室(給気)"
                        intRoomCode = 1

                    Case "トイレ(排気)"
                        intRoomCode = 2

                    Case "洗面所(排気)"
                        intRoomCode = 3

                    Case "浴室(排気)"
                        intRoomCode = 4

                    Case "廊下(排気)"
                        intRoomCode = 5

                    Case "レンジ(排気)"
                        intRoomCode = 6

                    Case "その他(排気)"
                        intRoomCode = 7

                    Case Else
                        intRoomCode = 0
                End Select

                ' Rebuilds the ApplyKbn code from the column 4 label. The three fixed labels give
                ' 1 to 3. Blank or plain shared uses the area: 1 to 4 give 51 to 54, and anything
                ' else gives 5. Shared 1 to 6 take the code already held in column 3. Example: a
                ' blank label with area 2 stores 52, which GetRoomPatData shows as shared 2.
                strApplyName = CStr(frmMain.flexRoom.GetData(sns, 4)) '（適用区分）
                intAreaNo = CIntSafty(CStr(frmMain.flexRoom.GetData(sns, 1))) '（外観設定）
                Select Case strApplyName
                    Case "対象外"
                        intApplyCode = 1
                    Case "個別"
                        intApplyCode = 2
                    Case "全体"
                        intApplyCode = 3
                    Case "", "共用"
                        Select Case intAreaNo
                            Case 1
                                intApplyCode = 51
                            Case 2
                                intApplyCode = 52
                            Case 3
                                intApplyCode = 53
                            Case 4
                                intApplyCode = 54
                            Case Else
                                intApplyCode = 5
                        End Select
                        '
                    Case "共用1", "共用2", "共用3", "共用4", "共用5", "共用6"
                        intApplyCode = CIntSafty(CStr(frmMain.flexRoom.GetData(sns, 3)))
                End Select

                strRoomName = CStr(frmMain.flexRoom.GetData(sns, 6))
                ' The room name is embedded as a quoted literal with single quotes doubled. Floor
                ' and RoomType go through the two ? placeholders, filled by the AddWithValue calls
                ' after the statement in the same order.
                strRoomName = Replace(strRoomName, "'", "''")
                ' Numeric cells pass through CDblSafty or CIntSafty. Column 9 is written to both
                ' RoomAreaInputM2 and RoomArea. The WHERE clause targets the row inserted just
                ' above by SeqNumber and PatNo.
                cm.CommandText = "UPDATE " & strFolderPath & " SET " &
                                 "PatNo=" & lngPatNo & "," &
                                 "SeqNumber=" & sns & "," &
                                 "Floor=?," &
                                 "RoomName='" & strRoomName & "'," &
                                  "RoomHeight=" & CDblSafty(CStr(frmMain.flexRoom.GetData(sns, 10))) & "," &
                                 "RoomType=?," &
                                 "CalcType=" & CIntSafty(CStr(frmMain.flexRoom.GetData(sns, 22))) & "," &
                                  "RoomAreaInputM2=" & CDblSafty(CStr(frmMain.flexRoom.GetData(sns, 9))) & "," & '面積
                                 "RoomAreaInputJou=" & CDblSafty(CStr(frmMain.flexRoom.GetData(sns, 8))) & "," & '面積
                                  "RoomArea=" & CDblSafty(CStr(frmMain.flexRoom.GetData(sns, 9))) & "," & '面積2015.02.27
                                 "RoomCapacity=" & CDblSafty(CStr(frmMain.flexRoom.GetData(sns, 16))) & "," & '面積2015.02.27
                                "Ventilation=" & CDblSafty(CStr(frmMain.flexRoom.GetData(sns, 14))) & "," & '換気量
                                 "ColorCode=" & intColorCode & "," & '色（ベージュ色）
                                 "MatArea=" & CDblSafty(CStr(frmMain.flexRoom.GetData(sns, 25))) & "," & '面積
                                 "KikiType_0=" & intKikiType_0 & "," & '用途
                                 "KikiType_1=" & intKikiType_1 & "," & '用途
                                 "AreaNo=" & CIntSafty(CStr(frmMain.flexRoom.GetData(sns, 1))) & "," & '図面分類
                                 "ApplyKbn=" & intApplyCode & "," & '機器選定条件[適応区分]
                                 "FloorID=" & CIntSafty(CStr(frmMain.flexRoom.GetData(sns, 2))) & "," & ' 階ｺｰﾄﾞ
                                 "RoomTypeID=" & intRoomCode & "," & ' 室用途コード
                                 "RoomBlockID=" & CIntSafty(CStr(frmMain.flexRoom.GetData(sns, 18))) &
                                 " WHERE SeqNumber=" & CStr(sns) &
                                 " AND PatNo=" & lngPatNo
                ' Appending "" turns an empty cell into an empty string before it becomes a
                ' parameter value.
                cm.Parameters.AddWithValue("@Floor", frmMain.flexRoom.GetData(sns, 5) & "")
                cm.Parameters.AddWithValue("@RoomType", frmMain.flexRoom.GetData(sns, 13) & "")
                intInsertNum = cm.ExecuteNonQuery()
                cm.Parameters.Clear()

            End If

        Next

        ' All detail rows of this PatNo are removed for both new and existing patterns, then
        ' rewritten from the grid below.
        strFolderPath = "tblPatCalc"
        cm.CommandText = "DELETE FROM " & strFolderPath & " WHERE PatNo=" & lngPatNo
        cm.ExecuteNonQuery()

        intKeyNum = 0

        ' intKeyNum holds the RoomID of the last main row passed. A detail row (Syousai 1) without
        ' a RoomID receives it in grid column 23 before being saved, so the stored RoomID links
        ' the detail row to its room. Rows with any other Syousai value are skipped.
        For sns = 1 To frmMain.flexRoom.Rows.Count - 1

            intIndex = CIntSafty(frmMain.flexRoom.Item(sns, flexRoomTextMatrixIndex.Syousai))

            If CIntSafty(frmMain.flexRoom.Item(sns, flexRoomTextMatrixIndex.Syousai)) = 0 Then

                intKeyNum = CLngSafty(frmMain.flexRoom.Item(sns, flexRoomTextMatrixIndex.RoomID))
            Else
                If intIndex = 1 Then ' 室開始行の判断

                    strApplyName = Trim(CStr(frmMain.flexRoom.GetData(sns, 4)))
                    ' Detail rows store ApplyKbn as 1 for the excluded label and 0 otherwise. This
                    ' matches GetRoomPatData, which only checks tblPatCalc for 1.
                    If strApplyName = "対象外" Then
                        intApplyCode = 1
                    Else
                        intApplyCode = 0
                    End If
                    If CLngSafty(frmMain.flexRoom.Item(sns, flexRoomTextMatrixIndex.RoomID)) = 0 Then
                        frmMain.flexRoom.Item(sns, 23) = intKeyNum
                    End If

                    cm.CommandText = "INSERT INTO " & strFolderPath & " (SeqNumber,PatNo)" & _
                                     " VALUES (" & sns & "," & lngPatNo & ")"
                    cm.ExecuteNonQuery()

                    strRoomName = CStr(frmMain.flexRoom.GetData(sns, 6))
                    strRoomName = Replace(strRoomName, "'", "''")
                    cm.Parameters.Clear()

                    cm.CommandText = "UPDATE " & strFolderPath & " SET " &
                                     "FloorID=" & CIntSafty(CStr(frmMain.flexRoom.GetData(sns, 2))) & "," &
                                     "RoomName='" & strRoomName & "'," &
                                     "RoomArea=" & CDblSafty(CStr(frmMain.flexRoom.GetData(sns, 9))) & "," &
                                     "RoomHeight=" & CDblSafty(CStr(frmMain.flexRoom.GetData(sns, 10))) & "," &
                                     "RoomCapacity=" & CDblSafty(CStr(frmMain.flexRoom.GetData(sns, 16))) & "," & '面積2015.02.27
                                     "ApplyKbn=" & intApplyCode & "," &
                                     "RoomID=" & CIntSafty(CStr(frmMain.flexRoom.GetData(sns, 23))) & "," &
                                     "RoomIDSub=" & CIntSafty(CStr(frmMain.flexRoom.GetData(sns, 24))) &
                                     " WHERE SeqNumber=" & sns & " AND PatNo=" & lngPatNo
                    intInsertNum = cm.ExecuteNonQuery()
                End If
            End If
        Next


        cm.Dispose()
        cn.Close()

        On Error GoTo 0

        If intChk = 0 Then
            strMsg = "「" & Trim(strPatName) & "」として部屋パターンを追加登録しました。"
        Else
            strMsg = "「" & Trim(strPatName) & "」の部屋パターンを更新しました。"
        End If
        MsgBox(strMsg, MsgBoxStyle.Exclamation, "部屋パターン登録")

        UpdateRoomPat = True

        Exit Function
' Shows the error, closes the reader and connection, and returns False, so the OK handler keeps
' the dialog open. Statements that already ran before the error are not undone.
ERROR_UpdateRoomPat:
        MsgBox(ErrorToString(Err.Number), MsgBoxStyle.Exclamation, My.Application.Info.Title)
        If Not reader Is Nothing Then reader.Close()
        cn.Close()

        Exit Function
    End Function

    ''' <summary>
    ''' Copies the selected name into txtPatName so that saving over or deleting an existing pattern
    ''' reuses its exact name. The placeholder at index 0 clears the box, and nothing happens while
    ''' the form is still initializing.
    ''' </summary>
    Private Sub lstPat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPat.SelectedIndexChanged
        If Me.Tag = "Initialize" Then Exit Sub

        If lstPat.SelectedIndex = 0 Then
            txtPatName.Text = ""
        Else
            txtPatName.Text = CStr(lstPat.Items(lstPat.SelectedIndex))
        End If
    End Sub

    ''' <summary>
    ''' Deletes the pattern named in txtPatName, not the list selection itself: the PatNo is looked
    ''' up by name (the last match), the user confirms, and its rows are removed from tblPatNameNew
    ''' and tblPatDataNew. The list is then rebuilt with the placeholder selected.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim cn As New OleDbConnection
        Dim cm As New OleDbCommand
        Dim strCn As String, strMsg As String
        Dim reader As OleDbDataReader
        Dim cnt As Integer
        Dim strSQL As String
        Dim lngPatNo As Long
        Dim intIndex As Short
        Dim strFloor As String
        Dim strTemp As String, strPatName As String
        Dim strFolderPath As String
        Dim blnExistEnable As Boolean

        strMsg = ""
        intIndex = 0

        strPatName = Trim(txtPatName.Text)
        If strPatName = "" Then
            MsgBox("削除する部屋パターンが選択されていません。", MsgBoxStyle.Exclamation, "部屋パターン削除")
            txtPatName.Focus()
            Exit Sub
        End If

        On Error GoTo ERROR_DeletePatName

        strCn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\RoomDB.mdb"

        With cn
            .ConnectionString = strCn
            .Open()
        End With

        cm.Connection = cn
        strFolderPath = "tblPatNameNew"
        cm.CommandText = "select * from " & strFolderPath & " WHERE PatName=?" &
                         " ORDER BY PatNo"
        cm.Parameters.AddWithValue("@PatName", Trim(strPatName))
        reader = cm.ExecuteReader
        blnExistEnable = reader.HasRows
        Do Until reader.Read = False
            lngPatNo = CLng(reader("PatNo"))   'パターンNo
        Loop
        reader.Close()
        cm.Parameters.Clear()
        cm.Dispose()
        cn.Close()

        If blnExistEnable = True Then
            strMsg = "「" & Trim(strPatName) & "」の部屋パターンデータを削除します。" & vbCrLf & "よろしいですか？"
            If MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Application.Info.Title) = vbNo Then
                Exit Sub
            End If
            intIndex = 1
        Else
            ' A name not found in tblPatNameNew ends the delete without any message.
            Exit Sub
        End If

        If strPatName = "" Then
            Exit Sub
        End If

        With cn
            .ConnectionString = strCn
            .Open()
        End With

        cm.Connection = cn

        strFolderPath = "tblPatNameNew"
        cm.CommandText = "DELETE FROM " & strFolderPath &
        " WHERE PatNo=" & lngPatNo
        cnt = cm.ExecuteNonQuery()

        cm.Parameters.Clear()
        strFolderPath = "tblPatDataNew"
        cm.CommandText = "DELETE FROM " & strFolderPath &
        " WHERE PatNo=" & lngPatNo
        cm.ExecuteNonQuery()

        cm.Dispose()
        cn.Close()

        On Error GoTo 0

        strMsg = "「" & Trim(strPatName) & "」の部屋パターンを削除しました。"

        MsgBox(strMsg, MsgBoxStyle.Exclamation, "部屋パターン削除")


        ' Rebuilding the list and selecting index 0 raises SelectedIndexChanged. The tag is empty
        ' by now, so that handler clears txtPatName.
        GetRoomPatName()
        lstPat.SelectedIndex = 0

        If frmMain.mintRoomPatSyori = 1 Then
            txtPatName.Text = ""
        End If
        lstPat.Focus()

        Exit Sub
ERROR_DeletePatName:
        ' Only shows the error. The list is not rebuilt, so it keeps the entries it had before the
        ' delete.
        MsgBox(ErrorToString(Err.Number), MsgBoxStyle.Exclamation, My.Application.Info.Title)

        Exit Sub
    End Sub
End Class
