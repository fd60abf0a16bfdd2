' The My.Settings module that the settings designer writes beside MySettings (missing here).
Namespace My
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.IXRERIA.SendMailList.My.MySettings
            Get
                Return Global.IXRERIA.SendMailList.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
