Namespace My

    ''' <summary>The user's options of the document entry (My.Settings), kept by the settings provider of the user.</summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        ' Saved when the program ends (My.Application.SaveMySettingsOnExit).
        Private Shared addedHandler As Boolean
        Private Shared ReadOnly addedHandlerLockObject As New Object

        Private Shared Sub AutoSaveSettings(sender As Global.System.Object, e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then My.Settings.Save()
        End Sub

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property AbrirEnNexusAlGrabar() As Boolean
            Get
                Return CType(Me("AbrirEnNexusAlGrabar"), Boolean)
            End Get
            Set
                Me("AbrirEnNexusAlGrabar") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property VerAsiento() As Boolean
            Get
                Return CType(Me("VerAsiento"), Boolean)
            End Get
            Set
                Me("VerAsiento") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property VerCartera() As Boolean
            Get
                Return CType(Me("VerCartera"), Boolean)
            End Get
            Set
                Me("VerCartera") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property PedirDescripcionArticuloCero() As Boolean
            Get
                Return CType(Me("PedirDescripcionArticuloCero"), Boolean)
            End Get
            Set
                Me("PedirDescripcionArticuloCero") = Value
            End Set
        End Property

    End Class

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.DocusOCR.My.MySettings
            Get
                Return Global.DocusOCR.My.MySettings.Default
            End Get
        End Property

    End Module

End Namespace
