Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>013 EFanPlanSub03, the estimate-detail editor (見積明細追加), started as 010's 見積 button starts it.</summary>
Public Class Part013Tests

    Private Const mcstrKanriNo As String = "A013"

    ''' <summary>
    ''' A run folder with the exes and, when asked, a planned project handed over as LinkExe/010 do: two rooms
    ''' on two floors, one fan each (tblHinban) and one part each (tblBuzai).
    ''' </summary>
    Private Shared Function MakeRun(ByVal blnProject As Boolean) As String
        Dim strRoot As String = MakeRunFolderWithExes()
        If blnProject Then
            HandOver(strRoot, mcstrKanriNo, "PlanNo=10", "PlanGroupNo=1")
            Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"),
                   "INSERT INTO tblPlan (PlanNo,PlanGroupNo,PlanName) VALUES (10,1,'プラン1'); " &
                   "INSERT INTO tblRoom (RoomID,FloorID,ZumenID,SeqNumber,FloorNew,RoomName,KikiType_0,KikiType_1) VALUES (1,1,1,1,'1F','居間',1,0),(2,2,1,2,'2F','寝室',1,0); " &
                   "INSERT INTO tblHinban (RoomID,RoomIDSub,KikiType,Hinban,HinName,Daisu,Tanka) VALUES (1,1,0,'VF-100A','天井換気扇 100φ',1,18000),(2,1,0,'VF-150B','天井換気扇 150φ',2,26000); " &
                   "INSERT INTO tblBuzai (RoomID,RoomIDSub,KikiType,Syu,HinbanB,HinName,Daisu,Tanka) VALUES (1,1,0,2,'GR-100W','丸形グリル 100φ',1,1500),(2,1,0,2,'DU-100','塩ビダクト 100φ',3,2400);")
        Else
            File.WriteAllLines(Path.Combine(strRoot, "EFanLink_10.ini"), {"[Link]", "KanriNo=" & mcstrKanriNo})
        End If
        Return strRoot
    End Function

    ''' <summary>
    ''' 013-1, 013-8, 013-9: started with the KanriNo, the editor lists the project's estimate lines; a
    ''' double-click on 印字 of the duct part of 2F 寝室 marks it 無, and 登録 (answered Yes) stores the part
    ''' as not output and logs it under its block's unit and system, then the program closes.
    ''' </summary>
    <Fact>
    Public Sub Start_MarkNonPrint_Save_WritesBuzaiAndLog()
        Dim strRoot As String = MakeRun(True)
        Dim strDb As String = Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb")
        Using p As Process = StartExe(strRoot, "EFanPlanSub03.exe", mcstrKanriNo)
            Try
                Assert.True(WaitWindow(p, "見積明細追加"), "the editor did not open")
                Dim strWin As String = Xdotool("search --onlyvisible --pid " & p.Id & " --name 見積明細追加").Split(ChrW(10))(0).Trim()
                Xdotool("windowmove " & strWin & " 24 23")
                Threading.Thread.Sleep(3000)
                Xdotool("mousemove 435 223 click --repeat 2 --delay 80 1")        '4行目（DU-100）の印字
                Threading.Thread.Sleep(1000)
                Xdotool("mousemove 627 537 click 1")                               '登録
                Assert.True(WaitWindow(p, "Sub03", 20), "no question before saving")
                Xdotool("key Return")
                Assert.True(p.WaitForExit(30000), "the editor did not close after saving")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.Equal("GR-100W|0" & vbLf & "DU-100|1", Sqlite(strDb, "SELECT HinbanB, Out_Flg FROM tblBuzai ORDER BY RoomID").Replace(vbCr, ""))
        Assert.Equal("2F 寝室|VF-150B|DU-100|3", Sqlite(strDb, "SELECT Keitou, Hinban, HinbanB, Daisu FROM tblMituLog"))
    End Sub

    ''' <summary>
    ''' 013-11: with a non-print log of an earlier save, 印字「無」設定のログ表示 lists it; 全選択 and
    ''' 選択データ削除 (answered Yes) delete the chosen save's rows from tblMituLog.
    ''' </summary>
    <Fact>
    Public Sub LogView_DeleteChosen_RemovesLogRows()
        Dim strRoot As String = MakeRun(True)
        Dim strDb As String = Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb")
        Sqlite(strDb, "INSERT INTO tblMituLog (RecNo,syuuseibi,KanriNo,Keitou,Hinban,HinbanB,HinName,Daisu) VALUES (4,'2026-12-01 10:00:00','A013','2F 寝室','VF-150B','DU-100','塩ビダクト 100φ',3);")
        Using p As Process = StartExe(strRoot, "EFanPlanSub03.exe", mcstrKanriNo)
            Try
                Assert.True(WaitWindow(p, "見積明細追加"), "the editor did not open")
                Dim strWin As String = Xdotool("search --onlyvisible --pid " & p.Id & " --name 見積明細追加").Split(ChrW(10))(0).Trim()
                Xdotool("windowmove " & strWin & " 24 23")
                Threading.Thread.Sleep(3000)
                Xdotool("mousemove 625 97 click 1")                                '印字「無」設定のログ表示
                Threading.Thread.Sleep(2000)
                Xdotool("mousemove 450 101 click 1")                               'ログ画面を前面に
                Threading.Thread.Sleep(2000)
                For Each strId As String In Xdotool("search --onlyvisible --pid " & p.Id & " --name .").Split(ChrW(10))
                    If strId.Trim() <> "" AndAlso Xdotool("getwindowgeometry " & strId.Trim()).Contains("754x") Then Xdotool("windowmove " & strId.Trim() & " 100 102")
                Next
                Threading.Thread.Sleep(1000)
                Xdotool("mousemove 200 522 click 1")                               '全選択
                Threading.Thread.Sleep(500)
                Xdotool("mousemove 702 522 click 1")                               '選択データ削除
                Assert.True(WaitWindow(p, "ログデータ削除", 20), "no question before deleting")
                Threading.Thread.Sleep(1000)
                Xdotool("mousemove 594 543 click 1")                               'Yes
                Threading.Thread.Sleep(3000)
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.Equal("0", Sqlite(strDb, "SELECT COUNT(*) FROM tblMituLog"))
    End Sub

    ''' <summary>013-1, error path: without the project database the editor cancels and closes by itself.</summary>
    <Fact>
    Public Sub Start_WithoutProjectDb_Closes()
        Dim strRoot As String = MakeRun(False)
        Using p As Process = StartExe(strRoot, "EFanPlanSub03.exe", mcstrKanriNo)
            Try
                Assert.True(p.WaitForExit(60000), "the editor did not close")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 013-13: ｷｬﾝｾﾙ of the duct dialog makes the one tblMituSitei row when there is none (tax display
    ''' flag from the tax flag) and answers Cancel; a second cancel adds no row.
    ''' </summary>
    <Fact>
    Public Sub DuctDialog_Cancel_EnsuresMituSiteiRow()
        Dim strRoot As String = MakeRun(True)
        Dim strDb As String = Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb")
        Dim strResult As String = ""
        OnUi(Sub()
                 PointIni(Global.EFanplanSub03.basFanPlanning.gIni, strRoot)
                 Global.EFanplanSub03.basFanPlanning.gIni.intTaxFlg = 1
                 Global.EFanplanSub03.basFanPlanning.gIni.intTaxDispFlg = 0
                 Global.EFanplanSub03.basCommon.OpenKenDB(mcstrKanriNo, Path.Combine(strRoot, "Work"))
                 Dim f As Global.EFanplanSub03.frmDuctMitu = Global.EFanplanSub03.My.MyProject.Forms.frmDuctMitu
                 Dim m As MethodInfo = f.GetType().GetMethod("cmdCansel_Click", BindingFlags.NonPublic Or BindingFlags.Instance)
                 m.Invoke(f, {f.cmdCansel, EventArgs.Empty})
                 strResult = f.DialogResult.ToString() & "|" & Global.EFanplanSub03.basFanPlanning.gIni.intTaxDispFlg
                 Global.EFanplanSub03.My.MyProject.Forms.frmDuctMitu = Nothing
                 f = Global.EFanplanSub03.My.MyProject.Forms.frmDuctMitu
                 m.Invoke(f, {f.cmdCansel, EventArgs.Empty})
                 Global.EFanplanSub03.basFanPlanning.gcnDatabase.Close()
             End Sub)
        Assert.Equal("Cancel|1", strResult)
        Assert.Equal("1", Sqlite(strDb, "SELECT COUNT(*) FROM tblMituSitei"))
    End Sub

    ''' <summary>
    ''' 013-14: 前回設定値を適用 copies the previous quantities and amounts (columns 8/9) into 修正入力値
    ''' (10/11) and totals them in row 1; 自動計算値を適用 then takes the automatic ones (6/7) instead.
    ''' </summary>
    <Fact>
    Public Sub DuctDialog_Copy_AppliesPreviousThenAutoValues()
        Dim strRoot As String = MakeRun(True)
        Dim strResult As String = ""
        OnUi(Sub()
                 PointIni(Global.EFanplanSub03.basFanPlanning.gIni, strRoot)
                 Global.EFanplanSub03.basCommon.OpenKenDB(mcstrKanriNo, Path.Combine(strRoot, "Work"))
                 Global.EFanplanSub03.basCommon.OpenMstDB()
                 Global.EFanplanSub03.basFigure.OpenAutoPESDB()
                 Dim f As Global.EFanplanSub03.frmDuctMitu = Global.EFanplanSub03.My.MyProject.Forms.frmDuctMitu
                 With f.flexDuctList
                     .Cols.Count = 13
                     .Rows.Count = 4
                     .Item(1, 0) = "" : .Item(2, 0) = "" : .Item(3, 0) = ""             '継手の付かない行
                     .Item(2, 1) = "DU-100" : .Item(2, 3) = 2400
                     .Item(2, 6) = 2 : .Item(2, 7) = 4800 : .Item(2, 8) = 3 : .Item(2, 9) = 7200
                     .Item(3, 1) = "DU-150" : .Item(3, 3) = 3000
                     .Item(3, 6) = 1 : .Item(3, 7) = 3000 : .Item(3, 8) = 0 : .Item(3, 9) = 0
                 End With
                 Global.EFanplanSub03.basMituTotal.intLEnd = 3
                 f.cmdCopy_Click(f.cmdCopy_1, EventArgs.Empty)
                 strResult = f.flexDuctList.Item(2, 10) & "," & f.flexDuctList.Item(3, 10) & "," & f.flexDuctList.Item(1, 11)
                 f.cmdCopy_Click(f.cmdCopy_0, EventArgs.Empty)
                 strResult &= "|" & f.flexDuctList.Item(2, 10) & "," & f.flexDuctList.Item(3, 10) & "," & f.flexDuctList.Item(1, 11)
                 Global.EFanplanSub03.My.MyProject.Forms.frmDuctMitu = Nothing
                 Global.EFanplanSub03.basFanPlanning.gcnDatabase.Close()
                 Global.EFanplanSub03.basFanPlanning.gcnMstDatabase.Close()
                 Global.EFanplanSub03.basFigure.gcnMstHinAutoPESDatabase.Close()
             End Sub)
        Assert.Equal("3,0,7,200|2,1,7,800", strResult)
    End Sub
    ''' <summary>
    ''' 013 basSetData: 単価・品名 of VF-100A, while another part (VF-100, sorting first) has VF-100A as its
    ''' MainPN, gives VF-100A's own name beside its own price.
    ''' </summary>
    <Fact>
    Public Sub SetHinmeiTanka_AnotherPartsMainPN_NameOfExactRow()
        Dim strRoot As String = MakeRun(False)
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "INSERT INTO MstHin0New (Hinban, Hinban_P, MainPN, Hinmei, Hinmei_L, Tanka1, TDate1, ReleaseDate) VALUES ('VF-100', 'VF-100', 'VF-100A', '別の品', '別の品', 9000, '2024/04/01', '2024/04/01')")
        Dim strHinmei As String = ""
        Dim lngTanka As Integer
        OnUi(Sub()
                 PointIni(Global.EFanplanSub03.basFanPlanning.gIni, strRoot)
                 Global.EFanplanSub03.basFanPlanning.gcnMstDatabase.Close()
                 Global.EFanplanSub03.basSetData.SetHinmeiTanka("VF-100A", lngTanka, strHinmei)
             End Sub)
        Assert.Equal("天井換気扇 100φ", strHinmei)
    End Sub

    ''' <summary>
    ''' 013 basSetData: 生産区分 of a part whose ReleaseDate holds text that is not a date (未定) is given as for
    ''' a part without a date, instead of failing.
    ''' </summary>
    <Fact>
    Public Sub SeisanKbn_ReleaseDateNotADate_AsWithoutDate()
        Dim strRoot As String = MakeRun(False)
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "UPDATE MstHin0New SET ReleaseDate=NULL WHERE Hinban='VF-100A'; UPDATE MstHin0New SET ReleaseDate='未定' WHERE Hinban='VF-150B'")
        Dim strKbn As String = ""
        OnUi(Sub()
                 PointIni(Global.EFanplanSub03.basFanPlanning.gIni, strRoot)
                 Global.EFanplanSub03.basFanPlanning.gcnMstDatabase.Close()
                 strKbn = Global.EFanplanSub03.basSetData.getSeisanKbn("VF-100A") & "|" & Global.EFanplanSub03.basSetData.getSeisanKbn("VF-150B")
             End Sub)
        Assert.Equal(strKbn.Split("|"c)(0), strKbn.Split("|"c)(1))
    End Sub
    ''' <summary>
    ''' 013 frmEdit: in 明細データ編集 a part pasted tab-separated (number, name, price) whose number is not in
    ''' the master keeps the pasted name and price.
    ''' </summary>
    <Fact>
    Public Sub EditBlock_TabPastedPart_KeepsNameAndPrice()
        Dim strRoot As String = MakeRun(True)
        Dim strRow As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanplanSub03.frmMitu = OpenMitu(strRoot)
                 f.flexMitu.Row = 1
                 Using dlg As New DialogAnswers("明細データ編集", "-")
                     OnEditDialog(dlg, Sub(frm)
                                           Dim e As Global.EFanplanSub03.frmEdit = CType(frm, Global.EFanplanSub03.frmEdit)
                                           e.flexBuzai.Item(1, 3) = "ZZ-1" & vbTab & "手入力品" & vbTab & "1200"
                                           e.GetType().GetMethod("flexBuzai_AfterEdit", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(e, {e.flexBuzai, New C1.Win.C1FlexGrid.RowColEventArgs(1, 3)})
                                           strRow = e.flexBuzai.Item(1, 3) & "," & e.flexBuzai.Item(1, 4) & "," & e.flexBuzai.Item(1, 7)
                                       End Sub, "cmdExit")
                     Part014Tests.Press(f, "cmdSyori_Click", f.cmdSyori_0)
                 End Using
                 CloseMitu(f)
             End Sub)
        Assert.Equal("ZZ-1,手入力品,1,200", strRow)
    End Sub
    ''' <summary>
    ''' With every data row gone from the duct list, recalculating the totals shows 0 in row 1
    ''' instead of the old column totals.
    ''' </summary>
    <Fact>
    Public Sub DuctDialog_NoDataRows_TotalsBecomeZero()
        Dim strResult As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanplanSub03.frmDuctMitu = Global.EFanplanSub03.My.MyProject.Forms.frmDuctMitu
                 With f.flexDuctList
                     .Cols.Count = 13
                     .Rows.Count = 2
                     .Item(1, 7) = "4,800" : .Item(1, 9) = "7,200" : .Item(1, 11) = "7,200"
                 End With
                 Global.EFanplanSub03.basMituTotal.CalcDuctKin()
                 strResult = f.flexDuctList.Item(1, 7) & "|" & f.flexDuctList.Item(1, 9) & "|" & f.flexDuctList.Item(1, 11)
                 Global.EFanplanSub03.My.MyProject.Forms.frmDuctMitu = Nothing
             End Sub)
        Assert.Equal("0|0|0", strResult)
    End Sub

    ''' <summary>
    ''' With 継手 なし (optFYVB_2) the joint rows are dropped, none are added (not even the FY joint
    ''' NJ-100 that fits the N 100φ ducts), and row 1 is totalled again from the duct rows alone.
    ''' </summary>
    <Fact>
    Public Sub DuctDialog_NoJoints_DropsJointRowsAndRetotals()
        Dim strRoot As String = MakeRun(True)
        Dim strResult As String = ""
        OnUi(Sub()
                 PointIni(Global.EFanplanSub03.basFanPlanning.gIni, strRoot)
                 Global.EFanplanSub03.basCommon.OpenKenDB(mcstrKanriNo, Path.Combine(strRoot, "Work"))
                 Global.EFanplanSub03.basCommon.OpenMstDB()
                 Global.EFanplanSub03.basFigure.OpenAutoPESDB()
                 Dim f As Global.EFanplanSub03.frmDuctMitu = Global.EFanplanSub03.My.MyProject.Forms.frmDuctMitu
                 With f.flexDuctList
                     .Cols.Count = 13
                     .Rows.Count = 4
                     .Item(1, 11) = "9,200"
                     .Item(2, 0) = "" : .Item(2, 1) = "NB-100-2" : .Item(2, 3) = 2800 : .Item(2, 10) = 3 : .Item(2, 11) = 8400
                     .Item(3, 0) = "T1" : .Item(3, 1) = "NJ-100" : .Item(3, 3) = 400 : .Item(3, 10) = 2 : .Item(3, 11) = 800
                 End With
                 Global.EFanplanSub03.basMituTotal.intLEnd = 2
                 Global.EFanplanSub03.basMituTotal.tblCon_N(2) = 2
                 f.optFYVB_2.Checked = True
                 Global.EFanplanSub03.basMituTotal.SetTugite(1)
                 Global.EFanplanSub03.basMituTotal.tblCon_N(2) = 0
                 strResult = f.flexDuctList.Rows.Count & "|" & f.flexDuctList.Item(1, 11)
                 Global.EFanplanSub03.My.MyProject.Forms.frmDuctMitu = Nothing
                 Global.EFanplanSub03.basFanPlanning.gcnDatabase.Close()
                 Global.EFanplanSub03.basFanPlanning.gcnMstDatabase.Close()
                 Global.EFanplanSub03.basFigure.gcnMstHinAutoPESDatabase.Close()
             End Sub)
        Assert.Equal("3|8,400", strResult)
    End Sub
    ''' <summary>
    ''' The estimate-total list (Get_TourokuDATA_EST) gives each kind found in tblEstCalc its type text on
    ''' its own entry: the FY-0 and VB parts are both 部材.
    ''' </summary>
    <Fact>
    Public Sub EstimateKinds_EachEntryGetsItsTypeText()
        Dim strRoot As String = MakeRun(False)
        Sqlite(Path.Combine(strRoot, "Work", "ESTCalc.mdb"), "INSERT INTO tblEstCalc (Syu,Hinban,Daisu) VALUES ('FY-0','GR-100W',1),('VB','DU-100',1);")
        Dim strResult As String = ""
        OnUi(Sub()
                 PointIni(Global.EFanplanSub03.basFanPlanning.gIni, strRoot)
                 Global.EFanplanSub03.basPrint.OpenEstDB()
                 Global.EFanplanSub03.basPrint.Get_TourokuDATA_EST()
                 strResult = Global.EFanplanSub03.basMituTotal.D_C1(0).keisiki & "|" & Global.EFanplanSub03.basMituTotal.D_C1(1).keisiki
                 Global.EFanplanSub03.basMituTotal.gcnEstDatabase.Close()
             End Sub)
        Assert.Equal("部材|部材", strResult)
    End Sub
    ''' <summary>Opens frmMitu in-process as 010's 見積 start opens it (settings pointed at the run folder, KanriNo handed over) and waits for the lines.</summary>
    Private Shared Function OpenMitu(ByVal strRoot As String, Optional ByVal intRows As Integer = 5) As Global.EFanplanSub03.frmMitu
        PointIni(Global.EFanplanSub03.basFanPlanning.gIni, strRoot)
        Global.EFanplanSub03.basFanPlanning.L_W.KanriNo = mcstrKanriNo
        Global.EFanplanSub03.basFanPlanning.L_W.PlanNo = 10
        Global.EFanplanSub03.basFanPlanning.L_W.PlanGroupNo = 1
        Dim f As Global.EFanplanSub03.frmMitu = Global.EFanplanSub03.My.MyProject.Forms.frmMitu
        f.Show()
        f.Activate()
        Assert.True(PumpUntil(Function() f.flexMitu.Rows.Count = intRows, 30), "the estimate lines did not load")
        Return f
    End Function

    Private Shared Sub CloseMitu(ByVal f As Global.EFanplanSub03.frmMitu)
        If Not f.IsDisposed Then f.Close()
        Global.EFanplanSub03.My.MyProject.Forms.frmMitu = Nothing
    End Sub

    ''' <summary>The grid's lines as "No,表紙明細,品番,数量,単価" joined by "|" (from the given row on).</summary>
    Private Shared Function Lines(ByVal flex As Object, Optional ByVal intFrom As Integer = 1) As String
        Dim strLines As New List(Of String)
        For r As Integer = intFrom To flex.Rows.Count - 1
            strLines.Add(Trim(CStr(flex.Item(r, 0))) & "," & Trim(CStr(flex.Item(r, 1))) & "," & Trim(CStr(flex.Item(r, 3))) & "," & Trim(CStr(flex.Item(r, 6))) & "," & Trim(CStr(flex.Item(r, 7))))
        Next
        Return String.Join("|", strLines)
    End Function

    ''' <summary>Runs the body on the modal dialog of that title once its first Activated has run, then presses the button later (inside the dialog's loop).</summary>
    Private Shared Sub OnEditDialog(ByVal dlg As DialogAnswers, ByVal body As Action(Of Form), ByVal strButton As String)
        dlg.OnDialog = Sub(frm)
                           If frm.Text <> "明細データ編集" Then Return
                           PumpUntil(Function() CStr(frm.Tag) = "", 20)
                           body(frm)
                           Dim btn As Button = CType(frm.GetType().GetField("_" & strButton, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm), Button)
                           frm.BeginInvoke(New Action(Sub() btn.PerformClick()))
                       End Sub
    End Sub

    ''' <summary>
    ''' 013-3..013-5, 013-9: 明細データ 追加 under the last line opens frmEditAdd; 品番検索 "VF-1" lists the master
    ''' fans, 品番決定 takes the last one's name and price, 適用 adds a block numbered A2 (the next added-block number), the cover item
    ''' name and the added flag; 登録 (Yes) stores it in tblEstimateNew.
    ''' </summary>
    <Fact>
    Public Sub AddBlock_SearchAndChooseUnit_SavedWithNextNumber()
        Dim strRoot As String = MakeRun(True)
        Dim strFound As String = ""
        Dim strLines As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanplanSub03.frmMitu = OpenMitu(strRoot)
                 f.flexMitu.Row = 4
                 Using dlg As New DialogAnswers("明細データ編集", "-", "EFanPlanSub03", "Yes")
                     OnEditDialog(dlg, Sub(frm)
                                           Dim e As Global.EFanplanSub03.frmEditAdd = CType(frm, Global.EFanplanSub03.frmEditAdd)
                                           e.cboFloor.Text = "2F"
                                           e.cboRoom.Text = "2F 寝室"
                                           e.txtBaseName.Text = "2F 追加換気"
                                           e.txtHinban.Text = "VF-1"
                                           Part014Tests.Press(e, "cmdKensaku_Click", e.cmdKensaku)
                                           For r As Integer = 1 To e.flexHinban.Rows.Count - 1
                                               strFound &= e.flexHinban.Item(r, 0) & "," & e.flexHinban.Item(r, 1) & "," & e.flexHinban.Item(r, 2) & "|"
                                           Next
                                           e.flexHinban.Row = 5
                                           Part014Tests.Press(e, "cmdHontai_Click", e.cmdHontai)
                                       End Sub, "cmdApply")
                     Part014Tests.Press(f, "cmdSyori_Click", f.cmdSyori_1)
                     strLines = Lines(f.flexMitu, 5) & "|" & CStr(f.flexMitu.Item(5, 14))
                     Part014Tests.Press(f, "cmdRegist_Click", f.cmdRegist)
                     PumpUntil(Function() f.IsDisposed, 20)
                 End Using
                 CloseMitu(f)
             End Sub)
        Assert.Equal("VF-100A,天井換気扇 100φ,18000|VF-100A-C,天井換気扇 100φ,18000|VF-100A-W,天井換気扇 100φ,18000|VF-100J,天井換気扇 100φ,20000|VF-150B,天井換気扇 150φ,26000|", strFound)
        Assert.Equal("A2,2F 追加換気,VF-150B,1,26000|1", strLines.Replace("26,000", "26000"))
        Assert.Equal("2F 追加換気|VF-150B|1|26000", Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"), "SELECT BaseName,Hinban,Daisu,Tanka FROM tblEstimateNew WHERE Hinban LIKE 'VF-150B%' AND BaseName LIKE '%追加%'"))
    End Sub
    ''' <summary>
    ''' 013-7: on a project whose earlier save added a block (tblEstimateNew, loaded last), 行挿入 puts a blank line
    ''' under it, 1行上に移動 moves it above the duct line, 行削除 deletes it; 行削除 on a planned line is refused.
    ''' </summary>
    <Fact>
    Public Sub RowOps_MoveInsertDelete_OnlyAddedLinesDeleted()
        Dim strRoot As String = MakeRun(True)
        Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"), "INSERT INTO tblEstimateNew (Groop,BaseName,Floor,RoomName,SeqNumber,Hinban,HinName,Daisu,Tanka,Kingaku,Bikou,Syu,PAC_Flg) VALUES (2,'2F 追加換気','2F','2F 寝室',1,'VF-150B','天井換気扇 150φ',1,26000,26000,' ',100,0);")
        Dim strSteps As New List(Of String)
        Dim strSeen As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanplanSub03.frmMitu = OpenMitu(strRoot, 6)
                 strSteps.Add(Lines(f.flexMitu, 3))
                 f.flexMitu.Row = 5
                 Part014Tests.Press(f, "cmdSyori_Click", f.cmdSyori_3)
                 strSteps.Add(Lines(f.flexMitu, 3))
                 f.flexMitu.Row = 5
                 Part014Tests.Press(f, "cmdSyori_Click", f.cmdSyori_4)
                 strSteps.Add(Lines(f.flexMitu, 3))
                 Using dlg As New DialogAnswers()
                     f.flexMitu.Row = 4
                     Part014Tests.Press(f, "cmdSyori_Click", f.cmdSyori_2)
                     strSteps.Add(Lines(f.flexMitu, 3))
                     f.flexMitu.Row = 1
                     Part014Tests.Press(f, "cmdSyori_Click", f.cmdSyori_2)
                     strSteps.Add(Lines(f.flexMitu, 1).Split("|"c).Length.ToString())
                     strSeen = String.Join("|", dlg.Seen)
                 End Using
                 CloseMitu(f)
             End Sub)
        Dim s1 As String = "4,2F 換気設備機器,VF-150B,2,26,000|", s2 As String = "4,2F 換気設備機器,DU-100,3,2,400", sA As String = "A2,2F 追加換気,VF-150B,1,26,000"
        Assert.Equal({s1 & s2 & "|" & sA, s1 & s2 & "|" & sA & "|,,,,", s1 & sA & "|" & s2 & "|,,,,", s1 & s2 & "|,,,,", "5"}, strSteps.ToArray())
        Assert.Equal("EFanPlanSub03: 削除できません。" & vbCrLf & " 追加部材を削除する場合は明細データ編集で操作して下さい！！", strSeen)
    End Sub

    ''' <summary>
    ''' 013-9, error path: when 登録 fails partway (an amount beyond the Integer range), the estimate lines already
    ''' in tblEstimateNew stay as they were, not emptied and partly rewritten.
    ''' </summary>
    <Fact>
    Public Sub Save_FailsPartway_EstimateLinesKept()
        Dim strRoot As String = MakeRun(True)
        Dim strDb As String = Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb")
        Sqlite(strDb, "INSERT INTO tblEstimateNew (Groop,BaseName,Floor,RoomName,SeqNumber,Hinban,HinName,Daisu,Tanka,Kingaku,Bikou,Syu,PAC_Flg) VALUES (2,'2F 追加換気','2F','2F 寝室',1,'VF-150B','天井換気扇 150φ',1,26000,26000,' ',100,0);")
        OnUi(Sub()
                 Dim f As Global.EFanplanSub03.frmMitu = OpenMitu(strRoot, 6)
                 f.flexMitu.Item(5, 7) = "3000000000"                              '追加換気 1 × 3,000,000,000
                 Using dlg As New DialogAnswers("EFanPlanSub03", "Yes")
                     Part014Tests.Press(f, "cmdRegist_Click", f.cmdRegist)
                 End Using
                 CloseMitu(f)
             End Sub)
        Assert.Equal("2F 追加換気|VF-150B|1", Sqlite(strDb, "SELECT BaseName,Hinban,Daisu FROM tblEstimateNew"))
    End Sub

    ''' <summary>
    ''' 013-9, free design: a line without a part number is written to tblBuzaiK under its own Syu, even where the
    ''' room holds the same name under another Syu (left as it was).
    ''' </summary>
    <Fact>
    Public Sub Save_FreeDesign_NameOnlyLineKeptPerSyu()
        Dim strRoot As String = MakeRun(True)
        Dim strDb As String = Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb")
        Sqlite(strDb, "INSERT INTO tblBuzaiK (RoomID,Syu,HinName,Daisu,Tanka) VALUES (1,100,'換気部材',5,100);")
        OnUi(Sub()
                 Dim f As Global.EFanplanSub03.frmMitu = OpenMitu(strRoot)
                 f.GetType().GetField("mintMituBuzaiSaveMode", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, 1S)
                 f.flexMitu.Rows.Count = 6
                 f.flexMitu.Item(5, 4) = "換気部材" : f.flexMitu.Item(5, 6) = "2" : f.flexMitu.Item(5, 7) = "300"
                 f.flexMitu.Item(5, 10) = "1" : f.flexMitu.Item(5, 16) = "101"
                 f.GetType().GetMethod("PersistMituFlexDaisuToDB", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)
                 CloseMitu(f)
             End Sub)
        Assert.Equal("100|5|100" & vbLf & "101|2|300", Sqlite(strDb, "SELECT Syu,Daisu,Tanka FROM tblBuzaiK WHERE HinName='換気部材' ORDER BY Syu").Replace(vbCr, ""))
    End Sub

    ''' <summary>
    ''' 013-2, 013-6: 明細データ 編集 on the 1F block opens frmEdit with the fan and its grille; the grille's quantity
    ''' raised to 2 and a duct part added, 適用 writes the block back (the added part as an 追加部材 line).
    ''' </summary>
    <Fact>
    Public Sub EditBlock_PartsChanged_WrittenBack()
        Dim strRoot As String = MakeRun(True)
        Dim strInDialog As String = ""
        Dim strLines As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanplanSub03.frmMitu = OpenMitu(strRoot)
                 f.flexMitu.Row = 1
                 Using dlg As New DialogAnswers("明細データ編集", "-")
                     OnEditDialog(dlg, Sub(frm)
                                           Dim e As Global.EFanplanSub03.frmEdit = CType(frm, Global.EFanplanSub03.frmEdit)
                                           strInDialog = Lines(e.flexMitu).Replace("|,,,,", "") & "/" & Lines(e.flexBuzai).Replace(",,,,", "").Trim("|"c)
                                           e.flexMitu.Item(2, 6) = 2
                                           e.flexBuzai.Item(1, 3) = "DU-150" : e.flexBuzai.Item(1, 4) = "塩ビダクト 150φ"
                                           e.flexBuzai.Item(1, 6) = 4 : e.flexBuzai.Item(1, 7) = 3000 : e.flexBuzai.Item(1, 18) = 1
                                       End Sub, "cmdApply")
                     Part014Tests.Press(f, "cmdSyori_Click", f.cmdSyori_0)
                 End Using
                 strLines = Lines(f.flexMitu, 1)
                 CloseMitu(f)
             End Sub)
        Assert.Equal("2,1F 換気設備機器,VF-100A,1,18,000|2,1F 換気設備機器,GR-100W,1,1,500/", strInDialog)
        Assert.Equal("2,1F 換気設備機器,VF-100A,1,18,000|2,1F 換気設備機器,GR-100W,2,1,500|2,1F 換気設備機器,DU-150,4,3000|" &
                     "4,2F 換気設備機器,VF-150B,2,26,000|4,2F 換気設備機器,DU-100,3,2,400", strLines)
    End Sub

    ''' <summary>
    ''' 013-2, 013-3 mistakes: in 明細データ編集 an added part with a name but no number, and then the same number twice, are
    ''' refused by 適用 with a message (the dialog stays); in 明細データ 追加 a block without 表紙明細項目名 is refused.
    ''' ｷｬﾝｾﾙ leaves the lines as they were.
    ''' </summary>
    <Fact>
    Public Sub EditAndAdd_Mistakes_RefusedWithMessage()
        Dim strRoot As String = MakeRun(True)
        Dim strSeen As String = ""
        Dim strLines As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanplanSub03.frmMitu = OpenMitu(strRoot)
                 Dim strBefore As String = Lines(f.flexMitu, 1)
                 Using dlg As New DialogAnswers("明細データ編集", "-"), msg As New DialogAnswers("EFanPlanSub03", "OK", "明細データ編集", "-")
                     dlg.OnDialog = Sub(frm)
                                        If frm.Text <> "明細データ編集" Then Return
                                        PumpUntil(Function() CStr(frm.Tag) = "", 20)
                                        Dim btnApply As Button = CType(frm.Controls.Find("cmdApply", True)(0), Button)
                                        If TypeOf frm Is Global.EFanplanSub03.frmEdit Then
                                            Dim e As Global.EFanplanSub03.frmEdit = CType(frm, Global.EFanplanSub03.frmEdit)
                                            e.flexBuzai.Item(1, 4) = "丸形グリル 150φ" : e.flexBuzai.Item(1, 6) = 1
                                            btnApply.PerformClick()
                                            e.flexBuzai.Item(1, 3) = "GR-150W"
                                            e.flexBuzai.Item(2, 3) = "GR-150W" : e.flexBuzai.Item(2, 4) = "丸形グリル 150φ" : e.flexBuzai.Item(2, 6) = 1
                                            btnApply.PerformClick()
                                        Else
                                            CType(frm, Global.EFanplanSub03.frmEditAdd).txtBaseName.Text = ""
                                            btnApply.PerformClick()
                                        End If
                                        CType(frm.Controls.Find("cmdExit", True)(0), Button).PerformClick()
                                    End Sub
                     f.flexMitu.Row = 1
                     Part014Tests.Press(f, "cmdSyori_Click", f.cmdSyori_0)
                     f.flexMitu.Row = 4
                     Part014Tests.Press(f, "cmdSyori_Click", f.cmdSyori_1)
                     strSeen = String.Join("|", msg.Seen.Where(Function(s) s <> "明細データ編集").Select(Function(s) s.Split(ChrW(13))(0)))
                 End Using
                 strLines = If(Lines(f.flexMitu, 1) = strBefore, "unchanged", Lines(f.flexMitu, 1))
                 CloseMitu(f)
             End Sub)
        Assert.Equal("EFanPlanSub03: 品番は必ず入力して下さい。|EFanPlanSub03: 同一品番があります。|EFanPlanSub03: 表紙明細項目名が設定されていません。", strSeen)
        Assert.Equal("unchanged", strLines)
    End Sub

    ''' <summary>
    ''' 013-12: OK of the duct dialog replaces the stored duct rows (RoomID 310) by the lines with a 修正入力値 (a duct and
    ''' a joint; a line with 0 is left out), with price, length and needed length, and stores the chosen joint options
    ''' in tblMituSitei; the dialog answers OK.
    ''' </summary>
    <Fact>
    Public Sub DuctDialog_OK_WritesDuctRowsAndOptions()
        Dim strRoot As String = MakeRun(True)
        Dim strDb As String = Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb")
        Sqlite(strDb, "INSERT INTO tblBuzaiK (RoomID,Syu,HinbanB,HinName,Daisu) VALUES (310,1,'OLD-1','古いダクト',9);")
        Dim strResult As String = ""
        OnUi(Sub()
                 PointIni(Global.EFanplanSub03.basFanPlanning.gIni, strRoot)
                 Global.EFanplanSub03.basFanPlanning.L_W.PlanNo = 10
                 Global.EFanplanSub03.basCommon.OpenKenDB(mcstrKanriNo, Path.Combine(strRoot, "Work"))
                 Global.EFanplanSub03.basCommon.OpenMstDB()
                 Dim f As Global.EFanplanSub03.frmDuctMitu = Global.EFanplanSub03.My.MyProject.Forms.frmDuctMitu
                 With f.flexDuctList
                     .Cols.Count = 13
                     .Rows.Count = 5
                     .Item(2, 0) = "D0" : .Item(2, 1) = "DU-100" : .Item(2, 2) = "塩ビダクト 100φ" : .Item(2, 3) = 2400 : .Item(2, 4) = 4 : .Item(2, 10) = 3
                     .Item(3, 0) = "T0" : .Item(3, 1) = "JT-100" : .Item(3, 2) = "継手 100φ" : .Item(3, 3) = 300 : .Item(3, 4) = 0 : .Item(3, 10) = 2
                     .Item(4, 0) = "D1" : .Item(4, 1) = "DU-150" : .Item(4, 2) = "塩ビダクト 150φ" : .Item(4, 3) = 3000 : .Item(4, 4) = 4 : .Item(4, 10) = 0
                 End With
                 f.optFYVB_1.Checked = True
                 f.optZai_2.Checked = True
                 f.optetcFYVB_2.Checked = True
                 f.cmdOK_Click(f.cmdOK, EventArgs.Empty)
                 strResult = f.DialogResult.ToString()
                 Global.EFanplanSub03.My.MyProject.Forms.frmDuctMitu = Nothing
                 Global.EFanplanSub03.basFanPlanning.gcnDatabase.Close()
                 Global.EFanplanSub03.basFanPlanning.gcnMstDatabase.Close()
             End Sub)
        Assert.Equal("OK", strResult)
        Assert.Equal("1|DU-100|3|2400|4.0|12.0" & vbLf & "8|JT-100|2|300|0.0|0.0",
                     Sqlite(strDb, "SELECT Syu,HinbanB,Daisu,Tanka,Dlen,DlenNeed FROM tblBuzaiK WHERE RoomID=310 ORDER BY Syu").Replace(vbCr, ""))
        Assert.Equal("1|2|0|2", Sqlite(strDb, "SELECT Tugite_FYVB,Tugite_Zai,Tugite_HoodSw,etcFYVB FROM tblMituSitei"))
    End Sub

    ''' <summary>
    ''' For a free design (plan 80) OK writes the drawn ducts under their units (Syu 1, code and size in mm,
    ''' DlenNeed the length), the rows 010's ダクト総長 reads; a duct without a length and the old rows are left out.
    ''' </summary>
    <Fact>
    Public Sub DuctDialog_OK_FreeDesign_WritesDrawnDuctsUnderTheirUnits()
        Dim strRoot As String = MakeRun(True)
        Dim strDb As String = Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb")
        Sqlite(strDb, "INSERT INTO tblBuzaiK (RoomID,Syu,HinbanB,DlenNeed) VALUES (2,1,'A0-150',9); " &
               "INSERT INTO tblBuzaiD (BuzaiID,HontID,Kigou,Dsyu,Dsize,DsizeW,DsizeH,Dlen) VALUES (3,1,'R','A0',0.1,0,0,3.5),(5,2,'R','A1',0.2,0.2,0.1,2.25),(6,2,'R','A0',0.1,0,0,0);")
        OnUi(Sub()
                 PointIni(Global.EFanplanSub03.basFanPlanning.gIni, strRoot)
                 Global.EFanplanSub03.basFanPlanning.L_W.PlanNo = 80
                 Global.EFanplanSub03.basCommon.OpenKenDB(mcstrKanriNo, Path.Combine(strRoot, "Work"))
                 Global.EFanplanSub03.basCommon.OpenMstDB()
                 Dim f As Global.EFanplanSub03.frmDuctMitu = Global.EFanplanSub03.My.MyProject.Forms.frmDuctMitu
                 f.flexDuctList.Rows.Count = 2
                 f.optFYVB_2.Checked = True
                 f.optetcFYVB_2.Checked = True
                 f.cmdOK_Click(f.cmdOK, EventArgs.Empty)
                 Global.EFanplanSub03.basFanPlanning.L_W.PlanNo = 10
                 Global.EFanplanSub03.My.MyProject.Forms.frmDuctMitu = Nothing
                 Global.EFanplanSub03.basFanPlanning.gcnDatabase.Close()
                 Global.EFanplanSub03.basFanPlanning.gcnMstDatabase.Close()
             End Sub)
        Assert.Equal("1|A0-100|3.5|3.5" & vbLf & "2|A1-200-100|2.25|2.25",
                     Sqlite(strDb, "SELECT RoomID,HinbanB,Dlen,DlenNeed FROM tblBuzaiK WHERE RoomID<300 AND Syu=1 ORDER BY RoomID").Replace(vbCr, ""))
    End Sub

    ''' <summary>
    ''' Leaving a free design's phase 11 (007: Get_HyousiData with mintDuctCalcSw 1, then the duct dialog's OK)
    ''' on a new plan puts the drawn N1 100φ duct's 3.5 m in 必要ダクト長さ and prices its pieces from the masters, so
    ''' OK stores the cheapest mix (two 2 m pieces) and the joint between them as the estimate's duct rows (RoomID 310).
    ''' </summary>
    <Fact>
    Public Sub DuctDialog_FreeDesign_DrawnDuctsPricedIntoDuctRows()
        Dim strRoot As String = MakeRun(True)
        Dim strDb As String = Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb")
        Sqlite(strDb, "UPDATE tblPlan SET PlanNo=80; INSERT INTO tblBuzaiD (BuzaiID,HontID,Kigou,Dsyu,Dsize,Dlen) VALUES (3,1,'R','N1',0.1,3.5);")
        Dim strResult As String = ""
        OnUi(Sub()
                 PointIni(Global.EFanplanSub03.basFanPlanning.gIni, strRoot)
                 Global.EFanplanSub03.basFanPlanning.L_W.PlanNo = 80
                 Global.EFanplanSub03.basCommon.OpenKenDB(mcstrKanriNo, Path.Combine(strRoot, "Work"))
                 Global.EFanplanSub03.basCommon.OpenMstDB()
                 Global.EFanplanSub03.basFigure.OpenAutoPESDB()
                 Global.EFanplanSub03.basMituTotal.mintDuctCalcSw = 1
                 Global.EFanplanSub03.basMituTotal.Get_HyousiData(0)
                 Global.EFanplanSub03.basMituTotal.mintDuctCalcSw = 0
                 Dim f As Global.EFanplanSub03.frmDuctMitu = Global.EFanplanSub03.My.MyProject.Forms.frmDuctMitu
                 strResult = CStr(f.flexNeedLen.Item(f.flexNeedLen.FindRow("N1", 1, 0, False, True, False), 7))
                 f.optFYVB_2.Checked = True
                 f.optetcFYVB_2.Checked = True
                 f.cmdOK_Click(f.cmdOK, EventArgs.Empty)
                 Global.EFanplanSub03.basFanPlanning.L_W.PlanNo = 10
                 Global.EFanplanSub03.My.MyProject.Forms.frmDuctMitu = Nothing
                 Global.EFanplanSub03.basFanPlanning.gcnDatabase.Close()
                 Global.EFanplanSub03.basFanPlanning.gcnMstDatabase.Close()
                 Global.EFanplanSub03.basFigure.gcnMstHinAutoPESDatabase.Close()
             End Sub)
        Assert.Equal("3.5", strResult)
        Assert.Equal("1|NB-100-2|2|2800" & vbLf & "8|NJ-100|1|400",
                     Sqlite(strDb, "SELECT Syu,HinbanB,Daisu,Tanka FROM tblBuzaiK WHERE RoomID=310 ORDER BY Syu").Replace(vbCr, ""))
    End Sub
End Class

''' <summary>
''' Answers the dialogs an in-process run reaches (MsgBox, the Excel stand-in's preview window): a timer on the
''' UI thread looks at the open forms, writes down each modal one's title (and a message box's text), and
''' presses the button whose text is given for that title, or closes the window.
''' </summary>
Friend Class DialogAnswers
    Implements IDisposable

    Private ReadOnly mtmr As New Timer With {.Interval = 150}
    Private ReadOnly mdicAnswer As New Dictionary(Of String, String)
    Private ReadOnly mhsDone As New HashSet(Of Form)
    ''' <summary>What was seen, in order: "title" or "title: message".</summary>
    Friend ReadOnly Seen As New List(Of String)
    ''' <summary>Runs when a dialog with that title comes, before it is answered (to look at the program's state then).</summary>
    Friend OnDialog As Action(Of Form)

    ''' <summary>strPairs: title, button text ("" closes the window, "-" leaves it to OnDialog), title, button text...</summary>
    Friend Sub New(ParamArray strPairs() As String)
        For i As Integer = 0 To strPairs.Length - 2 Step 2
            mdicAnswer(strPairs(i)) = strPairs(i + 1)
        Next
        AddHandler mtmr.Tick, AddressOf Tick
        mtmr.Start()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Modal OrElse Not f.Visible OrElse Not mhsDone.Add(f) Then Continue For
            Dim fld As Reflection.FieldInfo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Seen.Add(f.Text & If(fld Is Nothing, "", ": " & CStr(fld.GetValue(f))))
            Try
                If OnDialog IsNot Nothing Then OnDialog(f)
            Catch ex As Exception
                Seen.Add("error: " & ex.Message)
                f.Close()
                Continue For
            End Try
            Dim strButton As String = ""
            mdicAnswer.TryGetValue(f.Text, strButton)
            If strButton = "-" Then Continue For
            Dim btn As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) strButton <> "" AndAlso b.Text.Replace("&", "") = strButton)
            If btn IsNot Nothing Then btn.PerformClick() Else f.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mtmr.Stop()
        mtmr.Dispose()
    End Sub
End Class
