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
                Xdotool("mousemove 437 241 click --repeat 2 --delay 80 1")        '4行目（DU-100）の印字
                Threading.Thread.Sleep(1000)
                Xdotool("mousemove 725 620 click 1")                               '登録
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
                Xdotool("mousemove 724 105 click 1")                               '印字「無」設定のログ表示
                Threading.Thread.Sleep(2000)
                Xdotool("mousemove 450 101 click 1")                               'ログ画面を前面に
                Threading.Thread.Sleep(2000)
                For Each strId As String In Xdotool("search --onlyvisible --pid " & p.Id & " --name .").Split(ChrW(10))
                    If strId.Trim() <> "" AndAlso Xdotool("getwindowgeometry " & strId.Trim()).Contains("880x") Then Xdotool("windowmove " & strId.Trim() & " 100 102")
                Next
                Threading.Thread.Sleep(1000)
                Xdotool("mousemove 216 590 click 1")                               '全選択
                Threading.Thread.Sleep(500)
                Xdotool("mousemove 800 590 click 1")                               '選択データ削除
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
End Class
