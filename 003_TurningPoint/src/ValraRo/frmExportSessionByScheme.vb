Imports Turning.TTSessionLibrary
Imports Lorvonia.Repository
Imports Turning.TTCore.TTImport
Imports TTUI
Imports System.Text
Imports System.Text.RegularExpressions

Namespace ValraRo
Public Class frmExportSessionByScheme

#Region "Constants"
    ' =================================================================
    ' Constants used in double to string conversions
    ' =================================================================
    Private Const DOUBLE_FORMAT_ZERO_DECIMALS As String = "0"
    ''' <summary>
    ''' These formats show at most the given number of decimals and drop trailing zeros. With
    ''' "0.##", 2.50 prints "2.5" and 3 prints "3".
    ''' </summary>
    Private Const DOUBLE_FORMAT_ONE_DECIMALS As String = "0.#"
    Private Const DOUBLE_FORMAT_TWO_DECIMALS As String = "0.##"
    Private Const DOUBLE_FORMAT_THREE_DECIMALS As String = "0.###"
    Private Const DOUBLE_FORMAT_FOUR_DECIMALS As String = "0.####"
#End Region

#Region "Data Members"
    ' =================================================================
    ' Course holding the participants being exported
    ' =================================================================
    Private m_Course As TTCourse

    ' =================================================================
    ' Active session meta data
    ' =================================================================
    Private m_SessionMetaData As TTSessionMetaData

    ' =================================================================
    ' Active session
    ' =================================================================
    Private m_Session As TTSession

    ' =================================================================
    ' Default scheme GUID (passed in)
    ' =================================================================
    Private m_DefaultSchemeGuid As String

    ' =================================================================
    ' Selected export scheme
    ' =================================================================
    Private m_SelectedScheme As TTExportScheme

    ' =================================================================
    ' Local StringBuilder to hold data used for export
    ' =================================================================
    Private m_ExportString As StringBuilder

    'flag to indicate if a participant was not exported due to being missing 
    'necessary fields from the export scheme.
    Private m_ParticipantSkipped As Boolean = False

    ' =================================================================
    ' Used to indicate a new line style (used in MC)
    ' =================================================================
    Private m_LineDelimiter As String = Nothing

    ' Set once the Datawise header and data columns have been added to the scheme
    Private m_DatawiseColumnsAdded As Boolean = False
#End Region

#Region "Properties"
    Public Property Course() As TTCourse
        Get
            Return m_Course
        End Get
        Set(ByVal value As TTCourse)
            m_Course = value
        End Set
    End Property

    Public Property SessionMetaData() As TTSessionMetaData
        Get
            Return m_SessionMetaData
        End Get
        Set(ByVal value As TTSessionMetaData)
            m_SessionMetaData = value
        End Set
    End Property

    Public Property DefaultSchemeGuid() As String
        Get
            Return m_DefaultSchemeGuid
        End Get
        Set(ByVal value As String)
            m_DefaultSchemeGuid = value
        End Set
    End Property
#End Region

#Region "Public Methods"

#End Region

#Region "Private Methods"

    Private Sub frmExportSessionByScheme_Load(ByVal Sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Course and SessionMetaData must be set before the form is shown. Load reads the session
        ' name, and the export reads both.
        lblSessionName.Text = m_SessionMetaData.Name
        GetExportSchemes()
    End Sub

    ''' <summary>
    ''' Populate the scheme dropdown box
    ''' </summary>
    Private Sub GetExportSchemes()
        ' Get the list of export schemes from disk
        Dim schemeList As New TTSchemeList()
        schemeList.LoadSchemes(TTSchemeList.eSchemeLoadType.AllSchemes)

        cboExportScheme.Items.Clear()

        ' Loop through all schemes
        For Each thisScheme As TTExportScheme In schemeList.ExportSchemes
            cboExportScheme.Items.Add(thisScheme)

            ' Pre-select default if provided
            If thisScheme.Id = m_DefaultSchemeGuid Then
                ' Setting SelectedItem fires SelectedIndexChanged, and that is what fills
                ' m_SelectedScheme.
                cboExportScheme.SelectedItem = thisScheme
            End If
        Next

        ' First scheme is pre-selected if no default provided
        If IsNothing(cboExportScheme.SelectedItem) AndAlso cboExportScheme.Items.Count > 0 Then
            cboExportScheme.SelectedIndex = 0
        End If

        ' With no schemes, Save is disabled, so ExportSession never runs without a selected
        ' scheme.
        If cboExportScheme.Items.Count = 0 Then
            btnExport.Enabled = False
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' The Cancel result tells the caller that nothing was exported.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cboExportScheme_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboExportScheme.SelectedIndexChanged
        m_SelectedScheme = CType(cboExportScheme.SelectedItem, TTExportScheme)
        ' This keeps DefaultSchemeGuid in step with the current selection, so the caller can read
        ' back the last scheme used.
        m_DefaultSchemeGuid = m_SelectedScheme.Id
    End Sub

    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExport.Click
        ExportSession()
    End Sub

    Private Function MakeFileName(ByVal Name As String) As String
        ' Spaces become hyphens and the text is lowercased, for example "My Session  Name" becomes
        ' "my-session-name".
        MakeFileName = Name.Trim
        MakeFileName = MakeFileName.Replace(" ", "-").ToLower

        If MakeFileName.IndexOf("--") > -1 Then
            Do While MakeFileName.IndexOf("--") > -1
                MakeFileName = MakeFileName.Replace("--", "-")
            Loop
        End If

        ' Only lowercase letters, digits and the characters in this class survive. Everything else
        ' is dropped.
        MakeFileName = System.Text.RegularExpressions.Regex.Replace(MakeFileName, "[^a-z0-9\-]", "")

        ' Names longer than 50 characters are cut to their first 49.
        If MakeFileName.Length > 50 Then
            MakeFileName = MakeFileName.Substring(0, 49)
        End If

        Dim charsToTrim() As Char = {"-"c, "."c}

        ' Trimming runs after the cut, so a hyphen left at the end by truncation is removed.
        MakeFileName = MakeFileName.TrimStart(charsToTrim)
        MakeFileName = MakeFileName.TrimEnd(charsToTrim)
    End Function

    ''' <summary>
    ''' Main function for exporting the session.
    ''' </summary>
    Private Sub ExportSession()
        ' Display File Save Prompt.
        Dim fileName As String = DisplayFileSavePrompt()
        If String.IsNullOrEmpty(fileName) Then
            Exit Sub
        End If

        ' The builder is recreated on every attempt, so output from a failed attempt never reaches
        ' the next file.
        m_ExportString = New StringBuilder("")
        m_ParticipantSkipped = False
        m_LineDelimiter = Nothing

        If Not m_SelectedScheme.Hardcoded Then
            If Not HandleSchemeFileExport() Then
                Exit Sub
            End If
        Else
            If Not HandleHardcodedExport() Then
                Exit Sub
            End If
        End If

        ' DialogResult is set to OK only after the file is on disk. Any earlier failure keeps the
        ' dialog open.
        If Not WriteExportFile(fileName) Then
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Function HandleSchemeFileExport() As Boolean
        ' The session has to be loaded before headers or rows are built, because the
        ' question/response header and cells read m_Session.
        If m_SelectedScheme.RequiresSession AndAlso Not GetSession() Then
            Return False
        End If

        If Not AddHeaders() Then
            Return False
        End If

        If Not AddParticipantRows() Then
            Return False
        End If

        Return True
    End Function

    Private Function HandleHardcodedExport() As Boolean
        Dim schemeId As String = m_SelectedScheme.Id

        ' Datawise (Hardcoded)
        If schemeId = "C9677E09AD72445497B62C96451B33FC" Then
            Return HandleDatawiseExport()
        End If

        Return False
    End Function

    ''' <summary>
    ''' Displays the File Save Dialog, and passes the file name back to the caller
    ''' </summary>
    Private Function DisplayFileSavePrompt() As String
        Dim dlg As New SaveFileDialog
        dlg.Filter = m_SelectedScheme.Extension & " (*." & m_SelectedScheme.Extension & ")|*." & m_SelectedScheme.Extension
        dlg.FilterIndex = 0
        ' Slashes and colons from the short date and time are replaced with hyphens, because
        ' Windows file names cannot contain either character.
        dlg.FileName = System.IO.Path.Combine(dlg.InitialDirectory, MakeFileName(m_SessionMetaData.Name) & " " & Now.ToShortDateString().Replace("/", "-") & " " & Now.ToShortTimeString().Replace(":", "-"))

        If Not (dlg.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            ' Cancelling returns Nothing, which ExportSession treats as a request to stop.
            Return Nothing
        End If

        Return dlg.FileName
    End Function

    ''' <summary>
    ''' Writes the File
    ''' </summary>
    Private Function WriteExportFile(ByVal fileName As String) As Boolean
        Try
            ' Write file to disk
            Using writer As New IO.StreamWriter(fileName)
                writer.Write(m_ExportString.ToString())
            End Using
        Catch ex As Exception
            TTMsgBox.ShowForm("An error occurred while attempting to save the export file.", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
            Return False
        End Try
        ' display info msg for user if any participants were not exported due to missing 
        ' necessary information defined by the export scheme
        If m_ParticipantSkipped Then
            TTMsgBox.ShowForm("At least one participant is missing necessary information for the " & _
                              "selected export scheme, and has not been included in the exported file.", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
        End If

        Return True
    End Function

#Region "Row building methods"
    ''' <summary>
    ''' Adds the headers for the report to the first row in the StringBuilder.
    ''' Only schemes (currently) that export to grid-type files (.csv, .xls, etc) have headers
    ''' </summary>
    Private Function AddHeaders() As Boolean
        Dim headerItems As List(Of TTSchemeColumn) = m_SelectedScheme.HeaderColumns

        'Headers are always created outside of a build type scope and will never require converting to uppercase
        Dim tempString As String = Nothing

        ' Determine if previous/next columns are joins
        Dim hasPreviousJoin As Boolean = False
        Dim hasNextJoin As Boolean = False
        Dim hasQualifier As Boolean = False

        ' Loop through all scheme columns
        For iFieldIndex As Integer = 0 To headerItems.Count - 1
            Dim schemeColumn As TTSchemeColumn = headerItems(iFieldIndex)


            If schemeColumn.Type = TTSchemeColumn.eColumnType.Delimiter Then
                ' Special case for delimiters
                m_ExportString.Append(schemeColumn.Value)
                Continue For
            ElseIf schemeColumn.Type = TTSchemeColumn.eColumnType.QuestionResponse Then
                ' Special case for questions/responses
                AddQuestionResponseHeaders(schemeColumn.Value)

                ' Delimit everything except for last item, unless last column is a join
                If Not String.IsNullOrEmpty(m_SelectedScheme.Delimiter) AndAlso iFieldIndex < headerItems.Count - 1 Then
                    m_ExportString.Append(m_SelectedScheme.Delimiter)
                End If

                Continue For
            Else
                ' Not a join
                hasPreviousJoin = False
                If iFieldIndex > 0 Then
                    ' A field counts as joined only when the column right before or right after it
                    ' is of type Delimiter.
                    hasPreviousJoin = (headerItems(iFieldIndex - 1).Type = TTSchemeColumn.eColumnType.Delimiter)
                End If

                hasNextJoin = False
                If iFieldIndex < headerItems.Count - 1 Then
                    hasNextJoin = (headerItems(iFieldIndex + 1).Type = TTSchemeColumn.eColumnType.Delimiter)
                End If

                Select Case schemeColumn.Type

                    Case TTSchemeColumn.eColumnType.Literal
                        tempString = schemeColumn.Value

                    Case TTSchemeColumn.eColumnType.SessionField
                        tempString = m_SessionMetaData.Name

                End Select

                ' Determine if qualifier is needed, if one is defined
                hasQualifier = IsQualifierNeeded(tempString, hasPreviousJoin, hasNextJoin)

                ' Add qualifier
                If hasQualifier AndAlso Not hasPreviousJoin Then
                    m_ExportString.Append(m_SelectedScheme.Qualifier)
                End If

                ' Add value
                m_ExportString.Append(tempString)

                ' Add qualifier
                If hasQualifier AndAlso Not hasNextJoin Then
                    m_ExportString.Append(m_SelectedScheme.Qualifier)
                End If

                ' Delimit everything except for last item, unless last column is a join
                If Not String.IsNullOrEmpty(m_SelectedScheme.Delimiter) AndAlso iFieldIndex < headerItems.Count - 1 Then
                    If Not hasNextJoin Then
                        m_ExportString.Append(m_SelectedScheme.Delimiter)
                    End If
                End If

            End If

        Next

        ' Finish the current row
        If m_ExportString.Length > 0 Then
            ' The header row ends with CRLF only when something was written. Datawise output is
            ' never empty here because of its preamble lines.
            m_ExportString.Append(vbCrLf)
        End If

        Return True
    End Function

    '<summary>
    ' Returns boolean if qualifier is desired for this particular case
    '<summary>
    Private Function IsQualifierNeeded(ByVal value As String, ByVal isPreviousJoin As Boolean, ByVal isNextJoin As Boolean) As Object
        ' Returns False when the scheme has no qualifier. When the qualifier is optional, it
        ' returns True only for joined fields or for values that contain the delimiter, compared
        ' case-insensitively. Otherwise it always returns True.
        If String.IsNullOrEmpty(m_SelectedScheme.Qualifier) Then
            ' No qualifier defined
            Return False
        Else
            If m_SelectedScheme.IsQualifierOptional Then
                If isPreviousJoin OrElse isNextJoin Then
                    Return True
                Else
                    Return value.ToUpper.Contains(m_SelectedScheme.Delimiter.ToUpper)
                End If
            Else
                ' Qualifier is not optional
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Adds the Question/Response headers to the first row in the StringBuilder
    ''' </summary>
    Private Sub AddQuestionResponseHeaders(ByVal headerVal As String)
        Dim tempString As String = Nothing
        Dim hasQualifier As Boolean = False

        ' Loop through session questions
        For iQuestion As Integer = 0 To m_Session.QuestionCount - 1

            ' Example: "Q[TTIndex]" for the third question gives "Q3". [TTQuestionText] becomes
            ' that question's text.
            tempString = headerVal.Replace("[TTIndex]", iQuestion + 1).Replace("[TTQuestionText]", m_Session.Question(iQuestion).Text)

            ' Determine if qualifier is needed, if one is defined
            hasQualifier = IsQualifierNeeded(tempString, False, False)

            ' Add qualifier
            If hasQualifier Then
                m_ExportString.Append(m_SelectedScheme.Qualifier)
            End If

            ' Add value
            m_ExportString.Append(tempString)

            ' Add qualifier
            If hasQualifier Then
                m_ExportString.Append(m_SelectedScheme.Qualifier)
            End If

            ' Delimit everything except for last item
            If iQuestion < m_Session.QuestionCount - 1 AndAlso Not String.IsNullOrEmpty(m_SelectedScheme.Delimiter) Then
                m_ExportString.Append(m_SelectedScheme.Delimiter)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Grabs the session associated with this export
    ''' </summary>
    Private Function GetSession() As Boolean
        m_Session = Nothing

        ' Manual columns have no session file, so they are rejected before any lookup.
        If m_SessionMetaData.IsManual Then
            TTMsgBox.ShowForm("The selected export scheme requires the use of a session file. Manual columns and columns without locatable sessions are not supported. Please choose another column to continue.", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
            Return False
        End If

        ' The session is found through the course by the metadata's repository GUID.
        Dim infoSession As TTSessionInfo = m_Course.Info.Session(m_SessionMetaData.RepositoryGUID)
        If Not IsNothing(infoSession) Then
            m_Session = infoSession.Session
        End If

        If IsNothing(m_Session) Then
            TTMsgBox.ShowForm("The selected export scheme requires the use of a session file. Manual columns and columns without locatable sessions are not supported. Please choose another column to continue.", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
            Return False
        End If

        Return True
    End Function
#End Region

#Region "Get Values for Columns"
    ''' <summary>
    ''' Returns a string containing "LastName, FirstName", with LastName/FirstName
    ''' only being added if they exist for the participant
    ''' </summary>
    Private Function GetCombinedName(ByVal participant As TTParticipant) As String
        ' Examples of the result: "Smith, Ann", "Smith" alone, "Ann" alone, or "" when both names
        ' are empty.
        Dim value As String = Nothing

        ' Add Last Name
        If String.IsNullOrEmpty(participant.LastName) = False Then
            value = participant.LastName
        End If

        ' Add First name, comma separated from last name
        If String.IsNullOrEmpty(participant.FirstName) = False Then
            If Not IsNothing(value) Then
                value &= ", " & participant.FirstName
            Else
                value = participant.FirstName
            End If
        End If

        If IsNothing(value) Then
            value = ""
        End If

        Return value
    End Function

    ''' <summary>
    ''' Adds the Question/Response values for a participant row to the supplied StringBuilder
    ''' </summary>
    Private Sub HandleQuestionResponseColumns(ByVal gradeEntry As TTGradeEntry, ByRef row As StringBuilder)
        Dim response As TTResponse = Nothing
        Dim answer As String = Nothing
        Dim hasQualifier As Boolean = False

        ' Loop through session questions
        For iQuestion As Integer = 0 To m_Session.QuestionCount - 1

            ' Grab response based on question index and assigned device
            response = m_Session.Question(iQuestion).Responses(gradeEntry.AssignedDevice)

            If Not IsNothing(response) Then
                ' Join all answers together
                answer = Join(response.Answers(False, False, True), "")
            Else
                ' A device with no response still gets an empty cell, so every row keeps the same
                ' number of question columns as the header.
                answer = ""
            End If

            ' Determine if qualifier is needed, if one is defined
            hasQualifier = IsQualifierNeeded(answer, False, False)

            ' Add qualifier
            If hasQualifier Then
                row.Append(m_SelectedScheme.Qualifier)
            End If

            ' Add value
            row.Append(answer)

            ' Add qualifier
            If hasQualifier Then
                row.Append(m_SelectedScheme.Qualifier)
            End If

            ' Delimit everything except for last item
            If iQuestion < m_Session.QuestionCount - 1 AndAlso Not String.IsNullOrEmpty(m_SelectedScheme.Delimiter) Then
                row.Append(m_SelectedScheme.Delimiter)
            End If
        Next
    End Sub

#End Region

    Private Function HandleDatawiseExport() As Boolean

        ' This scheme forces a comma delimiter and builds its columns in code. Built-in codes 3, 4
        ' and 5 are first name, last name and ID in GetBuiltInParticipantField.
        m_SelectedScheme.Delimiter = ","

        If Not m_DatawiseColumnsAdded Then
        ' Populate our headers
        m_SelectedScheme.AddHeaderColumn(TTSchemeColumn.eColumnType.Literal, "First Name")
        m_SelectedScheme.AddHeaderColumn(TTSchemeColumn.eColumnType.Literal, "Last Name")
        m_SelectedScheme.AddHeaderColumn(TTSchemeColumn.eColumnType.Literal, "ID")
        ' [TTIndex] becomes the 1-based question number, so this header expands to Q1, Q2, and so
        ' on.
        m_SelectedScheme.AddHeaderColumn(TTSchemeColumn.eColumnType.QuestionResponse, "Q[TTIndex]")

        ' Add columns (First Name, Last Name, ID)
        m_SelectedScheme.AddColumn(TTSchemeColumn.eColumnType.BuiltInParticipantField, CStr(3))
        m_SelectedScheme.AddColumn(TTSchemeColumn.eColumnType.BuiltInParticipantField, CStr(4))
        m_SelectedScheme.AddColumn(TTSchemeColumn.eColumnType.BuiltInParticipantField, CStr(5))
        m_SelectedScheme.AddColumn(TTSchemeColumn.eColumnType.QuestionResponse, "")
        m_DatawiseColumnsAdded = True
        End If

        ' Get our session
        If m_SelectedScheme.RequiresSession AndAlso Not GetSession() Then
            Return False
        End If

        Dim questionId As String = m_Session.QuestionListSource("testid")

        ' If we have no questionId, return error
        If String.IsNullOrEmpty(questionId) Then
            TTMsgBox.ShowForm("The selected session was not run with a DATAWISE Question List. Please select another session and try again.", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
            Return False
        End If

        ' Put the DATAWISE question list id on line 1, and add blank second row so we have space for the headers
        m_ExportString.AppendLine(questionId)
        m_ExportString.AppendLine()

        ' Add headers
        If Not AddHeaders() Then
            Return False
        End If

        ' Each participant row will be separated by multiple delimeters
        m_LineDelimiter = ",,,"

        ' Add participant rows
        If Not AddParticipantRows() Then
            Return False
        End If

        m_LineDelimiter = Nothing
        Return True

    End Function

    ' -- End Datawise Export --
#End Region

#Region "Helper Classes"
#Region "Build Participant Row Methods"
    ''' <summary>
    ''' Iterates through participants, calls the method to build a row for each,
    ''' and appends the row to the StringBuilder.
    '''
    ''' Also handles Manual Import grade entries, if any.
    ''' </summary>
    ''' <remarks></remarks>
    Private Function AddParticipantRows(Optional ByVal lineDelimiter As String = Nothing) As Boolean
        Dim participantColumns As List(Of TTSchemeColumn) = CType(m_SelectedScheme.Columns, List(Of TTSchemeColumn))
        Dim participantRow As String

        Dim participantsWritten As Integer = 0

        Dim gradeEntry As TTGradeEntry = Nothing
        For Each participant As TTParticipant In m_Course.MasterList.Participants
            participantRow = BuildParticipantRow(m_SessionMetaData.GradeEntry(participant.ID), participantColumns)
            If Not String.IsNullOrEmpty(participantRow) Then
                m_ExportString.AppendLine(participantRow)
                participantsWritten = participantsWritten + 1
            End If
        Next

        ' This second pass picks up grade entries that have no participant ID. They are not
        ' reached through the master list, and they are appended after all master-list rows.
        For i As Integer = 0 To m_SessionMetaData.GradeEntryCount - 1
            gradeEntry = m_SessionMetaData.GradeEntry(i)
            If String.IsNullOrEmpty(gradeEntry.ParticipantID) Then
                participantRow = BuildParticipantRow(gradeEntry, participantColumns)
                If Not String.IsNullOrEmpty(participantRow) Then
                    m_ExportString.AppendLine(participantRow)
                    participantsWritten = participantsWritten + 1
                End If
            End If
        Next

        ' When no rows are written, the export returns False, so no file is created. The message
        ' depends on whether rows were dropped for missing fields or none qualified at all.
        If participantsWritten = 0 Then
            If m_ParticipantSkipped Then
                TTMsgBox.ShowForm("All participants are missing necessary information " &
                                  "for the selected export scheme. The file has not been exported.", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
            Else
                TTMsgBox.ShowForm("The selected session contains no active participants. " & _
                                  "The file has not been exported.", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
            End If
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Builds a row of data for a specific Participant based on the Scheme columns
    ''' </summary>
    Private Function BuildParticipantRow(ByVal gradeEntry As TTGradeEntry, ByVal columns As List(Of TTSchemeColumn)) As String
        ' Rows are skipped when there is no grade entry, and also, for ActiveParticipantsOnly
        ' schemes, when the entry has no score.
        If IsNothing(gradeEntry) OrElse (m_SelectedScheme.ActiveParticipantsOnly AndAlso Not gradeEntry.HasScore) Then
            Return ""
        End If

        Dim schemeColumn As TTSchemeColumn
        Dim participantRow As New StringBuilder("")
        Dim hasPreviousJoin As Boolean = False
        Dim hasNextJoin As Boolean = False
        Dim totalPoints As Double = gradeEntry.Total
        Dim percentage As Double = 0.0
        Dim hasQualifier As Boolean = False
        Dim value As String = Nothing

        ' Percentage is kept as a fraction and stays 0 when the session has no total points, which
        ' avoids a division by zero. For example, 7.5 of 10 gives 0.75: ScorePercentage prints
        ' "75" (or "75%"), RawScore prints "7.5", and the performance lookup gets 75.
        If m_SessionMetaData.TotalPoints <> 0 Then
            percentage = (totalPoints / m_SessionMetaData.TotalPoints)
        End If

        ' Loop through all scheme columns
        For iFieldIndex As Integer = 0 To columns.Count - 1
            schemeColumn = columns(iFieldIndex)

            If schemeColumn.Type = TTSchemeColumn.eColumnType.Delimiter Then
                ' Special case for delimiters
                participantRow.Append(schemeColumn.Value)
                Continue For
            ElseIf schemeColumn.Type = TTSchemeColumn.eColumnType.QuestionResponse Then
                ' Special case for questions/responses
                HandleQuestionResponseColumns(gradeEntry, participantRow)

                ' Delimit everything except for last item, unless last column is a join
                If Not String.IsNullOrEmpty(m_SelectedScheme.Delimiter) AndAlso iFieldIndex < columns.Count - 1 Then
                    participantRow.Append(m_SelectedScheme.Delimiter)
                End If

                Continue For
            Else

                ' Not a join
                hasPreviousJoin = False
                If iFieldIndex > 0 Then
                    hasPreviousJoin = (columns(iFieldIndex - 1).Type = TTSchemeColumn.eColumnType.Delimiter)
                End If

                hasNextJoin = False
                If iFieldIndex < columns.Count - 1 Then
                    hasNextJoin = (columns(iFieldIndex + 1).Type = TTSchemeColumn.eColumnType.Delimiter)
                End If

                Select Case schemeColumn.Type

                    Case TTSchemeColumn.eColumnType.BuiltInParticipantField
                        If Not GetBuiltInParticipantField(schemeColumn, gradeEntry, value) Then
                            Return ""
                        End If


                    Case TTSchemeColumn.eColumnType.Literal
                        value = schemeColumn.Value

                    Case TTSchemeColumn.eColumnType.CustomParticipantField
                        If Not HandleCustomParticipantField(schemeColumn, gradeEntry, value) Then
                            Return ""
                        End If

                    Case TTSchemeColumn.eColumnType.RawScore
                        value = Format(totalPoints, DOUBLE_FORMAT_FOUR_DECIMALS)

                    Case TTSchemeColumn.eColumnType.TotalPoints

                    Case TTSchemeColumn.eColumnType.ScorePercentage
                        value = Format(percentage * 100, DOUBLE_FORMAT_TWO_DECIMALS)
                        If schemeColumn.Value = "%" Then
                            value &= "%"
                        End If

                    Case TTSchemeColumn.eColumnType.PerformanceLevel
                        value = m_Course.GetPerformance(percentage * 100)

                    Case TTSchemeColumn.eColumnType.SessionTotalPoints
                        value = Format(m_SessionMetaData.TotalPoints, DOUBLE_FORMAT_FOUR_DECIMALS)

                End Select

                ' Determine if qualifier is needed, if one is defined
                hasQualifier = IsQualifierNeeded(value, hasPreviousJoin, hasNextJoin)

                ' Add qualifier
                If hasQualifier AndAlso Not hasPreviousJoin Then
                    participantRow.Append(m_SelectedScheme.Qualifier)
                End If

                ' Add value
                participantRow.Append(value)

                ' Add qualifier
                If hasQualifier AndAlso Not hasNextJoin Then
                    participantRow.Append(m_SelectedScheme.Qualifier)
                End If

                ' Delimit everything except for last item, unless last column is a join
                If Not String.IsNullOrEmpty(m_SelectedScheme.Delimiter) AndAlso iFieldIndex < columns.Count - 1 Then
                    If Not hasNextJoin Then
                        participantRow.Append(m_SelectedScheme.Delimiter)
                    End If
                End If

            End If

        Next

        ' Finish the current row
        If Not IsNothing(m_LineDelimiter) Then
            participantRow.Append(m_LineDelimiter)
        End If

        Return participantRow.ToString()
    End Function

    Private Function HandleCustomParticipantField(ByVal column As TTSchemeColumn, ByVal gradeEntry As TTGradeEntry, ByRef result As String) As Boolean
        Dim value As String
        Dim participant As TTParticipant = m_Course.FindParticipant(gradeEntry.ParticipantID)
        value = Nothing
        Dim participantRow As New StringBuilder

        result = ""

        ' A grade entry with no matching participant is treated the same as an empty custom field.
        If (Not IsNothing(participant)) Then
            value = participant.Header(column.Value)
        End If

        ' An empty value leaves an empty cell, unless the scheme requires every field. In that
        ' case the row is dropped and the skipped flag raises the warning shown after saving.
        If Not String.IsNullOrEmpty(value) Then
            result = value
        Else
            If m_SelectedScheme.AllExportFieldsRequired Then
                m_ParticipantSkipped = True
                Return False
            Else
                Return True
            End If
        End If

        Return True
    End Function

    Private Function GetBuiltInParticipantField(ByVal column As TTSchemeColumn, ByVal gradeEntry As TTGradeEntry, ByRef result As String) As Boolean
        Dim participant As TTParticipant = m_Course.FindParticipant(gradeEntry.ParticipantID)
        result = ""

        ' column.Value must be a numeric string, because CInt throws on anything else. Codes
        ' outside 1 to 8 give an empty value and still succeed.
        Select Case CInt(column.Value)
            Case 1
                result = gradeEntry.AssignedDevice
            Case 2 ' GradeEntry.GetPaddedDeviceID
                ' The device ID is left-padded with zeros to six characters, so "1A2B" becomes
                ' "001A2B". Longer IDs are unchanged.
                Dim dev As String = gradeEntry.AssignedDevice.PadLeft(6, "0"c)
                result = dev
            Case 3 ' First Name
                If Not IsNothing(participant) AndAlso Not String.IsNullOrEmpty(participant.FirstName) Then
                    result = participant.FirstName
                Else
                    If m_SelectedScheme.AllExportFieldsRequired Then
                        m_ParticipantSkipped = True
                        Return False
                    Else
                        result = ""
                    End If
                End If
            Case 4 ' Last Name
                If Not IsNothing(participant) AndAlso Not String.IsNullOrEmpty(participant.LastName) Then
                    result = participant.LastName
                Else
                    If m_SelectedScheme.AllExportFieldsRequired Then
                        m_ParticipantSkipped = True
                        Return False
                    Else
                        result = ""
                    End If
                End If
            Case 5 ' ID
                If Not IsNothing(participant) AndAlso Not String.IsNullOrEmpty(participant.Userinfo) Then
                    result = participant.Userinfo
                Else
                    If m_SelectedScheme.AllExportFieldsRequired Then
                        m_ParticipantSkipped = True
                        Return False
                    Else
                        result = ""
                    End If
                End If
            Case 6 ' Voting weight
                ' Voting weight is exported only when the master list has a "votingweight" header.
                ' Missing data gives an empty cell, or skips the row when all fields are required.
                If Not IsNothing(participant) AndAlso Not IsNothing(m_Course.MasterList.Header("votingweight")) Then
                    result = Format(participant.VotingWeight, DOUBLE_FORMAT_FOUR_DECIMALS)
                Else
                    If m_SelectedScheme.AllExportFieldsRequired Then
                        m_ParticipantSkipped = True
                        Return False
                    Else
                        result = ""
                    End If
                End If
            Case 7 ' Initial Points
                ' Initial points follow the same rule, keyed on the master list's "initialpoints"
                ' header.
                If Not IsNothing(participant) AndAlso Not IsNothing(m_Course.MasterList.Header("initialpoints")) Then
                    result = Format(participant.InitialPoints, DOUBLE_FORMAT_FOUR_DECIMALS)
                Else
                    If m_SelectedScheme.AllExportFieldsRequired Then
                        m_ParticipantSkipped = True
                        Return False
                    Else
                        result = ""
                    End If
                End If
            Case 8 ' Combined Name
                If Not IsNothing(participant) Then
                    Dim combinedName As String = GetCombinedName(participant)
                    If Not String.IsNullOrEmpty(combinedName) Then
                        result = combinedName
                    ElseIf m_SelectedScheme.AllExportFieldsRequired Then
                        m_ParticipantSkipped = True
                        Return False
                    End If
                Else
                    If m_SelectedScheme.AllExportFieldsRequired Then
                        m_ParticipantSkipped = True
                        Return False
                    Else
                        result = ""
                    End If
                End If
        End Select
        Return True
    End Function

#End Region

#End Region

End Class
End Namespace
