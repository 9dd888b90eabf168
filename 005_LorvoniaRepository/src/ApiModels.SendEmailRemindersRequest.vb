''' <summary>
''' Request body flags that choose which reminder emails to send; all default to False.
''' </summary>
Friend Class SendEmailRemindersRequest
    Public account As Boolean = False
    Public device As Boolean = False
    Public license As Boolean = False
End Class
