' Places the form at load and, on closing, records its location in L_W.InfoLeft and InfoTop when
' mintInfoWindowSw is 1, so a later load can reuse it.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmPropD
	Inherits System.Windows.Forms.Form
	
	Private Sub frmPropD_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If mintInfoWindowSw = 1 Then
            L_W.InfoLeft = Me.Location.X
            L_W.InfoTop = Me.Location.Y
        End If
	End Sub
	
	Private Sub frmPropD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    End Sub
	
	Private Sub frmPropD_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Both coordinates at zero count as nothing saved, so a form closed at (0,0) gets the
        ' default placement.
        If L_W.InfoLeft > 0 Or L_W.InfoTop > 0 Then
            SetSubWindowPos(Me, 0)
        Else
            ' Puts the form's right edge on Panel_0's left edge and aligns their bottoms; with the
            ' panel at X=300 and a form 200 wide, X becomes 100.
            Me.Location = New System.Drawing.Point(frmMain.Panel_0.Location.X - Me.Width, (frmMain.Panel_0.Location.Y + frmMain.Panel_0.Height - Me.Height))
        End If
		Me.Tag = "Initialize"
		
    End Sub
End Class
