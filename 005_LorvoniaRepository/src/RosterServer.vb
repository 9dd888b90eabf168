' RosterServer is a singleton client for a roster REST service. Initialize builds the one instance
' from a base URL and an IRequestHandler. Each method fills a URI template through ConstructUri,
' sends it through requestHandler.Request and reads the JSON reply with Newtonsoft.
' UpdateCourseList matches the server's course list against the Repository's master and all-course
' lists, and queues authentication failures in shared state that raises RequestReauthentication
' once per authentication URL until that state is cleared. SyncDownloadCourses triggers LMS syncs,
' polls until none is still SYNCING, then calls UpdateCourseList with the triggered ids, while the
' paging response classes at the end collect the further pages of each list.
Imports Lorvonia.Repository.LorvoniaApi

''' <summary>
''' Roster Server access
''' </summary>
Public Class RosterServer
    ''' <summary>
    ''' Base URL passed to ConstructUri for every request; only the constructor sets it.
    ''' </summary>
    Private _url As String                                      'cached server for the current session (don't cashe all day)
    ''' <summary>
    ''' Compared with CourseInfoModel.error to find courses whose LMS needs the user to sign in
    ''' again before the server can read them.
    ''' </summary>
    Public Const AUTHENTICATION_EXCEPTION As String = "AUTHENTICATION_EXCEPTION"
    ''' <summary>
    ''' Every request in this class goes through this handler, which Initialize supplies.
    ''' </summary>
    Private requestHandler As IRequestHandler = Nothing

    ''' <summary>
    ''' Stays Nothing until Initialize runs; each later Initialize call replaces it with a new
    ''' object.
    ''' </summary>
    Private Shared _instance As RosterServer

    ''' <summary>
    ''' Callers get Nothing from this property if Initialize has not been called yet.
    ''' </summary>
    Public Shared ReadOnly Property Instance As RosterServer
        Get
            Return _instance
        End Get
    End Property

    ''' <summary>
    ''' ConstructUri fills {0} with the course id. DownloadParticipantList picks the managed or the
    ''' manual pair by whether the course's lmsType is empty.
    ''' </summary>
    Private Const GET_MANAGED_ENROLLED_PARTICIPANTS_URI As String = "/courses/managed/{0}/participants/enrolled"
    Private Const GET_MANAGED_PENDING_PARTICIPANTS_URI As String = "/courses/managed/{0}/participants/pending"
    Private Const GET_MANUAL_ENROLLED_PARTICIPANTS_URI As String = "/courses/manual/{0}/participants/enrolled"
    Private Const GET_MANUAL_PENDING_PARTICIPANTS_URI As String = "/courses/manual/{0}/participants/pending"
    'Course Methods
    Private Const GET_COURSES_URI As String = "/courses"
    Private Const GET_COURSE_URI As String = "/courses/{0}"
    Private Const DELETE_COURSE_URI As String = "/courses/{0}"
    Private Const SEND_EMAIL_REMINDERS As String = "/courses/{0}/email"
    'results calls
    Private Const RESULT_SESSIONS_URI As String = "/results/courses/{0}/sessions"

    'Lms authentication
    Private Const GET_UNMANAGED_COURSES_URI As String = "/courses/unmanaged"
    ''' <summary>
    ''' The trigger and the status check share one path and differ only by method: POST in
    ''' StartLMSSync, GET in IsLMSSyncStatusDone.
    ''' </summary>
    Private Const TRIGGER_LIST_SYNC As String = "/courses/unmanaged/sync"
    Private Const GET_LIST_SYNC_STATUS As String = "/courses/unmanaged/sync"

    ''' <summary>
    ''' TriggerCourseSyncs fills {0} with UnmanagedCourse.lmsId and {1} with lmsCourseId.
    ''' </summary>
    Private Const TRIGGER_COURSE_SYNC As String = "/courses/unmanaged/{0}/{1}/sync"


    ''' <summary>
    ''' Handlers receive the live queue, not a snapshot, so later failures for the same URL keep
    ''' appearing in it until it is cleared.
    ''' </summary>
    Public Delegate Sub RequestReauthenticationEventHandler(url As String, descriptions As Queue(Of String))
    Public Shared Event RequestReauthentication As RequestReauthenticationEventHandler

    ''' <summary>
    ''' Keyed by authentication URL. If a key is present, the event is not raised again for that
    ''' URL.
    ''' </summary>
    Private Shared _authenticationErrors As SortedList(Of String, Queue(Of String)) = New SortedList(Of String, Queue(Of String))
    ''' <summary>
    ''' UpdateCourseList clears both stores before each refresh, so every refresh can raise the
    ''' event again, once per URL.
    ''' </summary>
    Public Shared Sub ClearAuthenticationErrors()
        _authenticationErrors.Clear()
    End Sub

    ''' <summary>
    ''' Failures that arrive with no authentication URL all share this single queue.
    ''' </summary>
    Private Shared _uploadErrors As Queue(Of String) = New Queue(Of String)
    Public Shared Sub ClearAuthenticationUploadError()
        _uploadErrors.Clear()
    End Sub

    ''' <summary>
    ''' A null or empty URL goes to _uploadErrors and raises the event only when that queue was
    ''' empty. For example, if three courses fail with the same URL, the first call creates the
    ''' queue and raises the event holding one name. The next two only enqueue, so a handler that
    ''' kept the queue sees three names.
    ''' </summary>
    Public Shared Sub HandleAuthenticationError(url As String, description As String)
        If String.IsNullOrEmpty(url) Then
            If _uploadErrors.Count = 0 Then
                _uploadErrors.Enqueue(description)
                ' The event is raised with the null or empty url it was given, so handlers must
                ' allow for that.
                RaiseEvent RequestReauthentication(url, _uploadErrors)
            Else
                _uploadErrors.Enqueue(description)
            End If
        Else
            If Not _authenticationErrors.ContainsKey(url) Then
                _authenticationErrors.Add(url, New Queue(Of String))
                _authenticationErrors(url).Enqueue(description)
                RaiseEvent RequestReauthentication(url, _authenticationErrors(url))
            Else
                _authenticationErrors(url).Enqueue(description)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the url is checked: an empty or null url throws ArgumentException and leaves any
    ''' earlier instance in place.
    ''' </summary>
    Friend Shared Sub Initialize(url As String, requestHandler As IRequestHandler)
        If String.IsNullOrEmpty(url) Then
            Throw New ArgumentException("url is required to use the RosterServer")
        End If
        _instance = New RosterServer(url, requestHandler)
    End Sub

    ''' <summary>
    ''' The constructor is private, so Initialize is the only way to create the singleton.
    ''' </summary>
    Private Sub New(url As String, serverHandler As IRequestHandler)
        _url = url
        requestHandler = serverHandler
    End Sub

    ''' <summary>
    ''' Download the list of accessible account
    ''' </summary>
    ''' <param name="downloadList">Courses that should be brought down during the update</param>
    Public Sub UpdateCourseList(Optional downloadList As SortedList(Of String, String) = Nothing, Optional suppressAuthentication As Boolean = False)
        ' The method works in order: download the cloud list, queue authentication failures, drop
        ' or convert tracked courses the cloud no longer lists, add or refresh the listed ones,
        ' then rebuild the active set. An exception at any step ends the method without
        ' rethrowing, so later steps, including CreateActiveSet, do not run.
        Dim courseList = New List(Of GetCourseListResponse.CourseInfoModel)
        ClearAuthenticationUploadError()
        Try
            ' This clear sits inside the Try, unlike the upload-error clear above, so both stores
            ' are empty before the download can add to them.
            ClearAuthenticationErrors()
            courseList = Me.DownloadParticipantLists()

            ' Keyed by Guid so it can be compared with localCourse.CourseID. A repeated id in the
            ' response makes Add throw, which ends the whole update through the Catch.
            Dim cloudKeys = New SortedList(Of Guid, GetCourseListResponse.CourseInfoModel)

            If Not courseList Is Nothing AndAlso courseList.Count > 0 Then
                For Each item In courseList
                    ' New Guid throws FormatException if the server id is not a GUID string.
                    Dim id = New Guid(item.id)
                    cloudKeys.Add(id, item)
                    ' With suppressAuthentication True, nothing is queued and no event is raised,
                    ' but the course is still added or refreshed below.
                    If item.error = AUTHENTICATION_EXCEPTION AndAlso suppressAuthentication = False Then
                        HandleAuthenticationError(item.lmsAuthenticationUrl, item.DisplayName)
                    End If
                Next
            End If

            ' Removals are collected first because removing from _masterCourseList while
            ' enumerating it would throw.
            Dim removed As List(Of TTCourseInfo) = New List(Of TTCourseInfo)
            For Each localCourse In Repository._masterCourseList
                ' Local courses never came from the server, so their absence from the cloud list
                ' means nothing.
                If localCourse.CourseType <> TTCourseInfo.TTCourseType.Local Then
                    ' For a tracked course missing from the cloud list: a CloudNotSynced course is
                    ' removed, while a CloudSynced course is kept and turned back into a local
                    ' course.
                    If Not cloudKeys.ContainsKey(localCourse.CourseID) Then
                        ' Only remove courses which have not been synced with the cloud. Courses that have been synced will be updated to no longer be synced if appropriate
                        If localCourse.CourseType = TTCourseInfo.TTCourseType.CloudNotSynced Then
                            removed.Add(localCourse)
                        Else
                            localCourse.ConvertToLocal()
                        End If
                    End If
                End If
            Next

            ' Each course is removed from both lists, because new courses are also added to both.
            For Each course In removed
                Repository._masterCourseList.Remove(course)
                Repository._allCoursesList.Remove(course)
            Next

            ' Second pass over the same download: add courses not yet known locally and refresh
            ' the known ones.
            If Not courseList Is Nothing AndAlso courseList.Count > 0 Then
                For Each courseInfo In courseList
                    Dim id = New Guid(courseInfo.id)
                    ' Nothing here means no local course has this id, so a placeholder entry is
                    ' created.
                    Dim course = Repository.FindCourse(id)
                    If course Is Nothing Then
                        course = New TTCourseInfo
                        course.Name = Repository.GetUniqueCourseName(courseInfo.DisplayName, course)
                        course._participantCount = 0
                        course._dateCreated = Now()
                        course._dateModified = Now()
                        ' New entries start as CloudNotSynced with zero participants. Their roster
                        ' arrives only when Download runs.
                        course._courseType = TTCourseInfo.TTCourseType.CloudNotSynced
                        course.SetCourseId(id)
                        course._currentSync = courseInfo.syncKey
                        Repository._masterCourseList.Add(course)
                        Repository._allCoursesList.Add(course)

                        ' The downloadList key is compared with the raw id string.
                        ' SyncDownloadCourses passes its triggered sync ids here, so those courses
                        ' are downloaded even when AutoSyncCourses is off.
                        If Repository._settings.AutoSyncCourses OrElse (Not downloadList Is Nothing AndAlso downloadList.ContainsKey(courseInfo.id)) Then
                            course.Download(suppressAuthentication, True)
                        End If
                    Else
                        ' A local course whose id matches a server course is relinked. It becomes
                        ' CloudSynced, and its LMS info is set from the server id (passed for both
                        ' arguments) and the gateway roster URL.
                        If course.CourseType = TTCourseInfo.TTCourseType.Local Then
                            course._courseType = TTCourseInfo.TTCourseType.CloudSynced
                            course.OpenCourse.UpdateLMSInfo(courseInfo.id, courseInfo.id, TTConfig.GatewayUrl & "/roster")
                            course.OpenCourse.SetAllowedActions(courseInfo.allowedActions)
                        End If

                        ' The name and sync key are refreshed on every pass, so a rename on the
                        ' server reaches the local entry.
                        course.Name = Repository.GetUniqueCourseName(courseInfo.DisplayName, course)
                        course._currentSync = courseInfo.syncKey

                        If Repository._settings.AutoSyncCourses Then
                            ' With auto-sync on, a CloudNotSynced course is downloaded in full. A
                            ' CloudSynced course that IsUptodate reports as stale is updated in
                            ' place, starting from seq 0.
                            If Not course.IsUptodate OrElse course.CourseType = TTCourseInfo.TTCourseType.CloudNotSynced Then
                                Dim seq = 0
                                If course.CourseType = TTCourseInfo.TTCourseType.CloudNotSynced Then
                                    course.Download(suppressAuthentication, True)
                                Else
                                    course.Update(seq, suppressAuthentication, True)
                                End If
                            End If
                        End If
                    End If

                Next
            End If

            ' Reconfigure the active set because the course has probably changed
            Repository.CreateActiveSet()

            ' Raise an event to let the instructor know that an update happened
            Repository.RaiseActiveSetChanged()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sends a POST with a JSON body of three flags: clickers becomes device, subscription becomes
    ''' license, account stays account. Exceptions from the handler reach the caller.
    ''' </summary>
    Public Sub SendEmailReminders(courseId As String, clickers As Boolean, subscription As Boolean, account As Boolean)
        Dim payload As New SendEmailRemindersRequest()
        payload.device = clickers
        payload.license = subscription
        payload.account = account
        requestHandler.Request(ConstructUri(_url, SEND_EMAIL_REMINDERS, courseId), "POST", "02", Newtonsoft.Json.JsonConvert.SerializeObject(payload), 10000, "00000000-0000-0000-0000-000000000000", True)
    End Sub

    ''' <summary>
    ''' Returned by BuildRosterParticipantList. Either participantList is filled, or downloadError
    ''' is True and errorHandled tells whether an authentication failure was already queued.
    ''' </summary>
    Friend Class RosterParticipantList
        Public participantList As TTSessionLibrary.TTParticipantList
        Public allowedActions As List(Of TTCourse.AllowedAction)
        Public syncKey As String
        Public downloadError As Boolean = False
        Public errorHandled As Boolean = False
    End Class

    ''' <summary>
    ''' Download the list of participants from the Roster Server
    ''' </summary>
    ''' <param name="courseId">Id of the list to download</param>
    ''' <returns>The participant list, or an error marker if the download failed</returns>
    Friend Function BuildRosterParticipantList(courseId As String, courseName As String, assignIds As Boolean, Optional suppressAuthentication As Boolean = False) As RosterParticipantList
        ' The result can be Nothing (the download threw), an error marker (the course carried an
        ' error), or a filled list. Only AUTHENTICATION_EXCEPTION errors come back with
        ' errorHandled True; other error texts come back with errorHandled False.
        Dim list As TTSessionLibrary.TTParticipantList = Nothing
        Dim info As CollattedCourseInfo = Nothing
        Dim result As RosterParticipantList = Nothing

        info = DownloadParticipantList(courseId, suppressAuthentication)
        ' True when the course has no lmsType. It controls both the lmsid and lmsusername columns
        ' and whether those fields are filled per participant below.
        Dim noManagedLms As Boolean = info Is Nothing OrElse String.IsNullOrEmpty(info.course.lmsType)
        If Not info Is Nothing Then
            If String.IsNullOrEmpty(info.course.error) Then
                ' If we were able to connect to the server, then we are on the LAN
                list = New TTSessionLibrary.TTParticipantList
                result = New RosterParticipantList()
                result.syncKey = info.course.syncKey
                result.allowedActions = info.course.allowedActions
                list.Name = courseName
                list.LMSSource = courseId
                list.LmsUrl = TTConfig.GatewayUrl & "/roster"

                ' The turningid and lmsid columns are hidden and every other column is read-only,
                ' so roster data from the server cannot be edited locally.
                list.AddHeader("turningid")
                list.Header("turningid").IsHidden = True
                list.AddHeader("firstname")
                list.Header("firstname").IsReadOnly = True
                list.AddHeader("lastname")
                list.Header("lastname").IsReadOnly = True
                list.AddHeader("userid")
                list.Header("userid").IsReadOnly = True
                If Not noManagedLms Then
                    list.AddHeader("lmsid")
                    list.Header("lmsid").IsHidden = True
                    list.AddHeader("lmsusername")
                    list.Header("lmsusername").IsReadOnly = True
                End If
                list.AddHeader("email")
                list.Header("email").IsReadOnly = True
                list.AddHeader("activelicense")
                list.Header("activelicense").IsReadOnly = True
                list.AddHeader("licenseexpiration")
                list.Header("licenseexpiration").IsReadOnly = True

                ' Enrolled and pending entries are merged into one list. An enrolled
                ' TurningAccountInfo can be added to a List(Of LMSUserInfo) only because it
                ' derives from LMSUserInfo.
                Dim participantList As List(Of LMSUserInfo) = New List(Of LMSUserInfo)
                If Not info.enrolled Is Nothing Then
                    For Each item In info.enrolled
                        participantList.Add(item)
                    Next
                End If
                If Not info.pending Is Nothing Then
                    For Each item In info.pending
                        participantList.Add(item)
                    Next
                End If

                ' Sorting after the merge lets RosterParticipantInfoComparer set one order over
                ' enrolled and pending entries together.
                participantList.Sort(New RosterParticipantInfoComparer)
                For Each item In participantList
                    Dim newParticipant = list.AddParticipant()
                    ' When assignIds is True, each participant gets a fresh GUID string from
                    ' ShowGUID.
                    If (assignIds = True) Then
                        newParticipant.ID = XMLMethods.ShowGUID(Guid.NewGuid())
                    End If

                    ' TurningAccountInfo is tested first because it is also an LMSUserInfo, so the
                    ' second test would match it too.
                    If TypeOf item Is TurningAccountInfo Then
                        Dim accountInfo = DirectCast(item, TurningAccountInfo)
                        If Not accountInfo.responseCards Is Nothing Then
                            ' The cards are sorted case-insensitively before registering, so
                            ' devices are always added in the same order. Null entries are
                            ' skipped.
                            accountInfo.responseCards.Sort(StringComparer.CurrentCultureIgnoreCase)

                            For Each responseCard As String In accountInfo.responseCards
                                If responseCard IsNot Nothing Then
                                    newParticipant.Register(responseCard)
                                End If
                            Next
                        End If

                        ' The responseWareId is registered after the response cards.
                        If Not accountInfo.responseWareId Is Nothing Then
                            newParticipant.Register(accountInfo.responseWareId)
                        End If

                        newParticipant.Header("turningid") = accountInfo.id
                        newParticipant.Userinfo = accountInfo.lmsUsername
                        newParticipant.IsParticipantLicensed = accountInfo.isLicensed
                        If accountInfo.expirationDate.HasValue Then
                            ' CStr formats the expiration date with the current culture. The
                            ' column stays unset when there is no date.
                            newParticipant.Header("licenseexpiration") = CStr(accountInfo.expirationDate.GetValueOrDefault())
                        End If
                        If (assignIds = True) Then
                            newParticipant.ID = XMLMethods.ShowGUID(Guid.NewGuid())
                        End If
                    ElseIf TypeOf item Is LMSUserInfo Then
                        ' Pending entries have no account, so they get an empty Userinfo and are
                        ' marked unlicensed.
                        newParticipant.Userinfo = ""
                        newParticipant.IsParticipantLicensed = False
                    End If

                    newParticipant.FirstName = item.firstName
                    newParticipant.LastName = item.lastName
                    newParticipant.Email = item.email
                    ' LMS fields are written only for managed courses, matching the columns added
                    ' above.
                    If Not noManagedLms Then
                        newParticipant.LmsId = item.lmsUserId
                        newParticipant.Header("lmsusername") = item.lmsUsername
                    End If
                Next

                result.participantList = list
            Else
                ' Error branch: no list is built. The early return hands back the marker.
                result = New RosterParticipantList()
                result.downloadError = True
                result.errorHandled = info.errorHandled
                Return result
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns True when the POST succeeds and False when the server answers 404. Any other failure
    ''' is logged and rethrown.
    ''' </summary>
    Public Function StartLMSSync() As Boolean
        Dim result As Boolean = False
        Try
            Dim responseString = requestHandler.Request(ConstructUri(_url, TRIGGER_LIST_SYNC), "POST", "01", Nothing, 10000, "00000000-0000-0000-0000-000000000000", True)
            result = True
        Catch ex As Net.WebException
            If TypeOf ex.Response Is Net.HttpWebResponse AndAlso DirectCast(ex.Response, Net.HttpWebResponse).StatusCode = Net.HttpStatusCode.NotFound Then
                result = False
            Else
                TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, ex.Message, ex.StackTrace)
                Throw ex
            End If
        Catch ex As Exception
            TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, ex.Message, ex.StackTrace)
            Throw ex
        End Try
        Return result
    End Function

    ''' <summary>
    ''' syncErrors is assigned only when the status reports done; otherwise the caller's list is
    ''' left as it was. Failures are logged and rethrown.
    ''' </summary>
    Public Function IsLMSSyncStatusDone(ByRef syncErrors As List(Of LMSSyncStatus)) As Boolean
        Dim response As GetUnmanagedSyncStatusResponse = Nothing
        Dim result As Boolean = True
        Try
            Dim responseString = requestHandler.Request(ConstructUri(_url, GET_LIST_SYNC_STATUS), "GET", "01", Nothing, 10000, "00000000-0000-0000-0000-000000000000", True)
            response = DirectCast(Newtonsoft.Json.JsonConvert.DeserializeObject(responseString, GetType(GetUnmanagedSyncStatusResponse)), GetUnmanagedSyncStatusResponse)

            result = response.IsDone
            If result = True Then
                syncErrors = response.GetErrors
            End If

        Catch ex As Exception
            TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, ex.Message, ex.StackTrace)
            Throw ex
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Reads the first page, then has FetchRemainingData collect the rest with the same URI, method
    ''' and version, so the returned list covers every page.
    ''' </summary>
    Public Function GetUnmanagedCourses() As List(Of UnmanagedCourse)
        Dim response As GetUnmanagedCoursesResponse = Nothing
        Dim result As List(Of UnmanagedCourse) = Nothing
        Try
            Dim responseString = requestHandler.Request(ConstructUri(_url, GET_UNMANAGED_COURSES_URI), "GET", "02", Nothing, 10000, "00000000-0000-0000-0000-000000000000", True)
            response = DirectCast(Newtonsoft.Json.JsonConvert.DeserializeObject(responseString, GetType(GetUnmanagedCoursesResponse)), GetUnmanagedCoursesResponse)

            response.FetchRemainingData(requestHandler, ConstructUri(_url, GET_UNMANAGED_COURSES_URI), "GET", "02", Nothing)
            result = response.unmanagedCourses
        Catch ex As Exception
            TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, ex.Message, ex.StackTrace)
            Throw ex
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Sends one POST per course and collects the returned sync ids as both key and value. A course
    ''' whose request or parsing throws is left out, so three courses with the second failing give
    ''' two entries. A repeated id makes Add throw and counts as a failure.
    ''' </summary>
    Friend Function TriggerCourseSyncs(courses As List(Of UnmanagedCourse)) As SortedList(Of String, String)
        Dim result = New SortedList(Of String, String)

        For Each course In courses
            Try
                Dim response = requestHandler.Request(ConstructUri(_url, TRIGGER_COURSE_SYNC, course.lmsId, course.lmsCourseId), "POST", "01", Nothing, 10000, "00000000-0000-0000-0000-000000000000", True)
                Dim item = DirectCast(Newtonsoft.Json.JsonConvert.DeserializeObject(response, GetType(IRequestHandler.GenericResponse)), IRequestHandler.GenericResponse)
                result.Add(item.id, item.id)
            Catch ex As Exception
                'Failed course
            End Try

        Next

        Return result
    End Function

    ''' <summary>
    ''' Blocks the caller. It polls the full course list once per second and finishes when no
    ''' triggered id is SYNCING. Ids missing from the list, or in other states, do not hold the
    ''' loop.
    ''' </summary>
    Public Function SyncDownloadCourses(courses As List(Of UnmanagedCourse)) As IList(Of String)
        Dim courseList = New List(Of GetCourseListResponse.CourseInfoModel)
        Dim syncIds = TriggerCourseSyncs(courses)

        Dim completed As Boolean = False
        Do
            completed = True
            Threading.Thread.Sleep(1000)

            ' DownloadParticipantLists rethrows, so a failed poll ends the loop by propagating the
            ' exception.
            courseList = Me.DownloadParticipantLists()

            For Each item In courseList
                If syncIds.ContainsKey(item.id) Then
                    If item.status = "SYNCING" Then
                        completed = False
                    ElseIf item.status = "ERROR" Then

                    End If
                End If
            Next
        Loop Until completed = True

        ' The triggered ids become the downloadList, so those courses are downloaded even with
        ' AutoSyncCourses off.
        UpdateCourseList(syncIds)
        Return syncIds.Keys
    End Function


    ''' <summary>
    ''' Returns False only when the reply has no sessions or an empty list. The opened course's
    ''' LMSSource is the server course id. Request or parse failures reach the caller.
    ''' </summary>
    Public Function HasWebResults(info As TTCourseInfo) As Boolean
        Dim result As Boolean = True
        Dim courseInfo As TTCourse = info.OpenCourse
        Dim response = Newtonsoft.Json.JsonConvert.DeserializeObject(Of GetResultSessionsResponse)(requestHandler.Request(ConstructUri(_url, RESULT_SESSIONS_URI, courseInfo.LMSSource), "GET", "02", Nothing, 10000, "00000000-0000-0000-0000-000000000000", True), jsonDateConverter)
        If response.sessions Is Nothing OrElse response.sessions.Count = 0 Then
            result = False
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns True once the DELETE completes without an exception. Any failure is logged and gives
    ''' False.
    ''' </summary>
    Public Function DeleteCourse(courseInfo As TTCourseInfo) As Boolean
        Dim result As Boolean = False
        Try
            Dim course As TTCourse = courseInfo.OpenCourse
            requestHandler.Request(ConstructUri(_url, DELETE_COURSE_URI, course.LMSSource), "DELETE", "02", Nothing, 10000, "00000000-0000-0000-0000-000000000000", True)
            result = True
        Catch ex As Exception
            TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, ex.Message, ex.StackTrace)
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Joins the course metadata with its enrolled and pending lists. The lists stay Nothing
    ''' whenever course.error is not empty.
    ''' </summary>
    Private Class CollattedCourseInfo
        Public course As GetCourseListResponse.CourseInfoModel
        Public enrolled As List(Of TurningAccountInfo)
        Public pending As List(Of LMSUserInfo)
        Public errorHandled As Boolean = False
    End Class

    ''' <summary>
    ''' Describes a course found on the LMS that the roster server does not manage yet;
    ''' TriggerCourseSyncs uses lmsId and lmsCourseId.
    ''' </summary>
    Public Class UnmanagedCourse
        Public name As String
        Public sectionCode As String
        Public lmsName As String
        Public lmsCourseId As String
        Public lmsId As String

        Public ReadOnly Property DisplayName As String
            Get
                ' For example, name "Bio" with section "A1" gives "Bio  [A1]" plus a trailing tab.
                ' A blank section leaves just the name.
                Dim result As String = name
                If Not String.IsNullOrWhiteSpace(sectionCode) Then
                    result &= "  [" & sectionCode & "]" & vbTab
                End If
                Return result
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Download the participant lists from the Roster Server
    ''' </summary>
    ''' <returns>The list of courses</returns>
    Private Function DownloadParticipantLists() As List(Of GetCourseListResponse.CourseInfoModel)
        ' Returns every course across all pages. Failures are logged and rethrown, so
        ' UpdateCourseList and SyncDownloadCourses see them.
        Dim response As GetCourseListResponse = Nothing
        Dim result As List(Of GetCourseListResponse.CourseInfoModel) = Nothing
        Try
            Dim responseString = requestHandler.Request(ConstructUri(_url, GET_COURSES_URI), "GET", "08", Nothing, 10000, "00000000-0000-0000-0000-000000000000", True)
            response = DirectCast(Newtonsoft.Json.JsonConvert.DeserializeObject(responseString, GetType(GetCourseListResponse)), GetCourseListResponse)

            response.FetchRemainingData(requestHandler, ConstructUri(_url, GET_COURSES_URI), "GET", "08", Nothing)
            result = response.courses
        Catch ex As Exception
            TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, ex.Message, ex.StackTrace)
            Throw ex
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns Nothing if any request or parse throws. An authentication error sets errorHandled
    ''' and fetches no lists. Another non-empty error returns only the course. An empty error
    ''' fetches the enrolled and pending lists.
    ''' </summary>
    Private Function DownloadParticipantList(listId As String, Optional suppressAuthentication As Boolean = False) As CollattedCourseInfo
        Dim result As CollattedCourseInfo = New CollattedCourseInfo()
        Try
            Dim responseString = requestHandler.Request(ConstructUri(_url, GET_COURSE_URI, listId), "GET", "08", Nothing, 10000, "00000000-0000-0000-0000-000000000000", True)
            result.course = DirectCast(Newtonsoft.Json.JsonConvert.DeserializeObject(responseString, GetType(GetCourseListResponse.CourseInfoModel)), GetCourseListResponse.CourseInfoModel)

            ' errorHandled is set even when suppressAuthentication skips the queueing, so the
            ' caller does not report the failure a second time.
            If result.course.error = AUTHENTICATION_EXCEPTION Then
                If suppressAuthentication = False Then
                    HandleAuthenticationError(result.course.lmsAuthenticationUrl, result.course.DisplayName)
                End If
                result.errorHandled = True
            ElseIf String.IsNullOrEmpty(result.course.error) Then
                Dim enrolledUri As String = Nothing
                Dim pendingUri As String = Nothing
                Dim version As String = Nothing

                ' A course with an empty lmsType uses the manual endpoints with version "02"; any
                ' lmsType selects the managed endpoints with "05". Both lists of one course use
                ' the same pair.
                If String.IsNullOrEmpty(result.course.lmsType) Then
                    enrolledUri = GET_MANUAL_ENROLLED_PARTICIPANTS_URI
                    pendingUri = GET_MANUAL_PENDING_PARTICIPANTS_URI
                    version = "02"
                Else
                    enrolledUri = GET_MANAGED_ENROLLED_PARTICIPANTS_URI
                    pendingUri = GET_MANAGED_PENDING_PARTICIPANTS_URI
                    version = "05"
                End If

                responseString = requestHandler.Request(ConstructUri(_url, enrolledUri, listId), "GET", version, Nothing, 10000, "00000000-0000-0000-0000-000000000000", True)
                Dim enrolledList As GetCourseEnrollmentListResponse = Newtonsoft.Json.JsonConvert.DeserializeObject(Of GetCourseEnrollmentListResponse)(responseString)
                ' Further pages are added into enrolledList before its participants are taken.
                enrolledList.FetchRemainingData(requestHandler, ConstructUri(_url, enrolledUri, listId), "GET", version, Nothing)
                result.enrolled = enrolledList.participants

                responseString = requestHandler.Request(ConstructUri(_url, pendingUri, listId), "GET", version, Nothing, 10000, "00000000-0000-0000-0000-000000000000", True)
                Dim pendingList As GetCoursePendingListResponse = Newtonsoft.Json.JsonConvert.DeserializeObject(Of GetCoursePendingListResponse)(responseString)
                pendingList.FetchRemainingData(requestHandler, ConstructUri(_url, pendingUri, listId), "GET", version, Nothing)
                result.pending = pendingList.participants
            End If
        Catch ex As Exception
            TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, ex.Message, ex.StackTrace)
            ' Returning Nothing here makes BuildRosterParticipantList return Nothing as well.
            result = Nothing
        End Try

        Return result
    End Function
End Class

''' <summary>
''' Shape of the course-list reply. CurrentCount reports how many courses have been gathered so far
''' across the pages.
''' </summary>
Friend Class GetCourseListResponse
    Inherits LorvoniaApi.PagingModel

    Public Overrides ReadOnly Property CurrentCount As Integer
        Get
            Return courses.Count
        End Get
    End Property

    Public courses As List(Of CourseInfoModel)

    ''' <summary>
    ''' Parses one more page, appends its courses and takes maxResults from that page. The first
    ''' page must already have a non-null courses list.
    ''' </summary>
    Public Overrides Sub Load(additionalData As String)
        Dim courseList As GetCourseListResponse = Newtonsoft.Json.JsonConvert.DeserializeObject(Of GetCourseListResponse)(additionalData)
        For Each item In courseList.courses
            Me.courses.Add(item)
        Next
        Me.paginginfo.maxResults = courseList.paginginfo.maxResults
    End Sub

    Public Class CourseInfoModel
        Public name As String
        Public sectionCode As String
        Public id As String
        Public lmsType As String
        Public lastUpdated As DateTime
        Public status As String
        Public isFavorite As Boolean
        ''' <summary>
        ''' Brackets escape Error, a Visual Basic keyword, so the JSON field "error" can still bind
        ''' to it.
        ''' </summary>
        Public [error] As String
        Public lmsAuthenticationUrl As String
        Public syncKey As String
        Public participantCount As Integer
        Public instructorJoinDate As DateTime
        Public allowedActions As List(Of TTCourse.AllowedAction)

        ''' <summary>
        ''' For example, "Chem 101" with section "B" gives "Chem 101  [B]". Unlike
        ''' UnmanagedCourse.DisplayName, no tab is added.
        ''' </summary>
        Public ReadOnly Property DisplayName As String
            Get
                Dim result As String = name
                If Not String.IsNullOrWhiteSpace(sectionCode) Then
                    result &= "  [" & sectionCode & "]"
                End If
                Return result
            End Get
        End Property

    End Class
End Class

''' <summary>
''' One page of enrolled participants, read as TurningAccountInfo. Load appends the next page the
''' same way the course list does.
''' </summary>
Friend Class GetCourseEnrollmentListResponse
    Inherits LorvoniaApi.PagingModel

    Public participants As List(Of TurningAccountInfo)

    Public Overrides ReadOnly Property CurrentCount As Integer
        Get
            Return participants.Count
        End Get
    End Property

    Public Overrides Sub Load(additionalData As String)
        Dim accountList As GetCourseEnrollmentListResponse = Newtonsoft.Json.JsonConvert.DeserializeObject(Of GetCourseEnrollmentListResponse)(additionalData)
        For Each item In accountList.participants
            Me.participants.Add(item)
        Next
        Me.paginginfo.maxResults = accountList.paginginfo.maxResults
    End Sub
End Class

''' <summary>
''' One page of pending participants, read as LMSUserInfo. Its Load appends pages the same way as
''' the enrolled list.
''' </summary>
Friend Class GetCoursePendingListResponse
    Inherits LorvoniaApi.PagingModel

    Public participants As List(Of LMSUserInfo)

    Public Overrides ReadOnly Property CurrentCount As Integer
        Get
            Return participants.Count
        End Get
    End Property

    Public Overrides Sub Load(additionalData As String)
        Dim accountList As GetCoursePendingListResponse = Newtonsoft.Json.JsonConvert.DeserializeObject(Of GetCoursePendingListResponse)(additionalData)
        For Each item In accountList.participants
            Me.participants.Add(item)
        Next
        Me.paginginfo.maxResults = accountList.paginginfo.maxResults
    End Sub

End Class
