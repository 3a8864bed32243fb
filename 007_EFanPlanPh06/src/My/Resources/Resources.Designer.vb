Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The form background bitmaps the designers read (BackBaigeLight, BackStoneLight, BackRenga). No part
    ''' holds the pictures, so Resources.resx is empty and each property gives Nothing (a blank background).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("EFanPlanPh06.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property BackBaigeLight() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BackBaigeLight"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BackStoneLight() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BackStoneLight"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BackRenga() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BackRenga"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
