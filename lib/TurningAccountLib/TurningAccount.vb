' Account-server client. Requests are plain JSON over HTTP, sent with the sign-in cookies:
'   GET <apiUrl>/user           -> the signed-in user: {id, firstName, lastName, email, country, state,
'                                  marketType, organizationId, hasSSO, integrationVersion,
'                                  allowOfflineLogin, lms:[{name, url}], licenseValid, seatCount,
'                                  expirationDate, licenseCode, defaultKeySet:{id, key, vector},
'                                  originalKey, originalIV}
'                                  401/403 = not signed in.
'   GET <apiUrl>/keysets/<id>   -> one encryption key set {id, key, vector}
' The user store (offline login) is a local JSON file: per e-mail address the user data,
' encrypted with a key derived from the offline password.
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports Newtonsoft.Json

''' <summary>
''' All state here is module-wide, so there is one signed-in user per process at a time.
''' </summary>
Public Module TurningAccount

    Public Enum IntegrationVersion
        NONE = 0
    End Enum

    ''' <summary>
    ''' Several names share a value, so a check against either name matches the same result:
    ''' Succeeded and Authenticated are both 1, LocalSucceeded and OfflineLogin are 2, and Canceled
    ''' and LoginCancelled are 3. Results from the store start at 200.
    ''' </summary>
    Public Enum AuthenticationResult
        None = 0
        Succeeded = 1
        Authenticated = 1
        LocalSucceeded = 2
        OfflineLogin = 2
        Canceled = 3
        LoginCancelled = 3
        ConnectionFailed = 4
        UnknownFailure = 5
        NoStoreFound = 200
        LocalLoginFailed = 201
    End Enum

    ''' <summary>
    ''' Json.NET maps these fields by name to the keys of the /user reply. The whole object is also
    ''' what the store encrypts, so any field added here is saved offline too.
    ''' </summary>
    Friend Class UserData
        Public id As String
        Public firstName As String
        Public lastName As String
        Public email As String
        Public country As String
        Public state As String
        Public marketType As String
        Public organizationId As String
        Public hasSSO As Boolean
        Public integrationVersion As Integer
        Public allowOfflineLogin As Boolean
        Public lms As New List(Of LmsInfo)
        Public licenseValid As Boolean
        Public seatCount As Integer
        Public expirationDate As Date?
        Public licenseCode As String
        Public defaultKeySet As EncryptionKeySet
        Public originalKey As String
        Public originalIV As String
    End Class

    ''' <summary>
    ''' There is one record per e-mail address, with salt and data both in Base64. Data is the
    ''' UserData JSON, encrypted with the key and IV derived from the offline password and this
    ''' salt.
    ''' </summary>
    Private Class StoreEntry
        Public email As String
        Public salt As String
        Public data As String
    End Class

    Private _apiUrl As String
    Private _accountServerUrl As String
    Private _clientId As String
    Private _storePath As String
    Private _user As UserData
    Private _offlinePassword As String

    Public Property IsOfflineLogin As Boolean
    Public Property AuthCookie As Cookie
    Public Property IdentCookie As Cookie

    ''' <summary>
    ''' Call this before anything else. It also drops the signed-in user, the offline state and the
    ''' cookies. Trailing slashes are cut so that Fetch can append paths that start with "/", and a
    ''' Nothing URL becomes empty.
    ''' </summary>
    Public Sub Initialize(apiUrl As String, accountServerUrl As String, clientId As String, userStorePath As String)
        _apiUrl = If(apiUrl, "").TrimEnd("/"c)
        _accountServerUrl = accountServerUrl
        _clientId = clientId
        _storePath = userStorePath
        _user = Nothing
        _offlinePassword = Nothing
        IsOfflineLogin = False
        AuthCookie = Nothing
        IdentCookie = Nothing
    End Sub

    ''' <summary>Signs in with the browser's cookies (authentication first, identity second).</summary>
    Public Function LoginWithCookie(cookies As List(Of Cookie)) As AuthenticationResult
        ' Having no cookies counts as a cancelled sign-in. With a single cookie, that cookie
        ' serves as both the authentication and the identity cookie.
        If cookies Is Nothing OrElse cookies.Count = 0 Then Return AuthenticationResult.LoginCancelled
        AuthCookie = cookies(0)
        IdentCookie = If(cookies.Count > 1, cookies(1), cookies(0))
        Dim user As UserData
        Try
            user = JsonConvert.DeserializeObject(Of UserData)(Fetch("/user"))
        Catch ex As TurningAccountException When ex.StatusCode = HttpStatusCode.Unauthorized OrElse ex.StatusCode = HttpStatusCode.Forbidden
            Return AuthenticationResult.LoginCancelled
        End Try
        If user Is Nothing Then Return AuthenticationResult.UnknownFailure
        _user = user
        IsOfflineLogin = False
        ' This takes the salt of the user's store entry, so it stays Nothing until offline data
        ' has been stored for that address.
        _offlinePassword = FindStoreEntry(user.email)?.salt
        Return AuthenticationResult.Succeeded
    End Function

    ''' <summary>Signs in from the user store with the offline password.</summary>
    Public Function LoginOffline(email As String, password As String) As AuthenticationResult
        ' A missing store is reported separately. An unknown e-mail and a wrong password both give
        ' LocalLoginFailed.
        If String.IsNullOrEmpty(_storePath) OrElse Not File.Exists(_storePath) Then Return AuthenticationResult.NoStoreFound
        Dim entry = FindStoreEntry(email)
        If entry Is Nothing Then Return AuthenticationResult.LocalLoginFailed
        Try
            ' The stored salt re-derives the same key and IV that WriteUserDataToStore used. A
            ' wrong password is reported through the catch below when decryption throws.
            Dim aes = KeyFromPassword(password, Convert.FromBase64String(entry.salt))
            Dim plain = aes.CreateDecryptor.TransformFinalBlock(Convert.FromBase64String(entry.data), 0, Convert.FromBase64String(entry.data).Length)
            _user = JsonConvert.DeserializeObject(Of UserData)(Encoding.UTF8.GetString(plain))
        Catch ex As CryptographicException
            Return AuthenticationResult.LocalLoginFailed
        End Try
        IsOfflineLogin = True
        _offlinePassword = entry.salt
        Return AuthenticationResult.LocalSucceeded
    End Function

    ''' <summary>Stores the signed-in user's data under a new offline password.</summary>
    Public Sub WriteUserDataToStore(password As String)
        ' Only a signed-in user, online or offline, can be stored.
        If _user Is Nothing Then Throw New InvalidOperationException("No user is signed in.")
        Dim entries = ReadStore()
        ' Existing entries for this address are dropped, ignoring case, so the file keeps one
        ' entry per e-mail and the new password replaces the old one.
        entries.RemoveAll(Function(e) String.Equals(e.email, _user.email, StringComparison.OrdinalIgnoreCase))
        ' A fresh 16-byte random salt is made on each write, so storing again with the same
        ' password still gives a new key and IV.
        Dim salt(15) As Byte
        Using rng As New RNGCryptoServiceProvider
            rng.GetBytes(salt)
        End Using
        Dim plain = Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(_user))
        Dim data = KeyFromPassword(password, salt).CreateEncryptor.TransformFinalBlock(plain, 0, plain.Length)
        Dim entry As New StoreEntry With {.email = _user.email, .salt = Convert.ToBase64String(salt), .data = Convert.ToBase64String(data)}
        entries.Add(entry)
        ' The store's folder is created first, and then the whole file is rewritten with every
        ' entry.
        Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(_storePath)))
        File.WriteAllText(_storePath, JsonConvert.SerializeObject(entries))
        _offlinePassword = entry.salt
    End Sub

    Public Function GetEncryptionKeySet(id As Guid) As EncryptionKeySet
        ' The default key set already held in the user record is returned without a request. Any
        ' other id costs a GET to /keysets, which needs the sign-in cookies.
        If _user IsNot Nothing AndAlso _user.defaultKeySet IsNot Nothing AndAlso _user.defaultKeySet.id = id Then Return _user.defaultKeySet
        Return JsonConvert.DeserializeObject(Of EncryptionKeySet)(Fetch("/keysets/" & id.ToString))
    End Function

    ' The account holds one licence; product and type name the licence asked for (instructor
    ' licence of the account) and are not sent.
    Public Function HasValidLicense(product As String, type As String) As Boolean
        Dim user = U()
        ' A licence counts only if it is flagged valid, has at least one seat, and expires no
        ' earlier than today. Only the date parts are compared, so an expiry at 09:00 today still
        ' counts at 17:00.
        Return user.licenseValid AndAlso user.seatCount > 0 AndAlso user.expirationDate.HasValue AndAlso user.expirationDate.Value.Date >= Now.Date
    End Function

    Public Function SeatCount(product As String, type As String) As Integer
        ' Seats are reported only for a licence that passes HasValidLicense; otherwise the result
        ' is 0.
        Return If(HasValidLicense(product, type), U().seatCount, 0)
    End Function

    Public Function LicenseExpiration(product As String, type As String) As Date
        ' Date.MinValue means that no expiration date is known.
        Return If(U().expirationDate, Date.MinValue)
    End Function

    Public Function LicenseCode(product As String, type As String) As String
        Return U().licenseCode
    End Function

    ''' <summary>
    ''' Before sign-in, an empty UserData is returned, so the getters yield Nothing, False or 0
    ''' instead of throwing. A new object is made on each call, so nothing written to it is kept.
    ''' </summary>
    Private Function U() As UserData
        Return If(_user, New UserData)
    End Function

    Public ReadOnly Property TurningId As String
        Get
            Return U().id
        End Get
    End Property
    Public ReadOnly Property FirstName As String
        Get
            Return U().firstName
        End Get
    End Property
    Public ReadOnly Property LastName As String
        Get
            Return U().lastName
        End Get
    End Property
    Public ReadOnly Property Email As String
        Get
            Return U().email
        End Get
    End Property
    Public ReadOnly Property Country As String
        Get
            Return U().country
        End Get
    End Property
    Public ReadOnly Property State As String
        Get
            Return U().state
        End Get
    End Property
    Public ReadOnly Property MarketType As String
        Get
            Return U().marketType
        End Get
    End Property
    Public ReadOnly Property OrganizationId As String
        Get
            Return U().organizationId
        End Get
    End Property
    Public ReadOnly Property HasSSO As Boolean
        Get
            Return U().hasSSO
        End Get
    End Property
    Public ReadOnly Property HighestIntegrationVersion As IntegrationVersion
        Get
            ' The server's integer is cast without a check, so values not named in
            ' IntegrationVersion pass through as plain numbers.
            Return CType(U().integrationVersion, IntegrationVersion)
        End Get
    End Property
    Public ReadOnly Property AllowOfflineLogin As Boolean
        Get
            Return U().allowOfflineLogin
        End Get
    End Property
    Public ReadOnly Property LMSInfo As IList(Of LmsInfo)
        Get
            ' This is the user record's own list, so changes to it change the signed-in user's
            ' data.
            Return U().lms
        End Get
    End Property
    Public ReadOnly Property DefaultEncryptionKeySet As EncryptionKeySet
        Get
            Return U().defaultKeySet
        End Get
    End Property
    Public ReadOnly Property OriginalKey As String
        Get
            Return U().originalKey
        End Get
    End Property
    Public ReadOnly Property OriginalIV As String
        Get
            Return U().originalIV
        End Get
    End Property
    ''' <summary>Non-empty once an offline password is stored for this user.</summary>
    Public ReadOnly Property OfflinePassword As String
        Get
            Return _offlinePassword
        End Get
    End Property

    Private Function Fetch(path As String) As String
        ' The path must begin with "/", because it is appended directly to the trimmed API URL.
        Dim uri As New Uri(_apiUrl & path)
        Dim request = DirectCast(WebRequest.Create(uri), HttpWebRequest)
        request.Accept = "application/json"
        request.Timeout = 10000
        request.CookieContainer = New CookieContainer
        For Each c In {AuthCookie, IdentCookie}
            ' Each cookie is rebuilt for the API host with the path "/", so it is sent whatever
            ' domain it came from.
            If c IsNot Nothing Then request.CookieContainer.Add(uri, New Cookie(c.Name, c.Value, "/", uri.Host))
        Next
        If Not String.IsNullOrEmpty(_clientId) Then request.Headers.Add("Client-Id", _clientId)
        Try
            Using response = request.GetResponse(), reader As New StreamReader(response.GetResponseStream)
                Return reader.ReadToEnd
            End Using
        Catch ex As WebException When TypeOf ex.Response Is HttpWebResponse
            Throw TurningAccountException.CreateException(DirectCast(ex.Response, HttpWebResponse).StatusCode, uri)
        End Try
    End Function

    Private Function KeyFromPassword(password As String, salt As Byte()) As Aes
        ' PBKDF2 runs with 10000 iterations. The first 32 bytes become the AES-256 key and the
        ' next 16 the IV, so the same password and salt always rebuild the same pair. A Nothing
        ' password is treated as empty.
        Dim derive As New Rfc2898DeriveBytes(If(password, ""), salt, 10000)
        Dim aes = System.Security.Cryptography.Aes.Create()
        aes.Key = derive.GetBytes(32)
        aes.IV = derive.GetBytes(16)
        Return aes
    End Function

    Private Function ReadStore() As List(Of StoreEntry)
        If String.IsNullOrEmpty(_storePath) OrElse Not File.Exists(_storePath) Then Return New List(Of StoreEntry)
        ' A file that holds JSON null reads as an empty list.
        Return If(JsonConvert.DeserializeObject(Of List(Of StoreEntry))(File.ReadAllText(_storePath)), New List(Of StoreEntry))
    End Function

    Private Function FindStoreEntry(email As String) As StoreEntry
        ' The e-mail is matched ignoring case, as WriteUserDataToStore does, and the first match
        ' or Nothing is returned.
        Return ReadStore().FirstOrDefault(Function(e) String.Equals(e.email, email, StringComparison.OrdinalIgnoreCase))
    End Function
End Module
