Namespace My

    ''' <summary>
    ''' The program's user settings: 路径 holds the audio output program picked with Button1, empty
    ''' until one is saved.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property 路径() As String
            Get
                Return CType(Me("路径"), String)
            End Get
            Set(ByVal value As String)
                Me("路径") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.安卓投屏音频转发.My.MySettings
            Get
                Return Global.安卓投屏音频转发.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
