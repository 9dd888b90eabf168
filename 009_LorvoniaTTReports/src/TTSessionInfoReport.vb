' Renders a short summary block for one session: its name, creation date, active versus total
' participants, average score and question count. These appear in two small left-floated tables
' followed by a horizontal rule. The report produces no export data, so the base run skips the
' common export fields. Its SESSION_INFO type makes the base run call DisplayReport even when the
' session has no questions.
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary

Public Class TTSessionInfoReport
    Inherits TTBaseSessionReport

#Region "Constructor"
    Public Sub New()
        ' Title and type are fixed here. The SESSION_INFO type is what lets the base report skip
        ' its has-questions check.
        Me._reportTitle = My.Resources.Localization.sessionInfo
        Me._reportType = ReportTypes.SESSION_INFO
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Adds the sessionInfoTable styles after the base styles. They float both summary tables left,
    ''' collapse their borders, and align cells left and to the top.
    ''' </summary>
    Protected Overrides Sub AddCSS()
        MyBase.AddCSS()
        _htmlString?.Append("table.sessionInfoTable {" & vbNewLine)
        _htmlString?.Append(vbTab & "float: left;" & vbNewLine)
        _htmlString?.Append(vbTab & "border-collapse: collapse;" & vbNewLine)
        _htmlString?.Append(vbTab & "border-spacing: 0px;" & vbNewLine)
        _htmlString?.Append("}" & vbNewLine & vbNewLine)

        _htmlString?.Append("table.sessionInfoTable td {" & vbNewLine)
        _htmlString?.Append(vbTab & "text-align: left;" & vbNewLine)
        _htmlString?.Append(vbTab & "vertical-align:text-top;" & vbNewLine)
        _htmlString?.Append("}" & vbNewLine & vbNewLine)
    End Sub

    ''' <summary>
    ''' Updates the html string given the sessions folder item, if given.
    ''' </summary>
    ''' <remarks>
    ''' Modifications:
    '''     2/17/09     Added handling for OE questions when getting the average score.
    '''                 Added handling for Polls.  Altered last modified date heading 
    '''                 to be Date Created.
    ''' </remarks>
    Protected Overrides Sub DisplayReport()
        'Get the list of active participants from the session
        If Not IsNothing(_session) Then

            ' Nothing is written when no session is set. The active participant list is fetched
            ' once, and its Count drives both the X of Y figure and whether an average is shown.
            Dim activeParticipantList As List(Of TTParticipant) = Me._session.ActiveParticipants

            _htmlString?.Append("<div style='float: left; padding-bottom: 20px;'>")

            _htmlString?.Append("<div style='float: left; width: 100%;'>")

            _htmlString?.Append("<table class='sessionInfoTable' style='width: 100%;'>")
            _htmlString?.Append("<tr>")
            ' The session name goes through HTMLEncode, so characters such as < or & appear as
            ' text instead of being read as markup.
            _htmlString?.Append("<td style='padding-bottom: 10px;'><b>" & _
                                Common.DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.sessionName) & "</b> " & _
                                HTMLEncode(_session.BaseSession.Name) & "</td>")
            _htmlString?.Append("</tr>")
            _htmlString?.Append("</table>")

            _htmlString?.Append("</div>")

            _htmlString?.Append("<div style='float: left; padding-bottom: 8px;'>")

            _htmlString?.Append("<table class='sessionInfoTable'>")
            _htmlString?.Append("<tr>")
            _htmlString?.Append("<td style='padding-bottom: 2px; padding-right: 8px;' nowrap><b>" & _
                                Common.DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.dateCreated) & "</b></td>")
            _htmlString?.Append("<td style='padding-bottom: 2px; padding-right: 50px;' nowrap>" & _
                                _session.BaseSession.CreationDate & "</td>")
            _htmlString?.Append("<td style='padding-bottom: 2px; padding-right: 8px;' nowrap><b>" & _
                                Common.DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.activeParticipants) & "</b></td>")

            ' XofY is filled with the active count and then the total, for example 18 of 25.
            _htmlString?.Append("<td style='padding-bottom: 2px; padding-right: 50px;' nowrap>" & _
                                Common.DisplayString(My.Resources.Localization.XofY, CStr(activeParticipantList.Count), CStr(_session.ParticipantCount)) & "</td>")

            _htmlString?.Append("</tr>")
            _htmlString?.Append("<tr>")
            _htmlString?.Append("<td style='padding-right: 8px;' nowrap><b>" & _
                                Common.DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.averageScore) & "</b></td>")
            _htmlString?.Append("<td style='padding-right: 50px;' nowrap>")
            ' With no active participants, a dash replaces the percentage. Otherwise a non-poll
            ' session with session info shows that info's average, while a poll or a session
            ' without info shows the list's own average. This is the same choice
            ' SetCommonExportData makes for exports. FormatPercent with 2 digits turns 0.8532 into
            ' 85.32%.
            If activeParticipantList.Count > 0 Then
                If Not IsNothing(_sessionInfo) AndAlso _session.QuestionListType <> QuestionListTypes.Poll Then
                    _htmlString?.Append(FormatPercent(_sessionInfo.AverageScore, 2))
                Else
                    _htmlString?.Append(FormatPercent(_session.AverageScore, 2))
                End If
            Else
                _htmlString?.Append("-")
            End If
            _htmlString?.Append("</td>")
            _htmlString?.Append("<td style='padding-right: 8px;' nowrap><b>" & _
                                Common.DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.questionCount) & "</b></td>")
            _htmlString?.Append("<td style='padding-right: 50px;' nowrap>" & _session.QuestionCount & "</td>")
            _htmlString?.Append("</tr>")
            _htmlString?.Append("</table>")

            _htmlString?.Append("</div>")

            _htmlString?.Append("<div style='float: left; width: 100%;'>")
            _htmlString?.Append("<hr>")
            _htmlString?.Append("</div>")

            _htmlString?.Append("</div>")
        End If
    End Sub

    ''' <summary>
    ''' Returning Nothing gives this report no Excel or JSON export data, and the base
    ''' SetCommonExportData returns at once.
    ''' </summary>
    Protected Overrides Function InitializeExportData() As TTJavaLibrary.TTBaseReportExportData
        Return Nothing
    End Function

#End Region

End Class
