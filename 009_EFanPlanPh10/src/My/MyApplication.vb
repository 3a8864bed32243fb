' Configures the Windows Forms application framework at startup: Windows authentication, multiple
' instances allowed, visual styles, settings saved on exit, and frmMain as the main form.
Imports Microsoft.VisualBasic.ApplicationServices

Namespace My
    
    Partial Friend Class MyApplication
        
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = false
            Me.EnableVisualStyles = true
            Me.SaveMySettingsOnExit = true
            ' With this mode, the program ends only when the main form closes; closing other forms
            ' does not end it.
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub
        
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.EFanPlanPh10.frmMain
        End Sub
    End Class
End Namespace
