Option Strict Off
Option Explicit On

''' <summary>
''' 022's basExcel, which this program builds too, names the program's main form frmMain; here it is frmFax.
''' </summary>
Friend Module basMainForm
    Friend ReadOnly Property frmMain As frmFax
        Get
            Return My.Forms.frmFax
        End Get
    End Property
End Module
