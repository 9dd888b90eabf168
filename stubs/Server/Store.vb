' Stand-in for the cloud servers (data part): what the server keeps — courses with their rosters,
' grade columns, gradebook transactions, user settings, uploaded files and sessions, product
' updates, the account's encryption key set, the learning management systems (LMS) the account
' can link with their courses, the files sent for conversion — in memory, and in store.json when
' a data folder is given.
Imports System.IO
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Class Person
  Public id As String
  Public firstName As String
  Public lastName As String
  Public lmsUsername As String
  Public email As String
  Public lmsUserId As String
End Class

''' <summary>An enrolled participant with an account; the licence server refuses, so isLicensed stays False.</summary>
Public Class Account
  Inherits Person
  Public isLicensed As Boolean
  Public expirationDate As Date?
  Public hasDevice As Boolean
  Public responseWareId As String
  Public responseCards As New List(Of String)
End Class

Public Class CourseInfo
  Public id As String
  Public name As String
  Public sectionCode As String
  Public lmsType As String
  Public lastUpdated As Date
  Public status As String = "SUCCESS"
  Public isFavorite As Boolean
  Public syncKey As String
  Public participantCount As Integer
  Public instructorJoinDate As Date
  Public allowedActions As New JArray
End Class

Public Class Course
  Public info As New CourseInfo
  Public enrolled As New List(Of Account)
  Public pending As New List(Of Person)
  ''' <summary>"lmsId/lmsCourseId" of the LMS course it was synced from (Nothing for a manual course).</summary>
  Public source As String
End Class

''' <summary>An LMS course: its students are pending people (no account yet) once synced.</summary>
Public Class LmsCourse
  Public id As String
  Public name As String
  Public sectionCode As String
  Public students As New List(Of Person)
End Class

''' <summary>An LMS the account can link; authorized turns False when the LMS sign-in has lapsed.</summary>
Public Class Lms
  Public id As String
  Public name As String
  Public type As String
  Public linkedUserId As String
  Public authorized As Boolean
  Public courses As New List(Of LmsCourse)
End Class

Public Class Score
  Public userId As String
  Public grade As Double
End Class

Public Class GradeColumn
  Public id As String
  Public courseId As String
  Public name As String
  Public maxScore As Double
  Public created As Date
  Public updated As Date
  Public lastTransactionId As String
  Public lastStatus As String
  Public scores As New List(Of Score)
End Class

Public Class ResultInfo
  Public accountUserId As String
  Public lmsUserId As String
  Public failureReason As String
End Class

Public Class Transaction
  Public id As String
  Public status As String
  Public [error] As String
  Public description As String
  Public metaData As String
  Public startTime As Date
  Public resultSuccess As New List(Of ResultInfo)
  Public resultFailure As New List(Of ResultInfo)
End Class

Public Class StoredFile
  Public name As String
  Public contentType As String
  Public hash As String
  Public contentLength As Integer
  Public data As Byte()
End Class

Public Class UploadedSession
  Public id As String
  Public received As Date
  Public content As String
End Class

Public Class KeySet
  Public id As String
  Public key As String
  Public vector As String
End Class

''' <summary>A file sent to the ExamView/CPS converter: empty when its data was; polls counts its status requests.</summary>
Public Class Conversion
  Public id As String
  Public filename As String
  Public empty As Boolean
  Public polls As Integer
End Class

Public Class Store
  Public courses As New List(Of Course)
  Public columns As New List(Of GradeColumn)
  Public transactions As New List(Of Transaction)
  Public userSettings As String
  Public files As New Dictionary(Of String, StoredFile)
  Public sessions As New List(Of UploadedSession)
  Public keySets As New List(Of KeySet)
  Public lmses As New List(Of Lms)
  Public conversions As New List(Of Conversion)
  ''' <summary>Product updates on offer (GetUpdatesResponse.ProductUpdate); none unless the data file lists some.</summary>
  Public products As New JArray

  <JsonIgnore> Public Folder As String

  Public Shared Function Load(folder As String) As Store
    Dim file As String = If(folder Is Nothing, Nothing, Path.Combine(folder, "store.json"))
    Dim result As Store = If(file IsNot Nothing AndAlso IO.File.Exists(file), JsonConvert.DeserializeObject(Of Store)(IO.File.ReadAllText(file)), New Store)
    result.Folder = folder
    Return result
  End Function

  Public Sub Save()
    If Folder Is Nothing Then Return
    Directory.CreateDirectory(Folder)
    File.WriteAllText(Path.Combine(Folder, "store.json"), JsonConvert.SerializeObject(Me, Formatting.Indented))
  End Sub

  Public Function FindCourse(id As String) As Course
    Return courses.Find(Function(c) String.Equals(c.info.id, id, StringComparison.OrdinalIgnoreCase))
  End Function
End Class
