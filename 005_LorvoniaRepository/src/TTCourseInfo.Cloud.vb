Imports Turning.TTSessionLibrary

Partial Public Class TTCourseInfo
    ''' <summary>Takes the course's roster from the roster server for the first time.</summary>
    Public Function Download(Optional suppressAuthentication As Boolean = False, Optional assignIds As Boolean = False) As Boolean
        Dim seq = 0
        Return Update(seq, suppressAuthentication, assignIds)
    End Function

    ''' <summary>Brings the roster up to date: new participants are added, known ones (by account id) keep their id and grades.</summary>
    Public Function Update(Optional ByRef sequence As Integer = 0, Optional suppressAuthentication As Boolean = False, Optional assignIds As Boolean = False) As Boolean
        If RosterServer.Instance Is Nothing Then Return False
        Dim roster = RosterServer.Instance.BuildRosterParticipantList(_courseId.ToString, _name, assignIds, suppressAuthentication)
        If roster Is Nothing OrElse roster.downloadError Then Return False
        Dim course = OpenCourse
        course.MergeRoster(roster.participantList)
        course.SetAllowedActions(roster.allowedActions)
        course.UpdateLMSInfo(_courseId.ToString, _courseId.ToString, TTConfig.GatewayUrl & "/roster")
        _courseType = TTCourseType.CloudSynced
        _lastSync = roster.syncKey
        _currentSync = roster.syncKey
        _lastUpdated = Now
        _participantCount = course.MasterList.Count
        sequence += 1
        course.SaveFile()
        Save()
        Return True
    End Function
End Class
