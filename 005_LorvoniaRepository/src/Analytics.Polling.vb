Partial Public Module Analytics

    ''' <summary>Records the polling session that ended and starts the next record.</summary>
    Public Sub EndPollingSession(session As Turning.TTSessionLibrary.TTSession)
        ' The fresh record is swapped in before the old one is finished, so any polling recorded
        ' from here on lands in the next session rather than the one being saved.
        Dim data = _pollingSession
        _pollingSession = New PollingData
        data.EndSession(session)
        ' The remote-poll flag stays True once the session set it, whatever UsingRWWRemotePoll is
        ' now.
        data.used_remote_poll = data.used_remote_poll OrElse UsingRWWRemotePoll
        ' The receiver list is read under the same lock that AddReceiver and ClearReceivers use.
        SyncLock _lock
            For Each r In _receivers
                data.AddReceiver(r.receiver_id, r)
            Next
        End SyncLock
        Add(PollingData.TABLE_NAME, data)
        For Each r In data.receivers.Values
            Add(PollingData.ReceiverRecord.TABLE_NAME, r)
        Next
    End Sub
End Module
