Imports Turning.TTSessionLibrary

Public Module Licensing
    Public Class DisplayNameComparer
        Implements IComparer(Of TTParticipant)

        Private Shared _instance As DisplayNameComparer
        Public Shared ReadOnly Property Instance As DisplayNameComparer
            Get
                If _instance Is Nothing Then
                    _instance = New DisplayNameComparer
                End If
                Return _instance
            End Get
        End Property

        Public Function Compare(x As TTParticipant, y As TTParticipant) As Integer Implements IComparer(Of TTParticipant).Compare
            ' String.Compare here is culture-sensitive and sorts a Nothing name before any
            ' other.
            Return String.Compare(x.DisplayName, y.DisplayName)
        End Function
    End Class

    Friend Class DeviceIdComparer
        Implements IComparer(Of TTParticipant)

        Private Shared _instance As DeviceIdComparer
        Public Shared ReadOnly Property Instance As DeviceIdComparer
            Get
                If _instance Is Nothing Then
                    _instance = New DeviceIdComparer
                End If
                Return _instance
            End Get
        End Property

        ''' <summary>
        ''' Participants without a device ID sort after all others, so "B", "", "A" becomes "A",
        ''' "B", "".
        ''' </summary>
        Public Function Compare(x As TTParticipant, y As TTParticipant) As Integer Implements IComparer(Of TTParticipant).Compare
            If String.IsNullOrEmpty(x.AssignedDeviceID) Then
                If String.IsNullOrEmpty(y.AssignedDeviceID) Then
                    Return 0
                End If
                Return 1
            ElseIf String.IsNullOrEmpty(y.AssignedDeviceID) Then
                Return -1
            End If
            Return String.Compare(x.AssignedDeviceID, y.AssignedDeviceID)
        End Function
    End Class


    Public Sub ApplyInstructorLicenseToMetadata(masterList As TTParticipantList,
                                                metadata As TTSessionMetaData)
    End Sub

    ''' <summary>
    ''' This clears all instructor licenses, then hands out up to session.SeatCount of them in
    ''' three tiers. Each tier is filled in a fixed order until seats run out. For example, with
    ''' 3 seats and 2 eligible in tier 1, tier 2 gets 1 seat.
    ''' </summary>
    Friend Sub ApplyInstructorLicenseToSession(session As TTSession)
        session.ClearInstructorLicenses()
        session.ActiveSeatCount = UserAccount.SeatCount
        Dim needLicenses As Integer = session.SeatCount
        If needLicenses = 0 Then Return

        ' find the course info
        Dim cinfo As TTCourse = Nothing
        Dim course As TTCourseInfo = FindCourse(session.ParticipantList.GUID)
        If course IsNot Nothing Then
            ' get the open course
            cinfo = course.OpenCourse
        End If

        ' mark participants in the master list without licenses as active -- this does not modify metadata
        Dim possibleFreeLicense As New List(Of TTParticipant)
        Dim freeIndex As Integer = 0

        ' 1) These are people that by name are in the master list, with no license ID, but who have left us responses 
        '    So we're going to just give them a license - let's make sure we alphabetize them so it seems 
        '    fair to them 
        If cinfo IsNot Nothing Then
            ' go through the session, find people who have no license ID and who have responses and mark them active
            For Each p As TTParticipant In cinfo.MasterList.Participants
                Dim pNew As TTParticipant = session.ParticipantList.FindParticipantByID(p.ID)
                ' The licensed flag is read from the master-list entry p. The session entry
                ' pNew supplies the response count and receives the license.
                If pNew IsNot Nothing AndAlso Not p.IsLicensed AndAlso pNew.ResponseCount > 0 Then
                    possibleFreeLicense.Add(pNew)
                End If
            Next
        Else
            ' Without a course, session participants are used directly, and tier 3 is skipped
            ' further down.
            For Each p As TTParticipant In session.ParticipantList.Participants
                If p IsNot Nothing AndAlso Not p.IsLicensed AndAlso p.ResponseCount > 0 Then
                    possibleFreeLicense.Add(p)
                End If
            Next
        End If

        ' Name order makes the outcome repeatable: with one seat and eligible names "C", "A",
        ' "B", only "A" is licensed.
        possibleFreeLicense.Sort(DisplayNameComparer.Instance)
        freeIndex = 0
        While freeIndex < possibleFreeLicense.Count AndAlso needLicenses > 0
            session.SetInstructorLicense(possibleFreeLicense(freeIndex))
            needLicenses -= 1
            freeIndex += 1
        End While

        If needLicenses = 0 Then Return

        ' 2) also possible we got into the session (but never gave a name to Session or Master), and we have a response for them.
        '    grades want to know about those responses (PCR)
        possibleFreeLicense.Clear()
        For Each p As TTParticipant In session.Participants
            If String.IsNullOrEmpty(p.ID) AndAlso p.ResponseCount > 0 Then
                possibleFreeLicense.Add(p)
            End If
        Next
        possibleFreeLicense.Sort(DeviceIdComparer.Instance)
        freeIndex = 0
        While freeIndex < possibleFreeLicense.Count AndAlso needLicenses > 0
            session.SetInstructorLicense(possibleFreeLicense(freeIndex))
            needLicenses -= 1
            freeIndex += 1
        End While

        ' Tier 3 reads the course's removed list, so it runs only when a course was found.
        If needLicenses = 0 OrElse cinfo Is Nothing Then Return

        ' 3) undone on Master List, but the licensing sticks around (PCR; meaning of "RemovedList" is different here)
        '    technically, may need to change code below when removed.
        possibleFreeLicense.Clear()
        For Each p As TTParticipant In cinfo.RemovedList.Participants
            Dim pNew As TTParticipant = session.ParticipantList.FindParticipantByID(p.ID)
            If pNew IsNot Nothing AndAlso Not p.IsLicensed AndAlso pNew.ResponseCount > 0 Then
                possibleFreeLicense.Add(pNew)
            End If
        Next
        possibleFreeLicense.Sort(DisplayNameComparer.Instance)
        freeIndex = 0
        While freeIndex < possibleFreeLicense.Count AndAlso needLicenses > 0
            session.SetInstructorLicense(possibleFreeLicense(freeIndex))
            needLicenses -= 1
            freeIndex += 1
        End While
    End Sub

    Public Function MakeLicensedList(masterList As TTParticipantList, metadata As TTSessionMetaData) As SortedList(Of String, Boolean)
        'This will be 50 when starting session or loading polls
        Dim seatsRemaining As Integer = UserAccount.SeatCount

        'Give free licenses to people who do not have one and have responses
        Dim FreeLicenseEligible As New List(Of TTParticipant)

        For Each p As TTParticipant In masterList.Participants
            FreeLicenseEligible.Add(p)
        Next

        FreeLicenseEligible.Sort(DisplayNameComparer.Instance)

        Dim FreeLicenseEligibleIndex As Integer = 0
        Dim licenseInUse As New SortedList(Of String, Boolean)

        While FreeLicenseEligibleIndex < FreeLicenseEligible.Count
            Dim p As TTParticipant = FreeLicenseEligible(FreeLicenseEligibleIndex)
            If p.IsParticipantLicensed Then
                ' SortedList.Add throws on a duplicate or Nothing key, so master-list IDs must
                ' be unique and set.
                licenseInUse.Add(p.ID, True)
            Else
                Dim entry As TTGradeEntry = If(metadata Is Nothing, Nothing, metadata.GradeEntry(p.ID))
                ' A participant whose grade entry shows zero responses is marked True without
                ' using a seat.
                If entry IsNot Nothing AndAlso entry.ResponseCount = 0 Then
                    licenseInUse.Add(p.ID, True)
                ElseIf seatsRemaining > 0 Then
                    ' With no metadata, every unlicensed participant is licensed in name order
                    ' while seats last. With metadata, take 2 seats, unlicensed "A" and "C"
                    ' with responses, and "B" without an entry. That gives A True, B False, C
                    ' True, with no seats left.
                    If metadata Is Nothing Then
                        licenseInUse.Add(p.ID, True)
                        seatsRemaining -= 1
                    ElseIf entry IsNot Nothing AndAlso entry.ResponseCount > 0 Then
                        licenseInUse.Add(p.ID, True)
                        seatsRemaining -= 1
                    Else
                        licenseInUse.Add(p.ID, False)
                    End If
                Else
                    licenseInUse.Add(p.ID, False)
                End If
            End If
            FreeLicenseEligibleIndex += 1
        End While

        If metadata IsNot Nothing AndAlso seatsRemaining > 0 Then
            'Second pass -- arrange free licenses for grades or scores
            For FreeLicenseEligibleIndex = 0 To FreeLicenseEligible.Count - 1
                If seatsRemaining = 0 Then
                    Exit For
                End If

                Dim p As TTParticipant = FreeLicenseEligible(FreeLicenseEligibleIndex)
                Dim entry As TTGradeEntry = metadata.GradeEntry(p.ID)
                ' Only entries marked False in the first pass are upgraded, so no participant
                ' takes two seats.
                If entry IsNot Nothing AndAlso entry.HasScore AndAlso licenseInUse(p.ID) = False Then
                    licenseInUse(p.ID) = True
                    seatsRemaining -= 1
                End If
            Next

            If seatsRemaining > 0 Then
                'Third pass  
                'See if any unnamed students are in the grades or scores
                'Sort by device ID

                Dim unnamedByDevice As New SortedList(Of String, TTGradeEntry)
                For FreeLicenseEligibleIndex = 0 To metadata.GradeEntryCount - 1
                    Dim entry As TTGradeEntry = metadata.GradeEntry(FreeLicenseEligibleIndex)
                    If String.IsNullOrEmpty(entry.ParticipantID) Then
                        ' Add throws if two unnamed entries share a device, or if
                        ' AssignedDevice is Nothing.
                        unnamedByDevice.Add(entry.AssignedDevice, entry)
                    End If
                Next
                For FreeLicenseEligibleIndex = 0 To unnamedByDevice.Count - 1
                    If seatsRemaining = 0 Then
                        Exit For
                    End If
                    Dim entry As TTGradeEntry = unnamedByDevice.Values(FreeLicenseEligibleIndex)
                    ' Device IDs share the key space of participant IDs in the result, so a
                    ' device equal to an existing participant ID is skipped.
                    If entry IsNot Nothing AndAlso entry.HasScore AndAlso Not licenseInUse.ContainsKey(entry.AssignedDevice) Then
                        licenseInUse.Add(entry.AssignedDevice, True)
                        seatsRemaining -= 1
                    End If
                Next
            End If
        End If

        Return licenseInUse
    End Function

End Module
