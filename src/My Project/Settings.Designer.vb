Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Local_Servidor() As String
            Get
                Return CType(Me("Local_Servidor"), String)
            End Get
            Set(value As String)
                Me("Local_Servidor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Nome_Banco() As String
            Get
                Return CType(Me("Nome_Banco"), String)
            End Get
            Set(value As String)
                Me("Nome_Banco") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Usuario_Banco() As String
            Get
                Return CType(Me("Usuario_Banco"), String)
            End Get
            Set(value As String)
                Me("Usuario_Banco") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Senha_Banco() As String
            Get
                Return CType(Me("Senha_Banco"), String)
            End Get
            Set(value As String)
                Me("Senha_Banco") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property NumCadCaixa() As String
            Get
                Return CType(Me("NumCadCaixa"), String)
            End Get
            Set(value As String)
                Me("NumCadCaixa") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property pastaBackup() As String
            Get
                Return CType(Me("pastaBackup"), String)
            End Get
            Set(value As String)
                Me("pastaBackup") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property PastaBackupCop() As String
            Get
                Return CType(Me("PastaBackupCop"), String)
            End Get
            Set(value As String)
                Me("PastaBackupCop") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property HoraBackup() As String
            Get
                Return CType(Me("HoraBackup"), String)
            End Get
            Set(value As String)
                Me("HoraBackup") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property PastasBackupSistema() As String
            Get
                Return CType(Me("PastasBackupSistema"), String)
            End Get
            Set(value As String)
                Me("PastasBackupSistema") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property TelaMensagem() As String
            Get
                Return CType(Me("TelaMensagem"), String)
            End Get
            Set(value As String)
                Me("TelaMensagem") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Usar_BancoDados_Diferentes() As String
            Get
                Return CType(Me("Usar_BancoDados_Diferentes"), String)
            End Get
            Set(value As String)
                Me("Usar_BancoDados_Diferentes") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property PerfilEstabelecimento() As String
            Get
                Return CType(Me("PerfilEstabelecimento"), String)
            End Get
            Set(value As String)
                Me("PerfilEstabelecimento") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("7")>
        Public Property diasBackup() As Integer
            Get
                Return CType(Me("diasBackup"), Integer)
            End Get
            Set(value As Integer)
                Me("diasBackup") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.BackupBelsaRia.My.MySettings
            Get
                Return Global.BackupBelsaRia.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
