Option Strict On
Option Explicit On

' The settings that frmFileTransferor reads and writes (Settings.settings). The two service
' addresses point at this machine: the file-transfer stand-in (stubs/FileTransferService).
Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.0.0.0"),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property


        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property LastURL() As String
            Get
                Return CType(Me("LastURL"), String)
            End Get
            Set(value As String)
                Me("LastURL") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property LastFileDirectory() As String
            Get
                Return CType(Me("LastFileDirectory"), String)
            End Get
            Set(value As String)
                Me("LastFileDirectory") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property LastFileUploaded() As String
            Get
                Return CType(Me("LastFileUploaded"), String)
            End Get
            Set(value As String)
                Me("LastFileUploaded") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute(".zip")>
        Public Property LastFileTypeUploaded() As String
            Get
                Return CType(Me("LastFileTypeUploaded"), String)
            End Get
            Set(value As String)
                Me("LastFileTypeUploaded") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property LastUserID() As String
            Get
                Return CType(Me("LastUserID"), String)
            End Get
            Set(value As String)
                Me("LastUserID") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property LastChunkID() As Integer
            Get
                Return CType(Me("LastChunkID"), Integer)
            End Get
            Set(value As Integer)
                Me("LastChunkID") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property LastDestinationFileName() As String
            Get
                Return CType(Me("LastDestinationFileName"), String)
            End Get
            Set(value As String)
                Me("LastDestinationFileName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>
        Public Property Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("Location"), Global.System.Drawing.Point)
            End Get
            Set(value As Global.System.Drawing.Point)
                Me("Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property FormView() As Boolean
            Get
                Return CType(Me("FormView"), Boolean)
            End Get
            Set(value As Boolean)
                Me("FormView") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8740/webservices/yahfiletransferer.asmx")>
        Public ReadOnly Property MivibexFileTransferor_MivibexFileTransferer2003_MivibexFileTransferer() As String
            Get
                Return CType(Me("MivibexFileTransferor_MivibexFileTransferer2003_MivibexFileTransferer"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8740/webservices/yahfiletransferer.asmx")>
        Public ReadOnly Property MivibexFileTransferor_MivibexFileTransferer2008_MivibexFileTransferer() As String
            Get
                Return CType(Me("MivibexFileTransferor_MivibexFileTransferer2008_MivibexFileTransferer"), String)
            End Get
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.IXRERIA.FileTransfer.My.MySettings
            Get
                Return Global.IXRERIA.FileTransfer.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
