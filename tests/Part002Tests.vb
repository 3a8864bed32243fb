Imports System.IO
Imports Xunit

''' <summary>002 EFanPlan, the main program.</summary>
Public Class Part002Tests

    ''' <summary>002-1/002-2: started without arguments, the program opens its 初期設定 page and seeds the user folder.</summary>
    <Fact>
    Public Sub Start_ShowsSyokiPageAndSeedsUserFolder()
        Dim strRoot As String = MakeRunFolderWithExes()
        File.Delete(Path.Combine(strRoot, "User", "RunCostDB.mdb"))
        Using p As Process = StartExe(strRoot, "EFanPlan.exe")
            Try
                Assert.True(WaitWindow(p, "初期設定"), "the 初期設定 page did not open")
                Assert.True(PumpUntil(Function() File.Exists(Path.Combine(strRoot, "User", "MethodDB.mdb")) AndAlso
                                                 File.Exists(Path.Combine(strRoot, "User", "RunCostDB.mdb"))), "the user folder was not seeded")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub
    ''' <summary>002-10: behind the expiry check, the new-plan job takes a KanriNo in frmBukkenNew and makes its work database.</summary>
    <Fact>
    Public Sub NewPlan_CopiesTheTemplateIntoWork()
        Dim strRoot As String = MakeRunFolder()
        OnUi(Sub()
                 PointIni(EFanPlan.basFanPlanning.gIni, strRoot)
                 EFanPlan.basFanPlanning.L_W.JobNo = EFanPlan.basCommon.SetKenmei
                 Dim tmr As New Timer With {.Interval = 100}
                 AddHandler tmr.Tick, Sub()
                                          Dim dlg As EFanPlan.frmBukkenNew = EFanPlan.My.MyProject.Forms.frmBukkenNew
                                          If Not dlg.Visible Then Exit Sub
                                          tmr.Stop()
                                          dlg.txtKanriNo.Text = "T100"
                                          dlg.cmdOK.PerformClick()
                                      End Sub
                 tmr.Start()
                 EFanPlan.My.MyProject.Forms.frmMain.ProcessPageOutStart()
                 Assert.Equal("T100", CStr(EFanPlan.basFanPlanning.L_W.KanriNo))
             End Sub)
        Assert.True(File.Exists(Path.Combine(strRoot, "Work", "T100", "EFanPlan.mdb")))
        Assert.True(File.Exists(Path.Combine(strRoot, "Data", "EKenmeiDB.mdb")))
    End Sub
End Class
