Namespace My.Resources

	'''<summary>
	'''  A strongly-typed resource class, for looking up localized strings, etc.
	'''</summary>
	<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"), _
	 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
	Public Class Localization

		Private Shared resourceMan As Global.System.Resources.ResourceManager

		Private Shared resourceCulture As Global.System.Globalization.CultureInfo

		Friend Sub New()
			MyBase.New()
		End Sub

		'''<summary>
		'''  Returns the cached ResourceManager instance used by this class.
		'''</summary>
		<Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
		Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
			Get
				If Object.ReferenceEquals(resourceMan, Nothing) Then
					Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TurningPoint.Localization", GetType(Localization).Assembly)
					resourceMan = temp
				End If
				Return resourceMan
			End Get
		End Property

		'''<summary>
		'''  Overrides the current thread's CurrentUICulture property for all
		'''  resource lookups using this strongly typed resource class.
		'''</summary>
		<Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
		Public Shared Property Culture() As Global.System.Globalization.CultureInfo
			Get
				Return resourceCulture
			End Get
			Set
				resourceCulture = value
			End Set
		End Property

		Public Shared ReadOnly Property _000Percent() As String
			Get
				Return ResourceManager.GetString("000Percent", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property _00Percent() As String
			Get
				Return ResourceManager.GetString("00Percent", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property _0Percent() As String
			Get
				Return ResourceManager.GetString("0Percent", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property _Auto() As String
			Get
				Return ResourceManager.GetString("Auto", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property _Continue() As String
			Get
				Return ResourceManager.GetString("Continue", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property _Date() As String
			Get
				Return ResourceManager.GetString("Date", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property _Delete() As String
			Get
				Return ResourceManager.GetString("_Delete", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AboutX() As String
			Get
				Return ResourceManager.GetString("AboutX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Accept() As String
			Get
				Return ResourceManager.GetString("Accept", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AccountCreated() As String
			Get
				Return ResourceManager.GetString("AccountCreated", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AccountLinked() As String
			Get
				Return ResourceManager.GetString("AccountLinked", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ActionDescription() As String
			Get
				Return ResourceManager.GetString("ActionDescription", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Add() As String
			Get
				Return ResourceManager.GetString("Add", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Added() As String
			Get
				Return ResourceManager.GetString("Added", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AddedToFolderX() As String
			Get
				Return ResourceManager.GetString("AddedToFolderX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AddedToNewY() As String
			Get
				Return ResourceManager.GetString("AddedToNewY", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AddedToY() As String
			Get
				Return ResourceManager.GetString("AddedToY", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AddMergedPrompt() As String
			Get
				Return ResourceManager.GetString("AddMergedPrompt", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AddNewAnswerText() As String
			Get
				Return ResourceManager.GetString("AddNewAnswerText", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AddNewMatchText() As String
			Get
				Return ResourceManager.GetString("AddNewMatchText", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AddQuestionInformation() As String
			Get
				Return ResourceManager.GetString("AddQuestionInformation", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AddRandom() As String
			Get
				Return ResourceManager.GetString("AddRandom", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AddRandomAddAll() As String
			Get
				Return ResourceManager.GetString("AddRandomAddAll", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AddRationale() As String
			Get
				Return ResourceManager.GetString("AddRationale", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AddSessionPrompt() As String
			Get
				Return ResourceManager.GetString("AddSessionPrompt", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AddVersion() As String
			Get
				Return ResourceManager.GetString("AddVersion", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AddWhileView() As String
			Get
				Return ResourceManager.GetString("AddWhileView", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AdjustableCountdown() As String
			Get
				Return ResourceManager.GetString("AdjustableCountdown", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AfterPolling() As String
			Get
				Return ResourceManager.GetString("AfterPolling", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AllParticipants() As String
			Get
				Return ResourceManager.GetString("AllParticipants", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AllPictures() As String
			Get
				Return ResourceManager.GetString("AllPictures", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AllQuestions() As String
			Get
				Return ResourceManager.GetString("AllQuestions", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AllTypes() As String
			Get
				Return ResourceManager.GetString("AllTypes", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AllVersions() As String
			Get
				Return ResourceManager.GetString("AllVersions", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AlwaysPrompt() As String
			Get
				Return ResourceManager.GetString("AlwaysPrompt", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AnalyticsMessage() As String
			Get
				Return ResourceManager.GetString("AnalyticsMessage", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AnswerNow() As String
			Get
				Return ResourceManager.GetString("AnswerNow", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AnswersWillVary() As String
			Get
				Return ResourceManager.GetString("AnswersWillVary", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AnswerText() As String
			Get
				Return ResourceManager.GetString("AnswerText", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AnywhereDescription() As String
			Get
				Return ResourceManager.GetString("AnywhereDescription", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AnywherePolling() As String
			Get
				Return ResourceManager.GetString("AnywherePolling", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ApplyAll() As String
			Get
				Return ResourceManager.GetString("ApplyAll", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AssessmentDownloadFailed() As String
			Get
				Return ResourceManager.GetString("AssessmentDownloadFailed", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AssignDeviceID() As String
			Get
				Return ResourceManager.GetString("AssignDeviceID", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AssignDeviceIDPrompt() As String
			Get
				Return ResourceManager.GetString("AssignDeviceIDPrompt", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AuthenticationError() As String
			Get
				Return ResourceManager.GetString("AuthenticationError", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AuthenticationFailed() As String
			Get
				Return ResourceManager.GetString("AuthenticationFailed", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AuthenticationHttpError() As String
			Get
				Return ResourceManager.GetString("AuthenticationHttpError", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AutoDetect() As String
			Get
				Return ResourceManager.GetString("AutoDetect", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AutoRetrySave() As String
			Get
				Return ResourceManager.GetString("AutoRetrySave", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AutoSignInHello() As String
			Get
				Return ResourceManager.GetString("AutoSignInHello", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AutoSignInSignOut() As String
			Get
				Return ResourceManager.GetString("AutoSignInSignOut", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Available() As String
			Get
				Return ResourceManager.GetString("Available", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AvaliableContent() As String
			Get
				Return ResourceManager.GetString("AvaliableContent", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property AverageScoreX() As String
			Get
				Return ResourceManager.GetString("AverageScoreX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property BarChart2D() As String
			Get
				Return ResourceManager.GetString("BarChart2D", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property BarChart3d() As String
			Get
				Return ResourceManager.GetString("BarChart3d", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property BetaExpiredMessage() As String
			Get
				Return ResourceManager.GetString("BetaExpiredMessage", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property BetaToolTip() As String
			Get
				Return ResourceManager.GetString("BetaToolTip", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property BetaToolTipDateFormat() As String
			Get
				Return ResourceManager.GetString("BetaToolTipDateFormat", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property BracketedNone() As String
			Get
				Return ResourceManager.GetString("BracketedNone", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Bullets() As String
			Get
				Return ResourceManager.GetString("Bullets", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Cancel() As String
			Get
				Return ResourceManager.GetString("Cancel", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Canceled() As String
			Get
				Return ResourceManager.GetString("Canceled", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Cancelling() As String
			Get
				Return ResourceManager.GetString("Cancelling", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CannotConnectToServer() As String
			Get
				Return ResourceManager.GetString("CannotConnectToServer", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CannotFindPowerPointPrompt() As String
			Get
				Return ResourceManager.GetString("CannotFindPowerPointPrompt", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CannotInitializeWarning() As String
			Get
				Return ResourceManager.GetString("CannotInitializeWarning", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CannotLoadRegionsErrorMessage() As String
			Get
				Return ResourceManager.GetString("CannotLoadRegionsErrorMessage", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CannotOpenWhilePolling() As String
			Get
				Return ResourceManager.GetString("CannotOpenWhilePolling", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CannotReadRepositoryData() As String
			Get
				Return ResourceManager.GetString("CannotReadRepositoryData", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Categories() As String
			Get
				Return ResourceManager.GetString("Categories", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ChangePassword() As String
			Get
				Return ResourceManager.GetString("ChangePassword", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ChannelHighWarning() As String
			Get
				Return ResourceManager.GetString("ChannelHighWarning", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ChartForX() As String
			Get
				Return ResourceManager.GetString("ChartForX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Checking_Name_X_of_Y() As String
			Get
				Return ResourceManager.GetString("Checking_Name_X_of_Y", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CheckingUpdates() As String
			Get
				Return ResourceManager.GetString("CheckingUpdates", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property chkSelectTurningPointTabToolTip() As String
			Get
				Return ResourceManager.GetString("chkSelectTurningPointTabToolTip", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ChooseExportDirectory() As String
			Get
				Return ResourceManager.GetString("ChooseExportDirectory", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ChooseParticipant() As String
			Get
				Return ResourceManager.GetString("ChooseParticipant", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CleaningRTFError() As String
			Get
				Return ResourceManager.GetString("CleaningRTFError", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ClickToConnect() As String
			Get
				Return ResourceManager.GetString("ClickToConnect", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ClockCountdown() As String
			Get
				Return ResourceManager.GetString("ClockCountdown", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Close() As String
			Get
				Return ResourceManager.GetString("Close", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CloseOpenParticipantLists() As String
			Get
				Return ResourceManager.GetString("CloseOpenParticipantLists", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CloseOpenQuestionLists() As String
			Get
				Return ResourceManager.GetString("CloseOpenQuestionLists", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Closing() As String
			Get
				Return ResourceManager.GetString("Closing", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ConnectingServer() As String
			Get
				Return ResourceManager.GetString("ConnectingServer", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Connections() As String
			Get
				Return ResourceManager.GetString("Connections", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Content() As String
			Get
				Return ResourceManager.GetString("Content", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ContentHelp() As String
			Get
				Return ResourceManager.GetString("ContentHelp", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ContentNotFound() As String
			Get
				Return ResourceManager.GetString("ContentNotFound", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ContentOverSelfPacedLimits() As String
			Get
				Return ResourceManager.GetString("ContentOverSelfPacedLimits", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ContinueToSelfPaced() As String
			Get
				Return ResourceManager.GetString("ContinueToSelfPaced", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ConversionFailed() As String
			Get
				Return ResourceManager.GetString("ConversionFailed", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ConversionFailedSpecific() As String
			Get
				Return ResourceManager.GetString("ConversionFailedSpecific", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ConvertedToXAddedToFolderY() As String
			Get
				Return ResourceManager.GetString("ConvertedToXAddedToFolderY", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ConvertedX() As String
			Get
				Return ResourceManager.GetString("ConvertedX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ConvertedXAddedToY() As String
			Get
				Return ResourceManager.GetString("ConvertedXAddedToY", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Converting() As String
			Get
				Return ResourceManager.GetString("Converting", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Converting_Name_X_of_Y() As String
			Get
				Return ResourceManager.GetString("Converting_Name_X_of_Y", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ConvertInternetRequired() As String
			Get
				Return ResourceManager.GetString("ConvertInternetRequired", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CopyandAddPrompt() As String
			Get
				Return ResourceManager.GetString("CopyandAddPrompt", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CopyandImportPrompt() As String
			Get
				Return ResourceManager.GetString("CopyandImportPrompt", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CopyrightNotice() As String
			Get
				Return ResourceManager.GetString("CopyrightNotice", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CorrectAnswers() As String
			Get
				Return ResourceManager.GetString("CorrectAnswers", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CorrectScheme() As String
			Get
				Return ResourceManager.GetString("CorrectScheme", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CourseStats() As String
			Get
				Return ResourceManager.GetString("CourseStats", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CreatedX() As String
			Get
				Return ResourceManager.GetString("CreatedX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CreateList() As String
			Get
				Return ResourceManager.GetString("CreateList", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CreatePList() As String
			Get
				Return ResourceManager.GetString("CreatePList", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CSVExportDeviceIDHeader() As String
			Get
				Return ResourceManager.GetString("CSVExportDeviceIDHeader", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CSVExportEmail() As String
			Get
				Return ResourceManager.GetString("CSVExportEmail", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CSVExportFirstName() As String
			Get
				Return ResourceManager.GetString("CSVExportFirstName", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CSVExportLastName() As String
			Get
				Return ResourceManager.GetString("CSVExportLastName", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CSVExportLmsId() As String
			Get
				Return ResourceManager.GetString("CSVExportLmsId", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CSVExportUserID() As String
			Get
				Return ResourceManager.GetString("CSVExportUserID", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CSVFiles() As String
			Get
				Return ResourceManager.GetString("CSVFiles", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Cumulative() As String
			Get
				Return ResourceManager.GetString("Cumulative", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property CurrentVersionX() As String
			Get
				Return ResourceManager.GetString("CurrentVersionX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DateCreatedX() As String
			Get
				Return ResourceManager.GetString("DateCreatedX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DecrptionFailedStatus() As String
			Get
				Return ResourceManager.GetString("DecrptionFailedStatus", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DefaultAnswerText() As String
			Get
				Return ResourceManager.GetString("DefaultAnswerText", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DefaultMatchText() As String
			Get
				Return ResourceManager.GetString("DefaultMatchText", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DefaultNarrativeText() As String
			Get
				Return ResourceManager.GetString("DefaultNarrativeText", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DefaultPListName() As String
			Get
				Return ResourceManager.GetString("DefaultPListName", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DefaultRationaleText() As String
			Get
				Return ResourceManager.GetString("DefaultRationaleText", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DefinedScheme() As String
			Get
				Return ResourceManager.GetString("DefinedScheme", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeleteAllRemoved() As String
			Get
				Return ResourceManager.GetString("DeleteAllRemoved", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeleteAllRemovedWarning() As String
			Get
				Return ResourceManager.GetString("DeleteAllRemovedWarning", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeleteFolder() As String
			Get
				Return ResourceManager.GetString("DeleteFolder", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeleteManualConfirm() As String
			Get
				Return ResourceManager.GetString("DeleteManualConfirm", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeleteParticipant() As String
			Get
				Return ResourceManager.GetString("DeleteParticipant", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeletePresentation() As String
			Get
				Return ResourceManager.GetString("DeletePresentation", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeleteQuestionList() As String
			Get
				Return ResourceManager.GetString("DeleteQuestionList", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeleteRemovedWarning() As String
			Get
				Return ResourceManager.GetString("DeleteRemovedWarning", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeleteSession() As String
			Get
				Return ResourceManager.GetString("DeleteSession", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeleteSessions() As String
			Get
				Return ResourceManager.GetString("DeleteSessions", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeleteVersion() As String
			Get
				Return ResourceManager.GetString("DeleteVersion", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeleteVersion_UniqueQuestions_Confirm() As String
			Get
				Return ResourceManager.GetString("DeleteVersion_UniqueQuestions_Confirm", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeleteVersionConfirmation() As String
			Get
				Return ResourceManager.GetString("DeleteVersionConfirmation", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeletingSessions() As String
			Get
				Return ResourceManager.GetString("DeletingSessions", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeselectAll() As String
			Get
				Return ResourceManager.GetString("DeselectAll", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Details() As String
			Get
				Return ResourceManager.GetString("Details", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeviceAssignmentSuccess() As String
			Get
				Return ResourceManager.GetString("DeviceAssignmentSuccess", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeviceID() As String
			Get
				Return ResourceManager.GetString("DeviceID", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeviceIdAlreadyAssigned() As String
			Get
				Return ResourceManager.GetString("DeviceIdAlreadyAssigned", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeviceIdInUse() As String
			Get
				Return ResourceManager.GetString("DeviceIdInUse", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeviceIDRegistered() As String
			Get
				Return ResourceManager.GetString("DeviceIDRegistered", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeviceIDX() As String
			Get
				Return ResourceManager.GetString("DeviceIDX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeviceIDXNotAdded() As String
			Get
				Return ResourceManager.GetString("DeviceIDXNotAdded", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeviceRegisteredToX() As String
			Get
				Return ResourceManager.GetString("DeviceRegisteredToX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Devices() As String
			Get
				Return ResourceManager.GetString("Devices", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeviceWasNotUsedInSession() As String
			Get
				Return ResourceManager.GetString("DeviceWasNotUsedInSession", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DeviceWasUsedByX() As String
			Get
				Return ResourceManager.GetString("DeviceWasUsedByX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Difficulty() As String
			Get
				Return ResourceManager.GetString("Difficulty", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DirectoryDNE() As String
			Get
				Return ResourceManager.GetString("DirectoryDNE", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DiscardChanges() As String
			Get
				Return ResourceManager.GetString("DiscardChanges", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DiskRemovalMessage() As String
			Get
				Return ResourceManager.GetString("DiskRemovalMessage", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DistributedPieChart() As String
			Get
				Return ResourceManager.GetString("DistributedPieChart", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DoughnutChart() As String
			Get
				Return ResourceManager.GetString("DoughnutChart", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Downloading() As String
			Get
				Return ResourceManager.GetString("Downloading", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DownloadingAssessment() As String
			Get
				Return ResourceManager.GetString("DownloadingAssessment", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DownloadingUpdate() As String
			Get
				Return ResourceManager.GetString("DownloadingUpdate", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DuplicateNarrativeTitle() As String
			Get
				Return ResourceManager.GetString("DuplicateNarrativeTitle", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property DuringPolling() As String
			Get
				Return ResourceManager.GetString("DuringPolling", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property EditPresentation() As String
			Get
				Return ResourceManager.GetString("EditPresentation", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property EditQuestionList() As String
			Get
				Return ResourceManager.GetString("EditQuestionList", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property EditSession() As String
			Get
				Return ResourceManager.GetString("EditSession", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property EditShortcut() As String
			Get
				Return ResourceManager.GetString("EditShortcut", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property EditVersionX() As String
			Get
				Return ResourceManager.GetString("EditVersionX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property EditWindowOpen() As String
			Get
				Return ResourceManager.GetString("EditWindowOpen", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property EmptyEVCQuestionListWarning() As String
			Get
				Return ResourceManager.GetString("EmptyEVCQuestionListWarning", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property EnterExtractPath() As String
			Get
				Return ResourceManager.GetString("EnterExtractPath", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property EnterQuestionText() As String
			Get
				Return ResourceManager.GetString("EnterQuestionText", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property EquationEditorSwitchMessage() As String
			Get
				Return ResourceManager.GetString("EquationEditorSwitchMessage", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ErrorExportingParticipants() As String
			Get
				Return ResourceManager.GetString("ErrorExportingParticipants", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ErrorNotImported() As String
			Get
				Return ResourceManager.GetString("ErrorNotImported", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ErrorOpeningFile() As String
			Get
				Return ResourceManager.GetString("ErrorOpeningFile", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ErrorWhileExporting() As String
			Get
				Return ResourceManager.GetString("ErrorWhileExporting", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Essay() As String
			Get
				Return ResourceManager.GetString("Essay", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ExamviewVersionUnsupported() As String
			Get
				Return ResourceManager.GetString("ExamviewVersionUnsupported", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ExpectedLocationX() As String
			Get
				Return ResourceManager.GetString("ExpectedLocationX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Export() As String
			Get
				Return ResourceManager.GetString("Export", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Export_MissingParticipantData() As String
			Get
				Return ResourceManager.GetString("Export_MissingParticipantData", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Export_NoParticipants() As String
			Get
				Return ResourceManager.GetString("Export_NoParticipants", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Export_NotDatawise() As String
			Get
				Return ResourceManager.GetString("Export_NotDatawise", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Export_NoValidParticipants() As String
			Get
				Return ResourceManager.GetString("Export_NoValidParticipants", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Export_NoValidSession() As String
			Get
				Return ResourceManager.GetString("Export_NoValidSession", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ExportFailed() As String
			Get
				Return ResourceManager.GetString("ExportFailed", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ExportFailure_General() As String
			Get
				Return ResourceManager.GetString("ExportFailure_General", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ExportFailure_MissingHeader() As String
			Get
				Return ResourceManager.GetString("ExportFailure_MissingHeader", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ExportFailure_MissingSession() As String
			Get
				Return ResourceManager.GetString("ExportFailure_MissingSession", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ExportFailure_NoManual() As String
			Get
				Return ResourceManager.GetString("ExportFailure_NoManual", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ExportFailure_NoParticipants() As String
			Get
				Return ResourceManager.GetString("ExportFailure_NoParticipants", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ExportFailure_NotDatawise() As String
			Get
				Return ResourceManager.GetString("ExportFailure_NotDatawise", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ExportFailure_Unknown() As String
			Get
				Return ResourceManager.GetString("ExportFailure_Unknown", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ExportingListErrorMessage() As String
			Get
				Return ResourceManager.GetString("ExportingListErrorMessage", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ExportingSessions() As String
			Get
				Return ResourceManager.GetString("ExportingSessions", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ExportingToRTF() As String
			Get
				Return ResourceManager.GetString("ExportingToRTF", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ExportNoOKRTF() As String
			Get
				Return ResourceManager.GetString("ExportNoOKRTF", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ExportOKRTF() As String
			Get
				Return ResourceManager.GetString("ExportOKRTF", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ExportRTF() As String
			Get
				Return ResourceManager.GetString("ExportRTF", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ExportSession() As String
			Get
				Return ResourceManager.GetString("ExportSession", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ExportSessions() As String
			Get
				Return ResourceManager.GetString("ExportSessions", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ExportTPQX() As String
			Get
				Return ResourceManager.GetString("ExportTPQX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ExtractSession() As String
			Get
				Return ResourceManager.GetString("ExtractSession", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FailedExport_CheckPermissions() As String
			Get
				Return ResourceManager.GetString("FailedExport_CheckPermissions", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FailedReadX() As String
			Get
				Return ResourceManager.GetString("FailedReadX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FailedTooltip() As String
			Get
				Return ResourceManager.GetString("FailedTooltip", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FailedX() As String
			Get
				Return ResourceManager.GetString("FailedX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FalseText() As String
			Get
				Return ResourceManager.GetString("FalseText", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FileAlreadyExists() As String
			Get
				Return ResourceManager.GetString("FileAlreadyExists", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FileConversionPrompt() As String
			Get
				Return ResourceManager.GetString("FileConversionPrompt", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FileDNE() As String
			Get
				Return ResourceManager.GetString("FileDNE", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FileExceeds20MB() As String
			Get
				Return ResourceManager.GetString("FileExceeds20MB", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FileExists_OverwritePrompt() As String
			Get
				Return ResourceManager.GetString("FileExists_OverwritePrompt", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FileInUse() As String
			Get
				Return ResourceManager.GetString("FileInUse", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FileLocationX() As String
			Get
				Return ResourceManager.GetString("FileLocationX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Filename() As String
			Get
				Return ResourceManager.GetString("Filename", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FileNotFound() As String
			Get
				Return ResourceManager.GetString("FileNotFound", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FileNotFoundAtLocation() As String
			Get
				Return ResourceManager.GetString("FileNotFoundAtLocation", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FileNotSupported() As String
			Get
				Return ResourceManager.GetString("FileNotSupported", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FileXExists_Overwrite() As String
			Get
				Return ResourceManager.GetString("FileXExists_Overwrite", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FirstNameX() As String
			Get
				Return ResourceManager.GetString("FirstNameX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Folder_DeleteConfirm() As String
			Get
				Return ResourceManager.GetString("Folder_DeleteConfirm", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FolderExists() As String
			Get
				Return ResourceManager.GetString("FolderExists", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FolderExists_OverwritePrompt() As String
			Get
				Return ResourceManager.GetString("FolderExists_OverwritePrompt", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FolderName() As String
			Get
				Return ResourceManager.GetString("FolderName", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FontWarning() As String
			Get
				Return ResourceManager.GetString("FontWarning", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FromExistingQuestionList() As String
			Get
				Return ResourceManager.GetString("FromExistingQuestionList", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FromExistingQuestionListSubtext() As String
			Get
				Return ResourceManager.GetString("FromExistingQuestionListSubtext", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property FromNewListSubtext() As String
			Get
				Return ResourceManager.GetString("FromNewListSubtext", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property GemstoneCountdown() As String
			Get
				Return ResourceManager.GetString("GemstoneCountdown", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property GenericFileFilter() As String
			Get
				Return ResourceManager.GetString("GenericFileFilter", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property GenericTittleNarrative() As String
			Get
				Return ResourceManager.GetString("GenericTittleNarrative", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property GenericTittleNarrativeWithCounter() As String
			Get
				Return ResourceManager.GetString("GenericTittleNarrativeWithCounter", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Grid_NonResponse() As String
			Get
				Return ResourceManager.GetString("Grid_NonResponse", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Grid_Response() As String
			Get
				Return ResourceManager.GetString("Grid_Response", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Grid_Table() As String
			Get
				Return ResourceManager.GetString("Grid_Table", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property GridDisplayBoth() As String
			Get
				Return ResourceManager.GetString("GridDisplayBoth", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property GridDisplayDeviceId() As String
			Get
				Return ResourceManager.GetString("GridDisplayDeviceId", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property GridDisplayName() As String
			Get
				Return ResourceManager.GetString("GridDisplayName", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property HorizontalChart() As String
			Get
				Return ResourceManager.GetString("HorizontalChart", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property HotSpot() As String
			Get
				Return ResourceManager.GetString("HotSpot", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property HotSpotImageFailure_Size() As String
			Get
				Return ResourceManager.GetString("HotSpotImageFailure_Size", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property HowToBuildQuestion() As String
			Get
				Return ResourceManager.GetString("HowToBuildQuestion", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ImportComplete() As String
			Get
				Return ResourceManager.GetString("ImportComplete", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ImportFailed() As String
			Get
				Return ResourceManager.GetString("ImportFailed", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ImportingContent() As String
			Get
				Return ResourceManager.GetString("ImportingContent", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ImportingQuestions() As String
			Get
				Return ResourceManager.GetString("ImportingQuestions", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ImportingSessions() As String
			Get
				Return ResourceManager.GetString("ImportingSessions", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ImportSummary() As String
			Get
				Return ResourceManager.GetString("ImportSummary", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property InprogressTooltip() As String
			Get
				Return ResourceManager.GetString("InprogressTooltip", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property InprogressX() As String
			Get
				Return ResourceManager.GetString("InprogressX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property InstallerString() As String
			Get
				Return ResourceManager.GetString("InstallerString", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property InvalidContentFile() As String
			Get
				Return ResourceManager.GetString("InvalidContentFile", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property InvalidEntry() As String
			Get
				Return ResourceManager.GetString("InvalidEntry", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property InvalidQTIFile() As String
			Get
				Return ResourceManager.GetString("InvalidQTIFile", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property InvalidShortcutKey() As String
			Get
				Return ResourceManager.GetString("InvalidShortcutKey", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property IR() As String
			Get
				Return ResourceManager.GetString("IR", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property IRReceiverFound() As String
			Get
				Return ResourceManager.GetString("IRReceiverFound", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property JavaFileNotLocated() As String
			Get
				Return ResourceManager.GetString("JavaFileNotLocated", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Keywords() As String
			Get
				Return ResourceManager.GetString("Keywords", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LanguageRestartMessage() As String
			Get
				Return ResourceManager.GetString("LanguageRestartMessage", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LanguageX() As String
			Get
				Return ResourceManager.GetString("LanguageX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LastLmsUpdate() As String
			Get
				Return ResourceManager.GetString("LastLmsUpdate", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LastNameX() As String
			Get
				Return ResourceManager.GetString("LastNameX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LastUpdatedX() As String
			Get
				Return ResourceManager.GetString("LastUpdatedX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LaunchErrorCannotCreate() As String
			Get
				Return ResourceManager.GetString("LaunchErrorCannotCreate", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LearningObjective() As String
			Get
				Return ResourceManager.GetString("LearningObjective", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LearningObjectives() As String
			Get
				Return ResourceManager.GetString("LearningObjectives", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LeaveFiles() As String
			Get
				Return ResourceManager.GetString("LeaveFiles", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LetterCountdown() As String
			Get
				Return ResourceManager.GetString("LetterCountdown", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LicensedReceiverWarning() As String
			Get
				Return ResourceManager.GetString("LicensedReceiverWarning", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LicenseExpired() As String
			Get
				Return ResourceManager.GetString("LicenseExpired", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LicenseExpiredTitle() As String
			Get
				Return ResourceManager.GetString("LicenseExpiredTitle", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LicenseExpiredWarning() As String
			Get
				Return ResourceManager.GetString("LicenseExpiredWarning", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LicenseExpiringTitle() As String
			Get
				Return ResourceManager.GetString("LicenseExpiringTitle", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LicenseExpiringWarning() As String
			Get
				Return ResourceManager.GetString("LicenseExpiringWarning", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LimitMCAnswers() As String
			Get
				Return ResourceManager.GetString("LimitMCAnswers", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LimitNumberQuestions() As String
			Get
				Return ResourceManager.GetString("LimitNumberQuestions", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LMSReauthenticationPrompt() As String
			Get
				Return ResourceManager.GetString("LMSReauthenticationPrompt", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LoadingNarratives() As String
			Get
				Return ResourceManager.GetString("LoadingNarratives", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LoadingRegions() As String
			Get
				Return ResourceManager.GetString("LoadingRegions", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LoadingResults() As String
			Get
				Return ResourceManager.GetString("LoadingResults", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LoadingSessions() As String
			Get
				Return ResourceManager.GetString("LoadingSessions", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LoadingStandards() As String
			Get
				Return ResourceManager.GetString("LoadingStandards", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LoadingTurningPoint() As String
			Get
				Return ResourceManager.GetString("LoadingTurningPoint", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LocalAuthenticationFailed() As String
			Get
				Return ResourceManager.GetString("LocalAuthenticationFailed", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LocalLoginAlert() As String
			Get
				Return ResourceManager.GetString("LocalLoginAlert", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LocalStandards() As String
			Get
				Return ResourceManager.GetString("LocalStandards", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LockReceiverChannels() As String
			Get
				Return ResourceManager.GetString("LockReceiverChannels", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LoginLeftTextLogo() As String
			Get
				Return ResourceManager.GetString("LoginLeftTextLogo", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LoginRightTextLogo() As String
			Get
				Return ResourceManager.GetString("LoginRightTextLogo", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property LoginVersion() As String
			Get
				Return ResourceManager.GetString("LoginVersion", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property M2M() As String
			Get
				Return ResourceManager.GetString("M2M", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MakeAnonymous() As String
			Get
				Return ResourceManager.GetString("MakeAnonymous", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ManagementHelp() As String
			Get
				Return ResourceManager.GetString("ManagementHelp", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Manual() As String
			Get
				Return ResourceManager.GetString("Manual", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MarkCorrectAW() As String
			Get
				Return ResourceManager.GetString("MarkCorrectAW", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MasterVersion() As String
			Get
				Return ResourceManager.GetString("MasterVersion", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Matching() As String
			Get
				Return ResourceManager.GetString("Matching", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MaxColon() As String
			Get
				Return ResourceManager.GetString("MaxColon", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MaxiumumPointsX() As String
			Get
				Return ResourceManager.GetString("MaxiumumPointsX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MergeDataPromptMessage() As String
			Get
				Return ResourceManager.GetString("MergeDataPromptMessage", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MergeDataPromptTitle() As String
			Get
				Return ResourceManager.GetString("MergeDataPromptTitle", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MergeDeviceInfo() As String
			Get
				Return ResourceManager.GetString("MergeDeviceInfo", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MergedSessionFileName() As String
			Get
				Return ResourceManager.GetString("MergedSessionFileName", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MergeFailed_SessionXMissing() As String
			Get
				Return ResourceManager.GetString("MergeFailed_SessionXMissing", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MergeParticipantInfo() As String
			Get
				Return ResourceManager.GetString("MergeParticipantInfo", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Merging() As String
			Get
				Return ResourceManager.GetString("Merging", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MinColon() As String
			Get
				Return ResourceManager.GetString("MinColon", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Miscellaneous() As String
			Get
				Return ResourceManager.GetString("Miscellaneous", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MissingQuestionListOrReceiver() As String
			Get
				Return ResourceManager.GetString("MissingQuestionListOrReceiver", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MissingUpdateClient() As String
			Get
				Return ResourceManager.GetString("MissingUpdateClient", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property mnuAdd_Header() As String
			Get
				Return ResourceManager.GetString("mnuAdd_Header", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property mnuCollapse_Header() As String
			Get
				Return ResourceManager.GetString("mnuCollapse_Header", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property mnuCreateArchive_Header() As String
			Get
				Return ResourceManager.GetString("mnuCreateArchive_Header", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property mnuDelete_Header() As String
			Get
				Return ResourceManager.GetString("mnuDelete_Header", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property mnuDeleteCourse_Header() As String
			Get
				Return ResourceManager.GetString("mnuDeleteCourse_Header", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property mnuDuplicate_Header() As String
			Get
				Return ResourceManager.GetString("mnuDuplicate_Header", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property mnuEdit_Header() As String
			Get
				Return ResourceManager.GetString("mnuEdit_Header", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property mnuExpand_Header() As String
			Get
				Return ResourceManager.GetString("mnuExpand_Header", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property mnuExport_Header() As String
			Get
				Return ResourceManager.GetString("mnuExport_Header", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property mnuExtract_Header() As String
			Get
				Return ResourceManager.GetString("mnuExtract_Header", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property mnuMove_Header() As String
			Get
				Return ResourceManager.GetString("mnuMove_Header", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property mnuPaste_Header() As String
			Get
				Return ResourceManager.GetString("mnuPaste_Header", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property mnuRename_Header() As String
			Get
				Return ResourceManager.GetString("mnuRename_Header", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ModifiedX() As String
			Get
				Return ResourceManager.GetString("ModifiedX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MoreOptions() As String
			Get
				Return ResourceManager.GetString("MoreOptions", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MoveError() As String
			Get
				Return ResourceManager.GetString("MoveError", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MoveFilesToDirectory() As String
			Get
				Return ResourceManager.GetString("MoveFilesToDirectory", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MoveSession() As String
			Get
				Return ResourceManager.GetString("MoveSession", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MoveSessions() As String
			Get
				Return ResourceManager.GetString("MoveSessions", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MoveToAnonymous() As String
			Get
				Return ResourceManager.GetString("MoveToAnonymous", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MoveToAnonymousWarning() As String
			Get
				Return ResourceManager.GetString("MoveToAnonymousWarning", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MsgBoxQuestionInformation() As String
			Get
				Return ResourceManager.GetString("MsgBoxQuestionInformation", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MsgBoxWizard() As String
			Get
				Return ResourceManager.GetString("MsgBoxWizard", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MultiResponse() As String
			Get
				Return ResourceManager.GetString("MultiResponse", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property MustLoginToUpdate() As String
			Get
				Return ResourceManager.GetString("MustLoginToUpdate", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NA() As String
			Get
				Return ResourceManager.GetString("NA", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Name() As String
			Get
				Return ResourceManager.GetString("Name", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NameAlreadyInUse() As String
			Get
				Return ResourceManager.GetString("NameAlreadyInUse", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NameAsteriskText() As String
			Get
				Return ResourceManager.GetString("NameAsteriskText", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NameBlank() As String
			Get
				Return ResourceManager.GetString("NameBlank", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NameColon() As String
			Get
				Return ResourceManager.GetString("NameColon", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NameDisplay_FN_LN() As String
			Get
				Return ResourceManager.GetString("NameDisplay_FN_LN", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NameDisplay_LN_FN() As String
			Get
				Return ResourceManager.GetString("NameDisplay_LN_FN", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NameQuestionList() As String
			Get
				Return ResourceManager.GetString("NameQuestionList", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NameRequired() As String
			Get
				Return ResourceManager.GetString("NameRequired", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NarrativeCancel() As String
			Get
				Return ResourceManager.GetString("NarrativeCancel", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Narratives() As String
			Get
				Return ResourceManager.GetString("Narratives", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NationalStandards() As String
			Get
				Return ResourceManager.GetString("NationalStandards", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NewFolder() As String
			Get
				Return ResourceManager.GetString("NewFolder", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NewList() As String
			Get
				Return ResourceManager.GetString("NewList", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NewVersionX() As String
			Get
				Return ResourceManager.GetString("NewVersionX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NoAnswer() As String
			Get
				Return ResourceManager.GetString("NoAnswer", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NoCorrect() As String
			Get
				Return ResourceManager.GetString("NoCorrect", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NoMatches() As String
			Get
				Return ResourceManager.GetString("NoMatches", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NoMatchesWarning() As String
			Get
				Return ResourceManager.GetString("NoMatchesWarning", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property None() As String
			Get
				Return ResourceManager.GetString("None", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NoQuestion() As String
			Get
				Return ResourceManager.GetString("NoQuestion", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NoQuestionsSelectedForImport() As String
			Get
				Return ResourceManager.GetString("NoQuestionsSelectedForImport", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NoQuestionsToPoll() As String
			Get
				Return ResourceManager.GetString("NoQuestionsToPoll", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NoReceiver() As String
			Get
				Return ResourceManager.GetString("NoReceiver", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NoSessionsFound() As String
			Get
				Return ResourceManager.GetString("NoSessionsFound", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NoStandadardsHere() As String
			Get
				Return ResourceManager.GetString("NoStandadardsHere", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NoStoreFound() As String
			Get
				Return ResourceManager.GetString("NoStoreFound", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NoSupportedQuestions() As String
			Get
				Return ResourceManager.GetString("NoSupportedQuestions", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Notes() As String
			Get
				Return ResourceManager.GetString("Notes", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NotLicensedWarning() As String
			Get
				Return ResourceManager.GetString("NotLicensedWarning", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NotValidSelfPaced() As String
			Get
				Return ResourceManager.GetString("NotValidSelfPaced", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NoUpdates() As String
			Get
				Return ResourceManager.GetString("NoUpdates", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NoValidQuestions() As String
			Get
				Return ResourceManager.GetString("NoValidQuestions", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NumColumnsX() As String
			Get
				Return ResourceManager.GetString("NumColumnsX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Numeric() As String
			Get
				Return ResourceManager.GetString("Numeric", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NumParticipantsX() As String
			Get
				Return ResourceManager.GetString("NumParticipantsX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NumQuestionsX() As String
			Get
				Return ResourceManager.GetString("NumQuestionsX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property NumRespondersX() As String
			Get
				Return ResourceManager.GetString("NumRespondersX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OccuredAt() As String
			Get
				Return ResourceManager.GetString("OccuredAt", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Off() As String
			Get
				Return ResourceManager.GetString("Off", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OfflineLicenseExpired() As String
			Get
				Return ResourceManager.GetString("OfflineLicenseExpired", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OfflinePasswordError() As String
			Get
				Return ResourceManager.GetString("OfflinePasswordError", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OfflinePasswordInstructions() As String
			Get
				Return ResourceManager.GetString("OfflinePasswordInstructions", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OfflinePasswordReminder() As String
			Get
				Return ResourceManager.GetString("OfflinePasswordReminder", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OfflinePasswordRequirements() As String
			Get
				Return ResourceManager.GetString("OfflinePasswordRequirements", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OfflineReceiverExpirationWarning() As String
			Get
				Return ResourceManager.GetString("OfflineReceiverExpirationWarning", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OfflineReceiverUpdate_Expired() As String
			Get
				Return ResourceManager.GetString("OfflineReceiverUpdate_Expired", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OfflineReceiverUpdate_Failed() As String
			Get
				Return ResourceManager.GetString("OfflineReceiverUpdate_Failed", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OfflineReceiverUpdate_Success() As String
			Get
				Return ResourceManager.GetString("OfflineReceiverUpdate_Success", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OfflineReceiverUpdate_WillExpire() As String
			Get
				Return ResourceManager.GetString("OfflineReceiverUpdate_WillExpire", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OfflineReceiverUpdateError_InvalidCode() As String
			Get
				Return ResourceManager.GetString("OfflineReceiverUpdateError_InvalidCode", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OfflineReceiverUpdateError_WrongReceiver() As String
			Get
				Return ResourceManager.GetString("OfflineReceiverUpdateError_WrongReceiver", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OfflineReceiverUpdateInstructions() As String
			Get
				Return ResourceManager.GetString("OfflineReceiverUpdateInstructions", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OfflineReceiverUpdateWarning_MultipleReceivers() As String
			Get
				Return ResourceManager.GetString("OfflineReceiverUpdateWarning_MultipleReceivers", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OfflineReceiverUpdateWarning_NoReceiver() As String
			Get
				Return ResourceManager.GetString("OfflineReceiverUpdateWarning_NoReceiver", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OffsetChart() As String
			Get
				Return ResourceManager.GetString("OffsetChart", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OK() As String
			Get
				Return ResourceManager.GetString("OK", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OneChoice() As String
			Get
				Return ResourceManager.GetString("OneChoice", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OpenFileDetected() As String
			Get
				Return ResourceManager.GetString("OpenFileDetected", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OpeningPowerPointPolling() As String
			Get
				Return ResourceManager.GetString("OpeningPowerPointPolling", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OtherStandards() As String
			Get
				Return ResourceManager.GetString("OtherStandards", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OutputDirectoryDNE() As String
			Get
				Return ResourceManager.GetString("OutputDirectoryDNE", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Overview() As String
			Get
				Return ResourceManager.GetString("Overview", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property OwnerText() As String
			Get
				Return ResourceManager.GetString("OwnerText", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PartialSuccessTooltip() As String
			Get
				Return ResourceManager.GetString("PartialSuccessTooltip", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PartialSuccessX() As String
			Get
				Return ResourceManager.GetString("PartialSuccessX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ParticipantList() As String
			Get
				Return ResourceManager.GetString("ParticipantList", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ParticipantListFile() As String
			Get
				Return ResourceManager.GetString("ParticipantListFile", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ParticipantLists() As String
			Get
				Return ResourceManager.GetString("ParticipantLists", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Participants() As String
			Get
				Return ResourceManager.GetString("Participants", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ParticipantSessionView() As String
			Get
				Return ResourceManager.GetString("ParticipantSessionView", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ParticipantsX() As String
			Get
				Return ResourceManager.GetString("ParticipantsX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ParticipantView() As String
			Get
				Return ResourceManager.GetString("ParticipantView", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ParticipationPoints() As String
			Get
				Return ResourceManager.GetString("ParticipationPoints", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PasswordDoesNotMeetRequirements() As String
			Get
				Return ResourceManager.GetString("PasswordDoesNotMeetRequirements", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PasswordMismatch() As String
			Get
				Return ResourceManager.GetString("PasswordMismatch", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PasswordMismatch_Title() As String
			Get
				Return ResourceManager.GetString("PasswordMismatch_Title", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PasswordPromptInstructions() As String
			Get
				Return ResourceManager.GetString("PasswordPromptInstructions", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PasswordsDoNotMatch() As String
			Get
				Return ResourceManager.GetString("PasswordsDoNotMatch", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Pending() As String
			Get
				Return ResourceManager.GetString("Pending", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Percentage() As String
			Get
				Return ResourceManager.GetString("Percentage", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PerformancePoints() As String
			Get
				Return ResourceManager.GetString("PerformancePoints", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PerformanceRangeAndUp() As String
			Get
				Return ResourceManager.GetString("PerformanceRangeAndUp", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PerformanceRangeToX() As String
			Get
				Return ResourceManager.GetString("PerformanceRangeToX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PersonalInformation() As String
			Get
				Return ResourceManager.GetString("PersonalInformation", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Pie3DChart() As String
			Get
				Return ResourceManager.GetString("Pie3DChart", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PList_CharactersNotPermitted() As String
			Get
				Return ResourceManager.GetString("PList_CharactersNotPermitted", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PList_Delete() As String
			Get
				Return ResourceManager.GetString("PList_Delete", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PList_DeleteConfirm() As String
			Get
				Return ResourceManager.GetString("PList_DeleteConfirm", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PList_MovedOrDeleted() As String
			Get
				Return ResourceManager.GetString("PList_MovedOrDeleted", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PList_SelectOne() As String
			Get
				Return ResourceManager.GetString("PList_SelectOne", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PointsX() As String
			Get
				Return ResourceManager.GetString("PointsX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Polling() As String
			Get
				Return ResourceManager.GetString("Polling", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PollingHelp() As String
			Get
				Return ResourceManager.GetString("PollingHelp", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PowerPointAlreadyOpenKillPrompt() As String
			Get
				Return ResourceManager.GetString("PowerPointAlreadyOpenKillPrompt", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PowerPointAlreadyOpenPrompt() As String
			Get
				Return ResourceManager.GetString("PowerPointAlreadyOpenPrompt", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PowerPointPolling() As String
			Get
				Return ResourceManager.GetString("PowerPointPolling", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PowerPointPresentationsRequirePowerPoint() As String
			Get
				Return ResourceManager.GetString("PowerPointPresentationsRequirePowerPoint", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PowerPointRequired() As String
			Get
				Return ResourceManager.GetString("PowerPointRequired", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PowerPointRetrySave() As String
			Get
				Return ResourceManager.GetString("PowerPointRetrySave", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PowerPointScheme() As String
			Get
				Return ResourceManager.GetString("PowerPointScheme", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Presentation_DeleteConfirm() As String
			Get
				Return ResourceManager.GetString("Presentation_DeleteConfirm", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PresentationOverview() As String
			Get
				Return ResourceManager.GetString("PresentationOverview", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PriorityRanking() As String
			Get
				Return ResourceManager.GetString("PriorityRanking", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PromptBevel() As String
			Get
				Return ResourceManager.GetString("PromptBevel", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PromptExplosion() As String
			Get
				Return ResourceManager.GetString("PromptExplosion", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PromptMarquis() As String
			Get
				Return ResourceManager.GetString("PromptMarquis", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PromptSpeech() As String
			Get
				Return ResourceManager.GetString("PromptSpeech", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PulseChannel() As String
			Get
				Return ResourceManager.GetString("PulseChannel", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PulseChannelX() As String
			Get
				Return ResourceManager.GetString("PulseChannelX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property PulseSelfPacedVersionWarning() As String
			Get
				Return ResourceManager.GetString("PulseSelfPacedVersionWarning", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QT_Demo() As String
			Get
				Return ResourceManager.GetString("QT_Demo", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QT_Essay() As String
			Get
				Return ResourceManager.GetString("QT_Essay", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QT_HotSpot() As String
			Get
				Return ResourceManager.GetString("QT_HotSpot", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QT_M2M() As String
			Get
				Return ResourceManager.GetString("QT_M2M", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QT_Matching() As String
			Get
				Return ResourceManager.GetString("QT_Matching", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QT_MultiChoice() As String
			Get
				Return ResourceManager.GetString("QT_MultiChoice", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QT_Numeric() As String
			Get
				Return ResourceManager.GetString("QT_Numeric", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QT_Priority() As String
			Get
				Return ResourceManager.GetString("QT_Priority", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QT_Short() As String
			Get
				Return ResourceManager.GetString("QT_Short", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QT_TrueFalse() As String
			Get
				Return ResourceManager.GetString("QT_TrueFalse", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QuestionCountX() As String
			Get
				Return ResourceManager.GetString("QuestionCountX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QuestionInformation() As String
			Get
				Return ResourceManager.GetString("QuestionInformation", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QuestionInformationLoadError() As String
			Get
				Return ResourceManager.GetString("QuestionInformationLoadError", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QuestionInformationSubTitle() As String
			Get
				Return ResourceManager.GetString("QuestionInformationSubTitle", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QuestionList() As String
			Get
				Return ResourceManager.GetString("QuestionList", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QuestionList_CannotFindFile() As String
			Get
				Return ResourceManager.GetString("QuestionList_CannotFindFile", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QuestionList_DeleteConfirm() As String
			Get
				Return ResourceManager.GetString("QuestionList_DeleteConfirm", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QuestionList_DifferentPointsWarning() As String
			Get
				Return ResourceManager.GetString("QuestionList_DifferentPointsWarning", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QuestionList_Exists() As String
			Get
				Return ResourceManager.GetString("QuestionList_Exists", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QuestionList_NameExists() As String
			Get
				Return ResourceManager.GetString("QuestionList_NameExists", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QuestionList_NameRequired() As String
			Get
				Return ResourceManager.GetString("QuestionList_NameRequired", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QuestionList_NoItems() As String
			Get
				Return ResourceManager.GetString("QuestionList_NoItems", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QuestionList_NoQuestions() As String
			Get
				Return ResourceManager.GetString("QuestionList_NoQuestions", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QuestionListImport() As String
			Get
				Return ResourceManager.GetString("QuestionListImport", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QuestionListName_CharactersNotPermitted() As String
			Get
				Return ResourceManager.GetString("QuestionListName_CharactersNotPermitted", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QuestionListOverview() As String
			Get
				Return ResourceManager.GetString("QuestionListOverview", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QuestionLists() As String
			Get
				Return ResourceManager.GetString("QuestionLists", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QuestionListSizeMessage() As String
			Get
				Return ResourceManager.GetString("QuestionListSizeMessage", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QuestionRTFExportFailed() As String
			Get
				Return ResourceManager.GetString("QuestionRTFExportFailed", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QuestionRTFExportFailure() As String
			Get
				Return ResourceManager.GetString("QuestionRTFExportFailure", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QuestionsX() As String
			Get
				Return ResourceManager.GetString("QuestionsX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property QuestionType() As String
			Get
				Return ResourceManager.GetString("QuestionType", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Randomly() As String
			Get
				Return ResourceManager.GetString("Randomly", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RangeX() As String
			Get
				Return ResourceManager.GetString("RangeX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Rationale() As String
			Get
				Return ResourceManager.GetString("Rationale", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RCAW_XSessionsDetected() As String
			Get
				Return ResourceManager.GetString("RCAW_XSessionsDetected", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ReadOnlyQuestionListsNotEditable() As String
			Get
				Return ResourceManager.GetString("ReadOnlyQuestionListsNotEditable", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RealmAuthentication() As String
			Get
				Return ResourceManager.GetString("RealmAuthentication", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ReceiverDisplay() As String
			Get
				Return ResourceManager.GetString("ReceiverDisplay", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Reference() As String
			Get
				Return ResourceManager.GetString("Reference", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RefreshingCourses() As String
			Get
				Return ResourceManager.GetString("RefreshingCourses", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RegionX() As String
			Get
				Return ResourceManager.GetString("RegionX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RememberMeText() As String
			Get
				Return ResourceManager.GetString("RememberMeText", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ReminderNever() As String
			Get
				Return ResourceManager.GetString("ReminderNever", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ReminderOneDay() As String
			Get
				Return ResourceManager.GetString("ReminderOneDay", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ReminderOneMonth() As String
			Get
				Return ResourceManager.GetString("ReminderOneMonth", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ReminderOneWeek() As String
			Get
				Return ResourceManager.GetString("ReminderOneWeek", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ReminderTwoDay() As String
			Get
				Return ResourceManager.GetString("ReminderTwoDay", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ReminderTwoWeek() As String
			Get
				Return ResourceManager.GetString("ReminderTwoWeek", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RemotePollMonitorDisabledTip() As String
			Get
				Return ResourceManager.GetString("RemotePollMonitorDisabledTip", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RemoveDeviceAndGradeEntriesPrompt() As String
			Get
				Return ResourceManager.GetString("RemoveDeviceAndGradeEntriesPrompt", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RemoveDeviceOnly() As String
			Get
				Return ResourceManager.GetString("RemoveDeviceOnly", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RemovedParticipants() As String
			Get
				Return ResourceManager.GetString("RemovedParticipants", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RemovedParticipantView() As String
			Get
				Return ResourceManager.GetString("RemovedParticipantView", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RemoveNarrativeQuestion() As String
			Get
				Return ResourceManager.GetString("RemoveNarrativeQuestion", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RemoveSessionPrompt() As String
			Get
				Return ResourceManager.GetString("RemoveSessionPrompt", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Rename() As String
			Get
				Return ResourceManager.GetString("Rename", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RenamedXAddedToFolderY() As String
			Get
				Return ResourceManager.GetString("RenamedXAddedToFolderY", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RenameError() As String
			Get
				Return ResourceManager.GetString("RenameError", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RenameXAddedToNewY() As String
			Get
				Return ResourceManager.GetString("RenameXAddedToNewY", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RenameXAddedToY() As String
			Get
				Return ResourceManager.GetString("RenameXAddedToY", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RepollPP() As String
			Get
				Return ResourceManager.GetString("RepollPP", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Report() As String
			Get
				Return ResourceManager.GetString("Report", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RequiredClearId() As String
			Get
				Return ResourceManager.GetString("RequiredClearId", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RequiredDefaultId() As String
			Get
				Return ResourceManager.GetString("RequiredDefaultId", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Reset() As String
			Get
				Return ResourceManager.GetString("Reset", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ResetAllPrompt() As String
			Get
				Return ResourceManager.GetString("ResetAllPrompt", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ResetAnywhere() As String
			Get
				Return ResourceManager.GetString("ResetAnywhere", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ResetConnections() As String
			Get
				Return ResourceManager.GetString("ResetConnections", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ResetPowerPoint() As String
			Get
				Return ResourceManager.GetString("ResetPowerPoint", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ResetPreferences() As String
			Get
				Return ResourceManager.GetString("ResetPreferences", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ResetSelfPaced() As String
			Get
				Return ResourceManager.GetString("ResetSelfPaced", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ResetSoftware() As String
			Get
				Return ResourceManager.GetString("ResetSoftware", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ResetX() As String
			Get
				Return ResourceManager.GetString("ResetX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RespondersX() As String
			Get
				Return ResourceManager.GetString("RespondersX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ResponseCount() As String
			Get
				Return ResourceManager.GetString("ResponseCount", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Responses() As String
			Get
				Return ResourceManager.GetString("Responses", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ResponsesOnlyChart() As String
			Get
				Return ResourceManager.GetString("ResponsesOnlyChart", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RestartTurningPointBeforePowerPoint() As String
			Get
				Return ResourceManager.GetString("RestartTurningPointBeforePowerPoint", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RestoreFailed() As String
			Get
				Return ResourceManager.GetString("RestoreFailed", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RestoreFailedMessage() As String
			Get
				Return ResourceManager.GetString("RestoreFailedMessage", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RestoringName() As String
			Get
				Return ResourceManager.GetString("RestoringName", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ResultsManager() As String
			Get
				Return ResourceManager.GetString("ResultsManager", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RM_BenchmarkPerformance() As String
			Get
				Return ResourceManager.GetString("RM_BenchmarkPerformance", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RM_Percent() As String
			Get
				Return ResourceManager.GetString("RM_Percent", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RM_PerformanceScale() As String
			Get
				Return ResourceManager.GetString("RM_PerformanceScale", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RM_PossibleParticipation() As String
			Get
				Return ResourceManager.GetString("RM_PossibleParticipation", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RM_PossiblePerformance() As String
			Get
				Return ResourceManager.GetString("RM_PossiblePerformance", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RM_TotalParticipation() As String
			Get
				Return ResourceManager.GetString("RM_TotalParticipation", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RM_TotalPerformance() As String
			Get
				Return ResourceManager.GetString("RM_TotalPerformance", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RM_TotalPoints() As String
			Get
				Return ResourceManager.GetString("RM_TotalPoints", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RM_TotalPointsPossible() As String
			Get
				Return ResourceManager.GetString("RM_TotalPointsPossible", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RTFExport_NoQuestionList() As String
			Get
				Return ResourceManager.GetString("RTFExport_NoQuestionList", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property RTFExport_RationaleFailed() As String
			Get
				Return ResourceManager.GetString("RTFExport_RationaleFailed", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Save() As String
			Get
				Return ResourceManager.GetString("Save", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SaveAndClose() As String
			Get
				Return ResourceManager.GetString("SaveAndClose", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SaveBeforeClosing() As String
			Get
				Return ResourceManager.GetString("SaveBeforeClosing", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SaveChangesPrompt() As String
			Get
				Return ResourceManager.GetString("SaveChangesPrompt", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SavingResults() As String
			Get
				Return ResourceManager.GetString("SavingResults", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SchemeImportSuccess() As String
			Get
				Return ResourceManager.GetString("SchemeImportSuccess", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ScoreXPercent() As String
			Get
				Return ResourceManager.GetString("ScoreXPercent", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ScreenshotsX() As String
			Get
				Return ResourceManager.GetString("ScreenshotsX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SeatCountExpiredTip() As String
			Get
				Return ResourceManager.GetString("SeatCountExpiredTip", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SeatCountNoLicenseTip() As String
			Get
				Return ResourceManager.GetString("SeatCountNoLicenseTip", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SeatCountTip() As String
			Get
				Return ResourceManager.GetString("SeatCountTip", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SelectAll() As String
			Get
				Return ResourceManager.GetString("SelectAll", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SelectContentQuestionList() As String
			Get
				Return ResourceManager.GetString("SelectContentQuestionList", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SelectExtractOption() As String
			Get
				Return ResourceManager.GetString("SelectExtractOption", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SelectNarrative() As String
			Get
				Return ResourceManager.GetString("SelectNarrative", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SelectTestCreationMethod() As String
			Get
				Return ResourceManager.GetString("SelectTestCreationMethod", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SelectTPRXFile() As String
			Get
				Return ResourceManager.GetString("SelectTPRXFile", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SelfExtractorClose() As String
			Get
				Return ResourceManager.GetString("SelfExtractorClose", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SelfExtractorDescription() As String
			Get
				Return ResourceManager.GetString("SelfExtractorDescription", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SelfExtractorTurningPointExists() As String
			Get
				Return ResourceManager.GetString("SelfExtractorTurningPointExists", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SelfExtractorUnzip() As String
			Get
				Return ResourceManager.GetString("SelfExtractorUnzip", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SelfExtractorUnzipCancel() As String
			Get
				Return ResourceManager.GetString("SelfExtractorUnzipCancel", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SelfExtractorUnzipFail() As String
			Get
				Return ResourceManager.GetString("SelfExtractorUnzipFail", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SelfExtractorUnzipSuccess() As String
			Get
				Return ResourceManager.GetString("SelfExtractorUnzipSuccess", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SelfExtractorUnzipToFolder() As String
			Get
				Return ResourceManager.GetString("SelfExtractorUnzipToFolder", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SelfPaced() As String
			Get
				Return ResourceManager.GetString("SelfPaced", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SelfPacedDescription() As String
			Get
				Return ResourceManager.GetString("SelfPacedDescription", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SelfPacedPolling() As String
			Get
				Return ResourceManager.GetString("SelfPacedPolling", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SelfPacedTabText() As String
			Get
				Return ResourceManager.GetString("SelfPacedTabText", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SendGradesToLMS() As String
			Get
				Return ResourceManager.GetString("SendGradesToLMS", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Sesions_SelectOne() As String
			Get
				Return ResourceManager.GetString("Sesions_SelectOne", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Session() As String
			Get
				Return ResourceManager.GetString("Session", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Session_DeletedOrMoved() As String
			Get
				Return ResourceManager.GetString("Session_DeletedOrMoved", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SessionConvertPrompt() As String
			Get
				Return ResourceManager.GetString("SessionConvertPrompt", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SessionDNEAlertMessage() As String
			Get
				Return ResourceManager.GetString("SessionDNEAlertMessage", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SessionDNEAlertMessage2() As String
			Get
				Return ResourceManager.GetString("SessionDNEAlertMessage2", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SessionDNEAlertMessageAssignNoMerge() As String
			Get
				Return ResourceManager.GetString("SessionDNEAlertMessageAssignNoMerge", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SessionDNEAlertTitle() As String
			Get
				Return ResourceManager.GetString("SessionDNEAlertTitle", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SessionExistsOutside() As String
			Get
				Return ResourceManager.GetString("SessionExistsOutside", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SessionName() As String
			Get
				Return ResourceManager.GetString("SessionName", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SessionNotFound() As String
			Get
				Return ResourceManager.GetString("SessionNotFound", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SessionNotLocated() As String
			Get
				Return ResourceManager.GetString("SessionNotLocated", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SessionReadOnly() As String
			Get
				Return ResourceManager.GetString("SessionReadOnly", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SessionRetrySave() As String
			Get
				Return ResourceManager.GetString("SessionRetrySave", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Sessions() As String
			Get
				Return ResourceManager.GetString("Sessions", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SessionSaveErrorAlertMessage() As String
			Get
				Return ResourceManager.GetString("SessionSaveErrorAlertMessage", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SessionSaveErrorAlertTitle() As String
			Get
				Return ResourceManager.GetString("SessionSaveErrorAlertTitle", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SessionsX() As String
			Get
				Return ResourceManager.GetString("SessionsX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SetChannel() As String
			Get
				Return ResourceManager.GetString("SetChannel", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SetDuration() As String
			Get
				Return ResourceManager.GetString("SetDuration", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SetEndTime() As String
			Get
				Return ResourceManager.GetString("SetEndTime", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SETREGION() As String
			Get
				Return ResourceManager.GetString("SETREGION", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ShortAnswer() As String
			Get
				Return ResourceManager.GetString("ShortAnswer", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Shortcut() As String
			Get
				Return ResourceManager.GetString("Shortcut", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ShortcutInUse() As String
			Get
				Return ResourceManager.GetString("ShortcutInUse", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ShowCustomMsg() As String
			Get
				Return ResourceManager.GetString("ShowCustomMsg", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ShowGradeBoth() As String
			Get
				Return ResourceManager.GetString("ShowGradeBoth", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ShowGradePercent() As String
			Get
				Return ResourceManager.GetString("ShowGradePercent", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ShowGradePoints() As String
			Get
				Return ResourceManager.GetString("ShowGradePoints", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ShowHideChartAW() As String
			Get
				Return ResourceManager.GetString("ShowHideChartAW", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ShowHideConnInfo() As String
			Get
				Return ResourceManager.GetString("ShowHideConnInfo", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ShowHideGrid() As String
			Get
				Return ResourceManager.GetString("ShowHideGrid", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ShowHidePresentationAW() As String
			Get
				Return ResourceManager.GetString("ShowHidePresentationAW", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ShowPlayPauseCountdownTimer() As String
			Get
				Return ResourceManager.GetString("ShowPlayPauseCountdownTimer", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SIGNIN() As String
			Get
				Return ResourceManager.GetString("SIGNIN", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SignInFailed() As String
			Get
				Return ResourceManager.GetString("SignInFailed", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SingleResponse() As String
			Get
				Return ResourceManager.GetString("SingleResponse", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SingleScore() As String
			Get
				Return ResourceManager.GetString("SingleScore", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Skipped() As String
			Get
				Return ResourceManager.GetString("Skipped", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Software() As String
			Get
				Return ResourceManager.GetString("Software", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Source() As String
			Get
				Return ResourceManager.GetString("Source", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SquareCountdown() As String
			Get
				Return ResourceManager.GetString("SquareCountdown", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property StandardsImportSuccess() As String
			Get
				Return ResourceManager.GetString("StandardsImportSuccess", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property StartNow() As String
			Get
				Return ResourceManager.GetString("StartNow", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property State() As String
			Get
				Return ResourceManager.GetString("State", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property StateDescriptionUsing() As String
			Get
				Return ResourceManager.GetString("StateDescriptionUsing", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property StateStandards() As String
			Get
				Return ResourceManager.GetString("StateStandards", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Status() As String
			Get
				Return ResourceManager.GetString("Status", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property String1() As String
			Get
				Return ResourceManager.GetString("String1", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Subscription() As String
			Get
				Return ResourceManager.GetString("Subscription", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SucceededX() As String
			Get
				Return ResourceManager.GetString("SucceededX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property SuccessTooltip() As String
			Get
				Return ResourceManager.GetString("SuccessTooltip", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Text() As String
			Get
				Return ResourceManager.GetString("Text", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Title() As String
			Get
				Return ResourceManager.GetString("Title", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ToggleChartNumDisplay() As String
			Get
				Return ResourceManager.GetString("ToggleChartNumDisplay", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Topic() As String
			Get
				Return ResourceManager.GetString("Topic", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property TotalParticipation() As String
			Get
				Return ResourceManager.GetString("TotalParticipation", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property TotalPerformance() As String
			Get
				Return ResourceManager.GetString("TotalPerformance", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property TotalPoints() As String
			Get
				Return ResourceManager.GetString("TotalPoints", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property TotalPointsPossible() As String
			Get
				Return ResourceManager.GetString("TotalPointsPossible", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property TotalPointsX() As String
			Get
				Return ResourceManager.GetString("TotalPointsX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property TotalQuestionsX() As String
			Get
				Return ResourceManager.GetString("TotalQuestionsX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property TPZXFilter() As String
			Get
				Return ResourceManager.GetString("TPZXFilter", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property TrueOrFalse() As String
			Get
				Return ResourceManager.GetString("TrueOrFalse", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property TrueText() As String
			Get
				Return ResourceManager.GetString("TrueText", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property TurningPointAddinDescription() As String
			Get
				Return ResourceManager.GetString("TurningPointAddinDescription", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property TurningPointImportPListMessage() As String
			Get
				Return ResourceManager.GetString("TurningPointImportPListMessage", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property TurningPointImportQListMessage() As String
			Get
				Return ResourceManager.GetString("TurningPointImportQListMessage", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property TurningPointImportSchemeMessage() As String
			Get
				Return ResourceManager.GetString("TurningPointImportSchemeMessage", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property TurningPointImportSessionMessage() As String
			Get
				Return ResourceManager.GetString("TurningPointImportSessionMessage", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property TurningPointImportStandardsMessage() As String
			Get
				Return ResourceManager.GetString("TurningPointImportStandardsMessage", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property TurningPointOpenTemplate() As String
			Get
				Return ResourceManager.GetString("TurningPointOpenTemplate", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UnabledToLaunchTurningPointAddin() As String
			Get
				Return ResourceManager.GetString("UnabledToLaunchTurningPointAddin", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UnableToAssignDevices() As String
			Get
				Return ResourceManager.GetString("UnableToAssignDevices", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UnableToCompile() As String
			Get
				Return ResourceManager.GetString("UnableToCompile", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UnableToImport() As String
			Get
				Return ResourceManager.GetString("UnableToImport", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UnableToKillPowerPoint() As String
			Get
				Return ResourceManager.GetString("UnableToKillPowerPoint", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UnableToSave() As String
			Get
				Return ResourceManager.GetString("UnableToSave", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UnassignedDevices() As String
			Get
				Return ResourceManager.GetString("UnassignedDevices", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UnassignedDeviceView() As String
			Get
				Return ResourceManager.GetString("UnassignedDeviceView", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UnassignedSessionView() As String
			Get
				Return ResourceManager.GetString("UnassignedSessionView", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UnauthorizedUserStatus() As String
			Get
				Return ResourceManager.GetString("UnauthorizedUserStatus", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UnknowErrorQuestionList() As String
			Get
				Return ResourceManager.GetString("UnknowErrorQuestionList", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Unknown() As String
			Get
				Return ResourceManager.GetString("Unknown", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UnknownError() As String
			Get
				Return ResourceManager.GetString("UnknownError", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UnknownError_Email() As String
			Get
				Return ResourceManager.GetString("UnknownError_Email", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UnknownErrorConvert() As String
			Get
				Return ResourceManager.GetString("UnknownErrorConvert", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UnknownReceiverWarning() As String
			Get
				Return ResourceManager.GetString("UnknownReceiverWarning", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UnlicensedParticipantsAlternateWarning() As String
			Get
				Return ResourceManager.GetString("UnlicensedParticipantsAlternateWarning", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UnlockReceiverChannels() As String
			Get
				Return ResourceManager.GetString("UnlockReceiverChannels", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UnsupportedFileType() As String
			Get
				Return ResourceManager.GetString("UnsupportedFileType", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Update_Checking() As String
			Get
				Return ResourceManager.GetString("Update_Checking", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Update_Completed() As String
			Get
				Return ResourceManager.GetString("Update_Completed", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Update_DownloadFail() As String
			Get
				Return ResourceManager.GetString("Update_DownloadFail", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Update_Downloading() As String
			Get
				Return ResourceManager.GetString("Update_Downloading", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Update_Extracting() As String
			Get
				Return ResourceManager.GetString("Update_Extracting", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Update_Participant_Success() As String
			Get
				Return ResourceManager.GetString("Update_Participant_Success", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Update_ServerFailure() As String
			Get
				Return ResourceManager.GetString("Update_ServerFailure", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Update_ServerNotAvailable() As String
			Get
				Return ResourceManager.GetString("Update_ServerNotAvailable", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Update_UpdateFail() As String
			Get
				Return ResourceManager.GetString("Update_UpdateFail", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UpdateAvailable() As String
			Get
				Return ResourceManager.GetString("UpdateAvailable", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UpdatedLocation() As String
			Get
				Return ResourceManager.GetString("UpdatedLocation", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UpdatePListFromSessionConfirm() As String
			Get
				Return ResourceManager.GetString("UpdatePListFromSessionConfirm", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UpdatingIssue() As String
			Get
				Return ResourceManager.GetString("UpdatingIssue", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UpgradeWarningv2() As String
			Get
				Return ResourceManager.GetString("UpgradeWarningv2", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UploadGrades() As String
			Get
				Return ResourceManager.GetString("UploadGrades", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Uploading() As String
			Get
				Return ResourceManager.GetString("Uploading", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UploadOfX() As String
			Get
				Return ResourceManager.GetString("UploadOfX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UseCustomCharts() As String
			Get
				Return ResourceManager.GetString("UseCustomCharts", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UseCustomChartsWarning() As String
			Get
				Return ResourceManager.GetString("UseCustomChartsWarning", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UserId() As String
			Get
				Return ResourceManager.GetString("UserId", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property UserIdX() As String
			Get
				Return ResourceManager.GetString("UserIdX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ValueColon() As String
			Get
				Return ResourceManager.GetString("ValueColon", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Version_OnlyZerosWarning() As String
			Get
				Return ResourceManager.GetString("Version_OnlyZerosWarning", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property VersionCaption() As String
			Get
				Return ResourceManager.GetString("VersionCaption", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property VersionExists() As String
			Get
				Return ResourceManager.GetString("VersionExists", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property VersionExistsWarning() As String
			Get
				Return ResourceManager.GetString("VersionExistsWarning", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property VersioningWarningMessage() As String
			Get
				Return ResourceManager.GetString("VersioningWarningMessage", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property VersionMismatchAlertMessage() As String
			Get
				Return ResourceManager.GetString("VersionMismatchAlertMessage", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property VersionMismatchAlertTitle() As String
			Get
				Return ResourceManager.GetString("VersionMismatchAlertTitle", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Versions_NoQuestions() As String
			Get
				Return ResourceManager.GetString("Versions_NoQuestions", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property VersionsX() As String
			Get
				Return ResourceManager.GetString("VersionsX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property VersionWarning() As String
			Get
				Return ResourceManager.GetString("VersionWarning", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property VersionX() As String
			Get
				Return ResourceManager.GetString("VersionX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Vertical() As String
			Get
				Return ResourceManager.GetString("Vertical", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property ViewReports() As String
			Get
				Return ResourceManager.GetString("ViewReports", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property WarningMoreSeatsNeeded() As String
			Get
				Return ResourceManager.GetString("WarningMoreSeatsNeeded", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property WizardStep2() As String
			Get
				Return ResourceManager.GetString("WizardStep2", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property XChoices() As String
			Get
				Return ResourceManager.GetString("XChoices", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property XMatches() As String
			Get
				Return ResourceManager.GetString("XMatches", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property XNewSessionFilesDetected() As String
			Get
				Return ResourceManager.GetString("XNewSessionFilesDetected", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property XofX() As String
			Get
				Return ResourceManager.GetString("XofX", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property XPercent() As String
			Get
				Return ResourceManager.GetString("XPercent", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property XQuestionListReadOnly() As String
			Get
				Return ResourceManager.GetString("XQuestionListReadOnly", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property XQuestionListsNotEditable() As String
			Get
				Return ResourceManager.GetString("XQuestionListsNotEditable", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property XQuestionListsProhibited() As String
			Get
				Return ResourceManager.GetString("XQuestionListsProhibited", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property XResponses() As String
			Get
				Return ResourceManager.GetString("XResponses", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property XSessionsNotEditable() As String
			Get
				Return ResourceManager.GetString("XSessionsNotEditable", resourceCulture)
			End Get
		End Property

		Public Shared ReadOnly Property Yes() As String
			Get
				Return ResourceManager.GetString("Yes", resourceCulture)
			End Get
		End Property
	End Class
End Namespace
