Imports System.ComponentModel
Imports Turning.TTSessionLibrary

''' <summary>
''' A session of a course as the repository lists it: its file, its metadata (grades) and, on
''' demand, the session itself loaded from the file.
''' </summary>
Public Class TTSessionInfo
    Implements INotifyPropertyChanged

    ''' <summary>Compared with SessionType; this repository keeps no forwarded sessions, so no session is Forwarded.</summary>
    Public Enum SessionTypes
        Normal = TTSessionType.Session
        Forwarded = -1
    End Enum
    Public Enum eSessionType
        SESSION
        INTERNAL_ASSESSMENT
    End Enum
    Public Enum eTTSessionType
        session = TTSessionType.Session
        quiz = TTSessionType.Quiz
    End Enum

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Private Shared ReadOnly _selected As New List(Of TTSessionInfo)

    Friend _course As TTCourseInfo
    Friend _repositoryId As Guid
    Friend _filePath As String
    Friend _metadata As TTSessionMetaData
    Friend _tags As New List(Of String)
    Private _session As TTSession

    Friend Sub New(course As TTCourseInfo, repositoryId As Guid, filePath As String, metadata As TTSessionMetaData)
        _course = course
        _repositoryId = repositoryId
        _filePath = filePath
        _metadata = metadata
    End Sub

    Public ReadOnly Property Course As TTCourseInfo
        Get
            Return _course
        End Get
    End Property
    Public ReadOnly Property RepositoryID As Guid
        Get
            Return _repositoryId
        End Get
    End Property
    Public ReadOnly Property FilePath As String
        Get
            Return _filePath
        End Get
    End Property
    Public ReadOnly Property Metadata As TTSessionMetaData
        Get
            Return _metadata
        End Get
    End Property
    ''' <summary>A new name is written into the session's file and the course.</summary>
    ''' <summary>The kind of session, as its metadata says.</summary>
    Public ReadOnly Property SessionType As TTSessionType
        Get
            Return If(_metadata Is Nothing, TTSessionType.Session, _metadata.SessionType)
        End Get
    End Property
    Public Property Name As String
        Get
            If _metadata IsNot Nothing AndAlso Not String.IsNullOrEmpty(_metadata.Name) Then Return _metadata.Name
            Return IO.Path.GetFileNameWithoutExtension(_filePath)
        End Get
        Set(value As String)
            Dim s = Session
            If s Is Nothing Then Exit Property
            s.Name = value
            Dim m = s.UpdateMetaData()
            m.Name = value
            If TurningFileIO.SaveSessionFile(s, m, _filePath, False) Then Update(m, True)
        End Set
    End Property
    ''' <summary>The name as the grade upload lists it: " *" when grades were uploaded and some have changed since (the session tile's red dot).</summary>
    Public ReadOnly Property NamePlusStatus As String
        Get
            Return Name & If(_metadata IsNot Nothing AndAlso _metadata.LastUpload.HasValue AndAlso _metadata.UpdateableScores > 0, " *", "")
        End Get
    End Property
    Public ReadOnly Property DateCreated As Date
        Get
            Return If(_metadata Is Nothing, Date.MinValue, _metadata.DateCreated)
        End Get
    End Property
    Public ReadOnly Property DateModified As Date
        Get
            Return If(IO.File.Exists(_filePath), IO.File.GetLastWriteTime(_filePath), DateCreated)
        End Get
    End Property
    Public ReadOnly Property IsReadOnly As Boolean
        Get
            Return IO.File.Exists(_filePath) AndAlso (IO.File.GetAttributes(_filePath) And IO.FileAttributes.ReadOnly) <> 0
        End Get
    End Property
    Public ReadOnly Property QuestionCount As Integer
        Get
            Return If(_metadata Is Nothing, 0, _metadata.QuestionCount)
        End Get
    End Property
    Public ReadOnly Property ResponderCount As Integer
        Get
            Return If(_metadata Is Nothing, 0, _metadata.ResponderCount)
        End Get
    End Property
    Public ReadOnly Property AverageScore As Double
        Get
            Return If(_metadata Is Nothing, 0, _metadata.AverageScore)
        End Get
    End Property

    ''' <summary>The session, loaded from its file the first time it is asked for (Nothing when the file cannot be read).</summary>
    Public ReadOnly Property Session As TTSession
        Get
            If _session Is Nothing Then
                _session = TurningFileIO.LoadSessionFile(_filePath, Repository.WorkingSessionPath, _metadata)
            End If
            Return _session
        End Get
    End Property

    Public Sub ClearSession()
        _session = Nothing
    End Sub

    Public Sub ReloadSession()
        ClearSession()
        Dim s = Session
        If s IsNot Nothing AndAlso s.MetaData IsNot Nothing Then Update(s.MetaData, True)
    End Sub

    ''' <summary>Takes the metadata of the saved session into the course (and saves the course when asked).</summary>
    Public Sub Update(metadata As TTSessionMetaData, saveCourse As Boolean)
        _metadata = metadata
        Dim course = _course?.OpenCourse
        If course IsNot Nothing Then
            course.ReplaceMetadata(_repositoryId, metadata)
            If saveCourse Then course.SaveFile()
        End If
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Metadata"))
    End Sub

    Public Sub ChangePath(newPath As String)
        Dim f = Repository.FindRepositoryFileByGUID(_repositoryId)
        If f IsNot Nothing Then Repository.ChangePath(f, newPath)
        _filePath = newPath
        _session = Nothing
        _course?.Save()
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("FilePath"))
    End Sub

    Public Function QuestionListSource(key As String) As String
        Return Session?.QuestionListSource(key)
    End Function

    Public Sub AddTag(tag As String)
        If Not _tags.Contains(tag) Then _tags.Add(tag)
        _course?.Save()
    End Sub
    Public Function AllTags(separator As String) As String
        Return String.Join(separator, _tags)
    End Function
    Public Sub ClearTags()
        _tags.Clear()
    End Sub

#Region "Selection"
    Public Property IsSelected As Boolean
        Get
            Return _selected.Contains(Me)
        End Get
        Set(value As Boolean)
            If value AndAlso Not _selected.Contains(Me) Then _selected.Add(Me)
            If Not value Then _selected.Remove(Me)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("IsSelected"))
        End Set
    End Property

    ''' <summary>This session joins the selection; the others stay selected.</summary>
    Public Sub MultiSelect()
        IsSelected = True
    End Sub

    Public Sub MultiSelectToggle()
        IsSelected = Not IsSelected
    End Sub

    Public Shared ReadOnly Property AllSelected As List(Of TTSessionInfo)
        Get
            Return New List(Of TTSessionInfo)(_selected)
        End Get
    End Property

    Public Shared Sub ClearSelected()
        For Each s In _selected.ToArray
            s.IsSelected = False
        Next
    End Sub

    ''' <summary>Leaves only the first selected session selected and returns it (the anchor of a range; Nothing when none is selected).</summary>
    Public Shared Function ClearToFirstSelected() As TTSessionInfo
        For Each s In _selected.Skip(1).ToArray
            s.IsSelected = False
        Next
        Return _selected.FirstOrDefault()
    End Function
#End Region
End Class
