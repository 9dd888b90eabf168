' Shows a live grid of participants and their responses to the current poll question. The grid is
' laid out as repeating name/response column pairs that fill the available width. Participant and
' polling callbacks from a controller update ParticipantData entries, found through a shared key
' lookup, and only set dirty flags; a 500 ms timer then re-sorts, re-sizes or redraws once per
' tick while the form is visible. Question type, display mode, bullets and answer texts are Shared
' fields so the nested ParticipantData class can format responses, so SetQuestion must run before
' any ParticipantData is built. Font size, sort choice, display mode and window location are read
' from and written back to the grid settings object.
Imports Turning
Imports Turning.TTSessionLibrary
Imports Turning.TTSessionLibrary.ITTPoll
Imports Turning.TTSessionLibrary.ITTSession
Imports System.ComponentModel
Imports TTPollingController

Public Class frmResponseDisplay
    Implements ITTPollingViewer, ITTParticipantListViewer

#Region "Class Variables"
    ''' <summary>
    ''' Drives the deferred redraw; callbacks never touch the grid directly, they only set the
    ''' _needs* flags below.
    ''' </summary>
    Private WithEvents _updateTimer As System.Windows.Forms.Timer
    Private _drawerOpen As Boolean = False
    ''' <summary>
    ''' Drawer height in unscaled pixels; multiplied by _scaleFactor.Height when the drawer is
    ''' opened.
    ''' </summary>
    Private Const DRAWER_OPEN_HEIGHT As Integer = 90

    Private _participants As TTSessionLibrary.TTParticipantList
    Private _sortType As SortType = SortType.PARTICIPANT

    Private _responseDisplayData As SortableBindingList(Of ParticipantData)
    ''' <summary>
    ''' Shared rather than per-instance so ParticipantData.Response can read it. As a result every
    ''' open instance of this form shares one display mode.
    ''' </summary>
    Private Shared _responseDisplayType As ResponseDisplayType = ResponseDisplayType.BULLETS
    Private Shared _questionType As TTQuestionType = TTQuestionType.MultipleChoice
    Private Shared _question As TTQuestion
    Private Shared _bulletStyle As TTBulletStyle
    ''' <summary>
    ''' Declared with upper bound 10 (11 slots), but only indexes 0 to 9 are filled. SetQuestion
    ''' re-creates both arrays, which also restores them after FormClosing sets them to Nothing.
    ''' </summary>
    Private Shared _answers(10) As String
    Private Shared _bullets(10) As String
    Private _fontSize As Integer
    Private _lineHeight As Integer

    Private _settings As iTTGridSettings

    Private _formLoaded As Boolean = False

    Private _rows As Integer = 1
    Private _columns As Integer = 1

    Private Const SEPARATOR_WIDTH As Integer = 1
    Private Const SEPARATOR_HEIGHT As Integer = 1

    ''' <summary>
    ''' Dirty flags consumed by HandleUpdateTimerTick. A sort implies a resize, and a resize implies
    ''' a refresh, because each step calls the next.
    ''' </summary>
    Private _needsSorted As Boolean = False
    Private _needsResized As Boolean = False
    Private _needsRefreshed As Boolean = False

    ''' <summary>
    ''' Set by the owner after construction; every use is null-checked because callbacks can arrive
    ''' before it is assigned or after FormClosing clears it.
    ''' </summary>
    Public Property ControllerObject As BaseController

    ''' <summary>
    ''' While True, new ParticipantData entries start with no response instead of copying the
    ''' participant's current one. OnPollingStateChanged resets it when polling returns to idle.
    ''' </summary>
    Public Shared Property SessionContinued As Boolean
#End Region

#Region "Class Constructors"

#End Region

#Region "Form Initialization"

    ''' <summary>
    ''' Builds the view from the participant list, settings and question. The order matters: the
    ''' question is stored first because the ParticipantData constructors format responses from the
    ''' shared question fields, and the font is set before ApplySort because the layout measures
    ''' text in the grid font.
    ''' </summary>
    Public Sub New(ByVal participants As TTSessionLibrary.TTParticipantList, ByVal settings As iTTGridSettings, ByVal question As TTSessionLibrary.ITTQuestion)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        _settings = settings

        SetQuestion(question)
        LoadParticipants(participants)
        InitializeFontSizes()
        SetDrawerOpen(False)
        InitResponseDisplayType()

        'Initialize sort
        _sortType = _settings.ResponseDisplaySortType
        ' Assumes combo items are in SortType order (0 participant, 1 response). A change of index
        ' raises SelectedIndexChanged, which writes the same value back to settings and flags a
        ' sort.
        cboSortType.SelectedIndex = _sortType
        ' Sorts and lays out immediately so the first paint is correct without waiting for a timer
        ' tick.
        ApplySort()

        'Initialize the update timer
        _updateTimer = New Timer()
        ' Half-second batching: any number of callbacks within one interval cause at most one sort
        ' or layout.
        _updateTimer.Interval = 500

        'Let the timer run
        _updateTimer.Start()

        ' Marks in the shared analytics object that the response display was used in this polling
        ' session.
        Lorvonia.Repository.Analytics.PollingSession.used_response_display = True

    End Sub

    ''' <summary>
    ''' Keeps the scale factor Windows Forms applies for DPI, so the drawer height set in code
    ''' scales like the designer layout. For example, a factor of 1.5 makes the open drawer 135
    ''' pixels tall instead of 90.
    ''' </summary>
    Protected Overrides Sub ScaleControl(factor As System.Drawing.SizeF, specified As System.Windows.Forms.BoundsSpecified)
        _scaleFactor = factor
        MyBase.ScaleControl(factor, specified)
    End Sub
    ''' <summary>
    ''' Stays 1,1 if no scaling occurs.
    ''' </summary>
    Dim _scaleFactor As SizeF = New SizeF(1, 1)

#End Region

#Region "Public Functions"

    ''' <summary>
    ''' Puts every entry back to the non-response text; the Response setter turns Nothing into that
    ''' text. Only a sort is needed when ordering depends on responses; otherwise a redraw is
    ''' enough.
    ''' </summary>
    Public Sub ClearResponseData()
        'Reset all response data
        If _responseDisplayData IsNot Nothing Then
            For Each pd As ParticipantData In _responseDisplayData
                pd.Response = Nothing
            Next
        End If

        'Redraw the grid
        If _sortType = SortType.RESPONSE Then
            _needsSorted = True
        Else
            _needsRefreshed = True
        End If
    End Sub

    ''' <summary>
    ''' Re-reads each participant's current response through ParticipantData. Entries whose
    ''' participant has no current response keep their present value.
    ''' </summary>
    Public Sub UpdateAllResponses()
        'Iterate through all entries updating response data
        For Each pd As ParticipantData In _responseDisplayData
            pd.UpdateResponseFromParticipant()
        Next

        'Redraw the grid
        If _sortType = SortType.RESPONSE Then
            _needsSorted = True
        Else
            _needsRefreshed = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the shared bullet and answer tables that ParticipantData.Response uses for choice
    ''' questions. Other question types leave both arrays empty after the ReDim, because their
    ''' responses are shown raw.
    ''' </summary>
    Public Sub SetQuestion(ByVal question As TTSessionLibrary.ITTQuestion)

        _question = question
        ReDim _bullets(10)
        ReDim _answers(10)
        If _question IsNot Nothing Then
            _questionType = _question.TPQuestionType
            If _question.TPQuestionType = TTQuestionType.MultipleChoice OrElse _question.TPQuestionType = TTQuestionType.YesNo OrElse _question.TPQuestionType = TTQuestionType.MultiSelect OrElse _question.TPQuestionType = TTQuestionType.TrueFalse Then
                ' Relies on an implicit conversion from the question interface; this branch only
                ' runs for the four choice types named above.
                Dim q As MultiChoiceQuestion = _question
                _bulletStyle = q.BulletStyle
                For i As Integer = 0 To 9
                    ' _bullets stays in position order (0 is the first answer); the Response
                    ' setter converts the keypad digit to a position when the bullet style is not
                    ' Numbers.
                    _bullets(i) = q.GetBullet(i)
                    ' _answers(d) is the answer keypad digit d picks: 1 the first, 0 the tenth.
                    Dim answer As TTAnswer = q.AnswerLookup((i + 9) Mod 10)
                    If answer IsNot Nothing Then
                        _answers(i) = answer.Text
                    Else
                        _answers(i) = My.Resources.Localization.ResponseDisplayNonResponse
                    End If
                Next

            End If
        Else
            ' With no question, every slot shows the non-response text so any later lookup still
            ' yields a string.
            For i As Integer = 0 To 9
                _bullets(i) = My.Resources.Localization.ResponseDisplayNonResponse
                _answers(i) = My.Resources.Localization.ResponseDisplayNonResponse
            Next
        End If
    End Sub

    ''' <summary>
    ''' Replaces the whole data set. The shared lookup is cleared first because each ParticipantData
    ''' constructor adds its key with SortedList.Add, which throws on a duplicate key.
    ''' </summary>
    Public Sub LoadParticipants(ByVal participantList As TTSessionLibrary.TTParticipantList)
        ParticipantData.clearLookup()
        _participants = participantList
        _responseDisplayData = New SortableBindingList(Of ParticipantData)
        For Each p As TTSessionLibrary.TTParticipant In _participants.Participants
            _responseDisplayData.Add(New ParticipantData(p))
        Next
        ' Sorting also recalculates the layout, so the new row count is picked up on the next
        ' tick.
        _needsSorted = True
    End Sub

#End Region

#Region "Private Functions"

    Private Sub InitializeFontSizes()
        _fontSize = _settings.ResponseDisplayFontSize
        UpdateFontSize()
    End Sub

    ''' <summary>
    ''' Builds a new font in the same family at _fontSize, saves the size to settings, and flags a
    ''' resize because row height and column width both come from the grid font.
    ''' </summary>
    Private Sub UpdateFontSize()
        Dim curFont As Font = dgvParticipantGrid.Font
        Dim newFont As New Font(curFont.FontFamily.Name, _fontSize)
        dgvParticipantGrid.Font = newFont
        _settings.ResponseDisplayFontSize = _fontSize
        _needsResized = True
    End Sub

    Private Sub InitResponseDisplayType()
        _responseDisplayType = _settings.ResponseDisplayResponseDisplayType
    End Sub

    ''' <summary>
    ''' Switches only between TEXT and BULLETS and saves the choice; the caller must flag a refresh
    ''' so the grid shows the new form.
    ''' </summary>
    Private Sub ToggleResponseDisplayType()
        If _responseDisplayType = ResponseDisplayType.TEXT Then
            _responseDisplayType = ResponseDisplayType.BULLETS
        ElseIf _responseDisplayType = ResponseDisplayType.BULLETS Then
            _responseDisplayType = ResponseDisplayType.TEXT
        End If
        _settings.ResponseDisplayResponseDisplayType = _responseDisplayType

    End Sub

    ''' <summary>
    ''' Numeric questions are ordered by value, so "10" follows "9". All other response sorts
    ''' compare the displayed strings, which for choice questions depends on the bullet or text
    ''' mode. Both response comparers put non-responses last and break ties by name.
    ''' </summary>
    Private Sub ApplySort()
        Select Case _sortType
            Case SortType.PARTICIPANT
                _responseDisplayData.Sort(New ParticipantDataNameComparer())
            Case SortType.RESPONSE
                Select Case _questionType
                    Case TTQuestionType.Numeric
                        _responseDisplayData.Sort(New ParticipantDataNumericResponseComparer())
                    Case Else
                        _responseDisplayData.Sort(New ParticipantDataResponseComparer())
                End Select
        End Select
        RecalculateSizes()
    End Sub

    ''' <summary>
    ''' Works out how many name/response column pairs fit across the grid and how many rows are
    ''' needed, then rebuilds the grid. Also refreshes the shared _questionType, because the width
    ''' factor depends on it.
    ''' </summary>
    Private Sub RecalculateSizes()

        If _question IsNot Nothing Then
            _questionType = _question.TPQuestionType
        End If
        Dim maxGridSize As Size = dgvParticipantGrid.Size
        Dim maxRows As Integer = 0
        If _responseDisplayData IsNot Nothing Then
            maxRows = _responseDisplayData.Count
        End If

        Dim participantSize As New SizeF
        participantSize = (New SizeF())
        Using g As Graphics = dgvParticipantGrid.CreateGraphics()
            ' Width of the name template in the grid font, wrapped at roughly half the grid width,
            ' is the basis for every column's width.
            participantSize = g.MeasureString(RESPONSE_DISPLAY_NAME_TEMPLATE, dgvParticipantGrid.Font, dgvParticipantGrid.Width / 2 - 2)
        End Using
        ' Example: a 100 px template for a TrueFalse question gives 100 * 1.5 + 1 = 151 px per
        ' column.
        Dim columnSize As Integer = CInt(participantSize.Width * questionTypeWidthFactor(_questionType)) + SEPARATOR_WIDTH

        ' Four pixels of padding above the font height; LayoutGrid applies this to every row.
        _lineHeight = dgvParticipantGrid.Font.Height + 4

        Dim rowHeight As Integer = _lineHeight + SEPARATOR_HEIGHT
        'this takes the scrollbar height into account
        maxGridSize.Height -= rowHeight

        ' Counts single columns; they are paired into name and response below.
        Dim maxColumnsPossible As Integer = maxGridSize.Width \ columnSize
        Dim maxRowsPossible As Integer = maxGridSize.Height \ rowHeight

        ' An odd count above 2 is rounded down to even, and anything below 2 is raised to 2, so
        ' halving gives at least one pair. Examples: 5 columns give 2 pairs, 3 give 1, and 0 gives
        ' 1.
        If maxColumnsPossible Mod 2 = 1 And maxColumnsPossible > 2 Then
            maxColumnsPossible -= 1
        End If
        If maxColumnsPossible < 2 Then
            maxColumnsPossible = 2
        End If
        maxColumnsPossible \= 2

        ' Never uses more pairs than there are participants, so 1 participant in a wide grid gets
        ' a single pair.
        If maxRows >= maxColumnsPossible Then
            _columns = maxColumnsPossible
        Else
            _columns = maxRows
        End If

        ' This check must come before the division below, because _columns is 0 when there are no
        ' participants. It lays out the empty grid and returns before the division.
        If maxRows = 0 Then
            _columns = 1
            _rows = 0
            LayoutGrid()
            Return
        Else
            ' Ceiling division: 7 participants in 2 pairs gives 7 \ 2 = 3, and 3 * 2 < 7 raises it
            ' to 4 rows.
            _rows = maxRows \ _columns
            If _rows * _columns < maxRows Then
                _rows += 1
            End If
        End If
        LayoutGrid()

    End Sub

    ''' <summary>
    ''' Widens columns for question types whose responses tend to be longer: 1.5 for TrueFalse,
    ''' MultiSelect and YesNo, 2 for Dropdown and Likert, and 1 for everything else.
    ''' </summary>
    Private Function questionTypeWidthFactor(ByVal questionType As TTSessionLibrary.TTQuestionType) As Single
        Select Case questionType
            Case TTSessionLibrary.TTQuestionType.Timer
                questionTypeWidthFactor = 1
            Case TTSessionLibrary.TTQuestionType.TrueFalse, TTSessionLibrary.TTQuestionType.MultiSelect, TTSessionLibrary.TTQuestionType.YesNo
                questionTypeWidthFactor = 1.5
            Case TTSessionLibrary.TTQuestionType.MultipleChoice
                questionTypeWidthFactor = 1
            Case TTSessionLibrary.TTQuestionType.Numeric
                questionTypeWidthFactor = 1
            Case TTSessionLibrary.TTQuestionType.Dropdown
                questionTypeWidthFactor = 2
            Case TTSessionLibrary.TTQuestionType.Likert
                questionTypeWidthFactor = 2
            Case TTSessionLibrary.TTQuestionType.Exclusive
                questionTypeWidthFactor = 1
            Case Else
                questionTypeWidthFactor = 1
        End Select
    End Function

    ''' <summary>
    ''' Writes the participants into the grid row by row, reusing existing rows, adding missing ones
    ''' and removing extras, so the grid is never cleared and rebuilt.
    ''' </summary>
    Private Sub LayoutGrid()

        dgvParticipantGrid.RowTemplate.MinimumHeight = _lineHeight
        dgvParticipantGrid.RowTemplate.Height = _lineHeight

        ' Each pair is a name column at an even index and a response column at the next odd index.
        dgvParticipantGrid.ColumnCount = _columns * 2

        For i As Integer = 0 To _columns * 2 - 1 Step 1
            If i Mod 2 = 0 Then
                dgvParticipantGrid.Columns(i).HeaderText = My.Resources.Localization.ResponseDisplayParticipantHeader
            Else
                dgvParticipantGrid.Columns(i).HeaderText = My.Resources.Localization.ResponseDisplayResponseHeader
                ' A wider divider after every response column except the last visibly separates
                ' the pairs.
                If i < _columns * 2 - 2 Then
                    dgvParticipantGrid.Columns(i).DividerWidth = 2
                End If
            End If
            ' Header clicks must not re-sort, because cells do not map to one participant per row.
            dgvParticipantGrid.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        Dim maxRows As Integer = _responseDisplayData.Count

        For r As Integer = 0 To _rows - 1 Step 1
            ' Cells past the last participant stay Nothing, so the final row shows blank pairs.
            Dim values(_columns * 2) As String
            For c As Integer = 0 To _columns - 1 Step 1
                ' Row-major placement: with 3 pairs, participant 7 lands in row 2, pair 1, which
                ' is grid columns 2 and 3.
                If (r * _columns) + c < maxRows Then
                    values(c * 2) = _responseDisplayData.ElementAt(r * _columns + c).DisplayName
                    values(c * 2 + 1) = _responseDisplayData.ElementAt(r * _columns + c).Response
                End If
            Next

            If r < dgvParticipantGrid.Rows.Count Then
                dgvParticipantGrid.Rows(r).SetValues(values)
                ' Set per row as well because rows that already exist do not pick up the new
                ' RowTemplate height.
                dgvParticipantGrid.Rows(r).MinimumHeight = _lineHeight
                dgvParticipantGrid.Rows(r).Height = _lineHeight
            Else
                dgvParticipantGrid.Rows.Add(values)
                dgvParticipantGrid.Rows(r).Height = _lineHeight
            End If
        Next
        ' Removes surplus rows from the end when the participant count or column count shrinks.
        While dgvParticipantGrid.Rows.Count > _rows
            dgvParticipantGrid.Rows.RemoveAt(_rows)
        End While

        dgvParticipantGrid.Refresh()
    End Sub

#End Region

#Region "Form Controls"

    ''' <summary>
    ''' Flips the drawer between collapsed (only the toggle button visible) and open (font,
    ''' display-type and sort controls shown), updating the toggle image and accessible name to
    ''' match.
    ''' </summary>
    Private Sub ToggleDrawer()
        If _drawerOpen Then
            btnFontDecrease.Visible = False
            btnFontIncrease.Visible = False
            btnDisplayTypeToggle.Visible = False
            lblSorting.Visible = False
            cboSortType.Visible = False
            btnDrawerToggle.Image = My.Resources.Resources.windowShadeUp
            btnDrawerToggle.AccessibleName = My.Resources.Accessibility.ExpandDrawer
            ' Collapsed height is tied to the button so the toggle stays fully visible at any DPI.
            pnlOptionsPanel.Height = btnDrawerToggle.Height + 5
        Else
            btnFontDecrease.Visible = True
            btnFontIncrease.Visible = True
            btnDisplayTypeToggle.Visible = True
            lblSorting.Visible = True
            cboSortType.Visible = True
            btnDrawerToggle.Image = My.Resources.Resources.windowShadeDown
            btnDrawerToggle.AccessibleName = My.Resources.Accessibility.CollapseDrawer
            pnlOptionsPanel.Height = DRAWER_OPEN_HEIGHT * _scaleFactor.Height
        End If
        _drawerOpen = Not _drawerOpen
    End Sub

    ''' <summary>
    ''' Sets the drawer to a given state rather than flipping it, which keeps _drawerOpen and the
    ''' visible controls in step at startup.
    ''' </summary>
    Private Sub SetDrawerOpen(ByVal open As Boolean)
        If open Then
            btnFontDecrease.Visible = True
            btnFontIncrease.Visible = True
            btnDisplayTypeToggle.Visible = True
            lblSorting.Visible = True
            cboSortType.Visible = True
            btnDrawerToggle.Image = My.Resources.Resources.windowShadeDown
            btnDrawerToggle.AccessibleName = My.Resources.Accessibility.CollapseDrawer
            pnlOptionsPanel.Height = DRAWER_OPEN_HEIGHT * _scaleFactor.Height
        Else
            btnFontDecrease.Visible = False
            btnFontIncrease.Visible = False
            btnDisplayTypeToggle.Visible = False
            lblSorting.Visible = False
            cboSortType.Visible = False
            btnDrawerToggle.Image = My.Resources.Resources.windowShadeUp
            btnDrawerToggle.AccessibleName = My.Resources.Accessibility.ExpandDrawer
            pnlOptionsPanel.Height = btnDrawerToggle.Height + 5
        End If
        _drawerOpen = open
    End Sub

#End Region

#Region "CallBack Functions"

#Region "IParticipantListViewer Implementation"

    ''' <summary>
    ''' Catch all change. Useful when large object is changed which affects all data displayed
    ''' </summary>
    Public Sub OnDevicesChanged() Implements ITTParticipantListViewer.OnDevicesChanged

    End Sub

#End Region

#Region "IPollingViewer Implementation"

    ''' <summary>
    ''' Catch all change. Useful when large object is changed which affects all data displayed
    ''' </summary>
    Public Sub OnPollingStateChanged(newType As ITTPollingController.PollingType, newState As ITTPollingController.PollingState) Implements ITTPollingViewer.OnPollingStateChanged
        ' Only the return to idle with no polling type is handled; that point marks the start of a
        ' new question, so old responses are wiped and the current question is reloaded.
        If newType = ITTPollingController.PollingType.None Then
            If newState = ITTPollingController.PollingState.Idle Then
                'Reset SessionContinued when returning to TTPoller. It will not work until starting over with a new session.
                SessionContinued = False

                'Clear all responses
                ClearResponseData()

                If ControllerObject IsNot Nothing AndAlso ControllerObject.CurrentQuestion IsNot Nothing Then
                    SetQuestion(ControllerObject.CurrentQuestion)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Catches a removed response.  This is specific to the removal of a response.
    ''' </summary>
    ''' <param name="response">The removed response that should be handled (could be null)</param>
    ''' <remarks></remarks>
    Public Sub OnResponseCleared(response As TTResponse) Implements ITTPollingViewer.OnResponseCleared
        ' Looks up the entry by participant key; a key not in the lookup is ignored and nothing is
        ' flagged.
        If response IsNot Nothing Then 'because of the removed response, the response may be null
            'the response passed actually contains the key for its participant
            Dim pd As ParticipantData = ParticipantData.FindParticipantDataByKey(response.Responder.Participant.Key)

            If pd IsNot Nothing Then
                pd.Response = Nothing
                If _sortType = SortType.RESPONSE Then
                    _needsSorted = True
                Else
                    _needsRefreshed = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Catches a newly received response.  This is specific to a single, incoming vote/response
    ''' </summary>
    ''' <param name="response">the TTResponse received from the device. It contains the vote value and the participant, among other items</param>
    ''' <remarks></remarks>
    Public Sub OnResponseReceived(response As TTResponse) Implements ITTPollingViewer.OnResponseReceived
        If response IsNot Nothing Then 'again, because the response can actuall be a cleared response, check for nothing before doing work
            'the response actually contains the key for the given participant
            Dim pd As ParticipantData = ParticipantData.FindParticipantDataByKey(response.Responder.Participant.Key)

            If pd IsNot Nothing Then
                ' The raw response string is stored and then formatted by the Response setter
                ' using the shared question tables.
                pd.Response = response.Response
            End If

            ' Flags work even when no entry matched.
            If _sortType = SortType.RESPONSE Then
                _needsSorted = True
            Else
                _needsRefreshed = True
            End If
        End If
    End Sub

    Public Sub OnFilterChanged() Implements ITTPollingViewer.OnFilterChanged

    End Sub

#End Region

#Region "ParticipantList Implementation"

    ''' <summary>
    ''' Adds the participant if it is not yet shown, then raises a DisplayName change. A name change
    ''' alters the order only under name sorting, so other sort modes just redraw.
    ''' </summary>
    Public Sub OnParticipantInfoChanged(ByVal participant As TTParticipant) Implements ITTParticipantListViewer.OnParticipantInfoChanged
        'The only real change involved here is the name of an entity, so notify all
        'all cells that that entity contains might have changed
        Dim oldPD As ParticipantData = ParticipantData.FindParticipantDataByKey(participant.Key)
        If oldPD Is Nothing Then
            'the Participant key wasn't found. This is a new participant.
            oldPD = New ParticipantData(participant)
        End If

        ' Guards against a second copy when the lookup already held this entry.
        If Not _responseDisplayData.Contains(oldPD) Then
            _responseDisplayData.Add(oldPD)
        End If

        oldPD.UserDataChanged()

        'Sort if we need to
        If _sortType = SortType.PARTICIPANT Then
            _needsSorted = True
        Else
            _needsRefreshed = True
        End If
    End Sub

    ''' <summary>
    ''' Same add-if-missing path as OnParticipantInfoChanged, but it always re-sorts so the newcomer
    ''' lands in the right place and the row count is recalculated.
    ''' </summary>
    Public Sub OnParticipantInserted(ByVal newParticipant As TTParticipant) Implements ITTParticipantListViewer.OnParticipantInserted
        'First we need to find the corresponding ParticipantData object in the hashtable
        Dim oldPD As ParticipantData = ParticipantData.FindParticipantDataByKey(newParticipant.Key)

        If oldPD Is Nothing Then
            'the Participant key wasn't found. This is a new participant.
            oldPD = New ParticipantData(newParticipant)
        End If

        If Not _responseDisplayData.Contains(oldPD) Then
            _responseDisplayData.Add(oldPD)
        End If

        oldPD.UserDataChanged()

        'Sort if we need to
        _needsSorted = True
    End Sub

    ''' <summary>
    ''' Reloads everything from the controller's current session; this does nothing when there is no
    ''' controller or session.
    ''' </summary>
    Public Sub OnParticipantListChanged() Implements ITTParticipantListViewer.OnParticipantListChanged
        If ControllerObject IsNot Nothing AndAlso ControllerObject.CurrentSession IsNot Nothing Then
            LoadParticipants(ControllerObject.CurrentSession.ParticipantList)
        End If
    End Sub


    Public Sub OnParticipantMoved(ByVal participant As TTParticipant, ByVal oldPosition As Integer, ByVal newPosition As Integer) Implements ITTParticipantListViewer.OnParticipantMoved

    End Sub

    ''' <summary>
    ''' Removes the entry from both the grid list and the shared lookup, so a later insert with the
    ''' same key builds a fresh entry. Then re-reads all responses.
    ''' </summary>
    Public Sub OnParticipantRemoved(ByVal oldParticipant As TTParticipant) Implements ITTParticipantListViewer.OnParticipantRemoved
        Dim oldPD As ParticipantData = ParticipantData.FindParticipantDataByKey(oldParticipant.Key)
        If oldPD IsNot Nothing Then
            If _responseDisplayData.Remove(oldPD) Then
                ParticipantData.RemoveParticipantDataFromLookup(oldParticipant.Key)
                _needsSorted = True
                UpdateAllResponses()
            End If
        End If
    End Sub

#End Region

    Private Sub btnFontDecrease_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFontDecrease.Click
        ' Steps by 2 points; from an even start size the range stays between 8 and 48.
        If _fontSize > 8 Then
            _fontSize -= 2
            UpdateFontSize()
        End If
    End Sub

    Private Sub btnFontIncrease_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFontIncrease.Click
        If _fontSize < 48 Then
            _fontSize += 2
            UpdateFontSize()
        End If
    End Sub

    Private Sub cboSortType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSortType.SelectedIndexChanged
        ' Relies on the combo index matching the SortType values; the choice is persisted at once.
        _sortType = cboSortType.SelectedIndex
        _settings.ResponseDisplaySortType = _sortType

        _needsSorted = True
    End Sub

    Private Sub btnDrawerToggle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDrawerToggle.Click
        ToggleDrawer()
    End Sub

    ''' <summary>
    ''' The first location change is skipped, so the position saved in settings is not overwritten
    ''' while the form is first being placed.
    ''' </summary>
    Private Sub frmResponseDisplay_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged
        If _formLoaded Then
            _settings.SaveFormLocation(Me)
        Else
            _formLoaded = True
        End If
    End Sub

    Private Sub frmResponseDisplay_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        _needsResized = True
    End Sub

    Private Sub frmResponseDisplay_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' Restores the saved position each time the form is shown; the controller is told about
        ' every visibility change.
        If Visible Then
            _settings.LoadFormLocation(Me)

        End If
        If ControllerObject IsNot Nothing Then
            ControllerObject.FormVisibilityChanged(Me, Visible)
        End If
    End Sub

    Private Sub frmResponseDisplay_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        If ControllerObject IsNot Nothing Then
            ControllerObject.FormVisibilityChanged(Me, Visible)
        End If
    End Sub

    ''' <summary>
    ''' Detaches from the controller first so no more callbacks arrive. Then it stops the timer and
    ''' drops the data. The shared answer and bullet arrays are set to Nothing until SetQuestion
    ''' re-creates them.
    ''' </summary>
    Private Sub frmResponseDisplay_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If ControllerObject IsNot Nothing Then
            ControllerObject.FormVisibilityChanged(Me, False)
            ControllerObject.DetachParticipantListViewer(Me)
            ControllerObject.DetachPollingViewer(Me)
            ControllerObject = Nothing
        End If

        If _updateTimer IsNot Nothing Then
            _updateTimer.Stop()
            _updateTimer.Dispose()
        End If

        _question = Nothing
        _participants = Nothing
        _responseDisplayData.Clear()
        _responseDisplayData = Nothing

        _answers = Nothing
        _bullets = Nothing

    End Sub

#End Region

#Region "Timer Controls"

    ''' <summary>
    ''' Runs at most one of sort, resize or refresh per tick. Each higher step covers the lower
    ''' ones, so all three flags are cleared together. While the form is hidden, the flags are kept
    ''' and applied on the first visible tick.
    ''' </summary>
    Private Sub HandleUpdateTimerTick(sender As Object, e As EventArgs) Handles _updateTimer.Tick
        If Visible Then
            If _needsSorted Then
                ApplySort()
            ElseIf _needsResized Then
                RecalculateSizes()
            ElseIf _needsRefreshed Then
                LayoutGrid()
            End If

            _needsSorted = False
            _needsResized = False
            _needsRefreshed = False
        End If
    End Sub

    Private Sub btnDisplayTypeToggle_Click(sender As Object, e As EventArgs) Handles btnDisplayTypeToggle.Click
        ToggleResponseDisplayType()
        _needsRefreshed = True
    End Sub

    ''' <summary>
    ''' Shows a cell's text as its tooltip, because narrow columns may cut it off. The index checks
    ''' guard against events for header cells or for rows and columns removed by a layout change.
    ''' </summary>
    Private Sub dgvParticipantGrid_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvParticipantGrid.CellMouseEnter
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then
            Return
        ElseIf e.ColumnIndex >= dgvParticipantGrid.Columns.Count Then
            Return
        ElseIf e.RowIndex >= dgvParticipantGrid.Rows.Count Then
            Return
        End If

        With dgvParticipantGrid(e.ColumnIndex, e.RowIndex)
            If TypeOf (.Value) Is String Then
                Dim value As String = .Value
                ' Long texts are limited to 500 characters plus "..." so the tooltip stays
                ' readable.
                If value.Length > 500 Then
                    .ToolTipText = value.Substring(0, 500) & "..."
                Else
                    .ToolTipText = value
                End If
            End If
        End With
    End Sub

#End Region

#Region "Helper Classes"

    ''' <summary>
    ''' Wraps one participant for display and keeps all three renderings of its response (raw,
    ''' bullets, answer text) so switching display mode needs no recalculation. A Shared SortedList
    ''' maps participant keys to instances so callbacks can find the entry for a response.
    ''' </summary>
    Public Class ParticipantData
        Implements INotifyPropertyChanged

        Private _participant As TTSessionLibrary.TTParticipant
        Private _response As String = My.Resources.Localization.ResponseDisplayNonResponse
        Private _responseBullet As String = My.Resources.Localization.ResponseDisplayNonResponse
        Private _responseText As String = My.Resources.Localization.ResponseDisplayNonResponse

        Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Private Shared _participantLookup As New Generic.SortedList(Of Integer, ParticipantData)

        ''' <summary>
        ''' Registers itself in the shared lookup on construction; building two for the same key
        ''' without clearing or removing first makes SortedList.Add throw.
        ''' </summary>
        Public Sub New(ByRef participant As TTSessionLibrary.TTParticipant)
            _participant = participant
            _participantLookup.Add(_participant.Key, Me)

            ' Copies the participant's current response unless the session was continued, in which
            ' case it starts empty.
            If _participant IsNot Nothing AndAlso _participant.CurrentResponse IsNot Nothing AndAlso Not SessionContinued Then
                Me.Response = _participant.CurrentResponse.Response
            Else
                _response = My.Resources.Localization.ResponseDisplayNonResponse
                _responseBullet = My.Resources.Localization.ResponseDisplayNonResponse
                _responseText = My.Resources.Localization.ResponseDisplayNonResponse
            End If

        End Sub

        Public Shared Function FindParticipantDataByKey(ByVal key As Integer) As ParticipantData
            Dim PD As ParticipantData = Nothing
            If _participantLookup.ContainsKey(key) Then
                PD = _participantLookup(key)
            End If
            Return PD
        End Function

        Public Shared Sub RemoveParticipantDataFromLookup(ByVal key As Integer)
            If _participantLookup.ContainsKey(key) Then
                _participantLookup.Remove(key)
            End If
        End Sub

        Public Shared Sub clearLookup()
            _participantLookup.Clear()
        End Sub

        Public ReadOnly Property DisplayName As String
            Get
                Return _participant.DisplayName
            End Get
        End Property

        ''' <summary>
        ''' For the four choice types the value depends on the shared display mode: answer text or
        ''' bullets. Numeric and all other types return the raw response.
        ''' </summary>
        Public Property Response As String
            Get
                Select Case _questionType
                    Case TTSessionLibrary.TTQuestionType.MultiSelect, TTSessionLibrary.TTQuestionType.MultipleChoice, TTSessionLibrary.TTQuestionType.TrueFalse, TTSessionLibrary.TTQuestionType.YesNo
                        Select Case _responseDisplayType
                            Case ResponseDisplayType.TEXT
                                Return _responseText
                            Case ResponseDisplayType.BULLETS
                                Return _responseBullet
                        End Select
                    Case Else
                        Return _response
                End Select
            End Get
            Set(ByVal value As String)
                ' Null or empty means no response, and all three forms fall back to the
                ' non-response text.
                If String.IsNullOrEmpty(value) Then
                    _response = My.Resources.Localization.ResponseDisplayNonResponse
                    _responseBullet = My.Resources.Localization.ResponseDisplayNonResponse
                    _responseText = My.Resources.Localization.ResponseDisplayNonResponse
                Else
                    _response = value

                    Select Case _questionType
                        Case TTSessionLibrary.TTQuestionType.MultipleChoice
                            If _bulletStyle <> TTBulletStyle.Numbers Then
                                ' Converts the keypad digit to a bullet position when bullets are
                                ' not numbers: "1" gives _bullets(0) and "0" gives _bullets(9).
                                ' With the Numbers style the digit indexes _bullets directly.
                                _responseBullet = _bullets((CInt(_response) + 9) Mod 10)
                            Else
                                _responseBullet = _bullets(CInt(_response))
                            End If
                            ' _answers is already keyed by digit, so no conversion is needed here.
                            _responseText = _answers(CInt(_response))
                        Case TTSessionLibrary.TTQuestionType.TrueFalse, TTSessionLibrary.TTQuestionType.YesNo, TTSessionLibrary.TTQuestionType.MultiSelect
                            _responseBullet = ""
                            _responseText = ""
                            ' Each character is one selected digit. For "13" with letter bullets,
                            ' the result is _bullets(0), then ", ", then _bullets(2), and the text
                            ' is _answers(1) and _answers(3), also joined by ", ".
                            For i As Integer = 0 To _response.Length - 1
                                If _bulletStyle <> TTBulletStyle.Numbers Then
                                    _responseBullet &= _bullets((CInt(_response.Substring(i, 1)) + 9) Mod 10)
                                Else
                                    _responseBullet &= _bullets(CInt(_response.Substring(i, 1)))
                                End If

                                If i < _response.Length - 1 Then
                                    _responseBullet &= ", "
                                End If

                                _responseText &= _answers(CInt(_response.Substring(i, 1)))
                                If i < _response.Length - 1 Then
                                    _responseText &= ", "
                                End If
                            Next
                    End Select
                End If

                ' Raised for every assignment, including resets to no response.
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Response"))
            End Set
        End Property


        ''' <summary>
        ''' Raises a change for DisplayName only; the name itself is always read live from the
        ''' participant.
        ''' </summary>
        Public Sub UserDataChanged()
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("DisplayName"))
        End Sub

        ''' <summary>
        ''' Leaves the current value in place when the participant has no current response, so a
        ''' cleared entry is not restored.
        ''' </summary>
        Public Sub UpdateResponseFromParticipant()
            If _participant IsNot Nothing AndAlso _participant.CurrentResponse IsNot Nothing Then
                Me.Response = _participant.CurrentResponse.Response
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Orders by display name with the current culture's string comparison.
    ''' </summary>
    Public Class ParticipantDataNameComparer
        Implements IComparer(Of ParticipantData)

        Public Function Compare(x As ParticipantData, y As ParticipantData) As Integer Implements System.Collections.Generic.IComparer(Of ParticipantData).Compare
            Return [String].Compare(x.DisplayName, y.DisplayName)
        End Function
    End Class

    Public Class ParticipantDataResponseComparer
        Implements IComparer(Of ParticipantData)

        ''' <summary>
        ''' Compares the displayed response strings, so choice questions sort by bullet or by answer
        ''' text depending on the display mode. Non-responses always go after real responses, and
        ''' equal responses are ordered by name.
        ''' </summary>
        Public Function Compare(x As ParticipantData, y As ParticipantData) As Integer Implements System.Collections.Generic.IComparer(Of ParticipantData).Compare
            Dim xRes As String = x.Response
            Dim yRes As String = y.Response

            Dim ret As Integer = [String].Compare(xRes, yRes)
            Dim nonResponse As String = My.Resources.Localization.ResponseDisplayNonResponse
            If xRes = nonResponse And yRes <> nonResponse Then
                ret = 1
            ElseIf xRes <> nonResponse And yRes = nonResponse Then
                ret = -1
            End If

            If ret = 0 Then
                ret = [String].Compare(x.DisplayName, y.DisplayName)
            End If
            Return ret
        End Function
    End Class

    Public Class ParticipantDataNumericResponseComparer
        Implements IComparer(Of ParticipantData)

        ''' <summary>
        ''' Compares responses as numbers, so "9" comes before "10". If either response fails to
        ''' convert, it falls back to a plain string comparison. Non-responses go last and ties are
        ''' broken by name.
        ''' </summary>
        Public Function Compare(x As ParticipantData, y As ParticipantData) As Integer Implements System.Collections.Generic.IComparer(Of ParticipantData).Compare
            Dim ret As Integer
            Dim nonResponse As String = My.Resources.Localization.ResponseDisplayNonResponse
            Dim xNum As Double, yNum As Double

            Dim xRes As String = x.Response
            Dim yRes As String = y.Response

            If xRes = nonResponse And yRes <> nonResponse Then
                ret = 1
            ElseIf xRes <> nonResponse And yRes = nonResponse Then
                ret = -1
            ElseIf xRes = nonResponse And yRes = nonResponse Then
                ret = 0
            Else
                Try
                    xNum = CDbl(xRes)
                    yNum = CDbl(yRes)
                    If xNum > yNum Then
                        ret = 1
                    ElseIf xNum < yNum Then
                        ret = -1
                    Else
                        ret = 0
                    End If
                Catch ex As Exception
                    ret = [String].Compare(xRes, yRes)
                End Try
            End If

            If ret = 0 Then
                ret = [String].Compare(x.DisplayName, y.DisplayName)
            End If
            Return ret
        End Function
    End Class

#End Region

#Region "Helper Enums"

    ''' <summary>
    ''' BySubmission is an alias with the same value as RESPONSE. The values double as combo box
    ''' indexes and as the saved sort setting.
    ''' </summary>
    Public Enum SortType
        PARTICIPANT
        RESPONSE
        BySubmission = RESPONSE
    End Enum

    ''' <summary>
    ''' MissedQuestions shares the value of BULLETS, so it displays and toggles exactly like
    ''' BULLETS.
    ''' </summary>
    Public Enum ResponseDisplayType
        BULLETS
        TEXT
        MissedQuestions = BULLETS
    End Enum

#End Region

End Class
