' Fetches region definitions from a web endpoint and turns them into ConfigData records.
' GetRegions sends an authenticated GET and deserializes the JSON body into a RegionData whose
' regions hold Region objects, each carrying UrlData type/url pairs. CreateConfigData then has
' each Region map its urls by type onto ConfigData fields. Region.CreateRegion builds the same
' shape locally from a base host name.
Imports System.Net
Imports System.Security.Cryptography
Imports Newtonsoft.Json
Imports TTConfig
Class RegionData
    Public regions As List(Of Region)
    Private Shared APPLICATION_KEY As String = "YOUR_APPLICATION_ID"

    ''' <summary>
    ''' Joins the key with today's local date as MM-dd-yyyy (the backslash makes the hyphen
    ''' literal), hashes the UTF-8 bytes with SHA-256, then strips the dashes from BitConverter's
    ''' hex and lowercases it. The 32-byte hash becomes 64 hex characters, and the value changes at
    ''' local midnight.
    ''' </summary>
    Private Shared Function GetSecret() As String
        Dim concatToken As String = APPLICATION_KEY + Now.ToString("MM\-dd\-yyyy")
        Dim hashSHA256 = New SHA256Cng()
        Return LCase(Replace(BitConverter.ToString(hashSHA256.ComputeHash(System.Text.Encoding.UTF8.GetBytes(concatToken))), "-", ""))
    End Function

    ''' <summary>
    ''' Yields one ConfigData per region in list order. If the JSON has no regions field, the list
    ''' stays Nothing and the loop throws.
    ''' </summary>
    Private Function CreateConfigData() As List(Of ConfigData)
        Dim config = New List(Of ConfigData)
        For Each region As Region In regions
            config.Add(region.GenerateConfigData)
        Next
        Return config
    End Function

    Public Shared Function GetRegions() As List(Of ConfigData)
        Dim regionData As RegionData = Nothing
        Dim response As HttpWebResponse
        Dim request As HttpWebRequest
        Try
            request = WebRequest.Create(RegionUrl)
            request.ContentType = "application/json"
            request.Accept = "application/json"
            request.Headers.Add("Api-Version", "05")
            request.Method = "GET"
            request.Headers.Add("Application-Id", APPLICATION_KEY)
            request.Headers.Add("Application-Secret", GetSecret())
            ' Timeout is in milliseconds, so the request fails after five seconds without a reply.
            request.Timeout = 5000
            request.UseDefaultCredentials = True
            response = request.GetResponse()
            Dim reader As New System.IO.StreamReader(response.GetResponseStream)
            Dim data = reader.ReadToEnd()
            response.GetResponseStream.Close()
            regionData = JsonConvert.DeserializeObject(Of RegionData)(data)
        Catch err As WebException
            ' err.Response is Nothing when no HTTP reply arrived, as on a timeout, hence the check
            ' before reading the status. A 407 becomes a plain Exception with a fixed message; any
            ' other web error goes back to the caller.
            response = err.Response
            If response IsNot Nothing AndAlso response.StatusCode = HttpStatusCode.ProxyAuthenticationRequired Then
                Throw New Exception("Proxy Authentication Required")
            Else
                ' Throw an exeption back to the caller here:
                Throw err
            End If
        Catch ex As Exception
            ' Other failures, including malformed JSON, are replaced by a generic message.
            ' Exceptions thrown from the WebException branch do not reach this block.
            Throw New Exception("Communication error")
        End Try
        If regionData IsNot Nothing Then
            Return regionData.CreateConfigData()
        Else
            ' Reached when the body deserializes to Nothing, for example a literal null.
            Return Nothing
        End If
    End Function
End Class

Class Region
    Public id As String
    Public displayName As String
    Public urls As List(Of UrlData)

    Public Shared Function CreateRegion(id As String, name As String, baseUrl As String) As Region
        Dim region = New Region()
        region.id = id
        region.displayName = name
        region.urls = New List(Of UrlData)
        region.urls.Add(New UrlData("LORVONIA_ACCOUNT", "https://account." & baseUrl & "/account"))
        region.urls.Add(New UrlData("RESPONSEWARE", "https://responseware." & baseUrl & "/responseware"))
        region.urls.Add(New UrlData("ANALYTICS", "https://analytics." & baseUrl & "/analytics"))
        region.urls.Add(New UrlData("GRADEBOOK", "https://gradebook." & baseUrl & "/gradebook"))
        region.urls.Add(New UrlData("ROSTER", "https://account." & baseUrl & "/account"))
        region.urls.Add(New UrlData("SESSION_ANALYTICS", "https://session-analytics." & baseUrl & "/session-analytics"))
        region.urls.Add(New UrlData("GLOBAL_LORVONIA_API", "https://api." & baseUrl & "/api"))
        region.urls.Add(New UrlData("POLLING", "https://instructor." & baseUrl & "/"))
        region.urls.Add(New UrlData("POLLING_SERVER", "https://polling." & baseUrl & "/"))
        Return region
    End Function

    ''' <summary>
    ''' Returns the url of the first entry whose type matches, or Nothing when none does.
    ''' </summary>
    Private Function GetUrl(id As String) As String
        For Each url In urls
            If url.type = id Then Return url.url
        Next
        Return Nothing
    End Function

    ' Create config data for use with Config storage
    Public Function GenerateConfigData()
        Dim config = New ConfigData With {
            .regionIdentifier = id,
            .displayName = displayName
        }
        config.accountServerUrl = GetUrl("LORVONIA_ACCOUNT")
        ' responsewareUrl takes the POLLING_SERVER entry, while oldResponsewareUrl takes
        ' RESPONSEWARE.
        config.responsewareUrl = GetUrl("POLLING_SERVER")
        config.oldResponsewareUrl = GetUrl("RESPONSEWARE")
        config.sessionUploadUrl = GetUrl("SESSION_ANALYTICS")
        config.gatewayUrl = GetUrl("GLOBAL_LORVONIA_API")
        config.cdnContentUrl = GetUrl("CDN_CONTENT")
        config.pollingUrl = GetUrl("POLLING")
        config.examviewConverterUrl = GetUrl("EXAMVIEW_CONVERTER")
        Return config
    End Function
End Class
Class UrlData
    Public type As String
    Public url As String

    ''' <summary>
    ''' The parameterless constructor lets the JSON deserializer create instances and fill the
    ''' public fields by name.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(type As String, url As String)
        Me.type = type
        Me.url = url
    End Sub
End Class
