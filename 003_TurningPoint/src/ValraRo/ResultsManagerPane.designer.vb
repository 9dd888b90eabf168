Namespace ValraRo
Partial Class ResultsManagerPane
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ResultsManagerPane))
        Me.lblViewOptions = New System.Windows.Forms.Label()
        Me.pnlCourse = New System.Windows.Forms.Panel()
        Me.pnlBenchmark = New TTUI.TTExpandingPanel()
        Me.btnPerformanceScale = New System.Windows.Forms.Button()
        Me.lblBenchmark = New System.Windows.Forms.Label()
        Me.txtBenchmark = New TTUI.TTNumericBox()
        Me.pnlAttendance = New TTUI.TTExpandingPanel()
        Me.lblAttendanceThreshholdPercent = New System.Windows.Forms.Label()
        Me.lblAttendance = New System.Windows.Forms.Label()
        Me.txtAttendancePoints = New TTUI.TTNumericBox()
        Me.lblThreshold = New System.Windows.Forms.Label()
        Me.txtThreshold = New TTUI.TTNumericBox()
        Me.pnlViewOptions = New TTUI.TTExpandingPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkPerformancePossible = New System.Windows.Forms.CheckBox()
        Me.chkAttendancePossible = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnShowAll = New System.Windows.Forms.Button()
        Me.chkPerformanceIndex = New System.Windows.Forms.CheckBox()
        Me.chkPerformancePerSession = New System.Windows.Forms.CheckBox()
        Me.chkPerformance = New System.Windows.Forms.CheckBox()
        Me.chkPossible = New System.Windows.Forms.CheckBox()
        Me.chkBenchmark = New System.Windows.Forms.CheckBox()
        Me.chkAttendancePerSession = New System.Windows.Forms.CheckBox()
        Me.chkAttendance = New System.Windows.Forms.CheckBox()
        Me.pnlSession = New System.Windows.Forms.Panel()
        Me.pnlMakePermanent = New System.Windows.Forms.Panel()
        Me.btnMakePermanent = New System.Windows.Forms.Button()
        Me.pnlManualSessionButtons = New System.Windows.Forms.Panel()
        Me.btnEditManual = New System.Windows.Forms.Button()
        Me.btnDeleteManual = New System.Windows.Forms.Button()
        Me.pnlSessionAttendance = New TTUI.TTExpandingPanel()
        Me.txtSessionThreshold = New TTUI.TTNumericBox()
        Me.lblSessionThreshold = New System.Windows.Forms.Label()
        Me.lblSessionAttendance = New System.Windows.Forms.Label()
        Me.txtSessionAttendance = New TTUI.TTNumericBox()
        Me.lblSessionAttendanceThreshholdPercent = New System.Windows.Forms.Label()
        Me.pnlSessionPerformance = New TTUI.TTExpandingPanel()
        Me.lblMaxPoints = New System.Windows.Forms.Label()
        Me.txtMaxPoints = New TTUI.TTNumericBox()
        Me.pnlExclude = New System.Windows.Forms.Panel()
        Me.chkExcluded = New System.Windows.Forms.CheckBox()
        Me.pnlParticipant = New System.Windows.Forms.Panel()
        Me.pnlRemoveParticipant = New System.Windows.Forms.Panel()
        Me.btnRemoveParticipant = New System.Windows.Forms.Button()
        Me.pnlPartOverview = New TTUI.TTExpandingPanel()
        Me.lblSessionCount = New System.Windows.Forms.Label()
        Me.lblSessionCountLabel = New System.Windows.Forms.Label()
        Me.lblAttendancePoints = New System.Windows.Forms.Label()
        Me.lblTotalPercentage = New System.Windows.Forms.Label()
        Me.lblTotalPoints = New System.Windows.Forms.Label()
        Me.lblPerformancePoints = New System.Windows.Forms.Label()
        Me.lblAttendancePointsLabel = New System.Windows.Forms.Label()
        Me.lblTotalPercentageLabel = New System.Windows.Forms.Label()
        Me.lblTotalPointsLabel = New System.Windows.Forms.Label()
        Me.lblPerformancePointsLabel = New System.Windows.Forms.Label()
        Me.pnlGroups = New TTUI.TTExpandingPanel()
        Me.lstGroups = New System.Windows.Forms.ListBox()
        Me.pnlParticipantDevices = New TTUI.TTExpandingPanel()
        Me.lstDevices = New System.Windows.Forms.ListBox()
        Me.btnRemoveDevice = New System.Windows.Forms.Button()
        Me.btnAddDevice = New System.Windows.Forms.Button()
        Me.pnlPartInfo = New TTUI.TTExpandingPanel()
        Me.lblUserID = New System.Windows.Forms.Label()
        Me.txtUserID = New System.Windows.Forms.TextBox()
        Me.txtLastName = New System.Windows.Forms.TextBox()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.lblLastName = New System.Windows.Forms.Label()
        Me.lblFirstName = New System.Windows.Forms.Label()
        Me.pnlNoDevice = New TTUI.TTExpandingPanel()
        Me.lblNoDevice = New System.Windows.Forms.Label()
        Me.pnlAssignDevice = New TTUI.TTExpandingPanel()
        Me.lblDeviceID = New System.Windows.Forms.Label()
        Me.cboAssignableParticipants = New System.Windows.Forms.ComboBox()
        Me.btnCreateParticipant = New TTUI.TTButton()
        Me.btnAssignParticipant = New TTUI.TTButton()
        Me.pnlUnremove = New System.Windows.Forms.Panel()
        Me.btnUnremove = New System.Windows.Forms.Button()
        Me.pnlGradeEntry = New System.Windows.Forms.Panel()
        Me.pnlGESessionUnassigned = New TTUI.TTExpandingPanel()
        Me.cboAssignableParticipants2 = New System.Windows.Forms.ComboBox()
        Me.lblUnassignedDevice = New System.Windows.Forms.Label()
        Me.btnAssignEntry = New TTUI.TTButton()
        Me.pnlGEOverview = New TTUI.TTExpandingPanel()
        Me.lblPercentage = New System.Windows.Forms.Label()
        Me.lblGradeQuestion = New System.Windows.Forms.Label()
        Me.pnlGESession = New TTUI.TTExpandingPanel()
        Me.btnRemoveEntry = New TTUI.TTButton()
        Me.lblSessionDevice = New System.Windows.Forms.Label()
        Me.pnlGEPartInfo = New TTUI.TTExpandingPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtGEFirstName = New System.Windows.Forms.TextBox()
        Me.txtGELastName = New System.Windows.Forms.TextBox()
        Me.txtGEUserID = New System.Windows.Forms.TextBox()
        Me.lblNoInformation = New System.Windows.Forms.Label()
        Me.pnlNoEntry = New System.Windows.Forms.Panel()
        Me.pnlCourse.SuspendLayout()
        Me.pnlBenchmark.SuspendLayout()
        Me.pnlAttendance.SuspendLayout()
        Me.pnlViewOptions.SuspendLayout()
        Me.pnlSession.SuspendLayout()
        Me.pnlMakePermanent.SuspendLayout()
        Me.pnlManualSessionButtons.SuspendLayout()
        Me.pnlSessionAttendance.SuspendLayout()
        Me.pnlSessionPerformance.SuspendLayout()
        Me.pnlExclude.SuspendLayout()
        Me.pnlParticipant.SuspendLayout()
        Me.pnlRemoveParticipant.SuspendLayout()
        Me.pnlPartOverview.SuspendLayout()
        Me.pnlGroups.SuspendLayout()
        Me.pnlParticipantDevices.SuspendLayout()
        Me.pnlPartInfo.SuspendLayout()
        Me.pnlNoDevice.SuspendLayout()
        Me.pnlAssignDevice.SuspendLayout()
        Me.pnlUnremove.SuspendLayout()
        Me.pnlGradeEntry.SuspendLayout()
        Me.pnlGESessionUnassigned.SuspendLayout()
        Me.pnlGEOverview.SuspendLayout()
        Me.pnlGESession.SuspendLayout()
        Me.pnlGEPartInfo.SuspendLayout()
        Me.pnlNoEntry.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblViewOptions
        '
        Me.lblViewOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblViewOptions.Location = New System.Drawing.Point(24, 4)
        Me.lblViewOptions.Name = "lblViewOptions"
        Me.lblViewOptions.Size = New System.Drawing.Size(173, 19)
        Me.lblViewOptions.TabIndex = 0
        Me.lblViewOptions.Text = "View Options"
        '
        'pnlCourse
        '
        Me.pnlCourse.AutoSize = True
        Me.pnlCourse.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlCourse.Controls.Add(Me.pnlBenchmark)
        Me.pnlCourse.Controls.Add(Me.pnlAttendance)
        Me.pnlCourse.Controls.Add(Me.pnlViewOptions)
        Me.pnlCourse.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCourse.Location = New System.Drawing.Point(0, 5)
        Me.pnlCourse.Name = "pnlCourse"
        Me.pnlCourse.Size = New System.Drawing.Size(183, 560)
        Me.pnlCourse.TabIndex = 10
        '
        'pnlBenchmark
        '
        Me.pnlBenchmark.CollapsedImage = CType(resources.GetObject("pnlBenchmark.CollapsedImage"), System.Drawing.Image)
        Me.pnlBenchmark.Controls.Add(Me.btnPerformanceScale)
        Me.pnlBenchmark.Controls.Add(Me.lblBenchmark)
        Me.pnlBenchmark.Controls.Add(Me.txtBenchmark)
        Me.pnlBenchmark.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBenchmark.ExpandedHeight = 111.0R
        Me.pnlBenchmark.ExpandedImage = CType(resources.GetObject("pnlBenchmark.ExpandedImage"), System.Drawing.Image)
        Me.pnlBenchmark.Location = New System.Drawing.Point(0, 449)
        Me.pnlBenchmark.Name = "pnlBenchmark"
        Me.pnlBenchmark.Size = New System.Drawing.Size(183, 111)
        Me.pnlBenchmark.TabIndex = 2
        Me.pnlBenchmark.Title = "Benchmarks"
        Me.pnlBenchmark.TitleFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'btnPerformanceScale
        '
        Me.btnPerformanceScale.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPerformanceScale.Location = New System.Drawing.Point(16, 76)
        Me.btnPerformanceScale.Name = "btnPerformanceScale"
        Me.btnPerformanceScale.Size = New System.Drawing.Size(154, 25)
        Me.btnPerformanceScale.TabIndex = 9
        Me.btnPerformanceScale.Text = "Performance Scale"
        Me.btnPerformanceScale.UseVisualStyleBackColor = True
        '
        'lblBenchmark
        '
        Me.lblBenchmark.AutoSize = True
        Me.lblBenchmark.Location = New System.Drawing.Point(13, 30)
        Me.lblBenchmark.Name = "lblBenchmark"
        Me.lblBenchmark.Size = New System.Drawing.Size(63, 13)
        Me.lblBenchmark.TabIndex = 5
        Me.lblBenchmark.Text = "Benchmark:"
        '
        'txtBenchmark
        '
        Me.txtBenchmark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBenchmark.BlankAction = TTUI.TTNumericBox.RevertType.DoNotRevert
        Me.txtBenchmark.ForeColor = System.Drawing.Color.Black
        Me.txtBenchmark.Location = New System.Drawing.Point(19, 47)
        Me.txtBenchmark.Maximum = 120.0R
        Me.txtBenchmark.MaxLength = 5
        Me.txtBenchmark.Minimum = 0.0R
        Me.txtBenchmark.Name = "txtBenchmark"
        Me.txtBenchmark.RemoveLeadingZeroes = True
        Me.txtBenchmark.Size = New System.Drawing.Size(137, 21)
        Me.txtBenchmark.TabIndex = 6
        Me.txtBenchmark.Text = "0"
        Me.txtBenchmark.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBenchmark.UsePlaceHolder = True
        Me.txtBenchmark.ValidateOnEnter = False
        '
        'pnlAttendance
        '
        Me.pnlAttendance.CollapsedImage = CType(resources.GetObject("pnlAttendance.CollapsedImage"), System.Drawing.Image)
        Me.pnlAttendance.Controls.Add(Me.lblAttendanceThreshholdPercent)
        Me.pnlAttendance.Controls.Add(Me.lblAttendance)
        Me.pnlAttendance.Controls.Add(Me.txtAttendancePoints)
        Me.pnlAttendance.Controls.Add(Me.lblThreshold)
        Me.pnlAttendance.Controls.Add(Me.txtThreshold)
        Me.pnlAttendance.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAttendance.ExpandedHeight = 126.0R
        Me.pnlAttendance.ExpandedImage = CType(resources.GetObject("pnlAttendance.ExpandedImage"), System.Drawing.Image)
        Me.pnlAttendance.Location = New System.Drawing.Point(0, 323)
        Me.pnlAttendance.Name = "pnlAttendance"
        Me.pnlAttendance.Size = New System.Drawing.Size(183, 126)
        Me.pnlAttendance.TabIndex = 1
        Me.pnlAttendance.Title = "Attendance"
        Me.pnlAttendance.TitleFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lblAttendanceThreshholdPercent
        '
        Me.lblAttendanceThreshholdPercent.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAttendanceThreshholdPercent.AutoSize = True
        Me.lblAttendanceThreshholdPercent.Location = New System.Drawing.Point(158, 93)
        Me.lblAttendanceThreshholdPercent.Name = "lblAttendanceThreshholdPercent"
        Me.lblAttendanceThreshholdPercent.Size = New System.Drawing.Size(18, 13)
        Me.lblAttendanceThreshholdPercent.TabIndex = 12
        Me.lblAttendanceThreshholdPercent.Text = "%"
        '
        'lblAttendance
        '
        Me.lblAttendance.AutoSize = True
        Me.lblAttendance.Location = New System.Drawing.Point(13, 28)
        Me.lblAttendance.Name = "lblAttendance"
        Me.lblAttendance.Size = New System.Drawing.Size(99, 13)
        Me.lblAttendance.TabIndex = 1
        Me.lblAttendance.Text = "Attendance Points:"
        '
        'txtAttendancePoints
        '
        Me.txtAttendancePoints.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAttendancePoints.BlankAction = TTUI.TTNumericBox.RevertType.RevertText
        Me.txtAttendancePoints.ForeColor = System.Drawing.Color.Black
        Me.txtAttendancePoints.Location = New System.Drawing.Point(19, 46)
        Me.txtAttendancePoints.Maximum = 100.0R
        Me.txtAttendancePoints.MaxLength = 3
        Me.txtAttendancePoints.Minimum = 0.0R
        Me.txtAttendancePoints.Name = "txtAttendancePoints"
        Me.txtAttendancePoints.RemoveLeadingZeroes = True
        Me.txtAttendancePoints.RevertOnBlank = True
        Me.txtAttendancePoints.Size = New System.Drawing.Size(137, 21)
        Me.txtAttendancePoints.TabIndex = 2
        Me.txtAttendancePoints.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAttendancePoints.UsePlaceHolder = True
        Me.txtAttendancePoints.ValidateOnEnter = False
        '
        'lblThreshold
        '
        Me.lblThreshold.AutoSize = True
        Me.lblThreshold.Location = New System.Drawing.Point(13, 72)
        Me.lblThreshold.Name = "lblThreshold"
        Me.lblThreshold.Size = New System.Drawing.Size(97, 13)
        Me.lblThreshold.TabIndex = 3
        Me.lblThreshold.Text = "Session Threshold:"
        '
        'txtThreshold
        '
        Me.txtThreshold.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtThreshold.BlankAction = TTUI.TTNumericBox.RevertType.DoNotRevert
        Me.txtThreshold.ForeColor = System.Drawing.Color.Black
        Me.txtThreshold.Location = New System.Drawing.Point(19, 90)
        Me.txtThreshold.Maximum = 100.0R
        Me.txtThreshold.MaxLength = 3
        Me.txtThreshold.Minimum = 0.0R
        Me.txtThreshold.Name = "txtThreshold"
        Me.txtThreshold.RemoveLeadingZeroes = True
        Me.txtThreshold.Size = New System.Drawing.Size(137, 21)
        Me.txtThreshold.TabIndex = 4
        Me.txtThreshold.Text = "0"
        Me.txtThreshold.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtThreshold.UsePlaceHolder = True
        Me.txtThreshold.ValidateOnEnter = False
        '
        'pnlViewOptions
        '
        Me.pnlViewOptions.CollapsedImage = My.Resources.Resources.CollapsedArrow
        Me.pnlViewOptions.Controls.Add(Me.Label4)
        Me.pnlViewOptions.Controls.Add(Me.chkPerformancePossible)
        Me.pnlViewOptions.Controls.Add(Me.chkAttendancePossible)
        Me.pnlViewOptions.Controls.Add(Me.Label5)
        Me.pnlViewOptions.Controls.Add(Me.btnShowAll)
        Me.pnlViewOptions.Controls.Add(Me.chkPerformanceIndex)
        Me.pnlViewOptions.Controls.Add(Me.chkPerformancePerSession)
        Me.pnlViewOptions.Controls.Add(Me.chkPerformance)
        Me.pnlViewOptions.Controls.Add(Me.chkPossible)
        Me.pnlViewOptions.Controls.Add(Me.chkBenchmark)
        Me.pnlViewOptions.Controls.Add(Me.chkAttendancePerSession)
        Me.pnlViewOptions.Controls.Add(Me.chkAttendance)
        Me.pnlViewOptions.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlViewOptions.ExpandedHeight = 323.0R
        Me.pnlViewOptions.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlViewOptions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlViewOptions.Location = New System.Drawing.Point(0, 0)
        Me.pnlViewOptions.MinimumSize = New System.Drawing.Size(23, 0)
        Me.pnlViewOptions.Name = "pnlViewOptions"
        Me.pnlViewOptions.Size = New System.Drawing.Size(183, 323)
        Me.pnlViewOptions.TabIndex = 0
        Me.pnlViewOptions.Text = "Default Title"
        Me.pnlViewOptions.Title = "View Options"
        Me.pnlViewOptions.TitleFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Performance Points:"
        '
        'chkPerformancePossible
        '
        Me.chkPerformancePossible.AutoSize = True
        Me.chkPerformancePossible.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPerformancePossible.Location = New System.Drawing.Point(43, 124)
        Me.chkPerformancePossible.Name = "chkPerformancePossible"
        Me.chkPerformancePossible.Size = New System.Drawing.Size(64, 17)
        Me.chkPerformancePossible.TabIndex = 10
        Me.chkPerformancePossible.Text = "Possible"
        Me.chkPerformancePossible.UseVisualStyleBackColor = True
        '
        'chkAttendancePossible
        '
        Me.chkAttendancePossible.AutoSize = True
        Me.chkAttendancePossible.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAttendancePossible.Location = New System.Drawing.Point(43, 218)
        Me.chkAttendancePossible.Name = "chkAttendancePossible"
        Me.chkAttendancePossible.Size = New System.Drawing.Size(64, 17)
        Me.chkAttendancePossible.TabIndex = 11
        Me.chkAttendancePossible.Text = "Possible"
        Me.chkAttendancePossible.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 152)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(99, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Attendance Points:"
        '
        'btnShowAll
        '
        Me.btnShowAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShowAll.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShowAll.Location = New System.Drawing.Point(16, 25)
        Me.btnShowAll.Name = "btnShowAll"
        Me.btnShowAll.Size = New System.Drawing.Size(153, 25)
        Me.btnShowAll.TabIndex = 0
        Me.btnShowAll.Text = "Show All Columns"
        Me.btnShowAll.UseVisualStyleBackColor = True
        '
        'chkPerformanceIndex
        '
        Me.chkPerformanceIndex.AutoSize = True
        Me.chkPerformanceIndex.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPerformanceIndex.Location = New System.Drawing.Point(16, 295)
        Me.chkPerformanceIndex.Name = "chkPerformanceIndex"
        Me.chkPerformanceIndex.Size = New System.Drawing.Size(115, 17)
        Me.chkPerformanceIndex.TabIndex = 9
        Me.chkPerformanceIndex.Text = "Performance Scale"
        Me.chkPerformanceIndex.UseVisualStyleBackColor = True
        '
        'chkPerformancePerSession
        '
        Me.chkPerformancePerSession.AutoSize = True
        Me.chkPerformancePerSession.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPerformancePerSession.Location = New System.Drawing.Point(43, 78)
        Me.chkPerformancePerSession.Name = "chkPerformancePerSession"
        Me.chkPerformancePerSession.Size = New System.Drawing.Size(81, 17)
        Me.chkPerformancePerSession.TabIndex = 2
        Me.chkPerformancePerSession.Text = "Per Session"
        Me.chkPerformancePerSession.UseVisualStyleBackColor = True
        '
        'chkPerformance
        '
        Me.chkPerformance.AutoSize = True
        Me.chkPerformance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPerformance.Location = New System.Drawing.Point(43, 101)
        Me.chkPerformance.Name = "chkPerformance"
        Me.chkPerformance.Size = New System.Drawing.Size(50, 17)
        Me.chkPerformance.TabIndex = 3
        Me.chkPerformance.Text = "Total"
        Me.chkPerformance.UseVisualStyleBackColor = True
        '
        'chkPossible
        '
        Me.chkPossible.AutoSize = True
        Me.chkPossible.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPossible.Location = New System.Drawing.Point(16, 248)
        Me.chkPossible.Name = "chkPossible"
        Me.chkPossible.Size = New System.Drawing.Size(123, 17)
        Me.chkPossible.TabIndex = 7
        Me.chkPossible.Text = "Total Points Possible"
        Me.chkPossible.UseVisualStyleBackColor = True
        '
        'chkBenchmark
        '
        Me.chkBenchmark.AutoSize = True
        Me.chkBenchmark.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBenchmark.Location = New System.Drawing.Point(16, 272)
        Me.chkBenchmark.Name = "chkBenchmark"
        Me.chkBenchmark.Size = New System.Drawing.Size(78, 17)
        Me.chkBenchmark.TabIndex = 8
        Me.chkBenchmark.Text = "Benchmark"
        Me.chkBenchmark.UseVisualStyleBackColor = True
        '
        'chkAttendancePerSession
        '
        Me.chkAttendancePerSession.AutoSize = True
        Me.chkAttendancePerSession.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAttendancePerSession.Location = New System.Drawing.Point(43, 172)
        Me.chkAttendancePerSession.Name = "chkAttendancePerSession"
        Me.chkAttendancePerSession.Size = New System.Drawing.Size(81, 17)
        Me.chkAttendancePerSession.TabIndex = 5
        Me.chkAttendancePerSession.Text = "Per Session"
        Me.chkAttendancePerSession.UseVisualStyleBackColor = True
        '
        'chkAttendance
        '
        Me.chkAttendance.AutoSize = True
        Me.chkAttendance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAttendance.Location = New System.Drawing.Point(43, 195)
        Me.chkAttendance.Name = "chkAttendance"
        Me.chkAttendance.Size = New System.Drawing.Size(50, 17)
        Me.chkAttendance.TabIndex = 6
        Me.chkAttendance.Text = "Total"
        Me.chkAttendance.UseVisualStyleBackColor = True
        '
        'pnlSession
        '
        Me.pnlSession.AutoSize = True
        Me.pnlSession.Controls.Add(Me.pnlMakePermanent)
        Me.pnlSession.Controls.Add(Me.pnlManualSessionButtons)
        Me.pnlSession.Controls.Add(Me.pnlSessionAttendance)
        Me.pnlSession.Controls.Add(Me.pnlSessionPerformance)
        Me.pnlSession.Controls.Add(Me.pnlExclude)
        Me.pnlSession.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSession.Location = New System.Drawing.Point(0, 565)
        Me.pnlSession.Name = "pnlSession"
        Me.pnlSession.Size = New System.Drawing.Size(183, 346)
        Me.pnlSession.TabIndex = 11
        Me.pnlSession.Visible = False
        '
        'pnlMakePermanent
        '
        Me.pnlMakePermanent.Controls.Add(Me.btnMakePermanent)
        Me.pnlMakePermanent.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMakePermanent.Location = New System.Drawing.Point(0, 310)
        Me.pnlMakePermanent.Name = "pnlMakePermanent"
        Me.pnlMakePermanent.Size = New System.Drawing.Size(183, 36)
        Me.pnlMakePermanent.TabIndex = 12
        Me.pnlMakePermanent.Visible = False
        '
        'btnMakePermanent
        '
        Me.btnMakePermanent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMakePermanent.Location = New System.Drawing.Point(16, 6)
        Me.btnMakePermanent.Name = "btnMakePermanent"
        Me.btnMakePermanent.Size = New System.Drawing.Size(153, 25)
        Me.btnMakePermanent.TabIndex = 10
        Me.btnMakePermanent.Text = "Save Device IDs"
        Me.btnMakePermanent.UseVisualStyleBackColor = True
        '
        'pnlManualSessionButtons
        '
        Me.pnlManualSessionButtons.Controls.Add(Me.btnEditManual)
        Me.pnlManualSessionButtons.Controls.Add(Me.btnDeleteManual)
        Me.pnlManualSessionButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlManualSessionButtons.Location = New System.Drawing.Point(0, 235)
        Me.pnlManualSessionButtons.Name = "pnlManualSessionButtons"
        Me.pnlManualSessionButtons.Size = New System.Drawing.Size(183, 75)
        Me.pnlManualSessionButtons.TabIndex = 4
        '
        'btnEditManual
        '
        Me.btnEditManual.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditManual.Location = New System.Drawing.Point(17, 9)
        Me.btnEditManual.Name = "btnEditManual"
        Me.btnEditManual.Size = New System.Drawing.Size(153, 25)
        Me.btnEditManual.TabIndex = 9
        Me.btnEditManual.Text = "Edit Column"
        Me.btnEditManual.UseVisualStyleBackColor = True
        '
        'btnDeleteManual
        '
        Me.btnDeleteManual.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteManual.Location = New System.Drawing.Point(16, 41)
        Me.btnDeleteManual.Name = "btnDeleteManual"
        Me.btnDeleteManual.Size = New System.Drawing.Size(153, 25)
        Me.btnDeleteManual.TabIndex = 8
        Me.btnDeleteManual.Text = "Delete Column"
        Me.btnDeleteManual.UseVisualStyleBackColor = True
        '
        'pnlSessionAttendance
        '
        Me.pnlSessionAttendance.CollapsedImage = My.Resources.Resources.CollapsedArrow
        Me.pnlSessionAttendance.Controls.Add(Me.txtSessionThreshold)
        Me.pnlSessionAttendance.Controls.Add(Me.lblSessionThreshold)
        Me.pnlSessionAttendance.Controls.Add(Me.lblSessionAttendance)
        Me.pnlSessionAttendance.Controls.Add(Me.txtSessionAttendance)
        Me.pnlSessionAttendance.Controls.Add(Me.lblSessionAttendanceThreshholdPercent)
        Me.pnlSessionAttendance.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSessionAttendance.ExpandedHeight = 123.0R
        Me.pnlSessionAttendance.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlSessionAttendance.Location = New System.Drawing.Point(0, 112)
        Me.pnlSessionAttendance.Name = "pnlSessionAttendance"
        Me.pnlSessionAttendance.Size = New System.Drawing.Size(183, 123)
        Me.pnlSessionAttendance.TabIndex = 3
        Me.pnlSessionAttendance.Title = "Attendance"
        Me.pnlSessionAttendance.TitleFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'txtSessionThreshold
        '
        Me.txtSessionThreshold.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSessionThreshold.BlankAction = TTUI.TTNumericBox.RevertType.DoNotRevert
        Me.txtSessionThreshold.ForeColor = System.Drawing.Color.Black
        Me.txtSessionThreshold.Location = New System.Drawing.Point(22, 93)
        Me.txtSessionThreshold.Maximum = 100.0R
        Me.txtSessionThreshold.MaxLength = 5
        Me.txtSessionThreshold.Minimum = 0.0R
        Me.txtSessionThreshold.Name = "txtSessionThreshold"
        Me.txtSessionThreshold.RemoveLeadingZeroes = True
        Me.txtSessionThreshold.Size = New System.Drawing.Size(134, 21)
        Me.txtSessionThreshold.TabIndex = 10
        Me.txtSessionThreshold.Text = "0"
        Me.txtSessionThreshold.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSessionThreshold.UsePlaceHolder = True
        Me.txtSessionThreshold.ValidateOnEnter = False
        '
        'lblSessionThreshold
        '
        Me.lblSessionThreshold.AutoSize = True
        Me.lblSessionThreshold.Location = New System.Drawing.Point(13, 74)
        Me.lblSessionThreshold.Name = "lblSessionThreshold"
        Me.lblSessionThreshold.Size = New System.Drawing.Size(97, 13)
        Me.lblSessionThreshold.TabIndex = 9
        Me.lblSessionThreshold.Text = "Session Threshold:"
        '
        'lblSessionAttendance
        '
        Me.lblSessionAttendance.AutoSize = True
        Me.lblSessionAttendance.Location = New System.Drawing.Point(13, 30)
        Me.lblSessionAttendance.Name = "lblSessionAttendance"
        Me.lblSessionAttendance.Size = New System.Drawing.Size(99, 13)
        Me.lblSessionAttendance.TabIndex = 7
        Me.lblSessionAttendance.Text = "Attendance Points:"
        '
        'txtSessionAttendance
        '
        Me.txtSessionAttendance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSessionAttendance.BlankAction = TTUI.TTNumericBox.RevertType.RevertValue
        Me.txtSessionAttendance.ForeColor = System.Drawing.Color.Black
        Me.txtSessionAttendance.Location = New System.Drawing.Point(22, 49)
        Me.txtSessionAttendance.Maximum = 100.0R
        Me.txtSessionAttendance.MaxLength = 3
        Me.txtSessionAttendance.Minimum = 0.0R
        Me.txtSessionAttendance.Name = "txtSessionAttendance"
        Me.txtSessionAttendance.RemoveLeadingZeroes = True
        Me.txtSessionAttendance.Size = New System.Drawing.Size(134, 21)
        Me.txtSessionAttendance.TabIndex = 8
        Me.txtSessionAttendance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSessionAttendance.UsePlaceHolder = True
        Me.txtSessionAttendance.ValidateOnEnter = False
        '
        'lblSessionAttendanceThreshholdPercent
        '
        Me.lblSessionAttendanceThreshholdPercent.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSessionAttendanceThreshholdPercent.AutoSize = True
        Me.lblSessionAttendanceThreshholdPercent.Location = New System.Drawing.Point(158, 96)
        Me.lblSessionAttendanceThreshholdPercent.Name = "lblSessionAttendanceThreshholdPercent"
        Me.lblSessionAttendanceThreshholdPercent.Size = New System.Drawing.Size(18, 13)
        Me.lblSessionAttendanceThreshholdPercent.TabIndex = 11
        Me.lblSessionAttendanceThreshholdPercent.Text = "%"
        '
        'pnlSessionPerformance
        '
        Me.pnlSessionPerformance.CollapsedImage = CType(resources.GetObject("pnlSessionPerformance.CollapsedImage"), System.Drawing.Image)
        Me.pnlSessionPerformance.Controls.Add(Me.lblMaxPoints)
        Me.pnlSessionPerformance.Controls.Add(Me.txtMaxPoints)
        Me.pnlSessionPerformance.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSessionPerformance.ExpandedHeight = 82.0R
        Me.pnlSessionPerformance.ExpandedImage = CType(resources.GetObject("pnlSessionPerformance.ExpandedImage"), System.Drawing.Image)
        Me.pnlSessionPerformance.Location = New System.Drawing.Point(0, 30)
        Me.pnlSessionPerformance.Name = "pnlSessionPerformance"
        Me.pnlSessionPerformance.Size = New System.Drawing.Size(183, 82)
        Me.pnlSessionPerformance.TabIndex = 2
        Me.pnlSessionPerformance.Title = "Performance"
        Me.pnlSessionPerformance.TitleFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lblMaxPoints
        '
        Me.lblMaxPoints.AutoSize = True
        Me.lblMaxPoints.Location = New System.Drawing.Point(13, 27)
        Me.lblMaxPoints.Name = "lblMaxPoints"
        Me.lblMaxPoints.Size = New System.Drawing.Size(87, 13)
        Me.lblMaxPoints.TabIndex = 7
        Me.lblMaxPoints.Text = "Maximum Points:"
        '
        'txtMaxPoints
        '
        Me.txtMaxPoints.AllowDecimal = True
        Me.txtMaxPoints.AllowNoValue = True
        Me.txtMaxPoints.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMaxPoints.BlankAction = TTUI.TTNumericBox.RevertType.RevertValue
        Me.txtMaxPoints.ForeColor = System.Drawing.Color.Black
        Me.txtMaxPoints.Location = New System.Drawing.Point(22, 45)
        Me.txtMaxPoints.Maximum = 1000000.0R
        Me.txtMaxPoints.MaxLength = 12
        Me.txtMaxPoints.Minimum = -1000000.0R
        Me.txtMaxPoints.Name = "txtMaxPoints"
        Me.txtMaxPoints.RemoveLeadingZeroes = True
        Me.txtMaxPoints.Size = New System.Drawing.Size(134, 21)
        Me.txtMaxPoints.TabIndex = 8
        Me.txtMaxPoints.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMaxPoints.UsePlaceHolder = True
        Me.txtMaxPoints.ValidateOnEnter = False
        '
        'pnlExclude
        '
        Me.pnlExclude.Controls.Add(Me.chkExcluded)
        Me.pnlExclude.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlExclude.Location = New System.Drawing.Point(0, 0)
        Me.pnlExclude.Name = "pnlExclude"
        Me.pnlExclude.Size = New System.Drawing.Size(183, 30)
        Me.pnlExclude.TabIndex = 10
        '
        'chkExcluded
        '
        Me.chkExcluded.AutoSize = True
        Me.chkExcluded.Location = New System.Drawing.Point(5, 6)
        Me.chkExcluded.Name = "chkExcluded"
        Me.chkExcluded.Size = New System.Drawing.Size(102, 17)
        Me.chkExcluded.TabIndex = 1
        Me.chkExcluded.Text = "Exclude Session"
        Me.chkExcluded.UseVisualStyleBackColor = True
        '
        'pnlParticipant
        '
        Me.pnlParticipant.AutoSize = True
        Me.pnlParticipant.Controls.Add(Me.pnlRemoveParticipant)
        Me.pnlParticipant.Controls.Add(Me.pnlPartOverview)
        Me.pnlParticipant.Controls.Add(Me.pnlGroups)
        Me.pnlParticipant.Controls.Add(Me.pnlParticipantDevices)
        Me.pnlParticipant.Controls.Add(Me.pnlPartInfo)
        Me.pnlParticipant.Controls.Add(Me.pnlNoDevice)
        Me.pnlParticipant.Controls.Add(Me.pnlAssignDevice)
        Me.pnlParticipant.Controls.Add(Me.pnlUnremove)
        Me.pnlParticipant.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlParticipant.Location = New System.Drawing.Point(0, 911)
        Me.pnlParticipant.Name = "pnlParticipant"
        Me.pnlParticipant.Size = New System.Drawing.Size(183, 1030)
        Me.pnlParticipant.TabIndex = 12
        '
        'pnlRemoveParticipant
        '
        Me.pnlRemoveParticipant.Controls.Add(Me.btnRemoveParticipant)
        Me.pnlRemoveParticipant.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlRemoveParticipant.Location = New System.Drawing.Point(0, 991)
        Me.pnlRemoveParticipant.Name = "pnlRemoveParticipant"
        Me.pnlRemoveParticipant.Size = New System.Drawing.Size(183, 39)
        Me.pnlRemoveParticipant.TabIndex = 7
        Me.pnlRemoveParticipant.Visible = False
        '
        'btnRemoveParticipant
        '
        Me.btnRemoveParticipant.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveParticipant.Location = New System.Drawing.Point(8, 7)
        Me.btnRemoveParticipant.Name = "btnRemoveParticipant"
        Me.btnRemoveParticipant.Size = New System.Drawing.Size(167, 25)
        Me.btnRemoveParticipant.TabIndex = 1
        Me.btnRemoveParticipant.Text = "Remove Participant"
        Me.btnRemoveParticipant.UseVisualStyleBackColor = True
        '
        'pnlPartOverview
        '
        Me.pnlPartOverview.CollapsedImage = My.Resources.Resources.CollapsedArrow
        Me.pnlPartOverview.Controls.Add(Me.lblSessionCount)
        Me.pnlPartOverview.Controls.Add(Me.lblSessionCountLabel)
        Me.pnlPartOverview.Controls.Add(Me.lblAttendancePoints)
        Me.pnlPartOverview.Controls.Add(Me.lblTotalPercentage)
        Me.pnlPartOverview.Controls.Add(Me.lblTotalPoints)
        Me.pnlPartOverview.Controls.Add(Me.lblPerformancePoints)
        Me.pnlPartOverview.Controls.Add(Me.lblAttendancePointsLabel)
        Me.pnlPartOverview.Controls.Add(Me.lblTotalPercentageLabel)
        Me.pnlPartOverview.Controls.Add(Me.lblTotalPointsLabel)
        Me.pnlPartOverview.Controls.Add(Me.lblPerformancePointsLabel)
        Me.pnlPartOverview.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPartOverview.ExpandedHeight = 247.0R
        Me.pnlPartOverview.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlPartOverview.Location = New System.Drawing.Point(0, 744)
        Me.pnlPartOverview.Name = "pnlPartOverview"
        Me.pnlPartOverview.Size = New System.Drawing.Size(183, 247)
        Me.pnlPartOverview.TabIndex = 5
        Me.pnlPartOverview.Title = "Grade Overview"
        Me.pnlPartOverview.TitleFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lblSessionCount
        '
        Me.lblSessionCount.AutoSize = True
        Me.lblSessionCount.Location = New System.Drawing.Point(47, 48)
        Me.lblSessionCount.Name = "lblSessionCount"
        Me.lblSessionCount.Size = New System.Drawing.Size(35, 13)
        Me.lblSessionCount.TabIndex = 7
        Me.lblSessionCount.Text = "x of x"
        '
        'lblSessionCountLabel
        '
        Me.lblSessionCountLabel.AutoSize = True
        Me.lblSessionCountLabel.Location = New System.Drawing.Point(16, 29)
        Me.lblSessionCountLabel.Name = "lblSessionCountLabel"
        Me.lblSessionCountLabel.Size = New System.Drawing.Size(79, 13)
        Me.lblSessionCountLabel.TabIndex = 1
        Me.lblSessionCountLabel.Text = "Session Count:"
        '
        'lblAttendancePoints
        '
        Me.lblAttendancePoints.AutoSize = True
        Me.lblAttendancePoints.Location = New System.Drawing.Point(47, 90)
        Me.lblAttendancePoints.Name = "lblAttendancePoints"
        Me.lblAttendancePoints.Size = New System.Drawing.Size(35, 13)
        Me.lblAttendancePoints.TabIndex = 9
        Me.lblAttendancePoints.Text = "x of x"
        '
        'lblTotalPercentage
        '
        Me.lblTotalPercentage.AutoSize = True
        Me.lblTotalPercentage.Location = New System.Drawing.Point(50, 216)
        Me.lblTotalPercentage.Name = "lblTotalPercentage"
        Me.lblTotalPercentage.Size = New System.Drawing.Size(35, 13)
        Me.lblTotalPercentage.TabIndex = 12
        Me.lblTotalPercentage.Text = "x of x"
        '
        'lblTotalPoints
        '
        Me.lblTotalPoints.AutoSize = True
        Me.lblTotalPoints.Location = New System.Drawing.Point(47, 174)
        Me.lblTotalPoints.Name = "lblTotalPoints"
        Me.lblTotalPoints.Size = New System.Drawing.Size(35, 13)
        Me.lblTotalPoints.TabIndex = 11
        Me.lblTotalPoints.Text = "x of x"
        '
        'lblPerformancePoints
        '
        Me.lblPerformancePoints.AutoSize = True
        Me.lblPerformancePoints.Location = New System.Drawing.Point(50, 132)
        Me.lblPerformancePoints.Name = "lblPerformancePoints"
        Me.lblPerformancePoints.Size = New System.Drawing.Size(35, 13)
        Me.lblPerformancePoints.TabIndex = 10
        Me.lblPerformancePoints.Text = "x of x"
        '
        'lblAttendancePointsLabel
        '
        Me.lblAttendancePointsLabel.AutoSize = True
        Me.lblAttendancePointsLabel.Location = New System.Drawing.Point(16, 71)
        Me.lblAttendancePointsLabel.Name = "lblAttendancePointsLabel"
        Me.lblAttendancePointsLabel.Size = New System.Drawing.Size(99, 13)
        Me.lblAttendancePointsLabel.TabIndex = 3
        Me.lblAttendancePointsLabel.Text = "Attendance Points:"
        '
        'lblTotalPercentageLabel
        '
        Me.lblTotalPercentageLabel.AutoSize = True
        Me.lblTotalPercentageLabel.Location = New System.Drawing.Point(16, 197)
        Me.lblTotalPercentageLabel.Name = "lblTotalPercentageLabel"
        Me.lblTotalPercentageLabel.Size = New System.Drawing.Size(93, 13)
        Me.lblTotalPercentageLabel.TabIndex = 6
        Me.lblTotalPercentageLabel.Text = "Total Percentage:"
        '
        'lblTotalPointsLabel
        '
        Me.lblTotalPointsLabel.AutoSize = True
        Me.lblTotalPointsLabel.Location = New System.Drawing.Point(16, 155)
        Me.lblTotalPointsLabel.Name = "lblTotalPointsLabel"
        Me.lblTotalPointsLabel.Size = New System.Drawing.Size(67, 13)
        Me.lblTotalPointsLabel.TabIndex = 5
        Me.lblTotalPointsLabel.Text = "Total Points:"
        '
        'lblPerformancePointsLabel
        '
        Me.lblPerformancePointsLabel.AutoSize = True
        Me.lblPerformancePointsLabel.Location = New System.Drawing.Point(16, 113)
        Me.lblPerformancePointsLabel.Name = "lblPerformancePointsLabel"
        Me.lblPerformancePointsLabel.Size = New System.Drawing.Size(104, 13)
        Me.lblPerformancePointsLabel.TabIndex = 4
        Me.lblPerformancePointsLabel.Text = "Performance Points:"
        '
        'pnlGroups
        '
        Me.pnlGroups.CollapsedImage = My.Resources.Resources.CollapsedArrow
        Me.pnlGroups.Controls.Add(Me.lstGroups)
        Me.pnlGroups.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlGroups.ExpandedHeight = 134.0R
        Me.pnlGroups.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlGroups.Location = New System.Drawing.Point(0, 610)
        Me.pnlGroups.Name = "pnlGroups"
        Me.pnlGroups.Size = New System.Drawing.Size(183, 134)
        Me.pnlGroups.TabIndex = 4
        Me.pnlGroups.Title = "Demographics"
        Me.pnlGroups.TitleFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lstGroups
        '
        Me.lstGroups.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstGroups.FormattingEnabled = True
        Me.lstGroups.Location = New System.Drawing.Point(22, 31)
        Me.lstGroups.Name = "lstGroups"
        Me.lstGroups.Size = New System.Drawing.Size(144, 82)
        Me.lstGroups.TabIndex = 2
        '
        'pnlParticipantDevices
        '
        Me.pnlParticipantDevices.CollapsedImage = My.Resources.Resources.CollapsedArrow
        Me.pnlParticipantDevices.Controls.Add(Me.lstDevices)
        Me.pnlParticipantDevices.Controls.Add(Me.btnRemoveDevice)
        Me.pnlParticipantDevices.Controls.Add(Me.btnAddDevice)
        Me.pnlParticipantDevices.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlParticipantDevices.ExpandedHeight = 152.0R
        Me.pnlParticipantDevices.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlParticipantDevices.Location = New System.Drawing.Point(0, 458)
        Me.pnlParticipantDevices.Name = "pnlParticipantDevices"
        Me.pnlParticipantDevices.Size = New System.Drawing.Size(183, 152)
        Me.pnlParticipantDevices.TabIndex = 3
        Me.pnlParticipantDevices.Title = "Devices"
        Me.pnlParticipantDevices.TitleFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lstDevices
        '
        Me.lstDevices.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstDevices.FormattingEnabled = True
        Me.lstDevices.Location = New System.Drawing.Point(22, 31)
        Me.lstDevices.Name = "lstDevices"
        Me.lstDevices.Size = New System.Drawing.Size(144, 69)
        Me.lstDevices.TabIndex = 4
        '
        'btnRemoveDevice
        '
        Me.btnRemoveDevice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveDevice.Enabled = False
        Me.btnRemoveDevice.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemoveDevice.Location = New System.Drawing.Point(132, 111)
        Me.btnRemoveDevice.Name = "btnRemoveDevice"
        Me.btnRemoveDevice.Size = New System.Drawing.Size(34, 26)
        Me.btnRemoveDevice.TabIndex = 6
        Me.btnRemoveDevice.Text = "-"
        Me.btnRemoveDevice.UseVisualStyleBackColor = True
        '
        'btnAddDevice
        '
        Me.btnAddDevice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddDevice.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddDevice.Location = New System.Drawing.Point(95, 111)
        Me.btnAddDevice.Name = "btnAddDevice"
        Me.btnAddDevice.Size = New System.Drawing.Size(33, 26)
        Me.btnAddDevice.TabIndex = 5
        Me.btnAddDevice.Text = "+"
        Me.btnAddDevice.UseVisualStyleBackColor = True
        '
        'pnlPartInfo
        '
        Me.pnlPartInfo.CollapsedImage = My.Resources.Resources.CollapsedArrow
        Me.pnlPartInfo.Controls.Add(Me.lblUserID)
        Me.pnlPartInfo.Controls.Add(Me.txtUserID)
        Me.pnlPartInfo.Controls.Add(Me.txtLastName)
        Me.pnlPartInfo.Controls.Add(Me.txtFirstName)
        Me.pnlPartInfo.Controls.Add(Me.lblLastName)
        Me.pnlPartInfo.Controls.Add(Me.lblFirstName)
        Me.pnlPartInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPartInfo.ExpandedHeight = 162.0R
        Me.pnlPartInfo.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlPartInfo.Location = New System.Drawing.Point(0, 296)
        Me.pnlPartInfo.Name = "pnlPartInfo"
        Me.pnlPartInfo.Size = New System.Drawing.Size(183, 162)
        Me.pnlPartInfo.TabIndex = 2
        Me.pnlPartInfo.Title = "Participant Information"
        Me.pnlPartInfo.TitleFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lblUserID
        '
        Me.lblUserID.AutoSize = True
        Me.lblUserID.Location = New System.Drawing.Point(19, 113)
        Me.lblUserID.Name = "lblUserID"
        Me.lblUserID.Size = New System.Drawing.Size(47, 13)
        Me.lblUserID.TabIndex = 3
        Me.lblUserID.Text = "User ID:"
        '
        'txtUserID
        '
        Me.txtUserID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserID.Location = New System.Drawing.Point(22, 131)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(131, 21)
        Me.txtUserID.TabIndex = 6
        '
        'txtLastName
        '
        Me.txtLastName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLastName.Location = New System.Drawing.Point(22, 86)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(131, 21)
        Me.txtLastName.TabIndex = 5
        '
        'txtFirstName
        '
        Me.txtFirstName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFirstName.Location = New System.Drawing.Point(22, 42)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(131, 21)
        Me.txtFirstName.TabIndex = 4
        '
        'lblLastName
        '
        Me.lblLastName.AutoSize = True
        Me.lblLastName.Location = New System.Drawing.Point(19, 68)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(61, 13)
        Me.lblLastName.TabIndex = 2
        Me.lblLastName.Text = "Last Name:"
        '
        'lblFirstName
        '
        Me.lblFirstName.AutoSize = True
        Me.lblFirstName.Location = New System.Drawing.Point(16, 24)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(62, 13)
        Me.lblFirstName.TabIndex = 1
        Me.lblFirstName.Text = "First Name:"
        '
        'pnlNoDevice
        '
        Me.pnlNoDevice.CollapsedImage = My.Resources.Resources.CollapsedArrow
        Me.pnlNoDevice.Controls.Add(Me.lblNoDevice)
        Me.pnlNoDevice.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlNoDevice.ExpandedHeight = 113.0R
        Me.pnlNoDevice.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlNoDevice.Location = New System.Drawing.Point(0, 183)
        Me.pnlNoDevice.Name = "pnlNoDevice"
        Me.pnlNoDevice.Size = New System.Drawing.Size(183, 113)
        Me.pnlNoDevice.TabIndex = 4
        Me.pnlNoDevice.Title = "Assign Device"
        Me.pnlNoDevice.TitleFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlNoDevice.Visible = False
        '
        'lblNoDevice
        '
        Me.lblNoDevice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNoDevice.Location = New System.Drawing.Point(19, 24)
        Me.lblNoDevice.Name = "lblNoDevice"
        Me.lblNoDevice.Size = New System.Drawing.Size(147, 82)
        Me.lblNoDevice.TabIndex = 0
        Me.lblNoDevice.Text = "This device is registered to XXXXX. Select individual sessions for other options."
        '
        'pnlAssignDevice
        '
        Me.pnlAssignDevice.CollapsedImage = My.Resources.Resources.CollapsedArrow
        Me.pnlAssignDevice.Controls.Add(Me.lblDeviceID)
        Me.pnlAssignDevice.Controls.Add(Me.cboAssignableParticipants)
        Me.pnlAssignDevice.Controls.Add(Me.btnCreateParticipant)
        Me.pnlAssignDevice.Controls.Add(Me.btnAssignParticipant)
        Me.pnlAssignDevice.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAssignDevice.ExpandedHeight = 150.0R
        Me.pnlAssignDevice.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlAssignDevice.Location = New System.Drawing.Point(0, 33)
        Me.pnlAssignDevice.Name = "pnlAssignDevice"
        Me.pnlAssignDevice.Size = New System.Drawing.Size(183, 150)
        Me.pnlAssignDevice.TabIndex = 1
        Me.pnlAssignDevice.Title = "Assign Device"
        Me.pnlAssignDevice.TitleFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlAssignDevice.Visible = False
        '
        'lblDeviceID
        '
        Me.lblDeviceID.AutoSize = True
        Me.lblDeviceID.Location = New System.Drawing.Point(19, 26)
        Me.lblDeviceID.Name = "lblDeviceID"
        Me.lblDeviceID.Size = New System.Drawing.Size(99, 13)
        Me.lblDeviceID.TabIndex = 0
        Me.lblDeviceID.Text = "Device ID : XXXXXX"
        '
        'cboAssignableParticipants
        '
        Me.cboAssignableParticipants.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAssignableParticipants.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAssignableParticipants.FormattingEnabled = True
        Me.cboAssignableParticipants.Location = New System.Drawing.Point(4, 80)
        Me.cboAssignableParticipants.Name = "cboAssignableParticipants"
        Me.cboAssignableParticipants.Size = New System.Drawing.Size(166, 21)
        Me.cboAssignableParticipants.TabIndex = 2
        '
        'btnCreateParticipant
        '
        Me.btnCreateParticipant.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCreateParticipant.AntiAlias = False
        Me.btnCreateParticipant.AsHyperlink = False
        Me.btnCreateParticipant.AutoAdjustImageColor = True
        Me.btnCreateParticipant.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCreateParticipant.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCreateParticipant.ButtonAlpha = 255
        Me.btnCreateParticipant.ButtonText = "Create Participant"
        Me.btnCreateParticipant.CornerRadius = 7
        Me.btnCreateParticipant.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnCreateParticipant.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnCreateParticipant.DrawBGColor = False
        Me.btnCreateParticipant.DropDownContextMenuStrip = Nothing
        Me.btnCreateParticipant.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCreateParticipant.Highlight = True
        Me.btnCreateParticipant.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCreateParticipant.Image = Nothing
        Me.btnCreateParticipant.Location = New System.Drawing.Point(5, 49)
        Me.btnCreateParticipant.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCreateParticipant.Name = "btnCreateParticipant"
        Me.btnCreateParticipant.Selected = False
        Me.btnCreateParticipant.ShowFocus = True
        Me.btnCreateParticipant.Size = New System.Drawing.Size(165, 23)
        Me.btnCreateParticipant.TabIndex = 1
        Me.btnCreateParticipant.Toggleable = False
        Me.btnCreateParticipant.UseDarkStyle = False
        Me.btnCreateParticipant.UseTPStyle = True
        '
        'btnAssignParticipant
        '
        Me.btnAssignParticipant.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAssignParticipant.AntiAlias = False
        Me.btnAssignParticipant.AsHyperlink = False
        Me.btnAssignParticipant.AutoAdjustImageColor = True
        Me.btnAssignParticipant.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnAssignParticipant.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAssignParticipant.ButtonAlpha = 255
        Me.btnAssignParticipant.ButtonText = "Assign to Participant"
        Me.btnAssignParticipant.CornerRadius = 7
        Me.btnAssignParticipant.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnAssignParticipant.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnAssignParticipant.DrawBGColor = False
        Me.btnAssignParticipant.DropDownContextMenuStrip = Nothing
        Me.btnAssignParticipant.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAssignParticipant.Highlight = True
        Me.btnAssignParticipant.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAssignParticipant.Image = Nothing
        Me.btnAssignParticipant.Location = New System.Drawing.Point(4, 110)
        Me.btnAssignParticipant.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnAssignParticipant.Name = "btnAssignParticipant"
        Me.btnAssignParticipant.Selected = False
        Me.btnAssignParticipant.ShowFocus = True
        Me.btnAssignParticipant.Size = New System.Drawing.Size(166, 23)
        Me.btnAssignParticipant.TabIndex = 3
        Me.btnAssignParticipant.Toggleable = False
        Me.btnAssignParticipant.UseDarkStyle = False
        Me.btnAssignParticipant.UseTPStyle = True
        '
        'pnlUnremove
        '
        Me.pnlUnremove.Controls.Add(Me.btnUnremove)
        Me.pnlUnremove.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlUnremove.Location = New System.Drawing.Point(0, 0)
        Me.pnlUnremove.Name = "pnlUnremove"
        Me.pnlUnremove.Size = New System.Drawing.Size(183, 33)
        Me.pnlUnremove.TabIndex = 1
        Me.pnlUnremove.Visible = False
        '
        'btnUnremove
        '
        Me.btnUnremove.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUnremove.Location = New System.Drawing.Point(3, 2)
        Me.btnUnremove.Name = "btnUnremove"
        Me.btnUnremove.Size = New System.Drawing.Size(167, 25)
        Me.btnUnremove.TabIndex = 0
        Me.btnUnremove.Text = "Reinstate Participant"
        Me.btnUnremove.UseVisualStyleBackColor = True
        '
        'pnlGradeEntry
        '
        Me.pnlGradeEntry.AutoSize = True
        Me.pnlGradeEntry.Controls.Add(Me.pnlGESessionUnassigned)
        Me.pnlGradeEntry.Controls.Add(Me.pnlGEOverview)
        Me.pnlGradeEntry.Controls.Add(Me.pnlGESession)
        Me.pnlGradeEntry.Controls.Add(Me.pnlGEPartInfo)
        Me.pnlGradeEntry.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlGradeEntry.Location = New System.Drawing.Point(0, 1941)
        Me.pnlGradeEntry.Name = "pnlGradeEntry"
        Me.pnlGradeEntry.Size = New System.Drawing.Size(183, 452)
        Me.pnlGradeEntry.TabIndex = 5
        '
        'pnlGESessionUnassigned
        '
        Me.pnlGESessionUnassigned.CollapsedImage = My.Resources.Resources.CollapsedArrow
        Me.pnlGESessionUnassigned.Controls.Add(Me.cboAssignableParticipants2)
        Me.pnlGESessionUnassigned.Controls.Add(Me.lblUnassignedDevice)
        Me.pnlGESessionUnassigned.Controls.Add(Me.btnAssignEntry)
        Me.pnlGESessionUnassigned.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlGESessionUnassigned.ExpandedHeight = 110.0R
        Me.pnlGESessionUnassigned.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlGESessionUnassigned.Location = New System.Drawing.Point(0, 342)
        Me.pnlGESessionUnassigned.Name = "pnlGESessionUnassigned"
        Me.pnlGESessionUnassigned.Size = New System.Drawing.Size(183, 110)
        Me.pnlGESessionUnassigned.TabIndex = 15
        Me.pnlGESessionUnassigned.Title = "Session Information"
        Me.pnlGESessionUnassigned.TitleFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'cboAssignableParticipants2
        '
        Me.cboAssignableParticipants2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAssignableParticipants2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAssignableParticipants2.FormattingEnabled = True
        Me.cboAssignableParticipants2.Location = New System.Drawing.Point(16, 47)
        Me.cboAssignableParticipants2.Name = "cboAssignableParticipants2"
        Me.cboAssignableParticipants2.Size = New System.Drawing.Size(154, 21)
        Me.cboAssignableParticipants2.TabIndex = 0
        '
        'lblUnassignedDevice
        '
        Me.lblUnassignedDevice.AutoSize = True
        Me.lblUnassignedDevice.Location = New System.Drawing.Point(16, 30)
        Me.lblUnassignedDevice.Name = "lblUnassignedDevice"
        Me.lblUnassignedDevice.Size = New System.Drawing.Size(99, 13)
        Me.lblUnassignedDevice.TabIndex = 2
        Me.lblUnassignedDevice.Text = "Device ID : XXXXXX"
        '
        'btnAssignEntry
        '
        Me.btnAssignEntry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAssignEntry.AntiAlias = False
        Me.btnAssignEntry.AsHyperlink = False
        Me.btnAssignEntry.AutoAdjustImageColor = True
        Me.btnAssignEntry.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnAssignEntry.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAssignEntry.ButtonAlpha = 255
        Me.btnAssignEntry.ButtonText = "Assign Session to Participant"
        Me.btnAssignEntry.CornerRadius = 7
        Me.btnAssignEntry.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnAssignEntry.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnAssignEntry.DrawBGColor = False
        Me.btnAssignEntry.DropDownContextMenuStrip = Nothing
        Me.btnAssignEntry.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAssignEntry.Highlight = True
        Me.btnAssignEntry.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAssignEntry.Image = Nothing
        Me.btnAssignEntry.Location = New System.Drawing.Point(5, 76)
        Me.btnAssignEntry.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnAssignEntry.Name = "btnAssignEntry"
        Me.btnAssignEntry.Selected = False
        Me.btnAssignEntry.ShowFocus = True
        Me.btnAssignEntry.Size = New System.Drawing.Size(174, 23)
        Me.btnAssignEntry.TabIndex = 1
        Me.btnAssignEntry.Toggleable = False
        Me.btnAssignEntry.UseDarkStyle = False
        Me.btnAssignEntry.UseTPStyle = True
        '
        'pnlGEOverview
        '
        Me.pnlGEOverview.CollapsedImage = My.Resources.Resources.CollapsedArrow
        Me.pnlGEOverview.Controls.Add(Me.lblPercentage)
        Me.pnlGEOverview.Controls.Add(Me.lblGradeQuestion)
        Me.pnlGEOverview.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlGEOverview.ExpandedHeight = 85.0R
        Me.pnlGEOverview.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlGEOverview.Location = New System.Drawing.Point(0, 257)
        Me.pnlGEOverview.Name = "pnlGEOverview"
        Me.pnlGEOverview.Size = New System.Drawing.Size(183, 85)
        Me.pnlGEOverview.TabIndex = 15
        Me.pnlGEOverview.Title = "Grade Overview"
        Me.pnlGEOverview.TitleFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lblPercentage
        '
        Me.lblPercentage.AutoSize = True
        Me.lblPercentage.Location = New System.Drawing.Point(16, 55)
        Me.lblPercentage.Name = "lblPercentage"
        Me.lblPercentage.Size = New System.Drawing.Size(98, 13)
        Me.lblPercentage.TabIndex = 3
        Me.lblPercentage.Text = "Percentage: 100%"
        '
        'lblGradeQuestion
        '
        Me.lblGradeQuestion.AutoSize = True
        Me.lblGradeQuestion.Location = New System.Drawing.Point(16, 30)
        Me.lblGradeQuestion.Name = "lblGradeQuestion"
        Me.lblGradeQuestion.Size = New System.Drawing.Size(129, 13)
        Me.lblGradeQuestion.TabIndex = 2
        Me.lblGradeQuestion.Text = "Question Count: 12 of 20"
        '
        'pnlGESession
        '
        Me.pnlGESession.CollapsedImage = My.Resources.Resources.CollapsedArrow
        Me.pnlGESession.Controls.Add(Me.btnRemoveEntry)
        Me.pnlGESession.Controls.Add(Me.lblSessionDevice)
        Me.pnlGESession.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlGESession.ExpandedHeight = 85.0R
        Me.pnlGESession.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlGESession.Location = New System.Drawing.Point(0, 172)
        Me.pnlGESession.Name = "pnlGESession"
        Me.pnlGESession.Size = New System.Drawing.Size(183, 85)
        Me.pnlGESession.TabIndex = 14
        Me.pnlGESession.Title = "Session Information"
        Me.pnlGESession.TitleFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'btnRemoveEntry
        '
        Me.btnRemoveEntry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveEntry.AntiAlias = False
        Me.btnRemoveEntry.AsHyperlink = False
        Me.btnRemoveEntry.AutoAdjustImageColor = True
        Me.btnRemoveEntry.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnRemoveEntry.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRemoveEntry.ButtonAlpha = 255
        Me.btnRemoveEntry.ButtonText = "Remove from Session"
        Me.btnRemoveEntry.CornerRadius = 7
        Me.btnRemoveEntry.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnRemoveEntry.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnRemoveEntry.DrawBGColor = False
        Me.btnRemoveEntry.DropDownContextMenuStrip = Nothing
        Me.btnRemoveEntry.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemoveEntry.Highlight = True
        Me.btnRemoveEntry.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnRemoveEntry.Image = Nothing
        Me.btnRemoveEntry.Location = New System.Drawing.Point(19, 51)
        Me.btnRemoveEntry.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnRemoveEntry.Name = "btnRemoveEntry"
        Me.btnRemoveEntry.Selected = False
        Me.btnRemoveEntry.ShowFocus = True
        Me.btnRemoveEntry.Size = New System.Drawing.Size(150, 23)
        Me.btnRemoveEntry.TabIndex = 3
        Me.btnRemoveEntry.Toggleable = False
        Me.btnRemoveEntry.UseDarkStyle = False
        Me.btnRemoveEntry.UseTPStyle = True
        '
        'lblSessionDevice
        '
        Me.lblSessionDevice.AutoSize = True
        Me.lblSessionDevice.Location = New System.Drawing.Point(16, 30)
        Me.lblSessionDevice.Name = "lblSessionDevice"
        Me.lblSessionDevice.Size = New System.Drawing.Size(99, 13)
        Me.lblSessionDevice.TabIndex = 2
        Me.lblSessionDevice.Text = "Device ID : XXXXXX"
        '
        'pnlGEPartInfo
        '
        Me.pnlGEPartInfo.CollapsedImage = My.Resources.Resources.CollapsedArrow
        Me.pnlGEPartInfo.Controls.Add(Me.Label2)
        Me.pnlGEPartInfo.Controls.Add(Me.Label1)
        Me.pnlGEPartInfo.Controls.Add(Me.Label3)
        Me.pnlGEPartInfo.Controls.Add(Me.txtGEFirstName)
        Me.pnlGEPartInfo.Controls.Add(Me.txtGELastName)
        Me.pnlGEPartInfo.Controls.Add(Me.txtGEUserID)
        Me.pnlGEPartInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlGEPartInfo.ExpandedHeight = 172.0R
        Me.pnlGEPartInfo.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlGEPartInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlGEPartInfo.Name = "pnlGEPartInfo"
        Me.pnlGEPartInfo.Size = New System.Drawing.Size(183, 172)
        Me.pnlGEPartInfo.TabIndex = 1
        Me.pnlGEPartInfo.Title = "Participant Information"
        Me.pnlGEPartInfo.TitleFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Last Name:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 117)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "User ID:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "First Name:"
        '
        'txtGEFirstName
        '
        Me.txtGEFirstName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGEFirstName.Location = New System.Drawing.Point(22, 50)
        Me.txtGEFirstName.Name = "txtGEFirstName"
        Me.txtGEFirstName.ReadOnly = True
        Me.txtGEFirstName.Size = New System.Drawing.Size(134, 21)
        Me.txtGEFirstName.TabIndex = 11
        '
        'txtGELastName
        '
        Me.txtGELastName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGELastName.Location = New System.Drawing.Point(22, 94)
        Me.txtGELastName.Name = "txtGELastName"
        Me.txtGELastName.ReadOnly = True
        Me.txtGELastName.Size = New System.Drawing.Size(134, 21)
        Me.txtGELastName.TabIndex = 12
        '
        'txtGEUserID
        '
        Me.txtGEUserID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGEUserID.Location = New System.Drawing.Point(22, 134)
        Me.txtGEUserID.Name = "txtGEUserID"
        Me.txtGEUserID.ReadOnly = True
        Me.txtGEUserID.Size = New System.Drawing.Size(134, 21)
        Me.txtGEUserID.TabIndex = 13
        '
        'lblNoInformation
        '
        Me.lblNoInformation.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoInformation.Location = New System.Drawing.Point(0, 0)
        Me.lblNoInformation.Name = "lblNoInformation"
        Me.lblNoInformation.Size = New System.Drawing.Size(173, 66)
        Me.lblNoInformation.TabIndex = 10
        Me.lblNoInformation.Text = "No information is available for the current selection."
        '
        'pnlNoEntry
        '
        Me.pnlNoEntry.Controls.Add(Me.lblNoInformation)
        Me.pnlNoEntry.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlNoEntry.Location = New System.Drawing.Point(0, 2393)
        Me.pnlNoEntry.Name = "pnlNoEntry"
        Me.pnlNoEntry.Size = New System.Drawing.Size(183, 100)
        Me.pnlNoEntry.TabIndex = 14
        '
        'ResultsManagerPane
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.pnlNoEntry)
        Me.Controls.Add(Me.pnlGradeEntry)
        Me.Controls.Add(Me.pnlParticipant)
        Me.Controls.Add(Me.pnlSession)
        Me.Controls.Add(Me.pnlCourse)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(200, 0)
        Me.Name = "ResultsManagerPane"
        Me.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Size = New System.Drawing.Size(183, 813)
        Me.pnlCourse.ResumeLayout(False)
        Me.pnlBenchmark.ResumeLayout(False)
        Me.pnlBenchmark.PerformLayout()
        Me.pnlAttendance.ResumeLayout(False)
        Me.pnlAttendance.PerformLayout()
        Me.pnlViewOptions.ResumeLayout(False)
        Me.pnlViewOptions.PerformLayout()
        Me.pnlSession.ResumeLayout(False)
        Me.pnlMakePermanent.ResumeLayout(False)
        Me.pnlManualSessionButtons.ResumeLayout(False)
        Me.pnlSessionAttendance.ResumeLayout(False)
        Me.pnlSessionAttendance.PerformLayout()
        Me.pnlSessionPerformance.ResumeLayout(False)
        Me.pnlSessionPerformance.PerformLayout()
        Me.pnlExclude.ResumeLayout(False)
        Me.pnlExclude.PerformLayout()
        Me.pnlParticipant.ResumeLayout(False)
        Me.pnlRemoveParticipant.ResumeLayout(False)
        Me.pnlPartOverview.ResumeLayout(False)
        Me.pnlPartOverview.PerformLayout()
        Me.pnlGroups.ResumeLayout(False)
        Me.pnlParticipantDevices.ResumeLayout(False)
        Me.pnlPartInfo.ResumeLayout(False)
        Me.pnlPartInfo.PerformLayout()
        Me.pnlNoDevice.ResumeLayout(False)
        Me.pnlAssignDevice.ResumeLayout(False)
        Me.pnlAssignDevice.PerformLayout()
        Me.pnlUnremove.ResumeLayout(False)
        Me.pnlGradeEntry.ResumeLayout(False)
        Me.pnlGESessionUnassigned.ResumeLayout(False)
        Me.pnlGESessionUnassigned.PerformLayout()
        Me.pnlGEOverview.ResumeLayout(False)
        Me.pnlGEOverview.PerformLayout()
        Me.pnlGESession.ResumeLayout(False)
        Me.pnlGESession.PerformLayout()
        Me.pnlGEPartInfo.ResumeLayout(False)
        Me.pnlGEPartInfo.PerformLayout()
        Me.pnlNoEntry.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
