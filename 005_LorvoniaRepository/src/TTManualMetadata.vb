Public Class TTManualMetadata
    Inherits TTSessionLibrary.TTSessionMetaData

    Public Sub New()
        _isManual = True
    End Sub

    ''' <summary>
    ''' Updates this session meta data object for use with the manual session.
    ''' </summary>
    Public Sub Update(modifiedCourse As TTCourse)

        Dim tmpParticipant As TTSessionLibrary.TTParticipant
        Dim tmpEntry As TTSessionLibrary.TTGradeEntry
        ' Holds every current and removed participant; grade entries for anyone not in it are
        ' dropped below.
        Dim tmpParticipantList As New SortedList(Of String, TTSessionLibrary.TTParticipant)

        'find any new participants since this session is initially created.
        For Each tmpParticipant In modifiedCourse._masterList.Participants
            ' SortedList.Add throws on a duplicate key, so an ID listed twice, or in both lists,
            ' stops the update.
            tmpParticipantList.Add(tmpParticipant.ID, tmpParticipant)
            'if we don't have this one in the grade list it's a new participant
            If Not _idLookup.ContainsKey(tmpParticipant.ID) Then
                tmpEntry = New TTSessionLibrary.TTGradeEntry(Me)
                _gradeEntries.Add(tmpEntry)
                tmpEntry.ParticipantID = tmpParticipant.ID
                ' New participants start with zero override points and zero participation points.
                tmpEntry.SetPointOverride(0)
                tmpEntry.OverrideParticipationPoints(0)
            End If
        Next

        '2.0.8.6 removed participants.
        For Each tmpParticipant In modifiedCourse._removedList.Participants
            ' Removed participants keep their grade entries, so their grades stay in the session.
            tmpParticipantList.Add(tmpParticipant.ID, tmpParticipant)
            'if we don't have this one in the grade list it's a new participant
            If Not _idLookup.ContainsKey(tmpParticipant.ID) Then
                tmpEntry = New TTSessionLibrary.TTGradeEntry(Me)
                _gradeEntries.Add(tmpEntry)
                tmpEntry.ParticipantID = tmpParticipant.ID
                tmpEntry.SetPointOverride(0)
                tmpEntry.OverrideParticipationPoints(0)
            End If
        Next

        Dim nCount As Integer = 0
        ' Count is re-read each pass because entries are removed inside the loop.
        Do While nCount < _gradeEntries.Count
            tmpEntry = _gradeEntries(nCount)
            If Not tmpParticipantList.ContainsKey(tmpEntry.ParticipantID) Then
                'this one should not be with us anymore.
                If _idLookup.ContainsKey(tmpEntry.ParticipantID) Then
                    _idLookup.Remove(tmpEntry.ParticipantID)
                End If
                'And now remove it from the grade list.
                _gradeEntries.RemoveAt(nCount)
                'nCount is not incremented because the list just got smaller.
            Else
                nCount += 1
            End If
        Loop

    End Sub

End Class
