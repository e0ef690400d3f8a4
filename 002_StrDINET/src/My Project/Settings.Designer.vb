'------------------------------------------------------------------------------
' The library's settings: the SQL Servers of the three databases it works on. A program that uses the
' library may set them in its .config file (applicationSettings, section StrDINET.My.MySettings).
'------------------------------------------------------------------------------

Option Strict On
Option Explicit On

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.0.0.0"),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>SQL Server of the punch-clock database AdvSoft.Integrator.</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("sql01.example")>
        Public ReadOnly Property ServidorAdvSoft() As String
            Get
                Return CType(Me("ServidorAdvSoft"), String)
            End Get
        End Property

        ''' <summary>SQL Server of the database MELVAVEL.</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("sql02.example\SQLINST")>
        Public ReadOnly Property ServidorMELVAVEL() As String
            Get
                Return CType(Me("ServidorMELVAVEL"), String)
            End Get
        End Property

        ''' <summary>SQL Server of the staff database Personas.</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("sql03.example")>
        Public ReadOnly Property ServidorWSSTR() As String
            Get
                Return CType(Me("ServidorWSSTR"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.StrDINET.My.MySettings
            Get
                Return Global.StrDINET.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
