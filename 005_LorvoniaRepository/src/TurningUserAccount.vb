Imports TurningAccountLib

''' <summary>
''' Adapter over TurningAccount. Apart from the fixed IsReceiverLicense and AuthorOnly values and
''' the file-IO encryption check, every member delegates to TurningAccount without holding any
''' state, so each read reflects its current values. License queries always pass the same two keys.
''' </summary>
Public Class TurningUserAccount
  Implements IUserAccount

#Region "Constants"
  ''' <summary>
  ''' This pair selects which license SeatCount, LicenseExpiration, LicenseCode and HasValidLicense
  ''' report on; changing either key changes all four.
  ''' </summary>
  Private Const TURNING_ACCOUNT As String = "TURNING_ACCOUNT"
  Private Const INSTRUCTOR_LICENSE As String = "INSTRUCTOR"
#End Region

#Region "Properties"
  Public ReadOnly Property IsReceiverLicense() As Boolean Implements IUserAccount.IsReceiverLicense
    Get
      Return False
    End Get
  End Property

  Public ReadOnly Property IsRestrictiveLicense() As Boolean Implements IUserAccount.IsRestrictiveLicense
    Get
      ' Only HIGHER_EDUCATION is unrestricted. Any other value, including Nothing, which VB
      ' compares as an empty string, falls through to True.
      Select Case MarketType
        Case "HIGHER_EDUCATION"
          Return False
        Case "CORPORATE", "EVENT"
          Return True
        Case Else
          Return True
      End Select
    End Get
  End Property
#End Region

#Region "Account Properties"
  Public ReadOnly Property FirstName() As String Implements IUserAccount.FirstName
    Get
      Return TurningAccount.FirstName
    End Get
  End Property

  Public ReadOnly Property LastName() As String Implements IUserAccount.LastName
    Get
      Return TurningAccount.LastName
    End Get
  End Property

  Public ReadOnly Property State() As String
    Get
      Return TurningAccount.State
    End Get
  End Property

  Public ReadOnly Property Country() As String Implements IUserAccount.Country
    Get
      Return TurningAccount.Country
    End Get
  End Property

  Public ReadOnly Property MarketType() As String Implements IUserAccount.MarketType
    Get
      Return TurningAccount.MarketType
    End Get
  End Property

  Public ReadOnly Property TurningId() As String Implements IUserAccount.TurningId
    Get
      Return TurningAccount.TurningId
    End Get
  End Property

  Public ReadOnly Property OrganizationId() As String Implements IUserAccount.OrganizationId
    Get
      Return TurningAccount.OrganizationId
    End Get
  End Property

  Public ReadOnly Property Email() As String Implements IUserAccount.Email
    Get
      Return TurningAccount.Email
    End Get
  End Property

  Public ReadOnly Property SeatCount() As Integer Implements IUserAccount.SeatCount
    Get
      Return TurningAccount.SeatCount(TURNING_ACCOUNT, INSTRUCTOR_LICENSE)
    End Get
  End Property

  Public ReadOnly Property LicenseExpiration() As DateTime Implements IUserAccount.LicenseExpiration
    Get
      Return TurningAccount.LicenseExpiration(TURNING_ACCOUNT, INSTRUCTOR_LICENSE)
    End Get
  End Property

  Public ReadOnly Property LicenseCode() As String Implements IUserAccount.LicenseCode
    Get
      Return TurningAccount.LicenseCode(TURNING_ACCOUNT, INSTRUCTOR_LICENSE)
    End Get
  End Property

  Public ReadOnly Property HasValidLicense() As Boolean Implements IUserAccount.HasValidLicense
    Get
      Return TurningAccount.HasValidLicense(TURNING_ACCOUNT, INSTRUCTOR_LICENSE)
    End Get
  End Property

  Public ReadOnly Property IsOfflineLogin() As Boolean Implements IUserAccount.IsOfflineLogin
    Get
      Return TurningAccount.IsOfflineLogin
    End Get
  End Property

  Public ReadOnly Property AuthorOnly() As Boolean Implements IUserAccount.AuthorOnly
    Get
      Return False
    End Get
  End Property

  ''' <summary>
  ''' Friend and outside IUserAccount. Each of these three properties returns Nothing when no
  ''' default key set exists, otherwise the ToString of the matching key-set member.
  ''' </summary>
  Friend ReadOnly Property EncryptionIdentifier() As String
    Get
      Dim id As String = Nothing
      If (Not TurningAccount.DefaultEncryptionKeySet Is Nothing) Then _
        id = TurningAccount.DefaultEncryptionKeySet.id.ToString
      Return id
    End Get
  End Property

  Friend ReadOnly Property EncryptionKey() As String
    Get
      Dim key As String = Nothing
      If (Not TurningAccount.DefaultEncryptionKeySet Is Nothing) Then _
        key = TurningAccount.DefaultEncryptionKeySet.key.ToString
      Return key
    End Get
  End Property

  Friend ReadOnly Property EncryptionVector() As String
    Get
      Dim iv As String = Nothing
      If (Not TurningAccount.DefaultEncryptionKeySet Is Nothing) Then _
        iv = TurningAccount.DefaultEncryptionKeySet.vector.ToString
      Return iv
    End Get
  End Property

  ''' <summary>
  ''' Passed through unchanged, with no null check, unlike the three properties above.
  ''' </summary>
  Friend ReadOnly Property OriginalEncryptionKey() As String
    Get
      Return TurningAccount.OriginalKey
    End Get
  End Property

  Friend ReadOnly Property OriginalEncryptionVector() As String
    Get
      Return TurningAccount.OriginalIV
    End Get
  End Property

  Public ReadOnly Property AllowOfflineLogin() As Boolean Implements IUserAccount.AllowOfflineLogin
    Get
      Return TurningAccount.AllowOfflineLogin
    End Get
  End Property

  Public ReadOnly Property OfflinePassword() As String Implements IUserAccount.OfflinePassword
    Get
      Return TurningAccount.OfflinePassword
    End Get
  End Property
#End Region

#Region "Repository Properties"
  Public ReadOnly Property UsesEncryption() As Boolean Implements IUserAccount.UsesEncryption
    Get
      ' Depends on the global encryption setting in TurningFileIO, not on anything stored for this
      ' account.
      Return TurningFileIO._turningEncryption.EncryptionType <> TurningFileIO.TTEncryptionType.NONE
    End Get
  End Property

  Public ReadOnly Property RepositoryDirectoryName() As String Implements IUserAccount.RepositoryDirectoryName
    Get
      ' Same naming as the guest account, with no "U" suffix; the receiver account adds that
      ' suffix when unencrypted.
      Return UCase(Replace(UserAccount.TurningId, "-", ""))
    End Get
  End Property
#End Region

#Region "Integration Properties"
  Public ReadOnly Property HasSSO() As Boolean Implements IUserAccount.HasSSO
    Get
      Return TurningAccount.HasSSO
    End Get
  End Property

  Public ReadOnly Property HighestIntegrationVersion() As TurningAccount.IntegrationVersion _
    Implements IUserAccount.HighestIntegrationVersion
    Get
      Return TurningAccount.HighestIntegrationVersion
    End Get
  End Property

  Public ReadOnly Property LMSInformation() As IList(Of LmsInfo) Implements IUserAccount.LMSInformation
    Get
      Return TurningAccount.LMSInfo
    End Get
  End Property
#End Region

#Region "Helper Methods"
  ''' <summary>
  ''' Fails with a BadRequest account exception while offline, because key sets are fetched from
  ''' TurningAccount. encryptionId must be GUID text: New Guid throws on Nothing or on a malformed
  ''' string.
  ''' </summary>
  Public Function GetKeySet(encryptionId As String) As EncryptionKeySet Implements IUserAccount.GetKeySet
    If TurningAccount.IsOfflineLogin Then _
      Throw TurningAccountException.CreateException(Net.HttpStatusCode.BadRequest, New Uri("http://nothing.com"))
    Return TurningAccount.GetEncryptionKeySet(New Guid(encryptionId))
  End Function
#End Region

End Class
