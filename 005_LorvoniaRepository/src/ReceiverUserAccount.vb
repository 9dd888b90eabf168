Imports TurningAccountLib

''' <summary>
''' Account decoded from a receiver id and a raw license byte array. The constructor parses the
''' capacity, expiry, organization GUID and encryption mode once. The properties then derive their
''' results from those four fields, and several (Email, TurningId, OriginalEncryptionKey) all return
''' the same organization id string.
''' </summary>
Public Class ReceiverUserAccount
  Implements IUserAccount

#Region "Fields"
  ''' <summary>
  ''' Left at Nothing, which is the earliest Date, when the license format byte is not 9, so
  ''' HasValidLicense is then False.
  ''' </summary>
  Private _expiration As Date
  Private _capacity As Integer = 0
  Private _organizationId As Guid = Guid.Empty
  Private _receiverId As String
  Private _encryptionType As IUserAccount.AccountEncryption
#End Region

#Region "Constructors"
  ''' <summary>
  ''' The license must hold at least 32 bytes, because Array.Copy reads indexes 24 through 31; a
  ''' shorter array throws. Byte 0 equal to 9 selects the format that carries capacity and expiry.
  ''' </summary>
  Public Sub New(receiverId As String, license() As Byte)
    _receiverId = receiverId

    'source array.  destination array.  offset in source array.  offset for destination array.  number of items.
    If (license(0) = 9) Then
      ' Big-endian 16-bit value: bytes 1 and 44 give 1*256+44 = 300 seats. The Byte is widened by
      ' the Integer literal, so no byte overflow occurs.
      _capacity = CInt(license(1) * 256 + license(2))
      ' Big-endian count of days added to the fixed base date below; for example, bytes 0 and 10
      ' give an expiry ten days after that base.
      Dim expirationDays As Integer = CInt(license(3) * 256 + license(4))
      _expiration = #1/1/2016#.AddDays(expirationDays)
    Else
      _capacity = 0
      _expiration = Nothing
    End If

    ' Guid(Byte()) reads its first four bytes, then two, then two, each as little-endian numbers.
    ' Reversing license bytes 16–19, 20–21 and 22–23 makes the GUID text show them in stored
    ' order. Bytes 24–31 are copied unchanged into slots 8–15.
    Dim temp As Byte() = New Byte(15) {}
    Array.Copy(license, 24, temp, 8, 8)
    temp(0) = license(19)
    temp(1) = license(18)
    temp(2) = license(17)
    temp(3) = license(16)
    temp(4) = license(21)
    temp(5) = license(20)
    temp(6) = license(23)
    temp(7) = license(22)
    _organizationId = New Guid(temp)

    ' Mod 4 keeps the value within 0 to 3 before the cast, whatever the byte holds.
    _encryptionType = CType(license(12) Mod 4, IUserAccount.AccountEncryption)
  End Sub
#End Region

#Region "Encryption"
  ''' <summary>
  ''' Always returns Nothing, whatever the encryption mode.
  ''' </summary>
  Public Function GetKeySet(encryptionId As String) As EncryptionKeySet Implements IUserAccount.GetKeySet
    Return Nothing
  End Function
#End Region

#Region "Properties"
  Public ReadOnly Property IsReceiverLicense() As Boolean Implements IUserAccount.IsReceiverLicense
    Get
      Return True
    End Get
  End Property

#End Region

#Region "Account Properties"
  Public ReadOnly Property AllowOfflineLogin() As Boolean Implements IUserAccount.AllowOfflineLogin
    Get
      Return False
    End Get
  End Property

  Public ReadOnly Property Email() As String Implements IUserAccount.Email
    Get
      ' Email holds the organization id string, not a mail address.
      Return OrganizationId
    End Get
  End Property

  Public ReadOnly Property FirstName() As String Implements IUserAccount.FirstName
    Get
      Return String.Empty
    End Get
  End Property

  Public ReadOnly Property HasValidLicense() As Boolean Implements IUserAccount.HasValidLicense
    Get
      ' Compares dates only, so the license stays valid through the whole expiry day.
      Return _expiration.Date >= Now.Date
    End Get
  End Property

  Public ReadOnly Property AuthorOnly() As Boolean Implements IUserAccount.AuthorOnly
    Get
      Return False
    End Get
  End Property

  Public ReadOnly Property IsOfflineLogin() As Boolean Implements IUserAccount.IsOfflineLogin
    Get
      Return True
    End Get
  End Property

  Public ReadOnly Property LastName() As String Implements IUserAccount.LastName
    Get
      Return String.Empty
    End Get
  End Property

  Public ReadOnly Property LicenseCode() As String Implements IUserAccount.LicenseCode
    Get
      Return _receiverId
    End Get
  End Property

  Public ReadOnly Property LicenseExpiration() As DateTime Implements IUserAccount.LicenseExpiration
    Get
      Return _expiration
    End Get
  End Property

  Public ReadOnly Property MarketType() As String Implements IUserAccount.MarketType
    'NOTE:  since a receiver account is being used, ignore the maker type as it only applies to 
    'real Turning accounts.  I'm making an arbitrary choice based on the current limitations for
    'the receiver.
    Get
      Return "CORPORATE"
    End Get
  End Property

  Public ReadOnly Property IsRestrictiveLicense() As Boolean Implements IUserAccount.IsRestrictiveLicense
    Get
      Return True
    End Get
  End Property

  Public ReadOnly Property OfflinePassword() As String Implements IUserAccount.OfflinePassword
    Get
      Return String.Empty
    End Get
  End Property

  Public ReadOnly Property OrganizationId() As String Implements IUserAccount.OrganizationId
    Get
      ' Guid.ToString gives the dashed 36-character form; removing the dashes leaves 32 lowercase
      ' hex digits.
      Return _organizationId.ToString.Replace("-", "")
    End Get
  End Property

  Public ReadOnly Property EncryptionIdentifier() As String
    'To put into an enumeration, no GUID is available.
    Get
      Return Nothing
    End Get
  End Property

  Public ReadOnly Property EncryptionKey() As String
    'To place into an enumeration, no GUID is available.
    Get
      Return Nothing
    End Get
  End Property

  Public ReadOnly Property EncryptionVector() As String
    'To place into an enumeration, no GUID is available.
    Get
      Return Nothing
    End Get
  End Property

  Public ReadOnly Property OriginalEncryptionKey() As String
    Get
      ' The organization id doubles as the original key, and the vector is the shared default from
      ' UserAccount.
      Return OrganizationId
    End Get
  End Property

  Public ReadOnly Property OriginalEncryptionVector() As String
    Get
      Return UserAccount._turningDefaultIv
    End Get
  End Property

  Public ReadOnly Property SeatCount() As Integer Implements IUserAccount.SeatCount
    Get
      ' Capacity is hidden once the license expires: 300 seats read as 0 after the expiry day.
      Return If(HasValidLicense, _capacity, 0)
    End Get
  End Property

  Public ReadOnly Property TurningId() As String Implements IUserAccount.TurningId
    Get
      ' Same value as OrganizationId, so the repository name below is built from the organization.
      Return OrganizationId
    End Get
  End Property

  Public ReadOnly Property UsesEncryption() As Boolean Implements IUserAccount.UsesEncryption
    Get
      Return _encryptionType <> IUserAccount.AccountEncryption.NONE
    End Get
  End Property

  Public ReadOnly Property RepositoryDirectoryName() As String Implements IUserAccount.RepositoryDirectoryName
    Get
      ' Appends "U" when the mode is NONE, so unencrypted and encrypted stores for one id get
      ' separate folders; for example "AB12" becomes "AB12U".
      Return If(_encryptionType = IUserAccount.AccountEncryption.NONE,
             UCase(Replace(UserAccount.TurningId, "-", "") & "U"),
             UCase(Replace(UserAccount.TurningId, "-", "")))
    End Get
  End Property

  ''' <summary>
  ''' The setter discards its value, and the getter always returns an empty string.
  ''' </summary>
  Public Property State() As String
    Get
      Return ""
    End Get
    Set(value As String)
    End Set
  End Property

  Public ReadOnly Property Country() As String Implements IUserAccount.Country
    Get
      Return ""
    End Get
  End Property
#End Region

#Region "Integration Properties"
  Public ReadOnly Property HasSSO() As Boolean Implements IUserAccount.HasSSO
    Get
      'NOTE: The guest and receiver account *NEVER* does SSO.
      Return False
    End Get
  End Property

  Public ReadOnly Property HighestIntegrationVersion() As TurningAccount.IntegrationVersion _
    Implements IUserAccount.HighestIntegrationVersion
    Get
      'NOTE: Guest and receiver accounts *NEVER* have LMS
      Return TurningAccount.IntegrationVersion.NONE
    End Get
  End Property

  Public ReadOnly Property LMSInformation() As IList(Of LmsInfo) Implements IUserAccount.LMSInformation
    Get
      ' Returns Nothing rather than an empty list.
      Return Nothing
    End Get
  End Property
#End Region

End Class
