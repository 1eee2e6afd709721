Namespace My

    'The user settings that the forms read and FormConfigura writes.
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Shared Sub AutoSaveSettings(sender As Global.System.Object, e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub
#End If
#End Region

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
#If _MyType = "WindowsForms" Then
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property SuoniRinforzo() As Boolean
            Get
                Return CType(Me("SuoniRinforzo"), Boolean)
            End Get
            Set(value As Boolean)
                Me("SuoniRinforzo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("si.wav")> _
        Public Property SuoniRinforzoSi() As String
            Get
                Return CType(Me("SuoniRinforzoSi"), String)
            End Get
            Set(value As String)
                Me("SuoniRinforzoSi") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("no.wav")> _
        Public Property SuoniRinforzoNo() As String
            Get
                Return CType(Me("SuoniRinforzoNo"), String)
            End Get
            Set(value As String)
                Me("SuoniRinforzoNo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("si.png")> _
        Public Property ImmagineRinforzoSi() As String
            Get
                Return CType(Me("ImmagineRinforzoSi"), String)
            End Get
            Set(value As String)
                Me("ImmagineRinforzoSi") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("no.png")> _
        Public Property ImmagineRinforzoNo() As String
            Get
                Return CType(Me("ImmagineRinforzoNo"), String)
            End Get
            Set(value As String)
                Me("ImmagineRinforzoNo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property MinuscoloMaiuscoloCorsivo() As Integer
            Get
                Return CType(Me("MinuscoloMaiuscoloCorsivo"), Integer)
            End Get
            Set(value As Integer)
                Me("MinuscoloMaiuscoloCorsivo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property UtilizzaSintesiVocale() As Boolean
            Get
                Return CType(Me("UtilizzaSintesiVocale"), Boolean)
            End Get
            Set(value As Boolean)
                Me("UtilizzaSintesiVocale") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property NomeVoce() As String
            Get
                Return CType(Me("NomeVoce"), String)
            End Get
            Set(value As String)
                Me("NomeVoce") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property VelocitaVoce() As Integer
            Get
                Return CType(Me("VelocitaVoce"), Integer)
            End Get
            Set(value As Integer)
                Me("VelocitaVoce") = value
            End Set
        End Property
    End Class

End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.ProbleminiLinea.My.MySettings
            Get
                Return Global.ProbleminiLinea.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
