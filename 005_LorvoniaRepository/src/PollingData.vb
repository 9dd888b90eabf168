#Region "BULK UPLOAD INSERTS"

''' <summary>
''' Class for storing products data to relate to a polling session.
''' </summary>
Public Class PollingData
    Public Const TABLE_NAME As String = "polling_session"

    ''' <summary>
    ''' A new GUID is made for each instance, and AddReceiver copies it onto every receiver record
    ''' as the link back to this row.
    ''' </summary>
    Public polling_session_id As String = Guid.NewGuid.ToString
    Public software_log_id As String
    Public session_id As String
    Public date_created As String
    Public polling_environment As String
    Public continued As Boolean = False
    Public single_response_poll_count As Integer
    Public multiple_response_poll_count As Integer
    Public short_answer_poll_count As Integer
    Public essay_poll_count As Integer
    Public demographic_poll_count As Integer
    Public team_poll_count As Integer
    Public true_false_poll_count As Integer
    Public numeric_response_poll_count As Integer
    Public priority_ranking_poll_count As Integer
    Public matching_poll_count As Integer
    Public attendance_poll_count As Integer
    Public was_saved As Boolean
    Public participant_list_type As String
    Public responder_count As Integer
    Public response_count As Integer
    Public used_wagers As Boolean
    Public used_comparative_links As Boolean
    Public used_countdown_timer As Boolean
    Public used_correct_answer_indicator As Boolean
    Public used_team_scoring As Boolean
    Public used_fastest_responder As Boolean
    Public used_participant_leaderboard As Boolean
    Public used_racing_slide As Boolean
    Public used_real_time_registration As Boolean
    Public performed_permanent_device_registration As Boolean
    Public used_response_counter As Boolean
    Public used_response_grid As Boolean
    Public used_conditional_branching As Boolean
    Public used_live_charting As Boolean
    Public used_remote_poll As Boolean
    Public used_stat_object As Boolean
    Public used_presenterware As Boolean
    Public used_response_display As Boolean
    Public used_word_cloud As Boolean
    Public responseware_device_count As Integer
    Public delete_last_question_count As Integer
    ''' <summary>
    ''' Read once from Repository.UserAccount when the object is built, not when EndSession runs.
    ''' </summary>
    Public restrictive_licensing As Boolean = Repository.UserAccount.IsRestrictiveLicense
    Public exceeded_seat_count As Integer
    ''' <summary>
    ''' Keyed by device id; AddReceiver keeps only the first record for each device.
    ''' </summary>
    Friend receivers As New SortedList(Of String, ReceiverRecord)

    ''' <summary>
    ''' Copies session-wide values from the finished session, then walks its questions to count
    ''' polls by type and total the responses. The per-type counters are added to and never reset,
    ''' but response_count is set back to 0 first, so a second call doubles the poll counts while
    ''' the response total stays correct.
    ''' </summary>
    Friend Sub EndSession(oSession As TTSessionLibrary.TTSession)
        software_log_id = Analytics.SoftwareLogId
        session_id = XMLMethods.ShowGUID(oSession.SessionID)
        responder_count = oSession.ResponderCount
        date_created = Analytics.WriteDate(oSession.CreationDate)
        response_count = 0
        was_saved = oSession.WasSaved
        ' IN_CLASS maps to ANYWHERE, SELFPACED_POLL and REVIEW map to SELFPACED, and every other
        ' session type falls through to POWERPOINT.
        Select Case oSession.SessionType
            Case TTSessionLibrary.TTSessionType.IN_CLASS
                polling_environment = "ANYWHERE"
            Case TTSessionLibrary.TTSessionType.SELFPACED_POLL, TTSessionLibrary.TTSessionType.REVIEW
                polling_environment = "SELFPACED"
            Case Else
                polling_environment = "POWERPOINT"
        End Select

        For Each oQuestion As TTSessionLibrary.TTQuestion In oSession.Questions
            ' Only the types listed here are counted, and a question of any other type adds to no
            ' counter.
            Select Case oQuestion.TPQuestionType
                Case TTSessionLibrary.TTQuestionType.MULTI_CHOICE
                    Dim oMQuestion As TTSessionLibrary.MultiChoiceQuestion = DirectCast(oQuestion, TTSessionLibrary.MultiChoiceQuestion)
                    ' A multi-choice question is counted exactly once. Group assignment takes
                    ' precedence, splitting into team or demographic; after that comes true/false,
                    ' and the rest count as single response.
                    If oMQuestion.GroupAssignment Then
                        If oMQuestion.Team Then
                            team_poll_count += 1
                        Else
                            demographic_poll_count += 1
                        End If
                    ElseIf oMQuestion.TrueFalse Then
                        true_false_poll_count += 1
                    Else
                        single_response_poll_count += 1
                    End If
                Case TTSessionLibrary.TTQuestionType.MULTI_RESPONSE
                    multiple_response_poll_count += 1
                Case TTSessionLibrary.TTQuestionType.SHORT_ANSWER
                    short_answer_poll_count += 1
                Case TTSessionLibrary.TTQuestionType.NUMERIC
                    numeric_response_poll_count += 1
                Case TTSessionLibrary.TTQuestionType.ESSAY
                    essay_poll_count += 1
                Case TTSessionLibrary.TTQuestionType.MATCHING
                    matching_poll_count += 1
                Case TTSessionLibrary.TTQuestionType.PRIORITY_RANKING
                    priority_ranking_poll_count += 1
            End Select
            ' Responses are added for every question, including types that add to no poll counter.
            response_count += oQuestion.ResponseCount

        Next
        ' Taken straight from the session rather than counted in the question loop.
        attendance_poll_count = oSession.AttendanceCount
        ' AUTO wins over ANONYMOUS when both flags are set, and COURSE is used only when neither
        ' is set.
        If oSession.IsAutoList Then
            participant_list_type = "AUTO"
        ElseIf oSession.IsAnonymous Then
            participant_list_type = "ANONYMOUS"
        Else
            participant_list_type = "COURSE"
        End If

    End Sub
    ''' <summary>
    ''' The session id is written onto the given record even when the device is already listed and
    ''' the record is then thrown away.
    ''' </summary>
    Friend Sub AddReceiver(deviceId As String, receiver As ReceiverRecord)
        receiver.polling_session_id = polling_session_id
        If Not receivers.ContainsKey(deviceId) Then receivers.Add(deviceId, receiver)
    End Sub

    ''' <summary>
    ''' One row of the receiver table. The constructor gives each row a new receiver_id, and
    ''' polling_session_id stays empty until AddReceiver fills it in.
    ''' </summary>
    Public Class ReceiverRecord
        Public Const TABLE_NAME As String = "receiver"
        Public receiver_id As String
        Public polling_session_id As String
        Public receiver_version As Analytics.ReceiverType
        Public firmware_version As String
        Public device_type As Analytics.DeviceType

        Public Sub New(receiver As Analytics.ReceiverType, device As Analytics.DeviceType, firmware As String)
            receiver_id = Guid.NewGuid.ToString
            receiver_version = receiver
            device_type = device
            firmware_version = firmware
        End Sub

    End Class

End Class

#End Region
