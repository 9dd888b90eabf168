Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace TurningPoint

    ''' <summary>
    ''' Taking the place of the TCSettingsClass; these settings will be stored in JSON instead of XML
    ''' </summary>
    Friend Class UserSettings

        ''' <summary>
        ''' The version of the user settings
        ''' </summary>
        Public version As Double = 0

        'sub-objects that must be initialized before use
        Public turningPointSettings As SoftwareSettings
        Public powerPointSettings As PowerPointSettings
        Public anywhereSettings As AnywhereSettings
        Public selfPacedSettings As SelfPacedSettings
        Public reportSettings As ReportSettings

        <JsonExtensionData>
        Public schemalessData As Dictionary(Of String, JToken)

        ''' <summary>
        ''' Initializes all non-primitive sub-objects
        ''' </summary>
        Public Sub Initialize()
            ' Any sub-object whose key was absent from the JSON is still Nothing here. Only those
            ' are created, so loaded values stay.
            If turningPointSettings Is Nothing Then
                turningPointSettings = New SoftwareSettings()
            End If
            If powerPointSettings Is Nothing Then
                powerPointSettings = New PowerPointSettings()
            End If
            If anywhereSettings Is Nothing Then
                anywhereSettings = New AnywhereSettings()
            End If
            If selfPacedSettings Is Nothing Then
                selfPacedSettings = New SelfPacedSettings()
            End If
            If reportSettings Is Nothing Then
                reportSettings = New ReportSettings()
            End If

            ' Runs after the checks above, so none of these is Nothing. SoftwareSettings and
            ' SelfPacedSettings have no Initialize.
            powerPointSettings.Initialize()
            anywhereSettings.Initialize()
            reportSettings.Initialize()
        End Sub

        Public Sub Update()
            ' Needs Initialize first, since turningPointSettings is dereferenced here. A fresh
            ' object has version 0, so it also gets messaging turned off.
            If version < 2.0 Then
                turningPointSettings.allowUserMessaging = False
            End If

            version = 2.0
        End Sub

    End Class

End Namespace
