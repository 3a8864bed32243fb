Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    '''<summary>
    '''  The form backgrounds the designers ask for. Resources.resx holds no pictures, so each
    '''  property gives Nothing and the panel is drawn without a background image.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("CaltaLia.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property BakBeige() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BakBeige", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BackStoneLight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BackStoneLight", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
