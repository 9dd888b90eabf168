' Shows live test progress in a window with three panels: a grid of each participant's question
' results, a table of overall averages per version, and a message log. Other code passes
' AKProgress events to QueueEvent. A 500 ms timer drains that queue on the UI thread, and
' ProcessEvent sends each event to the participant, response, answer or feedback handler. Those
' handlers write into the IndividualData table bound to dgvIndividual. A one-shot init timer
' builds the grid by replaying every session participant and stored response through the same
' handlers. Every add or remove must keep the table rows, the ParticipantStatus list and the
' oTableLookup index map in step.
Imports System.Drawing

Imports Turning.TTSessionLibrary

Public Class frmProgressMonitor
    Inherits TPForm

    ''' <summary>
    ''' Shared by every instance of the form, so reopening the monitor still hides messages older
    ''' than the last Clear History. MinValue lets every stored message through.
    ''' </summary>
    Private Shared clearMessageTime As DateTime = DateTime.MinValue
    Private WithEvents oInitTimer As Timer
    Private WithEvents oUpdateTimer As Timer
    ''' <summary>
    ''' Filled by QueueEvent and emptied by oUpdateTimer_Tick, which limits how long each tick
    ''' spends draining it.
    ''' </summary>
    Private oEventQueue As Queue(Of AKProgress)
    ''' <summary>
    ''' True only while the constructor runs. It forces DisplayPanel to lay out the starting panel
    ''' even when that equals the default eCurrentPanel. It also disables width clamping, stops
    ''' AddFeedback from raising the new-message icon, and makes UpdateOverallGrid set its labels
    ''' directly instead of through Invoke.
    ''' </summary>
    Private bInitializing As Boolean

    Private oAnimate As TorleVia.Animation.Property.IntegerProperty
    ''' <summary>
    ''' Widths for the width animator; they match the 950 and 540 widths DisplayPanel sets for the
    ''' individual and overall panels.
    ''' </summary>
    Dim iNormalWidth As Integer
    Dim iShrunkWidth As Integer
    Private eCurrentPanel As ActivePanel

    ''' <summary>
    ''' Toggled by clicks on the status column header.
    ''' </summary>
    Private eSortOrder As SortOrder = SortOrder.None
    Private ilComplete As ImageList = Nothing '' holds images "submitted", "complete", "ellipses (pending)" for coloring the status cell
    ''' <summary>
    ''' Font applied to every question cell by dgvIndividual_CellFormatting and disposed with the
    ''' form.
    ''' </summary>
    Private oQuestionFont As New System.Drawing.Font("Arial Unicode MS", 8.25)
    Public Event UpdateFeedbackStatus(ByVal NewMessages As Boolean)

    ''' <summary>
    ''' Backing table for dgvIndividual. Columns 0 to 9 hold participant ID, status image bytes,
    ''' device ID, first name, last name, user data, version, progress, score and tooltip text.
    ''' Column 10 plus n holds the result symbol for zero-based question n.
    ''' </summary>
    Private IndividualData As New DataTable
    ''' <summary>
    ''' Runs parallel to the IndividualData rows and holds the last GetReceivedStatus code drawn for
    ''' each row. -1 means nothing has been drawn yet, so the first response always redraws the
    ''' status image.
    ''' </summary>
    Private ParticipantStatus As New List(Of Integer)
    ''' <summary>
    ''' While true, FindPartMatch reports no match and AddResponse skips its per-response overall
    ''' refresh. InitIndividualGrid then makes a single UpdateOverallGrid call at the end.
    ''' </summary>
    Private bInitializingIndividualGrid As Boolean
    ''' <summary>
    ''' Device IDs whose blank question cells have already been filled with dashes; recreated on
    ''' each grid initialization.
    ''' </summary>
    Private oPreviousResponders As New SortedList(Of String, String)

    ''' <summary>
    ''' These delegates are passed to Me.Invoke so grid and label updates run on the form's UI
    ''' thread; Invoke waits for each call to finish before returning.
    ''' </summary>
    Private oUpdateResponse As New UpdateResponseDelegate(AddressOf UpdateResponse)
    Private oUpdateParticipantInfo As New UpdateParticipantInfoDelegate(AddressOf UpdateParticipantInfo)
    Private oUpdateAverageScore As New UpdateAverageScoreDelegate(AddressOf UpdateAverageScore)
    Private oUpdateAverageAnswered As New UpdateAverageAnsweredDelegate(AddressOf UpdateAverageAnswered)

    Private Delegate Sub UpdateResponseDelegate(ByVal oParticipant As TTParticipant, ByVal oResponse As TTResponse, ByVal iQuestionIndex As Integer)
    Private Delegate Sub UpdateParticipantInfoDelegate(ByVal oParticipant As TTParticipant)
    Private Delegate Sub UpdateAverageScoreDelegate(ByVal sScore As String)
    Private Delegate Sub UpdateAverageAnsweredDelegate(ByVal sAnswered As String)

    Sub New(ByVal eActivePanel As ActivePanel)

        Me.InitializeComponent()

        Me.bInitializing = True
        If Not Me.IsDisposed Then
            Me.DoubleBuffered = True 'to reduce flickering

            ' Alternating rows get a tinted background. On the individual grid, selected
            ' alternating rows keep a strong selection color so the selection stays visible.
            Me.dgvIndividual.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(254, Byte), Integer))

            Me.dgvIndividual.AlternatingRowsDefaultCellStyle.SelectionBackColor = Color.FromArgb(255, 51, 153, 255)

            Me.dgvOverall.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(254, Byte), Integer))
            Me.dgvOverall.AlternatingRowsDefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(254, Byte), Integer))

            ' DataGridView.DoubleBuffered is not public, so it is turned on through reflection to
            ' reduce flicker while the grid is updated on every timer tick.
            Dim grid_type As Type = dgvIndividual.GetType()
            Dim double_buffered As System.Reflection.PropertyInfo = grid_type.GetProperty("DoubleBuffered", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)

            double_buffered.SetValue(dgvIndividual, True, Nothing)

            ' Runs while bInitializing is true, so the chosen panel is laid out even if it is the
            ' default IndividualProgress.
            Me.DisplayPanel(eActivePanel)
            Me.SetFormText()
            Me.oEventQueue = New Queue(Of AKProgress)
            ' The init timer fires once, 500 ms after construction, to build the grid. The update
            ' timer keeps ticking every 500 ms to drain queued progress events.
            Me.oInitTimer = New Timer()
            Me.oInitTimer.Interval = 500
            Me.oUpdateTimer = New Timer()
            Me.oUpdateTimer.Interval = 500

            ' Participant columns must exist before question columns, because
            ' CreateQuestionColumns counts question columns as the table's column count minus ten.
            Me.CreateParticipantColumns()
            Me.CreateQuestionColumns()
            Me.oInitTimer.Start()
            Me.oUpdateTimer.Start()

            Me.InitFeedbackPanel()

            ' Image order matters: 0 blank, 1 submitted, 2 invalid, 3 ellipsis, 4 in testing.
            ' These indexes match the codes from GetReceivedStatus and the indexes read by
            ' GetReceivedStatusImage.
            If Me.ilComplete Is Nothing Then
                Me.ilComplete = New ImageList
                Dim oImage As Image
                oImage = My.Resources.BlankTest
                Me.ilComplete.Images.Add(oImage)
                oImage = My.Resources._1_submittedCompleted
                Me.ilComplete.Images.Add(oImage)
                oImage = My.Resources.InvalidTest
                Me.ilComplete.Images.Add(oImage)
                oImage = My.Resources._1_elipsis
                Me.ilComplete.Images.Add(oImage)
                oImage = My.Resources._1_inTesting
                Me.ilComplete.Images.Add(oImage)

                Me.ilComplete.TransparentColor = Color.White
            End If
        End If
        Me.bInitializing = False
    End Sub

    ''' <summary>
    ''' Grows the form by 15 pixels and moves each content panel down by the same amount, shortening
    ''' it so its bottom edge stays where it was. The toolbar grows 15 pixels taller to fill the
    ''' space.
    ''' </summary>
    Private Sub ResizeForTranslations()
        Dim iAdd As Integer = 15
        Me.Size = New Size(Me.Width, Me.Height + iAdd)
        Me.pnlOverall.Location = New Point(Me.pnlOverall.Location.X, Me.pnlOverall.Location.Y + iAdd)
        Me.pnlOverall.Size = New Size(Me.pnlOverall.Size.Width, Me.pnlOverall.Size.Height - iAdd)
        Me.pnlIndividual.Location = New Point(Me.pnlIndividual.Location.X, Me.pnlIndividual.Location.Y + iAdd)
        Me.pnlIndividual.Size = New Size(Me.pnlIndividual.Size.Width, Me.pnlIndividual.Size.Height - iAdd)
        Me.pnlFeedback.Location = New Point(Me.pnlFeedback.Location.X, Me.pnlFeedback.Location.Y + iAdd)
        Me.pnlFeedback.Size = New Size(Me.pnlFeedback.Size.Width, Me.pnlFeedback.Size.Height - iAdd)
        Me.pnlToolbar.Size = New Size(Me.pnlToolbar.Width, Me.pnlToolbar.Height + iAdd)

    End Sub
#Region "Initialization"


    ''' <summary>
    ''' Creates an integer property animator aimed at this form's Width, records 950 and 540 as the
    ''' normal and shrunk widths, then shows the individual panel.
    ''' </summary>
    Private Sub InitializeAnimators()
        Me.iNormalWidth = 950
        Me.iShrunkWidth = 540

        Me.oAnimate = New TorleVia.Animation.Property.IntegerProperty

        Me.oAnimate.propertyName = "Width"
        Me.oAnimate.targetObject = Me

        Me.DisplayPanel(frmProgressMonitor.ActivePanel.IndividualProgress)

    End Sub


    ''' <summary>
    ''' Applies localized text to the title, buttons, legend labels and overall column headers. The
    ''' three legend symbols are the characters AddResponse writes into question cells, in the
    ''' colors CellFormatting uses: check mark green, X red, circle slash gray.
    ''' </summary>
    Public Sub SetFormText()
        Me.Text = My.Resources.Localization.LiveResultsMonitor


        Me.lblCheckmark.Text = ChrW(&H2713).ToString
        Me.lblCheckmark.ForeColor = Color.Lime
        Me.lblX.Text = ChrW(&H2717).ToString
        Me.lblX.ForeColor = Color.Red
        Me.lblCircleSlash.Text = ChrW(&H2298).ToString
        Me.lblCircleSlash.ForeColor = Color.Gray

        Me.btnIndividual.ButtonText = My.Resources.Localization.IndividualProgress
        Me.btnOverall.ButtonText = My.Resources.Localization.OverallProgress
        Me.btnMessages.ButtonText = My.Resources.Localization.Messages
        Me.btnClearHistory.Text = My.Resources.Localization.ClearHistory

        Me.lblFeedbackLog.Text = My.Resources.Localization.MessageLog
        Me.lblCorrect.Text = My.Resources.Localization.EqualsCorrect
        Me.lblIncorrect.Text = My.Resources.Localization.EqualsIncorrect
        Me.lblNoValue.Text = My.Resources.Localization.EqualsNoValue
        Me.lblNoResponse.Text = My.Resources.Localization.EqualsNoResponse
        Me.colAvgAns.HeaderText = My.Resources.Localization.AverageAnswered
        Me.colAvgScore.HeaderText = My.Resources.Localization.AverageScore
        Me.colVersion.HeaderText = My.Resources.Localization.Version
        Me.lblEntireTest.Text = My.Resources.Localization.EntireTest
    End Sub

    ''' <summary>
    ''' Rebuilds the individual grid from scratch, for example after the question count changes. The
    ''' table and grid are unbound and emptied before the columns are recreated, and
    ''' InitIndividualGrid then refills the rows from the session.
    ''' </summary>
    Public Sub RepopulateIndividualGrid()
        Me.IndividualData.Rows.Clear()
        Me.ParticipantStatus.Clear()
        Me.IndividualData.Columns.Clear()
        Me.dgvIndividual.DataBindings.Clear()
        Me.dgvIndividual.DataSource = Nothing
        Me.dgvIndividual.Columns.Clear()
        Me.CreateParticipantColumns()
        Me.CreateQuestionColumns()
        Me.InitIndividualGrid()

    End Sub


    ''' <summary>
    ''' Sets widths, freezing and sort modes on the bound grid. It assumes grid column indexes
    ''' follow IndividualData's column order, so it must run after DataSource is set. Each fixed
    ''' column's minimum width equals its starting width, and dgvIndividual_ColumnWidthChanged caps
    ''' the maximum, so the name columns can range from 85 to 115 pixels.
    ''' </summary>
    Private Sub SetIndividualColumns()

        Me.dgvIndividual.Columns(1).Width = 70
        Me.dgvIndividual.Columns(1).Frozen = True
        Me.dgvIndividual.Columns(1).MinimumWidth = Me.dgvIndividual.Columns(1).Width
        Me.dgvIndividual.Columns(1).HeaderText = My.Resources.Localization.Status

        Me.dgvIndividual.Columns(2).Width = 85
        Me.dgvIndividual.Columns(2).Frozen = True
        Me.dgvIndividual.Columns(2).MinimumWidth = Me.dgvIndividual.Columns(2).Width

        Me.dgvIndividual.Columns(3).Width = 85
        Me.dgvIndividual.Columns(3).Frozen = True
        Me.dgvIndividual.Columns(3).MinimumWidth = Me.dgvIndividual.Columns(3).Width

        Me.dgvIndividual.Columns(4).Width = 85
        Me.dgvIndividual.Columns(4).Frozen = True
        Me.dgvIndividual.Columns(4).MinimumWidth = Me.dgvIndividual.Columns(4).Width

        Me.dgvIndividual.Columns(5).Width = 85
        Me.dgvIndividual.Columns(5).Frozen = True
        Me.dgvIndividual.Columns(5).MinimumWidth = Me.dgvIndividual.Columns(5).Width

        Me.dgvIndividual.Columns(6).Width = 60
        Me.dgvIndividual.Columns(6).Frozen = True
        Me.dgvIndividual.Columns(6).MinimumWidth = Me.dgvIndividual.Columns(6).Width
        Me.dgvIndividual.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' The version column can be sorted only when the session uses versions.
        If m_oSession.HasVersions Then
            Me.dgvIndividual.Columns(6).SortMode = DataGridViewColumnSortMode.Automatic
        Else
            Me.dgvIndividual.Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable
        End If

        Me.dgvIndividual.Columns(7).Width = 70
        Me.dgvIndividual.Columns(7).Frozen = True
        Me.dgvIndividual.Columns(7).MinimumWidth = Me.dgvIndividual.Columns(7).Width
        Me.dgvIndividual.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Me.dgvIndividual.Columns(7).SortMode = DataGridViewColumnSortMode.NotSortable
        Me.dgvIndividual.Columns(8).Width = 90
        Me.dgvIndividual.Columns(8).Frozen = True
        Me.dgvIndividual.Columns(8).MinimumWidth = Me.dgvIndividual.Columns(8).Width
        Me.dgvIndividual.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The tooltip column exists only to feed the status cell tooltip in
        ' dgvIndividual_RowsAdded, so it is hidden.
        Me.dgvIndividual.Columns(9).Width = Me.dgvIndividual.Columns(9).MinimumWidth
        Me.dgvIndividual.Columns(9).Frozen = True
        Me.dgvIndividual.Columns(9).Visible = False

        ' Question columns start at index 10, one for each question up to HighestQuestionCount,
        ' matching CreateQuestionColumns. They stay narrow, unsortable and fixed in width.
        For i As Integer = 0 To m_oSession.HighestQuestionCount - 1

            Me.dgvIndividual.Columns(i + 10).Width = 30

            Me.dgvIndividual.Columns(i + 10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            Me.dgvIndividual.Columns(i + 10).SortMode = DataGridViewColumnSortMode.NotSortable

            Me.dgvIndividual.Columns(i + 10).Resizable = DataGridViewTriState.[False]


        Next

    End Sub

    ''' <summary>
    ''' Resets the grid's predefined columns and the ten fixed IndividualData columns. Grid column 1
    ''' is an image column bound to the Status field, which is why that field is typed Byte[] and
    ''' GetReceivedStatusImage returns PNG bytes. Clearing the rows also clears ParticipantStatus,
    ''' so the two stay the same length.
    ''' </summary>
    Private Sub CreateParticipantColumns()

        'add participant info columns

        Me.dgvIndividual.Columns.Clear()

        Me.dgvIndividual.Columns.Add(My.Resources.Localization.ParticipantID, "")
        Me.dgvIndividual.Columns(0).Visible = False
        Me.dgvIndividual.Columns(0).DataPropertyName = My.Resources.Localization.ParticipantID

        Dim oColumnStatus As DataGridViewColumn = New DataGridViewImageColumn
        oColumnStatus.DataPropertyName = My.Resources.Localization.Status
        oColumnStatus.HeaderText = My.Resources.Localization.Status
        oColumnStatus.SortMode = DataGridViewColumnSortMode.Automatic

        Me.dgvIndividual.Columns.Add(oColumnStatus)
        Me.dgvIndividual.Columns.Add("ToolTip", "")
        Me.dgvIndividual.Columns("ToolTip").Visible = False
        Me.dgvIndividual.Columns("ToolTip").DataPropertyName = "ToolTip"

        ' The view's sort is cleared first so no sort expression still names the columns about to
        ' be removed.
        Me.IndividualData.DefaultView.Sort = ""
        Me.IndividualData.Columns.Clear()
        Me.IndividualData.Rows.Clear()
        Me.ParticipantStatus.Clear()

        Me.IndividualData.Columns.Add(My.Resources.Localization.ParticipantID, System.Type.GetType("System.String"))
        Me.IndividualData.Columns.Add(My.Resources.Localization.Status, System.Type.GetType("System.Byte[]"))
        Me.IndividualData.Columns.Add(My.Resources.Localization.FieldDevID)
        Me.IndividualData.Columns.Add(My.Resources.Localization.FieldFName)
        Me.IndividualData.Columns.Add(My.Resources.Localization.FieldLName)
        Me.IndividualData.Columns.Add(My.Resources.Localization.FieldUserData)
        Me.IndividualData.Columns.Add(My.Resources.Localization.Version)
        Me.IndividualData.Columns.Add(My.Resources.Localization.Progress)
        Me.IndividualData.Columns.Add(My.Resources.Localization.Score)
        Me.IndividualData.Columns.Add("ToolTip")
    End Sub


    ''' <summary>
    ''' Caps the widths users can drag the fixed columns to: status 70, names and user data 115,
    ''' version 60, progress and score 90. Dragging column 3 to 150 pixels sets it straight back to
    ''' 115. Question columns get -1 and are left alone. Nothing is capped during construction.
    ''' </summary>
    Private Sub dgvIndividual_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvIndividual.ColumnWidthChanged
        If Not bInitializing Then
            Dim iMaxWidth As Integer = -1
            Select Case e.Column.Index
                Case 1
                    iMaxWidth = 70
                Case 2, 3, 4, 5
                    iMaxWidth = 115
                Case 6
                    iMaxWidth = 60
                Case 7, 8
                    iMaxWidth = 90
            End Select
            If iMaxWidth >= 0 AndAlso Me.dgvIndividual.Columns(e.Column.Index).Width > iMaxWidth Then
                Me.dgvIndividual.Columns(e.Column.Index).Width = iMaxWidth
            End If
        End If
    End Sub

    ''' <summary>
    ''' Brings the number of question columns in IndividualData to the session's
    ''' HighestQuestionCount, adding or removing columns at the end. New columns are named by
    ''' 1-based question number. With the ten fixed columns and a count of 3, the loop adds "1", "2"
    ''' and "3" for 13 columns; if the count later drops to 2, column "3" is removed.
    ''' </summary>
    Public Sub CreateQuestionColumns()
        If m_oSession IsNot Nothing Then
            If m_oSession.HighestQuestionCount >= Me.IndividualData.Columns.Count - 10 Then
                Do While Me.IndividualData.Columns.Count - 10 < m_oSession.HighestQuestionCount
                    Me.IndividualData.Columns.Add((Me.IndividualData.Columns.Count - 9).ToString)
                Loop
            Else

                Do While Me.IndividualData.Columns.Count - 10 > m_oSession.HighestQuestionCount
                    Me.IndividualData.Columns.RemoveAt(Me.IndividualData.Columns.Count - 1)
                Loop
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills IndividualData from the current session. Each participant is added first, then the
    ''' table is bound and styled. Finally every stored response is replayed through UpdateResponse
    ''' via Invoke, so symbols, progress and scores come from the same code path as live events. The
    ''' row lookup that AddParticipantToGrid reads is created here.
    ''' </summary>
    Public Sub InitIndividualGrid()
        bInitializingIndividualGrid = True
        If Not Me.IsDisposed Then
            Me.oPreviousResponders = New SortedList(Of String, String)
            If m_oSession IsNot Nothing Then
                Me.oTableLookup = New SortedList(Of Integer, Integer)
                ' UpdateParticipantInfo leaves out participants whose test is NotSent, and removes
                ' them if they already have a row.
                For Each oPart As TTParticipant In m_oSession.ParticipantList.Participants


                    Me.UpdateParticipantInfo(oPart)
                Next
                Me.dgvIndividual.DataSource = IndividualData
                Me.SetIndividualColumns()

                ' In versioned sessions responses are read version by version, and only responses
                ' from participants assigned to that version are shown. The index i is the
                ' question's position within that version, not within the session.
                If (m_oSession.HasVersions) Then
                    For Each version As TTVersion In m_oSession.Versions
                        For i As Integer = 0 To version.QuestionCount - 1
                            Dim question As TTVersionedQuestion = version.Questions(i)
                            For j As Integer = 0 To question.ResponseCount - 1
                                Dim response As TTResponse = question.Responses(j)
                                If response.Responder.Participant.ValidVersionRef Is version Then

                                    Dim objArray(2) As Object
                                    objArray(0) = response.Responder.Participant
                                    objArray(1) = response
                                    objArray(2) = i


                                    Me.Invoke(oUpdateResponse, objArray)

                                End If
                            Next
                        Next
                    Next
                Else
                    For i As Integer = 0 To m_oSession.QuestionCount - 1
                        Dim question As TTQuestion = m_oSession.Question(i)

                        For j As Integer = 0 To question.ResponseCount - 1
                            Dim response As TTResponse = question.Responses(j)
                            ' A response without a responder has no participant row to update, so
                            ' it is skipped.
                            If response.Responder IsNot Nothing Then
                                Dim objArray(2) As Object
                                objArray(0) = response.Responder.Participant
                                objArray(1) = response
                                objArray(2) = i


                                Me.Invoke(oUpdateResponse, objArray)
                            End If
                        Next
                    Next
                End If
            End If
        End If
        ' Cleared before the final overall refresh so that later events update the overall grid
        ' again.
        Me.bInitializingIndividualGrid = False
        If m_oSession.HasResponses Then
            Me.UpdateOverallGrid()
        End If
    End Sub

    ''' <summary>
    ''' Stops the update timer so no tick tries to drain the queue after disposal, and releases the
    ''' question font.
    ''' </summary>
    Private Sub frmProgressMonitor_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If Me.oUpdateTimer IsNot Nothing Then
            Me.oUpdateTimer.Stop()
        End If
        If Me.oQuestionFont IsNot Nothing Then
            Me.oQuestionFont.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Saves the log text into the shared m_sCurrentFeedback and clears m_ofrmProgress, the shared
    ''' reference to this window.
    ''' </summary>
    Private Sub frmProgressMonitor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        m_sCurrentFeedback = txtFeedback.Text
        m_ofrmProgress = Nothing
    End Sub

#End Region

#Region "Public Sub AddProgressData"

    ''' <summary>
    ''' Names the three panels that can fill the form; DisplayPanel records which one is current.
    ''' </summary>
    Enum ActivePanel
        IndividualProgress
        OverallProgress
        Feedback
    End Enum

    ReadOnly Property CurrentPanel() As ActivePanel
        Get
            Return Me.eCurrentPanel
        End Get
    End Property

    ''' <summary>
    ''' Stops itself first, so the grid is built only once.
    ''' </summary>
    Private Sub oInitTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles oInitTimer.Tick
        Me.oInitTimer.Stop()
        Me.InitIndividualGrid()

    End Sub

    ''' <summary>
    ''' Drains queued events for about 100 ms per tick at most and leaves the rest for later ticks,
    ''' so the form stays responsive during bursts. With 500 queued events taking 1 ms each, about
    ''' 100 are applied per tick. An exception ends this tick's draining, and the event that raised
    ''' it has already been dequeued.
    ''' </summary>
    Private Sub oUpdateTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles oUpdateTimer.Tick
        Dim dStart As DateTime = Now
        Try
            If Not Me.IsDisposed Then
                Do While Me.oEventQueue.Count > 0 AndAlso (Now - dStart).TotalMilliseconds < 100
                    Me.ProcessEvent(Me.oEventQueue.Dequeue)
                Loop

            End If
            ' DoEvents processes pending window messages, such as repaints caused by the updates
            ' just applied.
            Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Toolbar buttons"

    Private Sub btnIndividual_ButtonClicked() Handles btnIndividual.ButtonClicked
        Me.DisplayPanel(ActivePanel.IndividualProgress)
    End Sub

    Private Sub btnOverall_ButtonClicked() Handles btnOverall.ButtonClicked
        Me.DisplayPanel(ActivePanel.OverallProgress)
    End Sub


    Private Sub btnMessages_ButtonClicked() Handles btnMessages.ButtonClicked
        Me.DisplayPanel(ActivePanel.Feedback)
    End Sub
#End Region

#Region "Individual Scoring"

    ''' <summary>
    ''' Toggles eSortOrder when the status column header is clicked, but only if some status cell
    ''' carries a Tag other than "NoSubmit". From None or Ascending the order becomes Descending;
    ''' from Descending it becomes Ascending.
    ''' </summary>
    Private Sub dgvIndividual_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvIndividual.ColumnHeaderMouseClick
        If e.ColumnIndex = 1 AndAlso Me.ColumnContainsData(e.ColumnIndex) Then

            If Me.eSortOrder = SortOrder.None OrElse _
                Me.eSortOrder = SortOrder.Ascending Then

                Me.eSortOrder = SortOrder.Descending

            Else
                Me.eSortOrder = SortOrder.Ascending
            End If

            Dim oComparer As New RowComparer(Me.eSortOrder)
            oComparer.ColumnIndex = e.ColumnIndex
        End If
    End Sub

    ''' <summary>
    ''' Scans every grid row for a cell Tag in the given column, treating "NoSubmit" as empty.
    ''' Returns true at the first match.
    ''' </summary>
    Private Function ColumnContainsData(ByVal ColumnIndex As Integer) As Boolean
        For i As Integer = 0 To Me.dgvIndividual.Rows.Count - 1
            If Me.dgvIndividual.Rows(i).Cells(ColumnIndex).Tag IsNot Nothing AndAlso _
                Me.dgvIndividual.Rows(i).Cells(ColumnIndex).Tag.ToString <> "NoSubmit" Then

                Return True
            End If
        Next

        Return False
    End Function


#End Region

#Region "Individual response"

    ''' <summary>
    ''' Colors question cells by their symbol and sets each cell's tooltip to the participant's
    ''' actual answers. The row's participant is found by the device ID in grid column 2. In
    ''' anonymous sessions no tooltip is set, but the colors still apply.
    ''' </summary>
    Private Sub dgvIndividual_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvIndividual.CellFormatting

        If e.RowIndex >= 0 AndAlso Me.dgvIndividual.Columns.Count > 0 AndAlso e.ColumnIndex >= 10 Then

            Dim oPart As TTParticipant
            Dim oResponse As TTResponse = Nothing
            Dim sAns As String = "-"

            e.CellStyle.Font = Me.oQuestionFont

            If Me.dgvIndividual.Rows(e.RowIndex).Cells(2).Value IsNot Nothing Then
                oPart = m_oSession.ParticipantList.Participants(Me.dgvIndividual.Rows(e.RowIndex).Cells(2).Value.ToString)
                If oPart IsNot Nothing AndAlso Not m_oSession.IsAnonymous Then


                    ' A participant with a valid version has questions indexed within that
                    ' version; others use the session's question list. In both cases column 10
                    ' maps to question 0, and the response is looked up by the participant's
                    ' assigned device ID.
                    If oPart.ValidVersionRef IsNot Nothing Then

                        Dim question As TTVersionedQuestion = oPart.ValidVersionRef.Questions(e.ColumnIndex - 10)

                        If question IsNot Nothing Then

                            oResponse = oPart.ValidVersionRef.Questions(e.ColumnIndex - 10).Responses(oPart.AssignedDeviceID)

                            If oResponse IsNot Nothing Then
                                Dim sAnswers() = oResponse.Answers(True, False, True)
                                sAns = Join(sAnswers, ", ")
                            End If
                        End If
                    Else

                        Dim question As TTQuestion = m_oSession.Question(e.ColumnIndex - 10)

                        If question IsNot Nothing Then

                            oResponse = m_oSession.Question(e.ColumnIndex - 10).Responses(oPart.AssignedDeviceID)

                            If oResponse IsNot Nothing Then
                                Dim sAnswers() = oResponse.Answers(False, False, True)
                                sAns = Join(sAnswers, ", ")
                            End If
                        End If

                    End If

                    ' The tooltip shows the answers joined with commas, or "-" when there is no
                    ' response.
                    Me.dgvIndividual.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = DisplayString(My.Resources.Localization.ResponseX, sAns)

                End If


                ' DBNull means the participant has not responded yet, so the cell is drawn black
                ' and styling stops here. The selection color matches the text color so symbols
                ' keep their color when a row is selected.
                If Me.dgvIndividual.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is (DBNull.Value) Then
                    Me.dgvIndividual.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.ForeColor = Color.Black
                    Me.dgvIndividual.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.SelectionForeColor = Color.Black
                    Exit Sub
                ElseIf Me.dgvIndividual.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ChrW(&H2713) Then
                    Me.dgvIndividual.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.ForeColor = Color.Green
                    Me.dgvIndividual.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.SelectionForeColor = Color.Green
                ElseIf Me.dgvIndividual.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ChrW(&H2298) Then
                    Me.dgvIndividual.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.ForeColor = Color.Gray
                    Me.dgvIndividual.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.SelectionForeColor = Color.Gray

                ElseIf Me.dgvIndividual.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ChrW(&H2717) Then
                    Me.dgvIndividual.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.ForeColor = Color.Red
                    Me.dgvIndividual.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.SelectionForeColor = Color.Red
                Else
                    Me.dgvIndividual.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.ForeColor = Color.Black
                    Me.dgvIndividual.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.SelectionForeColor = Color.Black
                End If

            End If

        End If


    End Sub

#End Region

#Region "Feedback"

    ''' <summary>
    ''' Clears the log and the main window's feedback count, and records the time so
    ''' InitFeedbackPanel leaves out earlier messages when the monitor opens again.
    ''' </summary>
    Private Sub btnClearHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearHistory.Click
        Me.txtFeedback.Clear()
        m_ofrmMain.ClearFeedbackCount()
        m_sCurrentFeedback = ""
        clearMessageTime = Now
    End Sub

    ''' <summary>
    ''' Shows the requested panel and resizes the form for it. Opening the message panel always
    ''' clears the new-message flag and icon, even when that panel was already showing. The layout
    ''' is redone only when the panel changes, or during construction when eCurrentPanel still holds
    ''' its default.
    ''' </summary>
    Public Sub DisplayPanel(ByVal ePanel As ActivePanel)
        If ePanel = ActivePanel.Feedback Then
            Me.btnMessages.ButtonImage = My.Resources.noAvailableMessages_32
            m_ofrmMain.UpdateFeedback(False)
            m_bNewFeedback = False
        End If

        If eCurrentPanel <> ePanel OrElse bInitializing Then
            Select Case ePanel

                Case ActivePanel.IndividualProgress

                    Me.btnIndividual.Toggled = True
                    Me.btnOverall.Toggled = False
                    Me.btnMessages.Toggled = False

                    Me.MinimumSize = New Size(650, Me.MinimumSize.Height)
                    Me.Height = 685
                    Me.Width = 950
                    Me.pnlIndividual.BringToFront()
                    Me.pnlIndividual.Dock = DockStyle.Fill

                    Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                    Me.MaximizeBox = True
                Case ActivePanel.OverallProgress


                    ' InitOverallGrid runs both before and after the resize; each call rebuilds
                    ' the rows and averages from the session.
                    Me.InitOverallGrid()
                    Me.WindowState = FormWindowState.Normal
                    Me.btnIndividual.Toggled = False
                    Me.btnOverall.Toggled = True
                    Me.btnMessages.Toggled = False


                    Me.MinimumSize = New Size(540, 640)
                    Me.Width = 540
                    Me.Height = 640
                    Me.pnlOverall.BringToFront()
                    Me.pnlOverall.Dock = DockStyle.Fill

                    Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                    Me.MaximizeBox = False

                    Me.InitOverallGrid()
                Case ActivePanel.Feedback
                    Me.WindowState = FormWindowState.Normal
                    Me.Height = 600
                    Me.btnIndividual.Toggled = False
                    Me.btnOverall.Toggled = False
                    Me.btnMessages.Toggled = True

                    Me.pnlFeedback.BringToFront()
                    Me.pnlFeedback.Dock = DockStyle.Fill

                    Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                    Me.MaximizeBox = False
            End Select
        End If
        Me.eCurrentPanel = ePanel
    End Sub

    ''' <summary>
    ''' Clears the visible log and the new-message icon and tells the main window there is no new
    ''' feedback. clearMessageTime is left unchanged.
    ''' </summary>
    Public Sub ClearFeedback()
        Me.txtFeedback.Clear()
        Me.btnMessages.ButtonImage = My.Resources.noAvailableMessages_32
        m_ofrmMain.UpdateFeedback(False)
    End Sub

    ''' <summary>
    ''' Shows the new-message icon if feedback arrived while the monitor was closed, then reloads
    ''' the log from the session, keeping only messages newer than the last Clear History.
    ''' </summary>
    Private Sub InitFeedbackPanel()
        If (m_bNewFeedback) Then
            Me.btnMessages.ButtonImage = My.Resources.availableMessages_32
            m_ofrmMain.UpdateFeedback(True)

        End If
        Me.txtFeedback.Clear()
        For Each oFeed As TTUserFeedback In m_oSession.UserFeedBack
            If oFeed.Time > clearMessageTime Then
                Me.AddFeedback(oFeed.ID, oFeed.Message, oFeed.Time)
            End If
        Next

    End Sub

#End Region

#Region "Overall Progress"

    ''' <summary>
    ''' Adds 20 blank rows, then fills one row per version from the top and tags it with the version
    ''' code. Without versions only row 0 is used, tagged "0" and labeled NA. UpdateOverallGrid
    ''' reads these tags and stops at the first untagged row.
    ''' </summary>
    Public Sub InitOverallGrid()
        Me.dgvOverall.Rows.Clear()
        Me.dgvOverall.Rows.Add(20)

        If m_oSession.HasVersions Then
            For i As Integer = 0 To m_oSession.VersionCount - 1
                Me.dgvOverall.Rows(i).Tag = m_oSession.Version(i).Code
                Me.dgvOverall.Rows(i).Cells(0).Value = DisplayString(My.Resources.Localization.VersionSpaceNumber, m_oSession.Version(i).Code)
                Me.dgvOverall.Rows(i).Cells(0).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                Me.dgvOverall.Rows(i).Cells(1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                Me.dgvOverall.Rows(i).Cells(2).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Next
        Else
            Me.dgvOverall.Rows(0).Tag = "0"
            Me.dgvOverall.Rows(0).Cells(0).Value = My.Resources.Localization.NA
            Me.dgvOverall.Rows(0).Cells(0).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.dgvOverall.Rows(0).Cells(1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.dgvOverall.Rows(0).Cells(2).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        End If

        Me.UpdateOverallGrid()
    End Sub

    ''' <summary>
    ''' Fills each row's answered and score cells and computes the session averages. The session
    ''' score is each version's average score weighted by its HighestResponseCount: scores of 0.8
    ''' with weight 10 and 0.5 with weight 30 give (8 + 15) / 40 = 0.575, shown as 57.5. The
    ''' answered average divides the summed per-version averages by RespondedVersionCount. Zero
    ''' total weight or zero responded versions give 0 instead of a division.
    ''' </summary>
    Private Sub UpdateOverallGrid()
        Dim dAvgScore As Double
        Dim dSessionAvgScore As Double
        Dim iSessionTestCount As Integer
        Dim dAvgAnswered As Double

        Dim oAvgData As New List(Of Double)
        Dim oWeightData As New List(Of Integer)

        dSessionAvgScore = 0
        iSessionTestCount = 0

        Dim iAnsweredCount As Integer = 0

        If m_oSession.HasVersions Then
            For i As Integer = 0 To dgvOverall.Rows.Count - 1

                ' Rows after the last version have no Tag, which ends the loop.
                Dim sVersion As String = Me.dgvOverall.Rows(i).Tag
                If sVersion Is Nothing OrElse sVersion = "" Then
                    Exit For
                End If

                iAnsweredCount = iAnsweredCount + m_oSession.Version(sVersion).AverageResponseCountPerResponder
                oAvgData.Add(m_oSession.Version(sVersion).AverageCalculatedScore)
                oWeightData.Add(m_oSession.Version(sVersion).HighestResponseCount)
                If dgvOverall.RowCount > 0 Then
                    Me.dgvOverall.Rows(i).Cells(1).Value = DisplayString(My.Resources.Localization.XSlashY, m_oSession.Version(sVersion).AverageResponseCountPerResponder, m_oSession.Version(sVersion).QuestionCount)
                    Me.dgvOverall.Rows(i).Cells(2).Value = DisplayString(My.Resources.Localization.XPercent, Math.Round(m_oSession.Version(sVersion).AverageCalculatedScore * 100, 2))
                End If

            Next
        Else
            iAnsweredCount = iAnsweredCount + m_oSession.AverageResponseCountPerResponder
            oAvgData.Add(m_oSession.AverageCalculatedScore)
            oWeightData.Add(m_oSession.HighestResponseCount)
            If dgvOverall.RowCount > 0 Then
                Me.dgvOverall.Rows(0).Cells(1).Value = DisplayString(My.Resources.Localization.XSlashY, m_oSession.AverageResponseCountPerResponder, m_oSession.QuestionCount)
                Me.dgvOverall.Rows(0).Cells(2).Value = DisplayString(My.Resources.Localization.XPercent, Math.Round(m_oSession.AverageCalculatedScore * 100, 2))
            End If
        End If

        For i As Integer = 0 To oAvgData.Count - 1
            dSessionAvgScore += oAvgData.Item(i) * oWeightData.Item(i)
            iSessionTestCount = iSessionTestCount + oWeightData.Item(i)

        Next
        If iSessionTestCount = 0 Then
            dSessionAvgScore = 0
        Else
            dSessionAvgScore = dSessionAvgScore / iSessionTestCount
        End If
        If m_oSession.RespondedVersionCount = 0 Then
            dAvgAnswered = 0
        Else
            dAvgAnswered = iAnsweredCount / (m_oSession.RespondedVersionCount)
        End If
        ' During construction the labels are set directly; afterwards the updates go through
        ' Invoke so they run on the UI thread.
        If Me.bInitializing Then
            Me.UpdateAverageScore(DisplayString(My.Resources.Localization.AverageScoreNumber, Math.Round(dSessionAvgScore * 100, 2)))
            Me.UpdateAverageAnswered(DisplayString(My.Resources.Localization.AvgNumberAnsQuestionsColon, dAvgAnswered & " / " & m_oSession.HighestQuestionCount))
        Else
            Dim oScoreArgs(0) As Object
            Dim oAnsweredArgs(0) As Object
            oScoreArgs(0) = DisplayString(My.Resources.Localization.AverageScoreNumber, Math.Round(dSessionAvgScore * 100, 2))
            Me.Invoke(oUpdateAverageScore, oScoreArgs)
            oAnsweredArgs(0) = DisplayString(My.Resources.Localization.AvgNumberAnsQuestionsColon, dAvgAnswered & " / " & m_oSession.HighestQuestionCount)
            Me.Invoke(oUpdateAverageAnswered, oAnsweredArgs)
        End If
    End Sub

#End Region

#Region "Thread-Safe Event Processing"

    ''' <summary>
    ''' Maps each participant's Key to its row index in IndividualData and ParticipantStatus.
    ''' Created in InitIndividualGrid; RemoveParticipantFromGrid shifts its entries down when a row
    ''' is removed.
    ''' </summary>
    Private oTableLookup As SortedList(Of Integer, Integer)

    ''' <summary>
    ''' Entry point for progress updates; Nothing is dropped. Queued events are applied later by
    ''' oUpdateTimer_Tick in the order they arrived.
    ''' </summary>
    Public Sub QueueEvent(ByVal oProgress As AKProgress)
        If oProgress IsNot Nothing Then
            Me.oEventQueue.Enqueue(oProgress)
        End If
    End Sub

    ''' <summary>
    ''' Sends one event to its handler by type. A participant whose test is NotSent is removed from
    ''' the grid; any other participant info adds or refreshes a row.
    ''' </summary>
    Private Sub ProcessEvent(ByVal oProgress As AKProgress)
        If Not Me.IsDisposed AndAlso oProgress IsNot Nothing Then

            Select Case oProgress.ProgressType
                Case AKProgressType.UpdateParticipantInfo
                    If oProgress.Participant IsNot Nothing AndAlso oProgress.Participant.TestSubmitStatus = TTSubmitStatus.NotSent Then
                        Me.RemoveParticipantFromGrid(oProgress.Participant)
                    Else
                        Me.AddParticipantInfo(oProgress.Participant)
                    End If
                Case AKProgressType.UpdateResponse
                    Me.AddResponse(oProgress.Participant, oProgress.Response, oProgress.QuestionIndex)
                Case AKProgressType.UpdateFeedback
                    Me.AddFeedback(oProgress.DeviceID, oProgress.Feedback, oProgress.TimeStamp)
                Case AKProgressType.UpdateAnswer
                    Me.AddAnswer(oProgress.Participant, oProgress.Question)
            End Select

        End If

    End Sub

    ''' <summary>
    ''' Searches IndividualData row by row for a first column equal to the participant's ID. Returns
    ''' -1 during grid initialization and when the participant or its ID is missing.
    ''' </summary>
    Private Function FindPartMatch(ByVal oParticipant As TTParticipant) As Integer

        'Return only the index of the participant ID if located, otherwise return -1
        If Me.bInitializingIndividualGrid Then
            Return -1
        End If

        If oParticipant Is Nothing OrElse oParticipant.ID = "" Then
            Return -1
        Else

            For i As Integer = 0 To Me.IndividualData.Rows.Count - 1
                If Me.IndividualData.Rows(i).Item(0) = oParticipant.ID Then
                    Return i
                End If
            Next

            Return -1

        End If


    End Function

    ''' <summary>
    ''' Returns the participant's row index, adding a row when oTableLookup has no entry for its
    ''' Key. A new row gets every fixed column filled, with CalculatedPoints as the score. It also
    ''' gets a -1 entry in ParticipantStatus to keep the lists aligned, plus a lookup entry. Returns
    ''' -1 for Nothing.
    ''' </summary>
    Private Function AddParticipantToGrid(ByVal oParticipant As TTParticipant) As Integer
        'This is safe, but returns the added row's index (if it did not already exist).
        Dim iRowIndex As Integer = 0
        If Not oParticipant Is Nothing Then
            If Me.oTableLookup.ContainsKey(oParticipant.Key) Then
                iRowIndex = Me.oTableLookup.Item(oParticipant.Key)
            Else
                Dim oNewRow As DataRow = Me.IndividualData.Rows.Add(New Object() _
                    {oParticipant.ID, _
                     Me.GetReceivedStatusImage(oParticipant, Nothing), _
                     GetParticipantDeviceID(oParticipant), _
                     oParticipant.FirstName, oParticipant.LastName, oParticipant.Userinfo, GetVersionNumber(oParticipant), oParticipant.ResponseCount & " / " & m_oSession.HighestQuestionCount, oParticipant.CalculatedPoints, GetStatusTooltip(oParticipant, Me.IndividualData.Rows.Count + 1)})
                Me.ParticipantStatus.Add(-1)
                iRowIndex = Me.IndividualData.Rows.IndexOf(oNewRow)

                Me.oTableLookup.Add(oParticipant.Key, iRowIndex)

            End If
        Else
            iRowIndex = -1
        End If

        Return iRowIndex

    End Function

    ''' <summary>
    ''' Removes the participant's row and status entry, then moves every larger index down by one so
    ''' the lookup still matches the table. After removing row 1, the participant at row 2 moves to
    ''' row 1 and row 0 stays. The keys are copied to a list first because changing SortedList
    ''' values while enumerating its Keys would throw.
    ''' </summary>
    Private Sub RemoveParticipantFromGrid(ByVal oParticipant As TTParticipant)
        If oParticipant IsNot Nothing AndAlso Me.oTableLookup.ContainsKey(oParticipant.Key) Then
            Dim iRowIndex As Integer = Me.oTableLookup.Item(oParticipant.Key)
            Me.IndividualData.Rows.RemoveAt(iRowIndex)
            Me.ParticipantStatus.RemoveAt(iRowIndex)
            Me.oTableLookup.Remove(oParticipant.Key)

            For Each iKey As Integer In New List(Of Integer)(Me.oTableLookup.Keys)
                If Me.oTableLookup(iKey) > iRowIndex Then
                    Me.oTableLookup(iKey) = Me.oTableLookup(iKey) - 1
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Refreshes every fixed column of the participant's row, creating the row if needed. The
    ''' refresh only runs for indexes below the grid's current row count. The score column shows
    ''' RunningPoints, or is left blank in anonymous sessions.
    ''' </summary>
    Private Sub AddParticipantInfo(ByVal oParticipant As TTParticipant)
        'This is safe, but it will simply ignore this participant info if the participant already exists.

        Dim iRowIndex As Integer = Me.AddParticipantToGrid(oParticipant)
        If iRowIndex < Me.dgvIndividual.RowCount AndAlso iRowIndex >= 0 Then
            Me.IndividualData.Rows(iRowIndex).Item(0) = oParticipant.ID
            Me.IndividualData.Rows(iRowIndex).Item(1) = Me.GetReceivedStatusImage(oParticipant, Me.GetGridRow(iRowIndex))
            Me.IndividualData.Rows(iRowIndex).Item(2) = GetParticipantDeviceID(oParticipant)
            Me.IndividualData.Rows(iRowIndex).Item(3) = oParticipant.FirstName
            Me.IndividualData.Rows(iRowIndex).Item(4) = oParticipant.LastName
            Me.IndividualData.Rows(iRowIndex).Item(5) = oParticipant.Userinfo
            Me.IndividualData.Rows(iRowIndex).Item(6) = Me.GetVersionNumber(oParticipant)
            Me.IndividualData.Rows(iRowIndex).Item(7) = DisplayString(My.Resources.Localization.XSlashY, oParticipant.ResponseCount, m_oSession.HighestQuestionCount)

            If Not m_oSession.IsAnonymous Then
                Me.IndividualData.Rows(iRowIndex).Item(8) = oParticipant.RunningPoints
            Else
                Me.IndividualData.Rows(iRowIndex).Item(8) = ""
            End If
            Me.IndividualData.Rows(iRowIndex).Item(9) = Me.GetStatusTooltip(oParticipant, iRowIndex)

        End If
    End Sub

    ''' <summary>
    ''' Writes one response's result symbol into the participant's question column, then refreshes
    ''' version, status image, progress and score. An empty response shows "-". In anonymous
    ''' sessions, with no question, or for a choice question with no answers defined, any other
    ''' response shows the circle slash. Otherwise Correct shows a check mark, NoValue the circle
    ''' slash and any other state an X.
    ''' </summary>
    Private Sub AddResponse(ByVal oParticipant As TTParticipant, ByVal oResponse As TTResponse, ByVal iQuestionIndex As Integer, Optional ByVal UpdateSameResponse As Boolean = False)
        'This is safe, but it will ignore this response if the participant doesn't exist and cannot be added.

        Dim iRowIndex As Integer = Me.AddParticipantToGrid(oParticipant)

        If iRowIndex < 0 Then
            Exit Sub
        End If

        ' Question indexes past the existing question columns are ignored.
        If iQuestionIndex + 10 >= Me.IndividualData.Columns.Count Then
            Exit Sub
        End If

        Me.IndividualData.Rows(iRowIndex).Item(6) = GetVersionNumber(oParticipant)

        Dim oMultiChoiceQuestion As ITTMultiChoiceQuestion = Nothing
        If oResponse.Question IsNot Nothing AndAlso (oResponse.Question.BaseQuestionType = eQuestionType.TTMultipleChoiceQuestion Or _
                   oResponse.Question.BaseQuestionType = eQuestionType.TTMultipleResponseQuestion) Then
            oMultiChoiceQuestion = DirectCast(oResponse.Question, ITTMultiChoiceQuestion)
        End If

        If m_oSession.IsAnonymous OrElse oResponse.Question Is Nothing OrElse (oMultiChoiceQuestion IsNot Nothing AndAlso oMultiChoiceQuestion.AnswerCount = 0) Then
            If oResponse.Response = "" Then
                Me.IndividualData.Rows(iRowIndex).Item(iQuestionIndex + 10) = "-"
            Else
                Me.IndividualData.Rows(iRowIndex).Item(iQuestionIndex + 10) = ChrW(&H2298)
            End If
        Else
            If oResponse.Response = "" Then
                Me.IndividualData.Rows(iRowIndex).Item(iQuestionIndex + 10) = "-"
            ElseIf oResponse.State = eValueType.Correct Then
                Me.IndividualData.Rows(iRowIndex).Item(iQuestionIndex + 10) = ChrW(&H2713)
            ElseIf oResponse.State = eValueType.NoValue Then
                Me.IndividualData.Rows(iRowIndex).Item(iQuestionIndex + 10) = ChrW(&H2298)
            Else
                Me.IndividualData.Rows(iRowIndex).Item(iQuestionIndex + 10) = ChrW(&H2717)
            End If
        End If
        ' The status image is rebuilt only when the received-status code changes, so a PNG is not
        ' encoded on every response.
        If Me.ParticipantStatus(iRowIndex) <> GetReceivedStatus(oParticipant) Then
            Me.IndividualData.Rows(iRowIndex).Item(1) = GetReceivedStatusImage(oParticipant, Me.GetGridRow(iRowIndex))
            Me.ParticipantStatus(iRowIndex) = GetReceivedStatus(oParticipant)
        End If

        ' A versioned participant's progress counts against its own version's question count: 4
        ' responses in a 20-question version show 4 / 20 even if another version has 25 questions.
        Dim iTotalQuestions As Integer = m_oSession.HighestQuestionCount

        If m_oSession.HasVersions AndAlso oParticipant.ValidVersionRef IsNot Nothing Then
            iTotalQuestions = oParticipant.ValidVersionRef.QuestionCount
        End If

        Me.IndividualData.Rows(iRowIndex).Item(7) = DisplayString(My.Resources.Localization.XSlashY, oParticipant.ResponseCount, iTotalQuestions)

        If Not m_oSession.IsAnonymous Then
            Me.IndividualData.Rows(iRowIndex).Item(8) = oParticipant.CalculatedPoints
        Else
            Me.IndividualData.Rows(iRowIndex).Item(8) = ""
        End If

        ' On a participant's first response, every still-empty question cell is set to "-".
        ' Unanswered questions then look the same as empty responses instead of staying DBNull,
        ' which CellFormatting leaves uncolored.
        If Not Me.oPreviousResponders.ContainsKey(GetParticipantDeviceID(oParticipant)) Then
            For iColIndex As Integer = 10 To Me.IndividualData.Columns.Count - 1
                If Me.IndividualData.Rows(iRowIndex).Item(iColIndex) Is (DBNull.Value) Then

                    Me.IndividualData.Rows(iRowIndex).Item(iColIndex) = "-"

                End If
            Next
            Me.oPreviousResponders.Add(GetParticipantDeviceID(oParticipant), GetParticipantDeviceID(oParticipant))
        End If

        ' The overall grid is recomputed on each response only while it is showing and the grid is
        ' not being initialized.
        If Me.eCurrentPanel = ActivePanel.OverallProgress AndAlso Not Me.bInitializingIndividualGrid Then
            Me.UpdateOverallGrid()
        End If
    End Sub

    ''' <summary>
    ''' Replays every response to one question, using the question's Index as the column offset.
    ''' </summary>
    Private Sub AddAnswer(ByVal oParticipant As TTParticipant, ByVal oQuestion As TTQuestion)
        For Each oResponse As TTResponse In oQuestion.Responses
            If oResponse.Responder IsNot Nothing Then
                AddResponse(oResponse.Responder.Participant, oResponse, oQuestion.Index, True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Finds the grid row bound to a table row by comparing each row's DataRowView, because sorting
    ''' can make grid order differ from table order. Returns Nothing when no bound row matches, for
    ''' example before the table is bound.
    ''' </summary>
    Private Function GetGridRow(ByVal iRowIndex As Integer) As DataGridViewRow
        Dim oDataRow As DataRow = Me.IndividualData.Rows(iRowIndex)
        For Each oGridRow As DataGridViewRow In Me.dgvIndividual.Rows
            Dim oView As DataRowView = TryCast(oGridRow.DataBoundItem, DataRowView)
            If oView IsNot Nothing AndAlso oView.Row Is oDataRow Then
                Return oGridRow
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Appends one formatted message to the RTF log. The sender is looked up by device ID and
    ''' dropped in anonymous sessions or when it has no responder. Non-anonymous messages without a
    ''' known participant show the device ID instead.
    ''' </summary>
    Private Sub AddFeedback(ByVal sDeviceID As String, ByVal sFeedback As String, ByVal oTimeStamp As DateTime)
        Dim eFeedbackType As TTUserFeedback.FeedbackDisplay = TTUserFeedback.FeedbackDisplay.Normal
        Dim oParticipant As TTParticipant = m_oSession.ParticipantList.Participants(sDeviceID)
        If m_oSession.IsAnonymous Then
            oParticipant = Nothing
        End If
        If oParticipant IsNot Nothing AndAlso oParticipant.Responder Is Nothing Then
            oParticipant = Nothing
        End If
        Dim strRTF As String = (Me.txtFeedback.Rtf)
        If String.IsNullOrEmpty(strRTF) Then
            ' New text goes three characters before the end of the RTF; with this default header
            ' that is just ahead of its closing brace.
            strRTF = "{\rtf1\ansi\ansicpg1252\deff0\deflang1033{\fonttbl{\f0\fnil\fcharset0 Arial;}}  \viewkind4\uc1\pard\b\fs24\par  }  "
        End If
        If oParticipant Is Nothing AndAlso Not m_oSession.IsAnonymous Then
            strRTF = strRTF.Insert(strRTF.Length - 3, TTUserFeedback.DisplayFeedbackWithDeviceIdRTF(sDeviceID, eFeedbackType, oTimeStamp, sFeedback))
        Else
            strRTF = strRTF.Insert(strRTF.Length - 3, TTUserFeedback.DisplayFeedbackRTF(oParticipant, eFeedbackType, oTimeStamp, sFeedback))
        End If

        Me.txtFeedback.Rtf = strRTF
        ' Moves the caret to the end and scrolls so the newest message is visible.
        Me.txtFeedback.SelectionStart = Me.txtFeedback.TextLength
        Me.txtFeedback.SelectionLength = 0
        Me.txtFeedback.ScrollToCaret()

        ' Shows the new-message icon only when the message panel is hidden and the form is past
        ' construction.
        If Me.eCurrentPanel <> ActivePanel.Feedback AndAlso Not bInitializing Then
            Me.btnMessages.ButtonImage = My.Resources.availableMessages_32
            m_ofrmMain.UpdateFeedback(True)
        End If
    End Sub

#End Region

#Region "User Interface Updating"

    ''' <summary>
    ''' Maps submit status to the code kept in ParticipantStatus, which is also the ilComplete image
    ''' index. Complete gives 1, invalid 2, logged in while logins are accepted 3, in testing 4, and
    ''' anything else 0.
    ''' </summary>
    Private Function GetReceivedStatus(ByVal oParticipant As TTParticipant) As Integer
        Select Case oParticipant.TestSubmitStatus
            Case TTSubmitStatus.SavedComplete
                Return 1
            Case TTSubmitStatus.SavedInvalidTest
                Return 2
            Case TTSubmitStatus.Temporary
                If ResponseDevices.PollingState = TTPollingState.AcceptingLogins Then
                    Return 3
                Else
                    Return 4
                End If
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Returns the status image as PNG bytes, which IndividualData's Status column stores and the
    ''' grid's image column draws. When a grid row is given, its status cell tooltip is set for the
    ''' complete, logged-in and in-testing cases.
    ''' </summary>
    Private Function GetReceivedStatusImage(ByVal oParticipant As TTParticipant, ByVal dRow As DataGridViewRow) As Byte()
        Dim oImage As Image
        Dim bmByte0 As Byte()
        Dim bmByte1 As Byte()
        Dim bmByte4 As Byte()
        Dim bmByte5 As Byte()
        Select Case oParticipant.TestSubmitStatus
            Case TTSubmitStatus.SavedComplete
                oImage = Me.ilComplete.Images(1)

                If bmByte1 Is Nothing Then
                    Dim bm_stream As New System.IO.MemoryStream()
                    oImage.Save(bm_stream, System.Drawing.Imaging.ImageFormat.Png)
                    bmByte1 = bm_stream.ToArray()
                End If
                GetReceivedStatusImage = bmByte1
                If dRow IsNot Nothing Then
                    dRow.Cells(1).ToolTipText = My.Resources.Localization.TestReceived
                End If
            Case TTSubmitStatus.SavedInvalidTest
                oImage = Me.ilComplete.Images(2)

                If bmByte1 Is Nothing Then
                    Dim bm_stream As New System.IO.MemoryStream()
                    oImage.Save(bm_stream, System.Drawing.Imaging.ImageFormat.Png)
                    bmByte1 = bm_stream.ToArray()
                End If
                GetReceivedStatusImage = bmByte1
            Case TTSubmitStatus.Temporary
                If ResponseDevices.PollingState = TTPollingState.AcceptingLogins Then
                    oImage = Me.ilComplete.Images(3)

                    If bmByte4 Is Nothing Then
                        Dim bm_stream As New System.IO.MemoryStream()
                        oImage.Save(bm_stream, System.Drawing.Imaging.ImageFormat.Png)
                        bmByte4 = bm_stream.ToArray()
                    End If
                    GetReceivedStatusImage = bmByte4

                    If dRow IsNot Nothing Then
                        dRow.Cells(1).ToolTipText = My.Resources.Localization.LoggedIn
                    End If
                Else
                    oImage = Me.ilComplete.Images(4)

                    If bmByte5 Is Nothing Then
                        Dim bm_stream As New System.IO.MemoryStream()
                        oImage.Save(bm_stream, System.Drawing.Imaging.ImageFormat.Png)
                        bmByte5 = bm_stream.ToArray()
                    End If
                    GetReceivedStatusImage = bmByte5

                    If dRow IsNot Nothing Then
                        dRow.Cells(1).ToolTipText = My.Resources.Localization.InProgress
                    End If
                End If
            Case Else
                oImage = Me.ilComplete.Images(0)
                If bmByte0 Is Nothing Then
                    Dim bm_stream As New System.IO.MemoryStream()
                    oImage.Save(bm_stream, System.Drawing.Imaging.ImageFormat.Png)
                    bmByte0 = bm_stream.ToArray()
                End If
                GetReceivedStatusImage = bmByte0

        End Select
    End Function

    ''' <summary>
    ''' Gives the text stored in the hidden tooltip column: received, logged in or in progress, and
    ''' empty for invalid or other statuses.
    ''' </summary>
    Private Function GetStatusTooltip(ByVal oParticipant As TTParticipant, Optional ByVal Index As Integer = 0) As String
        Select Case oParticipant.TestSubmitStatus
            Case TTSubmitStatus.SavedComplete
                Return My.Resources.Localization.TestReceived
            Case TTSubmitStatus.SavedInvalidTest
                Return ""
            Case TTSubmitStatus.Temporary
                If ResponseDevices.PollingState = TTPollingState.AcceptingLogins Then
                    Return My.Resources.Localization.LoggedIn
                Else
                    Return My.Resources.Localization.InProgress
                End If
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Version code shown in column 6, or an empty string when the participant has no valid
    ''' version.
    ''' </summary>
    Private Function GetVersionNumber(ByVal oParticipant As TTParticipant) As String

        If oParticipant.ValidVersionRef IsNot Nothing Then
            Return oParticipant.ValidVersionRef.Code
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Has the signature of UpdateResponseDelegate so InitIndividualGrid can replay responses
    ''' through Invoke.
    ''' </summary>
    Private Sub UpdateResponse(ByVal oParticipant As TTParticipant, ByVal oResponse As TTResponse, ByVal iQuestionIndex As Integer)
        AddResponse(oParticipant, oResponse, iQuestionIndex)
    End Sub

    ''' <summary>
    ''' Applies the same NotSent rule as ProcessEvent, but is called directly during grid
    ''' initialization instead of from the queue.
    ''' </summary>
    Private Sub UpdateParticipantInfo(ByVal oParticipant As TTParticipant)
        If oParticipant.TestSubmitStatus = TTSubmitStatus.NotSent Then
            Me.RemoveParticipantFromGrid(oParticipant)
        Else
            AddParticipantInfo(oParticipant)
        End If
    End Sub

    Private Sub UpdateAverageScore(ByVal sScore As String)
        Me.lblAvgScore.Text = sScore
    End Sub

    Private Sub UpdateAverageAnswered(ByVal sAnswered As String)
        Me.lblAvgAnswered.Text = sAnswered
    End Sub

#End Region

    Private Sub dgvIndividual_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvIndividual.DataBindingComplete
    End Sub

    ''' <summary>
    ''' Copies each new row's hidden tooltip text from column 9 onto its status cell, so the tooltip
    ''' matches the status when the row appears.
    ''' </summary>
    Private Sub dgvIndividual_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvIndividual.RowsAdded
        For i As Integer = 0 To e.RowCount - 1
            dgvIndividual.Rows(i + e.RowIndex).Cells(1).ToolTipText = dgvIndividual.Rows(i + e.RowIndex).Cells(9).Value
        Next
    End Sub

    Private Sub btnOverall_Load(sender As Object, e As EventArgs) Handles btnOverall.Load

    End Sub

#Region "Column Comparer Behavior"
    'Column Comparison 
    Private Sub dgvIndividual_SortCompare(sender As Object, e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles dgvIndividual.SortCompare

    End Sub



#End Region
End Class
