''' <summary>
''' A list of per-LMS sync states with two summaries. IsDone is true only when no entry is SYNCING,
''' so an empty list counts as done. GetErrors returns at most one entry, the first in ERROR, or an
''' empty list.
''' </summary>
Friend Class GetUnmanagedSyncStatusResponse
    Inherits List(Of LMSSyncStatus)

    Public ReadOnly Property IsDone As Boolean
        Get
            For Each syncer As LMSSyncStatus In Me
                If syncer.status = LMSSyncStatus.SyncStatus.SYNCING Then
                    Return False
                End If
            Next
            Return True
        End Get
    End Property

    Public ReadOnly Property GetErrors As List(Of LMSSyncStatus)
        Get
            Dim errors As New List(Of LMSSyncStatus)
            For Each syncer As LMSSyncStatus In Me
                If syncer.status = LMSSyncStatus.SyncStatus.ERROR Then
                    errors.Add(syncer)
                    Exit For '-- in this case we want the first
                End If
            Next
            Return errors
        End Get
    End Property
End Class
