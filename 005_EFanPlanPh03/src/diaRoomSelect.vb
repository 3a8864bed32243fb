' Lets the user pick room names from fourteen category lists loaded from a Jet database,
' RoomDB.mdb in the user folder, and appends the checked names as new rows of frmMain.flexRoom for
' a chosen floor. Load marks the form, InitiailizeControl binds the designer controls into arrays,
' and the first Activated event copies the database from the master folder if it is missing, fills
' the lists through DisplayPage and captions the floor buttons. Adding or deleting names changes
' only the lists and the mintAdd/mintDel counters; cmdExit_Click asks whether to save, and
' UpdateRoomName then rewrites the whole table. The same index i links lstSyu, txtRoom, cmdRoom,
' mstrRoomSyu and mintFlgNo, and it is stored as GroopID i + 1.
Imports C1.Win.C1FlexGrid
Imports System.Data.OleDb


Public Class diaRoomSelect

    ''' <summary>
    ''' The arrays are sized to index 14, but only slots 0 to 13 are filled, and the loops stop at
    ''' GetUpperBound(0) - 1, which is 13, so slot 14 is never read.
    ''' </summary>
    Dim lstSyu(14) As CheckedListBox
    ''' <summary>
    ''' Slots 0 to 8 hold the nine floor buttons cmdOK_1 to cmdOK_9, whose captions Activated sets
    ''' from L_W.Floor_1 to Floor_9.
    ''' </summary>
    Dim cmdOK(9) As Button
    Dim cmdRoom(14) As Button
    Dim txtRoom(14) As TextBox

    ''' <summary>
    ''' These count the names added by cmdRoom_0_Click and removed by cmdRoomDel_Click;
    ''' cmdExit_Click offers to save only when either count is above zero.
    ''' </summary>
    Dim mintAdd As Short
    Dim mintDel As Short


    ''' <summary>
    ''' UpdateRoomName writes this value as text to the Flg column for every name saved from list i.
    ''' </summary>
    Dim mintFlgNo(14) As Short
    ''' <summary>
    ''' Category text written to grid column 13 for rooms added from list i; cmdOK_Click later
    ''' replaces it with the value from its own per-list Select.
    ''' </summary>
    Dim mstrRoomSyu(14) As String
    ''' <summary>
    ''' cmdOK_Click turns the checked index n of these buttons into the code 51 + n.
    ''' </summary>
    Dim optApplyKbn(5) As RadioButton

    Private Sub diaRoomSelect_Load(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles MyBase.Load
        ' The marker tells diaRoomSelect_Activated to do the database loading once, on the first
        ' activation after Load.
        Me.Tag = "Initialize"
        Call InitiailizeControl()

    End Sub

    ''' <summary>
    ''' The arrays must be bound here, in Load, before Activated calls DisplayPage, because every
    ''' other method reaches the controls only through these arrays.
    ''' </summary>
    Private Sub InitiailizeControl()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        lstSyu(0) = lstSyu_00
        lstSyu(1) = lstSyu_01
        lstSyu(2) = lstSyu_02
        lstSyu(3) = lstSyu_03
        lstSyu(4) = lstSyu_04
        lstSyu(5) = lstSyu_05
        lstSyu(6) = lstSyu_06
        lstSyu(7) = lstSyu_07
        lstSyu(8) = lstSyu_08
        lstSyu(9) = lstSyu_09
        lstSyu(10) = lstSyu_10
        lstSyu(11) = lstSyu_11
        lstSyu(12) = lstSyu_12
        lstSyu(13) = lstSyu_13

        cmdOK(0) = cmdOK_1
        cmdOK(1) = cmdOK_2
        cmdOK(2) = cmdOK_3
        cmdOK(3) = cmdOK_4
        cmdOK(4) = cmdOK_5
        cmdOK(5) = cmdOK_6
        cmdOK(6) = cmdOK_7
        cmdOK(7) = cmdOK_8
        cmdOK(8) = cmdOK_9

        cmdRoom(0) = cmdRoom_00
        cmdRoom(1) = cmdRoom_01
        cmdRoom(2) = cmdRoom_02
        cmdRoom(3) = cmdRoom_03
        cmdRoom(4) = cmdRoom_04
        cmdRoom(5) = cmdRoom_05
        cmdRoom(6) = cmdRoom_06
        cmdRoom(7) = cmdRoom_07
        cmdRoom(8) = cmdRoom_08
        cmdRoom(9) = cmdRoom_09
        cmdRoom(10) = cmdRoom_10
        cmdRoom(11) = cmdRoom_11
        cmdRoom(12) = cmdRoom_12
        cmdRoom(13) = cmdRoom_13

        txtRoom(0) = txtRoom_00
        txtRoom(1) = txtRoom_01
        txtRoom(2) = txtRoom_02
        txtRoom(3) = txtRoom_03
        txtRoom(4) = txtRoom_04
        txtRoom(5) = txtRoom_05
        txtRoom(6) = txtRoom_06
        txtRoom(7) = txtRoom_07
        txtRoom(8) = txtRoom_08
        txtRoom(9) = txtRoom_09
        txtRoom(10) = txtRoom_10
        txtRoom(11) = txtRoom_11
        txtRoom(12) = txtRoom_12
        txtRoom(13) = txtRoom_13

        optApplyKbn(0) = optApplyKbn_0
        optApplyKbn(1) = optApplyKbn_1
        optApplyKbn(2) = optApplyKbn_2
        optApplyKbn(3) = optApplyKbn_3
        optApplyKbn(4) = optApplyKbn_4
        optApplyKbn(5) = optApplyKbn_5

        ' Only lists 0 to 13 are cleared before DisplayPage refills them; lstSyu_99 is only
        ' switched to check-on-click.
        For i As Short = 0 To lstSyu.GetUpperBound(0) - 1
            lstSyu(i).CheckOnClick = True
            lstSyu(i).Items.Clear()
        Next
        lstSyu_99.CheckOnClick = True

        mintAdd = 0
        mintDel = 0

        mstrRoomSyu(0) = "トイレ(排気)"
        mstrRoomSyu(1) = "洗面所(排気)"
        mstrRoomSyu(2) = "浴室（排気）"
        mstrRoomSyu(3) = "廊下(排気)"
        mstrRoomSyu(4) = "その他(排気)"
        mstrRoomSyu(5) = "その他(排気)"
        mstrRoomSyu(6) = "レンジ(排気)"
        mstrRoomSyu(7) = "居室(給気)"
        mstrRoomSyu(8) = "居室(給気)"
        mstrRoomSyu(9) = "居室(給気)"
        mstrRoomSyu(10) = "居室(給気)"
        mstrRoomSyu(11) = "居室(給気)"
        mstrRoomSyu(12) = "居室(給気)"
        mstrRoomSyu(13) = "居室(給気)"


        ' Lists 4 and 5 share Flg 19, and lists 7 to 13 cycle through the values 1, 0 and 2.
        mintFlgNo(0) = 3
        mintFlgNo(1) = 4
        mintFlgNo(2) = 5
        mintFlgNo(3) = 6
        mintFlgNo(4) = 19
        mintFlgNo(5) = 19
        mintFlgNo(6) = 2
        mintFlgNo(7) = 1
        mintFlgNo(8) = 0
        mintFlgNo(9) = 0
        mintFlgNo(10) = 0
        mintFlgNo(11) = 2
        mintFlgNo(12) = 1
        mintFlgNo(13) = 1


        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Fills list i with the RoomName of every tblRoomNew3 row whose GroopID is i + 1, sorted by
    ''' name. The database file must already be in the user folder; Activated copies it there before
    ''' calling this method.
    ''' </summary>
    Sub DisplayPage()
        Dim con As New OleDbConnection
        Dim cmd As New OleDbCommand

        Dim sqlCon As String = _
            "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                basFanPlanning.gIni.strUserFolder & "\RoomDB.mdb"
        With con
            .ConnectionString = sqlCon
            .Open()
        End With

        cmd.Connection = con

        ' For i from 0 to 13 the query asks for GroopID 1 to 14, which is the same mapping that
        ' UpdateRoomName uses when it writes the rows back.
        For i As Short = 0 To lstSyu.GetUpperBound(0) - 1
            cmd.Parameters.Clear()
            If i = 7 Then
                cmd.CommandText = "select * from tblRoomNew3 WHERE GroopID=" & (i + 1) & " ORDER BY RoomName"
            Else
                cmd.CommandText = "select * from tblRoomNew3 WHERE GroopID=" & (i + 1) & " ORDER BY RoomName"
            End If

            ' Each reader is closed before the next ExecuteReader, because the connection can
            ' serve only one open reader at a time.
            Dim dr As OleDbDataReader = cmd.ExecuteReader
            While dr.Read = True
                lstSyu(i).Items.Add(dr("RoomName").ToString)
            End While
            dr.Close()

        Next

        cmd.Dispose()
        con.Close()

        lstSyu(0).Focus()

    End Sub

    ''' <summary>
    ''' Each category's add button routes here. The sender's Name identifies the row, and the text
    ''' in that row's box is added to the matching list as an item that is already checked.
    ''' </summary>
    Private Sub cmdRoom_0_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles _
                                cmdRoom_00.Click, cmdRoom_01.Click, cmdRoom_02.Click, cmdRoom_03.Click, cmdRoom_04.Click, cmdRoom_05.Click, cmdRoom_06.Click, cmdRoom_07.Click, cmdRoom_08.Click, cmdRoom_09.Click, cmdRoom_10.Click, cmdRoom_11.Click, cmdRoom_12.Click, cmdRoom_13.Click

        Dim i As Short

        ' Exit For leaves i at the index of the button that was clicked.
        For i = 0 To cmdRoom.GetUpperBound(0) - 1
            If sender.name = cmdRoom(i).Name Then
                Exit For
            End If
        Next i

        ' Empty input is ignored and no change is counted.
        If txtRoom(i).Text = "" Then Exit Sub

        ' If the name is already in the list, nothing happens and the text stays in the box. A new
        ' name is added checked, so the next floor button includes it.
        If Not lstSyu(i).Items.Contains(txtRoom(i).Text) Then
            lstSyu(i).Items.Add(txtRoom(i).Text, True)
            txtRoom(i).Text = ""
            mintAdd = CShort(mintAdd + 1)
        End If

    End Sub

    ''' <summary>
    ''' The dialog asks to save only when names were added or deleted. Answering No discards nothing
    ''' from the lists; it only skips the database rewrite.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles cmdExit.Click

        Dim msg As String

        If mintAdd > 0 Or mintDel > 0 Then
            msg = ""
            If mintAdd > 0 Then
                msg = msg & "追加した部屋名が " & mintAdd & "件 あります。" & vbCrLf
            End If
            If mintDel > 0 Then
                msg = msg & "削除した部屋名が " & mintDel & "件 あります。" & vbCrLf
            End If
            msg = msg & vbCrLf & "部屋名データを更新しますか？"
            If MsgBox(msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "部屋追加") = MsgBoxResult.Yes Then
                Call UpdateRoomName()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rewrites tblRoomNew3 from the current list contents inside one transaction, so a failure
    ''' leaves the previous table unchanged.
    ''' </summary>
    Sub UpdateRoomName()

        Dim con As New OleDbConnection
        Dim cmd As New OleDbCommand

        Dim i As Short
        Dim j As Short
        Dim res As Short
        Dim mlngRes As Short

        Dim SqlStr As String
        Dim LW_tblCurrent As String

        LW_tblCurrent = "tblRoomNew3"

        Dim sqlCon As String = _
            "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                basFanPlanning.gIni.strUserFolder & "\RoomDB.mdb"
        With con
            .ConnectionString = sqlCon
            .Open()
        End With

        Dim tran As OleDbTransaction = Nothing
        Try
        cmd.Connection = con
        tran = con.BeginTransaction()
        cmd.Transaction = tran
        cmd.Parameters.Clear()

        ' The table is emptied first, so names deleted from the lists disappear, and every row
        ' that remains is re-created from the lists.
        cmd.CommandText = "DELETE FROM " & LW_tblCurrent
        cmd.ExecuteNonQuery()

        mlngRes = 0

        ' Only lists 0 to 13 are saved; lstSyu_99 is not written.
        For i = 0 To lstSyu.GetUpperBound(0) - 1

            cmd.Parameters.Clear()

            For j = 0 To lstSyu(i).Items.Count - 1

                ' SeqNumber runs from 1 across all lists. For example, if list 0 has two names and
                ' list 1 has one, they get SeqNumber 1 and 2 with GroopID 1, then 3 with GroopID
                ' 2.
                mlngRes = CShort(mlngRes + 1)

                cmd.Parameters.Clear()
                ' Each name takes two statements: an INSERT creates the row with only its
                ' SeqNumber, then an UPDATE keyed on that number fills in RoomName, Flg and
                ' GroopID.
                cmd.CommandText = "INSERT INTO " & LW_tblCurrent & " (SeqNumber) VALUES (" & mlngRes & ")"
                res = cmd.ExecuteNonQuery()

                SqlStr = "UPDATE " & LW_tblCurrent & " SET RoomName=?"

                cmd.CommandText = SqlStr & " , Flg='" & CStr(mintFlgNo(i)) & "'"
                cmd.CommandText = cmd.CommandText & " , GroopID=" & i + 1
                cmd.CommandText = cmd.CommandText & " WHERE SeqNumber=" & mlngRes
                ' OleDb binds parameters by position, not by name, so this single value fills the
                ' one ? placeholder. The room name therefore goes through a parameter, while the
                ' numeric values are concatenated into the SQL text.
                cmd.Parameters.AddWithValue("@RoomName", lstSyu(i).Items(j).ToString)
                res = cmd.ExecuteNonQuery()

            Next
        Next

        tran.Commit()
        Catch
            ' On any error the transaction is rolled back and the exception is rethrown to the
            ' caller. Finally still closes the connection.
            If tran IsNot Nothing Then tran.Rollback()
            Throw
        Finally
            cmd.Dispose()
            con.Close()
        End Try

        lstSyu(0).Focus()

    End Sub

    ''' <summary>
    ''' In every category list, removes the checked names and counts each removal in mintDel, so
    ''' that cmdExit_Click later offers to save.
    ''' </summary>
    Private Sub cmdRoomDel_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles cmdRoomDel.Click

        Dim strD(100) As String
        Dim i As Short
        Dim j As Short
        Dim mintCount As Short
        Dim strChk As String

        ' With On Error Resume Next, any runtime error inside the loops is skipped and execution
        ' moves on to the next statement.
        On Error Resume Next

        For i = 0 To lstSyu.GetUpperBound(0) - 1

            ' strD is a scratch buffer of 101 slots that is reset for each list.
            For j = 0 To 100
                strD(j) = ""
            Next

            mintCount = 0

            ' The checked names are copied out first, because removing items while enumerating
            ' CheckedItems would change the collection being enumerated.
            For Each strChk In lstSyu(i).CheckedItems
                strD(mintCount) = strChk
                mintCount = CShort(mintCount + 1)
            Next

            If mintCount > 0 Then
                For j = 0 To mintCount - 1
                    lstSyu(i).Items.Remove(strD(j))
                    mintDel = CShort(mintDel + 1)
                Next

            End If

        Next i

        On Error GoTo 0

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs)

        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub diaRoomSelect_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs only on the first activation, which Load marks through Tag.
        If Me.Tag = "Initialize" Then

            ' Dir returns an empty string when the file does not exist, so the master copy of the
            ' database is copied into the user folder only when the user folder has no copy yet.
            If Dir(gIni.strUserFolder & "\RoomDB.mdb") = "" Then
                FileCopy(gIni.strMstaFolder & "\RoomDB.mdb", gIni.strUserFolder & "\RoomDB.mdb")
            End If

            Call DisplayPage()

            cmdOK(0).Text = "「" & L_W.Floor_1 & "」 へ追加"
            cmdOK(1).Text = "「" & L_W.Floor_2 & "」 へ追加"
            cmdOK(2).Text = "「" & L_W.Floor_3 & "」 へ追加"
            cmdOK(3).Text = "「" & L_W.Floor_4 & "」 へ追加"
            cmdOK(4).Text = "「" & L_W.Floor_5 & "」 へ追加"
            cmdOK(5).Text = "「" & L_W.Floor_6 & "」 へ追加"
            cmdOK(6).Text = "「" & L_W.Floor_7 & "」 へ追加"
            cmdOK(7).Text = "「" & L_W.Floor_8 & "」 へ追加"
            cmdOK(8).Text = "「" & L_W.Floor_9 & "」 へ追加"

            ' Clearing Tag stops later activations from reloading the lists.
            Me.Tag = ""
        End If
    End Sub

    ''' <summary>
    ''' Appends the checked rooms to frmMain.flexRoom for the floor of the button that was clicked.
    ''' Rooms from lstSyu_99 are added first, then rooms from lists 0 to 13. The method stops early
    ''' once 150 rooms are counted, then reports how many were added and unchecks the lists.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                        Handles cmdOK_1.Click, cmdOK_2.Click, cmdOK_3.Click, cmdOK_4.Click, cmdOK_5.Click, cmdOK_6.Click, cmdOK_7.Click, cmdOK_8.Click, cmdOK_9.Click

        Dim n As Short
        Dim i As Short
        Dim intRoom As Short
        Dim intEntry As Short
        Dim intBak As Short
        Dim intLevel As Short
        Dim intApplyNo As Short
        Dim strLevel As String
        Dim strRoomName As String
        Dim strFloor As String = ""
        Dim strVenti As String
        Dim strHeight As String
        Dim strMsg As String
        Dim strZumen As String = ""
        Dim intZumen As Short = 0

        strFloor = ""
        strVenti = ""
        strMsg = ""
        strRoomName = ""

        intEntry = 0
        intBak = 0
        intLevel = 0

        ' The checked option button at index n gives intEntry 51 + n. If no option is checked,
        ' intEntry stays 0, and the later Selects treat 0 as group 1.
        For n = 0 To optApplyKbn.GetUpperBound(0)
            If optApplyKbn(n).Checked = True Then
                intEntry = CShort(51 + n)
                Exit For
            End If

        Next

        ' The button's Name decides the floor label and intLevel, from 1 to 9, which is the value
        ' matched against grid column 2.
        If sender.name = "cmdOK_1" Then
            strFloor = L_W.Floor_1
            intLevel = 1
        ElseIf sender.name = "cmdOK_2" Then
            strFloor = L_W.Floor_2
            intLevel = 2
        ElseIf sender.name = "cmdOK_3" Then
            strFloor = L_W.Floor_3
            intLevel = 3
        ElseIf sender.name = "cmdOK_4" Then
            strFloor = L_W.Floor_4
            intLevel = 4
        ElseIf sender.name = "cmdOK_5" Then
            strFloor = L_W.Floor_5
            intLevel = 5
        ElseIf sender.name = "cmdOK_6" Then
            strFloor = L_W.Floor_6
            intLevel = 6
        ElseIf sender.name = "cmdOK_7" Then
            strFloor = L_W.Floor_7
            intLevel = 7
        ElseIf sender.name = "cmdOK_8" Then
            strFloor = L_W.Floor_8
            intLevel = 8
        ElseIf sender.name = "cmdOK_9" Then
            strFloor = L_W.Floor_9
            intLevel = 9
        End If

        intZumen = 0

        ' Row 0 is skipped. The first existing row on the same floor whose column 20 holds a
        ' recognised drawing name decides the drawing, so new rooms join the drawing already used
        ' on that floor.
        For i = 1 To frmMain.flexRoom.Rows.Count - 1

            If frmMain.flexRoom.Item(i, 2) = intLevel Then

                strZumen = CStr(frmMain.flexRoom.Item(i, 20))

                ' Full-width and half-width digits are both accepted, and the value is normalised
                ' to the half-width form. Any other text leaves intZumen at 0, and the scan
                ' continues.
                Select Case strZumen
                    Case "図面1", "図面１"
                        intZumen = 1
                        strZumen = "図面1"
                    Case "図面2", "図面２"
                        intZumen = 2
                        strZumen = "図面2"
                    Case "図面3", "図面３"
                        intZumen = 3
                        strZumen = "図面3"
                    Case "図面4", "図面４"
                        intZumen = 4
                        strZumen = "図面4"
                End Select

                If intZumen > 0 Then
                    Exit For
                End If

            End If

        Next

        ' When no row on the floor names a drawing, the floor number picks one, capped by
        ' L_W.ZumenCnt and never below 1. For example, level 5 with ZumenCnt 3 gives 図面3, and
        ' level 2 with ZumenCnt 1 gives 図面1.
        If intZumen = 0 Then

            strZumen = ""

            Select Case (intLevel - 1)
                Case 0
                    strZumen = "図面1"
                    intZumen = 1
                Case 1
                    If L_W.ZumenCnt > 1 Then
                        strZumen = "図面2"
                        intZumen = 2
                    Else
                        strZumen = "図面1"
                        intZumen = 1
                    End If
                Case 2
                    If L_W.ZumenCnt > 2 Then
                        strZumen = "図面3"
                        intZumen = 3
                    Else
                        If L_W.ZumenCnt > 1 Then
                            strZumen = "図面2"
                            intZumen = 2
                        Else
                            strZumen = "図面1"
                            intZumen = 1
                        End If
                    End If
                Case 3
                    If L_W.ZumenCnt > 3 Then
                        strZumen = "図面4"
                        intZumen = 4
                    Else
                        If L_W.ZumenCnt > 2 Then
                            strZumen = "図面3"
                            intZumen = 3
                        Else
                            If L_W.ZumenCnt > 1 Then
                                strZumen = "図面2"
                                intZumen = 2
                            Else
                                strZumen = "図面1"
                                intZumen = 1
                            End If
                        End If
                    End If
                Case Else
                    If L_W.ZumenCnt > 3 Then
                        strZumen = "図面4"
                        intZumen = 4
                    Else
                        If L_W.ZumenCnt > 2 Then
                            strZumen = "図面3"
                            intZumen = 3
                        Else
                            If L_W.ZumenCnt > 1 Then
                                strZumen = "図面2"
                                intZumen = 2
                            Else
                                strZumen = "図面1"
                                intZumen = 1
                            End If
                        End If
                    End If
            End Select
        End If

        strVenti = frmMain.cboVenti.Text
        strHeight = frmMain.txtHeight.Text

        intRoom = 0
        ' Rows whose column 31 equals 1 are left out of the count used for the 150-room limit.
        For i = 1 To frmMain.flexRoom.Rows.Count - 1

            If frmMain.flexRoom.Item(i, 31) = 1 Then

            Else

                intRoom = CShort(intRoom + 1)

            End If
        Next


        intBak = 0

        ' Rooms from lstSyu_99 are added before those from the category lists, so they reach the
        ' limit first.
        For i = 0 To lstSyu_99.CheckedItems.Count - 1

            strRoomName = lstSyu_99.CheckedItems(i).ToString

            ' n is read before the row count grows, so it is the index of the row appended just
            ' below.
            n = CShort(frmMain.flexRoom.Rows.Count)

            ' Once the limit is reached, GoTo AddEnd skips every remaining checked room in all the
            ' lists. The rooms already added stay in the grid.
            If intRoom + 1 > 150 Then

                strMsg = "これ以上部屋の追加はできません。（部屋MAX 150）" & vbCrLf & _
                         "　　現在の部屋数：" & intRoom
                MsgBox(strMsg, MsgBoxStyle.Exclamation, "部屋追加")
                GoTo AddEnd

            Else

                intRoom = CShort(intRoom + 1)

                With frmMain.flexRoom
                    .Rows.Count = .Rows.Count + 1
                    .Item(n, 2) = intLevel
                    .Item(n, 5) = strFloor
                    .Item(n, 13) = "機器設定なし"
                    .Item(n, 6) = strRoomName
                    .Item(n, 14) = strVenti
                    .Item(n, 10) = strHeight
                    .Item(n, 21) = "白色"
                    .Item(n, 20) = "未設定"
                    .Item(n, 4) = "全体"
                    .Item(n, 11) = False
                    .Item(n, 12) = False
                    .Item(n, 13) = ""
                    ' Rooms from lstSyu_99 get column 18 = 99 and column 3 = 3. Rooms from the
                    ' category lists get column 18 = intUpper + 1 and column 3 = intEntry.
                    .Item(n, 18) = 99
                    .Item(n, 3) = 3
                End With

                intApplyNo = 0
                ' For example, intEntry 53 gives apply number 3, and intEntry 0 gives 1.
                Select Case intEntry
                    Case 2
                        intApplyNo = 0
                    Case 51 To 56
                        intApplyNo = CShort(intEntry - 50)
                    Case Else
                        intApplyNo = 1
                End Select
                frmMain.flexRoom.Item(n, 1) = intApplyNo

                strLevel = ""
                Select Case intEntry
                    Case 51
                        strLevel = "共用1"
                    Case 52
                        strLevel = "共用2"
                    Case 53
                        strLevel = "共用3"
                    Case 54
                        strLevel = "共用4"
                    Case 55
                        strLevel = "共用5"
                    Case 56
                        strLevel = "共用6"
                    Case Else
                        strLevel = "共用1"
                End Select

                ' The 共用 label replaces the 全体 value set above, so column 4 always ends as 共用1 to
                ' 共用6.
                frmMain.flexRoom.Item(n, 4) = strLevel

                ' Each new row takes the next value of frmMain.mlngRoomID as its ID in column 23,
                ' so IDs stay unique across calls.
                frmMain.mlngRoomID = frmMain.mlngRoomID + 1
                frmMain.flexRoom.Item(n, 23) = frmMain.mlngRoomID
                frmMain.flexRoom.Item(n, 24) = 0

                ' The floor fallback above always leaves intZumen at 1 or more, so column 20 ends
                ' as 未設定 only when L_W.ZumenCnt is below 1.
                If L_W.ZumenCnt >= 1 Then

                    If intZumen > 0 Then
                        frmMain.flexRoom.Item(n, 20) = strZumen
                    Else
                        strZumen = "未設定"
                        frmMain.flexRoom.Item(n, 20) = strZumen
                    End If
                Else
                    strZumen = "未設定"
                    frmMain.flexRoom.Item(n, 20) = strZumen
                End If

                intBak = CShort(intBak + 1)

            End If

        Next

        ' List intUpper supplies rooms of category intUpper, which is written as intUpper + 1 in
        ' column 18, the same number as the GroopID in the database.
        For intUpper As Short = 0 To lstSyu.GetUpperBound(0) - 1

            For i = 0 To lstSyu(intUpper).CheckedItems.Count - 1

                strRoomName = lstSyu(intUpper).CheckedItems(i).ToString
                n = CShort(frmMain.flexRoom.Rows.Count)

                If intRoom + 1 > 150 Then

                    strMsg = "これ以上部屋の追加はできません。（部屋MAX 150）" & vbCrLf & _
                             "　　現在の部屋数：" & intRoom
                    MsgBox(strMsg, MsgBoxStyle.Exclamation, "部屋追加")
                    GoTo AddEnd

                Else

                    intRoom = CShort(intRoom + 1)

                    With frmMain.flexRoom
                        .Rows.Count = .Rows.Count + 1

                        .Item(n, 2) = intLevel
                        .Item(n, 5) = strFloor
                        .Item(n, 13) = mstrRoomSyu(intUpper)
                        .Item(n, 6) = strRoomName
                        .Item(n, 14) = strVenti
                        .Item(n, 10) = strHeight
                        .Item(n, 11) = True
                        .Item(n, 21) = "白色"
                        .Item(n, 20) = "未設定"
                        .Item(n, 18) = intUpper + 1

                    End With

                    frmMain.mlngRoomID = frmMain.mlngRoomID + 1
                    frmMain.flexRoom.Item(n, 23) = frmMain.mlngRoomID
                    frmMain.flexRoom.Item(n, 24) = 0

                    With frmMain.flexRoom

                        ' This Select replaces the column 13 text that came from mstrRoomSyu and
                        ' sets the two Boolean columns 11 and 12 per category. For list 2, column
                        ' 13 therefore gets the spelling given here.
                        Select Case intUpper

                            Case 0
                                .Item(n, 11) = True
                                .Item(n, 12) = False
                                .Item(n, 13) = "トイレ(排気)"
                            Case 1
                                .Item(n, 11) = True
                                .Item(n, 12) = False
                                .Item(n, 13) = "洗面所(排気)"
                            Case 2
                                .Item(n, 11) = False
                                .Item(n, 12) = True
                                .Item(n, 13) = "浴室(排気)"
                            Case 3
                                .Item(n, 11) = True
                                .Item(n, 12) = False
                                .Item(n, 13) = "廊下(排気)"
                            Case 4, 5
                                .Item(n, 11) = False
                                .Item(n, 12) = False
                                .Item(n, 13) = "その他(排気)"
                            Case 6
                                .Item(n, 11) = False
                                .Item(n, 12) = True
                                .Item(n, 13) = "レンジ(排気)"
                            Case 7, 8, 9, 10, 11, 12, 13
                                .Item(n, 11) = True
                                ' Among lists 7 to 13, only list 11 sets column 12 to True, and
                                ' only list 9 changes the colour in column 21.
                                If intUpper = 11 Then
                                    .Item(n, 12) = True
                                Else
                                    .Item(n, 12) = False
                                End If
                                .Item(n, 13) = "居室(給気)"
                                If intUpper = 9 Then
                                    .Item(n, 21) = "ﾍﾞｰｼﾞｭ色"
                                End If

                        End Select

                        If L_W.ZumenCnt >= 1 Then
                            If intZumen > 0 Then
                                .Item(n, 20) = strZumen
                            Else
                                strZumen = "未設定"
                                .Item(n, 20) = strZumen
                            End If
                        Else
                            strZumen = "未設定"
                            .Item(n, 20) = strZumen
                        End If

                        ' Column 3 stores the raw code, 51 to 56, or 0 when no option button is
                        ' checked.
                        .Item(n, 3) = intEntry

                        intApplyNo = 0
                        Select Case intEntry
                            Case 2
                                intApplyNo = 0
                            Case 51 To 56
                                intApplyNo = CShort(intEntry - 50)
                            Case Else
                                intApplyNo = 1
                        End Select
                        .Item(n, 1) = intApplyNo

                        strLevel = ""
                        Select Case intEntry
                            Case 51
                                strLevel = "共用1"
                            Case 52
                                strLevel = "共用2"
                            Case 53
                                strLevel = "共用3"
                            Case 54
                                strLevel = "共用4"
                            Case 55
                                strLevel = "共用5"
                            Case 56
                                strLevel = "共用6"
                            Case Else
                                strLevel = "共用1"
                        End Select

                        .Item(n, 4) = strLevel

                    End With

                    intBak = CShort(intBak + 1)

                End If

            Next

        Next

' Both the normal end of the loops and the 150-room exit arrive here. The message appears only if
' at least one room was added.
AddEnd:
        strMsg = ""
        If intBak > 0 Then

            strLevel = ""
            Select Case intEntry
                Case 51
                    strLevel = "共用1"
                Case 52
                    strLevel = "共用2"
                Case 53
                    strLevel = "共用3"
                Case 54
                    strLevel = "共用4"
                Case 55
                    strLevel = "共用5"
                Case 56
                    strLevel = "共用6"
                Case Else
                    strLevel = "共用1"
            End Select

            ' The floor label is prefixed only when the clicked button set one.
            If strFloor <> "" Then strMsg = strFloor & " に "

            strMsg = strMsg & intBak & " 個の部屋を追加しました。"
            strMsg = strMsg & vbCrLf & "　「" & strLevel & "」"

            MsgBox(strMsg, MsgBoxStyle.Information, "部屋追加")
        End If

        ' Every item in lists 0 to 13 is unchecked, so the same rooms are not added again by the
        ' next floor button.
        For intUpper As Short = 0 To lstSyu.GetUpperBound(0) - 1
            For j As Short = 0 To lstSyu(intUpper).Items.Count - 1
                lstSyu(intUpper).SetItemChecked(j, False)
            Next j
        Next intUpper

        ' Only the first item of lstSyu_99 is unchecked, so this call needs that list to hold at
        ' least one item.
        lstSyu_99.SetItemChecked(0, False)

    End Sub

    ''' <summary>
    ''' This handler is empty. A click on cmdRoom_00 is also handled by cmdRoom_0_Click, which lists
    ''' the same event.
    ''' </summary>
    Private Sub cmdRoom_00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRoom_00.Click

    End Sub

End Class
