Option Strict Off
Option Explicit On

Partial Public Class frmUnitSetKabe

    ''' <summary>
    ''' The rooms a wall unit of row intRow (grid intGrid: 0 flexKabe, 1 flexKabeY) may be set to:
    ''' 個別 rooms when strKobetu is 個別, else those of its area (mintAreaNo), names in lstRoomNew and
    ''' IDs in step in lstRoomIDNew.
    ''' </summary>
    Private Sub Room_Set(ByVal strKobetu As String, ByVal intRow As Short, ByVal intGrid As Short)
        Dim cboWork As New System.Windows.Forms.ComboBox
        Dim i As Short
        SetRoomCombo(cboWork, lstRoomIDNew, IIf(strKobetu = "個別", 1, 0), mintAreaNo, "")
        lstRoomNew.Items.Clear()
        For i = 0 To cboWork.Items.Count - 1
            lstRoomNew.Items.Add(cboWork.Items.Item(i))
        Next i
        cboWork.Dispose()
    End Sub

    Private Sub frmUnitSetKabe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MintStartFlg = 0
        Call InitiailizeControl()
    End Sub

    ''' <summary>The room names are set once, on the first activation.</summary>
    Private Sub frmUnitSetKabe_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        If MintStartFlg = 1 Then Exit Sub
        MintStartFlg = 1
        Call RoomNameSet()
        Call SetKabeDisp()
    End Sub

    ''' <summary>Clears the read modes that the part choice used while the dialog was open.</summary>
    Private Sub frmUnitSetKabe_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmMain.mintHoodReadMode = 0
        frmMain.mintHoodReadModeAll = 0
        frmMain.mintHoodReadDuct = 0
        frmMain.mintHoodReadInOut = 0
    End Sub

    ''' <summary>
    ''' 機器の種類: パイプファン等 (optMode_0) lists the wall units in flexKabe with the hood button 一括変更; 産業有圧扇・一般扇・屋上扇
    ''' (optMode_1) lists them in flexKabeY, which InitiailizeControl put in flexKabe's place, with 部材変更 in the hood button's place.
    ''' </summary>
    Private Sub optMode_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMode_0.CheckedChanged, optMode_1.CheckedChanged
        flexKabe.Visible = optMode_0.Checked
        cmdHoodAll.Visible = optMode_0.Checked
        flexKabeY.Visible = optMode_1.Checked
        cmdBuzai.Visible = optMode_1.Checked
    End Sub

    ''' <summary>
    ''' The plan's wall units (IsKabeFan) one row each, with the columns OK and UpdateUnitData read: パイプファン等 in flexKabe
    ''' (part ID and number, its hood, 個別/共用, floor, room, area, apply, switch), 産業有圧扇 (IsYuuatuSangyou 1) in flexKabeY;
    ''' the part row's stored columns UpdateUnitData writes back are read from it, so an unedited row is written back as it was.
    ''' </summary>
    Private Sub SetKabeDisp()
        Dim i As Integer
        Dim r As Integer
        Dim b As Integer
        Dim k As Integer
        Dim intKikiFlg As Integer
        Dim intBuzaiID As Short
        Dim strHinban As String
        With frmMain.flexSystem
            For i = 1 To .Rows.Count - 1
                intKikiFlg = CLngSafty(CStr(.Item(i, HontaiIndex.KikiFlg_N) & ""))
                If IsKabeFan(intKikiFlg) = 0 Then Continue For
                ' A unit's local use (the copy of its row that the plan loader puts below it): UpdateUnitData writes it with its unit.
                If Trim(CStr(.Item(i, HontaiIndex.Syu) & "")) = "*局所" Then Continue For
                intBuzaiID = CIntSafty(CStr(.Item(i, HontaiIndex.BuzaiID) & ""))
                strHinban = Trim(CStr(.Item(i, HontaiIndex.ProductNo) & ""))
                b = frmMain.flexBuzai.FindRow(CStr(intBuzaiID), 1, BuzaiIndex.BuzaiID, False, True, False)
                If b < 1 Then Continue For
                If IsYuuatuSangyou(intKikiFlg) = 1 Then
                    flexKabeY.Rows.Add()
                    r = flexKabeY.Rows.Count - 1
                    flexKabeY.Item(r, KabeIndexY.Flg) = 1
                    flexKabeY.Item(r, KabeIndexY.ID) = intBuzaiID
                    flexKabeY.Item(r, KabeIndexY.HooID) = intBuzaiID
                    flexKabeY.Item(r, KabeIndexY.HoodY) = 0
                    flexKabeY.Item(r, KabeIndexY.Hinban) = strHinban
                    flexKabeY.Item(r, 10) = Trim(CStr(.Item(i, HontaiIndex.Syu) & ""))
                    flexKabeY.Item(r, KabeIndexY.Floor) = frmMain.flexBuzai.Item(b, BuzaiIndex.FloorName)
                    flexKabeY.Item(r, 12) = Trim(CStr(.Item(i, HontaiIndex.RoomName) & ""))
                    flexKabeY.Item(r, 22) = CIntSafty(CStr(.Item(i, HontaiIndex.AreaNo) & ""))
                    flexKabeY.Item(r, KabeIndexY.ApplyKbn) = .Item(i, HontaiIndex.ApplyKbn)
                    flexKabeY.Item(r, KabeIndexY.SW_F) = getSWHinban_INI(GetMainPN(strHinban))
                    flexKabeY.Item(r, KabeIndexY.SW_Text) = Trim(CStr(frmMain.flexBuzai.Item(b, BuzaiIndex.SWHinban) & ""))
                    If flexKabeY.Item(r, KabeIndexY.SW_Text) = "" Then flexKabeY.Item(r, KabeIndexY.SW_Text) = flexKabeY.Item(r, KabeIndexY.SW_F)
                    flexKabeY.Item(r, KabeIndexY.YoyakuID) = frmMain.flexBuzai.Item(b, BuzaiIndex.ZumenBuzai1YoyakuNo)
                    flexKabeY.Item(r, KabeIndexY.Buzai) = frmMain.flexBuzai.Item(b, BuzaiIndex.ZumenBuzai2)
                    flexKabeY.Item(r, KabeIndexY.StartX) = frmMain.flexBuzai.Item(b, BuzaiIndex.ZumenStartX)
                    flexKabeY.Item(r, KabeIndexY.StartY) = frmMain.flexBuzai.Item(b, BuzaiIndex.ZumenStartY)
                    Continue For
                End If
                flexKabe.Rows.Add()
                r = flexKabe.Rows.Count - 1
                flexKabe.Item(r, KabeIndex.HooMD) = 0
                flexKabe.Item(r, KabeIndex.ID) = intBuzaiID
                flexKabe.Item(r, KabeIndex.Ducting) = strHinban
                flexKabe.Item(r, KabeIndex.HooPN) = strHinban
                flexKabe.Item(r, KabeIndex.HooPN_Buzai) = .Item(i, SystemIndex.HooPN)
                flexKabe.Item(r, 5) = Trim(CStr(.Item(i, HontaiIndex.Syu) & ""))
                flexKabe.Item(r, KabeIndex.Floor) = frmMain.flexBuzai.Item(b, BuzaiIndex.FloorName)
                flexKabe.Item(r, 7) = Trim(CStr(.Item(i, HontaiIndex.RoomName) & ""))
                flexKabe.Item(r, 17) = CIntSafty(CStr(.Item(i, HontaiIndex.AreaNo) & ""))
                flexKabe.Item(r, KabeIndex.ApplyKbn) = .Item(i, HontaiIndex.ApplyKbn)
                flexKabe.Item(r, KabeIndex.SW_F) = getSWHinban_INI(GetMainPN(strHinban))
                flexKabe.Item(r, KabeIndex.SW_Text) = Trim(CStr(frmMain.flexBuzai.Item(b, BuzaiIndex.SWHinban) & ""))
                If flexKabe.Item(r, KabeIndex.SW_Text) = "" Then flexKabe.Item(r, KabeIndex.SW_Text) = flexKabe.Item(r, KabeIndex.SW_F)
                flexKabe.Item(r, KabeIndex.YoyakuID) = frmMain.flexBuzai.Item(b, BuzaiIndex.ZumenBuzai1YoyakuNo)
                flexKabe.Item(r, KabeIndex.Buzai) = frmMain.flexBuzai.Item(b, BuzaiIndex.ZumenBuzai2)
                flexKabe.Item(r, KabeIndex.StartX) = frmMain.flexBuzai.Item(b, BuzaiIndex.ZumenStartX)
                flexKabe.Item(r, KabeIndex.StartY) = frmMain.flexBuzai.Item(b, BuzaiIndex.ZumenStartY)
                ' The unit's hood (its H, F or E part): part ID and number; HoodY 0 writes the number back to that part.
                flexKabe.Item(r, KabeIndex.HoodY) = 0
                For k = 1 To frmMain.flexBuzai.Rows.Count - 1
                    If CStr(frmMain.flexBuzai.Item(k, BuzaiIndex.HontID) & "") <> CStr(.Item(i, HontaiIndex.HontID) & "") Then Continue For
                    Select Case Trim(CStr(frmMain.flexBuzai.Item(k, BuzaiIndex.Kigou) & ""))
                        Case "H", "F", "E"
                            flexKabe.Item(r, KabeIndex.HooID) = frmMain.flexBuzai.Item(k, BuzaiIndex.BuzaiID)
                            flexKabe.Item(r, KabeIndex.Hinban) = Trim(CStr(frmMain.flexBuzai.Item(k, BuzaiIndex.Hinban) & ""))
                            flexKabe.Item(r, KabeIndex.HoodName) = flexKabe.Item(r, KabeIndex.Hinban)
                            Exit For
                    End Select
                Next k
            Next i
        End With
    End Sub

    ''' <summary>The grid of the chosen kind: flexKabe (パイプファン等) or flexKabeY (産業有圧扇・一般扇・屋上扇).</summary>
    Private Function KabeGrid() As C1.Win.C1FlexGrid.C1FlexGrid
        If optMode_1.Checked Then Return flexKabeY
        Return flexKabe
    End Function

    ''' <summary>
    ''' 本体 一括変更 (cmdHontaiAll), 室外端末 一括変更 (cmdHoodAll), 部材変更 (cmdBuzai): a part chosen in 品番決定 on the current
    ''' row's unit (or its hood) is set on every shown row; OK writes it to the plan (UpdateUnitData: HooMD 1, HoodY 0).
    ''' </summary>
    Private Sub cmdHontaiAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHontaiAll.Click, cmdHoodAll.Click, cmdBuzai.Click
        Dim flexWork As C1.Win.C1FlexGrid.C1FlexGrid = KabeGrid()
        Dim intCol As Integer
        Dim i As Integer
        If flexWork.Rows.Count < 2 Then Exit Sub
        If flexWork.Row < 1 Then flexWork.Row = 1
        If sender Is cmdHoodAll Then
            frmMain.mintHoodReadModeAll = 1
            intCol = KabeIndex.Hinban
            ZukeiSelectMode(CIntSafty(CStr(flexWork.Item(flexWork.Row, KabeIndex.HooID) & "")))
            ' 品番決定 lists the hoods of the unit's side, E (in/out 1, 3) or F, as the unit's own dialog hands them (frmPropD).
            Select Case GetInOut(GetKikiFlg_N(CStr(flexWork.Item(flexWork.Row, KabeIndex.HooPN) & "")))
                Case 1, 3 : mstrGFKigou = "E"
                Case Else : mstrGFKigou = "F"
            End Select
            mintGFKikiType = 999
        ElseIf flexWork Is flexKabeY Then
            intCol = KabeIndexY.Hinban
            ZukeiSelectMode(CIntSafty(CStr(flexWork.Item(flexWork.Row, KabeIndexY.HooID) & "")))
        Else
            intCol = KabeIndex.HooPN
            ZukeiSelectMode(CIntSafty(CStr(flexWork.Item(flexWork.Row, KabeIndex.ID) & "")))
        End If
        Dim dlgResult As System.Windows.Forms.DialogResult = frmHinSelect.ShowDialog(Me)
        mstrGFKigou = ""
        mintGFKikiType = 0
        If dlgResult <> System.Windows.Forms.DialogResult.OK Then
            frmHinSelect.Dispose()
            Exit Sub
        End If
        For i = 1 To flexWork.Rows.Count - 1
            If flexWork.Rows(i).Visible Then
                flexWork.Item(i, intCol) = frmHinSelect.MstrHinban
                If flexWork Is flexKabe Then flexWork.Item(i, KabeIndex.HooMD) = 1
            End If
        Next i
        frmHinSelect.Dispose()
    End Sub

    ''' <summary>SW有無チェック 全てはずす (cmdSW_0) / 全てつける (cmdSW_1): every shown row's switch cleared or set to the unit's own.</summary>
    Private Sub cmdSW_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSW_0.Click, cmdSW_1.Click
        Dim i As Integer
        For i = 1 To flexKabe.Rows.Count - 1
            If flexKabe.Rows(i).Visible Then flexKabe.Item(i, KabeIndex.SW_Text) = IIf(sender Is cmdSW_1, flexKabe.Item(i, KabeIndex.SW_F), "")
        Next i
    End Sub

    ''' <summary>システムリスト送り: the main screen's box follows this one.</summary>
    Private Sub chkKikiListPes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKikiListPes.CheckedChanged
        frmMain.chkKikiListPes.Checked = chkKikiListPes.Checked
    End Sub

    ''' <summary>品番絞込み: only the rows with the current row's part number are shown (and set by 一括変更); 絞込み解除 shows all.</summary>
    Private Sub cmdKensaku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKensaku.Click, cmdKaizyo.Click
        Dim flexWork As C1.Win.C1FlexGrid.C1FlexGrid = KabeGrid()
        Dim intCol As Integer = IIf(flexWork Is flexKabeY, KabeIndexY.Hinban, KabeIndex.HooPN)
        Dim strHinban As String = ""
        Dim i As Integer
        If flexWork.Row >= 1 Then strHinban = CStr(flexWork.Item(flexWork.Row, intCol) & "")
        For i = 1 To flexWork.Rows.Count - 1
            flexWork.Rows(i).Visible = (sender Is cmdKaizyo Or flexWork.Rows.Count < 2 Or CStr(flexWork.Item(i, intCol) & "") = strHinban)
        Next i
    End Sub

    ''' <summary>A row clicked: its unit is picked on the plan; 個別/共用, floor and room (columns 5-7, flexKabeY 10-12) are edited.</summary>
    Private Sub flexKabe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexKabe.Click, flexKabeY.Click
        Dim intCol As Integer = sender.Col - IIf(sender Is flexKabeY, 5, 0)
        If sender.Row < 1 Then Exit Sub
        ZukeiSelectMode(CIntSafty(CStr(sender(sender.Row, IIf(sender Is flexKabeY, KabeIndexY.ID, KabeIndex.ID)) & "")))
        If intCol >= 5 And intCol <= 7 Then sender.StartEditing()
    End Sub

    ''' <summary>The room column offers the rooms of the row's area (Room_Set), as OK looks the room ID up.</summary>
    Private Sub flexKabe_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexKabe.BeforeEdit, flexKabeY.BeforeEdit
        Dim intOff As Integer = IIf(sender Is flexKabeY, 5, 0)
        Dim i As Integer
        Dim strList As String = ""
        If e.Row < 1 Or e.Col <> 7 + intOff Then Exit Sub
        mintAreaNo = CIntSafty(CStr(sender(e.Row, 17 + intOff) & ""))
        Call Room_Set(CStr(sender(e.Row, 6 + intOff) & ""), e.Row, IIf(intOff = 0, 0, 1))
        For i = 0 To lstRoomNew.Items.Count - 1
            strList = strList & IIf(i = 0, "", "|") & lstRoomNew.Items(i)
        Next i
        sender.Cols(e.Col).ComboList = strList
    End Sub

    ''' <summary>個別/共用 changed: 共用N sets the row's area N.</summary>
    Private Sub flexKabe_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexKabe.AfterEdit, flexKabeY.AfterEdit
        Dim intOff As Integer = IIf(sender Is flexKabeY, 5, 0)
        Dim strKobetu As String
        If e.Row < 1 Or e.Col <> 5 + intOff Then Exit Sub
        strKobetu = CStr(sender(e.Row, e.Col) & "")
        If strKobetu.StartsWith("共用") Then sender(e.Row, 17 + intOff) = CIntSafty(strKobetu.Substring(2))
    End Sub

    ''' <summary>
    ''' 機種選択: the rows of the chosen kind (系統区分, column 5 / flexKabeY 10: 常時 = 個別/共用N, 局所, 循環); 常時/局所/循環 shows all.
    ''' </summary>
    Private Sub cboSyuSet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSyuSet.SelectedIndexChanged
        Dim flexWork As C1.Win.C1FlexGrid.C1FlexGrid
        Dim strSyu As String
        Dim i As Integer
        mintNowSyuSet = cboSyuSet.SelectedIndex
        For Each flexWork In New C1.Win.C1FlexGrid.C1FlexGrid() {flexKabe, flexKabeY}
            For i = 1 To flexWork.Rows.Count - 1
                strSyu = CStr(flexWork(i, IIf(flexWork Is flexKabeY, 10, 5)) & "")
                Select Case mintNowSyuSet
                    Case 1
                        flexWork.Rows(i).Visible = (strSyu = "個別" Or strSyu.StartsWith("共用"))
                    Case 2
                        flexWork.Rows(i).Visible = (strSyu = "局所")
                    Case 3
                        flexWork.Rows(i).Visible = (strSyu = "循環")
                    Case Else
                        flexWork.Rows(i).Visible = True
                End Select
            Next i
        Next
    End Sub

    Private Sub flexKabe_ComboCloseUp(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexKabe.ComboCloseUp, flexKabeY.ComboCloseUp

    End Sub

    ''' <summary>Column 0 double-clicked: as frmUnitSet's flexGril_DoubleClick (the unit picked, the dialog closed for its 情報ウィンドウ).</summary>
    Private Sub flexKabe_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexKabe.DoubleClick, flexKabeY.DoubleClick
        Dim strErrMsg As String
        If sender.Col <> 0 Or sender.Row < 1 Then Exit Sub
        strErrMsg = "情報ウィンドウを表示するには この画面を閉じる必要があります。" & vbCrLf & "情報ウィンドウを表示しますか？"
        If MsgBox(strErrMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "情報ウィンドウの表示") = vbNo Then Exit Sub
        ZukeiSelectMode(CIntSafty(CStr(sender(sender.Row, IIf(sender Is flexKabeY, KabeIndexY.ID, KabeIndex.ID)) & "")))
        mintZyouhou = 1
        Close()
    End Sub

End Class
