Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' Set to -1 by the jump buttons before they choose their target.
    Private Deftyp As Short

    ' 1 while a legend mark (zktKigouBox) is on the plan.
    Private gintHanreiLabel_Chk As Short

    ''' <summary>
    ''' Room lists per shared area (lstRoom0(n-1), lstRoomID0(n-1) for 共用n, ApplyKbnCode 50+n) and for
    ''' 個別 rooms (lstRoom1, lstRoomID1), taken from flexRoom as "階 部屋" (the property dialogs split
    ''' them on the first space); the dialogs fill their room combos from them. A 詳細計算 row (Syousai 1) is no room.
    ''' </summary>
    Private Sub RoomNameSet()
        Dim i As Short
        Dim intArea As Short

        For i = 0 To 5
            lstFloor0(i).Items.Clear()
            lstRoom0(i).Items.Clear()
            lstRoomID0(i).Items.Clear()
            lstRoom0(i).Items.Add(" （直接入力）")
            lstFloor0(i).Items.Add("")
            lstRoomID0(i).Items.Add(0)
        Next i
        lstFloor1.Items.Clear()
        lstRoom1.Items.Clear()
        lstRoomID1.Items.Clear()

        For i = 1 To flexRoom.Rows.Count - 1
            If Trim(CStr(flexRoom.Item(i, flexRoomTextMatrixIndex.RoomName) & "")) = "" Then Continue For
            If CIntSafty(CStr(flexRoom.Item(i, flexRoomTextMatrixIndex.Syousai) & "")) = 1 Then Continue For
            If CStr(flexRoom.Item(i, flexRoomTextMatrixIndex.ApplyKbn) & "") = "個別" Then
                lstRoom1.Items.Add(flexRoom.Item(i, flexRoomTextMatrixIndex.Floor) & " " & flexRoom.Item(i, flexRoomTextMatrixIndex.RoomName))
                lstFloor1.Items.Add(flexRoom.Item(i, flexRoomTextMatrixIndex.Floor))
                lstRoomID1.Items.Add(flexRoom.Item(i, flexRoomTextMatrixIndex.RoomID))
            Else
                intArea = CIntSafty(CStr(flexRoom.Item(i, flexRoomTextMatrixIndex.ApplyKbnCode) & "")) - 50
                If intArea < 1 Or intArea > 6 Then intArea = 1
                lstRoom0(intArea - 1).Items.Add(flexRoom.Item(i, flexRoomTextMatrixIndex.Floor) & " " & flexRoom.Item(i, flexRoomTextMatrixIndex.RoomName))
                lstFloor0(intArea - 1).Items.Add(flexRoom.Item(i, flexRoomTextMatrixIndex.Floor))
                lstRoomID0(intArea - 1).Items.Add(flexRoom.Item(i, flexRoomTextMatrixIndex.RoomID))
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Connection limits of a unit from tbl_Hontai (RA_Max, SA_Max; each other port kind at most 1; the bathroom
    ''' terminals BR_Min/BR_Max), whether the unit may be turned (Flg_rotation), and per kind whether a port may be
    ''' set 未使用 (ConnectD 1: fewer ports than the unit has are enough). An unknown part number gives no limits.
    ''' </summary>
    Public Sub SetConectMinMax(ByVal strHinban As String)
        mintWC = New MIN_MAX
        mintRA = New MIN_MAX
        mintSA = New MIN_MAX
        mintEA = New MIN_MAX
        mintOA = New MIN_MAX
        mintBR = New MIN_MAX
        mintFanType = 0
        mintRotation = 0

        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN=?"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@MainPN", IIf(GetMainPN(Trim(strHinban)) = "", Trim(strHinban), GetMainPN(Trim(strHinban))))
        gdbRDMst = gcmdMst.ExecuteReader()
        If gdbRDMst.Read() Then
            mintRA.MaxCnt = CIntSafty(gdbRDMst("RA_Max").ToString)
            mintSA.MaxCnt = CIntSafty(gdbRDMst("SA_Max").ToString)
            If CIntSafty(gdbRDMst("RA1_SizeP").ToString) > 0 Then mintRA.MinCnt = 1
            If CIntSafty(gdbRDMst("SA1_SizeP").ToString) > 0 Then mintSA.MinCnt = 1
            If CIntSafty(gdbRDMst("EA1_SizeP").ToString) > 0 Then mintEA.MinCnt = 1 : mintEA.MaxCnt = 1
            If CIntSafty(gdbRDMst("OA1_SizeP").ToString) > 0 Then mintOA.MinCnt = 1 : mintOA.MaxCnt = 1
            mintWC.MaxCnt = 1
            mintBR.MinCnt = CIntSafty(gdbRDMst("BR_Min").ToString)
            mintBR.MaxCnt = CIntSafty(gdbRDMst("BR_Max").ToString)
            mintRotation = CIntSafty(gdbRDMst("Flg_rotation").ToString)
        End If
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
        mintWC.ConnectD = IIf(mintWC.MinCnt < mintWC.MaxCnt, 1, 0)
        mintRA.ConnectD = IIf(mintRA.MinCnt < mintRA.MaxCnt, 1, 0)
        mintSA.ConnectD = IIf(mintSA.MinCnt < mintSA.MaxCnt, 1, 0)
        mintEA.ConnectD = IIf(mintEA.MinCnt < mintEA.MaxCnt, 1, 0)
        mintOA.ConnectD = IIf(mintOA.MinCnt < mintOA.MaxCnt, 1, 0)
        mintBR.ConnectD = IIf(mintBR.MinCnt < mintBR.MaxCnt, 1, 0)
    End Sub

    ''' <summary>
    ''' Exhaust-side (EA) operating point of a unit at a notch: the unit's P-Q curve is read into
    ''' sngQ/sngP (GetPqPointSpline) and the point at the total exhaust flow is returned in sngEAY0
    ''' (flow) and sngEAY (pressure). Both stay 0 when the notch has no curve there.
    ''' </summary>
    Public Sub GetPqPointEA(ByRef intNotch As Short, ByRef intTotalKyuuki As Short, ByRef strHinban As String, ByRef intBuzaiID As Short, _
                            ByRef intTotalHaiki As Short, ByRef intRes As Short, ByRef intHz As Short, _
                            ByRef sngQ() As Single, ByRef sngP() As Single, ByRef sngEAY0 As Single, ByRef sngEAY As Single)
        Dim sngMaxQ As Single
        Dim sngMaxP As Single
        Dim intRA As Short = 0
        Dim intPipe As Short = 0
        Dim i As Short

        sngEAY0 = 0
        sngEAY = 0
        If Not GetPqPointSpline(intNotch, intHz, intRA, sngQ, sngP, strHinban, sngMaxQ, sngMaxP, intPipe) Then Exit Sub
        For i = 1 To UBound(sngQ)
            If sngQ(i) = 0 And sngP(i) = 0 Then Exit For
            If sngQ(i) >= intTotalHaiki Then
                sngEAY0 = intTotalHaiki
                sngEAY = sngP(i - 1) + (sngP(i) - sngP(i - 1)) * (intTotalHaiki - sngQ(i - 1)) / IIf(sngQ(i) = sngQ(i - 1), 1, sngQ(i) - sngQ(i - 1))
                Exit For
            End If
        Next i
        intRes = IIf(sngEAY0 = 0, 0, 1)
    End Sub

    ''' <summary>
    ''' Fills cmbFlex (the grid's in-cell combo) with the duct kinds (CodeIndexD, Code1 'DuctSyu') in
    ''' their order; outside eco mode the eco-only kinds (MESC 1) are left out.
    ''' </summary>
    Private Sub SetFlexCombo(ByVal strSyu As String, ByVal intMode As Short)
        cmbFlex.Items.Clear()
        gcmdMst.CommandText = "select * from CodeIndexD WHERE Code1='DuctSyu' ORDER BY RecNo"
        gdbRDMst = gcmdMst.ExecuteReader()
        Do While gdbRDMst.Read()
            If gIni.intEcoMode = 0 And CIntSafty(gdbRDMst("MESC").ToString) = 1 Then Continue Do
            If Trim(gdbRDMst("Name").ToString) <> "" Then cmbFlex.Items.Add(Trim(gdbRDMst("Name").ToString))
        Loop
        gdbRDMst.Close()
    End Sub

    ''' <summary>
    ''' Shows the legend label (lblHanrei) only while a legend is set for the plan group.
    ''' </summary>
    Private Sub chkHanreiLabel()
        gintHanreiLabel_Chk = 0
        For Each objZ As Zukei In mcolZukeis
            If objZ.intType = 52 Then
                gintHanreiLabel_Chk = 1
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Phase 10 leaving check: a unit row of flexSystem2 whose notch is not chosen (SelectNotch 0)
    ''' is reported; returns the number of such units (0 = leave).
    ''' </summary>
    Private Function chkGyoumu10_NotchHL() As Short
        Dim i As Short
        Dim intCnt As Short = 0
        For i = 1 To flexSystem2.Rows.Count - 1
            If Trim(CStr(flexSystem2.Item(i, HontaiIndex.ProductNo) & "")) <> "" Then
                If CIntSafty(CStr(flexSystem2.Item(i, HontaiIndex.SelectNotch) & "")) = 0 And CIntSafty(CStr(flexSystem2.Item(i, HontaiIndex.NotchCnt) & "")) > 0 Then
                    intCnt = intCnt + 1
                End If
            End If
        Next i
        If intCnt > 0 Then
            MsgBox("ノッチが選択されていない機器があります。", MsgBoxStyle.Information, "ノッチ確認")
        End If
        chkGyoumu10_NotchHL = intCnt
    End Function

    ''' <summary>
    ''' Writes tblHinbanK (the unit list the estimate and the ventilation sheet read for a plan of 50 and over) from
    ''' the units of the grid, one row per unit: GroopNo its HontID, part number, floor (ID and name from the unit's
    ''' part row), kind, name, plan number and list price.
    ''' </summary>
    Private Sub UpdateHinbanK(ByRef objTarget As C1FlexGrid)
        Dim i As Short
        Dim intRow As Integer
        Dim strFloor As String
        gcmd.CommandText = "delete from tblHinbanK"
        gcmd.ExecuteNonQuery()
        For i = 1 To objTarget.Rows.Count - 1
            If Trim(CStr(objTarget.Item(i, HontaiIndex.ProductNo) & "")) = "" Then Continue For
            intRow = flexBuzai.FindRow(CStr(objTarget.Item(i, HontaiIndex.BuzaiID)), 1, BuzaiIndex.BuzaiID, False, True, False)
            strFloor = If(intRow > 0, CStr(flexBuzai.Item(intRow, BuzaiIndex.FloorName) & ""), "")
            gcmd.CommandText = "insert into tblHinbanK (GroopNo, Hinban, FloorID, FloorNew, Floor, KikiType, KikiName, PlanNo, Tanka) values (?, ?, ?, ?, ?, ?, ?, ?, ?)"
            gcmd.Parameters.Clear()
            gcmd.Parameters.AddWithValue("@GroopNo", CIntSafty(CStr(objTarget.Item(i, HontaiIndex.HontID) & "")))
            gcmd.Parameters.AddWithValue("@Hinban", Trim(CStr(objTarget.Item(i, HontaiIndex.ProductNo) & "")))
            gcmd.Parameters.AddWithValue("@FloorID", If(intRow > 0, CIntSafty(CStr(flexBuzai.Item(intRow, BuzaiIndex.FloorID) & "")), 0))
            gcmd.Parameters.AddWithValue("@FloorNew", strFloor)
            gcmd.Parameters.AddWithValue("@Floor", strFloor)
            gcmd.Parameters.AddWithValue("@KikiType", CIntSafty(CStr(objTarget.Item(i, HontaiIndex.KikiType) & "")))
            gcmd.Parameters.AddWithValue("@KikiName", CStr(objTarget.Item(i, HontaiIndex.TypeName) & ""))
            gcmd.Parameters.AddWithValue("@PlanNo", L_W.PlanNo)
            gcmd.Parameters.AddWithValue("@Tanka", GetTanka(Trim(CStr(objTarget.Item(i, HontaiIndex.ProductNo) & ""))))
            gcmd.ExecuteNonQuery()
            gcmd.Parameters.Clear()
        Next i
    End Sub

    ''' <summary>
    ''' Phase 11: the P-Q sheet list of the calculation print (tblPQDuct): one row per unit and side
    ''' that has a flow (RA, SA), numbered in grid order, all to be printed.
    ''' </summary>
    Private Sub SetPQCalcData()
        Dim i As Short
        Dim intRec As Short = 0
        Dim strRASA As String
        gcmd.CommandText = "delete from tblPQDuct"
        gcmd.ExecuteNonQuery()
        For i = 1 To flexSystem2.Rows.Count - 1
            If CIntSafty(CStr(flexSystem2.Item(i, HontaiIndex.BuzaiID) & "")) = 0 Then Continue For
            For Each strRASA In New String() {"RA", "SA"}
                If CSngSafty(CStr(flexSystem2.Item(i, IIf(strRASA = "RA", HontaiIndex.RAQ1, HontaiIndex.SAQ1)) & "")) = 0 Then Continue For
                intRec = intRec + 1
                gcmd.CommandText = "insert into tblPQDuct (LocalSW, RecNo, BuzaiID, SameBuzaiID, RASA, OutPage, OutFlg) values (?, ?, ?, 0, ?, 1, 1)"
                gcmd.Parameters.Clear()
                gcmd.Parameters.AddWithValue("@LocalSW", CIntSafty(CStr(flexSystem2.Item(i, HontaiIndex.Local_Sw) & "")))
                gcmd.Parameters.AddWithValue("@RecNo", intRec)
                gcmd.Parameters.AddWithValue("@BuzaiID", CIntSafty(CStr(flexSystem2.Item(i, HontaiIndex.BuzaiID) & "")))
                gcmd.Parameters.AddWithValue("@RASA", strRASA)
                gcmd.ExecuteNonQuery()
                gcmd.Parameters.Clear()
            Next
        Next i
    End Sub

    ''' <summary>
    ''' A row of the system list chosen: the unit's shapes are selected on the plan.
    ''' </summary>
    Private Sub flexSystem_RowColChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flexSystem.RowColChange
        If flexSystem.Row < 1 Or flexSystem.Row > flexSystem.Rows.Count - 1 Then Exit Sub
        ZukeiSelectMode(CIntSafty(CStr(flexSystem.Item(flexSystem.Row, HontaiIndex.BuzaiID) & "")))
    End Sub

    ''' <summary>
    ''' The system list's room (部屋名) after the plan is read: tblHinbanD holds none, so each unit takes the room of its
    ''' part row (tblBuzaiD RoomName), which the property dialogs write together with the list's column.
    ''' </summary>
    Private Sub SetSystemRoomName()
        Dim i As Short
        Dim intRow As Integer
        For i = 1 To flexSystem.Rows.Count - 1
            intRow = flexBuzai.FindRow(CStr(flexSystem.Item(i, HontaiIndex.BuzaiID)), 1, BuzaiIndex.BuzaiID, False, True, False)
            If intRow > 0 Then flexSystem.Item(i, HontaiIndex.RoomName) = flexBuzai.Item(intRow, BuzaiIndex.RoomName)
        Next i
    End Sub

    ''' <summary>
    ''' 物件全体の換気計算/判定表示: phase 11, the whole building calculated (ProcessPageInCalcDuct: tables A/B from the
    ''' system list, then addDuctKisyu's judgement, as leaving phase 10 does) and the judgement panel in place of the detail panel.
    ''' </summary>
    Private Sub cmdSyori_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSyori_1.Click
        L_W.PhaseNo = 11
        AutoSaveTimer.Stop()
        mintNotchTypeB = False
        mintSystem2ChgSw = 0
        Call ProcessPageInCalcDuct()
        Call ProcessPageInCalcDuctC(IIf(optRASA_0.Checked, 0, 1), 0)
        Call setHinbanRASADisp()
        PanelSyousai.Visible = False
        PanelKanki.Visible = True
        PanelKanki.Dock = DockStyle.Left
        PanelKanki.BringToFront()
    End Sub

    ''' <summary>
    ''' 描画(D): the part for the palette row is chosen (frmHinSelect) and its symbol placed where the
    ''' palette row was dropped (or in the middle of the view), with its rows in the system, part and
    ''' point grids (new part and unit IDs) and its connection points from the master.
    ''' </summary>
    Private Sub cmdDraw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDraw.Click
        Dim intTab As Short
        Dim objZukei As Zukei
        Dim strSymbolName As String
        Dim strName As String
        Dim intBuzaiID As Short
        Dim intHontID As Short
        Dim intRow As Short
        Dim i As Short
        Dim lngX As Integer
        Dim lngY As Integer
        Dim sngScale As Single
        Dim lngDummy As Integer = 0
        Dim intFaceC As Short = 0
        Dim hDC As Integer
        Dim lngLength As Integer
        Dim intF As Integer
        Dim sngZeta As Single
        Dim strColor As String

        If flexSymbol.Row < 1 Then Exit Sub
        If CStr(flexSymbol.Item(flexSymbol.Row, SymbolIdx.Code) & "") = "" Then Exit Sub
        strSymbolName = Trim(CStr(flexSymbol.Item(flexSymbol.Row, SymbolIdx.SymbolName) & ""))
        ' A duct row (記号 R): the duct is drawn on the plan point by point (mode 22, each click a segment);
        ' its sequence restarts at 1, so its first segment takes a new part ID (as Bezier3's do).
        If CStr(flexSymbol.Item(flexSymbol.Row, SymbolIdx.Code) & "") = "R" Then
            mlngBezierSeqNumber = 1
            Call ChangeMode(CShort(22))
            Exit Sub
        End If
        strName = Trim(CStr(flexSymbol.Item(flexSymbol.Row, SymbolIdx.HinName) & ""))
        ' A new part, not an edit of the selected one (frmHinSelect edits a selected shape).
        For Each objZ As Zukei In mcolZukeis
            objZ.blnSelect = False
        Next
        ' Placing a symbol: the part list records the choice in User\PrePN.mdb (frmHinSelect's symbol paste mode).
        frmHinSelect.MintSymbolPasteMode = 1
        If frmHinSelect.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
            frmHinSelect.Dispose()
            Exit Sub
        End If
        intTab = TabControl.SelectedIndex
        Call UndoFileSet()

        ' New IDs after the highest in use.
        For i = 1 To flexBuzai.Rows.Count - 1
            If CIntSafty(CStr(flexBuzai.Item(i, BuzaiIndex.BuzaiID) & "")) > mintBuzaiID Then mintBuzaiID = CIntSafty(CStr(flexBuzai.Item(i, BuzaiIndex.BuzaiID) & ""))
        Next i
        mintBuzaiID = mintBuzaiID + 1
        intBuzaiID = mintBuzaiID
        intHontID = 0
        If frmHinSelect.MstrKigou = "D" Or frmHinSelect.MstrKigou = "V" Or frmHinSelect.MstrKigou = "v" Then
            For i = 1 To flexSystem.Rows.Count - 1
                If CIntSafty(CStr(flexSystem.Item(i, HontaiIndex.HontID) & "")) > intHontID Then intHontID = CIntSafty(CStr(flexSystem.Item(i, HontaiIndex.HontID) & ""))
            Next i
            intHontID = intHontID + 1
        End If

        objZukei = New Zukei
        Try
            objZukei.intType = CShort([Enum].Parse(GetType(Zukei.ZukeiType), "zktSymbol" & strSymbolName))
        Catch ex As ArgumentException
            ' The kitchen hood's palette name is the short one tblZukeiD uses (zktSymbolAirInKitch).
            objZukei.intType = IIf(strSymbolName = "AirInKitch", zktSymbolAirInKitch, Zukei.ZukeiType.zktSymbolMainUnit)
        End Try
        objZukei.intZumenID = L_W.ZumenID
        objZukei.strKigou = frmHinSelect.MstrKigou
        objZukei.strHinban = frmHinSelect.MstrHinban
        objZukei.lngKikiType = frmHinSelect.MintKikiType
        objZukei.lngDsize = frmHinSelect.MintDsize
        objZukei.Scale_S = gintScale_S(intTab)
        objZukei.strColorCodeName = ""
        objZukei.strStrings = L_W.ZumenID & "," & objZukei.strKigou & "," & objZukei.lngKikiType & "," & strName & ",," & intHontID & "," & intBuzaiID & "," & objZukei.strHinban & ",,0,0," & objZukei.lngKikiType & "," & GetKikiFlg_N(objZukei.strHinban)
        ' The colour (or louvre) chosen with the part goes to the unit's row, as 品番変更 keeps it (frmPropD).
        strColor = frmHinSelect.MstrColor
        frmHinSelect.Dispose()

        ' Sizes and connection points of the part (mm) by its kind, then in drawing units by the plan's scale.
        Select Case objZukei.intType
            Case Zukei.ZukeiType.zktSymbolAirOutVHS, Zukei.ZukeiType.zktSymbolAirInVHS
                ' A box: size, f and ζ from tbl_grille_VHS; its row in the box list as frmPropX adds one.
                Call ConPointSetVHS(0, objZukei.strHinban, lngLength, objZukei.lngValue5, intF, sngZeta, _
                                    objZukei.intFaceCnt_R, objZukei.intFaceCnt_L, objZukei.intFaceCnt_D, objZukei.intFaceCnt_U, objZukei.ConPointWork, objZukei)
                objZukei.lngValue7 = lngLength
                flexBuzaiVHS.Rows.Count = flexBuzaiVHS.Rows.Count + 1
                intRow = flexBuzaiVHS.Rows.Count - 1
                flexBuzaiVHS.Item(intRow, BuzaiVHSIndex.BuzaiID) = intBuzaiID
                flexBuzaiVHS.Item(intRow, BuzaiVHSIndex.Width) = objZukei.lngValue5
                flexBuzaiVHS.Item(intRow, BuzaiVHSIndex.Length) = lngLength
                flexBuzaiVHS.Item(intRow, BuzaiVHSIndex.f) = intF
                flexBuzaiVHS.Item(intRow, BuzaiVHSIndex.Syu) = IIf(objZukei.intType = Zukei.ZukeiType.zktSymbolAirOutVHS, "SA", "RA")
                flexBuzaiVHS.Item(intRow, BuzaiVHSIndex.zeta) = sngZeta
                flexBuzaiVHS.Item(intRow, BuzaiVHSIndex.Box_SizeFlg) = 0
                flexBuzaiVHS.Item(intRow, BuzaiVHSIndex.Box_W) = objZukei.lngValue5 + 50
                flexBuzaiVHS.Item(intRow, BuzaiVHSIndex.Box_L) = lngLength + 50
            Case zktSymbolAirInKitch
                ' A kitchen hood: blocks A/B/C, grease filter and ζ from tbl_grille_KITCHEN; its row as frmPropK adds one.
                Dim intSize(5) As Integer
                Call ConPointSetKitchen(0, objZukei.strHinban, lngLength, objZukei.lngValue5, intSize(0), intSize(1), intSize(2), intSize(3), intSize(4), intSize(5), intF, sngZeta, _
                                        objZukei.intFaceCnt_R, objZukei.intFaceCnt_L, objZukei.intFaceCnt_D, objZukei.intFaceCnt_U, objZukei.ConPointWork, objZukei)
                objZukei.lngValue7 = lngLength
                flexBuzaiKitchen.Rows.Count = flexBuzaiKitchen.Rows.Count + 1
                intRow = flexBuzaiKitchen.Rows.Count - 1
                flexBuzaiKitchen.Item(intRow, 1) = intBuzaiID
                flexBuzaiKitchen.Item(intRow, 2) = objZukei.lngValue5
                flexBuzaiKitchen.Item(intRow, 3) = lngLength
                flexBuzaiKitchen.Item(intRow, 4) = intSize(1)
                flexBuzaiKitchen.Item(intRow, 5) = intSize(0)
                flexBuzaiKitchen.Item(intRow, 6) = intSize(3)
                flexBuzaiKitchen.Item(intRow, 7) = intSize(2)
                flexBuzaiKitchen.Item(intRow, 9) = intSize(5)
                flexBuzaiKitchen.Item(intRow, 10) = intSize(4)
                flexBuzaiKitchen.Item(intRow, 12) = "RA"
                flexBuzaiKitchen.Item(intRow, 13) = sngZeta
                flexBuzaiKitchen.Item(intRow, 14) = intF
            Case Zukei.ZukeiType.zktSymbolYKan
                ' A branch: its main port on the left and its branches on the right from tbl_branchY_V, as ReadZukeiDCon
                ' builds them for a shape whose stored points (none yet) do not match its face count.
                objZukei.intFaceCnt_L = 1
                Call ReadZukeiDCon(0, objZukei)
            Case Zukei.ZukeiType.zktSymbolVentBox, Zukei.ZukeiType.zktSymbolAirOut To Zukei.ZukeiType.zktSymbolAirIn3
                ' A grille or hood: one port of its duct size in its centre (the face L point Draw places there), RA on the
                ' air-in kinds and SA on the air-out ones, as ReadZukeiDCon gives it from tbl_grille_V.
                objZukei.ConPointWork(0).Face = "L"
                objZukei.ConPointWork(0).Syu = IIf(objZukei.intType = Zukei.ZukeiType.zktSymbolAirOut Or objZukei.intType = Zukei.ZukeiType.zktSymbolAirOut2 Or objZukei.intType = Zukei.ZukeiType.zktSymbolAirOut3, "SA", "RA")
                objZukei.ConPointWork(0).Dsize = objZukei.lngDsize
                objZukei.intFaceCnt_L = 1
            Case Else
                Call ConPointSet(2, objZukei.strHinban, objZukei.lngValue7, objZukei.lngValue5, objZukei.lngValue4, objZukei.lngValue3, objZukei.lngValue8, lngDummy, lngDummy, _
                                 objZukei.intFaceCnt_R, objZukei.intFaceCnt_L, objZukei.intFaceCnt_D, objZukei.intFaceCnt_U, intFaceC, objZukei.ConPointWork, objZukei)
        End Select
        sngScale = CSngSafty(lblScalePlanning.Text)
        If sngScale <= 0 Then sngScale = 1
        If objZukei.lngValue5 = 0 Then objZukei.lngValue5 = 250
        If objZukei.lngValue7 = 0 Then objZukei.lngValue7 = 250
        objZukei.lngValue5 = CInt(objZukei.lngValue5 / sngScale)
        objZukei.lngValue7 = CInt(objZukei.lngValue7 / sngScale)
        objZukei.lngValue4 = 0
        objZukei.lngValue3 = 0
        objZukei.lngValue8 = 0

        If mblnSymbolSelectMove Then
            lngX = mintClickX
            lngY = mintClickY
        Else
            lngX = leadMain(intTab).Width \ 2
            lngY = leadMain(intTab).Height \ 2
        End If
        objZukei.lngValue1 = c2bX(lngX)
        objZukei.lngValue2 = c2bY(lngY)

        objZukei.blnSelect = True
        mcolZukeis.Add(objZukei)
        hDC = leadMain(intTab).GetClientDC()
        Call objZukei.Draw(hDC)
        leadMain(intTab).ReleaseClientDC()

        ' The unit's row in the system list.
        If intHontID > 0 Then
            flexSystem.Rows.Count = flexSystem.Rows.Count + 1
            intRow = flexSystem.Rows.Count - 1
            flexSystem.Item(intRow, HontaiIndex.ZumenID) = L_W.ZumenID
            flexSystem.Item(intRow, HontaiIndex.ProductNo) = objZukei.strHinban
            flexSystem.Item(intRow, HontaiIndex.Syu) = "共用"
            flexSystem.Item(intRow, HontaiIndex.Dsize) = objZukei.lngDsize
            flexSystem.Item(intRow, HontaiIndex.AreaNo) = 1
            flexSystem.Item(intRow, HontaiIndex.FloorID) = L_W.ZumenID
            flexSystem.Item(intRow, HontaiIndex.ApplyKbn) = 51
            flexSystem.Item(intRow, HontaiIndex.HontID) = intHontID
            flexSystem.Item(intRow, HontaiIndex.BuzaiID) = intBuzaiID
            flexSystem.Item(intRow, HontaiIndex.Kobetu) = 0
            flexSystem.Item(intRow, HontaiIndex.KikiType) = objZukei.lngKikiType
            flexSystem.Item(intRow, HontaiIndex.TypeName) = strName
            flexSystem.Item(intRow, HontaiIndex.TypeFlg) = objZukei.lngKikiType
            flexSystem.Item(intRow, HontaiIndex.KikiFlg_N) = GetKikiFlg_N(objZukei.strHinban)
            flexSystem.Item(intRow, HontaiIndex.Opt) = strColor
            flexSystem.Item(intRow, HontaiIndex.Rotation) = 0
        End If

        ' The part's row.
        flexBuzai.Rows.Count = flexBuzai.Rows.Count + 1
        intRow = flexBuzai.Rows.Count - 1
        flexBuzai.Item(intRow, BuzaiIndex.Floor) = L_W.ZumenID
        flexBuzai.Item(intRow, BuzaiIndex.HontID) = intHontID
        flexBuzai.Item(intRow, BuzaiIndex.BuzaiID) = intBuzaiID
        flexBuzai.Item(intRow, BuzaiIndex.Hinban) = objZukei.strHinban
        flexBuzai.Item(intRow, BuzaiIndex.Kigou) = objZukei.strKigou
        flexBuzai.Item(intRow, BuzaiIndex.Name) = strName
        flexBuzai.Item(intRow, BuzaiIndex.Dsize) = objZukei.lngDsize
        flexBuzai.Item(intRow, BuzaiIndex.FloorID) = L_W.ZumenID
        flexBuzai.Item(intRow, BuzaiIndex.FloorName) = Choose(L_W.ZumenID, L_W.Floor_1, L_W.Floor_2, L_W.Floor_3, L_W.Floor_4, L_W.Floor_5, L_W.Floor_6, L_W.Floor_7, L_W.Floor_8, L_W.Floor_9)
        flexBuzai.Item(intRow, BuzaiIndex.AreaNo) = 1
        ' 共用1 (51), as a part placed with no package row gets it (basZumen.PasteSymbolPACSet): frmPropD and frmUnitSet read the unit's apply kind here.
        flexBuzai.Item(intRow, BuzaiIndex.ApplyKbn) = 51

        ' Its connection points (placed by Draw), not yet connected.
        For i = 0 To 20
            If objZukei.ConPointWork(i).Face = "" Then Exit For
            ' A face Draw places no point on (a box's right port) gets no row, as the loader and the move loop skip it.
            If objZukei.RAPointWork(i).X = 0 Then Continue For
            flexPoint.Rows.Count = flexPoint.Rows.Count + 1
            intRow = flexPoint.Rows.Count - 1
            flexPoint.Item(intRow, PointIndex.BuzaiID) = intBuzaiID
            flexPoint.Item(intRow, PointIndex.SubNo) = i + 1
            flexPoint.Item(intRow, PointIndex.Kigou) = objZukei.strKigou
            flexPoint.Item(intRow, PointIndex.X) = objZukei.RAPointWork(i).X
            flexPoint.Item(intRow, PointIndex.Y) = objZukei.RAPointWork(i).Y
            flexPoint.Item(intRow, PointIndex.SR) = objZukei.ConPointWork(i).Syu
            flexPoint.Item(intRow, PointIndex.Dsize) = objZukei.ConPointWork(i).Dsize
            flexPoint.Item(intRow, PointIndex.AiteID) = 0
            flexPoint.Item(intRow, PointIndex.AiteSubNo) = 0
            flexPoint.Item(intRow, PointIndex.AiteKigou) = ""
        Next i

        leadMain(intTab).ForceRepaint()
    End Sub

End Class
