Imports System.IO
Imports Turning.TTSessionLibrary

''' <summary>Shared state and helpers of the participant editor and its dialogs.</summary>
Public Module Common
    ''' <summary>The editor whose grid the dialogs (groups, header names, delimited import) work on.</summary>
    Public g_oParticipantEditor As TTParticipantEditor

    ''' <summary>Replaces "{1}", "{2}", "{3}" in the message with the parameters.</summary>
    Public Function DisplayString(message As String, param1 As String) As String
        Return message.Replace("{1}", param1)
    End Function

    Public Function DisplayString(message As String, param1 As String, param2 As String) As String
        Return message.Replace("{1}", param1).Replace("{2}", param2)
    End Function

    Public Function DisplayString(message As String, param1 As String, param2 As String, param3 As String) As String
        Return message.Replace("{1}", param1).Replace("{2}", param2).Replace("{3}", param3)
    End Function

    ''' <summary>Removes control characters (tabs, line breaks ...) from the text in place.</summary>
    Public Sub RemoveControlChars(ByRef text As String)
        If text Is Nothing Then Exit Sub
        text = New String(text.Where(Function(c) Not Char.IsControl(c)).ToArray)
    End Sub

    ''' <summary>The characters of text that are in invalidChars, each once.</summary>
    Public Function GetInvalidCharacters(text As String, invalidChars() As Char) As String
        Return New String(text.Where(Function(c) invalidChars.Contains(c)).Distinct.ToArray)
    End Function

    ''' <summary>True when another course than course already has the name (case ignored).</summary>
    Public Function CourseNameExists(name As String, course As Lorvonia.Repository.TTCourseInfo) As Boolean
        Return Lorvonia.Repository.Repository.Courses.Any(Function(c) c IsNot course AndAlso String.Equals(c.Name, name, StringComparison.CurrentCultureIgnoreCase))
    End Function

    ''' <summary>True when the editor's grid has a column with this name or header text (case ignored).</summary>
    Public Function ColumnExists(name As String) As Boolean
        If g_oParticipantEditor Is Nothing OrElse name Is Nothing Then Return False
        Dim std = TTParticipantEditor.FindStandardName(name)
        For Each col As DataGridViewColumn In g_oParticipantEditor.TtDataGridView1.Columns
            If String.Equals(col.Name, name, StringComparison.CurrentCultureIgnoreCase) OrElse String.Equals(col.HeaderText, name, StringComparison.CurrentCultureIgnoreCase) _
               OrElse (std IsNot Nothing AndAlso col.Name = std) Then Return True
        Next
        Return False
    End Function

    Public Function FindStandardName(name As String) As String
        Return TTParticipantEditor.FindStandardName(name)
    End Function

    ''' <summary>Runs the device-ID, voting-weight and initial-points checks over the editor's grid, marking the bad cells.</summary>
    Public Sub ValidateGrid()
        If g_oParticipantEditor Is Nothing Then Exit Sub
        Dim grid = g_oParticipantEditor.TtDataGridView1
        For Each col As DataGridViewColumn In grid.Columns
            Select Case col.Name
                Case "deviceid"
                    g_oParticipantEditor.HasDuplicateIDsColumn(col.Index, False)
                Case "votingweight"
                    For r = 0 To grid.RowCount - 1
                        g_oParticipantEditor.HasInvalidVoteWeight(col.Index, r)
                    Next
                Case "initialpoints"
                    For r = 0 To grid.RowCount - 1
                        g_oParticipantEditor.HasInvalidInitialPoints(col.Index, r)
                    Next
            End Select
        Next
    End Sub

    ''' <summary>Reads the whole file into content; False (after telling the user) when it cannot be read.</summary>
    Public Function LoadFile(fileName As String, ByRef content As String) As Boolean
        Try
            content = File.ReadAllText(fileName)
            Return True
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
            TTUI.TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.FailedReadX, fileName), MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Return False
        End Try
    End Function

    ''' <summary>Loads a participant list or template file (.tplx, .tptx); Nothing when it cannot be read.
    ''' cancelled is set when no password was given, or when the loader has already said that the file is damaged.</summary>
    Public Function LoadParticipantList(fileName As String, ByRef cancelled As Boolean) As TTParticipantList
        Return Lorvonia.Repository.TurningFileIO.LoadParticipantListFile(fileName, cancelled)
    End Function
End Module
