' Lets the user pick a course and a question list or presentation file, then starts one of three
' polling modes. Events from the directory listing store the chosen file and its folder in two
' fields. LaunchPollingApplication reads those fields along with the anonymous checkbox and the
' course list, checks the file in the way the chosen mode needs, hides the main form and hands
' off. DevicesChanged events from the shared channel manager rebuild the receiver strip and the
' session id label. The three icon panels draw their own captions and swap background images for
' hover, leave and press.
Imports System.IO
Imports Turning.TTSessionLibrary
Imports Lorvonia.Repository

Namespace ValraRo
Public Class frmPollingManager
    Implements TTUI.iTTPhoenixChild

#Region "Member Variables"

    ''' <summary>
    ''' Folder of the last selection. When it comes from a file it ends with a backslash. ImportQL
    ''' uses it as the import destination and falls back to Repository.QuestionListDirectory when it
    ''' is empty.
    ''' </summary>
    Private _CurrentDirectory As String = ""
    ''' <summary>
    ''' Full path of the selected file, or "" after a folder is selected. LaunchPollingApplication
    ''' treats "" as launching with no content and skips its file checks.
    ''' </summary>
    Private m_SelectedQuestionList As String = ""
    ''' <summary>
    ''' Declared WithEvents so that assigning it in the constructor hooks
    ''' oChannelManager_DevicesChanged to the shared ResponseDevices.m_oChannelManager instance.
    ''' </summary>
    Private WithEvents oChannelManager As Turning.TTResponseSources.TTChannelManager

#End Region

    'Constants
    Private Const kTPDescription As String = "Deliver interactive PowerPoint presentations using seamlessly created PowerPoint slides or imported TurningPoint question lists."
    ''' <summary>
    ''' The description constants are drawn under each icon by the matching Paint handler, wrapped
    ''' inside a fixed rectangle.
    ''' </summary>
    Private Const kTPAWDescription As String = "Poll atop web pages, videos, documents or any application using a floating interactive toolbar."
    Private Const kTKDescription As String = "Poll assessments, evaluations, and surveys that require participants to work at their own pace."
    Private Const kPowerPointExtension As String = ".pptx"
    Private Const kPowerPointExtension_97_To_2003 As String = ".ppt"
    ''' <summary>
    ''' Each icon click passes one of these values, which picks the branch that
    ''' LaunchPollingApplication runs.
    ''' </summary>
    Private Enum PollingApplication
        PollingOption_TP
        PollingOption_TPAW
        PollingOption_TK

    End Enum

#Region "iTTPhoenixChild Interface"
    ''' <summary>
    ''' Required by the host interface. No RaiseEvent for any of these four events appears in this
    ''' class.
    ''' </summary>
    Public Event CloseMe() Implements TTUI.iTTPhoenixChild.CloseMe
    Public Event ShowAltForm() Implements TTUI.iTTPhoenixChild.ShowAltForm
    Public Event ShowSubForm() Implements TTUI.iTTPhoenixChild.ShowSubForm
    Public Event StatusChange() Implements TTUI.iTTPhoenixChild.StatusChange

    ''' <summary>
    ''' Returns True unconditionally, so the host can close this child without asking the user.
    ''' </summary>
    Public Function RequestClose() As Boolean Implements TTUI.iTTPhoenixChild.RequestClose
        Return True
    End Function

    ''' <summary>
    ''' State notifications from the host are accepted and ignored.
    ''' </summary>
    Public Sub StateChange(ByVal StateChange As TTUI.iTTPhoenixChild.eTTStateType) Implements TTUI.iTTPhoenixChild.StateChange
    End Sub

#End Region

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The handlers are attached after InitializeComponent because that call creates
        ' oTtDirectoryListing.
        AddHandler oTtDirectoryListing.QuestionListSelected, AddressOf oTTDirectoryListing_QuestionListSelected
        AddHandler oTtDirectoryListing.DirectorySelected, AddressOf oTTDirectoryListing_DirectorySelected
        AddHandler oTtDirectoryListing.PPTFileSelected, AddressOf oTTDirectoryListing_PPTFileSelected
        ' Repository.DefaultSaveLocationChanged is a shared event, so this form is refreshed
        ' whenever the default save location changes anywhere.
        AddHandler Lorvonia.Repository.Repository.DefaultSaveLocationChanged, AddressOf DefaultSaveLocationChanged
        ' Because the field is WithEvents, this assignment is also what subscribes DevicesChanged.
        oChannelManager = ResponseDevices.m_oChannelManager
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmPollingManager_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The minimum of 702 pixels on the right pane keeps the three icon panels visible.
        ' frmPollingManager_Resize also compares against this value.
        mainVerticalSplitter.Panel2MinSize = 702

        Dim myAddin As New TTRegisterAddIn.RegisterAddIn
        ' Without the presentation application, the first icon is disabled and the help icon and
        ' text explaining why are shown instead.
        If Not myAddin.IsPPTInstalled Then
            pnlTPIcon.Enabled = False
            pbDisabledHelpButton.Visible = True
            lblDisabledHelp.Visible = True
        End If

        ' Fills the course list, sets up the content listing, and draws the current receiver state
        ' before the form first appears.
        InitializeParticipantList()
        InitializeContentList()
        DisplayReceivers()
    End Sub
    Private Sub oTTDirectoryListing_QuestionListSelected(ByVal sFilename As String)
        ' Keeps the full path for launching. The substring keeps everything up to and including
        ' the last backslash, so "C:\Lists\quiz.tpqx" gives "C:\Lists\". A name with no backslash
        ' gives -1 + 1 = 0, which yields "".
        m_SelectedQuestionList = sFilename
        Dim sFileExt As String = Path.GetExtension(sFilename)
        _CurrentDirectory = sFilename.Substring(0, sFilename.LastIndexOf("\") + 1)
    End Sub
    Private Sub oTTDirectoryListing_DirectorySelected(ByVal sPath As String)
        ' Choosing a folder clears the file, so a later launch starts with no content while
        ' imports target this folder.
        _CurrentDirectory = sPath
        m_SelectedQuestionList = ""
    End Sub
    Private Sub oTTDirectoryListing_PPTFileSelected(ByVal sFilename As String)
        ' Presentation files are stored in the same field as question lists. The branches in
        ' LaunchPollingApplication tell them apart by extension.
        m_SelectedQuestionList = sFilename
        Dim sFileExt As String = Path.GetExtension(sFilename)
        _CurrentDirectory = sFilename.Substring(0, sFilename.LastIndexOf("\") + 1)
    End Sub

#Region "Polling"

    ''' <summary>
    ''' Only rebuilds the course list through PopulateCourses.
    ''' </summary>
    Private Sub InitializeParticipantList()

        'A polling application has been launched.
        'Go back to the beginning of the dialog and initialize the lists.
        PopulateCourses()

    End Sub

    Private Sub InitializeContentList()

        ' Makes the listing selection-only: no dragging in, no edit controls and no modification.
        ' Presentation files are listed too. Update() refreshes the listing with these flags.
        oTtDirectoryListing.AllowDrop = False
        oTtDirectoryListing.DisplayControls = False
        oTtDirectoryListing.CanModify = False
        oTtDirectoryListing.DisplayPPTFiles = True
        oTtDirectoryListing.DisplayNone = True
        oTtDirectoryListing.Update()

    End Sub

    ''' <summary>
    ''' Validates the current selection for the chosen mode, resolves the course, hides the main
    ''' form and starts the mode. Any failed check shows a message and returns without hiding
    ''' anything. The Static timestamp survives between calls, and it starts at DateTime.MinValue,
    ''' so the first click always passes.
    ''' </summary>
    Private Sub LaunchPollingApplication(ByVal pollingApp As PollingApplication)

        'Prevents the double launch when the 'spinning circle of death' is shown.
        'This is a band aid for a deeper defect where the Task Switch library locks up
        'when in a COM add-in.
        'Logic that handles SPCOD'ing.
        Static aSPCODDate As DateTime = Nothing
        If (pollingApp = PollingApplication.PollingOption_TP) Then
            ' Only the PollingOption_TP path is throttled. A click within 5 seconds of the last
            ' successful LaunchPPT returns silently. For example, a launch at 10:00:00 blocks
            ' clicks until 10:00:05.
            If (Now - aSPCODDate).TotalSeconds < 5 Then Return
        End If
        'end SPCOD logic

        Dim application_name As String

        Dim course_info As Lorvonia.Repository.TTCourseInfo = Nothing

        ' Checked before any file is loaded, so nothing is shown or hidden when the main form
        ' reports open tab content.
        If Common.g_frmMainNew.IsTabContentOpen(True, True) Then Return

        ' Anonymous overrides the list. Index 0 is the "Auto" string that PopulateCourses always
        ' inserts first, and it maps to Repository.Auto. Every later item is a TTCourseInfo.
        If chkAnonymous.Checked Then
            course_info = Lorvonia.Repository.Repository.Anonymous
        Else
            If lbxCourses.SelectedIndex = 0 Then
                course_info = Lorvonia.Repository.Repository.Auto
            Else
                course_info = lbxCourses.SelectedItem
            End If
        End If

        'Loads the question list or session file that is selected in the listbox
        Dim mySelectedQuestionList = m_SelectedQuestionList
        Dim LoadedQuestionList As TTSession = Nothing
        Dim myRegisterAddIn As TTRegisterAddIn.RegisterAddIn

        Select Case pollingApp

            Case PollingApplication.PollingOption_TP

                ' Only .tpqx files are loaded here. A presentation file or an empty selection goes
                ' straight to LaunchPPT without any load check.
                If Not (mySelectedQuestionList = "") AndAlso mySelectedQuestionList.EndsWith(".tpqx") Then
                    LoadedQuestionList = Repository.LoadQuestionListFile(mySelectedQuestionList, Repository.WorkingQuestionListPath, True)
                    ' The read-only check runs first. IsReadOnlyQuestionList returns False for
                    ' Nothing, so a file that failed to load still reaches the corrupt-file
                    ' message below.
                    If IsReadOnlyQuestionList(LoadedQuestionList) Then
                        Exit Sub
                    Else

                        'If theres a TPQX, and we cant load the session, it is corrupt.  Show the corrupt file error message.
                        If LoadedQuestionList Is Nothing Then
                            Repository.DisplayCorruptedFileMessage(mySelectedQuestionList)
                            Exit Sub
                        End If
                    End If
                End If

                ' The add-in is registered before the main form is hidden. If LaunchPPT returns
                ' False the main form is shown again and the timestamp is left alone, so an
                ' immediate retry is allowed.
                myRegisterAddIn = New TTRegisterAddIn.RegisterAddIn
                myRegisterAddIn.RegisterTP()

                Common.g_frmMainNew.Hide()

                If Not Common.LaunchPPT(mySelectedQuestionList, course_info) Then
                    Common.g_frmMainNew.Show()
                Else
                    aSPCODDate = Now
                End If

            ' Presentation files are rejected by extension. Any other non-empty selection must
            ' load, or the corrupt-file message is shown.
            Case PollingApplication.PollingOption_TPAW

                'Prevent the user from polling a pptx in TurningPoint Anywhere.
                If IsPowerPointPresentation() = True Then
                    MsgBox("PowerPoint presentations can only be polled in PowerPoint polling.", MsgBoxStyle.OkOnly, "TurningPoint")
                    Exit Sub
                End If

                If Not (mySelectedQuestionList = "") Then
                    LoadedQuestionList = Repository.LoadQuestionListFile(mySelectedQuestionList, Repository.WorkingQuestionListPath, True)
                    If LoadedQuestionList Is Nothing Then
                        Repository.DisplayCorruptedFileMessage(mySelectedQuestionList)
                        Exit Sub
                    End If
                End If

                ' The main form is hidden while the bar runs. After TPAWShowBar.Show returns,
                ' AfterPollingApplication runs, the polling manager is reselected, and the main
                ' form is shown again, in that order.
                Common.g_frmMainNew.Hide()
                TurningPoint_Anywhere.TPAWShowBar.Show(mySelectedQuestionList, course_info, Common.g_oSettings, ResponseDevices.m_oResponseSource)
                Common.AfterPollingApplication()
                Common.g_frmMainNew.ShowPollingManager()
                Common.g_frmMainNew.Show()

            Case PollingApplication.PollingOption_TK
                '*Added Validations 
                Dim IsQLValidForPolling As Boolean = True
                ' Loaded with the last argument False, unlike the other branches. With an empty
                ' selection, every check below is skipped because each one is guarded by
                ' mySelectedQuestionList <> "".
                Dim QLToVerify = Repository.LoadQuestionListFile(m_SelectedQuestionList, Repository.WorkingQuestionListPath, False)

                ' The checks run in this order: the file loaded, it ends in .tpqx, it exists on
                ' disk, its question counts are within limits, and at least one version has
                ' questions. The first failure shows its message and returns.
                If Not (mySelectedQuestionList = "") AndAlso QLToVerify Is Nothing Then
                    Repository.DisplayCorruptedFileMessage(m_SelectedQuestionList)
                    Exit Sub
                End If

                If Not (mySelectedQuestionList = "") AndAlso Not mySelectedQuestionList.EndsWith(".tpqx") Then
                    TTUI.TTMsgBox.ShowForm("The selected content is not valid for Self-Paced Polling.", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "TurningPoint")
                    Exit Sub

                ElseIf Not (mySelectedQuestionList = "") AndAlso Not System.IO.File.Exists(mySelectedQuestionList) Then
                    TTUI.TTMsgBox.ShowForm("The selected content can not be found.", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "TurningPoint")
                    Exit Sub

                ElseIf Not (mySelectedQuestionList = "") AndAlso Not IsValidQuestionCount(QLToVerify, False) Then
                    TTUI.TTMsgBox.ShowForm("The selected question list either contains more than 250 questions or more than 50 essay questions and cannot be polled as Self-Paced.", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "TurningPoint")
                    Exit Sub


                ElseIf Not (mySelectedQuestionList = "") AndAlso Not HasValidVersions(QLToVerify) Then
                    TTUI.TTMsgBox.ShowForm("At least one version of the selected Question List must contain questions. " & Chr(160) & "This Question List cannot be loaded into Self-Paced Polling.", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "TurningPoint")
                    Exit Sub
                End If

                ' This is a soft gate. With at least one RF receiver and a selected file, launch
                ' goes ahead silently. Otherwise the user gets an OK/Cancel prompt, and OK
                ' continues anyway.
                If ResponseDevices.m_oResponseSource.ChannelManager.RFReceivers.Count > 0 AndAlso _
                (mySelectedQuestionList <> "") Then
                    '***End of Added Validations

                ElseIf TTUI.TTMsgBox.ShowForm("Self-Paced Polling requires a Question List and RF Receiver in order to begin the session.", _
                                              Microsoft.VisualBasic.MsgBoxStyle.OkCancel, "TurningPoint", , "Continue to Self-Paced Polling") <> Windows.Forms.DialogResult.OK Then
                    Exit Sub

                End If

                Common.g_frmMainNew.Hide()
                ' The main form is restored in the same order as in the PollingOption_TPAW branch
                ' once TKShowBar.Show returns.
                TorleVia.TKShowBar.Show(mySelectedQuestionList, course_info, Common.g_oSettings, ResponseDevices.m_oResponseSource)
                Common.AfterPollingApplication()
                Common.g_frmMainNew.ShowPollingManager()
                Common.g_frmMainNew.Show()

        End Select

    End Sub

    ''' <summary>
    ''' True when the shared channel manager has at least one RF receiver.
    ''' </summary>
    Private Function HasValidSelfPacedDevices() As Boolean
        If ResponseDevices.m_oChannelManager.RFReceivers.Count > 0 Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Nothing gives False. A session without versions gives True. A versioned session gives True
    ''' if any version has questions: counts 0, 0 and 4 give True, while 0, 0 and 0 give False.
    ''' </summary>
    Private Function HasValidVersions(ByVal session As TTSession) As Boolean
        If IsNothing(session) Then Return False

        If session.HasVersions Then
            For index As Integer = 0 To session.VersionCount - 1
                If session.Version(index).QuestionCount > 0 Then
                    Return True
                End If
            Next index
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Limits are 250 questions in total and 50 essay questions. With versions, each version is
    ''' checked on its own, so one over-limit version fails the whole session. Exactly 250 passes,
    ''' and 251 fails.
    ''' </summary>
    Private Function IsValidQuestionCount(ByVal session As TTSession, Optional ByVal AllowAnonymousQuestions As Boolean = True) As Boolean
        If IsNothing(session) Then Return False

        If session.HasVersions Then
            For VerCount As Integer = 0 To session.VersionCount - 1
                If session.Version(VerCount).QuestionCount > 250 Then
                    Return False
                End If

                If session.Version(VerCount).QuestionCount(eQuestionType.Essay) > 50 Then
                    Return False
                End If

            Next VerCount

        Else
            If session.QuestionCount > 250 Then
                Return False
            End If

            If session.QuestionCount(eQuestionType.Essay) > 50 Then
                Return False
            End If
        End If

        Return True
    End Function

    'TFS18862 - 20139 cant load QL in TSS
    Private Function IsReadOnlyQuestionList(ByVal questionList As TTSession) As Boolean
        ' Nothing gives False, so callers can report a failed load separately.
        If IsNothing(questionList) Then Return False

        If questionList.IsReadOnly Then
            ' The message starts with the session's QuestionListSource("lmsname") value. The
            ' method returns True so the PollingOption_TP branch stops.
            TTUI.TTMsgBox.ShowForm(String.Concat(questionList.QuestionListSource("lmsname"), " Question Lists are prohibited from running in PowerPoint. Please select another file."), Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "TurningPoint")
            Return True
        End If

        Return False
    End Function

    Private Function IsPowerPointPresentation() As Boolean

        ' Reads the field rather than a parameter. It is used only in the PollingOption_TPAW
        ' branch, which holds the same value in mySelectedQuestionList.
        Dim sExt As String = Path.GetExtension(m_SelectedQuestionList)
        If sExt = kPowerPointExtension Or sExt = kPowerPointExtension_97_To_2003 Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Rebuilds the receiver strip in pnlChannels from the shared channel manager, and sets the
    ''' receiver icon to connected or disconnected.
    ''' </summary>
    Private Sub DisplayReceivers()

        Dim iXpos As Integer = 0

        ' The loop walks backwards because disposing a control removes it from the collection.
        ' Each label's font is disposed unless it is the panel's own font object, since the labels
        ' here get fonts created for them.
        For iCtl As Integer = pnlChannels.Controls.Count - 1 To 0 Step -1
            Dim oldControl As Control = pnlChannels.Controls(iCtl)
            Dim oldFont As Font = oldControl.Font
            oldControl.Dispose()
            If oldFont IsNot pnlChannels.Font Then oldFont.Dispose()
        Next
        pnlChannels.Controls.Clear()

        'if there are no receivers, write the word none
        If oChannelManager.IRReceivers.Count = 0 AndAlso _
            oChannelManager.RFReceivers.Count = 0 Then
            Dim lblNone As New Label
            lblNone.Name = "lblNoReceiver"
            lblNone.Text = "None Found."
            lblNone.Location = New Point(4, 7)
            lblNone.AutoSize = True
            lblNone.Font = New Font("Tahoma", 8)
            lblNone.BackColor = Color.Transparent
            lblNone.ForeColor = Color.White
            pnlChannels.Controls.Add(lblNone)
            pbReceiver.Image = My.Resources.ReceiverDisconnected
            Return
        End If

        If oChannelManager.IRReceivers.Count > 0 Then
            Dim lblIRReceiver As New Label
            lblIRReceiver.Name = "lblIRReceiverFound"
            lblIRReceiver.Text = "IR Receiver Found."
            lblIRReceiver.Location = New Point(4, 7)
            lblIRReceiver.AutoSize = True
            lblIRReceiver.Font = New Font("Tahoma", 8)
            lblIRReceiver.BackColor = Color.Transparent
            lblIRReceiver.ForeColor = Color.White
            pnlChannels.Controls.Add(lblIRReceiver)
            ' When an IR label is present, the RF labels start 109 pixels further right.
            iXpos = 109
        End If

        Dim lblReceiver As Label = Nothing
        For i As Integer = 0 To oChannelManager.RFReceivers.Count - 1
            ' At most 10 RF channel labels are drawn (i from 0 to 9). Each sits at 4 + iXpos +
            ' 23*i. With an IR label present, i = 2 lands at 4 + 109 + 46 = 159.
            If i > 9 Then Exit For
            lblReceiver = New Label
            lblReceiver.Name = "lblReceiver" & i
            lblReceiver.Text = oChannelManager.RFReceivers(i).Channel
            ' A comma follows every channel except the last receiver in the manager's list.
            If i < oChannelManager.RFReceivers.Count - 1 Then
                lblReceiver.Text &= ","
            End If
            lblReceiver.Location = New Point(4 + iXpos + (i * 23), 7)
            lblReceiver.AutoSize = True
            lblReceiver.Font = New Font("Tahoma", 8, FontStyle.Underline)
            lblReceiver.BackColor = Color.Transparent
            lblReceiver.ForeColor = Color.White
            lblReceiver.Cursor = Cursors.Hand
            ' Every channel label opens the connection settings when clicked.
            AddHandler lblReceiver.Click, AddressOf ChannelClicked
            pnlChannels.Controls.Add(lblReceiver)
        Next

        'update image
        pbReceiver.Image = My.Resources.ReceiverConnected

    End Sub

    ''' <summary>
    ''' Raised by the shared channel manager. Both the receiver strip and the session id depend on
    ''' the connected devices.
    ''' </summary>
    Private Sub oChannelManager_DevicesChanged() Handles oChannelManager.DevicesChanged
        DisplayReceivers()
        UpdateSessionId()
    End Sub

    Private Sub ChannelClicked(ByVal sender As Object, ByVal e As EventArgs)
        Common.g_oSettings.DisplayConnectionInfoSettings()
    End Sub

    Private Sub lblSessionId_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSessionId.Click
        ' Opens the response form and passes the repository's FIPSEnabled flag.
        ResponseDevices.m_oResponseSource.ShowResponseWareForm(Repository.FIPSEnabled)
    End Sub

    ''' <summary>
    ''' Owner-draws each course row as an icon plus text. The text rectangle starts at the icon's
    ''' width plus 4 pixels, and the text is vertically centred.
    ''' </summary>
    Private Sub lbxCourses_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lbxCourses.DrawItem

        ' Index is -1 when an empty list is repainted, so there is nothing to draw.
        If e.Index < 0 Then Return

        Dim oCourseSolidBrush As New SolidBrush(lbxCourses.ForeColor)
        Dim bmIcon As Bitmap = My.Resources.ParticipantsIcon
        Dim rectText As Rectangle = New System.Drawing.Rectangle(e.Bounds.X + bmIcon.Width + 4, e.Bounds.Y + 1, e.Bounds.Width - bmIcon.Width - 4, e.Bounds.Height - 1)
        Dim rectImage As New Rectangle(2, e.Bounds.Y + 1, bmIcon.Width, bmIcon.Height)
        Dim oStringFormat As New StringFormat()
        oStringFormat.Alignment = StringAlignment.Near
        oStringFormat.LineAlignment = StringAlignment.Center

        ' The background is set here on every draw. When the list is disabled, for example while
        ' Anonymous is checked, it draws grey on grey.
        If lbxCourses.Enabled Then
            lbxCourses.BackColor = Color.White
        Else
            lbxCourses.BackColor = Color.FromArgb(223, 223, 223)
            oCourseSolidBrush.Color = Color.FromArgb(120, 120, 120)
        End If

        e.DrawBackground()

        e.Graphics.DrawImage(bmIcon, rectImage)

        'draw text
        e.Graphics.DrawString(lbxCourses.Items(e.Index).ToString(), _
            e.Font, oCourseSolidBrush, rectText, oStringFormat)

        'cleanup
        oCourseSolidBrush.Dispose()
        ' Each access to My.Resources.ParticipantsIcon returns a new Bitmap, so disposing this
        ' copy after drawing is safe.
        bmIcon.Dispose()
        oStringFormat.Dispose()

    End Sub

    ''' <summary>
    ''' Shows the warning and returns True when the main form is editing a question list. Callers
    ''' treat True as "do nothing".
    ''' </summary>
    Private Function EditingQuestionList() As Boolean
        If Not Common.g_frmMainNew Is Nothing AndAlso Common.g_frmMainNew.EditingQuestionList Then
            TTUI.TTMsgBox.ShowForm("Please close any open question lists before creating or importing a new list.", MsgBoxStyle.OkOnly, "TurningPoint")
            Return True 'do nothing
        End If
        Return False
    End Function

    Private Sub btnNewContent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewContent.Click
        ' Short-circuit order means the warning can only appear when the main form exists and is
        ' not disposed.
        If Not Common.g_frmMainNew Is Nothing AndAlso Not Common.g_frmMainNew.IsDisposed AndAlso Not EditingQuestionList() Then
            Common.g_frmMainNew.ShowContentManagerTab(True)
        End If
    End Sub

    Private Sub mnuImportQuestionList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportQuestionList.Click
        ' The listing is refreshed even when the dialog is cancelled. ImportQL also refreshes it
        ' after a successful import.
        ImportQL("Question List File|*.tpqx;*.tpq;*.tky")
        oTtDirectoryListing.Update()
    End Sub

    Private Sub mnuImportQuestionPoint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuImportQuestionPoint.Click
        ImportQL("QuestionPoint File|*.tqz")
        oTtDirectoryListing.Update()
    End Sub

    ''' <summary>
    ''' Asks for a file with the given filter and imports it into _CurrentDirectory. Nothing happens
    ''' when the dialog is cancelled.
    ''' </summary>
    Private Sub ImportQL(ByVal sFilter As String)

        Dim bDoImport As Boolean = True
        Dim oImportedQL As TTSession

        dlgOpenQuestionList.Filter = sFilter

        If dlgOpenQuestionList.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' With nothing selected in the tree, or no known folder, imports go to the main
            ' question list directory.
            If oTtDirectoryListing.tvwDirectoryListing.SelectedItem Is Nothing OrElse _CurrentDirectory = "" Then
                _CurrentDirectory = Repository.QuestionListDirectory 'def to main directory
            End If

            ' Any file not ending in .tpqx will be converted, so the user is asked first.
            ' Answering No skips the import.
            If Not dlgOpenQuestionList.FileName.EndsWith(".tpqx") Then
                If TTUI.TTMsgBox.ShowForm("File will be converted to new file type.  Do you wish to proceed?", vbYesNo, "TurningPoint") = Windows.Forms.DialogResult.No Then
                    bDoImport = False
                End If
            End If

            If bDoImport Then

                oImportedQL = FileIO.ImportQuestionList(dlgOpenQuestionList.FileName, _
                    _CurrentDirectory, True, "")

                ' A Nothing result means the import produced no session, so the listing is left as
                ' it is.
                If Not oImportedQL Is Nothing Then
                    oTtDirectoryListing.Update()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as EditingQuestionList, for participant lists.
    ''' </summary>
    Private Function EditingParticipantList() As Boolean
        If Not Common.g_frmMainNew Is Nothing AndAlso Common.g_frmMainNew.EditingParticipantList Then
            TTUI.TTMsgBox.ShowForm("Please close any open participant lists before creating or importing a new list.", MsgBoxStyle.OkOnly, "TurningPoint")
            Return True 'do nothing
        End If
        Return False
    End Function

    Private Sub btnNewPList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Opens the data manager tab under the same existence, disposal and editing checks as
        ' btnNewContent_Click.
        If Not Common.g_frmMainNew Is Nothing AndAlso Not Common.g_frmMainNew.IsDisposed AndAlso Not EditingParticipantList() Then
            Common.g_frmMainNew.ShowDataManagerTab(True, Nothing)
        End If

    End Sub

    Private Sub btnImportPList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Common.g_frmMainNew IsNot Nothing AndAlso Not EditingParticipantList() Then
            ' The course list is rebuilt afterwards so newly imported participant lists appear.
            Common.g_frmMainNew.ImportPList()
            PopulateCourses()
        End If
    End Sub

    Private Sub mnuSession_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSession.Click
        If Common.g_frmMainNew IsNot Nothing Then
            ' Importing a session can add courses, so the list is rebuilt afterwards.
            Common.g_frmMainNew.ImportSession()
            PopulateCourses()
        End If
    End Sub

    Private Sub chkAnonymous_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAnonymous.CheckedChanged
        ' Checking Anonymous disables the list and clears its selection. Unchecking re-selects
        ' index 0 ("Auto"), so LaunchPollingApplication always finds a valid index.
        If chkAnonymous.Checked Then
            lbxCourses.Enabled = False
            lbxCourses.SelectedIndex = -1
        Else
            lbxCourses.Enabled = True
            lbxCourses.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the course list with "Auto" first, then every non-special active course, and keeps
    ''' the previous selection when possible.
    ''' </summary>
    Public Sub PopulateCourses()
        Dim course_info As TTCourseInfo
        Dim original_sort_type As Repository.RepositorySortType
        Dim originally_selected_course As Lorvonia.Repository.TTCourseInfo = Nothing

        ' The old selection is remembered by reference. Only TTCourseInfo items qualify, so "Auto"
        ' is not remembered, and the list falls back to index 0 below.
        If lbxCourses.SelectedItem IsNot Nothing AndAlso TypeOf lbxCourses.SelectedItem Is TTCourseInfo Then
            originally_selected_course = CType(lbxCourses.SelectedItem, TTCourseInfo)
        End If

        lbxCourses.BeginUpdate()
        lbxCourses.Items.Clear()
        lbxCourses.Items.Add("Auto")
        original_sort_type = Repository.SortedBy
        For Each course_info In Repository.ActiveCourses
            If Not course_info.IsSpecialCourse Then lbxCourses.Items.Add(course_info)

            'see if we reloaded the course so that SelectedItem still points to it
            If Not originally_selected_course Is Nothing AndAlso _
            originally_selected_course Is course_info Then
                'reload the pointer
                lbxCourses.SelectedItem = lbxCourses.Items(lbxCourses.Items.Count - 1)
            End If
        Next
        ' If no match was found, "Auto" is selected so index 0 always resolves to Repository.Auto.
        If lbxCourses.SelectedItem Is Nothing Then lbxCourses.SelectedIndex = 0
        DrawHorizontalScroll(lbxCourses)
        ' BeginUpdate and EndUpdate suppress repaints while items are cleared and re-added.
        lbxCourses.EndUpdate()
    End Sub

    'Draws the horizontal scroll bar(StackOverflow) one item at a time.
    Private Sub DrawHorizontalScroll(ByVal list As ListBox)

        ' Measures every item's ToString with the list font and sets HorizontalExtent to the
        ' widest width plus 30. For example, a widest item of 180 pixels gives 210. The extent has
        ' effect only when the list shows a horizontal scrollbar.
        Dim g As Graphics = list.CreateGraphics
        Dim horizontalWidth As Integer = 0
        Dim strWidth As Integer = 0

        For Each item As Object In list.Items
            strWidth = CInt(g.MeasureString(item.ToString, list.Font).Width)
            If strWidth > horizontalWidth Then
                horizontalWidth = strWidth
            End If
        Next

        list.HorizontalExtent = horizontalWidth + 30
        g.Dispose()

    End Sub

    Public Sub UpdateSessionId()
        ' While connected, the label shows the session id. Otherwise it invites a click, which
        ' lblSessionId_Click turns into the connection form.
        If ResponseDevices.m_oResponseSource.RWWConnected Then
            lblSessionId.Text = ResponseDevices.m_oResponseSource.SessionID
            pbResponseWare.Image = My.Resources.ResponseWareConnected
        Else
            lblSessionId.Text = "Click to Connect"
            pbResponseWare.Image = My.Resources.ResponseWareDisconnected
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Required by the host interface. Nothing is refreshed when the form is shown again.
    ''' </summary>
    Public Sub ShowingAgain() Implements TTUI.iTTPhoenixChild.ShowingAgain

    End Sub

    Private Sub DefaultSaveLocationChanged()
        ' Refreshes the listing so it reflects the new default save location.
        oTtDirectoryListing.Update()
    End Sub

    'TP
    Private Sub pnlTPIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTPIcon.Click
        ' Each icon click maps its panel to one PollingApplication value. All checks happen in
        ' LaunchPollingApplication.
        LaunchPollingApplication(PollingApplication.PollingOption_TP)
    End Sub

    'TPAW  
    Private Sub pnlTPAWIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTPAWIcon.Click
        LaunchPollingApplication(PollingApplication.PollingOption_TPAW)
    End Sub

    'TK 
    Private Sub pnlTKIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTKIcon.Click
        LaunchPollingApplication(PollingApplication.PollingOption_TK)
    End Sub

    'Hover State TOP
    Private Sub pnlTPIcon_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTPIcon.MouseEnter
        ' Each hover state swaps all three panel images together, as a matching set chosen for the
        ' hovered panel.
        pnlTPIcon.BackgroundImage = My.Resources.tp_hoverstate_01
        pnlTPAWIcon.BackgroundImage = My.Resources.tp_hoverstate_02
        pnlTKIcon.BackgroundImage = My.Resources.tp_hoverstate_03

    End Sub

    Private Sub pnlTPAWIcon_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTPAWIcon.MouseEnter
        pnlTPIcon.BackgroundImage = My.Resources.tpaw_hoverstate_01
        pnlTPAWIcon.BackgroundImage = My.Resources.tpaw_hoverstate_02
        pnlTKIcon.BackgroundImage = My.Resources.tpaw_hoverstate_03

    End Sub

    Private Sub pnlTKIcon_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTKIcon.MouseEnter
        pnlTPIcon.BackgroundImage = My.Resources.selfpaced_hoverstate_01
        pnlTPAWIcon.BackgroundImage = My.Resources.selfpaced_hoverstate_02
        pnlTKIcon.BackgroundImage = My.Resources.selfpaced_hoverstate_03

    End Sub

    'mouse leave
    Private Sub pnlTPIcon_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTPIcon.MouseLeave
        ' Each MouseLeave handler resets all three panels to their up images, whichever panel was
        ' left.
        pnlTPIcon.BackgroundImage = My.Resources.TP_upstate
        pnlTPAWIcon.BackgroundImage = My.Resources.TPAW_upstate
        pnlTKIcon.BackgroundImage = My.Resources.Selfpaced_upstate

    End Sub

    Private Sub pnlTPAWIcon_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTPAWIcon.MouseLeave
        pnlTPIcon.BackgroundImage = My.Resources.TP_upstate
        pnlTPAWIcon.BackgroundImage = My.Resources.TPAW_upstate
        pnlTKIcon.BackgroundImage = My.Resources.Selfpaced_upstate

    End Sub

    Private Sub pnlTKIcon_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTKIcon.MouseLeave
        pnlTPIcon.BackgroundImage = My.Resources.TP_upstate
        pnlTPAWIcon.BackgroundImage = My.Resources.TPAW_upstate
        pnlTKIcon.BackgroundImage = My.Resources.Selfpaced_upstate

    End Sub

    Private Sub pnlTPIcon_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTPIcon.MouseDown
        ' A press changes only the pressed panel. The next MouseEnter or MouseLeave restores the
        ' full set.
        pnlTPIcon.BackgroundImage = My.Resources.tp_downstate

    End Sub

    Private Sub pnlTPAWIcon_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTPAWIcon.MouseDown
        pnlTPAWIcon.BackgroundImage = My.Resources.tpaw_downstate

    End Sub

    Private Sub pnlTKIcon_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTKIcon.MouseDown
        pnlTKIcon.BackgroundImage = My.Resources.selfpaced_downstate

    End Sub

    'TP Text
    Private Sub pnlTPIcon_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlTPIcon.Paint
        ' Captions are drawn at fixed coordinates below the panel's background image: the title at
        ' y 317 and the description from y 341. Fonts are created on each paint and disposed at
        ' the end.
        MyBase.OnPaint(e)
        'HEADER
        Dim _myTitleArea As New Font(Font.FontFamily, 10.0F, FontStyle.Bold)
        e.Graphics.DrawString("PowerPoint " & " " & " Polling", _
            _myTitleArea, System.Drawing.Brushes.Black, _
            New RectangleF(20, 317, 186, 16))

        Dim _myRegisteredMark As New Font(Font.FontFamily, 7.0F, FontStyle.Bold)
        ' The smaller mark is placed at x 98 so it follows the title text drawn at x 20.
        e.Graphics.DrawString("®", _
            _myRegisteredMark, System.Drawing.Brushes.Black, _
            New RectangleF(98, 316, 16, 16))
        _myRegisteredMark.Dispose()

        'DESCRIPTION
        e.Graphics.DrawString(kTPDescription, _
            _myTitleArea, System.Drawing.Brushes.DimGray, _
            New System.Drawing.RectangleF(20, 341, 186, 137))

        'Dispose  resources
        _myTitleArea.Dispose()
    End Sub

    'TPAW Text
    Private Sub pnlTPAWIcon_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlTPAWIcon.Paint
        ' Same layout as the first panel, with a narrower rectangle 172 pixels wide.
        MyBase.OnPaint(e)
        'HEADER
        Dim _myTitleArea As New Font(Font.FontFamily, 10.0F, FontStyle.Bold)
        e.Graphics.DrawString("Anywhere Polling", _
            _myTitleArea, System.Drawing.Brushes.Black, _
            New System.Drawing.RectangleF(21, 317, 172, 16))

        'DESCRIPTION
        e.Graphics.DrawString(kTPAWDescription, _
            _myTitleArea, System.Drawing.Brushes.DimGray, New System.Drawing.RectangleF(21, 341, 172, 110))

        'Dispose  resources
        _myTitleArea.Dispose()

    End Sub

    'TK Text
    Private Sub pnlTKIcon_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlTKIcon.Paint
        ' Same layout, with a rectangle 192 pixels wide starting at x 23.
        MyBase.OnPaint(e)
        'HEADER
        Dim _myTitleArea As New Font(Font.FontFamily, 10.0F, FontStyle.Bold)
        e.Graphics.DrawString("Self-Paced Polling", _
            _myTitleArea, System.Drawing.Brushes.Black, New System.Drawing.RectangleF(23, 317, 192, 16))

        'DESCRIPTION
        e.Graphics.DrawString(kTKDescription, _
            _myTitleArea, System.Drawing.Brushes.DimGray, New System.Drawing.RectangleF(23, 341, 192, 110))

        'Dispose  resources
        _myTitleArea.Dispose()

    End Sub
    Public Sub DisplayHelp()
        ' Opens help on the polling topic.
        TTUserControls.frmHelp.DisplayHelp(TTUserControls.frmHelp.eHelpType.TurningPointPolling)

    End Sub

    ' The double buffered panels where resized for better yet adding 1 pixel at a time
    Private Sub frmPollingManager_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' When the right pane sits at its minimum width, each resize moves the splitter left by
        ' one pixel while the left pane stays above its minimum plus one. For example, with a
        ' minimum of 25, a distance of 27 becomes 26 and then stops.
        If mainVerticalSplitter.Panel2.Width = mainVerticalSplitter.Panel2MinSize Then
            If mainVerticalSplitter.SplitterDistance > mainVerticalSplitter.Panel1MinSize + 1 Then
                mainVerticalSplitter.SplitterDistance = mainVerticalSplitter.SplitterDistance - 1
            End If
        End If
    End Sub
End Class
End Namespace
