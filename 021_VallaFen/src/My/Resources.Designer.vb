Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  The form background the designers ask for. No picture is stored, so it gives Nothing and the
    '''  form is drawn without a background image.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Friend ReadOnly Property BackStoneLight() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
    End Module
End Namespace
