' Holds the self-paced test delivery options that are serialized with Newtonsoft.Json. Every field
' starts with a default. Because schemalessData is marked JsonExtensionData, JSON properties
' without a matching field are kept there instead of being dropped.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace TurningPoint

    ''' <summary>
    ''' Settings for self-paced test delivery
    ''' </summary>
    Friend Class SelfPacedSettings

        Public participantLogin As TorleVia.ITTTKSettings.TestLoginType = TorleVia.ITTTKSettings.TestLoginType.None
        Public testTimeLimit As TorleVia.ITTTKSettings.TimeLimit = TorleVia.ITTTKSettings.TimeLimit.Unlimited
        Public testDuration As Integer = 60
        Public endMessageType As TorleVia.ITTTKSettings.TestEndMessage = TorleVia.ITTTKSettings.TestEndMessage.Default
        Public customEndMessage As String = Nothing
        Public endMessagePrompt As Boolean = False
        Public showLoginWindow As Boolean = True

        <JsonExtensionData>
        Public schemalessData As Dictionary(Of String, JToken)

    End Class

End Namespace
