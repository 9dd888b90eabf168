' Shows poll participants as a paged grid of coloured cells on a WinForms form, recolouring a cell
' each time its participant responds and paging through the list on a timer. Participants are held
' twice: in an ordered list whose Index fields give cell order, and in a lookup keyed by the
' trimmed participant key, which the response and removal callbacks use. The callbacks only change
' state and set flags. The rotate timer turns those flags into font remeasuring, snap-back
' resizing, panel fading, page turns and repaints, while the Paint handler draws only the cells
' from iStart to iEnd. Cell size comes from measuring a template string in the current font, and
' the row and column counts follow from that size and the client area.
Imports TTUI
Imports Turning.TTSessionLibrary
Imports TTPollingController
Imports Lorvonia.Repository.Analytics

Partial Public Class frmResponseGrid
    Implements ITTParticipantDisplay, ITTPollingViewer, ITTParticipantListViewer

    ''' <summary>
    ''' Chooses which family of settings, the TPAW or the TP properties, the form reads colours,
    ''' rotation time and font size from, and which one receives a changed font size.
    ''' </summary>
    Enum TTSettingsType
        TPAW
        TP
    End Enum


    ''' <summary>
    ''' Per-participant display state. State 0 means no response is shown; a positive State picks a
    ''' colour by cycling through the three response brushes. LastState keeps the last positive
    ''' State even after a clear, so the next response continues the cycle. Index must stay equal to
    ''' the entry's position in oList, because paging and cell placement use it.
    ''' </summary>
    Private Class ParticipantData
        Public Participant As TTParticipant
        Public State As Integer
        Public LastState As Integer
        Public Index As Integer

        Public Sub New(ByVal oPart As TTParticipant, ByVal iIndex As Integer)
            Participant = oPart
            State = 0
            LastState = 0
            Index = iIndex
        End Sub
    End Class

#Region " Private Members "
    ''' <summary>
    ''' Set once in the constructor; UpdateSettings and SetFontSize read it to pick the TPAW or TP
    ''' settings.
    ''' </summary>
    Private oSettingsType As TTSettingsType

    ''' <summary>
    ''' Target for the drawing helpers. The constructor creates it from the form, but the Paint
    ''' handler replaces it with e.Graphics before any cell is drawn, so RefreshCell and
    ''' DrawBlankCell are meant to run from Paint.
    ''' </summary>
    Private oGraphics As Graphics
    Private oFormat As StringFormat

    ''' <summary>
    ''' Brush and text colour for cells with no response; SetCellColor with index 0 replaces them.
    ''' </summary>
    Private oBaseBrush As Brush = Brushes.LightBlue
    Private oBaseFore As Color = Color.Black
    Private oBaseDark As Color
    Private oBaseLight As Color
    ''' <summary>
    ''' The three response colours and their text colours, sized by ReDim in the constructor; State
    ''' values cycle through them with Mod.
    ''' </summary>
    Private oBrushes() As Brush
    Private oCellFore() As Color
    Private oFont As Font

    ''' <summary>
    ''' Inclusive range of oList indexes on the current page. iEnd may run past the end of the list;
    ''' Paint skips indexes at or beyond oList.Count.
    ''' </summary>
    Private iStart As Integer = 0
    Private iEnd As Integer = 0

    ''' <summary>
    ''' Cell size in pixels, set by SetFontSize from the measured template string plus one pixel.
    ''' </summary>
    Private iCellWidth As Integer = 100
    Private iCellHeight As Integer = 50
    Private Const kMINSPACE As Integer = 5
    ''' <summary>
    ''' Leftover gap per cell computed by RecalculateSizes; only DrawBlankCell uses these, while
    ''' RefreshCell places cells with kMINSPACE.
    ''' </summary>
    Private iColumnSpacer As Integer = 5
    Private iRowSpacer As Integer = 5

    Private iColumns As Integer = 1
    Private iRows As Integer = 1

    ''' <summary>
    ''' Set when RecalculateSizes finds that the number of cells per page has changed; SnapBackSize
    ''' clears it.
    ''' </summary>
    Private bHasChanged As Boolean = False

    Private iDisplayType As iTTGridSettings.eCellText = iTTGridSettings.eCellText.BOTH
    ''' <summary>
    ''' Longest device ID seen, at least 2 characters; it is also the length of the 'G' template
    ''' that sizes cells in DEVICE_ID mode.
    ''' </summary>
    Private iDeviceLength As Integer = 2
    ''' <summary>
    ''' Raised when painting or adding a participant finds a longer device ID; the rotate timer then
    ''' remeasures the cells through SetFontSize.
    ''' </summary>
    Private bTemplateLengthChanged As Boolean = False
    Private iFontSize As Integer = kMINFONTSIZE

    ''' <summary>
    ''' The panel's designer background colour, kept so MakeTransparent can rebuild it at any
    ''' opacity after the panel itself has been set to Transparent.
    ''' </summary>
    Private m_oPanelColor As Color

    Private WithEvents oPartList As TTParticipantList

    ''' <summary>
    ''' String measured to size every cell, so it needs to be about as wide and tall as the widest
    ''' expected cell text.
    ''' </summary>
    Private sTemplateMessage As String = kNameIdTemplate

    Private type As TTQuestion.TTResponseGrid = TTQuestion.TTResponseGrid.ResponseGrid

    ''' <summary>
    ''' Set by Toggle and ClearToggle and acted on by the rotate timer, so many responses arriving
    ''' between ticks cause a single repaint.
    ''' </summary>
    Private bNeedsRefresh As Boolean = False
    ''' <summary>
    ''' True only between ResizeBegin and ResizeEnd, that is, while the user is dragging the form
    ''' border.
    ''' </summary>
    Private bResizing As Boolean = False
    ''' <summary>
    ''' Set by AddParticipant and RemoveParticipant; the rotate timer clears it and forces a
    ''' relayout.
    ''' </summary>
    Private participantListChanged As Boolean = False

#End Region

    Private _ControllerObject As BaseController
    Public Property ControllerObject() As BaseController
        Get
            Return _ControllerObject
        End Get
        Set(value As BaseController)
            _ControllerObject = value
        End Set
    End Property

    Private Const kMINFONTSIZE As Integer = 12
    Private Const kMAXFONTSIZE As Integer = 48

    ''' <summary>
    ''' Maps each trimmed participant key to the same ParticipantData object held in oList.
    ''' SortedList.Add throws on a duplicate key, so the keys loaded here must be unique.
    ''' </summary>
    Private oLookup As New SortedList(Of String, ParticipantData)
    Private oList As New List(Of ParticipantData)

    ''' <summary>
    ''' Seconds between automatic page turns. dLastRotate holds when the page last changed, and
    ''' manual paging resets it too.
    ''' </summary>
    Private iRotationInterval As Integer = 5
    Private dLastRotate As Date = Now
    ''' <summary>
    ''' Current opacity of the control panel, from 0 to 1, stepped down by the timer; dMinFade is
    ''' the floor it may fade to.
    ''' </summary>
    Private dFade As Double = 1
    Private dMinFade As Double = 0

    Public Sub New(ByVal Settings As iTTGridSettings, ByVal settingsType As TTSettingsType)
        InitializeComponent()

        ' Set the static settings instance for displays to use
        oSettings = Settings
        oSettingsType = settingsType

        ' Always double buffer this form
        Me.DoubleBuffered = True

        ' Create graphics object from form canvas, textformat object
        oGraphics = Me.CreateGraphics
        ' Text is centred both ways inside each cell rectangle, and SetFontSize measures the
        ' template with this same format.
        oFormat = New StringFormat(StringFormatFlags.NoWrap)
        oFormat.Alignment = StringAlignment.Center
        oFormat.LineAlignment = StringAlignment.Center

        ' Create an array of brushes
        ReDim oBrushes(2)
        ReDim oCellFore(2)

        ' Set the brushes and saturation cutoffs from the settings
        UpdateSettings()

        ' The colour has to be captured before the next line overwrites it with Transparent.
        m_oPanelColor = pnlControls.BackColor
        pnlControls.BackColor = Color.Transparent

        ' Now calculate all the column sizes, let this client handle the resizing
        RecalculateSizes()
        ' The controls start at 20% opacity; moving the mouse into the form brings them to full.
        MakeTransparent(0.2)

        ' Finally, set the text of the form to the display type from the settings file.
        SetFormText()
        ' Make sure the proper display setting is used.
        SetDisplayType(iDisplayType)
    End Sub

#Region " Public Methods "

    ''' <summary>
    ''' Reloads colours, rotation interval and font size from the settings family chosen by
    ''' oSettingsType. CellColor1 becomes the no-response colour and CellColor2 to CellColor4 become
    ''' the three response colours, because SetCellColor shifts its index down by one. iFontSize is
    ''' only stored here; the font is rebuilt by the next SetFontSize call, such as the one inside
    ''' SetDisplayType.
    ''' </summary>
    Public Sub UpdateSettings()
        If oSettingsType = TTSettingsType.TPAW Then
            SetCellColor(0, oSettings.TPAWCellColor1)
            SetCellColor(1, oSettings.TPAWCellColor2)
            SetCellColor(2, oSettings.TPAWCellColor3)
            SetCellColor(3, oSettings.TPAWCellColor4)
            iRotationInterval = oSettings.TPAWRotationTime
            iFontSize = oSettings.TPAWFontSize
        Else
            SetCellColor(0, oSettings.TPCellColor1)
            SetCellColor(1, oSettings.TPCellColor2)
            SetCellColor(2, oSettings.TPCellColor3)
            SetCellColor(3, oSettings.TPCellColor4)
            iRotationInterval = oSettings.TPRotationTime
            iFontSize = oSettings.TPFontSize
        End If
    End Sub

    Public Sub SetFormText()
        Me.Text = My.Resources.Localization.ResponseGrid
        lblRotate.Text = My.Resources.Localization.GridRotate
        lblFontSize.Text = DisplayString(My.Resources.Localization.GridFontSize, iFontSize)
    End Sub

    ''' <summary>
    ''' A user close only hides the form, so the same instance is reused for later polls.
    ''' </summary>
    Private Sub frmResponseGrid_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = System.Windows.Forms.CloseReason.UserClosing Then
            Me.Visible = False
            e.Cancel = True
        End If
    End Sub

    Private Sub frmResponseGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iLeft As Integer
        Dim iTop As Integer

        ' Default position: centred horizontally and touching the bottom of the primary screen's
        ' working area. LoadFormLocation runs afterwards, so a saved position can replace it.
        iLeft = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        iTop = Screen.PrimaryScreen.WorkingArea.Height - Me.Height

        Me.Location = New Point(iLeft, iTop)

        oSettings.LoadFormLocation(Me)
    End Sub

    Private Sub frmResponseGrid_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseEnter
        ' Entering the form brings back a hidden control panel at full opacity and resets the
        ' fade, so the timer fades it again starting from 1.
        If Not pnlControls.Visible Then
            pnlControls.Visible = True
            dFade = 1
            MakeTransparent(1)
        End If
    End Sub

    ''' <summary>
    ''' Gets or sets the type of the grid.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ResponseGridType As TTQuestion.TTResponseGrid
        Get
            Return type
        End Get
        Set(value As TTQuestion.TTResponseGrid)
            type = value
            SetTitle()

            ' Table mode always shows participant numbers, whatever the cell-text setting is.
            If value = TTQuestion.TTResponseGrid.ResponseTable Then
                SetDisplayType(iTTGridSettings.eCellText.PARTICIPANT_INDEX)
            End If

            Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Titles the form after the grid type; any type other than ResponseTable or NonResponders gets
    ''' the response-grid title.
    ''' </summary>
    Private Sub SetTitle()
        Select Case type
            Case TTQuestion.TTResponseGrid.ResponseTable
                Me.Text = My.Resources.Localization.ResponseTable
                Exit Sub 'exit so text doesn't get set to overridden text
            Case TTQuestion.TTResponseGrid.NonResponders
                Me.Text = My.Resources.Localization.NonresponseGrid
            Case Else 'ResponseGrid
                Me.Text = My.Resources.Localization.ResponseGrid
        End Select
    End Sub


    ''' <summary>
    ''' Sets the color for one of the 4 cell display types
    ''' </summary>
    ''' <param name="Index">0-3 is available.</param>
    ''' <param name="oColor"></param>
    ''' <remarks></remarks>
    Public Sub SetCellColor(ByVal Index As Integer, ByVal oColor As Color)
        ' After the shift, 0 becomes -1 (the no-response colour), 1 to 3 become the three response
        ' brushes, and any other value returns without repainting. Text is black on colours with a
        ' brightness above 0.3 and white otherwise; a colour with brightness 0.25, for example,
        ' gets white text.
        Index -= 1

        Select Case Index
            Case -1
                oBaseBrush = New SolidBrush(oColor)

                If oColor.GetBrightness > 0.3 Then
                    oBaseFore = Color.Black
                Else
                    oBaseFore = Color.White
                End If
            Case 0
                oBrushes(0) = New SolidBrush(oColor)

                If oColor.GetBrightness > 0.3 Then
                    oCellFore(0) = Color.Black
                Else
                    oCellFore(0) = Color.White
                End If

            Case 1
                oBrushes(1) = New SolidBrush(oColor)

                If oColor.GetBrightness > 0.3 Then
                    oCellFore(1) = Color.Black
                Else
                    oCellFore(1) = Color.White
                End If

            Case 2
                oBrushes(2) = New SolidBrush(oColor)

                If oColor.GetBrightness > 0.3 Then
                    oCellFore(2) = Color.Black
                Else
                    oCellFore(2) = Color.White
                End If

            Case Else
                Exit Sub
        End Select

        Me.Refresh()
    End Sub


    ''' <summary>
    ''' Picks the template string that sizes cells for the chosen text, then SetFontSize remeasures
    ''' and lays out the grid. For DEVICE_ID the template is 'G' repeated to the length of the
    ''' longest device ID, with a minimum of two; IDs 'A1' and 'B0C4D' give 'GGGGG'. The assigned
    ''' device ID is used when present, otherwise the participant's first device.
    ''' </summary>
    Public Sub SetDisplayType(ByVal iType As iTTGridSettings.eCellText)
        Select Case iType
            Case iTTGridSettings.eCellText.DEVICE_ID
                iDeviceLength = 2
                For Each partData As ParticipantData In oList
                    If Not String.IsNullOrEmpty(partData.Participant.AssignedDeviceID) Then
                        If partData.Participant.AssignedDeviceID.Length > iDeviceLength Then
                            iDeviceLength = partData.Participant.AssignedDeviceID.Length
                        End If
                    Else
                        If partData.Participant.DeviceCount > 0 Then
                            If partData.Participant.Devices(0).Length > iDeviceLength Then
                                iDeviceLength = partData.Participant.Devices(0).Length
                            End If
                        End If
                    End If
                Next

                sTemplateMessage = StrDup(iDeviceLength, "G")

            Case iTTGridSettings.eCellText.NAME
                sTemplateMessage = kNameTemplate

            Case iTTGridSettings.eCellText.PARTICIPANT_INDEX
                sTemplateMessage = kIdTemplate

            Case Else
                sTemplateMessage = kNameIdTemplate
        End Select

        iDisplayType = iType
        SetFontSize(iFontSize)
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Builds the text drawn in a cell. In DEVICE_ID mode, an ID longer than expected widens the
    ''' template and flags bTemplateLengthChanged, so the next timer tick resizes the cells instead
    ''' of doing it during painting. NAME puts the first and last names on separate lines; the
    ''' default mode shows the full name above the device ID.
    ''' </summary>
    Private Function GetDisplay(ByVal partData As ParticipantData) As String
        Dim sResult As String

        Select Case iDisplayType
            Case iTTGridSettings.eCellText.DEVICE_ID
                sResult = GetDeviceId(partData)
                If sResult.Length > iDeviceLength Then
                    iDeviceLength = sResult.Length
                    sTemplateMessage = StrDup(iDeviceLength, "G")
                    bTemplateLengthChanged = True
                End If

            Case iTTGridSettings.eCellText.NAME
                sResult = (partData.Participant.FirstName & vbCrLf & partData.Participant.LastName).Trim

            Case iTTGridSettings.eCellText.PARTICIPANT_INDEX
                ' A one-based number taken from the participant's list position; Index 0 displays
                ' as 1.
                sResult = (partData.Index + 1)

            Case Else
                sResult = (partData.Participant.FirstName & " " & partData.Participant.LastName).Trim & vbCrLf & GetDeviceId(partData)

        End Select

        Return sResult
    End Function

    ''' <summary>
    ''' Prefers the assigned device ID, falls back to the first device, and returns an empty string
    ''' when the participant has neither.
    ''' </summary>
    Private Function GetDeviceId(ByVal partData As ParticipantData) As String
        If Not String.IsNullOrEmpty(partData.Participant.AssignedDeviceID) Then
            Return partData.Participant.AssignedDeviceID.Trim
        ElseIf partData.Participant.DeviceCount > 0 Then
            Return partData.Participant.Device(0).Trim
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Clamps the size to 12..48, so a request for 60 becomes 48. It writes the size back to the
    ''' settings family only when it changed, replaces the font, and remeasures the template to size
    ''' the cells. Every change of text template or font size comes through here to rebuild the
    ''' layout.
    ''' </summary>
    Public Sub SetFontSize(ByVal iSize As Integer)
        ' Validate input
        If iSize < kMINFONTSIZE Then
            iSize = kMINFONTSIZE
        ElseIf iSize > kMAXFONTSIZE Then
            iSize = kMAXFONTSIZE
        End If

        ' Set the defaults
        If iFontSize <> iSize Then
            If oSettingsType = TTSettingsType.TPAW Then
                oSettings.TPAWFontSize = iSize
            Else
                oSettings.TPFontSize = iSize
            End If
        End If
        iFontSize = iSize

        lblFontSize.Text = DisplayString(My.Resources.Localization.GridFontSize, iFontSize)

        ' The old font is disposed only after the new one is assigned, so oFont never refers to a
        ' disposed font.
        Dim oOldFont As Font = oFont
        oFont = New Font("Segoe UI", iSize, FontStyle.Bold)
        If oOldFont IsNot Nothing Then oOldFont.Dispose()

        ' If the form hasn't been set up, then exit
        If Not Me.IsDisposed Then
            ' Get a new graphics object, change the font size and recalculate the column and row spacer
            Dim oSizeF As SizeF
            ' Measures with a short-lived Graphics of its own, disposed at once, rather than with
            ' oGraphics.
            Using oMeasureGraphics As Graphics = Me.CreateGraphics
                oSizeF = oMeasureGraphics.MeasureString(sTemplateMessage, oFont, New PointF(0, 0), oFormat)
            End Using

            ' The measured size is rounded up by about a pixel; a measurement of 99.4 by 48.6
            ' gives a cell of 100 by 50.
            iCellWidth = CInt(oSizeF.Width + 1)
            iCellHeight = CInt(oSizeF.Height + 1)

            RecalculateSizes()
            Me.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Derives the form's minimum size and the row and column counts from the cell size and the
    ''' client area. The minimum width fits whichever is larger, the control panel plus 4 or one
    ''' cell plus kMINSPACE, plus the window border. Columns are the whole cells of width plus
    ''' kMINSPACE that fit, at least one: a 530-pixel client with 100-pixel cells gives 530 \ 105 =
    ''' 5 columns and a spacer of (530 - 500) / 5 = 6.
    ''' </summary>
    Private Sub RecalculateSizes()
        Dim ioldCapacity As Integer = (iColumns * iRows)
        Dim oMinSize As Size = New Size

        ' First set the fields for the minimum size for the form
        If pnlControls.Width + 4 > iCellWidth + kMINSPACE Then
            oMinSize.Width = pnlControls.Width + 4 + Width - ClientSize.Width
        Else
            oMinSize.Width = iCellWidth + kMINSPACE + Width - ClientSize.Width
        End If

        If pnlControls.Height + 4 > iCellHeight + kMINSPACE Then
            oMinSize.Height = pnlControls.Height + 4 + Height - ClientSize.Height
        Else
            oMinSize.Height = iCellHeight + kMINSPACE + Height - ClientSize.Height
        End If

        Me.MinimumSize = oMinSize

        ' Now figure out how many rows & columns there should be, with a minimum of 1
        iColumns = ClientSize.Width \ (kMINSPACE + iCellWidth)
        iRows = ClientSize.Height \ (kMINSPACE + iCellHeight)
        If iColumns < 1 Then iColumns = 1
        If iRows < 1 Then iRows = 1

        ' Check if the rows & columns have the same count, needed for auo-resizing
        If (iColumns * iRows) <> ioldCapacity Then bHasChanged = True

        ' And once we know the new row/column counts, recalculate the spacing
        iColumnSpacer = (ClientSize.Width - (iColumns * iCellWidth)) / iColumns
        iRowSpacer = (ClientSize.Height - (iRows * iCellHeight)) / iRows
    End Sub

    ''' <summary>
    ''' Sets the opacity of the control panel and its buttons and labels from dPercent, clamped to
    ''' 0..1. Backgrounds get alpha 255 * dPercent. Button text runs from mid grey 128 at 0 to black
    ''' at 1. Label text runs from alpha and grey 127 at 0 to opaque white at 1. At 0.2, backgrounds
    ''' get alpha 51 and button text grey 102.
    ''' </summary>
    Public Sub MakeTransparent(ByVal dPercent As Double)
        If dPercent > 1 Then
            dPercent = 1
        ElseIf dPercent < 0 Then
            dPercent = 0
        End If

        ' Background color
        Dim iBack As Integer = 255 * dPercent

        ' Foreground color
        Dim iFore As Integer = 128 * dPercent

        ' Panel color
        pnlControls.TransparentColor = Color.FromArgb(255 * dPercent, m_oPanelColor.R, m_oPanelColor.G, m_oPanelColor.B)

        ' Buttons Back Color
        With btnBack.BackColor
            ' Each button keeps its own RGB and only its alpha changes, so its designer colour
            ' survives repeated calls.
            btnBack.BackColor = Color.FromArgb(iBack, .R, .G, .B)
        End With

        With btnForward.BackColor
            btnForward.BackColor = Color.FromArgb(iBack, .R, .G, .B)
        End With

        With btnSmaller.BackColor
            btnSmaller.BackColor = Color.FromArgb(iBack, .R, .G, .B)
        End With

        With btnLarger.BackColor
            btnLarger.BackColor = Color.FromArgb(iBack, .R, .G, .B)
        End With

        ' Buttons Back Fore
        btnBack.ForeColor = Color.FromArgb(255, 128 - iFore, 128 - iFore, 128 - iFore)
        btnForward.ForeColor = btnBack.ForeColor
        btnSmaller.ForeColor = Color.FromArgb(255, 128 - iFore, 128 - iFore, 128 - iFore)
        btnLarger.ForeColor = btnSmaller.ForeColor

        ' Labels Back
        lblFontSize.ForeColor = Color.FromArgb(127 + iFore, 127 + iFore, 127 + iFore, 127 + iFore)
        lblRotate.ForeColor = lblFontSize.ForeColor
    End Sub

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Resets every cell to no response and restarts each colour cycle, since State and LastState
    ''' are both zeroed; it runs when a poll becomes active.
    ''' </summary>
    Public Sub Clear() Implements ITTParticipantDisplay.Clear
        For Each partData As ParticipantData In oList
            partData.State = 0
            partData.LastState = 0
        Next

        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Appends a participant unless its trimmed key is already present, giving it the next Index so
    ''' its cell comes after all existing cells. A longer assigned device ID widens the template,
    ''' and in DEVICE_ID mode that is flagged for the timer to remeasure. participantListChanged is
    ''' set even for a duplicate, so the timer still forces a relayout.
    ''' </summary>
    Public Sub AddParticipant(ByVal oPart As TTParticipant)
        Dim oData As ParticipantData
        Dim sKey As String = Trim(oPart.Key)

        If Not oLookup.ContainsKey(sKey) Then
            ' Create a new participant data
            oData = New ParticipantData(oPart, oList.Count)

            oList.Add(oData)
            oLookup.Add(sKey, oData)

            If Not String.IsNullOrEmpty(oPart.AssignedDeviceID) AndAlso oPart.AssignedDeviceID.Length > iDeviceLength Then
                iDeviceLength = oPart.AssignedDeviceID.Length

                If iDisplayType = iTTGridSettings.eCellText.DEVICE_ID Then
                    sTemplateMessage = StrDup(iDeviceLength, "G")
                    bTemplateLengthChanged = True
                End If
            End If
        End If
        participantListChanged = True
    End Sub

    ''' <summary>
    ''' Removes by trimmed key, then renumbers every remaining entry so Index keeps matching list
    ''' position; each cell after the removed one moves back one place.
    ''' </summary>
    Public Sub RemoveParticipant(ByVal removed As TTParticipant)
        Dim sKey As String = Trim(removed.Key)
        If oLookup.ContainsKey(sKey) Then
            oList.Remove(oLookup.Item(sKey))
            oLookup.Remove(sKey)
            For i As Integer = 0 To oList.Count - 1
                oList(i).Index = i
            Next
        End If
        participantListChanged = True
    End Sub

    ''' <summary>
    ''' Rebuilds both collections from the source list, in its order. A source of Nothing empties
    ''' the grid, drops the event source and hides the form. Participants who already have a current
    ''' response start in State 1, the first response colour. Paging restarts at the first page, and
    ''' SetDisplayType recomputes the template and layout for the new participants.
    ''' </summary>
    Public Sub LoadParticipants(ByVal oSource As TTParticipantList) Implements ITTParticipantDisplay.LoadParticipants
        Dim oData As ParticipantData

        oList.Clear()
        oLookup.Clear()

        ' No data to show, clear and hide the grid
        If oSource Is Nothing Then
            ' Because oPartList is declared WithEvents, assigning it attaches or detaches the
            ' AddedParticipant and RemovedParticipant handlers below.
            oPartList = Nothing
            Me.Visible = False
            Exit Sub
        End If

        ' Add these guys to the list in order
        For Each oPart As TTParticipant In oSource.Participants
            oData = New ParticipantData(oPart, oList.Count)
            If oPart.CurrentResponse IsNot Nothing Then
                oData.State = 1
            End If
            oList.Add(oData)
            oLookup.Add(Trim(oPart.Key), oData)
        Next

        ' Start this display off at the beginning
        oPartList = oSource
        iStart = 0
        iEnd = (iColumns * iRows) - 1
        dLastRotate = Now

        SetDisplayType(iDisplayType)

        Me.Refresh()
    End Sub

#End Region

#Region " Drawing Methods "

    Private Function Darken(ByVal oColor As Color, ByVal dPercent As Double) As Color
        Return Color.FromArgb(0, oColor.R - (dPercent * oColor.R), oColor.G - (dPercent * oColor.G), oColor.B - (dPercent * oColor.B))
    End Function

    Private Function Lighten(ByVal oColor As Color, ByVal dPercent As Double) As Color
        Return Color.FromArgb(0, oColor.R + (dPercent * (255 - oColor.R)), oColor.G + (dPercent * (255 - oColor.G)), oColor.B + (dPercent * (255 - oColor.B)))
    End Function

    ''' <summary>
    ''' Draws an empty no-response cell in a page slot while the user drags. It spaces slots with
    ''' the computed spacers, so the preview fills the new client area.
    ''' </summary>
    Private Sub DrawBlankCell(ByVal iPosition As Integer)
        Dim iX As Integer
        Dim iY As Integer

        iX = (iPosition Mod iColumns) * (iCellWidth + iColumnSpacer) + (iColumnSpacer / 2)
        iY = (iPosition \ iColumns) * (iCellHeight + iRowSpacer) + (iRowSpacer / 2)

        oGraphics.FillRectangle(oBaseBrush, iX, iY, iCellWidth, iCellHeight)
        oGraphics.DrawRectangle(Pens.Black, iX, iY, iCellWidth, iCellHeight)
    End Sub

    ''' <summary>
    ''' Paints one participant's cell if its Index is on the current page. The slot is Index -
    ''' iStart, placed with kMINSPACE gaps: with 5 columns, 100-pixel cells, iStart 20 and Index 23,
    ''' the slot is 3 (column 3, row 0) and x = 3 * 105 + 2.5, which rounds to 318. The colour index
    ''' is (State - 1) Mod 3, so State 4 reuses the first response colour.
    ''' </summary>
    Private Sub RefreshCell(ByVal oData As ParticipantData)
        Dim iX As Integer
        Dim iY As Integer
        Dim iNum As Integer
        Dim oBrush As Brush
        Dim oTextBrush As Brush
        Dim oPen As Pen

        If oData.Index < iStart Then Exit Sub
        If oData.Index > iEnd Then Exit Sub

        iNum = oData.Index - iStart

        iX = (iNum Mod iColumns) * (iCellWidth + kMINSPACE) + 2.5
        iY = (iNum \ iColumns) * (iCellHeight + kMINSPACE) + 2.5

        ' In NonResponders mode only cells without a response are drawn. A responded cell is
        ' filled with Transparent, which leaves Paint's white background, so responders drop out
        ' of view.
        If type <> TTQuestion.TTResponseGrid.NonResponders Then
            If oData.State = 0 Then
                oBrush = oBaseBrush
                oTextBrush = New SolidBrush(oBaseFore)
                oPen = New Pen(oBaseFore)
            Else
                oBrush = oBrushes(((oData.State - 1) Mod oBrushes.Length))
                oTextBrush = New SolidBrush(oCellFore(((oData.State - 1) Mod oBrushes.Length)))
                oPen = New Pen(oCellFore(((oData.State - 1) Mod oBrushes.Length)))
            End If

            oGraphics.FillRectangle(oBrush, iX, iY, iCellWidth, iCellHeight)
            oGraphics.DrawString(GetDisplay(oData), oFont, oTextBrush, New RectangleF(iX, iY, iCellWidth, iCellHeight), oFormat)
            oGraphics.DrawRectangle(oPen, iX, iY, iCellWidth, iCellHeight)
            ' The per-cell brush and pen are disposed; the shared oBrushes and oBaseBrush are not,
            ' because later cells reuse them.
            oTextBrush.Dispose()
            oPen.Dispose()
        Else
            If oData.State = 0 Then
                oBrush = oBaseBrush
                oTextBrush = New SolidBrush(oBaseFore)
                oPen = New Pen(oBaseFore)

                oGraphics.FillRectangle(oBrush, iX, iY, iCellWidth, iCellHeight)
                oGraphics.DrawString(GetDisplay(oData), oFont, oTextBrush, New RectangleF(iX, iY, iCellWidth, iCellHeight), oFormat)
                oGraphics.DrawRectangle(oPen, iX, iY, iCellWidth, iCellHeight)
                oTextBrush.Dispose()
                oPen.Dispose()
            Else
                oBrush = New SolidBrush(Color.Transparent)

                oGraphics.FillRectangle(oBrush, iX, iY, iCellWidth, iCellHeight)
                oBrush.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Records a response. A non-Nothing response advances State to LastState + 1, so repeated
    ''' responses from one participant step through the colours. The key must already be trimmed to
    ''' match oLookup. Drawing waits for the timer through bNeedsRefresh, which is set only when the
    ''' cell is on the current page.
    ''' </summary>
    Public Sub Toggle(ByVal Key As String, ByVal Response As String) Implements ITTParticipantDisplay.Toggle
        If oLookup.ContainsKey(Key) Then
            With oLookup(Key)
                If Response IsNot Nothing Then
                    .State = .LastState + 1
                    .LastState = .State
                End If
                If .Index >= iStart AndAlso .Index <= iEnd Then
                    bNeedsRefresh = True
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Returns a cell to no response but leaves LastState as it is, so a later response gets the
    ''' colour after the last one shown. The refresh flag is set whatever page the cell is on.
    ''' </summary>
    Public Sub ClearToggle(ByVal key As String, ByVal response As String)
        If oLookup.ContainsKey(key) Then
            With oLookup(key)
                If response IsNot Nothing Then
                    .State = 0
                    bNeedsRefresh = True
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Clearing bNeedsRefresh first means the responses this repaint draws do not trigger another
    ''' repaint from the timer. The helpers draw through oGraphics, so it is pointed at this event's
    ''' Graphics.
    ''' </summary>
    Private Sub frmResponseGrid_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        bNeedsRefresh = False
        oGraphics = e.Graphics

        Try
            oGraphics.Clear(Color.White)

            ' Check the form state, if it is resizing then redraw according to the change
            If bHasChanged AndAlso bResizing Then
                iStart = 0
                iEnd = iStart + (iColumns * iRows) - 1

                For i As Integer = 0 To (iColumns * iRows) - 1
                    DrawBlankCell(i)
                Next
            Else
                For i As Integer = iStart To iEnd
                    If i < oList.Count Then RefreshCell(oList(i))
                Next
            End If
        Catch ex As Exception
            ' Form has not updated completely so there is no useful data to display yet
        End Try
    End Sub

    ''' <summary>
    ''' Every resize recomputes the layout. When the page capacity changed, paging goes back to the
    ''' first page so the visible range matches the new cell count.
    ''' </summary>
    Private Sub frmResponseGrid_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        RecalculateSizes()

        If bHasChanged Then
            iStart = 0
            iEnd = (iRows * iColumns) - 1

            Me.Refresh()
        End If
    End Sub

    Private Sub frmResponseGrid_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeBegin
        bResizing = True
    End Sub

    ''' <summary>
    ''' Sizes the form to exactly fit the current rows and columns with kMINSPACE gaps, the same
    ''' spacing RefreshCell uses, plus the window border. Five columns of 100-pixel cells give a
    ''' client width of 525. It clears bHasChanged because the capacity now matches the form.
    ''' </summary>
    Private Sub SnapBackSize()
        Dim iFormBorderX As Integer = Width - ClientSize.Width
        Dim iFormBorderY As Integer = Height - ClientSize.Height

        Size = New Size((iColumns * (iCellWidth + kMINSPACE)) + iFormBorderX, (iRows * (iCellHeight + kMINSPACE)) + iFormBorderY)
        bHasChanged = False
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Snapping happens before SaveFormLocation, so that call receives the form in its final size
    ''' and place.
    ''' </summary>
    Private Sub frmResponseGrid_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        bResizing = False

        SnapBackSize()

        oSettings.SaveFormLocation(Me)
    End Sub

    ''' <summary>
    ''' Runs all deferred work, once per tick. A form that cannot take focus is hidden. Otherwise,
    ''' unless a capacity-changing drag is in progress, each tick remeasures cells or relays out the
    ''' grid after list changes. It also snaps the size back and fades the panel once the cursor
    ''' leaves, turns the page after the rotation interval, and repaints for pending responses.
    ''' </summary>
    Private Sub tmrRotate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrRotate.Tick
        If Not CanFocus Then
            Visible = False
        Else
            If Not bHasChanged OrElse Not bResizing Then
                ' A template change takes priority and also absorbs a list change, since
                ' SetFontSize rebuilds the whole layout anyway.
                If bTemplateLengthChanged Then
                    bTemplateLengthChanged = False
                    participantListChanged = False
                    SetFontSize(iFontSize)
                ElseIf participantListChanged Then
                    participantListChanged = False
                    ' Marking the capacity as changed makes the snap-back below resize the form to
                    ' fit the grid.
                    bHasChanged = True
                    Me.Refresh()
                End If

                ' Handle "snap back" and "fade"
                Dim oldNeedsRefresh As Boolean = bNeedsRefresh
                Try
                    If bHasChanged Then
                        ' The form snaps back only when the cursor is outside its bounds, so it
                        ' does not change size while the user is pointing at it.
                        If Not (Left < Cursor.Position.X And Right > Cursor.Position.X And Top < Cursor.Position.Y And Bottom > Cursor.Position.Y) Then
                            SnapBackSize()
                            If dFade = 0 Then
                                pnlControls.Visible = False
                            End If
                        End If
                    End If

                    If pnlControls.Visible Then
                        If Not (Left < Cursor.Position.X And Right > Cursor.Position.X And Top < Cursor.Position.Y And Bottom > Cursor.Position.Y) Then
                            SnapBackSize()
                            ' With the cursor outside the form the panel may fade to 0 and then
                            ' hides; with the cursor over the form it stops at 20%.
                            dMinFade = 0
                            If dFade = 0 Then
                                pnlControls.Visible = False
                            End If
                        Else
                            dMinFade = 0.2
                        End If
                    Else
                        dMinFade = 0.2
                    End If

                    If pnlControls.Visible Then
                        Dim oLoc As Point = PointToScreen(pnlControls.Location)
                        Dim oMax As Point = PointToScreen(New Point(pnlControls.Right, pnlControls.Bottom))

                        If Not (oLoc.X < Cursor.Position.X And oMax.X > Cursor.Position.X And oLoc.Y < Cursor.Position.Y And oMax.Y > Cursor.Position.Y) Then
                            ' Each tick away from the panel lowers the opacity by 0.12, so from 1
                            ' it goes to 0.88, then 0.76, and so on. Once a step would go below
                            ' the floor, dFade is clamped without another MakeTransparent call, so
                            ' the panel keeps the last level applied.
                            dFade -= 0.12
                            If dFade < dMinFade Then
                                dFade = dMinFade
                            Else
                                MakeTransparent(dFade)
                            End If
                        Else
                            dFade = 1
                            MakeTransparent(dFade)
                        End If
                    End If
                    ' Restores the flag that any repaint inside SnapBackSize cleared, so a pending
                    ' response repaint still happens at the end of the tick.
                    bNeedsRefresh = oldNeedsRefresh
                Catch ex As Exception

                End Try


                ' Handle scrolling
                If dLastRotate.AddSeconds(iRotationInterval) < Now Then
                    dLastRotate = Now
                    ' Pages turn only when the list overflows one page or the view is not already
                    ' on the first page. With 23 participants and 10 cells per page, the pages
                    ' show 0-9, 10-19 and 20-29, then wrap to 0 because 30 >= 23.
                    If iStart <> 0 OrElse oList.Count > (iColumns * iRows) Then
                        iStart = iEnd + 1
                        If iStart >= (oList.Count) Then
                            iStart = 0
                        End If
                        iEnd = iStart + ((iRows * iColumns) - 1)

                        Me.Refresh()
                    End If
                End If

                If bNeedsRefresh Then Me.Refresh()
            End If
        End If
    End Sub

#End Region

#Region " Event Handlers "

    Private Sub btnSmaller_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSmaller.Click
        ' oFont.Size is the current size in points, so this steps down by one point; SetFontSize
        ' keeps the result at 12 or above.
        SetFontSize(oFont.Size - 1)
    End Sub

    Private Sub btnLarger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLarger.Click
        SetFontSize(oFont.Size + 1)
    End Sub

    ''' <summary>
    ''' Manual paging resets dLastRotate, so automatic rotation waits a full interval after a click.
    ''' Stepping forward past the end wraps to the first page.
    ''' </summary>
    Private Sub btnForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForward.Click
        dLastRotate = Now
        iStart = iEnd + 1

        If iStart >= (oList.Count) Then iStart = 0

        iEnd = iStart + ((iRows * iColumns) - 1)

        Me.Refresh()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        dLastRotate = Now

        iStart = iStart - (iRows * iColumns)

        If iStart < 0 Then
            ' Going back from the first page jumps to the start of the last page: 23 participants
            ' with 10 per page give (22 \ 10) * 10 = 20.
            iStart = ((oList.Count - 1) \ (iRows * iColumns)) * (iRows * iColumns)
        End If

        iEnd = iStart + ((iRows * iColumns) - 1)

        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Events from the WithEvents list source go through the same add and remove paths as the
    ''' viewer interface callbacks.
    ''' </summary>
    Private Sub oPartList_AddedParticipant(ByVal oPart As TTParticipant) Handles oPartList.AddedParticipant
        AddParticipant(oPart)
    End Sub

    Private Sub oPartList_RemovedParticipant(ByVal participant As TTParticipant) Handles oPartList.RemovedParticipant
        RemoveParticipant(participant)
    End Sub

    Private Sub pnlControls_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlControls.MouseEnter
        MakeTransparent(1)
    End Sub

    Private Sub btnBack_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.GotFocus
        Me.Focus()
    End Sub

#End Region

#Region "Visibility"
    Sub OnDevicesChanged() Implements ITTParticipantListViewer.OnDevicesChanged
    End Sub

    ''' <summary>
    ''' Reacts only to active polling. Inactive hides the form; Active clears all cells and shows
    ''' the grid when the AW setting asks for it or the current question's grid type is not None.
    ''' </summary>
    Sub OnPollingStateChanged(ByVal newType As ITTPollingController.PollingType, ByVal newState As ITTPollingController.PollingState) Implements TTPollingController.ITTPollingViewer.OnPollingStateChanged
        If newType = ITTPollingController.PollingType.ActivePolling Then
            Select Case newState
                Case ITTPollingController.PollingState.Inactive
                    Me.Hide()
                Case ITTPollingController.PollingState.Active
                    Clear()
                    If oSettings.AWResponseGrid OrElse (ControllerObject IsNot Nothing AndAlso ControllerObject.CurrentQuestion IsNot Nothing AndAlso ControllerObject.CurrentQuestion.Base.ResponseGrid <> TTQuestion.TTResponseGrid.None) Then
                        ShowResponseGrid()
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Decides whether and how to show the grid for the session's current question; nothing is
    ''' shown for anonymous sessions or anonymous questions. When the question's grid type is None,
    ''' the TPAW settings supply the grid type and cell text. Otherwise the question's type is used
    ''' with TPAW cell text, except ResponseTable, whose setter forces participant numbers.
    ''' </summary>
    Sub ShowResponseGrid()
        Dim displayQuestion As TTQuestion = Nothing

        displayQuestion = ControllerObject.CurrentSession.CurrentQuestion

        If displayQuestion Is Nothing Then
            'do nothing. Closing is handled in the pollingController
        ElseIf ControllerObject.CurrentSession.IsAnonymous OrElse (displayQuestion IsNot Nothing AndAlso displayQuestion.Anonymous) Then
            ' for anonymous sessions and anonymous questions we don't show anything
        Else
            ' Grab the question settings if the question is set to 'default', go and grab them from the settings
            UpdateSettings()

            If IsNothing(displayQuestion) OrElse displayQuestion.ResponseGrid = TTQuestion.TTResponseGrid.None Then
                ' Go grab the settings for the response grid
                If oSettings.TPAWResponseGridType <> TTQuestion.TTResponseGrid.ResponseTable Then
                    SetDisplayType(oSettings.TPAWCellText)
                End If
                ResponseGridType = oSettings.TPAWResponseGridType
            Else
                If displayQuestion.ResponseGrid = TTQuestion.TTResponseGrid.ResponseGrid Then
                    ResponseGridType = TTQuestion.TTResponseGrid.ResponseGrid
                    SetDisplayType(oSettings.TPAWCellText)
                ElseIf displayQuestion.ResponseGrid = TTQuestion.TTResponseGrid.ResponseTable Then
                    ResponseGridType = TTQuestion.TTResponseGrid.ResponseTable
                ElseIf displayQuestion.ResponseGrid = TTQuestion.TTResponseGrid.NonResponders Then
                    ResponseGridType = TTQuestion.TTResponseGrid.NonResponders
                    SetDisplayType(oSettings.TPAWCellText)
                End If
            End If
            PollingSession.used_response_grid = True
            MyBase.Show()
            Me.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Keys are trimmed here to match the trimmed keys stored in oLookup; responses that have no
    ''' participant are ignored.
    ''' </summary>
    Sub OnResponseCleared(ByVal response As TTResponse) Implements TTPollingController.ITTPollingViewer.OnResponseCleared
        If response IsNot Nothing Then
            If response.Responder.Participant IsNot Nothing Then
                ClearToggle(Trim(response.Responder.Participant.Key), response.Response)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The cell's new colour appears at the next timer tick, which acts on the flag Toggle sets.
    ''' </summary>
    Sub OnResponseReceived(ByVal response As TTResponse) Implements TTPollingController.ITTPollingViewer.OnResponseReceived
        If response IsNot Nothing Then
            If response.Responder.Participant IsNot Nothing Then
                Toggle(Trim(response.Responder.Participant.Key), response.Response)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reports every show and hide to the controller when one is set, including the hide that
    ''' replaces a user close.
    ''' </summary>
    Private Sub frmResponseGrid_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If ControllerObject IsNot Nothing Then
            ControllerObject.FormVisibilityChanged(Me, Me.Visible)
        End If
    End Sub
#End Region

    Public Sub OnFilterChanged() Implements ITTPollingViewer.OnFilterChanged

    End Sub

#Region "ITTParticipantListViewer"
    ''' <summary>
    ''' Inserted participants are appended after all existing cells, not placed at their position in
    ''' the list.
    ''' </summary>
    Public Sub OnParticipantInserted(newParticipant As TTParticipant) Implements ITTParticipantListViewer.OnParticipantInserted
        AddParticipant(newParticipant)
    End Sub

    Public Sub OnParticipantListChanged() Implements ITTParticipantListViewer.OnParticipantListChanged
        ' ControllerObject and its current session must be set before this callback fires.
        LoadParticipants(ControllerObject.CurrentSession.ParticipantList)
    End Sub

    Public Sub OnParticipantMoved(participant As TTParticipant, oldPosition As Integer, newPosition As Integer) Implements ITTParticipantListViewer.OnParticipantMoved

    End Sub

    Public Sub OnParticipantRemoved(oldParticipant As TTParticipant) Implements ITTParticipantListViewer.OnParticipantRemoved
        RemoveParticipant(oldParticipant)
    End Sub

    Public Sub OnParticipantInfoChanged(participant As TTParticipant) Implements ITTParticipantListViewer.OnParticipantInfoChanged

    End Sub

#End Region
End Class
