Option Strict Off
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 保存: the grids and shapes of the plan are written to the project database.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave_0.Click, cmdSave_1.Click
        If Me.Tag <> "Start" Then Exit Sub
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Call UpdateData()
        mLastRunTime = Now
        Me.Cursor = System.Windows.Forms.Cursors.Default
        MsgBox("保存しました。", MsgBoxStyle.Information, "保存")
    End Sub

    ''' <summary>
    ''' 戻る: the plan is saved and the previous screen is started (ChangePhase 1); this one closes.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit_0.Click, cmdExit_1.Click
        Dim blnUnload As Boolean = False
        If Me.Tag <> "Start" Then Exit Sub
        AutoSaveTimer.Stop()
        Call ChangePhase(1, blnUnload)
        If blnUnload Then
            MyBase.Close()
        Else
            AutoSaveTimer.Start()
        End If
    End Sub

    ''' <summary>
    ''' 次へ: the plan is paged out (checks, save) and the application plan (phase 12) is started
    ''' (ChangePhase 2); this one closes. A failed check keeps the screen.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext_0.Click, cmdNext_1.Click
        Dim blnUnload As Boolean = False
        If Me.Tag <> "Start" Then Exit Sub
        AutoSaveTimer.Stop()
        Call ChangePhase(2, blnUnload)
        If blnUnload Then
            MyBase.Close()
        ElseIf L_W.PhaseNo = 9 Then
            AutoSaveTimer.Start()
        End If
    End Sub

    ''' <summary>
    ''' Auto-save for recovery: the status bar counts down to the next save; every
    ''' gIni.intAutoSaveInterval minutes the plan is written to the project database.
    ''' </summary>
    Private Sub AutoSaveTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoSaveTimer.Tick
        Dim lngLeft As Long
        If mintIntervalMinute <= 0 Then Exit Sub
        lngLeft = CLng(mintIntervalMinute) * 60 - DateDiff(DateInterval.Second, mLastRunTime, Now)
        If lngLeft <= 0 Then
            AutoSaveTimer.Stop()
            stbMain.Items.Item(1).Text = "（回復用データ保存中）"
            Call UpdateData()
            mLastRunTime = Now
            lngLeft = CLng(mintIntervalMinute) * 60
            If L_W.PhaseNo = 9 Then AutoSaveTimer.Start()
        End If
        stbMain.Items.Item(1).Text = "（回復用データ保存まで 残り " & CStr(lngLeft) & " 秒）"
    End Sub

    ''' <summary>
    ''' 仕様: another spec group chosen; its ring/DC/SP flags, duct kinds, palette and legend apply.
    ''' </summary>
    Private Sub cboSiyou_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSiyou.SelectedIndexChanged
        Dim ii As Short
        If Me.Tag <> "Start" Then Exit Sub
        ii = cboSiyou.SelectedIndex
        If ii < 0 Or ii > lstSiyou.Items.Count - 1 Then Exit Sub
        mintSelectPlanGroupNo = CIntSafty(lstSiyou.Items(ii))
        mintSelectPlanGroupNoSelectIndex = ii
        L_W.PlanGroupNo = mintSelectPlanGroupNo
        chkRing.Checked = (CIntSafty(lstRingFlg.Items(ii)) = 1)
        mintRing_Chk(0) = CIntSafty(lstRingFlg.Items(ii))
        mintRing_Chk(1) = CIntSafty(lstRingFlg_1.Items(ii))
        mintRing_Chk(2) = CIntSafty(lstRingFlg_2.Items(ii))
        mintRing_Chk(3) = CIntSafty(lstRingFlg_3.Items(ii))
        mintRing_Chk(4) = CIntSafty(lstRingFlg_4.Items(ii))
        mintRing_Chk(5) = CIntSafty(lstRingFlg_5.Items(ii))
        mintRing_Chk(6) = CIntSafty(lstRingFlg_6.Items(ii))
        mintRing_Chk(7) = CIntSafty(lstRingFlg_7.Items(ii))
        mintRing_Chk(8) = CIntSafty(lstRingFlg_8.Items(ii))
        mintRing_Chk(9) = CIntSafty(lstRingFlg_9.Items(ii))
        mintDC_Chk = CIntSafty(lstDC_chk.Items(ii))
        mintSP_Chk = CIntSafty(lstSP_chk.Items(ii))
        Call setDuctSyurui(CShort(mintSelectPlanGroupNo), cboSyurui, lstSyurui)
        Call SetSymbolList()
        Call SetLegendInit(CShort(mintSelectPlanGroupNo))
    End Sub

    ''' <summary>
    ''' 設定ダクト種類: the kind code new ducts get (gIni.strDuctSyurui) follows the chosen name.
    ''' </summary>
    Private Sub cboSyurui_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSyurui.SelectedValueChanged
        If cboSyurui.SelectedIndex < 0 Or cboSyurui.SelectedIndex > lstSyurui.Items.Count - 1 Then Exit Sub
        gIni.strDuctSyurui = CStr(lstSyurui.Items(cboSyurui.SelectedIndex))
    End Sub

    ' The plan name (換気システム) chosen in the hidden list.
    Private Sub cboPlanName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPlanName.SelectedIndexChanged
        If cboPlanName.Text <> "" Then mstrPlanName = cboPlanName.Text
    End Sub

    ''' <summary>
    ''' 一時的に標準ﾘｽﾄに戻す: while checked the palette shows plan group 1, else the spec group's.
    ''' </summary>
    Private Sub chkKikiListPes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKikiListPes.CheckedChanged
        If Me.Tag <> "Start" Then Exit Sub
        If chkKikiListPes.Checked Then
            mintSelectPlanGroupNo = 1
        Else
            mintSelectPlanGroupNo = L_W.PlanGroupNo
        End If
        Call SetSymbolList()
    End Sub

    ' 仕様確認: the spec group and its ring-plate, DC and SP settings.
    Private Sub cmdPesesInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPesesInfo.Click
        MsgBox("仕様：" & cboSiyou.Text & vbCrLf & _
               "リングプレート：" & IIf(mintRing_Chk(0) = 1, "あり", "なし") & vbCrLf & _
               "DC：" & IIf(mintDC_Chk = 1, "あり", "なし") & "　SP：" & IIf(mintSP_Chk = 1, "あり", "なし"), MsgBoxStyle.Information, "仕様確認")
    End Sub

    ''' <summary>
    ''' リングプレート初期設定: every grille and hood row gets the spec's ring plate (chkRing) set (Ring_Sw 1) or removed (2, as
    ''' frmPropA writes it; 0 means "not set" and is turned back to 1 when the plan is read).
    ''' </summary>
    Private Sub cmdRing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRing.Click
        Dim i As Short
        For i = 1 To flexBuzai.Rows.Count - 1
            Select Case Trim(CStr(flexBuzai.Item(i, BuzaiIndex.Kigou) & ""))
                Case "A", "G", "a", "H", "F", "E"
                    flexBuzai.Item(i, BuzaiIndex.Ring_Sw) = IIf(chkRing.Checked, 1, 2)
            End Select
        Next i
    End Sub

    ' 一括設定・天井 / 一括設定・壁.
    Private Sub cmdUnitSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnitSet.Click
        frmUnitSet.ShowDialog(Me)
        frmUnitSet.Dispose()
        leadMain(TabControl.SelectedIndex).ForceRepaint()
    End Sub

    Private Sub cmdUnitSetKabe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnitSetKabe.Click
        frmUnitSetKabe.ShowDialog(Me)
        frmUnitSetKabe.Dispose()
        leadMain(TabControl.SelectedIndex).ForceRepaint()
    End Sub

    ''' <summary>
    ''' 最終風量分配率入力: the ratios are entered in frmDevQ; after OK the unit is recalculated.
    ''' </summary>
    Private Sub cmdDevQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDevQ.Click
        If frmDevQ.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Call DisplayDuctCalc(Trim(CStr(flexSystem2.Item(flexSystem2.Row, HontaiIndex.ProductNo) & "")))
        End If
        frmDevQ.Dispose()
    End Sub

    ''' <summary>
    ''' 風量分配率指定解除: the chosen unit's ratio rows (tblDevQ, this side) are deleted, its mark (tblHinbanD) cleared, and it is recalculated.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        gcmd.CommandText = "DELETE from tblDevQ WHERE HontaiID=? AND RASA=?"
        gcmd.Parameters.Clear()
        gcmd.Parameters.AddWithValue("@HontaiID", CIntSafty(CStr(flexSystem2.Item(flexSystem2.Row, HontaiIndex.HontID) & "")))
        gcmd.Parameters.AddWithValue("@RASA", SelectRASA)
        gcmd.ExecuteNonQuery()
        gcmd.CommandText = "UPDATE tblHinbanD SET " & IIf(SelectRASA = 0, "RAQdev", "SAQdev") & "=0 WHERE HontID=?"
        gcmd.Parameters.Clear()
        gcmd.Parameters.AddWithValue("@HontID", CIntSafty(CStr(flexSystem2.Item(flexSystem2.Row, HontaiIndex.HontID) & "")))
        gcmd.ExecuteNonQuery()
        gcmd.Parameters.Clear()
        flexSystem2.Item(flexSystem2.Row, IIf(SelectRASA = 0, HontaiIndex.RAQdev, HontaiIndex.SAQdev)) = 0
        flexSystem.Item(flexSystem2.Row, IIf(SelectRASA = 0, HontaiIndex.RAQdev, HontaiIndex.SAQdev)) = 0
        Call DisplayDuctCalc(Trim(CStr(flexSystem2.Item(flexSystem2.Row, HontaiIndex.ProductNo) & "")))
    End Sub

    ''' <summary>
    ''' ダクト長・曲り 再取得: the length and bends of every duct row become those taken from the drawing.
    ''' </summary>
    Private Sub cmdDuctLen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDuctLen.Click
        Dim i As Short
        For i = 1 To flexBuzai.Rows.Count - 1
            If Trim(CStr(flexBuzai.Item(i, BuzaiIndex.Kigou) & "")) = "R" Then
                flexBuzai.Item(i, BuzaiIndex.Dlen) = flexBuzai.Item(i, BuzaiIndex.DlenZ)
                flexBuzai.Item(i, BuzaiIndex.Dpos) = flexBuzai.Item(i, BuzaiIndex.DposZ)
            End If
        Next i
        If L_W.PhaseNo = 10 AndAlso flexSystem2.Row > 0 Then Call DisplayDuctCalc(Trim(CStr(flexSystem2.Item(flexSystem2.Row, HontaiIndex.ProductNo) & "")))
    End Sub

    ''' <summary>
    ''' 詳細情報確認、設定: back from the judgement to the detail panel (phase 10).
    ''' </summary>
    Private Sub cmdSyori_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSyori_0.Click
        L_W.PhaseNo = 10
        PanelKanki.Visible = False
        PanelSyousai.Visible = True
        PanelSyousai.Dock = DockStyle.Left
        PanelSyousai.BringToFront()
    End Sub

    Private Sub cmdSyori_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSyori_2.Click
        cmdSyori_1_Click(cmdSyori_1, New System.EventArgs())
    End Sub

    ' 一覧表示 / 詳細表示.
    Private Sub optHanteiMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHanteiMode_0.CheckedChanged, optHanteiMode_1.CheckedChanged
        panHantei_0.Visible = optHanteiMode_0.Checked
        panHantei_1.Visible = optHanteiMode_1.Checked
    End Sub

    ''' <summary>
    ''' 給気側/排気側: the side judged is kept in tblBukken.DuctRASA (0 supply, 1 exhaust), and the judgement is
    ''' calculated again on that side (ProcessPageInCalcDuct reads DuctRASA).
    ''' </summary>
    Private Sub optRASA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRASA_0.CheckedChanged, optRASA_1.CheckedChanged
        If Me.Tag <> "Start" Then Exit Sub
        If Not CType(sender, RadioButton).Checked Then Exit Sub
        gcmd.CommandText = "UPDATE tblBukken set DuctRASA=?"
        gcmd.Parameters.Clear()
        gcmd.Parameters.AddWithValue("@DuctRASA", IIf(optRASA_0.Checked, 0, 1))
        gcmd.ExecuteNonQuery()
        gcmd.Parameters.Clear()
        Call ProcessPageInCalcDuct()
        Call ProcessPageInCalcDuctC(IIf(optRASA_0.Checked, 0, 1), 0)
        Call setHinbanRASADisp()
    End Sub

    ''' <summary>
    ''' 個別 table: a notch chosen in column 6 (BeforeEdit offered cboNotchK's list) becomes the unit's notch in the system
    ''' list (its place in the full list cboNotchKAll; for IsGyoumu10 units lstNotch10's "SSRR" code, as BeforeEdit and table C
    ''' read it), its stored flows are dropped so table C takes the flow at that notch again, the room's verdict is rebuilt,
    ''' and the system list (what 保存 writes to tblHinbanD) keeps the notch and the flows.
    ''' </summary>
    Private Sub flexDuctC_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexDuctC.AfterEdit
        Dim strNotch As String
        Dim intRow As Short
        Dim intNotch As Short

        If e.Row < 2 Or e.Col <> DuctCIndex.Noti Then Exit Sub
        strNotch = Trim(CStr(flexDuctC.Item(e.Row, e.Col) & ""))
        If strNotch = Trim(mstrBeforeNotchC & "") Then Exit Sub
        intNotch = cboNotchK.Items.IndexOf(strNotch)
        If intNotch < 0 Then Exit Sub
        intRow = CIntSafty(CStr(flexDuctC.Item(e.Row, DuctCIndex.LineNo) & ""))
        If IsGyoumu10(GetKikiFlg_N(Trim(CStr(flexDuctC.Item(e.Row, DuctCIndex.Hinban) & "")))) = 1 Then
            flexSystem2.Item(intRow, HontaiIndex.SelectNotch) = CIntSafty(lstNotch10.Items(intNotch))
            flexSystem2.Item(intRow, HontaiIndex.SASelectNotch) = CIntSafty(Strings.Left(lstNotch10.Items(intNotch), 2))
            flexSystem2.Item(intRow, HontaiIndex.RASelectNotch) = CIntSafty(Strings.Right(lstNotch10.Items(intNotch), 2))
        Else
            flexSystem2.Item(intRow, HontaiIndex.SelectNotch) = cboNotchKAll.Items.IndexOf(strNotch) + 1
        End If
        flexSystem2.Item(intRow, HontaiIndex.RAQ1) = 0
        flexSystem2.Item(intRow, HontaiIndex.SAQ1) = 0
        Call ProcessPageInCalcDuctC(IIf(optRASA_0.Checked, 0, 1), 0)
        Call setHinbanRASADisp()
        ' The system list (what 保存 writes) takes the unit's new notch and flows.
        For i As Short = 1 To flexSystem.Rows.Count - 1
            If CStr(flexSystem.Item(i, HontaiIndex.HontID) & "") = CStr(flexSystem2.Item(intRow, HontaiIndex.HontID) & "") Then
                For Each intCol As Integer In New Integer() {HontaiIndex.SelectNotch, HontaiIndex.RASelectNotch, HontaiIndex.SASelectNotch, HontaiIndex.RAQ1, HontaiIndex.SAQ1}
                    flexSystem.Item(i, intCol) = flexSystem2.Item(intRow, intCol)
                Next
            End If
        Next i
    End Sub

    ''' <summary>
    ''' 共用 table: only a unit row's notch (column 10) is edited; its choices are the unit's notches in the list
    ''' ProcessPageInCalcDuct took the cell's text from (cboNotch by NotchType, IsGyoumu10 units SetNotch10's).
    ''' </summary>
    Private Sub flexDuctB_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexDuctB.BeforeEdit
        Dim intRow As Short
        Dim strHinban As String
        Dim intGyoumu As Integer
        Dim strNotchPat As String = ""

        e.Cancel = True
        If e.Row < 3 Or e.Col <> DuctBIndex.mcintDuctB_Noti Then Exit Sub
        intRow = CIntSafty(CStr(flexDuctB.Item(e.Row, DuctBIndex.mcintDuctB_LineNo) & ""))
        If intRow < 1 Or intRow > flexSystem2.Rows.Count - 1 Then Exit Sub
        If CIntSafty(flexSystem2.Item(intRow, HontaiIndex.NotchType)) = 0 Then Exit Sub
        strHinban = Trim(CStr(flexDuctB.Item(e.Row, DuctBIndex.mcintDuctB_Hinban) & ""))
        intGyoumu = GetKikiFlg_N(strHinban)
        If IsGyoumu12(intGyoumu) = 1 And intRow < flexSystem2.Rows.Count - 1 AndAlso CIntSafty(flexSystem2.Item(intRow, 34)) = 1 Then
            MsgBox("選択した品番は 局所兼用に設定している為、" & vbNewLine & "ここでノッチは変更できません。" & vbNewLine & vbNewLine & "プランニング画面に戻って変更してください。", vbInformation, "ノッチ変更不可")
            Exit Sub
        End If
        cboNotch.Items.Clear()
        If IsGyoumu10(intGyoumu) = 1 Then
            SetNotchOnOff(strHinban, 0, lstNotchOnOff)
            SetNotch10(cboNotch, cboNotchKAll, lstNotch10, lstNotchOnOff, intGyoumu, 0)
        Else
            SetNotch(CIntSafty(flexSystem2.Item(intRow, HontaiIndex.NotchType)), cboNotch)
        End If
        ' A cell holding no notch of the list (強弱なし, GetNonDuctQ's comment) is not edited.
        mstrBeforeNotchB = Trim(CStr(flexDuctB.Item(e.Row, e.Col) & ""))
        If cboNotch.Items.IndexOf(mstrBeforeNotchB) < 0 Then Exit Sub
        For i As Short = 0 To cboNotch.Items.Count - 1
            strNotchPat &= IIf(i > 0, "|", "") & Trim(cboNotch.Items(i))
        Next i
        flexDuctB.Cols(DuctBIndex.mcintDuctB_Noti).ComboList = strNotchPat
        flexDuctB.AllowEditing = True
        e.Cancel = False
    End Sub

    ''' <summary>
    ''' The notch chosen becomes the unit's notch in the system list (its 1-based place in cboNotch, as
    ''' ProcessPageInCalcDuct reads SelectNotch back; IsGyoumu10 units lstNotch10's "SSRR" code), and table B, its
    ''' flows and the areas' checks (addDuctKisyu) are calculated again; the system list (what 保存 writes) keeps it.
    ''' </summary>
    Private Sub flexDuctB_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexDuctB.AfterEdit
        Dim intRow As Short
        Dim intNotch As Short

        If e.Row < 3 Or e.Col <> DuctBIndex.mcintDuctB_Noti Then Exit Sub
        intNotch = cboNotch.Items.IndexOf(Trim(CStr(flexDuctB.Item(e.Row, e.Col) & "")))
        If intNotch < 0 Or Trim(CStr(flexDuctB.Item(e.Row, e.Col) & "")) = mstrBeforeNotchB Then Exit Sub
        intRow = CIntSafty(CStr(flexDuctB.Item(e.Row, DuctBIndex.mcintDuctB_LineNo) & ""))
        If IsGyoumu10(GetKikiFlg_N(Trim(CStr(flexDuctB.Item(e.Row, DuctBIndex.mcintDuctB_Hinban) & "")))) = 1 Then
            flexSystem2.Item(intRow, HontaiIndex.SelectNotch) = CIntSafty(lstNotch10.Items(intNotch))
            flexSystem2.Item(intRow, HontaiIndex.SASelectNotch) = CIntSafty(Strings.Left(lstNotch10.Items(intNotch), 2))
            flexSystem2.Item(intRow, HontaiIndex.RASelectNotch) = CIntSafty(Strings.Right(lstNotch10.Items(intNotch), 2))
        Else
            flexSystem2.Item(intRow, HontaiIndex.SelectNotch) = intNotch + 1
        End If
        For i As Short = 1 To flexSystem.Rows.Count - 1
            If CStr(flexSystem.Item(i, HontaiIndex.HontID) & "") = CStr(flexSystem2.Item(intRow, HontaiIndex.HontID) & "") Then
                For Each intCol As Integer In New Integer() {HontaiIndex.SelectNotch, HontaiIndex.RASelectNotch, HontaiIndex.SASelectNotch}
                    flexSystem.Item(i, intCol) = flexSystem2.Item(intRow, intCol)
                Next
            End If
        Next i
        Call ProcessPageInCalcDuct()
        Call ProcessPageInCalcDuctC(IIf(optRASA_0.Checked, 0, 1), 0)
        Call setHinbanRASADisp()
    End Sub

    ' The Click mirrors BeforeEdit: below the three title rows only the notch column is editable.
    Private Sub flexDuctB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flexDuctB.Click
        flexDuctB.AllowEditing = (flexDuctB.Row > 2 And flexDuctB.Col = DuctBIndex.mcintDuctB_Noti)
    End Sub

    ' 全て/共用1..6: the judgement shown for the area chosen (addDuctKisyu reads optApplyKbn).
    Private Sub optApplyKbn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optApplyKbn_0.CheckedChanged, optApplyKbn_1.CheckedChanged, optApplyKbn_2.CheckedChanged, optApplyKbn_3.CheckedChanged, optApplyKbn_4.CheckedChanged, optApplyKbn_5.CheckedChanged, optApplyKbn_6.CheckedChanged
        If Me.Tag <> "Start" Then Exit Sub
        If Not CType(sender, RadioButton).Checked Then Exit Sub
        Call addDuctKisyu()
    End Sub

    ''' <summary>
    ''' A unit of the system list double-clicked: its properties (the selected symbol's dialog).
    ''' </summary>
    Private Sub flexSystem_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flexSystem.DoubleClick
        If flexSystem.Row < 1 Then Exit Sub
        flexSystem_RowColChange(flexSystem, New System.EventArgs())
        MenuProperty_Click(MenuProperty, New System.EventArgs())
    End Sub

    Private Sub flexSystem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flexSystem.Click
        flexSystem_RowColChange(flexSystem, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' ｼﾝﾎﾞﾙｻｲｽﾞ変更 (_0) / ｼﾝﾎﾞﾙ一括移動 (_1): a range is dragged on the drawing (mode 63); the symbols in it are
    ''' rescaled (mcintRangeSW 1: basZumen.LeadPaintRubberBand asks frmRatio) or selected to be moved (0). A second click ends the
    ''' range mode. As phase 9's twin (008 frmMain.MoveZukeiAll.vb cmdMoveZukeiAll_Click).
    ''' </summary>
    Private Sub cmdMoveZukeiAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoveZukeiAll_0.Click, cmdMoveZukeiAll_1.Click
        Dim intCase As Short = IIf(sender Is cmdMoveZukeiAll_1, 1, 0)
        Dim intCount As Short

        If mcintRangeMode = 1 Or System.Drawing.ColorTranslator.ToOle(cmdMoveZukeiAll_0.BackColor) = &HFFFF00 _
                Or System.Drawing.ColorTranslator.ToOle(cmdMoveZukeiAll_1.BackColor) = &HFFFF00 Then
            '移動エリアの実線を削除
            For intCount = mcolZukeis.Count To 1 Step -1
                If CType(mcolZukeis(intCount), Zukei).intType = 44 Then
                    mcolZukeis.Remove(intCount)
                Else
                    CType(mcolZukeis(intCount), Zukei).blnSelect = False
                End If
            Next intCount
            mcintRangeMode = 0
            For intCount = 0 To 1
                cmdMoveZukeiAll(intCount).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
            Next intCount
            ChangeMode(0)
            leadMain(L_W.ZumenID - 1).ForceRepaint()
        Else
            If MsgBox("範囲を指定して下さい。" & vbCrLf & "　　指定した範囲内のシンボルを" & IIf(intCase = 0, "拡大・縮小します。", "一括移動します。") & vbCrLf & "よろしいですか？", _
                    MsgBoxStyle.YesNo + MsgBoxStyle.Question, IIf(intCase = 0, "シンボルの拡大・縮小", "シンボルの一括移動")) = MsgBoxResult.No Then
                Exit Sub
            End If
            UndoFileSet()
            For intCount = 0 To 1
                cmdMoveZukeiAll(intCount).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
            Next intCount
            mcintRangeSW = IIf(intCase = 0, 1, 0)
            cmdMoveZukeiAll(intCase).BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFF00)
            ChangeMode(63) '一括の拡大・縮小、一括移動
        End If
    End Sub

    ''' <summary>
    ''' Detail sheet (phase 10): the clicked cell's value is kept as the value before a part type is entered
    ''' (mstrBeforeSelect, read by flexRA_AfterEdit), as frmUnitSet.flexGril_Click keeps its cell's in Tag.
    ''' </summary>
    Private Sub flexRA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flexRA.Click
        If flexRA.Row < 0 Or flexRA.Col < 0 Then Exit Sub
        mstrBeforeSelect = Trim(CStr(flexRA.Item(flexRA.Row, flexRA.Col) & ""))
    End Sub

    ' Detail sheet double-clicked: the grid itself opens the cell's editor (flexRA_BeforeEdit decides whether it may), and
    ' the Click raised before it has kept the value flexRA_AfterEdit compares with; nothing is left for the double-click.
    Private Sub flexRA_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flexRA.DoubleClick
    End Sub

    ' Tables B and C keep nothing on leaving: empty as flexSymbol_LostFocus is (frmMain.ResizeFlexSymbolMenu.vb); the grid ends an open edit itself.
    Private Sub flexDuctB_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexDuctB.LostFocus
    End Sub

    Private Sub flexDuctC_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexDuctC.LostFocus
    End Sub

End Class
