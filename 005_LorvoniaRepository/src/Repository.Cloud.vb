''' <summary>The repository's cloud clients (roster, gradebook, session upload).</summary>
Partial Public Module Repository

    ''' <summary>The gradebook, roster and session-upload clients of an account signed in online.</summary>
    Private Sub InitializeCloud()
        GradebookServer.Initialize(TTConfig.GatewayUrl, LorvoniaApi.Instance)
        RosterServer.Initialize(TTConfig.GatewayUrl, LorvoniaApi.Instance)
        If Not String.IsNullOrEmpty(TTConfig.SessionUploadUrl) Then SessionUpload.Initialize(TTConfig.SessionUploadUrl, LorvoniaApi.Instance)
    End Sub

    Public ReadOnly Property CanRefresh As Boolean
        Get
            Return RosterServer.Instance IsNot Nothing AndAlso Not UserAccount.IsOfflineLogin
        End Get
    End Property

    ''' <summary>Takes the course list from the roster server.</summary>
    Public Sub Refresh()
        If CanRefresh Then RosterServer.Instance.UpdateCourseList()
    End Sub
End Module
