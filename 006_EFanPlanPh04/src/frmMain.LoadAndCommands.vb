' Starts the equipment page and handles its buttons. Load sets the working folder, the mode flags,
' the control arrays and the grid shapes and captions, then tags the form so that only the first
' Activated does the heavy start-up. That Activated opens the databases, reads tblPlan into L_W,
' fills flexRoom and flexSelect, runs the automatic selection if no part number is set, totals
' with CalcEffect and snapshots both grids. The handlers edit flexSelect (data from row 3) or
' flexOther (data from row 1), and most of them end with CalcEffect. The flags mintAutoStartSw and
' mintAutoSwFlg are raised around calls made by code, which skips the confirmation boxes and the
' recalculation per row.
Option Strict Off
Option Explicit On

' The start-up and the button handlers of the equipment page (機器設定, phase 7).
Partial Public Class frmMain
    ' True once the first Activated has filled the page: the option handlers the designer's
    ' Checked settings raise during InitializeComponent wait for it.
    Private mblnPageReady As Boolean = False

    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Makes the program folder the current drive and directory, so relative paths used later
        ' start from there.
        ChDrive(My.Application.Info.DirectoryPath)
        ChDir(My.Application.Info.DirectoryPath)
        '必要なモジュールのチェック
        If Not CheckExecute() Then
            ' When CheckExecute fails, the form closes and End stops the whole process.
            Me.Close()
            End
        End If
        ' Modes "119" and "3" both give eco mode with intCustomer 0, and "2" gives intCustomer 1.
        ' Any other mode leaves gIni as it was read.
        If (gMesc.MescMode = "119") Then
            gIni.intEcoMode = 1 : gIni.intCustomer = 0
        ElseIf (gMesc.MescMode = "2") Then
            gIni.intEcoMode = 1 : gIni.intCustomer = 1
        ElseIf (gMesc.MescMode = "3") Then
            gIni.intEcoMode = 1 : gIni.intCustomer = 0
        End If
        ' The order matters: optApplyKbn_CheckedChanged turns a button's position in this array
        ' into its area index, so index 0 is 全て.
        optApplyKbn = New RadioButton() {optApplyKbn_0, optApplyKbn_1, optApplyKbn_2, optApplyKbn_3, optApplyKbn_4, optApplyKbn_5, optApplyKbn_6, optApplyKbn_7}
        flexAreaCalcArea = New C1.Win.C1FlexGrid.C1FlexGrid() {flexAreaCalc, flexAreaCalc_1, flexAreaCalc_2, flexAreaCalc_3, flexAreaCalc_4, flexAreaCalc_5, flexAreaCalc_6}
        lblTitle1 = New Label() {lblTitle1_0, lblTitle1_1, lblTitle1_2, lblTitle1_3, lblTitle1_4, lblTitle1_5}
        lblTitle2 = New Label() {lblTitle2_0, lblTitle2_1, lblTitle2_2, lblTitle2_3, lblTitle2_4, lblTitle2_5}
        lblTitle3 = New Label() {lblTitle3_0, lblTitle3_1, lblTitle3_2, lblTitle3_3, lblTitle3_4, lblTitle3_5}
        lblTitle4 = New Label() {lblTitle4_0, lblTitle4_1, lblTitle4_2, lblTitle4_3, lblTitle4_4, lblTitle4_5}
        lblHantei1 = New Label() {lblHantei1_0, lblHantei1_1, lblHantei1_2, lblHantei1_3, lblHantei1_4, lblHantei1_5}
        lblHantei2 = New Label() {lblHantei2_0, lblHantei2_1, lblHantei2_2, lblHantei2_3, lblHantei2_4, lblHantei2_5}
        lblHantei3 = New Label() {lblHantei3_0, lblHantei3_1, lblHantei3_2, lblHantei3_3, lblHantei3_4, lblHantei3_5}
        ' flexSelect: 3 header rows and 58 columns (RoomIDSub in 41, select flag in 48);
        ' flexOther: 1 header row and 36 columns.
        flexSelect.Rows.Count = 3 : flexSelect.Rows.Fixed = 3 : flexSelect.Cols.Count = 58
        flexOther.Rows.Count = 1 : flexOther.Rows.Fixed = 1 : flexOther.Cols.Count = 36
        ' flexSelect's header: the column captions (row 0; 排気/有効/給気 as frmChgHinban names 16-18), and the
        ' labels of the area totals CalcEffect writes in column 7 of rows 1 and 2.
        Dim strCaption() As String = {"区分", "階", "部屋名", "部屋種別", "", "", "", "床面積(㎡)", "天井高(m)", "気積(㎥)", "", "換気回数(回/h)", "", "",
            "必要換気量(㎥/h)", "", "排気(㎥/h)", "有効(㎥/h)", "給気(㎥/h)", "判定", "換気区分", "ダクト", "品名", "品番", "台数",
            "フード品名", "屋外フード", "台数", "OEM", "スイッチ品名", "スイッチ", "台数"}
        ' The caption array holds 32 entries, so flexSelect columns 32-57 get no caption.
        For intCol As Short = 0 To UBound(strCaption)
            flexSelect(0, intCol) = strCaption(intCol)
        Next intCol
        ' Rows 1 and 2 are fixed as well, which is why every handler treats a row below 3 as a
        ' header.
        flexSelect(1, 6) = "床面積合計" : flexSelect(2, 6) = "換気対象面積"
        ' flexOther's header: the columns its readers fill (ReadRoomDataSen, 品番情報's 適用), duct mark ○ in 4, then as
        ' flexSelect's 22-31 (part, hood, OEM, switch).
        strCaption = {"階", "部屋名", "部屋種別", "", "ダクト", "品名", "品番", "台数", "フード品名", "屋外フード", "台数", "OEM", "スイッチ品名", "スイッチ", "台数"}
        ' Fifteen captions fill columns 0-14. Columns 15-35 carry hidden data that cmdKikiCls_1
        ' and cmdPlan touch.
        For intCol As Short = 0 To UBound(strCaption)
            flexOther(0, intCol) = strCaption(intCol)
        Next intCol
        ' flexRoom: the room list CalcFloor reads (columns 0-30); the area sheets: 12 rows x 11 columns.
        flexRoom.Cols.Count = 31
        ' One fixed row and one fixed column leave 11 data rows by 10 data columns on each area
        ' sheet.
        For Each flexArea As C1.Win.C1FlexGrid.C1FlexGrid In flexAreaCalcArea
            flexArea.Rows.Count = 12 : flexArea.Cols.Count = 11 : flexArea.Rows.Fixed = 1 : flexArea.Cols.Fixed = 1
        Next
        ' "Initialize" is a one-shot token. Activated clears it, so reactivating the form after
        ' any dialog does not load the page again.
        Me.Tag = "Initialize"
    End Sub

    Private Sub frmMain_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim intRow As Short
        Dim blnSelect As Boolean

        ' Activated fires every time the form regains focus, and clearing Tag first makes the rest
        ' run only once.
        If Me.Tag <> "Initialize" Then Exit Sub
        Me.Tag = ""
        If L_W.KanriNo = "" Then
            MsgBox("このﾌﾟﾛｸﾞﾗﾑは直接実行できません。" & vbCrLf & "EFanPlan.EXEから起動して下さい。")
            End
        End If
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        MenuSet(Me)
        OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
        ' Tag is already cleared and mblnPageReady stays False, so after a failed check the page
        ' is never filled and its option handlers stay idle.
        If Not Open_Check() Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        OpenMstDB()
        OpenAutoPESDB()
        OpenAutoSPDB()
        ' 7 marks this page. cmdNext_Click sets 9 or 6 and falls back to 7 when the link fails.
        L_W.PhaseNo = 7

        'プラン
        gcmd.CommandText = "SELECT * FROM tblPlan"
        gdbRD = gcmd.ExecuteReader()
        ' Only the first tblPlan row is read. With no row, the plan fields in L_W keep their
        ' earlier values.
        If gdbRD.Read() Then
            L_W.PlanNo = CIntSafty(gdbRD("PlanNo").ToString)
            L_W.PlanName = gdbRD("PlanName").ToString
            L_W.PlanGroupNo = CIntSafty(gdbRD("PlanGroupNo").ToString)
        End If
        gdbRD.Close()
        ' Runs after the plan fields are set, because DisplayPage keys its query and labels on
        ' PlanGroupNo and PlanNo.
        DisplayPage()

        ' Two entries (0 and 1) are created; cboSW_SelectionChangeCommitted writes both of them,
        ' and ShowSwitchFlg shows entry 0.
        ReDim KikiBaseFlgNew(1)
        ReadKikiBaseFlg()
        ' The two cover items must exist before ShowSwitchFlg sets SelectedIndex. Setting index 0
        ' or 1 on an empty ComboBox would throw.
        cboSWC.Items.Clear()
        cboSWC.Items.AddRange(New Object() {"なし", "あり"})
        ShowSwitchFlg()
        SetMathMethod()
        ReadRoomData(flexRoom, 0)
        CalcFloor()
        InitHanteiLabels()
        ReadRoomDataSen(flexSelect)

        ' Nothing chosen yet (every part number blank): run the automatic selection once.
        blnSelect = False
        ' Column 23 holds the part number. The `& ""` turns an empty cell into a string, and one
        ' non-blank row is enough to skip the automatic selection.
        For intRow = 3 To flexSelect.Rows.Count - 1
            If Trim(flexSelect.Item(intRow, 23) & "") <> "" Then blnSelect = True
        Next intRow
        ' Rows.Count > 3 keeps a page with no rooms from running the automatic selection on header
        ' rows alone.
        If Not blnSelect And flexSelect.Rows.Count > 3 Then
            fraMess.Visible = True
            fraMess.BringToFront()
            ' DoEvents lets fraMess paint before the long AutoHinbanNew call blocks the UI.
            Application.DoEvents()
            AutoHinbanNew()
            ' While the flag is 1, cmdSWFlg reloads the combos from the stored conditions and
            ' skips both its confirmation and its CalcEffect. Resetting it to 0 makes a later user
            ' click ask again.
            mintAutoSwFlg = 1
            Call cmdSWFlg.PerformClick()
            mintAutoSwFlg = 0
            fraMess.Visible = False
        End If
        CalcEffect()
        ' The snapshots are taken after any automatic selection, so ProcessPageOutSelect compares
        ' against the auto-filled state; cmdSave_Click takes them again after a successful save.
        flexSelectOrg = CopyGrid(flexSelect)
        flexOtherOrg = CopyGrid(flexOther)
        ' Set last, so none of the option handlers react during start-up.
        mblnPageReady = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Title and status bar as the other phases' DisplayPage (005, 007) show them, and the project's labels:
    ''' 地域 and 周波数, the plan (換気種別, プラン名, the RA/SA frame for 第一種 only, as プラン変更 restores them) and
    ''' its 仕様 (lblPtn: the group name of tblHinGroupName_ACHRate, as 007's title reads it). frmPlanSet's OK shows
    ''' the chosen plan here, so プラン変更 asks with the new plan's 仕様 and the page shows the plan taken.
    ''' </summary>
    Public Sub DisplayPage()
        ' "標準" is shown when tblHinGroupName_ACHRate has no row for the group.
        Dim strGroupName As String = "標準"
        If L_W.PlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If
        ' Only the first row is read, so the name with the lowest RecNo for the group is shown.
        gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & L_W.PlanGroupNo & " ORDER BY RecNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
        If gdbRDMstHinAuto.Read() Then strGroupName = Trim(gdbRDMstHinAuto("GroupName").ToString())
        gdbRDMstHinAuto.Close()

        Me.Text = "V-upⅢ いい換気プラン - 機器設定 - (" & L_W.KanriNo & ")"
        If Trim(L_W.Kenmei) <> "" Then Me.Text = Me.Text & " - " & L_W.Kenmei
        If gIni.intEcoMode = 1 Then Me.Text = Me.Text & " - " & L_W.Hz & "Hz - " & strGroupName
        stbMain.Items(0).Text = "【機器設定】　部屋ごとに機器を設定します。"

        ' Location 0-7 is shown as 1-8; for example, 5 gives "6地域". Any other value leaves the
        ' label blank.
        lblStatic6_13.Text = IIf(L_W.Location >= 0 And L_W.Location <= 7, CStr(L_W.Location + 1) & "地域", "")
        lblStatic6_12.Text = L_W.Hz & "Hz"
        lblStatic6_21.Text = L_W.PlanName
        lblPtn.Text = strGroupName
        ' The tens digit selects the type; for example, PlanNo 31 gives 31 / 10 = 3.1, Int gives
        ' 3, and the label reads 第一種 + 第三種.
        Select Case Int(L_W.PlanNo / 10)
            Case 1 : lblStatic6_10.Text = "第一種"
            Case 2 : lblStatic6_10.Text = "第三種"
            Case 3 : lblStatic6_10.Text = "第一種 + 第三種"
            Case Else : lblStatic6_10.Text = ""
        End Select
        fraRASA.Visible = (Int(L_W.PlanNo / 10) = 1)
        ' Without the RA/SA frame, the exhaust side is the only choice, and
        ' optRASA_0_CheckedChanged stores it as 1.
        If Int(L_W.PlanNo / 10) <> 1 Then optRASA_1.Checked = True
    End Sub

    ''' <summary>A data copy of a grid, for ProcessPageOutSelect to compare against.</summary>
    Private Function CopyGrid(ByVal flexSrc As C1.Win.C1FlexGrid.C1FlexGrid) As C1.Win.C1FlexGrid.C1FlexGrid
        ' Only cell values are copied, one by one. Styles, fixed counts and selection are not
        ' copied, and the copy is never placed on a form.
        Dim flexDst As New C1.Win.C1FlexGrid.C1FlexGrid
        Dim r As Integer, c As Integer
        flexDst.Cols.Count = flexSrc.Cols.Count
        flexDst.Rows.Count = flexSrc.Rows.Count
        For r = 0 To flexSrc.Rows.Count - 1
            For c = 0 To flexSrc.Cols.Count - 1
                flexDst.Item(r, c) = flexSrc.Item(r, c)
            Next c
        Next r
        Return flexDst
    End Function

    '再自動選定
    Private Sub cmdAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAuto.Click
        Dim intRow As Short
        ' On Cancel the dialog is disposed and the grids stay untouched.
        If DiaHinAuto.ShowDialog() <> DialogResult.OK Then
            DiaHinAuto.Dispose()
            Exit Sub
        End If
        ' The value is read before Dispose, because the default instance is created anew on its
        ' next use.
        Dim intKyoku As Short = DiaHinAuto.mintKyoku_Cls
        DiaHinAuto.Dispose()
        ' Rows with RoomIDSub above 50 are removed bottom-up, so each removal leaves the indexes
        ' still to be visited unchanged. Rows at exactly 50, or at 1-49, stay.
        For intRow = flexSelect.Rows.Count - 1 To 3 Step -1
            If CIntSafty(flexSelect(intRow, 41)) > 50 Then flexSelect.RemoveItem(intRow)
        Next intRow
        ' With mintAutoStartSw at 1, cmdKikiCls_Click skips the 局所換気 redirect, its confirmation
        ' and its CalcEffect; the added rows 1-49 are cleared too.
        mintAutoStartSw = 1
        For intRow = 3 To flexSelect.Rows.Count - 1
            flexSelect.Row = intRow
            ' The clear handler works on flexSelect.Row, so the row is moved before each call. The
            ' selection ends on the last row.
            cmdKikiCls_Click(cmdKikiCls, e)
        Next intRow
        ' flexOther rows are cleared only when the dialog returned mintKyoku_Cls = 1.
        If intKyoku = 1 Then
            For intRow = 1 To flexOther.Rows.Count - 1
                flexOther.Row = intRow
                cmdKikiCls_1_Click(cmdKikiCls_1, e)
            Next intRow
        End If
        mintAutoStartSw = 0
        fraMess.Visible = True
        fraMess.BringToFront()
        Application.DoEvents()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        AutoHinbanNew()
        mintAutoSwFlg = 1
        Call cmdSWFlg.PerformClick()
        mintAutoSwFlg = 0
        fraMess.Visible = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        CalcEffect()
    End Sub

    '機器クリア on the grid shown (常時換気: body, hood and switch of the current row, select flag back to 0;
    '局所換気: cmdKikiCls_1's clear); the automatic clears always take the 常時換気 row.
    Private Sub cmdKikiCls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKikiCls.Click
        Dim intRow As Short = flexSelect.Row
        Dim intCol As Short
        ' A user click while 局所換気 is shown clears the flexOther row instead. Automatic callers
        ' always clear the flexSelect row.
        If optZyouji_1.Checked And mintAutoStartSw = 0 Then cmdKikiCls_1_Click(cmdKikiCls_1, e) : Exit Sub
        If intRow < 3 Then Exit Sub
        If mintAutoStartSw = 0 Then
            If MsgBox("選択行の機器をクリアします。よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "機器クリア") <> MsgBoxResult.Yes Then Exit Sub
        End If
        ' Cleared are the air values 16-18 (set to "0.00"), the part, hood, OEM and switch columns
        ' 22-31, columns 34-40 except ZumenID (36), and 50-57. The room's own columns 0-15, 19-21,
        ' 32-33 and 41-47 keep their values.
        For intCol = 16 To 18
            flexSelect.SetData(intRow, intCol, "0.00")
        Next intCol
        For intCol = 22 To 31
            flexSelect.SetData(intRow, intCol, "")
        Next intCol
        For intCol = 34 To 40
            If intCol <> 36 Then flexSelect.SetData(intRow, intCol, "")
        Next intCol
        For intCol = 50 To 57
            flexSelect.SetData(intRow, intCol, "")
        Next intCol
        flexSelect.SetData(intRow, 48, 0)
        ' Automatic loops skip this, so their caller runs CalcEffect once at the end.
        If mintAutoStartSw = 0 Then CalcEffect()
    End Sub

    '機器クリア (局所換気)
    Private Sub cmdKikiCls_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKikiCls_1.Click
        Dim intRow As Short = flexOther.Row
        Dim intCol As Short
        If intRow < 1 Then Exit Sub
        If mintAutoStartSw = 0 Then
            If MsgBox("選択行の機器をクリアします。よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "機器クリア") <> MsgBoxResult.Yes Then Exit Sub
        End If
        ' Column 7 is blanked here and set to 0 just below. Columns 0-3, 15, 20-22, 24-28, 34 and
        ' 35 are never touched.
        For intCol = 4 To 14
            flexOther.SetData(intRow, intCol, "")
        Next intCol
        For intCol = 17 To 18
            flexOther.SetData(intRow, intCol, "")
        Next intCol
        ' Count, price and kind as the loader gives a local row without a part.
        flexOther.SetData(intRow, 7, 0)
        flexOther.SetData(intRow, 16, 0)
        flexOther.SetData(intRow, 19, 0)
        flexOther.SetData(intRow, 23, "")
        flexOther.SetData(intRow, 29, 0)
        For intCol = 30 To 33
            flexOther.SetData(intRow, intCol, "")
        Next intCol
        If mintAutoStartSw = 0 Then CalcEffect()
    End Sub

    '品番変更: cmdHinban_0 on the grid shown (常時換気 flexSelect, 局所換気 flexOther), cmdHinban_1 for flexOther.
    Private Sub cmdHinban_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHinban_0.Click, cmdHinban_1.Click
        ' cmdHinban_1 always works on flexOther, and cmdHinban_0 follows the 常時/局所 option. Before
        ' the dialog opens, gintHinbanSw is set to 1 for flexOther or 0 for flexSelect.
        If sender Is cmdHinban_1 Or optZyouji_1.Checked Then
            If flexOther.Row < 1 Then Exit Sub
            gintHinbanSw = 1
        Else
            If flexSelect.Row < 3 Then Exit Sub
            gintHinbanSw = 0
        End If
        frmHinban.ShowDialog()
        frmHinban.Dispose()
        ' Totals are recalculated whatever the dialog's result.
        CalcEffect()
    End Sub

    '選択行の部屋に機器追加: a row under the room with the same RoomID and the next RoomIDSub (1-49).
    Private Sub cmdAddKiki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddKiki.Click
        Dim intRow As Short = flexSelect.Row
        Dim intLast As Short
        Dim intSub As Short = 0
        Dim intCol As Short
        Dim r As Short
        If intRow < 3 Then Exit Sub
        intLast = intRow
        ' Every data row with the same column-10 value counts as the room. intLast ends on the
        ' last such row, and intSub on the highest RoomIDSub below 50; for example, subs 0, 1, 2
        ' and 60 give intSub 2.
        For r = 3 To flexSelect.Rows.Count - 1
            If CLngSafty(flexSelect(r, 10)) = CLngSafty(flexSelect(intRow, 10)) Then
                intLast = r
                If CIntSafty(flexSelect(r, 41)) < 50 And CIntSafty(flexSelect(r, 41)) > intSub Then intSub = CIntSafty(flexSelect(r, 41))
            End If
        Next r
        ' Stopping at 49 keeps added rows in 1-49, the range cmdDelKiki accepts and cmdPlan's
        ' clearing loop skips.
        If intSub >= 49 Then
            MsgBox("これ以上機器を追加できません。", MsgBoxStyle.Exclamation, "機器追加")
            Exit Sub
        End If
        ' intRow is never below intLast, so inserting after intLast does not shift the source row
        ' that is copied next.
        flexSelect.Rows.Insert(intLast + 1)
        For intCol = 0 To 21
            flexSelect(intLast + 1, intCol) = flexSelect(intRow, intCol)
        Next intCol
        ' The room's own columns: ZumenID (36), rates and area codes (43-47, 49).
        For intCol = 43 To 49
            If intCol <> 48 Then flexSelect(intLast + 1, intCol) = flexSelect(intRow, intCol)
        Next intCol
        flexSelect(intLast + 1, 36) = flexSelect(intRow, 36)
        ' Continuing the example, the new row gets RoomIDSub 3. Its columns from 22 onward start
        ' empty, apart from those set here.
        flexSelect(intLast + 1, 41) = intSub + 1
        flexSelect(intLast + 1, 48) = 0
        flexSelect.Row = intLast + 1
        CalcEffect()
    End Sub

    '追加した機器削除(選択行): only a row added with cmdAddKiki (RoomIDSub 1-49).
    Private Sub cmdDelKiki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelKiki.Click
        Dim intRow As Short = flexSelect.Row
        If intRow < 3 Then Exit Sub
        ' Only rows added by cmdAddKiki can be deleted. A room's own row (sub 0) and rows at 50 or
        ' above are refused.
        If CIntSafty(flexSelect(intRow, 41)) < 1 Or CIntSafty(flexSelect(intRow, 41)) > 49 Then
            MsgBox("追加した機器の行を選択してください。", MsgBoxStyle.Exclamation, "機器削除")
            Exit Sub
        End If
        flexSelect.RemoveItem(intRow)
        CalcEffect()
    End Sub

    '一括変更 / 一括変更(Q-hi): on the grid shown (常時換気 flexSelect, 局所換気 flexOther), as 品番変更 picks it.
    Private Sub cmdUnitSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnitSet.Click, cmdUnitSetQhi.Click
        gintHinbanSw = IIf(optZyouji_1.Checked, 1, 0)
        frmAllRev.mintQhiMode = IIf(sender Is cmdUnitSetQhi, 1, 0)
        ' Unlike 品番変更, totals are recalculated only when the dialog returns OK.
        If frmAllRev.ShowDialog() = DialogResult.OK Then CalcEffect()
        frmAllRev.Dispose()
    End Sub

    '常時換気 / 局所換気
    Private Sub optZyouji_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optZyouji_0.CheckedChanged, optZyouji_1.CheckedChanged
        If Not mblnPageReady Then Exit Sub
        flexSelect.Visible = optZyouji_0.Checked
        flexOther.Visible = optZyouji_1.Checked
    End Sub

    '一覧表示 / 詳細表示
    Private Sub optHanteiMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHanteiMode_0.CheckedChanged, optHanteiMode_1.CheckedChanged
        If Not mblnPageReady Then Exit Sub
        panHantei_0.Visible = optHanteiMode_0.Checked
        panHantei_1.Visible = optHanteiMode_1.Checked
    End Sub

    '全て/共用1-6/個別: every area's panel (全て) or the chosen one's; the judgement again.
    Private Sub optApplyKbn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optApplyKbn_0.CheckedChanged, optApplyKbn_1.CheckedChanged,
        optApplyKbn_2.CheckedChanged, optApplyKbn_3.CheckedChanged, optApplyKbn_4.CheckedChanged, optApplyKbn_5.CheckedChanged, optApplyKbn_6.CheckedChanged, optApplyKbn_7.CheckedChanged
        If Not mblnPageReady Then Exit Sub
        ' CheckedChanged fires for the button losing its check and for the one gaining it. Only
        ' the latter goes on, so CalcEffect runs once per switch.
        If Not sender.Checked Then Exit Sub
        ' Index 0 (全て) shows all six panKyouyou panels, and 1-6 show panel index - 1; for example,
        ' optApplyKbn_3 shows only panKyouyou_2. Index 7 matches no panel and hides all six.
        Dim intArea As Short = Array.IndexOf(optApplyKbn, sender)
        Dim intPan As Short
        For intPan = 0 To 5
            Controls.Find("panKyouyou_" & intPan, True)(0).Visible = (intArea = 0 Or intPan = intArea - 1)
        Next intPan
        CalcEffect()
    End Sub

    '給気側/排気側 (air-flow basis): kept as tblBukken.DuctRASA (0 supply, 1 exhaust), the side CalcEffect reads, and totals again.
    Private Sub optRASA_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRASA_0.CheckedChanged
        If Not mblnPageReady Then Exit Sub
        ' With no WHERE clause, every tblBukken row gets the same side. The value is taken from
        ' optRASA_0 on both its check and its uncheck.
        gcmd.CommandText = "UPDATE tblBukken set DuctRASA=?"
        gcmd.Parameters.Clear()
        gcmd.Parameters.AddWithValue("@DuctRASA", IIf(optRASA_0.Checked, 0, 1))
        gcmd.ExecuteNonQuery()
        gcmd.Parameters.Clear()
        CalcEffect()
    End Sub

    '機器設定一覧表ﾌﾟﾚﾋﾞｭｰ・印刷
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Select Case MsgBox("機器設定一覧表をExcelに出力しますか？" & vbCrLf & "(いいえ：プレビュー)", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "機器設定一覧表")
            Case MsgBoxResult.Yes
                PrintKikiList("Excel")
            Case MsgBoxResult.No
                PrintKikiList("PREVIEW")
        End Select
    End Sub

    '保存
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' The switch conditions are written whether or not the room data save below succeeds.
        UpdateKikiBaseFlg(L_W.PlanGroupNo, L_W.PlanNo)
        ' The snapshots are renewed only after a successful save, so a failed save still differs
        ' from them.
        If UpdateRoomDataSen() Then
            ClearNoHinbanMarks()
            flexSelectOrg = CopyGrid(flexSelect)
            flexOtherOrg = CopyGrid(flexOther)
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    '次へ (プランニング) / 戻る (部屋設定)
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click, cmdExit.Click
        If ProcessPageOutSelect() = False Then Exit Sub
        L_W.PhaseNo = IIf(sender Is cmdNext, 9, 6)
        ' When the link fails, the page stays: the phase goes back to 7 and OpenKenDB runs again
        ' before ClearNoHinbanMarks.
        If LinkExe() Then
            Me.Close()
        Else
            L_W.PhaseNo = 7
            Call OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
            ClearNoHinbanMarks()
        End If
    End Sub

    'ｽｲｯﾁ有無 / スイッチカバー: the choice goes into both KikiBaseFlgNew entries (SWFlg = cboSW index, SwType = cboSWC index).
    Private Sub cboSW_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSW.SelectionChangeCommitted, cboSWC.SelectionChangeCommitted
        Dim i As Short
        For i = 0 To 1
            ' Both entries always get the same values. An index of -1 (nothing chosen) leaves the
            ' stored field as it was.
            If cboSW.SelectedIndex >= 0 Then KikiBaseFlgNew(i).SWFlg = cboSW.SelectedIndex
            If cboSWC.SelectedIndex >= 0 Then KikiBaseFlgNew(i).SwType = cboSWC.SelectedIndex
        Next i
    End Sub

    Private Sub lblSWC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSWC.Click
        cboSWC.Focus()
        cboSWC.DroppedDown = True
    End Sub

    '反映: switch part (MstHinS0New.SWType, then MstHinS3L by cover) into the switch columns of both
    ' grids (flexSelect 29/30, flexOther 12/13), or cleared where ｽｲｯﾁ有無 says none.
    ' 0 両方あり, 1 両方なし, 2 常時のみあり, 3 局所のみあり.
    Private Sub cmdSWFlg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSWFlg.Click
        Dim i As Short
        ' After an automatic selection (start, 再自動選定, 機器情報設定) the conditions decide.
        If mintAutoSwFlg = 1 Then ShowSwitchFlg()
        If mintAutoSwFlg = 0 Then
            If MsgBox("スイッチの設定を全ての機器に反映します。よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "スイッチ反映") <> MsgBoxResult.Yes Then Exit Sub
        End If
        For i = 3 To flexSelect.Rows.Count - 1
            ' cboSW index 0 or 2 gives flexSelect rows their switch, and 0 or 3 gives it to
            ' flexOther rows. For example, index 2 fills flexSelect and clears every flexOther
            ' switch, while index 1 or -1 clears both grids.
            SetSwitch(flexSelect, i, 23, 29, 30, cboSW.SelectedIndex = 0 Or cboSW.SelectedIndex = 2)
        Next i
        For i = 1 To flexOther.Rows.Count - 1
            SetSwitch(flexOther, i, 6, 12, 13, cboSW.SelectedIndex = 0 Or cboSW.SelectedIndex = 3)
        Next i
        If mintAutoSwFlg = 0 Then CalcEffect()
    End Sub

    ''' <summary>ｽｲｯﾁ有無 / スイッチカバー show the switch conditions of KikiBaseFlgNew(0).</summary>
    Private Sub ShowSwitchFlg()
        ' A stored value out of range leaves the combo's selection unchanged.
        If KikiBaseFlgNew(0).SWFlg >= 0 And KikiBaseFlgNew(0).SWFlg < cboSW.Items.Count Then cboSW.SelectedIndex = KikiBaseFlgNew(0).SWFlg
        If KikiBaseFlgNew(0).SwType >= 0 And KikiBaseFlgNew(0).SwType < 2 Then cboSWC.SelectedIndex = KikiBaseFlgNew(0).SwType
    End Sub

    ''' <summary>
    ''' Both switch cells are blanked first, so every early exit leaves them empty. The main part
    ''' number gives SWType (first MstHinS0New row); SWType and the cover flag then give the
    ''' alphabetically first SWHinban in MstHinS3L, which is stored with its name from SetHinmei.
    ''' </summary>
    Private Sub SetSwitch(ByVal flex As C1.Win.C1FlexGrid.C1FlexGrid, ByVal intRow As Short, ByVal intColHin As Short, ByVal intColName As Short, ByVal intColSw As Short, ByVal blnSw As Boolean)
        Dim strSWType As String = ""
        Dim strSw As String = ""
        Dim strMainPN As String
        Dim cmd As New OleDb.OleDbCommand
        Dim RD As OleDb.OleDbDataReader
        flex.Item(intRow, intColName) = ""
        flex.Item(intRow, intColSw) = ""
        strMainPN = GetMainPN(Trim(flex.Item(intRow, intColHin) & ""))
        If Not blnSw Or strMainPN = "" Then Exit Sub
        cmd.Connection = gcnMstDatabase
        cmd.CommandText = "select SWType from MstHinS0New WHERE MainPN=?"
        cmd.Parameters.AddWithValue("@MainPN", strMainPN)
        RD = cmd.ExecuteReader()
        If RD.Read() Then strSWType = RD("SWType").ToString
        RD.Close()
        If strSWType = "" Then Exit Sub
        cmd.Parameters.Clear()
        cmd.CommandText = "select SWHinban from MstHinS3L WHERE SWType=? AND cover_flg=? ORDER BY SWHinban"
        cmd.Parameters.AddWithValue("@SWType", strSWType)
        ' Only index 1 (あり) asks for cover_flg 1. Index 0, or no selection at all, asks for 0.
        cmd.Parameters.AddWithValue("@cover_flg", IIf(cboSWC.SelectedIndex = 1, 1, 0))
        RD = cmd.ExecuteReader()
        If RD.Read() Then strSw = RD("SWHinban").ToString
        RD.Close()
        If strSw = "" Then Exit Sub
        flex.Item(intRow, intColSw) = strSw
        flex.Item(intRow, intColName) = SetHinmei(strSw)
    End Sub

End Class
