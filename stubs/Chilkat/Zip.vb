' Stands for the Chilkat zip library's Zip class, which is not to be had: only the members that the
' self-extractor calls (late bound, on an instance made by reflection). DotNetZip does the work.
Imports System.IO
Imports Ionic.Zip

Namespace Chilkat
    Public Class Zip
        Private oZip As ZipFile

        ''' <summary>The stand-in holds no licence and grants none: every code is refused. DotNetZip,
        ''' which does the work, needs no unlocking.</summary>
        Public Function UnlockComponent(ByVal unlockCode As String) As Boolean
            Return False
        End Function

        ''' <summary>Opens a zip held in memory; False when the data is no readable zip.</summary>
        Public Function OpenFromMemory(ByVal data As Byte()) As Boolean
            Try
                oZip = ZipFile.Read(New MemoryStream(data))
                Return True
            Catch ex As Exception
                oZip = Nothing
                Return False
            End Try
        End Function

        ''' <summary>Extracts every entry under dirPath, replacing files there; False when no zip is
        ''' open or an entry cannot be read or written.</summary>
        Public Function Extract(ByVal dirPath As String) As Boolean
            If oZip Is Nothing Then Return False
            Try
                oZip.ExtractAll(dirPath, ExtractExistingFileAction.OverwriteSilently)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Namespace
