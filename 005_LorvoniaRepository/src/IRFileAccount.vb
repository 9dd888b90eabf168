' Presents a receiver license, read from an encrypted file, as a user account. The bytes are
' decrypted with the configuration encryption and parsed as JSON into a small License record
' holding the organization GUID, the capacity and the expiration as a day count from a fixed base
' date. Those values are then copied into fields, and Save reverses the same steps. Most
' IUserAccount members return fixed values, and the identity members derive from the organization
' GUID. Validity depends only on the expiration date, and the seat count drops to zero once that
' date passes.
Imports System.IO
Imports System.Text
Imports Lorvonia.Analytics.Framework
Imports Newtonsoft.Json
Imports TurningAccountLib
Imports TTSEncryptionTool

Public Class IRFileAccount
	Implements IUserAccount

	''' <summary>
	''' Simplified version of the user account data that is stored via JSON to make compatibility easier.
	''' </summary>
	''' <remarks>
	''' New elements can be added to facilitate expansion.  Any deprecated elements should stay and
	''' simply be ignored by the new version.
	''' </remarks>
	Private Class License
		Public organizationId As Guid
		''' <summary>
		''' Counts whole days after the fixed base date, so a stored 10 loads as ten days after it;
		''' an expiration before the base date is stored as a negative count.
		''' </summary>
		Public expirationDaysFrom2016Jan1 As Integer
		Public capacity As Integer

		Public Sub New()
		End Sub
	End Class

	Private _expiration As DateTime
	Private _capacity As Integer = 0
	Private _organizationId As Guid = Guid.Empty
	Private Const LICENSE_CODE As String = "IR_LICENSE"
	Private _encryptionType As IUserAccount.AccountEncryption

	''' <summary>
	''' The constructor already swallows decrypt and parse failures, so bad data normally yields an
	''' account whose fields keep their defaults. Its minimum expiration makes HasValidLicense false
	''' and SeatCount zero, so callers must check validity rather than test for Nothing.
	''' </summary>
	Public Shared Function LoadLicense(licenseData() As Byte) As IRFileAccount
		Dim result As IRFileAccount = Nothing
		Try
			result = New IRFileAccount(licenseData)
		Catch ex As Exception
		End Try

		Return result

	End Function

	Private Sub New(licenseData() As Byte)
		Try
			' If a step throws, the fields assigned before it keep their values and the rest stay
			' at defaults. A JSON null gives Nothing and fails before any assignment. A day count
			' too large for AddDays leaves capacity and organization set but the expiration at its
			' minimum.
			Dim license = JsonConvert.DeserializeObject(Of License)(Encoding.UTF8.GetString(TurningFileIO.DecryptData(licenseData, TTConfig.configEncryption)))
			_capacity = license.capacity
			_organizationId = license.organizationId
			_expiration = New DateTime(2016, 1, 1).AddDays(license.expirationDaysFrom2016Jan1)
			' This is the only place that sets the encryption type, so UsesEncryption is false
			' only after a complete successful load.
			_encryptionType = IUserAccount.AccountEncryption.Unencrypted
		Catch ex As Exception
		End Try

	End Sub

	Private Sub Save(filename As String)
		Dim license As New License
		license.organizationId = _organizationId
		license.capacity = _capacity
		' CInt rounds the day count to a whole number, so an expiration that carries a time of day
		' is moved: 10.6 days is stored as 11.
		license.expirationDaysFrom2016Jan1 = CInt((_expiration - New DateTime(2016, 1, 1)).TotalDays)
		Dim json = JsonConvert.SerializeObject(license)
		Dim jsonData = Encoding.UTF8.GetBytes(json)
		Dim encryptedData = TurningFileIO.EncryptData(jsonData, TTConfig.configEncryption)
		IO.File.WriteAllBytes(filename, encryptedData)
	End Sub

	Public Function GetKeySet(encryptionId As String) As EncryptionKeySet Implements IUserAccount.GetKeySet
		Return Nothing
	End Function

	Public ReadOnly Property IsReceiverLicense() As Boolean Implements IUserAccount.IsReceiverLicense
		Get
			Return True
		End Get
	End Property

	Public ReadOnly Property AllowOfflineLogin As Boolean Implements IUserAccount.AllowOfflineLogin
		Get
			Return False
		End Get
	End Property

	Public ReadOnly Property Email As String Implements IUserAccount.Email
		Get
			Return OrganizationId
		End Get
	End Property

	Public ReadOnly Property FirstName As String Implements IUserAccount.FirstName
		Get
			Return String.Empty
		End Get
	End Property

	Public ReadOnly Property HasValidLicense As Boolean Implements IUserAccount.HasValidLicense
		Get
			' Only dates are compared, so the license stays valid through the whole expiration
			' day; the default minimum expiration fails this test.
			Return _expiration.Date >= Now.Date
		End Get
	End Property

	Public ReadOnly Property AuthorOnly As Boolean Implements IUserAccount.AuthorOnly
		Get
			Return False
		End Get
	End Property

	Public ReadOnly Property IsOfflineLogin As Boolean Implements IUserAccount.IsOfflineLogin
		Get
			Return True
		End Get
	End Property

	Public ReadOnly Property LastName As String Implements IUserAccount.LastName
		Get
			Return String.Empty
		End Get
	End Property

	Public ReadOnly Property LicenseCode As String Implements IUserAccount.LicenseCode
		Get
			Return LICENSE_CODE
		End Get
	End Property

	Public ReadOnly Property LicenseExpiration As Date Implements IUserAccount.LicenseExpiration
		Get
			Return _expiration
		End Get
	End Property

	Public ReadOnly Property MarketType As String Implements IUserAccount.MarketType
		Get
			Return "CORPORATE"
		End Get
	End Property

	Public ReadOnly Property IsRestrictiveLicense As Boolean Implements IUserAccount.IsRestrictiveLicense
		Get
			Return True
		End Get
	End Property

	Public ReadOnly Property OfflinePassword As String Implements IUserAccount.OfflinePassword
		Get
			Return String.Empty
		End Get
	End Property

	Public ReadOnly Property OrganizationId As String Implements IUserAccount.OrganizationId
		Get
			' The GUID becomes 32 hex digits without hyphens. The same string serves as Email,
			' TurningId and OriginalEncryptionKey.
			Return _organizationId.ToString.Replace("-", "")
		End Get
	End Property

	Public ReadOnly Property EncryptionIdentifier As String
		Get
			Return Nothing
		End Get
	End Property

	Public ReadOnly Property EncryptionKey As String
		Get
			Return Nothing
		End Get
	End Property

	Public ReadOnly Property EncryptionVector As String
		Get
			Return Nothing
		End Get
	End Property

	Public ReadOnly Property OriginalEncryptionKey As String
		Get
			Return OrganizationId
		End Get
	End Property

	Public ReadOnly Property OriginalEncryptionVector As String
		Get
			Return UserAccount.OLD_VECTOR
		End Get
	End Property

	Public ReadOnly Property SeatCount As Integer Implements IUserAccount.SeatCount
		Get
			' The capacity counts only while the license is valid; an expired license reports zero
			' seats even though the capacity field keeps its value.
			If HasValidLicense Then Return _capacity
			Return 0
		End Get
	End Property

	Public ReadOnly Property TurningId As String Implements IUserAccount.TurningId
		Get
			Return OrganizationId
		End Get
	End Property

	Public ReadOnly Property UsesEncryption As Boolean Implements IUserAccount.UsesEncryption
		Get
			Return _encryptionType <> IUserAccount.AccountEncryption.Unencrypted
		End Get
	End Property

	Public ReadOnly Property RepositoryDirectoryName As String Implements IUserAccount.RepositoryDirectoryName
		Get
			' The name is built from UserAccount.TurningId with hyphens removed and upper-cased.
			' Unencrypted accounts get a trailing U, so the same id yields different directory
			' names for the two kinds.
			If _encryptionType = IUserAccount.AccountEncryption.Unencrypted Then
				Return UCase(Replace(UserAccount.TurningId, "-", "") & "U")
			Else
				Return UCase(Replace(UserAccount.TurningId, "-", ""))
			End If
		End Get
	End Property

	Public ReadOnly Property HasSSO As Boolean Implements IUserAccount.HasSSO
		Get
			Return False
		End Get
	End Property

	Public ReadOnly Property HighestIntegrationVersion As TurningAccount.IntegrationVersion Implements IUserAccount.HighestIntegrationVersion
		Get
			' The value -1 is returned through the IntegrationVersion enum type as is.
			Return -1
		End Get
	End Property

	Public ReadOnly Property LMSInformation As IList(Of LmsInfo) Implements IUserAccount.LMSInformation
		Get
			Return Nothing
		End Get
	End Property

	''' <summary>
	''' Reads always give an empty string and writes are discarded. Unlike Country, this property
	''' has no Implements clause.
	''' </summary>
	Public Property State As String
		Get
			Return ""
		End Get
		Set(value As String)
			' do nothing.
		End Set
	End Property

	Public ReadOnly Property Country As String Implements IUserAccount.Country
		Get
			Return ""
		End Get
	End Property
End Class
