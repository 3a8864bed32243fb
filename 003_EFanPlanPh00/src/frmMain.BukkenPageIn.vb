' Loads and saves the project information of the work database on two pages of frmMain: the main
' page and the detail panel picPageBukken70, which repeats the main page's shared fields.
' ProcessPageInBukken fills the main page from tblBukken, tblBukken3 and tblPlan.
' ProcessPageInBukken70 copies the main page into the detail controls and adds the requester and
' the first estimate addressee. UpdateBukkenData checks the required choices and writes the main
' page. UpdateBukkenData70 copies the detail page back, calls UpdateBukkenData, then writes its
' own fields. Every query shares gcmd and gdbRD, so each reader is closed before the next command
' is set.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the control arrays and sets the pages' initial state.
    ''' </summary>
    Private Sub InitiailizeControl()

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' Array positions follow the control suffixes, and the code below relies on them: position
        ' 0 holds Person, 1 holds Kenmei, and 3 to 6 hold the tblBukken3 fields.
        txtInputArray = New TextBox() {txtInput_0, txtInput_1, txtInput_2, txtInput_3, txtInput_4, txtInput_5, txtInput_6}
        optPowerSourceArray = New RadioButton() {optPowerSource_0, optPowerSource_1}
        ' Positions 1 to 5 are the floor counts stored in the Floor column, so the checked
        ' position is saved as it is.
        optFloorArray = New RadioButton() {optFloor_0, optFloor_1, optFloor_2, optFloor_3, optFloor_4, optFloor_5}
        ' Positions 0 to 7 are the LocationCodeNew values. UpdateBukkenData uses 9 to mean that no
        ' location is chosen.
        optLocation = New RadioButton() {optLocation_0, optLocation_1, optLocation_2, optLocation_3, optLocation_4, optLocation_5, optLocation_6, optLocation_7}
        optKenzai = New RadioButton() {optKenzai_0, optKenzai_1}

        ' Detail-page positions: 0 to 2 repeat the date, Person and Kenmei; 3 to 5 hold the
        ' tblMituAite RecNo 1 addressee; 6 to 13 hold the tblBukken requester columns.
        txtInput70Array = New TextBox() {txtInput70_0, txtInput70_1, txtInput70_2, txtInput70_3, txtInput70_4, txtInput70_5, txtInput70_6, _
                                         txtInput70_7, txtInput70_8, txtInput70_9, txtInput70_10, txtInput70_11, txtInput70_12, txtInput70_13}
        optPowerSource70Array = New RadioButton() {optPowerSource70_0, optPowerSource70_1}
        optFloor70Array = New RadioButton() {optFloor70_0, optFloor70_1, optFloor70_2, optFloor70_3, optFloor70_4, optFloor70_5}
        optLocation70 = New RadioButton() {optLocation70_0, optLocation70_1, optLocation70_2, optLocation70_3, optLocation70_4, optLocation70_5, optLocation70_6, optLocation70_7}
        optKenzai70 = New RadioButton() {optKenzai70_0, optKenzai70_1}

        '管理No・編集日は表示のみ
        txtKanriNo.ReadOnly = True
        txtDate.ReadOnly = True
        txtKanriNo70.ReadOnly = True
        ' The detail date is only shown. It is refreshed from txtDate after each detail save.
        txtInput70_0.ReadOnly = True

        '見積書の宛先は詳細画面で入力
        Label1.Visible = False

        ' The detail panel starts hidden and undocked, so the main page shows first. Its Visible
        ' flag is what other handlers test to decide which page is active.
        With picPageBukken70
            .TabStop = False
            .Dock = System.Windows.Forms.DockStyle.None
            .Visible = False
        End With

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Title bar and status bar of the project information page.
    ''' </summary>
    Public Sub DisplayPage()

        Me.Text = "V-upⅢ いい換気プラン - 物件情報"
        ' For example, KanriNo A1 with Kenmei X gives a title that ends in " - (A1) - X". A blank
        ' Kenmei adds nothing after the number.
        Me.Text = Me.Text & " - (" & L_W.KanriNo & ")"
        If Trim(L_W.Kenmei) <> "" Then Me.Text = Me.Text & " - " & L_W.Kenmei
        stbMain.Items(0).Text = "【物件情報】　物件情報を入力します。"
        tlsMenuProgBar.Value = 100
        Me.Cursor = System.Windows.Forms.Cursors.Default
        txtInputArray(1).Focus()

    End Sub

    ''' <summary>
    ''' Opens the work database (upgrading it on the first load) and shows tblBukken, tblBukken3 and, on the
    ''' first load, the design method of tblPlan on the main page. Returns False when the database cannot be read.
    ''' </summary>
    Public Function ProcessPageInBukken() As Boolean
        ' Static, so the value lasts across calls for the life of the form. It turns True only
        ' when the first call reaches the tblPlan read, so ChkDBTable and the design-method choice
        ' run once.
        Static blnDBChk As Boolean
        Dim i As Short
        Dim c1 As String

        ProcessPageInBukken = False

        ' The connection is opened only when it is closed. This lets callers reopen it themselves
        ' and then reload, as cmdNots does after GetNots.
        If gcnDatabase.State <> ConnectionState.Open Then
            Call OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
        End If

        '物件DBを最新の状態に更新
        If blnDBChk = False Then
            Call ChkDBTable()
        End If

        ' These defaults remain when tblBukken has no row. Person is not cleared, so the value
        ' Activated put there stays unless the row has a non-blank one.
        txtKanriNo.Text = L_W.KanriNo
        txtDate.Text = Format(Now, "yyyy/MM/dd")
        txtInputArray(1).Text = ""
        ' Floor 0 (the hidden dummy) and location 9 leave nothing chosen, so the save asks for them.
        optFloorArray(0).Checked = True
        For i = 0 To 7
            optLocation(i).Checked = False
        Next
        lblKenzai.Text = ""
        chkKenzai.Checked = False
        chkDuctHinSw.Checked = False

        gcmd.CommandText = "select * from tblBukken"
        gdbRD = gcmd.ExecuteReader
        ' Only the first row is used; Exit Do leaves after one pass.
        Do Until gdbRD.Read = False
            c1 = Trim(gdbRD("EditDate").ToString)
            If c1 <> "" Then txtDate.Text = c1
            c1 = Trim(gdbRD("Person").ToString)
            If c1 <> "" Then txtInputArray(0).Text = c1
            txtInputArray(1).Text = RTrim(gdbRD("Kenmei").ToString)
            ' A code of 1 selects position 1 (60 Hz). Any other converted value selects position
            ' 0.
            optPowerSourceArray(IIf(CIntSafty(gdbRD("PowerSourceCode").ToString) = 1, 1, 0)).Checked = True
            i = CIntSafty(gdbRD("Floor").ToString)
            ' A Floor outside 1 to 5 keeps the dummy checked, so the page shows no floor chosen.
            If i >= 1 And i <= 5 Then optFloorArray(i).Checked = True
            i = CIntSafty(gdbRD("LocationCodeNew").ToString)
            ' An empty column leaves all eight locations cleared, whatever its conversion gives.
            If i >= 0 And i <= 7 And Trim(gdbRD("LocationCodeNew").ToString) <> "" Then optLocation(i).Checked = True
            optKenzai(IIf(CIntSafty(gdbRD("KenzaiCode").ToString) = 1, 1, 0)).Checked = True
            chkKenzai.Checked = (CIntSafty(gdbRD("Kenzai4").ToString) = 1)
            lblKenzai.Text = Trim(gdbRD("KenzaiNote").ToString)
            chkDuctHinSw.Checked = (CIntSafty(gdbRD("DuctHinSw").ToString) = 1)
            ' RoofMin and RoofMax are held in fields and written back unchanged by
            ' UpdateBukkenData; no control here edits them.
            mintRoofMin = CIntSafty(gdbRD("RoofMin").ToString)
            mintRoofMax = CIntSafty(gdbRD("RoofMax").ToString)
            ' ZumenMode later chooses phase 6 or 4 when Next is pressed.
            L_W.ZumenMode = CIntSafty(gdbRD("ZumenMode").ToString)
            L_W.Kenmei = Trim(gdbRD("Kenmei").ToString)
            Exit Do
        Loop
        gdbRD.Close()
        ' Setting chkDuctHinSw above raises its CheckedChanged handler, which sets this flag to 1.
        ' It is reset here so the load itself does not count as a change.
        mintDuctSwChg = 0

        '入力時の周波数（変更チェック用）
        If mintHz_Start = 0 Then
            If optPowerSourceArray(0).Checked Then
                mintHz_Start = 50
            Else
                mintHz_Start = 60
            End If
        End If

        ' Cleared first so a missing tblBukken3 row shows blanks, not values left from an earlier
        ' load.
        For i = 3 To 6
            txtInputArray(i).Text = ""
        Next
        gcmd.CommandText = "select * from tblBukken3"
        gdbRD = gcmd.ExecuteReader
        Do Until gdbRD.Read = False
            txtInputArray(3).Text = Trim(gdbRD("ken_Comment").ToString)
            ' The memo is read and saved without Trim, unlike the other tblBukken3 fields.
            txtInputArray(4).Text = gdbRD("ken_Memo").ToString
            txtInputArray(5).Text = Trim(gdbRD("WebHouse_N1").ToString)
            txtInputArray(6).Text = Trim(gdbRD("WebHouse_N2").ToString)
            Exit Do
        Loop
        gdbRD.Close()

        '設計方法（PlanNo 80 = ダクトあり）
        ' tblPlan is written only when the page is left, so only the first load shows it; a reload (戻る from
        ' the detail page, CSV re-read) keeps the choice the page holds.
        L_W.PlanNo = 0
        ' PlanNo stays 0 when tblPlan has no row. It is refreshed on every load, even when the
        ' radio buttons are not.
        gcmd.CommandText = "select * from tblPlan"
        gdbRD = gcmd.ExecuteReader
        Do Until gdbRD.Read = False
            L_W.PlanNo = CIntSafty(gdbRD("PlanNo").ToString)
            Exit Do
        Loop
        gdbRD.Close()
        If blnDBChk = False Then
            blnDBChk = True
            ' Only PlanNo 80 selects the duct system. Every other value, 0 included, selects the
            ' ductless option.
            If L_W.PlanNo = 80 Then
                optSystem_1.Checked = True
            Else
                optSystem_0.Checked = True
            End If
        End If

        ProcessPageInBukken = True
    End Function

    ''' <summary>
    ''' Shows the detail page: the main page's values (just saved) and the requester and estimate
    ''' addressee from tblBukken and tblMituAite RecNo 1.
    ''' </summary>
    Public Function ProcessPageInBukken70() As Boolean
        Dim i As Short

        ProcessPageInBukken70 = False

        ' The shared fields come from the main page, not the database. cmdSyousai saves the main
        ' page first, so both hold the same values.
        txtKanriNo70.Text = txtKanriNo.Text
        txtInput70Array(0).Text = txtDate.Text
        txtInput70Array(1).Text = txtInputArray(0).Text
        txtInput70Array(2).Text = txtInputArray(1).Text
        ' The loop bounds match the array sizes: two power and building-material options, six
        ' floors and eight locations.
        For i = 0 To 1
            optPowerSource70Array(i).Checked = optPowerSourceArray(i).Checked
            optKenzai70(i).Checked = optKenzai(i).Checked
        Next
        For i = 0 To 5
            optFloor70Array(i).Checked = optFloorArray(i).Checked
        Next
        For i = 0 To 7
            optLocation70(i).Checked = optLocation(i).Checked
        Next
        chkKenzai70.Checked = chkKenzai.Checked
        lblKenzai70.Text = lblKenzai.Text

        ' Positions 3 to 13 are cleared so a missing row shows blanks.
        For i = 3 To 13
            txtInput70Array(i).Text = ""
        Next
        gcmd.CommandText = "select * from tblBukken"
        gdbRD = gcmd.ExecuteReader
        Do Until gdbRD.Read = False
            txtInput70Array(6).Text = Trim(gdbRD("Sesyu").ToString)
            txtInput70Array(7).Text = Trim(gdbRD("Siten").ToString)
            txtInput70Array(8).Text = Trim(gdbRD("Tantou").ToString)
            txtInput70Array(9).Text = Trim(gdbRD("Address").ToString)
            txtInput70Array(10).Text = Trim(gdbRD("Tel").ToString)
            txtInput70Array(11).Text = Trim(gdbRD("Fax").ToString)
            txtInput70Array(12).Text = Trim(gdbRD("Busyo").ToString)
            txtInput70Array(13).Text = Trim(gdbRD("Eigyou").ToString)
            Exit Do
        Loop
        gdbRD.Close()

        '見積書の宛先（1ヶ所目）　CSVからの宛先を先に取り込む
        gcmd.CommandText = "select * from tblMituAite"
        gdbRD = gcmd.ExecuteReader
        ' i is reused as a flag: 1 when tblMituAite has any row.
        i = IIf(gdbRD.HasRows, 1, 0)
        gdbRD.Close()
        ' The Notes import runs before RecNo 1 is read, so an addressee it creates appears on the
        ' page at once.
        If i = 0 And gIni.intEcoMode = 1 Then
            Call MultiAiteFromNotes()
        End If
        ' Only the first addressee is edited here. Later ones are only listed by cmdAite.
        gcmd.CommandText = "select * from tblMituAite WHERE RecNo=1"
        gdbRD = gcmd.ExecuteReader
        Do Until gdbRD.Read = False
            txtInput70Array(3).Text = Trim(gdbRD("Aite").ToString)
            txtInput70Array(4).Text = Trim(gdbRD("Siten").ToString)
            txtInput70Array(5).Text = Trim(gdbRD("Tan").ToString)
            Exit Do
        Loop
        gdbRD.Close()

        ' Docked to Fill and brought to the front, the panel covers the main page. Visible = True
        ' makes ProcessPageOutBukken, ChangePhase and cmdKenzai work on the detail page.
        With picPageBukken70
            .TabStop = True
            .BringToFront()
            .Dock = System.Windows.Forms.DockStyle.Fill
            .Visible = True
        End With
        txtInput70Array(1).Focus()

        ProcessPageInBukken70 = True
    End Function

    ''' <summary>
    ''' Checks the required choices (※) and writes the main page to tblBukken and tblBukken3, then
    ''' hands the project values to L_W. Returns False, with a message, when a choice is missing.
    ''' </summary>
    Public Function UpdateBukkenData() As Boolean
        Dim i, intFloor, intLocation, intKenzai As Short
        Dim blnRet As Boolean
        Dim strMsg As String

        UpdateBukkenData = False

        '必須入力チェック
        intFloor = 0
        ' Position 0 is not scanned, so the dummy floor counts as missing. For example, floor 3
        ' with location 5 gives intFloor 3 and intLocation 5.
        For i = 1 To 5
            If optFloorArray(i).Checked Then intFloor = i
        Next
        ' 9 and -1 are the "nothing chosen" markers tested below.
        intLocation = 9
        For i = 0 To 7
            If optLocation(i).Checked Then intLocation = i
        Next
        intKenzai = -1
        For i = 0 To 1
            If optKenzai(i).Checked Then intKenzai = i
        Next
        strMsg = ""
        If optPowerSourceArray(0).Checked = False And optPowerSourceArray(1).Checked = False Then strMsg = strMsg & "　電源" & vbCrLf
        If intFloor = 0 Then strMsg = strMsg & "　物件の階数" & vbCrLf
        If intLocation = 9 Then strMsg = strMsg & "　地域" & vbCrLf
        If intKenzai = -1 Then strMsg = strMsg & "　天井裏の使用建材" & vbCrLf
        ' All missing items are listed in one message, and nothing is written until they are
        ' chosen.
        If strMsg <> "" Then
            MsgBox("次の必須項目を選択して下さい。" & vbCrLf & strMsg, MsgBoxStyle.Exclamation, "物件情報")
            Exit Function
        End If

        ' The edit date becomes today's date on each successful save.
        txtDate.Text = Format(Now, "yyyy/MM/dd")

        ' An empty table first gets a RecNo 1 row, because the update below has no WHERE clause
        ' and would otherwise change nothing.
        gcmd.CommandText = "select * from tblBukken"
        gdbRD = gcmd.ExecuteReader
        blnRet = gdbRD.HasRows
        gdbRD.Close()
        If blnRet = False Then
            gcmd.Parameters.Clear()
            gcmd.CommandText = "INSERT INTO tblBukken (RecNo) VALUES (1)"
            gcmd.ExecuteNonQuery()
        End If

        gcmd.Parameters.Clear()
        ' The placeholders are positional "?", so the AddWithValue calls must stay in the same
        ' order as the columns in this statement.
        gcmd.CommandText = "UPDATE tblBukken SET KanriNo=?, Person=?, Kenmei=?, EditDate=?, PowerSourceCode=?, Floor=?," & _
                           " LocationCodeNew=?, KenzaiCode=?, Kenzai4=?, DuctHinSw=?, RoofMin=?, RoofMax=?, KenzaiNote=?"
        gcmd.Parameters.AddWithValue("@KanriNo", L_W.KanriNo)
        gcmd.Parameters.AddWithValue("@Person", Trim(txtInputArray(0).Text))
        gcmd.Parameters.AddWithValue("@Kenmei", RTrim(txtInputArray(1).Text))
        gcmd.Parameters.AddWithValue("@EditDate", txtDate.Text)
        gcmd.Parameters.AddWithValue("@PowerSourceCode", IIf(optPowerSourceArray(1).Checked, 1, 0))
        gcmd.Parameters.AddWithValue("@Floor", intFloor)
        gcmd.Parameters.AddWithValue("@LocationCodeNew", intLocation)
        gcmd.Parameters.AddWithValue("@KenzaiCode", intKenzai)
        gcmd.Parameters.AddWithValue("@Kenzai4", IIf(chkKenzai.Checked, 1, 0))
        gcmd.Parameters.AddWithValue("@DuctHinSw", IIf(chkDuctHinSw.Checked, 1, 0))
        gcmd.Parameters.AddWithValue("@RoofMin", mintRoofMin)
        gcmd.Parameters.AddWithValue("@RoofMax", mintRoofMax)
        gcmd.Parameters.AddWithValue("@KenzaiNote", Trim(lblKenzai.Text))
        gcmd.ExecuteNonQuery()
        gcmd.Parameters.Clear()
        ' After the save, no duct product change is pending.
        mintDuctSwChg = 0

        gcmd.CommandText = "select * from tblBukken3"
        gdbRD = gcmd.ExecuteReader
        blnRet = gdbRD.HasRows
        gdbRD.Close()
        If blnRet = False Then
            gcmd.CommandText = "INSERT INTO tblBukken3 (RecNo) VALUES (1)"
            gcmd.ExecuteNonQuery()
        End If
        ' Parameters were cleared after the tblBukken update, so only these four are bound.
        gcmd.CommandText = "UPDATE tblBukken3 SET ken_Comment=?, ken_Memo=?, WebHouse_N1=?, WebHouse_N2=? WHERE RecNo=1"
        gcmd.Parameters.AddWithValue("@ken_Comment", Trim(txtInputArray(3).Text))
        gcmd.Parameters.AddWithValue("@ken_Memo", txtInputArray(4).Text)
        gcmd.Parameters.AddWithValue("@WebHouse_N1", Trim(txtInputArray(5).Text))
        gcmd.Parameters.AddWithValue("@WebHouse_N2", Trim(txtInputArray(6).Text))
        gcmd.ExecuteNonQuery()
        gcmd.Parameters.Clear()

        '後続フェーズへの引継ぎ
        L_W.Kenmei = Trim(txtInputArray(1).Text)
        L_W.Hz = IIf(optPowerSourceArray(1).Checked, 60, 50)
        L_W.Location = intLocation
        L_W.Kenzai = intKenzai

        UpdateBukkenData = True
    End Function

    ''' <summary>
    ''' Copies the detail page's shared values to the main page, saves them with UpdateBukkenData,
    ''' then writes the requester (tblBukken) and the first estimate addressee (tblMituAite RecNo 1).
    ''' </summary>
    Public Function UpdateBukkenData70() As Boolean
        Dim i As Short
        Dim blnRet As Boolean

        UpdateBukkenData70 = False

        ' The detail values are copied into the main-page controls so that UpdateBukkenData checks
        ' and writes them. lblKenzai is not copied because cmdKenzai already sets both labels.
        txtInputArray(0).Text = txtInput70Array(1).Text
        txtInputArray(1).Text = txtInput70Array(2).Text
        For i = 0 To 1
            optPowerSourceArray(i).Checked = optPowerSource70Array(i).Checked
            optKenzai(i).Checked = optKenzai70(i).Checked
        Next
        For i = 0 To 5
            optFloorArray(i).Checked = optFloor70Array(i).Checked
        Next
        For i = 0 To 7
            optLocation(i).Checked = optLocation70(i).Checked
        Next
        chkKenzai.Checked = chkKenzai70.Checked

        ' When a required choice is missing, nothing more is written. The main-page controls
        ' already hold the copied values.
        If UpdateBukkenData() = False Then Exit Function
        ' Shows the edit date that the save has just set.
        txtInput70Array(0).Text = txtDate.Text

        gcmd.Parameters.Clear()
        ' No WHERE clause, so every tblBukken row is changed. UpdateBukkenData has already made
        ' sure a row exists.
        gcmd.CommandText = "UPDATE tblBukken SET Sesyu=?, Siten=?, Tantou=?, Address=?, Tel=?, Fax=?, Busyo=?, Eigyou=?"
        gcmd.Parameters.AddWithValue("@Sesyu", Trim(txtInput70Array(6).Text))
        gcmd.Parameters.AddWithValue("@Siten", Trim(txtInput70Array(7).Text))
        gcmd.Parameters.AddWithValue("@Tantou", Trim(txtInput70Array(8).Text))
        gcmd.Parameters.AddWithValue("@Address", Trim(txtInput70Array(9).Text))
        gcmd.Parameters.AddWithValue("@Tel", Trim(txtInput70Array(10).Text))
        gcmd.Parameters.AddWithValue("@Fax", Trim(txtInput70Array(11).Text))
        gcmd.Parameters.AddWithValue("@Busyo", Trim(txtInput70Array(12).Text))
        gcmd.Parameters.AddWithValue("@Eigyou", Trim(txtInput70Array(13).Text))
        gcmd.ExecuteNonQuery()
        gcmd.Parameters.Clear()

        gcmd.CommandText = "select * from tblMituAite WHERE RecNo=1"
        gdbRD = gcmd.ExecuteReader
        blnRet = gdbRD.HasRows
        gdbRD.Close()
        ' A missing first addressee is created with OutSw 1 before its fields are updated.
        If blnRet = False Then
            gcmd.CommandText = "INSERT INTO tblMituAite (RecNo, OutSw) VALUES (1, 1)"
            gcmd.ExecuteNonQuery()
        End If
        gcmd.CommandText = "UPDATE tblMituAite SET Aite=?, Siten=?, Tan=? WHERE RecNo=1"
        gcmd.Parameters.AddWithValue("@Aite", Trim(txtInput70Array(3).Text))
        gcmd.Parameters.AddWithValue("@Siten", Trim(txtInput70Array(4).Text))
        gcmd.Parameters.AddWithValue("@Tan", Trim(txtInput70Array(5).Text))
        gcmd.ExecuteNonQuery()
        gcmd.Parameters.Clear()

        UpdateBukkenData70 = True
    End Function

    '------------------''
    '画面JUMP          ''
    '------------------''
    Private Sub tlsMenuBtn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsMenuBtn1.Click, tlsMenuBtn2.Click, tlsMenuBtn3.Click, tlsMenuBtn4.Click, tlsMenuBtn5.Click, tlsMenuBtn6.Click, tlsMenuBtn7.Click, tlsMenuBtn8.Click, tlsMenuBtn51.Click, tlsMenuBtn52.Click, tlsMenuBtn53.Click
        Dim intPhaseNo As Integer

        ' Maps the button to a phase. For example, tlsMenuBtn5 goes to phase 7 when PlanNo is 30
        ' and to phase 9 when it is 80. An unmatched name leaves 0.
        Select Case sender.name
            Case "tlsMenuBtn1"
                intPhaseNo = 1
            Case "tlsMenuBtn2"
                intPhaseNo = 3
            Case "tlsMenuBtn3"
                intPhaseNo = 4
            Case "tlsMenuBtn4"
                intPhaseNo = 6
            Case "tlsMenuBtn5"
                If L_W.PlanNo < 50 Then
                    intPhaseNo = 7
                Else
                    intPhaseNo = 9
                End If
            Case "tlsMenuBtn51"
                intPhaseNo = 9
            Case "tlsMenuBtn52"
                intPhaseNo = 10
            Case "tlsMenuBtn53"
                intPhaseNo = 11
            Case "tlsMenuBtn6"
                intPhaseNo = 12
            Case "tlsMenuBtn7"
                intPhaseNo = 13
            Case "tlsMenuBtn8"
                intPhaseNo = 14
        End Select
        'jump先に同じ
        If L_W.PhaseNo = intPhaseNo Then
            MsgBox("同一画面です。", MsgBoxStyle.Exclamation, "画面JUMP")
            Exit Sub
        End If
        ' A phase whose gtblPhaseFlg entry is 8 is skipped, with no message.
        If gtblPhaseFlg(intPhaseNo) = 8 Then
            Exit Sub
        End If
        '現在のフェーズを終了する
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' The page is saved first. A failed save, or a refused duct-system switch, keeps the user
        ' on this screen.
        If ProcessPageOutBukken() = False Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default

        ' On success the form closes. On failure PhaseNo goes back to 3 and the work database is
        ' reopened, as in ChangePhase.
        L_W.PhaseNo = intPhaseNo
        If LinkExe() = True Then
            Call Close()
        Else
            L_W.PhaseNo = 3
            Call OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
        End If
    End Sub

    '------------------''
    'CSVデータ再読込    ''
    '------------------''
    Private Sub cmdNots_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNots.Click
        Dim strFileName As String
        Dim strName As String
        Dim intUTF8 As Short

        ' A re-read needs the Notes read folder from the settings.
        If Trim(gMesc.strEcoIn) = "" Then
            MsgBox("Notes物件情報読込先が設定されていません。" & vbCrLf & _
                   "補助機能－環境設定で「Notes物件情報読込先」を設定して下さい。", _
                   MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Exit Sub
        End If

        ' The same file rule as the new-plan dialog: kenki2_ (UTF-8) or kenki_ followed by the
        ' management number.
        strFileName = ""
        intUTF8 = 0
        If My.Computer.FileSystem.DirectoryExists(gMesc.strEcoIn) Then
            For Each strName In IO.Directory.GetFiles(gMesc.strEcoIn)
                strName = IO.Path.GetFileName(strName)
                ' The start index 6 requires the number at or after the sixth character. For
                ' example, it sits at 6 in "kenki_A1.csv" and at 7 in "kenki2_A1.csv". The first
                ' match in GetFiles order is used.
                If strName.ToLower.IndexOf(Trim(L_W.KanriNo).ToLower, 6) > 0 Then
                    If strName.ToLower.StartsWith("kenki2_") Then
                        strFileName = gMesc.strEcoIn & "\" & strName
                        intUTF8 = 1
                        Exit For
                    ElseIf strName.ToLower.StartsWith("kenki_") Then
                        strFileName = gMesc.strEcoIn & "\" & strName
                        intUTF8 = 0
                        Exit For
                    End If
                End If
            Next
        End If
        If strFileName = "" Then
            MsgBox("管理No「" & L_W.KanriNo & "」のCSVデータが見つかりません。", MsgBoxStyle.Exclamation, "CSVデータ再読込")
            Exit Sub
        End If
        ' DefaultButton2 makes No the default, so pressing Enter cancels the re-read.
        If MsgBox("CSVデータを再読込します。" & vbCrLf & IO.Path.GetFileName(strFileName) & vbCrLf & "よろしいですか？", _
                  MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "CSVデータ再読込") = MsgBoxResult.No Then
            Exit Sub
        End If

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Call GetNots(strFileName, L_W.KanriNo, intUTF8)
        'GetNots は物件DBを閉じる
        Call OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
        ' The reload refreshes the page fields. The design-method choice and mintHz_Start keep
        ' their first-load values.
        Call ProcessPageInBukken()
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    '------------------''
    '記載文章変更      ''
    '------------------''
    Private Sub cmdKenzai_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKenzai.Click, cmdKenzai70.Click
        Dim strNote As String

        ' The note is taken from whichever page is showing. When it is empty, a default sentence
        ' is offered.
        strNote = Trim(lblKenzai.Text)
        If picPageBukken70.Visible = True Then strNote = Trim(lblKenzai70.Text)
        If strNote = "" Then strNote = "Ｆ☆☆☆以上の建材を使用"

        strNote = Trim(InputBox("天井裏の使用建材の記載文章を入力して下さい。", "記載文章変更", strNote))
        ' A blank answer, including Cancel, leaves the note unchanged.
        If strNote = "" Then Exit Sub

        gcmd.Parameters.Clear()
        ' Written straight to every tblBukken row, separately from the page save. Both labels are
        ' updated so the two pages agree.
        gcmd.CommandText = "UPDATE tblBukken SET KenzaiNote=?"
        gcmd.Parameters.AddWithValue("@KenzaiNote", strNote)
        gcmd.ExecuteNonQuery()
        gcmd.Parameters.Clear()
        lblKenzai.Text = strNote
        lblKenzai70.Text = strNote
    End Sub

    Private Sub optKenzai_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optKenzai_0.CheckedChanged, optKenzai_1.CheckedChanged, optKenzai70_0.CheckedChanged, optKenzai70_1.CheckedChanged
        '記載文章は Ｆ☆☆☆以上 の時に使う
        cmdKenzai.Enabled = optKenzai_1.Checked
        lblKenzai.Enabled = optKenzai_1.Checked
        cmdKenzai70.Enabled = optKenzai70_1.Checked
        lblKenzai70.Enabled = optKenzai70_1.Checked
    End Sub

    '------------------''
    '2ヶ所目以降の宛先  ''
    '------------------''
    Private Sub cmdAite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAite.Click
        Dim strMsg As String

        strMsg = ""
        ' Lists addressees 2 and up in RecNo order, one line each, such as "2ヶ所目： " followed by
        ' the name, branch and person.
        gcmd.CommandText = "select * from tblMituAite WHERE RecNo>1 Order by RecNo"
        gdbRD = gcmd.ExecuteReader
        Do Until gdbRD.Read = False
            strMsg = strMsg & gdbRD("RecNo").ToString & "ヶ所目： " & Trim(gdbRD("Aite").ToString) & "　" & _
                     Trim(gdbRD("Siten").ToString) & "　" & Trim(gdbRD("Tan").ToString) & vbCrLf
        Loop
        gdbRD.Close()
        If strMsg = "" Then strMsg = "2ヶ所目以降の宛先はありません。"
        MsgBox(strMsg, MsgBoxStyle.Information, "見積書の宛先")
    End Sub

    '------------------''
    'ダクト品番設定    ''
    '------------------''
    Private Sub chkDuctHinSw_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDuctHinSw.CheckedChanged
        ' Marks an unsaved change. The flag is cleared by a load, by UpdateBukkenData and by
        ' cmdDuctHin.
        mintDuctSwChg = 1
    End Sub

    Private Sub cmdDuctHin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDuctHin.Click
        ' Saves only the DuctHinSw column, without the checks or the other fields of a page save.
        gcmd.Parameters.Clear()
        gcmd.CommandText = "UPDATE tblBukken SET DuctHinSw=?"
        gcmd.Parameters.AddWithValue("@DuctHinSw", IIf(chkDuctHinSw.Checked, 1, 0))
        gcmd.ExecuteNonQuery()
        gcmd.Parameters.Clear()
        mintDuctSwChg = 0
        MsgBox("ダクト品番の設定を保存しました。", MsgBoxStyle.Information, "ダクト品番設定")
    End Sub
End Class
