' Declares the read-only view of an account: identity, organization, license and seat data,
' offline-login options, LMS links and encryption details. The TurningAccountLib import supplies
' TurningAccount.IntegrationVersion.
Imports TurningAccountLib

Public Interface IUserAccount
    ReadOnly Property FirstName As String
    ReadOnly Property LastName As String
    ReadOnly Property Country As String
    ReadOnly Property MarketType As String
    ReadOnly Property TurningId As String
    ReadOnly Property OrganizationId As String
    ReadOnly Property HasSSO As Boolean
    ReadOnly Property HighestIntegrationVersion As TurningAccount.IntegrationVersion
    ReadOnly Property LMSInformation As IList(Of LmsInfo)
    ReadOnly Property Email As String
    ReadOnly Property SeatCount As Integer
    ReadOnly Property LicenseExpiration As DateTime
    ReadOnly Property LicenseCode As String
    ReadOnly Property HasValidLicense As Boolean
    ReadOnly Property IsOfflineLogin As Boolean
    ReadOnly Property AllowOfflineLogin As Boolean
    ReadOnly Property OfflinePassword As String
    ReadOnly Property IsReceiverLicense As Boolean
    ReadOnly Property IsRestrictiveLicense As Boolean
    ReadOnly Property UsesEncryption As Boolean
    ReadOnly Property RepositoryDirectoryName As String

    ''' <summary>
    ''' Unencrypted and NONE both equal zero. The members after them count on from that, so
    ''' TurningIdEncrypted is 1, OrganizationEncrypted is 2 and ReceiverEncrypted is 3.
    ''' </summary>
    Enum AccountEncryption
        Unencrypted = 0
        NONE = 0
        TurningIdEncrypted
        OrganizationEncrypted
        ReceiverEncrypted
    End Enum

    ''' <summary>
    ''' Returns the EncryptionKeySet for the encryption id string that is passed in.
    ''' </summary>
    Function GetKeySet(encryptionId As String) As EncryptionKeySet
    ReadOnly Property AuthorOnly As Boolean
End Interface
