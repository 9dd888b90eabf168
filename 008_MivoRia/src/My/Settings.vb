Namespace My
    ''' <summary>The part's settings; the host program's config file may override them.</summary>
    Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        Public Shared ReadOnly Property [Default] As MySettings = CType(Synchronized(New MySettings()), MySettings)

        ''' <summary>Address of the standards download service (the stand-in in stubs/Standards by default).</summary>
        <Global.System.Configuration.ApplicationScopedSetting(), Global.System.Configuration.DefaultSettingValue("http://127.0.0.1:8766/StandardsDownload.asmx")>
        Public ReadOnly Property MivoRia_WSStandards_StandardsDownload As String
            Get
                Return CStr(Me("MivoRia_WSStandards_StandardsDownload"))
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings As Global.MivoRia.My.MySettings
            Get
                Return MySettings.Default
            End Get
        End Property
    End Module
End Namespace
