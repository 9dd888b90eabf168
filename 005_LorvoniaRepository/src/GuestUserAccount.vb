Imports TurningAccountLib

''' <summary>
''' Fixed account with no identity behind it. Every member returns a constant, so there is nothing
''' to construct, load or refresh. Names are Nothing, the license is never valid, and the account
''' reports as an author-only offline login that does not allow offline login.
''' </summary>
Public Class GuestUserAccount
  Implements IUserAccount

#Region "Account Properties"
  Public ReadOnly Property AllowOfflineLogin() As Boolean Implements IUserAccount.AllowOfflineLogin
    Get
      Return False
    End Get
  End Property

  Public ReadOnly Property AuthorOnly() As Boolean Implements IUserAccount.AuthorOnly
    Get
      Return True
    End Get
  End Property

  Public ReadOnly Property Email() As String Implements IUserAccount.Email
    Get
      Return Nothing
    End Get
  End Property

  ''' <summary>
  ''' EncryptionIdentifier, EncryptionKey and EncryptionVector carry no Implements clause, so they
  ''' are reachable only through this class type, and all three return Nothing.
  ''' </summary>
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
    'To put into an enumeration, no GUID is available.
    Get
      Return Nothing
    End Get
  End Property

  Public ReadOnly Property FirstName() As String Implements IUserAccount.FirstName
    Get
      Return Nothing
    End Get
  End Property

  ''' <summary>
  ''' This stays False even though IsOfflineLogin is True, so any check that requires a valid
  ''' license rejects the guest.
  ''' </summary>
  Public ReadOnly Property HasValidLicense() As Boolean Implements IUserAccount.HasValidLicense
    Get
      Return False
    End Get
  End Property

  Public ReadOnly Property IsOfflineLogin() As Boolean Implements IUserAccount.IsOfflineLogin
    Get
      Return True
    End Get
  End Property

  Public ReadOnly Property IsReceiverLicense() As Boolean Implements IUserAccount.IsReceiverLicense
    Get
      Return True
    End Get
  End Property

  Public ReadOnly Property LastName() As String Implements IUserAccount.LastName
    Get
      Return Nothing
    End Get
  End Property

  Public ReadOnly Property LicenseCode() As String Implements IUserAccount.LicenseCode
    Get
      Return Nothing
    End Get
  End Property

  ''' <summary>
  ''' Nothing assigned to a DateTime becomes the default DateTime value, which is the earliest
  ''' possible date, not a null.
  ''' </summary>
  Public ReadOnly Property LicenseExpiration() As DateTime Implements IUserAccount.LicenseExpiration
    Get
      Return Nothing
    End Get
  End Property

  Public ReadOnly Property MarketType() As String Implements IUserAccount.MarketType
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
      Return Nothing
    End Get
  End Property

  Public ReadOnly Property OrganizationId() As String Implements IUserAccount.OrganizationId
    Get
      Return Nothing
    End Get
  End Property

  Public ReadOnly Property OriginalEncryptionKey() As String
    Get
      Return Nothing
    End Get
  End Property

  Public ReadOnly Property OriginalEncryptionVector() As String
    Get
      Return Nothing
    End Get
  End Property

  ''' <summary>
  ''' Nothing converted to Integer is 0, so the guest always reports zero seats.
  ''' </summary>
  Public ReadOnly Property SeatCount() As Integer Implements IUserAccount.SeatCount
    Get
      Return Nothing
    End Get
  End Property

  ''' <summary>
  ''' State and Country return an empty string rather than Nothing, unlike the name and email
  ''' properties, so callers can use them without a null check.
  ''' </summary>
  Public ReadOnly Property State() As String
    Get
      Return ""
    End Get
  End Property

  Public ReadOnly Property Country() As String Implements IUserAccount.Country
    Get
      Return ""
    End Get
  End Property

#End Region

  ''' <summary>
  ''' This is the string form of Guid.Empty, so every guest instance shares the same id.
  ''' </summary>
  Public ReadOnly Property TurningId As String Implements IUserAccount.TurningId
    Get
      Return Guid.Empty.ToString
    End Get
  End Property

  Public ReadOnly Property UsesEncryption As Boolean Implements IUserAccount.UsesEncryption
    Get
      Return False
    End Get
  End Property

  ''' <summary>
  ''' Reads TurningId through UserAccount rather than this instance, so the name follows whatever
  ''' UserAccount reports. Dashes are removed and the result is upper-cased; for example "ab-12"
  ''' becomes "AB12".
  ''' </summary>
  Public ReadOnly Property RepositoryDirectoryName As String Implements IUserAccount.RepositoryDirectoryName
    Get
      Return UCase(Replace(UserAccount.TurningId, "-", ""))
    End Get
  End Property

#Region "Integration Properties"
  Public ReadOnly Property HasSSO() As Boolean Implements IUserAccount.HasSSO
    'NOTE: The guest and receiver account *NEVER* does SSO.
    Get
      Return False
    End Get
  End Property

  Public ReadOnly Property HighestIntegrationVersion() As TurningAccount.IntegrationVersion _
  Implements IUserAccount.HighestIntegrationVersion
    'NOTE: Guest and receiver accounts *NEVER* have LMS
    Get
      Return TurningAccount.IntegrationVersion.NONE
    End Get
  End Property

  ''' <summary>
  ''' Returns Nothing rather than an empty list, so callers must check for null before enumerating.
  ''' </summary>
  Public ReadOnly Property LMSInformation() As IList(Of LmsInfo) Implements IUserAccount.LMSInformation
    Get
      Return Nothing
    End Get
  End Property
#End Region

#Region "Helper Methods"
  ''' <summary>
  ''' Always returns Nothing; UsesEncryption is False for this account, so no key set is expected.
  ''' </summary>
  Public Function GetKeySet(encryptionId As String) As EncryptionKeySet Implements IUserAccount.GetKeySet
    'NOTE:  no encryption for the guest account.  The code never gets here.
    Return Nothing
  End Function
#End Region

End Class
