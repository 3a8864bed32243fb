Imports System.IO
Imports Xunit

''' <summary>009 EFanPlanPh10, 客先用プラン図編集 (phase 13; drawing engine built from 008's basZumen).</summary>
Public Class Part009Tests

    ''' <summary>009-1: started as LinkExe starts it after 008 (PhaseNo 13), it opens the project's customer plan.</summary>
    <Fact>
    Public Sub Start_AsLinkExe_OpensCustomerPlanOfProject()
        Dim strRoot As String = Part008Tests.MakePlannedProject()
        File.WriteAllText(Path.Combine(strRoot, "EFanLink_10.ini"), File.ReadAllText(Path.Combine(strRoot, "EFanLink_10.ini")).Replace("PhaseNo=12", "PhaseNo=13"))
        ' The print-sheet frame (010 basZumen.10) loads these two pictures from the Pict folder.
        Using b As New Drawing.Bitmap(200, 40, Drawing.Imaging.PixelFormat.Format24bppRgb)
            b.Save(Path.Combine(strRoot, "Pict", "NATIONAL_kiribari.bmp"), Drawing.Imaging.ImageFormat.Bmp)
            b.Save(Path.Combine(strRoot, "Pict", "caution.jpg"), Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Using p As Process = StartExe(strRoot, "EFanPlanPh10.exe")
            Try
                Assert.True(WaitWindow(p, "客先用プラン図編集 - (K0008) - プラン邸"), "the customer plan editor did not open on K0008")
                Threading.Thread.Sleep(3000)
                Assert.False(p.HasExited)
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub
End Class
