' Keeps a shared, process-wide registry of login progress records, with one TKLoginInfo per device
' id. Add creates and registers a record, Contains and GetInfo look records up, and Remove and
' Clear discard them. Each record's CurrentStep follows the TKLoginStep sequence from Welcome
' onward.
Imports Turning

Public Class TKLoginInfo

    Enum TKLoginStep
        Welcome = 1
        VersionVerified = 2
        UserIdVerified = 3
        SentQuestionCount = 4
        SentTestDescription = 5
        SendingBlocks = 6
        SentBlocks = 7
        TestAccepted = 10
        WaitingForTest = 20
        CompletedTest = 100
        SentFinalMessage = 101
    End Enum

    ''' <summary>
    ''' Shared by every caller, so records live until Remove or Clear is called.
    ''' </summary>
    Private Shared InfoList As New SortedList(Of String, TKLoginInfo)

    Public Property DeviceId As String
    Public Property UserId As String
    Public Property FirstName As String
    Public Property LastName As String
    Public Property DeviceTestIndex As Integer = 0
    Public Property CurrentStep As TKLoginStep = TKLoginStep.Welcome
    Public Property Participant() As TTSessionLibrary.TTParticipant
    Public Property Version() As TTSessionLibrary.TTVersion

    Public Shared Function Contains(DeviceId As String) As Boolean
        Return InfoList.ContainsKey(DeviceId)
    End Function

    Public Shared Function GetInfo(DeviceId As String) As TKLoginInfo
        If InfoList.ContainsKey(DeviceId) Then
            Return InfoList(DeviceId)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' A duplicate id returns Nothing rather than the existing record, so callers must check the
    ''' result before using it.
    ''' </summary>
    Public Shared Function Add(NewDeviceID As String) As TKLoginInfo
        If InfoList.ContainsKey(NewDeviceID) Then
            Return Nothing
        End If
        Dim LoginInfo As New TKLoginInfo()
        LoginInfo.DeviceId = NewDeviceID
        InfoList.Add(NewDeviceID, LoginInfo)
        Return LoginInfo
    End Function

    Public Shared Sub Remove(DeviceID As String)
        If InfoList.ContainsKey(DeviceID) Then
            InfoList.Remove(DeviceID)
        End If
    End Sub

    Public Shared Sub Clear()
        InfoList.Clear()
    End Sub

End Class
