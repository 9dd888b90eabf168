''' <summary>
''' Packages one update of one of four kinds (participant info, a response to a question, device
''' feedback with a time, or a question's answer) into a read-only object. The kind is recorded in
''' ProgressType. Each constructor fills only the fields its kind needs and sets the kind last; the
''' rest keep their defaults, so a consumer should branch on ProgressType before reading other
''' properties. The device ID is looked up through ControlModule for participant and response
''' updates and passed in directly for feedback.
''' </summary>
Public Class AKProgress

    Private eProgressType As AKProgressType
    Private oParticipant As Turning.TTSessionLibrary.TTParticipant
    Private oResponse As Turning.TTSessionLibrary.TTResponse
    ''' <summary>
    ''' Stays -1 unless the response constructor supplies an index, so -1 marks an update with no
    ''' question position.
    ''' </summary>
    Private iQuestionIndex As Integer = -1
    Private sDeviceID As String
    Private sFeedback As String
    Private oTimeStamp As DateTime
    Private oQuestion As Turning.TTSessionLibrary.TTQuestion

#Region " Constructors "
    Public Sub New(ByVal _Participant As Turning.TTSessionLibrary.TTParticipant)
        oParticipant = _Participant
        sDeviceID = ControlModule.GetParticipantDeviceID(oParticipant)
        eProgressType = AKProgressType.UpdateParticipantInfo
    End Sub

    Public Sub New(ByVal _Response As Turning.TTSessionLibrary.TTResponse, ByVal QuestionIndex As Integer)
        ' The participant is reached through the response's Responder, so the device ID comes from
        ' the same lookup a participant-info update uses.
        oParticipant = _Response.Responder.Participant
        sDeviceID = ControlModule.GetParticipantDeviceID(oParticipant)
        oResponse = _Response
        iQuestionIndex = QuestionIndex
        eProgressType = AKProgressType.UpdateResponse
    End Sub

    Public Sub New(ByVal _DeviceID As String, ByVal _Feedback As String, ByVal _TimeStamp As DateTime)
        oParticipant = Nothing
        sDeviceID = _DeviceID
        sFeedback = _Feedback
        oTimeStamp = _TimeStamp
        eProgressType = AKProgressType.UpdateFeedback
    End Sub

    ''' <summary>
    ''' Only the question is kept; DeviceID, Participant and Response stay Nothing and QuestionIndex
    ''' stays -1.
    ''' </summary>
    Public Sub New(ByVal _Question As Turning.TTSessionLibrary.TTQuestion)
        oQuestion = _Question
        eProgressType = AKProgressType.UpdateAnswer
    End Sub
#End Region

#Region " Properties "
    Public ReadOnly Property ProgressType() As AKProgressType
        Get
            Return eProgressType
        End Get
    End Property

    Public ReadOnly Property Participant() As Turning.TTSessionLibrary.TTParticipant
        Get
            Return oParticipant
        End Get
    End Property

    Public ReadOnly Property Response() As Turning.TTSessionLibrary.TTResponse
        Get
            Return oResponse
        End Get
    End Property

    Public ReadOnly Property QuestionIndex() As Integer
        Get
            Return iQuestionIndex
        End Get
    End Property

    Public ReadOnly Property DeviceID() As String
        Get
            Return sDeviceID
        End Get
    End Property

    Public ReadOnly Property Feedback() As String
        Get
            Return sFeedback
        End Get
    End Property

    Public ReadOnly Property TimeStamp() As DateTime
        Get
            Return oTimeStamp
        End Get
    End Property

    Public ReadOnly Property Question() As Turning.TTSessionLibrary.TTQuestion
        Get
            Return oQuestion
        End Get
    End Property
#End Region

End Class
