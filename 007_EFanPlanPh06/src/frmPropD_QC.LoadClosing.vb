' Saves and restores the form's screen position. On load, a saved position is used if there is
' one, with the form moved up so it does not extend below the bottom of frmMain.Panel_0. Otherwise
' the form is placed beside Panel_0. On closing, the location is saved only when mintInfoWindowSw
' is 1.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class frmPropD_QC
    Inherits System.Windows.Forms.Form

#Region "Windows 위치 고정"
#End Region

    Private Sub frmPropD_QC_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
#Region "Windows 위치 고정"
        If mintInfoWindowSw = 1 Then
            L_W.InfoLeft = Me.Location.X
            L_W.InfoTop = Me.Location.Y
        End If
#End Region
    End Sub

    Private Sub frmPropD_QC_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    End Sub

    Private Sub frmPropD_QC_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
#Region "Windows 위치 고정"
        ' A position counts as saved when either coordinate is positive, so (0,0) falls through to
        ' the default placement.
        If L_W.InfoLeft > 0 Or L_W.InfoTop > 0 Then
            ' Example: InfoTop 600, Height 300, Panel_0 bottom 800: 900 exceeds 800, so the top
            ' becomes 500 and the saved left is kept.
            If L_W.InfoTop + Me.Height > frmMain.Panel_0.Location.Y + frmMain.Panel_0.Height Then
                Me.Location = New System.Drawing.Point(L_W.InfoLeft, frmMain.Panel_0.Location.Y + frmMain.Panel_0.Height - Me.Height)
            Else
                Me.Location = New System.Drawing.Point(L_W.InfoLeft, L_W.InfoTop)
            End If
            ' 다중 모니터시 상단 위치 보정
            Call SetSubWindowPos(Me, 0)
            If Me.Top < 5 Then Me.Top = 5
        Else
            ' The default placement puts the form's right edge on Panel_0's left edge, with the
            ' two bottoms aligned.
            Me.Location = New System.Drawing.Point(frmMain.Panel_0.Location.X - Me.Width, frmMain.Panel_0.Location.Y + frmMain.Panel_0.Height - Me.Height)
        End If
#End Region
        Me.Tag = "Initialize"
    End Sub
End Class
