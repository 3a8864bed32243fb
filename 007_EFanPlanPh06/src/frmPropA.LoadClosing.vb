' Records the form's screen position when it closes, and on load either places it through
' SetSubWindowPos from a recorded position or docks it just left of frmMain's Panel_0, bottoms
' aligned.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math

Partial Public Class frmPropA
    Inherits System.Windows.Forms.Form

    Private Sub frmPropA_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing


        If mintInfoWindowSw = 1 Then


            L_W.InfoLeft = Me.Location.X
            L_W.InfoTop = Me.Location.Y


        End If

    End Sub

    Private Sub frmPropA_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


        ' A recorded position at (0,0) or with both values negative falls to the default
        ' placement.
        If L_W.InfoLeft > 0 Or L_W.InfoTop > 0 Then


            Call SetSubWindowPos(Me, 0)


        Else

            Dim ptPanel As Point = frmMain.Panel_0.PointToScreen(Point.Empty)
            ' With Panel_0 at screen (500,300), height 400, and a 200x150 form, the form goes to
            ' (300,550).
            Me.Location = New Point((ptPanel.X - Me.Width), (ptPanel.Y + frmMain.Panel_0.Height) - Me.Height)

        End If


        Me.Tag = "Initialize"

    End Sub

End Class
