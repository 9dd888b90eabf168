' What the main program's course view asks of the repository, the course and the session entry
' beyond the rest of this part: refresh without prompts, the update reminder, a whole new roster.
Imports Turning.TTSessionLibrary

Partial Public Module Repository
    ''' <summary>Takes the course list from the roster server; silent asks for no sign-in again.</summary>
    Public Sub Refresh(silent As Boolean)
        If CanRefresh Then RosterServer.Instance.UpdateCourseList(Nothing, silent)
    End Sub

    ''' <summary>Writes the course list now, changed or not. The courses are not shown again here:
    ''' its callers (the session rename) update the session's tile or overview themselves.</summary>
    Public Sub ForceSave()
        SaveCourseList()
    End Sub
End Module

Partial Public Class TTCourse
    Private Const kReminderWindow As String = "reminderWindow"
    Private Const kLastReminder As String = "lastReminder"

    ''' <summary>How long after LastReminder the course's update reminder shows again (kept in the course file).</summary>
    Public Property ReminderWindow As TTReminderWindow
        Get
            Return CType(CInt(Val(LMSProperty(kReminderWindow))), TTReminderWindow)
        End Get
        Set(value As TTReminderWindow)
            LMSProperty(kReminderWindow) = CInt(value).ToString()
        End Set
    End Property

    Public Property LastReminder As Date
        Get
            Dim d As Date
            Return If(Date.TryParse(CStr(LMSProperty(kLastReminder)), Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d), d, Date.MinValue)
        End Get
        Set(value As Date)
            LMSProperty(kLastReminder) = value.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
        End Set
    End Property

    ''' <summary>The edited list becomes the course's roster (and its name the course's), keeping the roster's identity
    ''' and LMS source (the editor builds a new list); refresh reloads the sessions' grades.</summary>
    Public Sub UpdateParticipantList(list As TTParticipantList, save As Boolean, Optional refresh As Boolean = False)
        list.GUID = _masterList.GUID : list.LMSSource = _masterList.LMSSource
        _masterList = list
        If Not String.IsNullOrEmpty(list.Name) Then _info.Name = list.Name
        If refresh Then Me.Refresh(False)
        If save Then SaveFile()
    End Sub
End Class

Partial Public Class TTSessionInfo
    ''' <summary>Messages that name a session take the entry where they take a name.</summary>
    Public Shared Narrowing Operator CType(info As TTSessionInfo) As String
        Return If(info Is Nothing, Nothing, info.Name)
    End Operator
End Class
