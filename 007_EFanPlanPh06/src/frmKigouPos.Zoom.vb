Option Strict Off
Option Explicit On

Partial Public Class frmKigouPos

    ' True while the preview is in select mode (mode 2), when the move keys act on the mark.
    Private Function gintCurrentModeIsSelect() As Boolean
        Return mintCurrentMode = 2
    End Function

    ' 拡大 (cmdZoom_1) / 縮小 (cmdZoom_0): the preview zoomed by 1.2 about its centre, within the main
    ' screen's limits (100 to 10000 dots); the marks are drawn again at the new ratio.
    Private Sub cmdZoom_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZoom_0.Click, cmdZoom_1.Click
        Dim sngZoom As Single
        Dim lngW As Integer
        Dim lngH As Integer
        Dim lngX As Integer
        Dim lngY As Integer
        sngZoom = IIf(sender Is cmdZoom_1, 1.2, 1 / 1.2)
        With LEADMain
            If .DstWidth <= 0 Or .DstHeight <= 0 Then Exit Sub
            lngW = CInt(.DstWidth * sngZoom)
            lngH = CInt(.DstHeight * sngZoom)
            If lngW > 10000 Or lngH > 10000 Or lngW < 100 Or lngH < 100 Then
                Beep()
                Exit Sub
            End If
            lngX = CInt(.Width / 2 - (.Width / 2 - .DstLeft) * sngZoom)
            lngY = CInt(.Height / 2 - (.Height / 2 - .DstTop) * sngZoom)
            .SetDstRect(lngX, lngY, lngW, lngH)
            .SetDstClipRect(lngX, lngY, lngW, lngH)
            .PaintSizeMode = 4
            .PaintZoomFactor = lngW / .SrcWidth * 100.0
            .ForceRepaint()
        End With
    End Sub

    ' A scrolled preview is painted again (the marks with it).
    Private Sub LEADMain_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LEADMain.Scroll
        LEADMain.ForceRepaint()
    End Sub

End Class
