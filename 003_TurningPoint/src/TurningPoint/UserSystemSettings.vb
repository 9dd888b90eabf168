Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace TurningPoint

    ''' <summary>
    ''' Stores a system's special variables that are blocked from syncing with another system
    ''' </summary>
    Friend Class UserSystemSettings

        ''' <summary>
        ''' Last license expiration check date
        ''' </summary>
        Public lastExpirationCheck As Date = Nothing
        ''' <summary>
        ''' Last license expired check
        ''' </summary>
        Public lastExpiredLicense As String

        ''' <summary>
        ''' Turning Account default login Institution Name
        ''' </summary>
        Public lmsInstitution As String

        ''' <summary>
        ''' Turning Account default name
        ''' </summary>
        Public lmsName As String

        ''' <summary>
        ''' Boolean value to remember the Turning Account account
        ''' </summary>
        Public lmsRemember As Boolean = False

        ''' <summary>
        ''' Turning Account Login default server
        ''' </summary>
        Public lmsServer As String

        ''' <summary>
        ''' Turnng Account default username
        ''' </summary>
        Public lmsUsername As String

        '******LMS login information for Self-Paced Assessment Delivery*****
        Public selfPacedLMSName As String
        ''' <summary>
        ''' Like the other strings in this class, these have no initializer and stay Nothing until
        ''' loaded or set.
        ''' </summary>
        Public selfPacedLMSServer As String
        Public selfPacedLMSUsername As String

        ''' <summary>
        ''' Unknown JSON keys land here on read and are written back on save.
        ''' </summary>
        <JsonExtensionData>
        Public schemalessData As Dictionary(Of String, JToken)

    End Class

End Namespace
