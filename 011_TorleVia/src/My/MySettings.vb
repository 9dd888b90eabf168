Namespace My

    ''' <summary>The part's application settings: the address of the BRIRERA data warehouse service.</summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' A single instance is shared by the whole program. Synchronized wraps it so that access
        ''' from several threads is serialized.
        ''' </summary>
        Public Shared ReadOnly Property [Default]() As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        ''' <summary>The stand-in service of stubs/Brirera on this machine unless the config names another.</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8742/DataWarehouse.asmx")>
        Public ReadOnly Property DalvoTec_BrireraService_DataWarehouse() As String
            Get
                ' The value is read by name through the settings base. It returns the configured
                ' value, or the attribute's default when the config has none. Being
                ' application-scoped, it is read-only at run time.
                Return CType(Me("DalvoTec_BrireraService_DataWarehouse"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.TorleVia.My.MySettings
            Get
                ' The unqualified Settings resolves to this same shared Default instance.
                Return Global.TorleVia.My.MySettings.Default
            End Get
        End Property
    End Module

End Namespace
