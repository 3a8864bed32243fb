''' <summary>
''' A Windows Forms window whose Load event handler currently does nothing.
''' </summary>
Friend Class frmMain
	Inherits System.Windows.Forms.Form

	Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

	End Sub
End Class
