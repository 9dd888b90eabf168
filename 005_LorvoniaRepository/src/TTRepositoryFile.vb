' Tracks one repository file by path, repository GUID and cached modification time. Removal drops
' the entry from shared collections and then saves the file list. Deleting or recycling acts on
' disk first and then removes the entry.
Imports System.IO

Public Class TTRepositoryFile

    Friend _path As String
    Friend _repositoryId As Guid
    Friend _dateModified As Date

#Region "Properties"

    Public ReadOnly Property Path As String
        Get
            Return _path
        End Get
    End Property

    Public ReadOnly Property RepositoryID As Guid
        Get
            Return _repositoryId
        End Get
    End Property

    Public ReadOnly Property DateModified As Date
        Get
            Try
                Dim myFile As New FileInfo(_path)
                If myFile.Exists Then
                    ' Refreshes the cached date from disk when the file exists. If the file is
                    ' gone or the check throws, the last known value is returned.
                    _dateModified = myFile.LastWriteTime
                End If
            Catch
            End Try
            Return _dateModified
        End Get
    End Property

#End Region

#Region "Methods"

#Region "Remove"

    Public Sub Remove()

        _repositoryFiles.Remove(Me)

        ' The path lookup is keyed by the upper-cased path, so paths that differ only in case
        ' match.
        If Path IsNot Nothing AndAlso _pathLookup.ContainsKey(UCase(Path)) Then
            _pathLookup.Remove(UCase(Path))
        End If

        If _idLookup.ContainsKey(RepositoryID) Then
            _idLookup.Remove(RepositoryID)
        End If

        SaveFileList(_repositoryFiles)

    End Sub

    Public Sub DeleteFile()

        If IO.File.Exists(Path) Then
            IO.File.Delete(Path)
        End If

        ' This line runs only if the delete did not throw, so a failed delete leaves the entry
        ' listed.
        Remove()

    End Sub

    Public Sub RecycleFile()

        Repository.RecycleFile(Path)

        Remove()

    End Sub

#End Region

#End Region

#Region "Constructors"

    Friend Sub New(newPath As String, newRepositoryId As Guid, newDateModified As Date)
        _path = newPath
        _repositoryId = newRepositoryId
        _dateModified = newDateModified
    End Sub

#End Region

End Class
