Partial Public Class frmPropD_QD
    Inherits System.Windows.Forms.Form

    Private Sub frmPropD_QD_FormClosing(
sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Position is stored only when the flag is 1.
        If mintInfoWindowSw = 1 Then
            L_W.InfoLeft = Me.Left
            L_W.InfoTop = Me.Top
        End If
    End Sub

    Private Sub frmPropD_QD_KeyDown(
    sender As Object, e As KeyEventArgs) Handles Me.KeyDown

    End Sub

    Private Sub frmPropD_QD_Load(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs) Handles MyBase.Load
        Const conDy_LFTOP As Int32 = 5
        ' Zero in both coordinates counts as no remembered position, so the window goes beside the
        ' panel.
        If L_W.InfoLeft > 0 Or L_W.InfoTop > 0 Then
            basConPointSet.SetSubWindowPos(Me, 0)
            ' Keeps the window at least 5 pixels below the top edge.
            If Me.Top < conDy_LFTOP Then Me.Top = conDy_LFTOP
        Else
            ' The right edge meets the panel's left X and the bottoms align.
            Me.Location = New Point(
            frmMain.Panel_0.Location.X - Me.Width,
            frmMain.Panel_0.Location.Y +
            frmMain.Panel_0.Height - Me.Height)
        End If
        Me.Tag = "Initialize"
    End Sub
End Class
