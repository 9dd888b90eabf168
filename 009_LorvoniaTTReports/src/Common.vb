''' <summary>
''' Holds the global report settings object, numbered-token text substitution, and a routine that
''' opens an exported report file. Option panels read and write the settings global directly, and
''' OpenReportExport consults it when deciding whether to ask the user first.
''' </summary>
Module Common

    ''' <summary>
    ''' Starts as Nothing, and the members that read it use it unchecked, so it must be assigned
    ''' before any of them run.
    ''' </summary>
    Public g_oSettings As ITTReportSettings = Nothing

#Region "String Token replacement"

    Public Function DisplayString(ByVal message As String) As Object
        Return message
    End Function


    Public Function DisplayString(ByVal message As String, ByVal param1 As String) As String
        ' Tokens are numbered from {1}, so "Page {1}" with "3" gives "Page 3"; a "{0}" in the
        ' message is left as it is.
        Return message.Replace("{1}", param1)
    End Function

    Public Function DisplayString(ByVal message As String, ByVal param1 As String, ByVal param2 As String) As String
        ' Replacements are chained in order, so a "{2}" inside param1 is itself replaced by
        ' param2.
        Return message.Replace("{1}", param1).Replace("{2}", param2)
    End Function

    Public Function DisplayString(ByVal message As String, ByVal param1 As String, ByVal param2 As String, ByVal param3 As String) As String
        Return message.Replace("{1}", param1).Replace("{2}", param2).Replace("{3}", param3)
    End Function

#End Region

    Public Sub OpenReportExport(File As String)
        Dim OpenOnExportChecked As Boolean = False
        If IO.File.Exists(File) Then

            ' The dialog appears only while this flag is unset; a Yes answer opens the file just
            ' this once.
            If Not g_oSettings.OpenReportExportChecked Then
                Dim openExportForm As New frmOpenReportExport
                openExportForm.ShowDialog()
                If openExportForm.DialogResult = DialogResult.Yes Then
                    OpenOnExportChecked = True
                End If
                openExportForm.Dispose()
            End If

            ' Open report in new process
            If OpenOnExportChecked OrElse g_oSettings.OpenReportExportValue Then
                Dim hViewReportExport = New Process
                hViewReportExport.StartInfo.FileName = File
                ' Shell execute opens the file with the application associated with its type.
                hViewReportExport.StartInfo.UseShellExecute = True
                hViewReportExport.StartInfo.RedirectStandardOutput = False
                hViewReportExport.Start()
                ' Disposing frees only the Process object; the launched viewer keeps running.
                hViewReportExport.Dispose()
            End If

        End If

    End Sub


End Module
