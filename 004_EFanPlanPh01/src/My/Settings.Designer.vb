Option Strict On
Option Explicit On


Namespace My

    '''<summary>
    '''  The one setting the designer binds: the image key of the 実際の大きさ toolbar button.
    '''</summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("AlignSource")> _
        Public ReadOnly Property imlForToolbar() As String
            Get
                Return CType(Me("imlForToolbar"), String)
            End Get
        End Property
    End Class
End Namespace
