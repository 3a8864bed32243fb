Imports System.IO
Imports Xunit

''' <summary>013 EFanPlanSub03, the estimate-detail editor (見積明細追加), started as 010's 見積 button starts it.</summary>
Public Class Part013Tests

    <Fact>
    Public Sub Debug_D_C1()
        Dim strRoot As String = "/tmp/run013"
        Dim s As String = ""
        OnUi(Sub()
                 PointIni(Global.EFanplanSub03.basFanPlanning.gIni, strRoot)
                 Global.EFanplanSub03.basFanPlanning.L_W.KanriNo = "A001"
                 Global.EFanplanSub03.basFanPlanning.L_W.PlanNo = 10
                 Global.EFanplanSub03.basFanPlanning.L_W.PlanGroupNo = 1
                 Global.EFanplanSub03.basCommon.OpenMstDB()
                 Global.EFanplanSub03.basCommon.OpenKenDB("A001", Path.Combine(strRoot, "Work"))
                 Global.EFanplanSub03.basPrint.Get_TourokuDATA()
                 For i As Integer = 0 To UBound(Global.EFanplanSub03.basMituTotal.D_C1)
                     Dim d = Global.EFanplanSub03.basMituTotal.D_C1(i)
                     s &= i & ":" & d.RoomID & "/" & d.RoomIDSub & "/" & d.kisyu_no & "/" & d.Hinban & "/" & d.tankaDef & "/" & d.keisiki & vbLf
                     If i < UBound(Global.EFanplanSub03.basMituTotal.D_C1) Then
                         Global.EFanplanSub03.basPrint.Kiki_Wk_Set(CShort(i))
                         s &= "  P_D:" & Global.EFanplanSub03.basPrint.P_D.Hinban & "|" & Global.EFanplanSub03.basPrint.P_D.Kingaku & "|opt " & Global.EFanplanSub03.basPrint.gintOPTCnt & vbLf
                     End If
                 Next
             End Sub)
        File.WriteAllText("/tmp/d013.txt", s)
    End Sub
End Class
