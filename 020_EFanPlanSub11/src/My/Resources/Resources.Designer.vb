Option Strict Off
Option Explicit On

Namespace My.Resources
    '''<summary>
    '''  The project's pictures (frmHinPQDuct/frmHinPQDuctMulti background). The picture is not in the
    '''  repository: it gives Nothing, a blank background.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources
        Friend ReadOnly Property BackBaigeLight() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
    End Module
End Namespace
