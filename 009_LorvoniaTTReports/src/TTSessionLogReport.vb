' Builds a session log: a time-ordered, two-column table of timestamps and event descriptions
' gathered from user messages, session events and participant events. GetLogEvents collects the
' event kinds enabled in g_oSettings into _logEvents and sorts them. AddSessionLogs then renders
' each event and copies it into _exportData. AddSessionLogs dereferences _exportData, so
' initializeExportData must run before DisplayReport. GetOptions exposes the same three settings
' as checkboxes.
Imports System.Windows.Forms
Imports Turning.TTJavaLibrary
Imports Turning.TTSessionLibrary
Public Class TTSessionLogReport
	Inherits TTBaseSessionReport

	''' <summary>
	''' _index records the order in which an event was added to the list. It is used only to break
	''' ties between events with equal times.
	''' </summary>
	Private Structure LogEventStruct
		Dim _index As Integer
		Dim _time As DateTime
		Dim _text As String
		Public ReadOnly Property Timestamp As String
			Get
				' The time is shown in brackets using the default DateTime-to-string conversion.
				Return "[" & _time & "]"
			End Get
		End Property
	End Structure

	Private Class LogEventStructComparer
		Implements IComparer(Of LogEventStruct)

		''' <summary>
		''' Orders events by time first, then by insertion index. Two events at the same time with
		''' indexes 3 and 5 sort as 3 then 5, so ties keep the order in which they were collected.
		''' </summary>
		Public Function compare(x As LogEventStruct, y As LogEventStruct) As Integer Implements IComparer(Of LogEventStruct).Compare
			Dim i As Integer = DateTime.Compare(x._time, y._time)
			If i <> 0 Then
				Return i
			ElseIf x._index > y._index Then
				Return 1
			ElseIf x._index < y._index Then
				Return -1
			Else
				Return 0
			End If
		End Function
	End Class

	Private _logEvents As New List(Of LogEventStruct)
	Private _exportData As TTSessionLogExportData = Nothing

	Public Sub New()
		_reportTitle = My.Resources.Localization.sessionLog
		_reportType = ReportTypes.SESSION_LOG
	End Sub

	Protected Overrides Sub AddCss()
		MyBase.AddCss()
		_htmlString?.AppendLine("table.SessionLogTable td {")
		_htmlString?.AppendLine("padding: 4px;")
		_htmlString?.AppendLine("align: left;")
		_htmlString?.AppendLine("vertical-align: top;")
		_htmlString?.AppendLine("line-height: 22px;")
		_htmlString?.AppendLine("word-wrap: break-word;")
		_htmlString?.AppendLine("}")

		_htmlString?.AppendLine("table.SessionLogTable td.Timestamp {")
		_htmlString?.AppendLine("font-weight: bold;")
		_htmlString?.AppendLine("white-space: nowrap;")
		_htmlString?.AppendLine("}")
	End Sub

	Protected Overrides ReadOnly Property HasReportableData() As Boolean
		Get
			' The log counts as reportable only when a session is loaded and its base session
			' reports recordable data.
			Return Not IsNothing(_session) AndAlso _session.BaseSession.HasRecordableData
		End Get
	End Property

	Protected Overrides Sub DisplayReport()
		_htmlString?.AppendLine("<div style='float: left; width: 100%;'>")
		GetLogEvents()
		AddSessionLogs()
		_htmlString?.AppendLine("</div>")
	End Sub

	Private Sub GetLogEvents()
		' The list is cleared on every run, so rebuilding the report after options change does not
		' duplicate events.
		_logEvents.Clear()
		If g_oSettings.ShowMessaging Then GetMessagingEvents()
		If g_oSettings.ShowSessionEvents Then GetSessionEvents()
		If g_oSettings.ShowParticipantEvents Then GetParticipantEvents()
		' The three sources are gathered one after another and then merged by this single sort.
		' Collection order (messages, then session events, then participant events) decides ties
		' at equal times.
		_logEvents.Sort(New LogEventStructComparer)
	End Sub

	Private Sub GetMessagingEvents()
		For Each message As TTUserFeedback In _session.BaseSession.UserFeedBack
			' Entries whose type is not a defined enum value are skipped, and they do not use up
			' an index.
			If [Enum].IsDefined(GetType(TTUserFeedback.MessageType), message.Type) Then
				Dim logEvent As LogEventStruct
				logEvent._time = message.TimeStamp
				logEvent._text = message.GetDescription(_session.BaseSession.ParticipantList)
				logEvent._index = _logEvents.Count
				_logEvents.Add(logEvent)
			End If
		Next
	End Sub

	Private Sub GetSessionEvents()
		For Each sessionEvent As TTEvents.TTSessionEvent In _session.BaseSession.TTSessionEvents
			If [Enum].IsDefined(GetType(TTEvents.TTSessionEvent.SessionEventType), sessionEvent.EventType) Then
				Dim logEvent As LogEventStruct
				logEvent._time = sessionEvent.TimeStamp
				logEvent._text = sessionEvent.GetDescription
				logEvent._index = _logEvents.Count
				_logEvents.Add(logEvent)
			End If
		Next
	End Sub

	Private Sub GetParticipantEvents()
		For Each participantEvent As TTEvents.TTParticipantEvent In _session.BaseSession.TTParticipantEvents
			If [Enum].IsDefined(GetType(TTEvents.TTParticipantEvent.ParticipantEventType), participantEvent.EventType) Then
				' Names from the participant list, looked up by DeviceID, are copied onto the
				' event before GetDescription runs. Only non-empty names overwrite, so a blank
				' first or last name keeps what the event already holds.
				Dim participant As TTParticipant = _session.BaseSession.ParticipantList.Participants(participantEvent.DeviceID)
				If participant IsNot Nothing Then
					If Not String.IsNullOrEmpty(participant.LastName) Then participantEvent.LastName = participant.LastName
					If Not String.IsNullOrEmpty(participant.FirstName) Then participantEvent.FirstName = participant.FirstName
				End If
				Dim logEvent As LogEventStruct
				logEvent._time = participantEvent.TimeStamp
				logEvent._text = participantEvent.GetDescription()
				logEvent._index = _logEvents.Count
				_logEvents.Add(logEvent)
			End If
		Next
	End Sub

	Private Sub AddSessionLogs()
		_htmlString?.AppendLine("<table class='SessionLogTable'>")

		' The export list is created only when there is at least one event; with none, the loop
		' below does not run.
		If _logEvents.Count > 0 Then
			_exportData.sessionEvents = New List(Of SessionEventData)
		End If

		Dim record As SessionEventData

		For Each logEvent As LogEventStruct In _logEvents
			_htmlString?.AppendLine("<tr>")
			_htmlString?.AppendLine("<td class='Timestamp'>")
			_htmlString?.AppendLine(logEvent.Timestamp)
			_htmlString?.AppendLine("</td>")

			_htmlString?.AppendLine("<td style='padding-left: 10px;'>")
			' The description is HTML-encoded for display, but the export record keeps the raw
			' text and the DateTime value.
			_htmlString?.AppendLine(System.Net.WebUtility.HtmlEncode(logEvent._text))
			_htmlString?.AppendLine("</td>")
			_htmlString?.AppendLine("</tr>")

			record = New SessionEventData
			record.time = logEvent._time
			record.text = logEvent._text
			_exportData.sessionEvents.Add(record)
		Next

		_htmlString?.AppendLine("</table>")
	End Sub

	Public Overrides Function GetOptions(browser As WebBrowser) As BaseReportOptions
		' The checkboxes start from the same settings GetLogEvents reads.
		Dim options As New SessionLogOptions(Me, browser) With {.Name = "pnlReportOptions"}
		options.chkSessionEvents.Checked = g_oSettings.ShowSessionEvents
		options.chkMessaging.Checked = g_oSettings.ShowMessaging
		options.chkParticipants.Checked = g_oSettings.ShowParticipantEvents
		Return options
	End Function

	Protected Overrides Function initializeExportData() As TTBaseReportExportData
		' The instance is kept in _exportData so AddSessionLogs can fill it, and it is also
		' returned to the caller.
		_exportData = New TTSessionLogExportData
		Return _exportData
	End Function
End Class
