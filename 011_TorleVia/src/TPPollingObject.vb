''' <summary>
''' Receiver for device input keyed by source and device ID: responses, feedback, test control codes
''' with data, and user names. KillPolling stops polling.
''' </summary>
Public Interface TPPollingObject
    Sub Response(ByVal Source As String, ByVal DeviceID As String, ByVal Response As String)
    Sub Feedback(ByVal Source As String, ByVal DeviceID As String, ByVal Feedback As String)
    Sub Test(ByVal Source As String, ByVal DeviceID As String, ByVal ControlCode As String, ByVal Data() As String)
    Sub UserData(ByVal Source As String, ByVal DeviceID As String, ByVal FirstName As String, ByVal LastName As String, ByVal UserInfo As String)
    Sub KillPolling()
End Interface
