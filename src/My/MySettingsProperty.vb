Namespace My
    ''' <summary>
    ''' My.Settings: the one shared instance of the application's settings.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.WelroNor.My.MySettings
            Get
                Return Global.WelroNor.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
