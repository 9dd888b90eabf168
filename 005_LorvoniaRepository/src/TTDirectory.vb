Imports System.IO

''' <summary>Folder helpers of the repository.</summary>
Public Module TTDirectory

    ''' <summary>Deletes the folder (with its content) or the file at path, if there is one.</summary>
    Public Sub DeleteIfExists(path As String)
        If Directory.Exists(path) Then
            Directory.Delete(path, True)
        ElseIf File.Exists(path) Then
            File.Delete(path)
        End If
    End Sub

    ''' <summary>Empties the folder and leaves it in place.</summary>
    Public Sub ClearFolder(path As String)
        If Not Directory.Exists(path) Then Exit Sub
        For Each f In Directory.GetFiles(path)
            File.SetAttributes(f, FileAttributes.Normal)
            File.Delete(f)
        Next
        For Each d In Directory.GetDirectories(path)
            Directory.Delete(d, True)
        Next
    End Sub

    ''' <summary>Copies a folder tree, overwriting files of the same name; a missing source copies nothing.</summary>
    Public Sub CopyFolder(source As String, destination As String)
        If Not Directory.Exists(source) Then Exit Sub
        Directory.CreateDirectory(destination)
        For Each f In Directory.GetFiles(source)
            File.Copy(f, Path.Combine(destination, Path.GetFileName(f)), True)
        Next
        For Each d In Directory.GetDirectories(source)
            CopyFolder(d, Path.Combine(destination, Path.GetFileName(d)))
        Next
    End Sub

    ''' <summary>The path itself when nothing is there, else the first "name (n).ext" that is free.</summary>
    Public Function FreeFileName(path As String) As String
        If Not File.Exists(path) AndAlso Not Directory.Exists(path) Then Return path
        Dim folder = IO.Path.GetDirectoryName(path)
        Dim name = IO.Path.GetFileNameWithoutExtension(path)
        Dim ext = IO.Path.GetExtension(path)
        Dim n = 2
        Do
            Dim candidate = IO.Path.Combine(folder, name & " (" & n & ")" & ext)
            If Not File.Exists(candidate) AndAlso Not Directory.Exists(candidate) Then Return candidate
            n += 1
        Loop
    End Function
End Module
