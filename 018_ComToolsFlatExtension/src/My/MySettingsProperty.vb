' Exposes the default application settings instance as My.Settings; the hidden module name lets
' callers reach it without naming MySettingsProperty.
Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.ComToolsFlatExtension.My.MySettings
            Get
                Return Global.ComToolsFlatExtension.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
