Option Strict Off
Option Explicit On

''' <summary>
''' 011's GetNotiPipe (basExcel.GetNoti, linked here) lists the notches in frmHinPQDuct.cboNotch; this
''' program has no such form, and its frmMain holds the cboNotch it uses for the same list.
''' </summary>
Friend Module basMainForm
    Friend ReadOnly Property frmHinPQDuct As frmMain
        Get
            Return My.Forms.frmMain
        End Get
    End Property
End Module
