Namespace My.Resources
    ''' <summary>The strings of Localization.resx.</summary>
    Friend Class Localization
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        Friend Shared Property Culture As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("TTParticipantEditor.Localization", GetType(Localization).Assembly)
                Return resourceMan
            End Get
        End Property
        Friend Shared ReadOnly Property AddCourse As String
            Get
                Return ResourceManager.GetString("AddCourse", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property AddDemographic As String
            Get
                Return ResourceManager.GetString("AddDemographic", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property AtLeastOneOption As String
            Get
                Return ResourceManager.GetString("AtLeastOneOption", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property Authenticate As String
            Get
                Return ResourceManager.GetString("Authenticate", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property BracketedNone As String
            Get
                Return ResourceManager.GetString("BracketedNone", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property ChangeMadeToPList As String
            Get
                Return ResourceManager.GetString("ChangeMadeToPList", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property CourseSyncFailed As String
            Get
                Return ResourceManager.GetString("CourseSyncFailed", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property CreateX As String
            Get
                Return ResourceManager.GetString("CreateX", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property DefaultPListName As String
            Get
                Return ResourceManager.GetString("DefaultPListName", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property DeleteColumn As String
            Get
                Return ResourceManager.GetString("DeleteColumn", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property DeleteColumnWarning As String
            Get
                Return ResourceManager.GetString("DeleteColumnWarning", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property DeviceIdUserIdSameColumnWarning As String
            Get
                Return ResourceManager.GetString("DeviceIdUserIdSameColumnWarning", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property DeviceIds As String
            Get
                Return ResourceManager.GetString("DeviceIds", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property DeviceLimitExceeded As String
            Get
                Return ResourceManager.GetString("DeviceLimitExceeded", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property DiscardChangesPrompt As String
            Get
                Return ResourceManager.GetString("DiscardChangesPrompt", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property DuplicateDeviceIDs As String
            Get
                Return ResourceManager.GetString("DuplicateDeviceIDs", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property DuplicateDeviceIDsWarning As String
            Get
                Return ResourceManager.GetString("DuplicateDeviceIDsWarning", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property DuplicateID As String
            Get
                Return ResourceManager.GetString("DuplicateID", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property DuplicateTooManyIDs As String
            Get
                Return ResourceManager.GetString("DuplicateTooManyIDs", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property EMail As String
            Get
                Return ResourceManager.GetString("EMail", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property EditDemographic As String
            Get
                Return ResourceManager.GetString("EditDemographic", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property EnterGroupName As String
            Get
                Return ResourceManager.GetString("EnterGroupName", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property EnterListName As String
            Get
                Return ResourceManager.GetString("EnterListName", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property EnterName As String
            Get
                Return ResourceManager.GetString("EnterName", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property ErrorLoadingCourses As String
            Get
                Return ResourceManager.GetString("ErrorLoadingCourses", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property ErrorMsg As String
            Get
                Return ResourceManager.GetString("ErrorMsg", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property Expiration As String
            Get
                Return ResourceManager.GetString("Expiration", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property FailedReadX As String
            Get
                Return ResourceManager.GetString("FailedReadX", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property FileInUse As String
            Get
                Return ResourceManager.GetString("FileInUse", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property FirstName As String
            Get
                Return ResourceManager.GetString("FirstName", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property GenericFileFilter As String
            Get
                Return ResourceManager.GetString("GenericFileFilter", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property GettingCourses As String
            Get
                Return ResourceManager.GetString("GettingCourses", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property HeaderAlreadyExists As String
            Get
                Return ResourceManager.GetString("HeaderAlreadyExists", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property HeaderExists As String
            Get
                Return ResourceManager.GetString("HeaderExists", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property HideAll As String
            Get
                Return ResourceManager.GetString("HideAll", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property ImportFailed As String
            Get
                Return ResourceManager.GetString("ImportFailed", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property ImportingOverwriteWarning As String
            Get
                Return ResourceManager.GetString("ImportingOverwriteWarning", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property IncorrectValues As String
            Get
                Return ResourceManager.GetString("IncorrectValues", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property InitialPoints As String
            Get
                Return ResourceManager.GetString("InitialPoints", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property InvalidDemographicName As String
            Get
                Return ResourceManager.GetString("InvalidDemographicName", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property InvalidFieldsInPList As String
            Get
                Return ResourceManager.GetString("InvalidFieldsInPList", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property InvalidFile As String
            Get
                Return ResourceManager.GetString("InvalidFile", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property InvalidInitialPoints As String
            Get
                Return ResourceManager.GetString("InvalidInitialPoints", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property InvalidSelection As String
            Get
                Return ResourceManager.GetString("InvalidSelection", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property InvalidVotingWeight As String
            Get
                Return ResourceManager.GetString("InvalidVotingWeight", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property LMSReauthenticateMessage As String
            Get
                Return ResourceManager.GetString("LMSReauthenticateMessage", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property LastName As String
            Get
                Return ResourceManager.GetString("LastName", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property LicenseStatus As String
            Get
                Return ResourceManager.GetString("LicenseStatus", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property ListSeperator As String
            Get
                Return ResourceManager.GetString("ListSeperator", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property LockWarningToolTip As String
            Get
                Return ResourceManager.GetString("LockWarningToolTip", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property NameInvalid As String
            Get
                Return ResourceManager.GetString("NameInvalid", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property NameIsRequired As String
            Get
                Return ResourceManager.GetString("NameIsRequired", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property NoCoursesAvailable As String
            Get
                Return ResourceManager.GetString("NoCoursesAvailable", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property NoDeviceID As String
            Get
                Return ResourceManager.GetString("NoDeviceID", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property NoPrinters As String
            Get
                Return ResourceManager.GetString("NoPrinters", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property NonDemographicHeaderMessage As String
            Get
                Return ResourceManager.GetString("NonDemographicHeaderMessage", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property OptionExists As String
            Get
                Return ResourceManager.GetString("OptionExists", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property OutOf As String
            Get
                Return ResourceManager.GetString("OutOf", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property PListNameExists As String
            Get
                Return ResourceManager.GetString("PListNameExists", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property PListTemplate As String
            Get
                Return ResourceManager.GetString("PListTemplate", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property ParticipantList As String
            Get
                Return ResourceManager.GetString("ParticipantList", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property ParticipantListFile As String
            Get
                Return ResourceManager.GetString("ParticipantListFile", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property PrintLayoutLandscape As String
            Get
                Return ResourceManager.GetString("PrintLayoutLandscape", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property PrintLayoutPortrait As String
            Get
                Return ResourceManager.GetString("PrintLayoutPortrait", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property PrintedX As String
            Get
                Return ResourceManager.GetString("PrintedX", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property RenameHeader As String
            Get
                Return ResourceManager.GetString("RenameHeader", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property ReservedColumnName As String
            Get
                Return ResourceManager.GetString("ReservedColumnName", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property ReserverdNameTitle As String
            Get
                Return ResourceManager.GetString("ReserverdNameTitle", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property SaveChanges As String
            Get
                Return ResourceManager.GetString("SaveChanges", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property SaveChangesClosePrompt As String
            Get
                Return ResourceManager.GetString("SaveChangesClosePrompt", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property SaveChangesPrompt As String
            Get
                Return ResourceManager.GetString("SaveChangesPrompt", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property SavePListChangesPrompt As String
            Get
                Return ResourceManager.GetString("SavePListChangesPrompt", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property ShowAll As String
            Get
                Return ResourceManager.GetString("ShowAll", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property SyncingCourses As String
            Get
                Return ResourceManager.GetString("SyncingCourses", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property TeamDescriptor As String
            Get
                Return ResourceManager.GetString("TeamDescriptor", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property TooManyDeviceIDs As String
            Get
                Return ResourceManager.GetString("TooManyDeviceIDs", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property TooManyIDs As String
            Get
                Return ResourceManager.GetString("TooManyIDs", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property TurningWebCourseDownloadInstructionsPart1 As String
            Get
                Return ResourceManager.GetString("TurningWebCourseDownloadInstructionsPart1", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property UnabledToSavePList As String
            Get
                Return ResourceManager.GetString("UnabledToSavePList", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property UnnamedColumn As String
            Get
                Return ResourceManager.GetString("UnnamedColumn", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property UnsavedChanges As String
            Get
                Return ResourceManager.GetString("UnsavedChanges", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property UpdatingSessions As String
            Get
                Return ResourceManager.GetString("UpdatingSessions", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property UserIds As String
            Get
                Return ResourceManager.GetString("UserIds", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property VotingWeight As String
            Get
                Return ResourceManager.GetString("VotingWeight", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property Warning As String
            Get
                Return ResourceManager.GetString("Warning", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property XandYcannotBeSameField As String
            Get
                Return ResourceManager.GetString("XandYcannotBeSameField", Culture)
            End Get
        End Property
    End Class
End Namespace
