' On the first activation after the form's Tag is set to "Initialize", this handler sets up the
' planning screen. It backs up the project database file and reopens it, then loads drawing
' scales, room data and the area grids, and reads duct length and colour settings from
' RunCostDB.mdb. It fills the specification combo and its parallel hidden lists, processes the
' pages, restores the phase held in L_W.PhaseNo, and starts auto-save only in phase 9. On every
' activation it repaints the lead control of the selected tab. Tag moves from "Initialize" to "",
' then "StartSiyou", then "Start".
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Activated fires each time the form regains focus, so the long setup is gated on the Tag
    ''' value and only the repaint at the end runs on ordinary activations.
    ''' </summary>
    Private Sub Form_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim ii As Short
        Dim j As Short
        Dim k As Short
        Dim wrkIndex As Short

        Dim wrkFlexGrid As C1.Win.C1FlexGrid.C1FlexGrid

        Dim MstDBReadFlg As Boolean
        Dim mstrCnStrMstDB As String
        Dim mstrSQLMstDB As String
        Dim wrkStr As String

        Dim oMenu As Object

        If Me.Tag = "Initialize" Then
            ' Tag is cleared before anything else so that the Hide/Show and Activate calls further
            ' down, which raise Activated again, skip this block and only reach the repaint.
            Me.Tag = ""

            Cursor = Cursors.WaitCursor

            ' An empty KanriNo means no project was handed to this form; after the message, End
            ' terminates the whole process rather than just closing the form.
            If L_W.KanriNo = "" Then
                MsgBox("このﾌﾟﾛｸﾞﾗﾑは直接実行できません。" & vbCrLf & _
                       "EFanPlan.EXEから起動して下さい。", MsgBoxStyle.OkOnly)
                End
            End If

            Top = gIni.lngTop
            Left = gIni.lngLeft

            oMenu = Me
            MenuSet(oMenu)

            Dim PhaseNo As Short
            PhaseNo = L_W.PhaseNo

            tlsMenuBtn51.Enabled = True
            tlsMenuBtn51.Checked = True

            ' DoEvents lets the wait cursor and menu state paint before the slow file copy and
            ' database work.
            System.Windows.Forms.Application.DoEvents()

            ' The connection is closed before the copy because gcnDatabase may hold the same
            ' EFanPlan.mdb open.
            If gcnDatabase.State = ConnectionState.Open Then
                gcnDatabase.Close()
            End If

            Dim sourceFile7 As String
            Dim SaveBackUp7 As String

            ' Example: with work folder W, KanriNo " 12 " and UndoMDBCnt 5, the source is
            ' W\12\EFanPlan.mdb and the backup is W\EFanPlan_S005.mdb; Format pads the counter to
            ' three digits.
            sourceFile7 = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\EFanPlan.mdb"
            SaveBackUp7 = gIni.strWorkFolder & "\EFanPlan_S" & Format(L_W.UndoMDBCnt, "000") & ".mdb"

            ' Copy errors are ignored so startup continues without a backup; the True argument
            ' overwrites an existing backup with the same number.
            On Error Resume Next

            My.Computer.FileSystem.CopyFile(sourceFile7, SaveBackUp7, True)

            On Error GoTo 0

            ' If the database does not open, the handler returns with Tag already "", so later
            ' activations do not retry the setup.
            Call OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
            If Open_Check() = False Then
                If gcnDatabase.State = ConnectionState.Open Then
                    gcnDatabase.Close()
                End If
                Exit Sub
            End If

            Call ChkDBTable()

            ' The result of SetFlexZumen is not used; the zero-drawing check below relies on
            ' L_W.ZumenCnt instead.
            If SetFlexZumen() = False Then
            End If

            ' With no drawings planning cannot proceed: PhaseNo is set to 4, LinkExe is called
            ' with its result unused, and End terminates the process after the form closes.
            If L_W.ZumenCnt = 0 Then
                MsgBox("図面が 1枚 も設定されていません。" & vbCrLf & vbCrLf & _
                       "　「図面設定」で図面を読み込んで下さい。", MsgBoxStyle.Information, "プランニング")

                L_W.PhaseNo = 4
                If LinkExe() = False Then
                Else
                End If

                Me.Close()
                End
                Exit Sub
            End If

            ' All four scale slots default to 1, so slots beyond the drawing count keep a non-zero
            ' scale.
            For ii = 0 To 3
                gintScale_S(ii) = 1
            Next ii

            ' The grid indexer is (row, column), so each drawing's scale comes from row 10 of its
            ' own column; a zero result is replaced with the same default of 1.
            For ii = 0 To L_W.ZumenCnt - 1
                gintScale_S(ii) = CSngSafty(FlexZumen(10, ii).Value)
                If gintScale_S(ii) = 0 Then
                    gintScale_S(ii) = 1
                End If
            Next ii

            SetMathMethod()

            ' flexRoom is reassigned from wrkFlexGrid afterwards, so if ReadRoomData takes the
            ' grid ByRef and replaces it, flexRoom follows.
            wrkFlexGrid = flexRoom
            ReadRoomData(wrkFlexGrid, 99)
            flexRoom = wrkFlexGrid

            ' Each area grid is 12 rows by 11 columns with one fixed row and column, leaving 11
            ' data rows and 10 data columns.
            With flexAreaCalc
                .Rows.Count = 12
                .Cols.Count = 11
                .Rows.Fixed = 1
                .Cols.Fixed = 1
            End With

            ' The seven grids are collected in flexAreaCalcArea so they can be addressed by index
            ' 0 to 6; element 0 was sized above, so the loop starts at 1.
            j = 0
            flexAreaCalcArea(0) = flexAreaCalc
            flexAreaCalcArea(1) = flexAreaCalc_1
            flexAreaCalcArea(2) = flexAreaCalc_2
            flexAreaCalcArea(3) = flexAreaCalc_3
            flexAreaCalcArea(4) = flexAreaCalc_4
            flexAreaCalcArea(5) = flexAreaCalc_5
            flexAreaCalcArea(6) = flexAreaCalc_6

            For j = 1 To 6
                With flexAreaCalcArea(j)
                    .Rows.Count = 12
                    .Cols.Count = 11
                    .Rows.Fixed = 1
                    .Cols.Fixed = 1
                End With
            Next

            CalcFloor()

            Call RoomNameSet()

            Dim mcnRunCostDB As OleDbConnection
            Dim mcmdRunCostDB As OleDbCommand
            Dim mdbRDRunCostDB As OleDbDataReader

            mcnRunCostDB = New OleDbConnection
            mcmdRunCostDB = New OleDbCommand

            MstDBReadFlg = False
            mstrSQLMstDB = "tblDuctFloorLen"

            ' Only the first row of tblDuctFloorLen is used, because the loop exits after one
            ' read; an empty table gives the default length 3.
            mstrCnStrMstDB = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\RunCostDB.mdb"
            mcnRunCostDB.ConnectionString = mstrCnStrMstDB
            mcnRunCostDB.Open()
            mcmdRunCostDB.Connection = mcnRunCostDB
            mcmdRunCostDB.CommandText = "select * from " & mstrSQLMstDB

            mdbRDRunCostDB = mcmdRunCostDB.ExecuteReader()

            If mdbRDRunCostDB.HasRows = False Then
                MsngDuctFloorLen = 3
            Else
                While mdbRDRunCostDB.Read()
                    wrkStr = mdbRDRunCostDB("DuctFloorLen").ToString
                    MsngDuctFloorLen = CSngSafty(wrkStr)
                    Exit While
                End While
            End If

            mdbRDRunCostDB.Close()
            mcnRunCostDB.Close()

            ' The same connection and command objects are reopened and reused for the colour
            ' table.
            mstrCnStrMstDB = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\RunCostDB.mdb"
            mcnRunCostDB.ConnectionString = mstrCnStrMstDB
            mcnRunCostDB.Open()

            mstrSQLMstDB = "tblColorName"
            mcmdRunCostDB.Connection = mcnRunCostDB
            mcmdRunCostDB.CommandText = "select * from " & mstrSQLMstDB

            mdbRDRunCostDB = mcmdRunCostDB.ExecuteReader()

            ' An empty colour table gives the defaults: Yellow for B and C, Purple for P.
            If mdbRDRunCostDB.HasRows = False Then
                MstrColorName_B = "Yellow"
                MstrColorName_C = "Yellow"
                MstrColorName_P = "Purple"
            Else
                ' Each row's Kigou decides which colour it sets, and later rows overwrite earlier
                ' ones. "B" and "T" both write MstrColorName_B, so the last of them read wins. C
                ' names are remapped: stored "Cyan" becomes "Yellow" and "CyanNew" becomes "Cyan".
                ' Unlisted symbols are ignored, and their variables keep their previous values.
                While mdbRDRunCostDB.Read()
                    Select Case mdbRDRunCostDB("Kigou").ToString
                        Case "B"
                            MstrColorName_B = mdbRDRunCostDB("ColorName").ToString
                        Case "C", "c"
                            MstrColorName_C = mdbRDRunCostDB("ColorName").ToString
                            If MstrColorName_C = "Cyan" Then
                                MstrColorName_C = "Yellow"
                            ElseIf MstrColorName_C = "CyanNew" Then
                                MstrColorName_C = "Cyan"
                            End If

                        Case "P", "p"
                            MstrColorName_P = mdbRDRunCostDB("ColorName").ToString
                        Case "T"
                            MstrColorName_B = mdbRDRunCostDB("ColorName").ToString
                    End Select
                End While
            End If

            mdbRDRunCostDB.Close()
            mcnRunCostDB.Close()

            ' The PAC colour is fixed here rather than read from the table.
            MstrColorName_PAC = "Orange_0"

            L_W.ZumenID = 1

            ' Tabs beyond the drawing count get empty text. For example, ZumenCnt 2 blanks tabs 2
            ' and 3, while a count of 4 or more blanks none.
            If L_W.ZumenCnt >= 1 Then

                With TabControl
                    If L_W.ZumenCnt = 1 Then
                        .TabPages(1).Text = ""
                        .TabPages(2).Text = ""
                        .TabPages(3).Text = ""
                    End If
                    If L_W.ZumenCnt = 2 Then
                        .TabPages(2).Text = ""
                        .TabPages(3).Text = ""
                    End If
                    If L_W.ZumenCnt = 3 Then
                        .TabPages(3).Text = ""
                    End If
                End With

            End If

            ' Example: tab text " 1F " with "3" in row 2 of column 0 of FlexZumen becomes "1F
            ' (1/3)".
            For ii = 0 To L_W.ZumenCnt - 1
                TabControl.TabPages(ii).Text = Trim(TabControl.TabPages(ii).Text) & " (1/" & CStr(FlexZumen(2, ii).Value) & ")"
            Next

            OpenMstDB()

            OpenAutoPESDB()
            OpenAutoSPDB()

            ' gcmd is reused on whatever connection it already holds after the database calls
            ' above.
            gcmd.CommandText = "select * from tblPlan"

            gdbRD = gcmd.ExecuteReader()

            ' Only the first tblPlan row is read. An empty table gives plan 0, no name and group
            ' 1. PlanGroupNoPre is updated only when PlanGroupNo is not null.
            If gdbRD.HasRows = False Then
                L_W.PlanNo = 0
                L_W.PlanName = ""
                L_W.PlanGroupNo = 1
            Else
                gdbRD.Read()
                L_W.PlanNo = gdbRD("PlanNo").ToString
                L_W.PlanName = gdbRD("PlanName").ToString
                If IsDBNull(gdbRD("PlanGroupNo")) Then
                    L_W.PlanGroupNo = 1
                Else
                    L_W.PlanGroupNo = gdbRD("PlanGroupNo").ToString
                    L_W.PlanGroupNoPre = L_W.PlanGroupNo
                End If
            End If
            gdbRD.Close()

            ' The checkbox always starts unchecked. Outside eco mode it and its frame are hidden.
            ' In eco mode it is shown, disabled for plan group 1 and enabled for any other group.
            With chkKikiListPes

                .Checked = False
                chkKikiListPesWaku.Visible = True
                If gIni.intEcoMode = 1 Then
                    .Visible = True

                    If L_W.PlanGroupNo = 1 Then
                        .Enabled = False
                    Else
                        .Enabled = True

                    End If
                Else
                    .Visible = False
                    chkKikiListPesWaku.Visible = False
                End If
            End With

            mstrPlanName = L_W.PlanName

            ' A stored group of 0 is treated as group 1 before it becomes the selection.
            If L_W.PlanGroupNo = 0 Then
                L_W.PlanGroupNo = 1
            End If
            mintSelectPlanGroupNo = CStr(L_W.PlanGroupNo)

            ' k holds the last GroupNo added, so a row is added only when its GroupNo differs from
            ' the previous one. Because this query is restricted to GroupNo=1, it contributes at
            ' most one entry.
            k = 0
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase

            gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=1 AND SetFlg<>1 ORDER BY RecNo"

            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()

            ' The combo and the seventeen hidden lists are parallel: item i of each list describes
            ' combo entry i. Every add must therefore go to all of them in the same order, or
            ' lookups by index would mismatch.
            cboSiyou.Items.Clear()
            lstSiyou.Items.Clear()
            lstDuctFlg.Items.Clear()
            lstTugiteFlg.Items.Clear()
            lstRingFlg.Items.Clear()
            lstFLSleeve.Items.Clear()
            lstBCFD.Items.Clear()
            lstRingFlg_1.Items.Clear()
            lstRingFlg_2.Items.Clear()
            lstRingFlg_3.Items.Clear()
            lstRingFlg_4.Items.Clear()
            lstRingFlg_5.Items.Clear()
            lstRingFlg_6.Items.Clear()
            lstRingFlg_7.Items.Clear()
            lstRingFlg_8.Items.Clear()
            lstRingFlg_9.Items.Clear()
            lstDC_chk.Items.Clear()
            lstSP_chk.Items.Clear()
            While gdbRDMstHinAuto.Read()

                If k <> gdbRDMstHinAuto("GroupNo") Then

                    cboSiyou.Items.Add(Trim(gdbRDMstHinAuto("GroupName").ToString))
                    lstSiyou.Items.Add(gdbRDMstHinAuto("GroupNo"))
                    lstDuctFlg.Items.Add(gdbRDMstHinAuto("DuctFlg").ToString)
                    lstTugiteFlg.Items.Add(gdbRDMstHinAuto("TugiteFlg").ToString)
                    lstRingFlg.Items.Add(gdbRDMstHinAuto("RingFlg").ToString)

                    lstFLSleeve.Items.Add(gdbRDMstHinAuto("FLSleeve").ToString)

                    lstBCFD.Items.Add(gdbRDMstHinAuto("BCFD").ToString)

                    k = gdbRDMstHinAuto("GroupNo")

                    lstRingFlg_1.Items.Add(gdbRDMstHinAuto("RingFlg_1").ToString)
                    lstRingFlg_2.Items.Add(gdbRDMstHinAuto("RingFlg_2").ToString)
                    lstRingFlg_3.Items.Add(gdbRDMstHinAuto("RingFlg_3").ToString)
                    lstRingFlg_4.Items.Add(gdbRDMstHinAuto("RingFlg_4").ToString)
                    lstRingFlg_5.Items.Add(gdbRDMstHinAuto("RingFlg_5").ToString)
                    lstRingFlg_6.Items.Add(gdbRDMstHinAuto("RingFlg_6").ToString)
                    lstRingFlg_7.Items.Add(gdbRDMstHinAuto("RingFlg_7").ToString)
                    lstRingFlg_8.Items.Add(gdbRDMstHinAuto("RingFlg_8").ToString)
                    lstRingFlg_9.Items.Add(gdbRDMstHinAuto("RingFlg_9").ToString)
                    lstDC_chk.Items.Add(gdbRDMstHinAuto("dc_chk").ToString)
                    lstSP_chk.Items.Add(gdbRDMstHinAuto("SP_chk").ToString)

                End If

            End While

            gdbRDMstHinAuto.Close()

            ' In eco mode, groups above 1 come from the SP database and are appended after group
            ' 1, with k reset so the first of them is always added. Without an SP connection
            ' string, or outside eco mode, the selection is forced to group 1.
            If gIni.intEcoMode = 1 Then
                If gcnMstHinAutoSPCnStr = "" Then
                    mintSelectPlanGroupNo = 1
                Else

                    k = 0
                    gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase

                    gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo>1 AND SetFlg<>1 ORDER BY RecNo"

                    gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()

                    While gdbRDMstHinAuto.Read()

                        If k <> gdbRDMstHinAuto("GroupNo") Then
                            cboSiyou.Items.Add(Trim(gdbRDMstHinAuto("GroupName")))
                            lstSiyou.Items.Add(gdbRDMstHinAuto("GroupNo"))
                            lstDuctFlg.Items.Add(gdbRDMstHinAuto("DuctFlg").ToString)
                            lstTugiteFlg.Items.Add(gdbRDMstHinAuto("TugiteFlg").ToString)
                            lstRingFlg.Items.Add(gdbRDMstHinAuto("RingFlg").ToString)

                            lstFLSleeve.Items.Add(gdbRDMstHinAuto("FLSleeve").ToString)

                            lstBCFD.Items.Add(gdbRDMstHinAuto("BCFD").ToString)

                            k = gdbRDMstHinAuto("GroupNo")

                            lstRingFlg_1.Items.Add(gdbRDMstHinAuto("RingFlg_1").ToString)
                            lstRingFlg_2.Items.Add(gdbRDMstHinAuto("RingFlg_2").ToString)
                            lstRingFlg_3.Items.Add(gdbRDMstHinAuto("RingFlg_3").ToString)
                            lstRingFlg_4.Items.Add(gdbRDMstHinAuto("RingFlg_4").ToString)
                            lstRingFlg_5.Items.Add(gdbRDMstHinAuto("RingFlg_5").ToString)
                            lstRingFlg_6.Items.Add(gdbRDMstHinAuto("RingFlg_6").ToString)
                            lstRingFlg_7.Items.Add(gdbRDMstHinAuto("RingFlg_7").ToString)
                            lstRingFlg_8.Items.Add(gdbRDMstHinAuto("RingFlg_8").ToString)
                            lstRingFlg_9.Items.Add(gdbRDMstHinAuto("RingFlg_9").ToString)
                            lstDC_chk.Items.Add(gdbRDMstHinAuto("dc_chk").ToString)
                            lstSP_chk.Items.Add(gdbRDMstHinAuto("SP_chk").ToString)
                        End If
                    End While

                    gdbRDMstHinAuto.Close()

                End If

            Else
                mintSelectPlanGroupNo = 1

            End If

            ' Tag holds "StartSiyou" while the SelectedIndex changes below raise the combo's
            ' events.
            Me.Tag = "StartSiyou"

            ' The first entry is the fallback. The entry whose group number matches the selection
            ' replaces it; for example, lists holding groups 1, 2 and 5 with selection 5 give
            ' index 2.
            cboSiyou.SelectedIndex = 0

            For ii = 0 To lstSiyou.Items.Count - 1
                If CIntSafty(lstSiyou.Items(ii)) = mintSelectPlanGroupNo Then
                    cboSiyou.SelectedIndex = ii
                    Exit For
                End If
            Next ii

            mintSelectPlanGroupNoSelectIndex = cboSiyou.SelectedIndex

            ' The same search finds the matching entry's flags. A RingFlg of 1 checks chkRing.
            ' mintRing_Chk(0) to (9) take RingFlg and RingFlg_1 to _9. If nothing matches, the
            ' previous values stay.
            For ii = 0 To lstSiyou.Items.Count - 1
                If CIntSafty(lstSiyou.Items(ii)) = mintSelectPlanGroupNo Then
                    If CIntSafty(lstRingFlg.Items(ii)) = 1 Then
                        chkRing.Checked = True
                    Else
                        chkRing.Checked = False
                    End If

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

                    Exit For
                End If
            Next ii

            ' The duct type lists are filled for the chosen group before pages are processed.
            Call setDuctSyurui(CShort(mintSelectPlanGroupNo), cboSyurui, lstSyurui)

            ' The undo counter is reset before UndoFileSet runs.
            MintUndoCnt = 0
            UndoFileSet()

            ' PhaseNo is forced to 9 while pages are processed; the caller's phase was saved in
            ' the local PhaseNo at the start and is restored below.
            L_W.PhaseNo = 9
            ProcessPageInPlanningStart()
            If ProcessPageInPlanning() = False Then

            End If
            ProcessPageInPlanningAfter()

            ' Scale type 3 is changed to 2 before the page is displayed.
            If gIni.intScaleType = 3 Then
                gIni.intScaleType = 2
            End If

            DisplayPage()

            MintLabelON = 0
            SetLegendInit(L_W.PlanGroupNo)

            Call SetKigouDispDATA()

            KigouDisp.SW = 0
            ' KigouDisp.SW is 1 only when the symbol setting is 1, and 0 otherwise.
            If gIni.intSymbolKigou = 1 Then
                KigouDisp.SW = 1
            Else
                KigouDisp.SW = 0
            End If

            ' Setting -1 and then 0 makes the selection actually change, so tab-change handling
            ' runs even if tab 0 was already selected.
            TabControl.SelectedIndex = -1
            TabControl.SelectedIndex = 0

            ' Hide and Show raise Activated again; Tag is still "", so only the repaint runs.
            Me.Hide()
            Me.Show()

            Me.Tag = "Start"

            Cursor = Cursors.Default

            L_W.PhaseNo = PhaseNo
            ' A room area change resets mintDuctCalc, and the flag is then cleared either way.
            If L_W.RoomAreaChg = 1 Then
                mintDuctCalc = 0
            End If

            L_W.RoomAreaChg = 0

            ' Phases 10 and 11 run the check first with mintMsgOn set to 1. If it is still 1
            ' afterwards, the phase falls back to 9 unless intDuctCheckSkip is 1.
            If L_W.PhaseNo = 11 Or L_W.PhaseNo = 10 Then

                mintMsgOn = 1

                cmdCheck_Click(cmdCheck, New System.EventArgs())

                If mintMsgOn = 1 Then
                    mintMsgOn = 0
                    If gIni.intDuctCheckSkip = 1 Then
                    Else
                        L_W.PhaseNo = 9
                    End If
                End If
            End If

            ' Phase 9 focuses the first lead control. Phase 10 opens the detail view through
            ' cmdSyousai(0). Phase 11 copies the system grid and shows the detail panels. Any
            ' other phase becomes 9.
            Select Case L_W.PhaseNo
                Case 9
                    leadMain_0.Focus()
                Case 10
                    cmdSyousai_Click(cmdSyousai(0), New System.EventArgs())
                Case 11
                    flexSystem2.Cols.Count = flexSystem.Cols.Count
                    flexSystem2.Rows.Count = flexSystem.Rows.Count
                    Dim iii As Short = 0
                    Dim jjj As Short = 0
                    ' Row 0 is skipped and every column of the other rows is copied. Rows whose
                    ' column 2 equals "*局所" get magenta text across the full width.
                    For iii = 1 To flexSystem.Rows.Count - 1
                        For jjj = 0 To flexSystem.Cols.Count - 1
                            flexSystem2(iii, jjj) = flexSystem(iii, jjj)
                        Next jjj
                        If flexSystem2(iii, 2) = "*局所" Then
                            Dim bgStyleFocus As C1.Win.C1FlexGrid.CellStyle
                            bgStyleFocus = flexSystem2.Styles.Add("Magenta")
                            bgStyleFocus.ForeColor = Color.Magenta

                            Dim bgRangeFocus As C1.Win.C1FlexGrid.CellRange
                            bgRangeFocus = flexSystem2.GetCellRange(iii, 0, iii, (flexSystem2.Cols.Count - 1))
                            bgRangeFocus.Style = bgStyleFocus
                        End If
                    Next iii
                    ' The copy keeps the same current row as the source grid.
                    flexSystem2.Row = flexSystem.Row
                    Panel_0.Visible = False
                    TabControl.Visible = False
                    tlbMain.Visible = False
                    Panel_1.Visible = True
                    PanelSyousai.Visible = True
                    PanelSyousai.Dock = DockStyle.Left
                    cmdSyori_1_Click(cmdSyori_1, New System.EventArgs())

                Case Else
                    L_W.PhaseNo = 9
            End Select

            ' Auto-save runs only in phase 9. The status item shows the interval in seconds, for
            ' example 5 minutes as 300 seconds.
            mintIntervalMinute = gIni.intAutoSaveInterval

            If L_W.PhaseNo = 9 Then
                mLastRunTime = Now
                AutoSaveTimer.Start()

                Dim intBuff As Integer = mintIntervalMinute * 60
                stbMain.Items.Item(1).Text = "（回復用データ保存まで 残り " & CStr(intBuff) & " 秒）"
                ' FindRow searches column 2 from row 1 for an exact, case-insensitive match
                ' without wrapping. An ID that is no longer in the parts grid is reset to 0, so
                ' the label below shows none.
                If gintCopyBuzaiID > 0 Then
                    If flexBuzai.FindRow(CStr(gintCopyBuzaiID), 1, 2, False, True, False) = -1 Then
                        gintCopyBuzaiID = 0

                    End If
                End If
                If gintCopyBuzaiID > 0 Then

                    ' The part number shown comes from column 3 of the row that holds the ID.
                    Dim lngGyou As Short = CShort(flexBuzai.FindRow(CStr(gintCopyBuzaiID), 1, 2, False, True, False))
                    Dim strCopyHin As String = CStr(flexBuzai(lngGyou, 3))

                    stbMain.Items.Item(7).Text = "コピー品番：" & strCopyHin & "　　"

                    stbMain.Items.Item(8).Visible = True

                Else
                    stbMain.Items.Item(7).Text = "コピー品番：（なし）　　"

                    stbMain.Items.Item(8).Visible = False
                End If

                ' Items 3 to 5 are shown only when BaseLine.SW is 1. A HozyoPit of 0 is displayed
                ' as 910mm, and any other value is shown as it stands.
                If BaseLine.SW = 1 Then
                    stbMain.Items.Item(3).Visible = True

                    If BaseLine.HozyoSW = 0 Then
                        stbMain.Items.Item(4).Text = " 補助線ON "
                    Else
                        stbMain.Items.Item(4).Text = " 補助線OFF "
                    End If
                    stbMain.Items.Item(4).Visible = True

                    If BaseLine.HozyoPit = 0 Then
                        stbMain.Items.Item(5).Text = " 910mm "
                    Else
                        stbMain.Items.Item(5).Text = " " & BaseLine.HozyoPit & "mm "
                    End If
                    stbMain.Items.Item(5).Visible = True

                Else
                    stbMain.Items.Item(3).Visible = False
                    stbMain.Items.Item(4).Visible = False
                    stbMain.Items.Item(5).Visible = False
                End If

            Else
                ' In any phase other than 9, the timer is stopped and the auto-save, copy and
                ' base-line items are cleared or hidden.
                AutoSaveTimer.Stop()
                stbMain.Items.Item(1).Text = ""

                stbMain.Items.Item(7).Text = ""
                stbMain.Items.Item(8).Visible = False
                stbMain.Items.Item(3).Visible = False
                stbMain.Items.Item(4).Visible = False
                stbMain.Items.Item(5).Visible = False

            End If

            ' Activate raises Activated once more; Tag is "Start" by then, so only the repaint
            ' below runs.
            Activate()

        End If

        ' This part runs on every activation. It repaints the lead control of the selected tab,
        ' and an index of -1 means no tab is selected, so it is skipped.
        wrkIndex = TabControl.SelectedIndex
        If Not (wrkIndex = -1) Then
            leadMain(wrkIndex).ForceRepaint()
        End If

    End Sub
End Class
