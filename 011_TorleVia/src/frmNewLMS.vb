' A step-by-step dialog connects to a learning-management service, then imports participant lists
' and tests or exports a session's responses. Each step has its own panel: HidePanels and
' ShowPanel swap the visible one and resize the form to fit it, and DisplayStep maps the LMSStep
' reported by the adapter to the matching panel. Choosing an entry in cboLMS creates the
' LMSServiceAdapter held in oService, which the later handlers read and write, so a selection must
' come before connecting, choosing a task or exporting. Authentication and export run on an
' LMSWorker with the form disabled, and WorkCompleted enables the form again and shows the step
' the service has reached. A successful import leaves its results in ParticipantList, QuestionList
' and Task for the caller to read after the form closes.
Imports System.Threading
Imports TTUI
Imports Turning.TTSessionLibrary
Imports Lorvonia.Repository
Imports TorleVia.LMS.API
Imports TorleVia.LMS.Services
Imports TorleVia.LMS.Services.Accuity
Imports TorleVia.LMS.Services.Brirera


Partial Friend Class frmNewLMS

#Region "Variables"

    ''' <summary>
    ''' Replaced by cboLMS_SelectedIndexChanged each time the selection changes. WithEvents routes
    ''' its Authenticated and DisplayStep events to this form, and the text-box handlers copy edits
    ''' straight into its URL, Username and Password.
    ''' </summary>
    Private WithEvents oService As LMSServiceAdapter
    ''' <summary>
    ''' Replaced for each background job, whether authentication or export. WithEvents routes its
    ''' WorkCompleted to oWorker_WorkCompleted.
    ''' </summary>
    Private WithEvents oWorker As LMSWorker
    ''' <summary>
    ''' Session supplied through CurrentSession. It is offered as the default export source only
    ''' when the adapter accepts it.
    ''' </summary>
    Private oCurrentSession As TTSession
    ''' <summary>
    ''' Session that btnExport sends. It is set from the current session or from a browsed file, and
    ''' Nothing keeps btnExport disabled.
    ''' </summary>
    Private oExportSession As TTSession

#End Region

#Region "Constructor and properties"
    ''' <summary>
    ''' Results of a successful import, read by the caller after the form closes. A failed import
    ''' sets them back to Nothing.
    ''' </summary>
    Public ParticipantList As TTParticipantList = Nothing
    Public QuestionList As TTSession = Nothing
    Public Property Task As LMSTask = Nothing

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Move the login pnael/table to the top-left
        pnlLogin.Top = 0
        pnlLogin.Left = 0
        ' With the login panel at the origin and the client area sized to it, the form opens
        ' showing only that panel.
        ClientSize = pnlLogin.Size

        'Center the window
        CenterToParent()
        ' Back and Cancel are shared by every step. Each panel is moved to the origin when shown,
        ' so these buttons are raised above the panels.
        btnBack.BringToFront()
        btnCancel.BringToFront()
        ' Add any initialization after the InitializeComponent() call.
        If LMSCommon.m_oSettings Is Nothing Then
            ' Shared LMS settings are built only when none exist yet, so later openings reuse
            ' them.
            LMSCommon.Initialization()
        End If
    End Sub

    Friend Property CurrentSession() As TTSession
        Get
            Return oCurrentSession
        End Get
        Set(ByVal value As TTSession)
            oCurrentSession = value
        End Set
    End Property

#End Region

#Region "Form Events"

    Private Sub frmNewLMS_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clears the shared reference in LMSCommon so that it no longer points at this closing
        ' form.
        LMSCommon.m_ofrmLMS = Nothing
    End Sub

#End Region

#Region "Load"

    Private Sub frmNewLMS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboLMS.Items.Clear()
        ' Changing the selection later creates the adapter through cboLMS_SelectedIndexChanged.
        cboLMS.Items.Add("Acuity")
        cboLMS.Items.Add("BRIRERA")

        ' Remembered values are restored only when the stored LMS name matches an entry. Selecting
        ' it first creates the adapter, so the text assignments that follow reach it through the
        ' TextChanged handlers. The checkbox is ticked so the details stay remembered after the
        ' next authentication unless the user clears it.
        If cboLMS.Items.Contains(g_oSettings.RememberLMS) Then
            cboLMS.SelectedItem = g_oSettings.RememberLMS
            Application.DoEvents()
            txtServerName.Text = g_oSettings.RememberServer
            txtUname.Text = g_oSettings.RememberUsername
            chkRemInfo.Checked = True
        End If
        ' Whether or not anything was restored, the dialog starts on the login panel.
        DisplayLMSSelection()
    End Sub

#End Region

#Region "Panel Display/Control"

    ''' <summary>
    ''' Every Display method calls this before ShowPanel, so only one step panel is visible at a
    ''' time.
    ''' </summary>
    Private Sub HidePanels()
        pnlLogin.Visible = False
        pnlExport.Visible = False
        pnlSelectAction.Visible = False
        pnlselectcourse.Visible = False
        pnlAcuityAssignment.Visible = False
        pnlBrireraAssignement.Visible = False
    End Sub

    ''' <summary>
    ''' Moves the panel to the origin and sizes the client area to match, so the form's size follows
    ''' the active step.
    ''' </summary>
    Private Sub ShowPanel(ByVal active As Panel)
        active.Visible = True
        active.Top = 0
        active.Left = 0
        ClientSize = active.Size
    End Sub

#End Region

#Region "Display Panels"

    Public Sub DisplayStep(ByVal oStep As LMSStep)
        Select Case oStep
            Case LMSStep.Authenticate, LMSStep.SelectLMS
                DisplayLMSSelection()

            Case LMSStep.SelectCourse

            Case LMSStep.SelectLMSTask
                DisplaySelectTask()

            Case LMSStep.ExportTest
                DisplayExportPreview()

            Case LMSStep.Acuity_SelectTest
                DisplayAcuityAssignment()

            Case LMSStep.Brirera_SelectTest
                DisplayBrireraAssignment()

            ' Records the export for analytics, keyed by the adapter's name, then shows the
            ' adapter's ErrorMessage text under a success title before closing.
            Case LMSStep.TestExported
                Analytics.LMSExport(Analytics.GetLMSType(oService.Name))
                TTMsgBox.ShowForm(oService.ErrorMessage, MsgBoxStyle.OkOnly, My.Resources.Localization.Success, Nothing, "OK")
                'Call back to original screen when export is success
                Me.Close()

        End Select
    End Sub

    Public Sub DisplayLMSSelection()
        HidePanels()
        ShowPanel(pnlLogin)
        ' Back stays hidden because login is the first step; Enter triggers Connect.
        btnBack.Visible = False
        AcceptButton = btnConnect
        UpdateDefaultButton()
    End Sub

    Public Sub DisplayExportPreview()
        HidePanels()
        ShowPanel(pnlExport)
        btnBack.Visible = True
        ' The current-session option is usable only when the adapter accepts the caller's session;
        ' otherwise rdoOther ends up selected. Setting Checked here fires the radios'
        ' CheckedChanged handlers, and the branch below then fixes oExportSession to match.
        rdoCurrentSession.Enabled = oService.IsValidSession(oCurrentSession)
        rdoCurrentSession.Checked = rdoCurrentSession.Enabled
        rdoOther.Checked = Not rdoCurrentSession.Checked
        AcceptButton = btnExport
        UpdateDefaultButton()

        If rdoCurrentSession.Checked Then
            oExportSession = oCurrentSession
            ShowExportSession()
        Else
            oExportSession = Nothing
            ShowExportSession()
        End If

    End Sub

    Public Sub DisplayAcuityAssignment()
        HidePanels()
        ShowPanel(pnlAcuityAssignment)
        btnBack.Visible = True
        AcceptButton = btnAcuityImport
        UpdateDefaultButton()

        ' CType throws InvalidCastException unless oService is an AccuityServiceAdapter.
        Dim oAssessService As AccuityServiceAdapter = CType(oService, AccuityServiceAdapter)
        AcuityImportControl.Setup(oAssessService)
    End Sub


    Public Sub DisplayBrireraAssignment()
        HidePanels()
        ShowPanel(pnlBrireraAssignement)
        btnBack.Visible = True
        AcceptButton = btnBrireraImport
        UpdateDefaultButton()

        ' This cast requires oService to be an BrireraServiceAdapter.
        Dim oAssessService As BrireraServiceAdapter = CType(oService, BrireraServiceAdapter)
        BrireraImportControl.Setup(oAssessService)
    End Sub


    Public Sub DisplaySelectTask()
        HidePanels()
        ShowPanel(pnlSelectAction)
        btnBack.Visible = True
        ' Perform stays disabled until a task radio is checked, which TaskSelected handles.
        btnPerformAction.Enabled = False
        AcceptButton = btnPerformAction
        UpdateDefaultButton()

        Dim AvailableTasks As New List(Of RadioButton)
        ' Each task radio is shown only when the adapter supports that task. Only shown radios go
        ' into AvailableTasks, so hidden ones take no space in the layout below.
        If oService.SupportsTask(LMSTask.ImportParticipantList) Then
            AvailableTasks.Add(rdoImport)
            rdoImport.Visible = True
            rdoImport.Checked = False
        Else
            rdoImport.Visible = False
        End If

        If oService.SupportsTask(LMSTask.ExportGrades) Then
            AvailableTasks.Add(rdoExport)
            rdoExport.Visible = True
            rdoExport.Checked = False
        Else
            rdoExport.Visible = False
        End If

        If oService.SupportsTask(LMSTask.ImportTests) Then
            rdoSelectAssessment.Text = DisplayString(My.Resources.Localization.ImportPListAndXQList,
                oService.Name)
            AvailableTasks.Add(rdoSelectAssessment)
            rdoSelectAssessment.Visible = True
            rdoSelectAssessment.Checked = False
        Else
            rdoSelectAssessment.Visible = False
        End If

        If oService.SupportsTask(LMSTask.ExportTests) Then
            AvailableTasks.Add(rdoExportTest)
            rdoExportTest.Visible = True
            rdoExportTest.Checked = False
        Else
            rdoExportTest.Visible = False
        End If

        ' Splits the group's free height into Count+1 equal gaps, using the first radio's height
        ' for all of them. For example, a client height of 200 with two radios of height 20 gives
        ' (200-40)/3 = 53.33, which CInt makes 53; the tops are then 53 and 53+20+53 = 126. At
        ' least one supported task is needed, since AvailableTasks(0) is read.
        Dim PaddingY As Integer = 10
        Dim Adjust = (gbSelectAction.ClientSize.Height - AvailableTasks(0).Height * AvailableTasks.Count)
        Adjust = CInt(Adjust / (AvailableTasks.Count + 1))
        PaddingY = Adjust
        For Each oRB As RadioButton In AvailableTasks
            oRB.Top = PaddingY
            PaddingY += oRB.Height + Adjust
        Next
        ' When only one task is offered it is checked automatically, and that enables Perform
        ' through TaskSelected.
        If AvailableTasks.Count = 1 Then
            AvailableTasks(0).Checked = True
        End If

        pnlSelectAction.Top = 0
        pnlSelectAction.Left = 0
        ClientSize = pnlSelectAction.Size
    End Sub


#End Region

#Region "Back and Cancel buttons"

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' This handler changes no panel itself. It only calls StepBack on the adapter, and only if
        ' one has been created.
        If Not oService Is Nothing Then
            oService.StepBack()
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

#End Region

#Region "Service Events"

    ''' <summary>
    ''' Lets oService_Authenticated call itself again on the UI thread through Invoke.
    ''' </summary>
    Private Delegate Sub RememberMe()

    Private Sub oService_Authenticated() Handles oService.Authenticated
        ' When the event arrives on a background thread, the handler re-enters itself on the UI
        ' thread through Invoke, which waits for it to finish, so the control reads and settings
        ' writes happen there. The password is never saved.
        If Thread.CurrentThread.IsBackground Then
            Dim oMI As New RememberMe(AddressOf oService_Authenticated)
            Me.Invoke(oMI)
        Else
            If chkRemInfo.Checked Then
                'Save info
                g_oSettings.RememberLMS = CStr(cboLMS.SelectedItem)
                g_oSettings.RememberServer = txtServerName.Text
                g_oSettings.RememberUsername = txtUname.Text
            Else
                'We need to unsave it
                g_oSettings.RememberLMS = ""
                g_oSettings.RememberServer = ""
                g_oSettings.RememberUsername = ""
            End If
        End If
    End Sub

    Private Sub oService_DisplayStep(ByVal CurrentStep As LMSStep) Handles oService.DisplayStep
        ' Step events raised on background threads are ignored here. oWorker_WorkCompleted shows
        ' the current step once the job ends.
        If Not Thread.CurrentThread.IsBackground Then
            DisplayStep(CurrentStep)
        End If
    End Sub

#End Region

#Region "Authenticate"

    ''' <summary>
    ''' A Nothing value from the adapter means the field does not apply: the box is disabled,
    ''' blanked and not required. Otherwise the box is filled and made required. The handler is
    ''' removed before it is added, so selecting an LMS again does not attach RequiredCheck twice.
    ''' </summary>
    Private Sub SetTextBoxValue(ByVal oTextBox As TextBox, ByVal oValue As String)
        If oValue Is Nothing Then
            oTextBox.Enabled = False
            oTextBox.Text = ""
        Else
            oTextBox.Enabled = True
            oTextBox.Text = oValue
            oRequired.Add(oTextBox)
            RemoveHandler oTextBox.TextChanged, AddressOf RequiredCheck
            AddHandler oTextBox.TextChanged, AddressOf RequiredCheck
        End If
    End Sub

    ''' <summary>
    ''' Enables Connect only when every required text box has non-blank text and every required
    ''' combo has a selection. It stops at the first failure, and an empty oRequired leaves Connect
    ''' enabled.
    ''' </summary>
    Private Sub RequiredCheck(ByVal sender As Object, ByVal e As System.EventArgs)
        For Each oControl As Control In oRequired
            If TypeOf oControl Is TextBox Then
                Dim oTB As TextBox = CType(oControl, TextBox)
                If Trim(oTB.Text).Length = 0 Then
                    btnConnect.Enabled = False
                    Exit Sub
                End If
            ElseIf TypeOf oControl Is ComboBox Then
                Dim oCB As ComboBox = CType(oControl, ComboBox)
                If oCB.SelectedIndex = -1 Then
                    btnConnect.Enabled = False
                    Exit Sub
                End If
            End If
        Next

        btnConnect.Enabled = True
    End Sub

    ''' <summary>
    ''' Rebuilt on each LMS selection from the fields the adapter uses.
    ''' </summary>
    Private ReadOnly oRequired As New List(Of Control)
    Private Sub cboLMS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLMS.SelectedIndexChanged
        ' Builds a new adapter for the chosen name. If Create returns Nothing, the fields are left
        ' as they were and oService is Nothing.
        oService = LMSServiceAdapter.Create(CStr(cboLMS.SelectedItem))

        If Not oService Is Nothing Then
            oRequired.Clear()

            SetTextBoxValue(txtServerName, oService.URL)
            SetTextBoxValue(txtUname, oService.Username)
            SetTextBoxValue(txtPwd, oService.Password)

            ' The institution combo is bound only when the adapter lists institutions. With
            ' exactly one, that institution is set on the adapter directly. The combo never joins
            ' oRequired.
            If oService.Institutions.Count = 0 Then
                cboInstitution.Enabled = False
            Else
                cboInstitution.Enabled = True
                cboInstitution.DataSource = oService.Institutions
                cboInstitution.DisplayMember = "Name"
                cboInstitution.ValueMember = "Id"
                If oService.Institutions.Count = 1 Then
                    oService.Institution = oService.Institutions(0)
                End If
            End If


            ' Runs the check once so Connect reflects the prefilled values without waiting for an
            ' edit.
            RequiredCheck(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Wraps a parameterless delegate so any adapter method can run through Util.Worker's Work
    ''' override. DoWork only builds the worker; the caller must call Start.
    ''' </summary>
    Public Class LMSWorker
        Inherits Util.Worker

        Public Shared Function DoWork(ByVal oHandler As WorkHandler) As LMSWorker
            Dim oWorker As New LMSWorker
            oWorker.oWorkHandler = oHandler
            Return oWorker
        End Function

        Protected oWorkHandler As WorkHandler
        Protected Overrides Sub Work()
            oWorkHandler.Invoke()
        End Sub

        Public Delegate Sub WorkHandler()

    End Class

    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        Try
            If Not oService.URL.StartsWith("http://", StringComparison.CurrentCultureIgnoreCase) AndAlso Not oService.URL.StartsWith("https://", StringComparison.CurrentCultureIgnoreCase) Then
                oService.URL = "http://" & oService.URL
            End If
            Dim oUri As New Uri(oService.URL)
        Catch ex As Exception
            TTMsgBox.ShowForm(My.Resources.Localization.ServerAddressInvalid,
                              MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
            Exit Sub
        End Try

        ' The form stays disabled while authentication runs; oWorker_WorkCompleted enables it
        ' again.
        Me.Enabled = False
        oWorker = LMSWorker.DoWork(AddressOf oService.authenticate)
        oWorker.Start()
    End Sub

    Private Sub oWorker_WorkCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles oWorker.WorkCompleted
        Me.Enabled = True
        ' Shows the step the adapter has reached, whatever the outcome, and then its error text if
        ' Success is False.
        DisplayStep(oService.CurrentStep)
        If Not oService.Success Then
            TTMsgBox.ShowForm(oService.ErrorMessage, MsgBoxStyle.OkOnly, My.Resources.Localization._Error, Nothing, "OK")
        End If
    End Sub

#End Region

#Region "Select Action"

    Private Sub btnPerformAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerformAction.Click
        Dim oTask As LMSTask = Nothing
        If rdoImport.Checked Then
            oTask = LMSTask.ImportParticipantList
        ElseIf rdoExport.Checked Then
            oTask = LMSTask.ExportGrades
        ElseIf rdoSelectAssessment.Checked Then
            oTask = LMSTask.ImportTests
        ElseIf rdoExportTest.Checked Then
            oTask = LMSTask.ExportTests
        End If
        ' Starts the chosen task on the adapter, then shows whichever step the adapter moved to.
        oService.StartTask(oTask)
        DisplayStep(oService.CurrentStep)
    End Sub

    Private Sub TaskSelected(ByVal sender As RadioButton, ByVal e As System.EventArgs) Handles rdoSelectAssessment.CheckedChanged, rdoImport.CheckedChanged, rdoExportTest.CheckedChanged, rdoExport.CheckedChanged
        ' Perform's enabled state follows the checked state of the radio that raised the event.
        If sender.Checked Then
            btnPerformAction.Enabled = True
        Else
            btnPerformAction.Enabled = False
        End If
    End Sub

#End Region

#Region "AcuityAssignment"

    Private Sub AcuityImportControl_DownloadEnded() Handles AcuityImportControl.DownloadEnded
        Me.Enabled = True
    End Sub

    Private Sub AcuityImportControl_DownloadStarted() Handles AcuityImportControl.DownloadStarted
        ' The form is disabled for as long as the import control is downloading.
        Me.Enabled = False
    End Sub

    Private Sub AcuityImportControl_ReadyStateChanged(ByVal State As Boolean) Handles AcuityImportControl.ReadyStateChanged
        ' The import button follows the control's ready state.
        btnAcuityImport.Enabled = State
    End Sub

#End Region

#Region "Export"

    ''' <summary>
    ''' Browse works only in the "other session" mode. The preview is rebuilt on every call: each
    ''' participant becomes one row whose text is the ID, with last and first names as subitems.
    ''' Export is enabled only when a session is chosen.
    ''' </summary>
    Private Sub ShowExportSession()
        btnBrowse.Enabled = rdoOther.Checked
        lvPreview.Items.Clear()

        If Not oExportSession Is Nothing Then
            Dim oLVI As ListViewItem

            lblSession.Text = oExportSession.FileName & vbCrLf & oExportSession.Description
            For Each oParticipant As TTParticipant In oExportSession.ParticipantList.Participants
                oLVI = lvPreview.Items.Add(oParticipant.ID, "")
                oLVI.SubItems.Add(New System.Windows.Forms.ListViewItem.ListViewSubItem(oLVI, oParticipant.LastName))
                oLVI.SubItems.Add(New System.Windows.Forms.ListViewItem.ListViewSubItem(oLVI, oParticipant.FirstName))
            Next
            btnExport.Enabled = True
        Else
            lblSession.Text = My.Resources.Localization.NoSessionSelected
            btnExport.Enabled = False
        End If
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim oOFD As New OpenFileDialog
        ' The previous choice is cleared before the dialog opens, so cancelling or picking an
        ' invalid file leaves nothing chosen and Export disabled.
        oExportSession = Nothing
        oOFD.Filter = "Session File|*.tpzx"
        If oOFD.ShowDialog <> System.Windows.Forms.DialogResult.Cancel Then
            Dim oSession As TTSession = Lorvonia.Repository.Repository.LoadSessionFile(oOFD.FileName, Lorvonia.Repository.Repository.WorkingSessionPath, Nothing)
            ' A loaded file is kept only if the adapter accepts it as a session.
            If oService.IsValidSession(oSession) Then
                oExportSession = oSession
            Else
                'MsgBox the reason it isn't valid.
                TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.SessionNotValidXSession,
                    oService.Name), MsgBoxStyle.OkOnly, My.Resources.Localization.InvalidSession, Nothing, "OK")
            End If
        End If
        ShowExportSession()
    End Sub

    Private Sub rdoOther_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoOther.CheckedChanged
        If rdoOther.Checked Then
            ' Switching to another session drops the current one, so the user must browse for a
            ' file before exporting.
            oExportSession = Nothing
        End If
        ShowExportSession()
    End Sub

    Private Sub rdoCurrentSession_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCurrentSession.CheckedChanged
        ' Only acts on becoming checked; the unchecked side is handled by rdoOther_CheckedChanged.
        If rdoCurrentSession.Checked Then
            oExportSession = oCurrentSession
            ShowExportSession()
        End If
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Me.Enabled = False
        ' Export is allowed only at the ExportTest step. The chosen session is handed to the
        ' adapter before addResponses runs on the worker. On completion, oWorker_WorkCompleted
        ' shows the step reached, and the TestExported step closes the form.
        If oService.CurrentStep = LMSStep.ExportTest Then
            oService.Session = oExportSession
            oWorker = LMSWorker.DoWork(AddressOf oService.addResponses)
        Else
            TTMsgBox.ShowForm(My.Resources.Localization.InvalidSelection,
                              MsgBoxStyle.OkOnly, oService.Name, Nothing, "OK")
            Me.Enabled = True
            Exit Sub
        End If
        oWorker.Start()
    End Sub

#End Region

#Region "Import"

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click

    End Sub

#End Region

#Region "Acuity Assignment"

    Private Sub btnAcuityImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAcuityImport.Click
        Me.Enabled = False
        ' On success CreateTest's participant list and test become the form's results, with Task
        ' set to ImportTests, and the form closes. On failure all three are cleared, so the caller
        ' never sees partial results.
        If AcuityImportControl.CreateTest() Then
            ParticipantList = AcuityImportControl.PartList
            QuestionList = AcuityImportControl.Test
            Task = LMSTask.ImportTests
            TTMsgBox.ShowForm(My.Resources.Localization.ImportSuccess,
                              MsgBoxStyle.OkOnly, My.Resources.Localization.Success, Nothing, "OK")
            Me.Close()
        Else
            TTMsgBox.ShowForm(My.Resources.Localization.FailedDownload,
                              MsgBoxStyle.OkOnly, My.Resources.Localization.Failure, Nothing, "OK")
            ParticipantList = Nothing
            QuestionList = Nothing
            Task = Nothing
        End If
        Me.Enabled = True
    End Sub

    Private Sub TaskSelected(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoExport.CheckedChanged, rdoImport.CheckedChanged, rdoSelectAssessment.CheckedChanged, rdoExportTest.CheckedChanged
    End Sub

#End Region

#Region "Update text and save"

    Private Sub txtServerName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtServerName.TextChanged
        ' Each edit goes to the adapter at once, with surrounding spaces trimmed.
        oService.URL = Trim(txtServerName.Text)
    End Sub

    Private Sub txtUname_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUname.TextChanged
        oService.Username = Trim(txtUname.Text)
    End Sub

    Private Sub txtPwd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPwd.TextChanged
        ' The password is passed as typed, without trimming, so its spaces count.
        oService.Password = txtPwd.Text
    End Sub

#End Region

#Region "Brirera Assignment"
    ''' <summary>
    ''' The handlers below do for the Brirera import control what the Acuity handlers above do.
    ''' </summary>
    Private Sub BrireraImportControl_DownloadEnded() Handles BrireraImportControl.DownloadEnded
        Me.Enabled = True
    End Sub

    Private Sub BrireraImportControl_DownloadStarted() Handles BrireraImportControl.DownloadStarted
        Me.Enabled = False
    End Sub

    Private Sub BrireraImportControl_ReadyStateChanged(ByVal State As Boolean) Handles BrireraImportControl.ReadyStateChanged
        btnBrireraImport.Enabled = State
    End Sub

    Private Sub btnBrireraImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrireraImport.Click
        Me.Enabled = False
        ' Same success and failure handling as btnAcuityImport_Click, using BrireraImportControl's
        ' participant list and test.
        If BrireraImportControl.CreateTest() Then
            ParticipantList = BrireraImportControl.PartList
            QuestionList = BrireraImportControl.Test
            Task = LMSTask.ImportTests
            TTMsgBox.ShowForm(My.Resources.Localization.ImportSuccess,
                              MsgBoxStyle.OkOnly, My.Resources.Localization.Success, Nothing, "OK")
            Me.Close()
        Else
            TTMsgBox.ShowForm(My.Resources.Localization.FailedDownload,
                              MsgBoxStyle.OkOnly, My.Resources.Localization.Failure, Nothing, "OK")
            ParticipantList = Nothing
            QuestionList = Nothing
            Task = Nothing
        End If
        Me.Enabled = True
    End Sub
#End Region

End Class
