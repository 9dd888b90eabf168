' Shows one session as a row that can be selected, focused, hovered, dragged and keyboard-driven,
' and turns those inputs into one shared SessionAction event. Selection state is held on the
' TTSessionInfo objects: click and key handlers set IsSelected or call MultiSelect, and the
' session's PropertyChanged comes back into Session_PropertyChanged, which recolors the blade and
' creates or removes its three image buttons. One context menu and its items are shared by every
' blade: the Opening handler records the source blade in menuBlade and sets item visibility, and
' the shared item handlers raise SessionAction for that blade. Button positions are measured from
' the right edge and scaled by the screen DPI.
Imports System.ComponentModel
Imports Lorvonia
Imports TurningControls

Namespace TurningPoint
Friend Class SessionBlade
    ''' <summary>
    ''' Declared WithEvents so Session_PropertyChanged follows whichever session is assigned here;
    ''' assigning a new session in UpdateSessionInfo moves the handler to it.
    ''' </summary>
    Private WithEvents _session As Repository.TTSessionInfo

    ''' <summary>
    ''' Shared by all blades: BoldFont draws selected text and is set as the font on hover, and
    ''' NormalFont is restored on mouse leave.
    ''' </summary>
    Private Shared BoldFont As New Font("Segoe UI Semibold", 10, FontStyle.Regular)
    Private Shared NormalFont As New Font("Segoe UI Semilight", 10, FontStyle.Regular)

    ''' <summary>
    ''' Shared, so one subscriber hears every blade; the blade argument names the source and is
    ''' Nothing when a session becomes deselected.
    ''' </summary>
    Public Shared Event SessionAction(blade As SessionBlade, action As SessionBladeActions)

    Friend WithEvents btnSessionOverflow As StandardButton
    ''' <summary>
    ''' Built once by the first blade's SetupMenu and reused by every later blade, both for
    ''' right-clicks on the blade and for its overflow button.
    ''' </summary>
    Friend Shared WithEvents cmsSessionOverflow As ContextMenuStrip

    ''' <summary>
    ''' Set by the Opening handler to the blade the menu was opened from; the shared menu item
    ''' handlers report actions against it.
    ''' </summary>
    Friend Shared menuBlade As SessionBlade

    Friend Shared WithEvents mnuUpload As ToolStripMenuItem
    Friend Shared WithEvents mnuDelete As ToolStripMenuItem
    Friend Shared WithEvents mnuRename As ToolStripMenuItem
    Friend Shared WithEvents mnuExtract As ToolStripMenuItem
    Friend Shared WithEvents mnuExport As ToolStripMenuItem
    Friend Shared WithEvents mnuEdit As ToolStripMenuItem
    Friend Shared WithEvents mnuMove As ToolStripMenuItem

    Friend WithEvents btnUpload As StandardButton
    Friend WithEvents btnReports As StandardButton
    Friend WithEvents tips As ToolTip

    ''' <summary>
    ''' Guards CreateSelectedState and DisposeSelectedState so the buttons are never built twice or
    ''' disposed when absent.
    ''' </summary>
    Friend hasSelectedState As Boolean = False
    Dim hasMouse As Boolean = False
    Dim mouseIsDown As Boolean = False
    ''' <summary>
    ''' Left-button press point, compared in OnMouseMove against a 5-pixel threshold before a drag
    ''' starts.
    ''' </summary>
    Dim mouseDownLocation As Point
    ''' <summary>
    ''' DPI factors captured in CreateSelectedState and reused by SessionBlade_SizeChanged; they
    ''' stay 1.0 until the buttons are first built.
    ''' </summary>
    Dim xScale As Double = 1.0
    Dim yScale As Double = 1.0

    ''' <summary>
    ''' Builds the blade for one session; the shared menu is set up before the session is stored,
    ''' and the look is then synced to the session's current state.
    ''' </summary>
    Public Sub New(session As Repository.TTSessionInfo)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        SetupMenu()

        _session = session

        Me.BackColor = Branding.OffWhite
        Me.ForeColor = Branding.DeepGrey

        Me.Text = _session.Name
        Me.DoubleBuffered = True
        ' Calling the handler directly applies the selected or unselected colors and buttons for a
        ' session that may already be selected; it needs _session assigned first.
        Session_PropertyChanged(Me, New PropertyChangedEventArgs("IsSelected"))
        ' Lets the blade take focus, which Me.Focus in the selection and click paths and the
        ' keyboard handling in OnKeyDown depend on.
        Me.SetStyle(ControlStyles.Selectable, True)
    End Sub

    ''' <summary>
    ''' Swaps in another session and refreshes only the name; colors and buttons are not recomputed
    ''' here.
    ''' </summary>
    Public Sub UpdateSessionInfo(session As Repository.TTSessionInfo)
        _session = session
        Me.Text = _session.Name
    End Sub

    ''' <summary>
    ''' Only the first blade builds the menu, because the fields are shared; each item gets a Name
    ''' so the Opening handler can find it through Items("...").
    ''' </summary>
    Private Sub SetupMenu()
        If cmsSessionOverflow Is Nothing Then
            cmsSessionOverflow = New ContextMenuStrip
            mnuUpload = New ToolStripMenuItem
            mnuEdit = New ToolStripMenuItem
            mnuRename = New ToolStripMenuItem
            mnuMove = New ToolStripMenuItem
            mnuExport = New ToolStripMenuItem
            mnuExtract = New ToolStripMenuItem
            mnuDelete = New ToolStripMenuItem

            Me.cmsSessionOverflow.SuspendLayout()
            ' The order in this array is the order the items appear in the menu.
            Me.cmsSessionOverflow.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUpload, Me.mnuEdit, Me.mnuRename, Me.mnuMove, Me.mnuExport, Me.mnuExtract, Me.mnuDelete})
            Me.cmsSessionOverflow.Name = "cmsSessionOverflow"
            Me.cmsSessionOverflow.Size = New System.Drawing.Size(162, 114)
            Me.mnuUpload.Name = "mnuUpload"
            Me.mnuUpload.Size = New System.Drawing.Size(161, 22)
            Me.mnuUpload.Text = My.Resources.Localization.UploadGrades
            Me.mnuEdit.Name = "mnuEdit"
            Me.mnuEdit.Size = New System.Drawing.Size(161, 22)
            Me.mnuEdit.Text = My.Resources.Localization.EditSession
            Me.mnuRename.Name = "mnuRename"
            Me.mnuRename.Size = New System.Drawing.Size(161, 22)
            Me.mnuRename.Text = My.Resources.Localization.Rename
            Me.mnuMove.Name = "mnuMove"
            Me.mnuMove.Size = New System.Drawing.Size(161, 22)
            Me.mnuMove.Text = My.Resources.Localization.MoveSession
            Me.mnuExport.Name = "mnuExport"
            Me.mnuExport.Size = New System.Drawing.Size(161, 22)
            Me.mnuExport.Text = My.Resources.Localization.ExportSession
            Me.mnuExtract.Name = "mnuExtract"
            Me.mnuExtract.Size = New System.Drawing.Size(161, 22)
            Me.mnuExtract.Text = My.Resources.Localization.ExtractSession
            Me.mnuDelete.Name = "mnuDelete"
            Me.mnuDelete.Size = New System.Drawing.Size(161, 22)
            Me.mnuDelete.Text = My.Resources.Localization.DeleteSession
            Me.cmsSessionOverflow.ResumeLayout(False)
            Me.ResumeLayout(False)

            DisposeSelectedState()
        End If
    End Sub

    ''' <summary>
    ''' Builds the buttons only once. For a 400-pixel-wide blade at 144 DPI (scale 1.5), each button
    ''' is about 56 by 51 pixels and their left edges are at 340 for overflow, about 276 for reports
    ''' and 211 for upload.
    ''' </summary>
    Private Sub CreateSelectedState()
        If Not hasSelectedState Then
            Using g As Graphics = Me.CreateGraphics
                xScale = g.DpiX / 96
                yScale = g.DpiY / 96
            End Using

            Me.btnSessionOverflow = New StandardButton()
            Me.btnUpload = New StandardButton()
            Me.btnReports = New StandardButton()
            Me.tips = New ToolTip()
            Me.SuspendLayout()
            '
            'btnSessionOverflow
            '
            Me.btnSessionOverflow.AccessibleName = My.Resources.Accessibility.OverflowMenu
            Me.btnSessionOverflow.ButtonStyle = TurningButtonStyle.ImageButton
            ' Giving the overflow button the shared menu lets the Opening handler reach this blade
            ' through the button's Parent.
            Me.btnSessionOverflow.ContextMenuStrip = cmsSessionOverflow
            Me.btnSessionOverflow.Icon = TurningIcon.TurningIconEnum.Options
            Me.btnSessionOverflow.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.btnSessionOverflow.Location = New System.Drawing.Point(Me.Width - (40 * xScale), 3 * yScale)
            Me.btnSessionOverflow.Name = "btnSessionOverflow"
            Me.btnSessionOverflow.Size = New System.Drawing.Size(xScale * 37, yScale * 34)
            Me.btnSessionOverflow.HoverColor = Color.White
            Me.btnSessionOverflow.TabIndex = 2
            tips.SetToolTip(Me.btnSessionOverflow, My.Resources.Localization.MoreOptions)
            Me.btnSessionOverflow.UseVisualStyleBackColor = True
            '
            'btnReports
            '
            Me.btnReports.AccessibleName = My.Resources.Accessibility.Reports
            Me.btnReports.ButtonStyle = TurningButtonStyle.ImageButton
            Me.btnReports.Icon = TurningIcon.TurningIconEnum.Report
            Me.btnReports.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.btnReports.Location = New System.Drawing.Point(Me.Width - (83 * xScale), 3 * yScale)
            Me.btnReports.Name = "btnReports"
            Me.btnReports.Size = New System.Drawing.Size(xScale * 37, yScale * 34)
            Me.btnReports.HoverColor = Color.White
            Me.btnReports.TabIndex = 1
            tips.SetToolTip(Me.btnReports, My.Resources.Localization.ViewReports)
            Me.btnReports.UseVisualStyleBackColor = True
            '
            'btnUpload
            '
            Me.btnUpload.AccessibleName = My.Resources.Accessibility.Upload
            Me.btnUpload.ButtonStyle = TurningButtonStyle.ImageButton
            Me.btnUpload.Icon = TurningIcon.TurningIconEnum.Upload
            Me.btnUpload.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.btnUpload.Location = New System.Drawing.Point(Me.Width - (126 * xScale), 3 * yScale)
            Me.btnUpload.Name = "btnUpload"
            Me.btnUpload.Size = New System.Drawing.Size(xScale * 37, yScale * 34)
            Me.btnUpload.HoverColor = Color.White
            ' Tab indexes 0, 1, 2 run left to right: upload, reports, overflow.
            Me.btnUpload.TabIndex = 0
            tips.SetToolTip(Me.btnUpload, My.Resources.Localization.SendGradesToLMS)
            Me.btnUpload.UseVisualStyleBackColor = True

            Me.Controls.Add(Me.btnUpload)
            Me.Controls.Add(Me.btnReports)
            Me.Controls.Add(Me.btnSessionOverflow)
            Me.ResumeLayout()

            ' Set only after the controls are added, so a repeated call returns without doing
            ' anything.
            hasSelectedState = True
        End If
    End Sub

    ''' <summary>
    ''' Controls.Clear removes every child control, not only the three buttons. Setting the fields
    ''' to Nothing detaches their WithEvents handlers and makes SessionBlade_SizeChanged skip them.
    ''' </summary>
    Public Sub DisposeSelectedState()
        If hasSelectedState Then
            Me.SuspendLayout()
            Me.Controls.Clear()
            Me.btnSessionOverflow.Dispose()
            Me.btnUpload.Dispose()
            Me.btnReports.Dispose()
            Me.tips.Dispose()
            Me.btnSessionOverflow = Nothing
            Me.btnUpload = Nothing
            Me.btnReports = Nothing
            Me.tips = Nothing
            Me.ResumeLayout()
            hasSelectedState = False
        End If
    End Sub

    Protected Overrides Function CreateAccessibilityInstance() As AccessibleObject
        Return New SessionBladeAccessibleObject(Me)
    End Function

    ''' <summary>
    ''' A double-click opens reports for this blade, the same action as btnReports.
    ''' </summary>
    Private Sub SessionBlade_DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick
        RaiseEvent SessionAction(Me, SessionBladeActions.Reports)
    End Sub

    ''' <summary>
    ''' Plain click selects only this session. Ctrl toggles it within a multi-selection. Shift
    ''' selects a range between the anchor returned by ClearToFirstSelected and this session. The
    ''' range follows the order of sibling blades in the parent's Controls.
    ''' </summary>
    Private Sub SessionBlade_Click(sender As Object, e As EventArgs) Handles Me.Click
        If My.Computer.Keyboard.ShiftKeyDown Then
            If Repository.TTSessionInfo.AllSelected.Count = 0 Then
                _session.IsSelected = True
            Else
                Dim first As Repository.TTSessionInfo = Repository.TTSessionInfo.ClearToFirstSelected
                If first Is Me.Session Then
                    _session.IsSelected = True
                Else
                    Dim foundFirst As Boolean = False
                    ' Example with blades A, B, C, D, anchor B and a click on D: B sets foundFirst
                    ' and is multi-selected, C is multi-selected, and D then matches, so D and B
                    ' are multi-selected and the walk stops.
                    For Each c As Control In Me.Parent.Controls
                        If TypeOf c Is SessionBlade Then
                            Dim blade As SessionBlade = DirectCast(c, SessionBlade)
                            If blade.Session Is Me.Session OrElse blade.Session Is first Then
                                If foundFirst Then
                                    blade.Session.MultiSelect()
                                    first.MultiSelect()
                                    Exit Sub
                                Else
                                    foundFirst = True
                                End If
                            End If
                            If foundFirst Then blade.Session.MultiSelect()
                        End If
                    Next
                End If
            End If
        ElseIf My.Computer.Keyboard.CtrlKeyDown Then
            ' If exactly one session was selected before the toggle, MultiSelect is applied to it
            ' again afterwards.
            Dim autoselected As Repository.TTSessionInfo = Nothing
            If Repository.TTSessionInfo.AllSelected.Count = 1 Then
                autoselected = Repository.TTSessionInfo.AllSelected(0)
            End If
            _session.MultiSelectToggle()
            If autoselected IsNot Nothing Then
                autoselected.MultiSelect()
            End If
        Else
            Repository.TTSessionInfo.ClearSelected()
            _session.IsSelected = True
        End If
        ' Reached on every path except the Shift range walk that returns through Exit Sub.
        RaiseEvent SessionAction(Me, SessionBladeActions.Selection)
    End Sub

    ''' <summary>
    ''' A selected session gets the primary colors, and it gets the buttons only while it is the
    ''' sole selection. A deselected session loses the buttons and raises Selection with Nothing. A
    ''' name change only updates the text.
    ''' </summary>
    Private Sub Session_PropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs) Handles _session.PropertyChanged
        If e.PropertyName = "IsSelected" Then
            If _session.IsSelected Then
                Me.BackColor = Branding.Primary
                Me.ForeColor = Color.White
                If Repository.TTSessionInfo.AllSelected.Count = 1 Then
                    CreateSelectedState()
                    ' CreateSelectedState must run first, because btnUpload is Nothing until it
                    ' does. Upload is hidden for special courses, NX courses, and account courses
                    ' that are not LMS courses.
                    If _session.Course.IsSpecialCourse OrElse _session.Course.CourseType = Repository.TTCourseInfo.TTCourseType.TurningNX Then
                        btnUpload.Visible = False
                    ElseIf _session.Course.CourseType = Repository.TTCourseInfo.TTCourseType.TurningAccount Then
                        If Not _session.Course.OpenCourse.IsLMSCourse Then
                            btnUpload.Visible = False
                        End If
                    End If
                Else
                    DisposeSelectedState()
                End If
                ' Taking focus here triggers GotFocus, which repaints the blade with its dotted
                ' focus rectangle.
                Me.Focus()
                RaiseEvent SessionAction(Me, SessionBladeActions.Selection)
            Else
                Me.ForeColor = Branding.DeepGrey
                Me.BackColor = Color.Transparent
                DisposeSelectedState()
                RaiseEvent SessionAction(Nothing, SessionBladeActions.Selection)
            End If
        ElseIf e.PropertyName = "Name" Then
            Me.Text = _session.Name
        End If
    End Sub

    Public ReadOnly Property Session As Repository.TTSessionInfo
        Get
            Return _session
        End Get
    End Property

    ''' <summary>
    ''' Each shared menu handler reports its action against menuBlade, the blade recorded by the
    ''' Opening handler, not against the blade that declared the handler.
    ''' </summary>
    Private Shared Sub mnuUpload_Click(sender As Object, e As EventArgs) Handles mnuUpload.Click
        RaiseEvent SessionAction(menuBlade, SessionBladeActions.Upload)
    End Sub

    Private Shared Sub mnuEdit_Click(sender As Object, e As EventArgs) Handles mnuEdit.Click
        RaiseEvent SessionAction(menuBlade, SessionBladeActions.Edit)
    End Sub

    Private Shared Sub mnuMove_Click(sender As Object, e As EventArgs) Handles mnuMove.Click
        RaiseEvent SessionAction(menuBlade, SessionBladeActions.Move)
    End Sub

    Private Shared Sub mnuDelete_Click(sender As Object, e As EventArgs) Handles mnuDelete.Click
        RaiseEvent SessionAction(menuBlade, SessionBladeActions.Delete)
    End Sub

    Private Shared Sub mnuExtract_Click(sender As Object, e As EventArgs) Handles mnuExtract.Click
        RaiseEvent SessionAction(menuBlade, SessionBladeActions.Extract)
    End Sub

    Private Shared Sub mnuRename_Click(sender As Object, e As EventArgs) Handles mnuRename.Click
        RaiseEvent SessionAction(menuBlade, SessionBladeActions.Rename)
    End Sub

    ''' <summary>
    ''' Local xScale and yScale come from the paint Graphics and hide the fields of the same names.
    ''' At 96 DPI on a 400-pixel-wide selected blade, the text box runs from x 24 with width 250. It
    ''' ends at 274, which is where the upload button starts.
    ''' </summary>
    Private Sub SessionBlade_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim xScale As Double = e.Graphics.DpiX / 96
        Dim yScale As Double = e.Graphics.DpiY / 96
        Dim font As Font = Me.Font
        ' When the blade is not selected, it uses the control font, which the hover handlers
        ' switch between BoldFont and NormalFont.
        If _session.IsSelected Then font = BoldFont

        If _session.Metadata IsNot Nothing Then
            ' A red 8-pixel dot marks sessions that were uploaded before and have scores that can
            ' be updated. On a 40-pixel-high blade at 96 DPI it sits at x 8, y 16.
            If _session.Metadata.LastUpload.HasValue AndAlso _session.Metadata.UpdateableScores > 0 Then
                e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                Using dotBrush As New SolidBrush(Branding.SecondaryRed)
                    e.Graphics.FillEllipse(dotBrush, New Rectangle(8 * xScale, (Me.Height - 8 * yScale) / 2, 8 * xScale, 8 * xScale))
                End Using
            End If
        End If

        Using textBrush As New SolidBrush(Me.ForeColor)
        If _session.IsSelected Then
            e.Graphics.DrawString(Me.Text, font, textBrush, New Rectangle(24 * xScale, 8 * yScale, Me.Width - 150 * xScale, Me.Height - (16 * yScale)), Branding.ImageButtonStringFormat)
        Else
            ' With no buttons shown, the text may run to 24 scaled pixels from the right edge.
            e.Graphics.DrawString(Me.Text, font, textBrush, New Rectangle(24 * xScale, 8 * yScale, Me.Width - (48 * xScale), Me.Height - (16 * yScale)), Branding.ImageButtonStringFormat)
        End If
        End Using

        ' Drawn inset by 2 pixels with smoothing off, so the dotted focus outline stays crisp.
        ' GotFocus and LostFocus invalidate the blade so the outline appears and disappears.
        If Me.Focused Then
            Dim r As Rectangle = Me.ClientRectangle
            r.Inflate(-2, -2)
            Using pen As Pen = New Pen(Me.ForeColor)
                pen.DashStyle = Drawing2D.DashStyle.Dot
                e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.None
                e.Graphics.DrawRectangle(pen, r)
            End Using
        End If
    End Sub

    Private Sub SessionBlade_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        Me.Invalidate()
    End Sub

    Private Sub SessionBlade_LostFocus(sender As Object, e As EventArgs) Handles Me.LostFocus
        Me.Invalidate()
    End Sub

    Private Sub btnSessionOverflow_Click(sender As Object, e As EventArgs) Handles btnSessionOverflow.Click
        ' Opens the shared menu just below the button; the Opening handler then sees a
        ' StandardButton as the source.
        btnSessionOverflow.ContextMenuStrip.Show(btnSessionOverflow, New Point(0, btnSessionOverflow.Height))
    End Sub

    Private Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
        RaiseEvent SessionAction(Me, SessionBladeActions.Upload)
    End Sub

    Private Sub btnReports_Click(sender As Object, e As EventArgs) Handles btnReports.Click
        RaiseEvent SessionAction(Me, SessionBladeActions.Reports)
    End Sub

    Private Shared Sub mnuExport_Click(sender As Object, e As EventArgs) Handles mnuExport.Click
        RaiseEvent SessionAction(menuBlade, SessionBladeActions.Export)
    End Sub

    ''' <summary>
    ''' Hover tint applies only to unselected blades, so the selected color is kept while the mouse
    ''' passes over.
    ''' </summary>
    Private Sub SessionBlade_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        hasMouse = True
        Me.Font = BoldFont
        If Not Me.Session.IsSelected Then
            Me.BackColor = Branding.LightPrimary
        End If
        Me.Invalidate()
    End Sub

    Private Sub SessionBlade_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        hasMouse = False
        Me.Font = NormalFont
        If Not Me.Session.IsSelected Then
            Me.BackColor = Color.White
        End If
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Right-click first selects an unselected blade through the click handler, so that Shift and
    ''' Ctrl still apply. It then opens the shared menu with the blade as source, which the Opening
    ''' handler treats as a single-session request.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            mouseIsDown = True
            mouseDownLocation = e.Location
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            If Not Me.Session.IsSelected Then
                SessionBlade_Click(Me, New EventArgs)
            End If
            cmsSessionOverflow.Show(Me, e.Location)
        End If
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        ' Clearing the flag stops later mouse moves from starting a drag.
        mouseIsDown = False
    End Sub

    ''' <summary>
    ''' A drag starts once the pointer is more than 5 pixels from the press point. A move of 3 by 4
    ''' is exactly 5 and does not start one, but 4 by 4 (about 5.66) does. Sessions in special
    ''' courses cannot be dragged, except those in Repository.Auto.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        If mouseIsDown Then
            If Not Me.Session.Course.IsSpecialCourse OrElse Me.Session.Course Is Repository.Repository.Auto Then
                If Math.Sqrt(Math.Pow(mouseDownLocation.X - e.X, 2) + Math.Pow(mouseDownLocation.Y - e.Y, 2)) > 5 Then
                    If Not Me.Session.IsSelected Then
                        Me.Session.IsSelected = True
                    End If
                    ' Drop targets must ask for the "TTSessionInfo" format to get the session. The
                    ' flag is cleared after DoDragDrop returns, so the same press starts only one
                    ' drag.
                    Me.DoDragDrop(New DataObject("TTSessionInfo", _session), DragDropEffects.Move)
                    mouseIsDown = False
                End If
            End If
        End If
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        ' Enter and Space go through OnClick, which raises Click. SessionBlade_Click then applies
        ' the same Shift and Ctrl rules as a mouse click.
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Space Then
            Me.OnClick(New EventArgs)
        ElseIf e.KeyCode = Keys.A AndAlso e.Control Then
            ' Ctrl+A multi-selects every session in this session's course.
            For Each s As Repository.TTSessionInfo In _session.Course.Sessions
                s.MultiSelect()
            Next
        End If
    End Sub

    Protected Overrides Sub OnClick(e As EventArgs)
        MyBase.OnClick(e)
        ' Focus is taken after the base Click handlers run.
        Me.Focus()
    End Sub

    Private Class SessionBladeAccessibleObject
        Inherits AccessibleObject

        Dim myBlade As SessionBlade

        Public Sub New(blade As SessionBlade)
            myBlade = blade
        End Sub

        Private ReadOnly Property ID()
            Get
                For i As Integer = 0 To myBlade.Controls.Count - 1
                    If myBlade.Controls(i) Is Me Then
                        Return i
                    End If
                Next
                Return -1
            End Get
        End Property

        ''' <summary>
        ''' Left and right use the default navigation. Every other direction is passed to the
        ''' parent's accessibility object, so that moving up or down goes between blades.
        ''' </summary>
        Public Overrides Function Navigate(navdir As AccessibleNavigation) As AccessibleObject
            Select Case navdir
                Case AccessibleNavigation.Left, AccessibleNavigation.Right
                    Return MyBase.Navigate(navdir)
                Case Else
                    Return myBlade.Parent.AccessibilityObject.Navigate(navdir)
            End Select
        End Function
    End Class

    Friend Enum SessionBladeActions
        Selection
        Delete
        Export
        Extract
        ResultManager
        Reports
        Edit
        Upload
        Move
        Rename
    End Enum

    ''' <summary>
    ''' The source decides the mode. A right-click on the blade counts as single-session. The
    ''' overflow button reaches the blade through its Parent. Any other source cancels the menu.
    ''' Move is hidden for special courses other than Auto. Upload follows the same course rule as
    ''' btnUpload. When more than one session is selected, Edit and Extract are hidden and the
    ''' Delete, Move and Export labels switch to plural text.
    ''' </summary>
    Private Shared Sub cmsSessionOverflow_Opening(sender As ContextMenuStrip, e As CancelEventArgs) Handles cmsSessionOverflow.Opening
        Dim session As Repository.TTSessionInfo
        Dim isSingleSession As Boolean = False
        Dim canUpload As Boolean = True
        Dim allowMove As Boolean = True
        Dim isMultiSelected As Boolean = False

        If TypeOf sender.SourceControl Is SessionBlade Then
            menuBlade = DirectCast(sender.SourceControl, SessionBlade)
            session = menuBlade.Session
            isSingleSession = True
        ElseIf TypeOf sender.SourceControl Is StandardButton Then
            Dim button As StandardButton = DirectCast(sender.SourceControl, StandardButton)
            menuBlade = DirectCast(button.Parent, SessionBlade)
            session = menuBlade.Session
        Else
            e.Cancel = True
            Exit Sub
        End If

        If session.Course.IsSpecialCourse AndAlso session.Course IsNot Repository.Repository.Auto Then
            allowMove = False
        End If

        If session.Course.IsSpecialCourse OrElse session.Course.CourseType = Repository.TTCourseInfo.TTCourseType.TurningNX OrElse (session.Course.CourseType = Repository.TTCourseInfo.TTCourseType.TurningAccount AndAlso Not session.Course.OpenCourse.IsLMSCourse) Then
            canUpload = False
        End If

        If Repository.TTSessionInfo.AllSelected.Count > 1 Then
            isMultiSelected = True
        End If

        ' Upload shows only when the menu was opened by right-clicking the blade itself, and only
        ' when the course allows upload.
        cmsSessionOverflow.Items("mnuUpload").Visible = If(Not isSingleSession, False, canUpload)
        cmsSessionOverflow.Items("mnuEdit").Visible = Not isMultiSelected
        cmsSessionOverflow.Items("mnuExtract").Visible = Not isMultiSelected
        cmsSessionOverflow.Items("mnuDelete").Visible = True
        cmsSessionOverflow.Items("mnuDelete").Text = IIf(isMultiSelected, My.Resources.Localization.DeleteSessions, My.Resources.Localization.DeleteSession)
        cmsSessionOverflow.Items("mnuMove").Visible = allowMove
        cmsSessionOverflow.Items("mnuMove").Text = IIf(isMultiSelected, My.Resources.Localization.MoveSessions, My.Resources.Localization.MoveSession)
        cmsSessionOverflow.Items("mnuExport").Visible = True
        cmsSessionOverflow.Items("mnuExport").Text = IIf(isMultiSelected, My.Resources.Localization.ExportSessions, My.Resources.Localization.ExportSession)
    End Sub

    ''' <summary>
    ''' Keeps the buttons anchored to the right edge using the DPI factors stored by
    ''' CreateSelectedState. The Nothing checks cover blades whose buttons do not exist.
    ''' </summary>
    Private Sub SessionBlade_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        If btnSessionOverflow IsNot Nothing Then
            btnSessionOverflow.Location = New Point(Me.Width - (40 * xScale), 3 * yScale)
        End If
        If btnReports IsNot Nothing Then
            btnReports.Location = New Point(Me.Width - (83 * xScale), 3 * yScale)
        End If
        If btnUpload IsNot Nothing Then
            btnUpload.Location = New Point(Me.Width - (126 * xScale), 3 * yScale)
        End If
    End Sub
End Class
End Namespace
