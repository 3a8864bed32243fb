Option Strict Off
Option Explicit On

Partial Public NotInheritable Class frmPropDuct

    ''' <summary>
    ''' Length and bends of the duct whose shapes carry strKey (frmMain.mDuctLength, mDuctCurve), as
    ''' the drawing gives them; both are shown.
    ''' </summary>
    Public Sub GetDuct(ByVal strKey As String)
        Dim sngJitu As Single = 0
        Dim intCurve As Short
        frmMain.mDuctLength = frmMain.GetDuctLength(strKey, sngJitu)
        intCurve = frmMain.GetDuctCurve(strKey)
        frmMain.mDuctCurve = IIf(intCurve < 0, 0, intCurve)
        lblLength.Text = CStr(frmMain.mDuctLength)
        lblCurve.Text = CStr(frmMain.mDuctCurve)
    End Sub

End Class
