Namespace My
    ''' <summary>
    ''' The program's settings (app.config): the SQL server on this machine, the company key and
    ''' working year, the folders, and the user of the session.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property
        Private Function Valor(ByVal strNombre As String) As String
            Return CStr(Me(strNombre))
        End Function
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("127.0.0.1,14330")>
        Public ReadOnly Property modSvrSql() As String
            Get
                Return Valor("modSvrSql")
            End Get
        End Property
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Cxp#2026")>
        Public ReadOnly Property modPswSql() As String
            Get
                Return Valor("modPswSql")
            End Get
        End Property
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("localhost")>
        Public ReadOnly Property modNomSvrSql() As String
            Get
                Return Valor("modNomSvrSql")
            End Get
        End Property
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("000001")>
        Public ReadOnly Property modClaveLicencia() As String
            Get
                Return Valor("modClaveLicencia")
            End Get
        End Property
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("2026")>
        Public ReadOnly Property modAno() As String
            Get
                Return Valor("modAno")
            End Get
        End Property
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public ReadOnly Property modCnx() As String
            Get
                Return Valor("modCnx")
            End Get
        End Property
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("2")>
        Public ReadOnly Property modSistema() As String
            Get
                Return Valor("modSistema")
            End Get
        End Property
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("\c\SierraBD")>
        Public ReadOnly Property modPathBD() As String
            Get
                Return Valor("modPathBD")
            End Get
        End Property
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Imagenes")>
        Public ReadOnly Property modPathImag() As String
            Get
                Return Valor("modPathImag")
            End Get
        End Property
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("\c\SierraBD")>
        Public ReadOnly Property modPathDirZalvirio() As String
            Get
                Return Valor("modPathDirZalvirio")
            End Get
        End Property
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("\Logos")>
        Public ReadOnly Property modPathDirLog() As String
            Get
                Return Valor("modPathDirLog")
            End Get
        End Property
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("001")>
        Public ReadOnly Property modClaveUsuarioAcceso() As String
            Get
                Return Valor("modClaveUsuarioAcceso")
            End Get
        End Property
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("ADMINISTRADOR")>
        Public ReadOnly Property modNombreUsuarioAcceso() As String
            Get
                Return Valor("modNombreUsuarioAcceso")
            End Get
        End Property
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public ReadOnly Property modStaRep() As String
            Get
                Return Valor("modStaRep")
            End Get
        End Property
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1024")>
        Public ReadOnly Property mWidht() As String
            Get
                Return Valor("mWidht")
            End Get
        End Property
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("768")>
        Public ReadOnly Property mHeight() As String
            Get
                Return Valor("mHeight")
            End Get
        End Property
    End Class
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.My.MySettings
            Get
                Return Global.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
