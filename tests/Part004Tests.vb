Imports System.IO
Imports Xunit

''' <summary>004 EFanPlanPh01, drawing import and scale (phases 4/5).</summary>
Public Class Part004Tests

    ''' <summary>004-1: started as LinkExe starts it (PhaseNo 4, KanriNo in EFanLink_10.ini) on a project from phase 3, the setup window opens on that project.</summary>
    <Fact>
    Public Sub Start_AsLinkExe_OpensDrawingSetup()
        Dim strRoot As String = MakeRunFolderWithExes()
        Dim strDb As String = StandInRulesTests.MakeProject(strRoot, "Work", "K0004", "図面テスト邸")
        StandInRulesTests.Sql(strDb, "UPDATE tblPhase SET mcintPhaseBukken=1;")
        File.WriteAllText(Path.Combine(strRoot, "EFanLink_10.ini"),
                          "[Link]" & vbCrLf & "JobNo=1" & vbCrLf & "PhaseNo=4" & vbCrLf & "KanriNo=K0004" & vbCrLf & "Kenmei=図面テスト邸" & vbCrLf)
        Using p As Process = StartExe(strRoot, "EFanPlanPh01.exe")
            Try
                Assert.True(WaitWindow(p, "縮尺設定 - (K0004)"), "the drawing setup did not open on the project")
                Assert.False(p.HasExited)
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 004-9: 縮尺計算 gives √(realW·realH / selW·selH) as "0.00" and writes it into flexZumen column 2 of the
    ''' current drawing; a selection of size 0 gives "0.00" instead of dividing by zero.
    ''' </summary>
    <Fact>
    Public Sub Calculate_ScaleFromRealAndSelectedSize()
        Dim strRoot As String = MakeRunFolder()
        Dim strResult As String = ""
        OnUi(Sub()
                 PointIni(Global.EFanPlanPh01.basFanPlanning.gIni, strRoot)
                 Using f As New Global.EFanPlanPh01.frmMain()
                     Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
                     f.GetType().GetMethod("InitiailizeControl", flags).Invoke(f, Nothing)
                     f.flexZumen.ColumnCount = 10
                     f.flexZumen.Rows.Add()
                     Global.EFanPlanPh01.basFanPlanning.L_W.ZumenID = 1
                     Dim click As Reflection.MethodInfo = f.GetType().GetMethod("cmdCalculate_Click", flags)
                     f.txtSelectWidth_0.Text = "100" : f.txtSelectHeight_0.Text = "80"
                     f.txtRealWidth_0.Text = "10000" : f.txtRealHeight_0.Text = "8000"
                     click.Invoke(f, New Object() {f.cmdCalculate_0, EventArgs.Empty})
                     strResult = f.txtScaleFactor_0.Text & "|" & CStr(f.flexZumen(2, 0).Value)
                     f.txtSelectWidth_0.Text = "0"
                     click.Invoke(f, New Object() {f.cmdCalculate_0, EventArgs.Empty})
                     strResult &= "|" & f.txtScaleFactor_0.Text
                 End Using
             End Sub)
        Assert.Equal("100.00|100.00|0.00", strResult)
    End Sub
End Class
