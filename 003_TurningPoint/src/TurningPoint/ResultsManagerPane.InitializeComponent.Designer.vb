Namespace TurningPoint
Partial Class ResultsManagerPane
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ResultsManagerPane))
        Me.lblViewOptions = New System.Windows.Forms.Label()
        Me.pnlCourse = New System.Windows.Forms.Panel()
        Me.pnlBenchmark = New TTUI.TTExpandingPanel()
        Me.btnPerformanceScale = New System.Windows.Forms.Button()
        Me.lblBenchmark = New System.Windows.Forms.Label()
        Me.txtBenchmark = New TTUI.TTNumericBox()
        Me.pnlParticipation = New TTUI.TTExpandingPanel()
        Me.lblParticipationThreshholdPercent = New System.Windows.Forms.Label()
        Me.lblParticipation = New System.Windows.Forms.Label()
        Me.txtParticipationPoints = New TTUI.TTNumericBox()
        Me.lblThreshold = New System.Windows.Forms.Label()
        Me.txtThreshold = New TTUI.TTNumericBox()
        Me.pnlViewOptions = New TTUI.TTExpandingPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkPerformancePossible = New System.Windows.Forms.CheckBox()
        Me.chkParticipationPossible = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnShowAll = New System.Windows.Forms.Button()
        Me.chkPerformanceIndex = New System.Windows.Forms.CheckBox()
        Me.chkPerformancePerSession = New System.Windows.Forms.CheckBox()
        Me.chkPerformance = New System.Windows.Forms.CheckBox()
        Me.chkPossible = New System.Windows.Forms.CheckBox()
        Me.chkBenchmark = New System.Windows.Forms.CheckBox()
        Me.chkParticipationPerSession = New System.Windows.Forms.CheckBox()
        Me.chkParticipation = New System.Windows.Forms.CheckBox()
        Me.pnlSession = New System.Windows.Forms.Panel()
        Me.pnlMakePermanent = New System.Windows.Forms.Panel()
        Me.btnCombine = New System.Windows.Forms.Button()
        Me.btnMakePermanent = New System.Windows.Forms.Button()
        Me.pnlManualSessionButtons = New System.Windows.Forms.Panel()
        Me.btnEditManual = New System.Windows.Forms.Button()
        Me.btnDeleteManual = New System.Windows.Forms.Button()
        Me.pnlSessionParticipation = New TTUI.TTExpandingPanel()
        Me.txtSessionThreshold = New TTUI.TTNumericBox()
        Me.lblSessionThreshold = New System.Windows.Forms.Label()
        Me.lblSessionParticipation = New System.Windows.Forms.Label()
        Me.txtSessionParticipation = New TTUI.TTNumericBox()
        Me.lblSessionParticipationThreshholdPercent = New System.Windows.Forms.Label()
        Me.pnlSessionPerformance = New TTUI.TTExpandingPanel()
        Me.lblMaxPoints = New System.Windows.Forms.Label()
        Me.txtMaxPoints = New TTUI.TTNumericBox()
        Me.pnlExclude = New System.Windows.Forms.Panel()
        Me.chkExcluded = New System.Windows.Forms.CheckBox()
        Me.pnlParticipant = New System.Windows.Forms.Panel()
        Me.lblUnlicensedParticipant = New TurningControls.AlertPanel()
        Me.pnlRemoveParticipant = New System.Windows.Forms.Panel()
        Me.btnRemoveParticipant = New System.Windows.Forms.Button()
        Me.pnlPartOverview = New TTUI.TTExpandingPanel()
        Me.lblSessionCount = New TTUI.TTSplitLabel()
        Me.lblSessionCountLabel = New System.Windows.Forms.Label()
        Me.lblTotalPercentage = New System.Windows.Forms.Label()
        Me.lblParticipationPoints = New TTUI.TTSplitLabel()
        Me.lblTotalPoints = New TTUI.TTSplitLabel()
        Me.lblParticipationPointsLabel = New System.Windows.Forms.Label()
        Me.lblPerformancePoints = New TTUI.TTSplitLabel()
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
        Me.btnCreateParticipant = New TTUI.TTButton()
        Me.cboAssignableParticipants = New System.Windows.Forms.ComboBox()
        Me.btnAssignParticipant = New TTUI.TTButton()
        Me.pnlUnremove = New System.Windows.Forms.Panel()
        Me.btnDeleteRemoved = New System.Windows.Forms.Button()
        Me.btnUnremove = New System.Windows.Forms.Button()
        Me.pnlGradeEntry = New System.Windows.Forms.Panel()
        Me.pnlSubmittedInfo = New TTUI.TTExpandingPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtDeviceFirstName = New System.Windows.Forms.TextBox()
        Me.txtDeviceLastName = New System.Windows.Forms.TextBox()
        Me.txtDeviceUserId = New System.Windows.Forms.TextBox()
        Me.pnlGESessionUnassigned = New TTUI.TTExpandingPanel()
        Me.cboAssignableParticipants2 = New System.Windows.Forms.ComboBox()
        Me.lblUnassignedDevice = New System.Windows.Forms.Label()
        Me.btnAssignEntry = New TTUI.TTButton()
        Me.pnlGEOverview = New TTUI.TTExpandingPanel()
        Me.lblPercentageValue = New System.Windows.Forms.Label()
        Me.lblGradeQuestionValue = New System.Windows.Forms.Label()
        Me.lblGradeQuestion = New System.Windows.Forms.Label()
        Me.lblPercentage = New System.Windows.Forms.Label()
        Me.lblUnlicensed = New TurningControls.AlertPanel()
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
        Me.pnlParticipation.SuspendLayout()
        Me.pnlViewOptions.SuspendLayout()
        Me.pnlSession.SuspendLayout()
        Me.pnlMakePermanent.SuspendLayout()
        Me.pnlManualSessionButtons.SuspendLayout()
        Me.pnlSessionParticipation.SuspendLayout()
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
        Me.pnlSubmittedInfo.SuspendLayout()
        Me.pnlGESessionUnassigned.SuspendLayout()
        Me.pnlGEOverview.SuspendLayout()
        Me.pnlGESession.SuspendLayout()
        Me.pnlGEPartInfo.SuspendLayout()
        Me.pnlNoEntry.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblViewOptions
        '
        resources.ApplyResources(Me.lblViewOptions, "lblViewOptions")
        Me.lblViewOptions.Name = "lblViewOptions"
        '
        'pnlCourse
        '
        resources.ApplyResources(Me.pnlCourse, "pnlCourse")
        Me.pnlCourse.Controls.Add(Me.pnlBenchmark)
        Me.pnlCourse.Controls.Add(Me.pnlParticipation)
        Me.pnlCourse.Controls.Add(Me.pnlViewOptions)
        Me.pnlCourse.Name = "pnlCourse"
        '
        'pnlBenchmark
        '
        Me.pnlBenchmark.CollapsedImage = CType(resources.GetObject("pnlBenchmark.CollapsedImage"), System.Drawing.Image)
        Me.pnlBenchmark.Controls.Add(Me.btnPerformanceScale)
        Me.pnlBenchmark.Controls.Add(Me.lblBenchmark)
        Me.pnlBenchmark.Controls.Add(Me.txtBenchmark)
        resources.ApplyResources(Me.pnlBenchmark, "pnlBenchmark")
        Me.pnlBenchmark.ExpandedHeight = 111.0R
        Me.pnlBenchmark.ExpandedImage = CType(resources.GetObject("pnlBenchmark.ExpandedImage"), System.Drawing.Image)
        Me.pnlBenchmark.Name = "pnlBenchmark"
        Me.pnlBenchmark.TitleFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'btnPerformanceScale
        '
        resources.ApplyResources(Me.btnPerformanceScale, "btnPerformanceScale")
        Me.btnPerformanceScale.Name = "btnPerformanceScale"
        Me.btnPerformanceScale.UseVisualStyleBackColor = True
        '
        'lblBenchmark
        '
        resources.ApplyResources(Me.lblBenchmark, "lblBenchmark")
        Me.lblBenchmark.Name = "lblBenchmark"
        Me.lblBenchmark.TabStop = True
        '
        'txtBenchmark
        '
        resources.ApplyResources(Me.txtBenchmark, "txtBenchmark")
        Me.txtBenchmark.ForeColor = System.Drawing.Color.Black
        Me.txtBenchmark.Maximum = 120.0R
        Me.txtBenchmark.Minimum = 0.0R
        Me.txtBenchmark.Name = "txtBenchmark"
        Me.txtBenchmark.RemoveLeadingZeroes = True
        Me.txtBenchmark.UsePlaceHolder = True
        Me.txtBenchmark.ValidateOnEnter = False
        '
        'pnlParticipation
        '
        Me.pnlParticipation.CollapsedImage = CType(resources.GetObject("pnlParticipation.CollapsedImage"), System.Drawing.Image)
        Me.pnlParticipation.Controls.Add(Me.lblParticipationThreshholdPercent)
        Me.pnlParticipation.Controls.Add(Me.lblParticipation)
        Me.pnlParticipation.Controls.Add(Me.txtParticipationPoints)
        Me.pnlParticipation.Controls.Add(Me.lblThreshold)
        Me.pnlParticipation.Controls.Add(Me.txtThreshold)
        resources.ApplyResources(Me.pnlParticipation, "pnlParticipation")
        Me.pnlParticipation.ExpandedHeight = 126.0R
        Me.pnlParticipation.ExpandedImage = CType(resources.GetObject("pnlParticipation.ExpandedImage"), System.Drawing.Image)
        Me.pnlParticipation.Name = "pnlParticipation"
        Me.pnlParticipation.TitleFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lblParticipationThreshholdPercent
        '
        resources.ApplyResources(Me.lblParticipationThreshholdPercent, "lblParticipationThreshholdPercent")
        Me.lblParticipationThreshholdPercent.Name = "lblParticipationThreshholdPercent"
        Me.lblParticipationThreshholdPercent.TabStop = True
        '
        'lblParticipation
        '
        resources.ApplyResources(Me.lblParticipation, "lblParticipation")
        Me.lblParticipation.Name = "lblParticipation"
        Me.lblParticipation.TabStop = True
        '
        'txtParticipationPoints
        '
        Me.txtParticipationPoints.AllowDecimal = True
        resources.ApplyResources(Me.txtParticipationPoints, "txtParticipationPoints")
        Me.txtParticipationPoints.BlankAction = TTUI.TTNumericBox.RevertType.LastValidValue
        Me.txtParticipationPoints.ForeColor = System.Drawing.Color.Black
        Me.txtParticipationPoints.Maximum = 2500000.0R
        Me.txtParticipationPoints.Minimum = -2500000.0R
        Me.txtParticipationPoints.Name = "txtParticipationPoints"
        Me.txtParticipationPoints.RemoveLeadingZeroes = True
        Me.txtParticipationPoints.RevertOnBlank = True
        Me.txtParticipationPoints.UsePlaceHolder = True
        Me.txtParticipationPoints.ValidateOnEnter = False
        '
        'lblThreshold
        '
        resources.ApplyResources(Me.lblThreshold, "lblThreshold")
        Me.lblThreshold.Name = "lblThreshold"
        Me.lblThreshold.TabStop = True
        '
        'txtThreshold
        '
        resources.ApplyResources(Me.txtThreshold, "txtThreshold")
        Me.txtThreshold.ForeColor = System.Drawing.Color.Black
        Me.txtThreshold.Maximum = 100.0R
        Me.txtThreshold.Minimum = 0.0R
        Me.txtThreshold.Name = "txtThreshold"
        Me.txtThreshold.RemoveLeadingZeroes = True
        Me.txtThreshold.UsePlaceHolder = True
        Me.txtThreshold.ValidateOnEnter = False
        '
        'pnlViewOptions
        '
        Me.pnlViewOptions.CollapsedImage = My.Resources.Resources.CollapsedArrow
        Me.pnlViewOptions.Controls.Add(Me.Label4)
        Me.pnlViewOptions.Controls.Add(Me.chkPerformancePossible)
        Me.pnlViewOptions.Controls.Add(Me.chkParticipationPossible)
        Me.pnlViewOptions.Controls.Add(Me.Label5)
        Me.pnlViewOptions.Controls.Add(Me.btnShowAll)
        Me.pnlViewOptions.Controls.Add(Me.chkPerformanceIndex)
        Me.pnlViewOptions.Controls.Add(Me.chkPerformancePerSession)
        Me.pnlViewOptions.Controls.Add(Me.chkPerformance)
        Me.pnlViewOptions.Controls.Add(Me.chkPossible)
        Me.pnlViewOptions.Controls.Add(Me.chkBenchmark)
        Me.pnlViewOptions.Controls.Add(Me.chkParticipationPerSession)
        Me.pnlViewOptions.Controls.Add(Me.chkParticipation)
        resources.ApplyResources(Me.pnlViewOptions, "pnlViewOptions")
        Me.pnlViewOptions.ExpandedHeight = 323.0R
        Me.pnlViewOptions.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlViewOptions.Name = "pnlViewOptions"
        Me.pnlViewOptions.TitleFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        Me.Label4.TabStop = True
        '
        'chkPerformancePossible
        '
        resources.ApplyResources(Me.chkPerformancePossible, "chkPerformancePossible")
        Me.chkPerformancePossible.Name = "chkPerformancePossible"
        Me.chkPerformancePossible.UseVisualStyleBackColor = True
        '
        'chkParticipationPossible
        '
        resources.ApplyResources(Me.chkParticipationPossible, "chkParticipationPossible")
        Me.chkParticipationPossible.Name = "chkParticipationPossible"
        Me.chkParticipationPossible.UseVisualStyleBackColor = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        Me.Label5.TabStop = True
        '
        'btnShowAll
        '
        resources.ApplyResources(Me.btnShowAll, "btnShowAll")
        Me.btnShowAll.Name = "btnShowAll"
        Me.btnShowAll.UseVisualStyleBackColor = True
        '
        'chkPerformanceIndex
        '
        resources.ApplyResources(Me.chkPerformanceIndex, "chkPerformanceIndex")
        Me.chkPerformanceIndex.Name = "chkPerformanceIndex"
        Me.chkPerformanceIndex.UseVisualStyleBackColor = True
        '
        'chkPerformancePerSession
        '
        resources.ApplyResources(Me.chkPerformancePerSession, "chkPerformancePerSession")
        Me.chkPerformancePerSession.Name = "chkPerformancePerSession"
        Me.chkPerformancePerSession.UseVisualStyleBackColor = True
        '
        'chkPerformance
        '
        resources.ApplyResources(Me.chkPerformance, "chkPerformance")
        Me.chkPerformance.Name = "chkPerformance"
        Me.chkPerformance.UseVisualStyleBackColor = True
        '
        'chkPossible
        '
        resources.ApplyResources(Me.chkPossible, "chkPossible")
        Me.chkPossible.Name = "chkPossible"
        Me.chkPossible.UseVisualStyleBackColor = True
        '
        'chkBenchmark
        '
        resources.ApplyResources(Me.chkBenchmark, "chkBenchmark")
        Me.chkBenchmark.Name = "chkBenchmark"
        Me.chkBenchmark.UseVisualStyleBackColor = True
        '
        'chkParticipationPerSession
        '
        resources.ApplyResources(Me.chkParticipationPerSession, "chkParticipationPerSession")
        Me.chkParticipationPerSession.Name = "chkParticipationPerSession"
        Me.chkParticipationPerSession.UseVisualStyleBackColor = True
        '
        'chkParticipation
        '
        resources.ApplyResources(Me.chkParticipation, "chkParticipation")
        Me.chkParticipation.Name = "chkParticipation"
        Me.chkParticipation.UseVisualStyleBackColor = True
        '
        'pnlSession
        '
        resources.ApplyResources(Me.pnlSession, "pnlSession")
        Me.pnlSession.Controls.Add(Me.pnlMakePermanent)
        Me.pnlSession.Controls.Add(Me.pnlManualSessionButtons)
        Me.pnlSession.Controls.Add(Me.pnlSessionParticipation)
        Me.pnlSession.Controls.Add(Me.pnlSessionPerformance)
        Me.pnlSession.Controls.Add(Me.pnlExclude)
        Me.pnlSession.Name = "pnlSession"
        '
        'pnlMakePermanent
        '
        Me.pnlMakePermanent.Controls.Add(Me.btnCombine)
        Me.pnlMakePermanent.Controls.Add(Me.btnMakePermanent)
        resources.ApplyResources(Me.pnlMakePermanent, "pnlMakePermanent")
        Me.pnlMakePermanent.Name = "pnlMakePermanent"
        '
        'btnCombine
        '
        resources.ApplyResources(Me.btnCombine, "btnCombine")
        Me.btnCombine.Name = "btnCombine"
        Me.btnCombine.UseVisualStyleBackColor = True
        '
        'btnMakePermanent
        '
        resources.ApplyResources(Me.btnMakePermanent, "btnMakePermanent")
        Me.btnMakePermanent.Name = "btnMakePermanent"
        Me.btnMakePermanent.UseVisualStyleBackColor = True
        '
        'pnlManualSessionButtons
        '
        Me.pnlManualSessionButtons.Controls.Add(Me.btnEditManual)
        Me.pnlManualSessionButtons.Controls.Add(Me.btnDeleteManual)
        resources.ApplyResources(Me.pnlManualSessionButtons, "pnlManualSessionButtons")
        Me.pnlManualSessionButtons.Name = "pnlManualSessionButtons"
        '
        'btnEditManual
        '
        resources.ApplyResources(Me.btnEditManual, "btnEditManual")
        Me.btnEditManual.Name = "btnEditManual"
        Me.btnEditManual.UseVisualStyleBackColor = True
        '
        'btnDeleteManual
        '
        resources.ApplyResources(Me.btnDeleteManual, "btnDeleteManual")
        Me.btnDeleteManual.Name = "btnDeleteManual"
        Me.btnDeleteManual.UseVisualStyleBackColor = True
        '
        'pnlSessionParticipation
        '
        Me.pnlSessionParticipation.CollapsedImage = My.Resources.Resources.CollapsedArrow
        Me.pnlSessionParticipation.Controls.Add(Me.txtSessionThreshold)
        Me.pnlSessionParticipation.Controls.Add(Me.lblSessionThreshold)
        Me.pnlSessionParticipation.Controls.Add(Me.lblSessionParticipation)
        Me.pnlSessionParticipation.Controls.Add(Me.txtSessionParticipation)
        Me.pnlSessionParticipation.Controls.Add(Me.lblSessionParticipationThreshholdPercent)
        resources.ApplyResources(Me.pnlSessionParticipation, "pnlSessionParticipation")
        Me.pnlSessionParticipation.ExpandedHeight = 123.0R
        Me.pnlSessionParticipation.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlSessionParticipation.Name = "pnlSessionParticipation"
        Me.pnlSessionParticipation.TitleFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'txtSessionThreshold
        '
        resources.ApplyResources(Me.txtSessionThreshold, "txtSessionThreshold")
        Me.txtSessionThreshold.ForeColor = System.Drawing.Color.Black
        Me.txtSessionThreshold.Maximum = 100.0R
        Me.txtSessionThreshold.Minimum = 0.0R
        Me.txtSessionThreshold.Name = "txtSessionThreshold"
        Me.txtSessionThreshold.RemoveLeadingZeroes = True
        Me.txtSessionThreshold.UsePlaceHolder = True
        Me.txtSessionThreshold.ValidateOnEnter = False
        '
        'lblSessionThreshold
        '
        resources.ApplyResources(Me.lblSessionThreshold, "lblSessionThreshold")
        Me.lblSessionThreshold.Name = "lblSessionThreshold"
        Me.lblSessionThreshold.TabStop = True
        '
        'lblSessionParticipation
        '
        resources.ApplyResources(Me.lblSessionParticipation, "lblSessionParticipation")
        Me.lblSessionParticipation.Name = "lblSessionParticipation"
        Me.lblSessionParticipation.TabStop = True
        '
        'txtSessionParticipation
        '
        Me.txtSessionParticipation.AllowDecimal = True
        resources.ApplyResources(Me.txtSessionParticipation, "txtSessionParticipation")
        Me.txtSessionParticipation.BlankAction = TTUI.TTNumericBox.RevertType.UseMinValue
        Me.txtSessionParticipation.ForeColor = System.Drawing.Color.Black
        Me.txtSessionParticipation.Maximum = 2500000.0R
        Me.txtSessionParticipation.Minimum = -2500000.0R
        Me.txtSessionParticipation.Name = "txtSessionParticipation"
        Me.txtSessionParticipation.RemoveLeadingZeroes = True
        Me.txtSessionParticipation.UsePlaceHolder = True
        Me.txtSessionParticipation.ValidateOnEnter = False
        '
        'lblSessionParticipationThreshholdPercent
        '
        resources.ApplyResources(Me.lblSessionParticipationThreshholdPercent, "lblSessionParticipationThreshholdPercent")
        Me.lblSessionParticipationThreshholdPercent.Name = "lblSessionParticipationThreshholdPercent"
        Me.lblSessionParticipationThreshholdPercent.TabStop = True
        '
        'pnlSessionPerformance
        '
        Me.pnlSessionPerformance.CollapsedImage = CType(resources.GetObject("pnlSessionPerformance.CollapsedImage"), System.Drawing.Image)
        Me.pnlSessionPerformance.Controls.Add(Me.lblMaxPoints)
        Me.pnlSessionPerformance.Controls.Add(Me.txtMaxPoints)
        resources.ApplyResources(Me.pnlSessionPerformance, "pnlSessionPerformance")
        Me.pnlSessionPerformance.ExpandedHeight = 82.0R
        Me.pnlSessionPerformance.ExpandedImage = CType(resources.GetObject("pnlSessionPerformance.ExpandedImage"), System.Drawing.Image)
        Me.pnlSessionPerformance.Name = "pnlSessionPerformance"
        Me.pnlSessionPerformance.TitleFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lblMaxPoints
        '
        resources.ApplyResources(Me.lblMaxPoints, "lblMaxPoints")
        Me.lblMaxPoints.Name = "lblMaxPoints"
        Me.lblMaxPoints.TabStop = True
        '
        'txtMaxPoints
        '
        Me.txtMaxPoints.AllowDecimal = True
        Me.txtMaxPoints.AllowNoValue = True
        resources.ApplyResources(Me.txtMaxPoints, "txtMaxPoints")
        Me.txtMaxPoints.BlankAction = TTUI.TTNumericBox.RevertType.UseMinValue
        Me.txtMaxPoints.ForeColor = System.Drawing.Color.Black
        Me.txtMaxPoints.Maximum = 1000000.0R
        Me.txtMaxPoints.Minimum = -1000000.0R
        Me.txtMaxPoints.Name = "txtMaxPoints"
        Me.txtMaxPoints.RemoveLeadingZeroes = True
        Me.txtMaxPoints.UsePlaceHolder = True
        Me.txtMaxPoints.ValidateOnEnter = False
        '
        'pnlExclude
        '
        Me.pnlExclude.Controls.Add(Me.chkExcluded)
        resources.ApplyResources(Me.pnlExclude, "pnlExclude")
        Me.pnlExclude.Name = "pnlExclude"
        '
        'chkExcluded
        '
        resources.ApplyResources(Me.chkExcluded, "chkExcluded")
        Me.chkExcluded.Name = "chkExcluded"
        Me.chkExcluded.UseVisualStyleBackColor = True
        '
        'pnlParticipant
        '
        resources.ApplyResources(Me.pnlParticipant, "pnlParticipant")
        Me.pnlParticipant.Controls.Add(Me.pnlRemoveParticipant)
        Me.pnlParticipant.Controls.Add(Me.pnlPartOverview)
        Me.pnlParticipant.Controls.Add(Me.pnlGroups)
        Me.pnlParticipant.Controls.Add(Me.pnlParticipantDevices)
        Me.pnlParticipant.Controls.Add(Me.pnlPartInfo)
        Me.pnlParticipant.Controls.Add(Me.pnlNoDevice)
        Me.pnlParticipant.Controls.Add(Me.pnlAssignDevice)
        Me.pnlParticipant.Controls.Add(Me.pnlUnremove)
        Me.pnlParticipant.Controls.Add(Me.lblUnlicensedParticipant)
        Me.pnlParticipant.Name = "pnlParticipant"
        '
        'lblUnlicensedParticipant
        '
        Me.lblUnlicensedParticipant.AlertStyle = TurningControls.TurningAlertStyle.Warning
        resources.ApplyResources(Me.lblUnlicensedParticipant, "lblUnlicensedParticipant")
        Me.lblUnlicensedParticipant.CustomBorderColor = System.Drawing.Color.Black
        Me.lblUnlicensedParticipant.Icon = CType(0, TurningControls.TurningIcon.TurningIconEnum)
        Me.lblUnlicensedParticipant.Name = "lblUnlicensedParticipant"
        '
        'pnlRemoveParticipant
        '
        Me.pnlRemoveParticipant.Controls.Add(Me.btnRemoveParticipant)
        resources.ApplyResources(Me.pnlRemoveParticipant, "pnlRemoveParticipant")
        Me.pnlRemoveParticipant.Name = "pnlRemoveParticipant"
        '
        'btnRemoveParticipant
        '
        resources.ApplyResources(Me.btnRemoveParticipant, "btnRemoveParticipant")
        Me.btnRemoveParticipant.Name = "btnRemoveParticipant"
        Me.btnRemoveParticipant.UseVisualStyleBackColor = True
        '
        'pnlPartOverview
        '
        Me.pnlPartOverview.CollapsedImage = My.Resources.Resources.CollapsedArrow
        Me.pnlPartOverview.Controls.Add(Me.lblSessionCount)
        Me.pnlPartOverview.Controls.Add(Me.lblSessionCountLabel)
        Me.pnlPartOverview.Controls.Add(Me.lblTotalPercentage)
        Me.pnlPartOverview.Controls.Add(Me.lblParticipationPoints)
        Me.pnlPartOverview.Controls.Add(Me.lblTotalPoints)
        Me.pnlPartOverview.Controls.Add(Me.lblParticipationPointsLabel)
        Me.pnlPartOverview.Controls.Add(Me.lblPerformancePoints)
        Me.pnlPartOverview.Controls.Add(Me.lblTotalPercentageLabel)
        Me.pnlPartOverview.Controls.Add(Me.lblTotalPointsLabel)
        Me.pnlPartOverview.Controls.Add(Me.lblPerformancePointsLabel)
        resources.ApplyResources(Me.pnlPartOverview, "pnlPartOverview")
        Me.pnlPartOverview.ExpandedHeight = 247.0R
        Me.pnlPartOverview.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlPartOverview.Name = "pnlPartOverview"
        Me.pnlPartOverview.TitleFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lblSessionCount
        '
        resources.ApplyResources(Me.lblSessionCount, "lblSessionCount")
        Me.lblSessionCount.Name = "lblSessionCount"
        Me.lblSessionCount.TabStop = True
        '
        'lblSessionCountLabel
        '
        resources.ApplyResources(Me.lblSessionCountLabel, "lblSessionCountLabel")
        Me.lblSessionCountLabel.Name = "lblSessionCountLabel"
        Me.lblSessionCountLabel.TabStop = True
        '
        'lblTotalPercentage
        '
        resources.ApplyResources(Me.lblTotalPercentage, "lblTotalPercentage")
        Me.lblTotalPercentage.Name = "lblTotalPercentage"
        Me.lblTotalPercentage.TabStop = True
        '
        'lblParticipationPoints
        '
        resources.ApplyResources(Me.lblParticipationPoints, "lblParticipationPoints")
        Me.lblParticipationPoints.Name = "lblParticipationPoints"
        Me.lblParticipationPoints.TabStop = True
        '
        'lblTotalPoints
        '
        resources.ApplyResources(Me.lblTotalPoints, "lblTotalPoints")
        Me.lblTotalPoints.Name = "lblTotalPoints"
        Me.lblTotalPoints.TabStop = True
        '
        'lblParticipationPointsLabel
        '
        resources.ApplyResources(Me.lblParticipationPointsLabel, "lblParticipationPointsLabel")
        Me.lblParticipationPointsLabel.Name = "lblParticipationPointsLabel"
        Me.lblParticipationPointsLabel.TabStop = True
        '
        'lblPerformancePoints
        '
        resources.ApplyResources(Me.lblPerformancePoints, "lblPerformancePoints")
        Me.lblPerformancePoints.Name = "lblPerformancePoints"
        Me.lblPerformancePoints.TabStop = True
        '
        'lblTotalPercentageLabel
        '
        resources.ApplyResources(Me.lblTotalPercentageLabel, "lblTotalPercentageLabel")
        Me.lblTotalPercentageLabel.Name = "lblTotalPercentageLabel"
        Me.lblTotalPercentageLabel.TabStop = True
        '
        'lblTotalPointsLabel
        '
        resources.ApplyResources(Me.lblTotalPointsLabel, "lblTotalPointsLabel")
        Me.lblTotalPointsLabel.Name = "lblTotalPointsLabel"
        Me.lblTotalPointsLabel.TabStop = True
        '
        'lblPerformancePointsLabel
        '
        resources.ApplyResources(Me.lblPerformancePointsLabel, "lblPerformancePointsLabel")
        Me.lblPerformancePointsLabel.Name = "lblPerformancePointsLabel"
        Me.lblPerformancePointsLabel.TabStop = True
        '
        'pnlGroups
        '
        Me.pnlGroups.CollapsedImage = My.Resources.Resources.CollapsedArrow
        Me.pnlGroups.Controls.Add(Me.lstGroups)
        resources.ApplyResources(Me.pnlGroups, "pnlGroups")
        Me.pnlGroups.ExpandedHeight = 134.0R
        Me.pnlGroups.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlGroups.Name = "pnlGroups"
        Me.pnlGroups.TitleFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lstGroups
        '
        resources.ApplyResources(Me.lstGroups, "lstGroups")
        Me.lstGroups.FormattingEnabled = True
        Me.lstGroups.Name = "lstGroups"
        '
        'pnlParticipantDevices
        '
        Me.pnlParticipantDevices.CollapsedImage = My.Resources.Resources.CollapsedArrow
        Me.pnlParticipantDevices.Controls.Add(Me.lstDevices)
        Me.pnlParticipantDevices.Controls.Add(Me.btnRemoveDevice)
        Me.pnlParticipantDevices.Controls.Add(Me.btnAddDevice)
        resources.ApplyResources(Me.pnlParticipantDevices, "pnlParticipantDevices")
        Me.pnlParticipantDevices.ExpandedHeight = 140.0R
        Me.pnlParticipantDevices.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlParticipantDevices.Name = "pnlParticipantDevices"
        Me.pnlParticipantDevices.TitleFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lstDevices
        '
        resources.ApplyResources(Me.lstDevices, "lstDevices")
        Me.lstDevices.FormattingEnabled = True
        Me.lstDevices.Name = "lstDevices"
        '
        'btnRemoveDevice
        '
        resources.ApplyResources(Me.btnRemoveDevice, "btnRemoveDevice")
        Me.btnRemoveDevice.Name = "btnRemoveDevice"
        Me.btnRemoveDevice.UseVisualStyleBackColor = True
        '
        'btnAddDevice
        '
        resources.ApplyResources(Me.btnAddDevice, "btnAddDevice")
        Me.btnAddDevice.Name = "btnAddDevice"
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
        resources.ApplyResources(Me.pnlPartInfo, "pnlPartInfo")
        Me.pnlPartInfo.ExpandedHeight = 162.0R
        Me.pnlPartInfo.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlPartInfo.Name = "pnlPartInfo"
        Me.pnlPartInfo.TitleFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lblUserID
        '
        resources.ApplyResources(Me.lblUserID, "lblUserID")
        Me.lblUserID.Name = "lblUserID"
        Me.lblUserID.TabStop = True
        '
        'txtUserID
        '
        resources.ApplyResources(Me.txtUserID, "txtUserID")
        Me.txtUserID.Name = "txtUserID"
        '
        'txtLastName
        '
        resources.ApplyResources(Me.txtLastName, "txtLastName")
        Me.txtLastName.Name = "txtLastName"
        '
        'txtFirstName
        '
        resources.ApplyResources(Me.txtFirstName, "txtFirstName")
        Me.txtFirstName.Name = "txtFirstName"
        '
        'lblLastName
        '
        resources.ApplyResources(Me.lblLastName, "lblLastName")
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.TabStop = True
        '
        'lblFirstName
        '
        resources.ApplyResources(Me.lblFirstName, "lblFirstName")
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.TabStop = True
        '
        'pnlNoDevice
        '
        Me.pnlNoDevice.CollapsedImage = My.Resources.Resources.CollapsedArrow
        Me.pnlNoDevice.Controls.Add(Me.lblNoDevice)
        resources.ApplyResources(Me.pnlNoDevice, "pnlNoDevice")
        Me.pnlNoDevice.ExpandedHeight = 113.0R
        Me.pnlNoDevice.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlNoDevice.Name = "pnlNoDevice"
        Me.pnlNoDevice.TitleFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lblNoDevice
        '
        resources.ApplyResources(Me.lblNoDevice, "lblNoDevice")
        Me.lblNoDevice.Name = "lblNoDevice"
        Me.lblNoDevice.TabStop = True
        '
        'pnlAssignDevice
        '
        Me.pnlAssignDevice.CollapsedImage = My.Resources.Resources.CollapsedArrow
        Me.pnlAssignDevice.Controls.Add(Me.lblDeviceID)
        Me.pnlAssignDevice.Controls.Add(Me.btnCreateParticipant)
        Me.pnlAssignDevice.Controls.Add(Me.cboAssignableParticipants)
        Me.pnlAssignDevice.Controls.Add(Me.btnAssignParticipant)
        resources.ApplyResources(Me.pnlAssignDevice, "pnlAssignDevice")
        Me.pnlAssignDevice.ExpandedHeight = 150.0R
        Me.pnlAssignDevice.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlAssignDevice.Name = "pnlAssignDevice"
        Me.pnlAssignDevice.TitleFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lblDeviceID
        '
        resources.ApplyResources(Me.lblDeviceID, "lblDeviceID")
        Me.lblDeviceID.Name = "lblDeviceID"
        Me.lblDeviceID.TabStop = True
        '
        'btnCreateParticipant
        '
        Me.btnCreateParticipant.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnCreateParticipant, "btnCreateParticipant")
        Me.btnCreateParticipant.AntiAlias = False
        Me.btnCreateParticipant.AsHyperlink = False
        Me.btnCreateParticipant.AutoAdjustImageColor = True
        Me.btnCreateParticipant.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCreateParticipant.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCreateParticipant.ButtonAlpha = 255
        Me.btnCreateParticipant.CornerRadius = 7
        Me.btnCreateParticipant.DefaultImageColor = TTUI.Common.DefaultImageColor.Image1
        Me.btnCreateParticipant.DrawBGColor = False
        Me.btnCreateParticipant.DropDownContextMenuStrip = Nothing
        Me.btnCreateParticipant.Highlight = True
        Me.btnCreateParticipant.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCreateParticipant.Image = Nothing
        Me.btnCreateParticipant.Name = "btnCreateParticipant"
        Me.btnCreateParticipant.Selected = False
        Me.btnCreateParticipant.ShowFocus = True
        Me.btnCreateParticipant.Toggleable = False
        Me.btnCreateParticipant.UseDarkStyle = False
        Me.btnCreateParticipant.UseTPStyle = True
        '
        'cboAssignableParticipants
        '
        resources.ApplyResources(Me.cboAssignableParticipants, "cboAssignableParticipants")
        Me.cboAssignableParticipants.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAssignableParticipants.FormattingEnabled = True
        Me.cboAssignableParticipants.Name = "cboAssignableParticipants"
        '
        'btnAssignParticipant
        '
        Me.btnAssignParticipant.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAssignParticipant, "btnAssignParticipant")
        Me.btnAssignParticipant.AntiAlias = False
        Me.btnAssignParticipant.AsHyperlink = False
        Me.btnAssignParticipant.AutoAdjustImageColor = True
        Me.btnAssignParticipant.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnAssignParticipant.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAssignParticipant.ButtonAlpha = 255
        Me.btnAssignParticipant.CornerRadius = 7
        Me.btnAssignParticipant.DefaultImageColor = TTUI.Common.DefaultImageColor.Image1
        Me.btnAssignParticipant.DrawBGColor = False
        Me.btnAssignParticipant.DropDownContextMenuStrip = Nothing
        Me.btnAssignParticipant.Highlight = True
        Me.btnAssignParticipant.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAssignParticipant.Image = Nothing
        Me.btnAssignParticipant.Name = "btnAssignParticipant"
        Me.btnAssignParticipant.Selected = False
        Me.btnAssignParticipant.ShowFocus = True
        Me.btnAssignParticipant.Toggleable = False
        Me.btnAssignParticipant.UseDarkStyle = False
        Me.btnAssignParticipant.UseTPStyle = True
        '
        'pnlUnremove
        '
        Me.pnlUnremove.Controls.Add(Me.btnDeleteRemoved)
        Me.pnlUnremove.Controls.Add(Me.btnUnremove)
        resources.ApplyResources(Me.pnlUnremove, "pnlUnremove")
        Me.pnlUnremove.Name = "pnlUnremove"
        '
        'btnDeleteRemoved
        '
        resources.ApplyResources(Me.btnDeleteRemoved, "btnDeleteRemoved")
        Me.btnDeleteRemoved.Name = "btnDeleteRemoved"
        Me.btnDeleteRemoved.UseVisualStyleBackColor = True
        '
        'btnUnremove
        '
        resources.ApplyResources(Me.btnUnremove, "btnUnremove")
        Me.btnUnremove.Name = "btnUnremove"
        Me.btnUnremove.UseVisualStyleBackColor = True
        '
        'pnlGradeEntry
        '
        resources.ApplyResources(Me.pnlGradeEntry, "pnlGradeEntry")
        Me.pnlGradeEntry.Controls.Add(Me.pnlSubmittedInfo)
        Me.pnlGradeEntry.Controls.Add(Me.pnlGESessionUnassigned)
        Me.pnlGradeEntry.Controls.Add(Me.pnlGEOverview)
        Me.pnlGradeEntry.Controls.Add(Me.pnlGESession)
        Me.pnlGradeEntry.Controls.Add(Me.pnlGEPartInfo)
        Me.pnlGradeEntry.Controls.Add(Me.lblUnlicensed)
        Me.pnlGradeEntry.Name = "pnlGradeEntry"
        '
        'pnlSubmittedInfo
        '
        Me.pnlSubmittedInfo.CollapsedImage = My.Resources.Resources.CollapsedArrow
        Me.pnlSubmittedInfo.Controls.Add(Me.Label6)
        Me.pnlSubmittedInfo.Controls.Add(Me.Label7)
        Me.pnlSubmittedInfo.Controls.Add(Me.Label8)
        Me.pnlSubmittedInfo.Controls.Add(Me.txtDeviceFirstName)
        Me.pnlSubmittedInfo.Controls.Add(Me.txtDeviceLastName)
        Me.pnlSubmittedInfo.Controls.Add(Me.txtDeviceUserId)
        resources.ApplyResources(Me.pnlSubmittedInfo, "pnlSubmittedInfo")
        Me.pnlSubmittedInfo.ExpandedHeight = 166.0R
        Me.pnlSubmittedInfo.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlSubmittedInfo.Name = "pnlSubmittedInfo"
        Me.pnlSubmittedInfo.TitleFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        Me.Label6.TabStop = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        Me.Label7.TabStop = True
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        Me.Label8.TabStop = True
        '
        'txtDeviceFirstName
        '
        resources.ApplyResources(Me.txtDeviceFirstName, "txtDeviceFirstName")
        Me.txtDeviceFirstName.Name = "txtDeviceFirstName"
        Me.txtDeviceFirstName.ReadOnly = True
        '
        'txtDeviceLastName
        '
        resources.ApplyResources(Me.txtDeviceLastName, "txtDeviceLastName")
        Me.txtDeviceLastName.Name = "txtDeviceLastName"
        Me.txtDeviceLastName.ReadOnly = True
        '
        'txtDeviceUserId
        '
        resources.ApplyResources(Me.txtDeviceUserId, "txtDeviceUserId")
        Me.txtDeviceUserId.Name = "txtDeviceUserId"
        Me.txtDeviceUserId.ReadOnly = True
        '
        'pnlGESessionUnassigned
        '
        Me.pnlGESessionUnassigned.CollapsedImage = My.Resources.Resources.CollapsedArrow
        Me.pnlGESessionUnassigned.Controls.Add(Me.cboAssignableParticipants2)
        Me.pnlGESessionUnassigned.Controls.Add(Me.lblUnassignedDevice)
        Me.pnlGESessionUnassigned.Controls.Add(Me.btnAssignEntry)
        resources.ApplyResources(Me.pnlGESessionUnassigned, "pnlGESessionUnassigned")
        Me.pnlGESessionUnassigned.ExpandedHeight = 110.0R
        Me.pnlGESessionUnassigned.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlGESessionUnassigned.Name = "pnlGESessionUnassigned"
        Me.pnlGESessionUnassigned.TitleFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'cboAssignableParticipants2
        '
        resources.ApplyResources(Me.cboAssignableParticipants2, "cboAssignableParticipants2")
        Me.cboAssignableParticipants2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAssignableParticipants2.FormattingEnabled = True
        Me.cboAssignableParticipants2.Name = "cboAssignableParticipants2"
        '
        'lblUnassignedDevice
        '
        resources.ApplyResources(Me.lblUnassignedDevice, "lblUnassignedDevice")
        Me.lblUnassignedDevice.Name = "lblUnassignedDevice"
        Me.lblUnassignedDevice.TabStop = True
        '
        'btnAssignEntry
        '
        Me.btnAssignEntry.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAssignEntry, "btnAssignEntry")
        Me.btnAssignEntry.AntiAlias = False
        Me.btnAssignEntry.AsHyperlink = False
        Me.btnAssignEntry.AutoAdjustImageColor = True
        Me.btnAssignEntry.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnAssignEntry.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAssignEntry.ButtonAlpha = 255
        Me.btnAssignEntry.CornerRadius = 7
        Me.btnAssignEntry.DefaultImageColor = TTUI.Common.DefaultImageColor.Image1
        Me.btnAssignEntry.DrawBGColor = False
        Me.btnAssignEntry.DropDownContextMenuStrip = Nothing
        Me.btnAssignEntry.Highlight = True
        Me.btnAssignEntry.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAssignEntry.Image = Nothing
        Me.btnAssignEntry.Name = "btnAssignEntry"
        Me.btnAssignEntry.Selected = False
        Me.btnAssignEntry.ShowFocus = True
        Me.btnAssignEntry.Toggleable = False
        Me.btnAssignEntry.UseDarkStyle = False
        Me.btnAssignEntry.UseTPStyle = True
        '
        'pnlGEOverview
        '
        Me.pnlGEOverview.CollapsedImage = My.Resources.Resources.CollapsedArrow
        Me.pnlGEOverview.Controls.Add(Me.lblPercentageValue)
        Me.pnlGEOverview.Controls.Add(Me.lblGradeQuestionValue)
        Me.pnlGEOverview.Controls.Add(Me.lblGradeQuestion)
        Me.pnlGEOverview.Controls.Add(Me.lblPercentage)
        resources.ApplyResources(Me.pnlGEOverview, "pnlGEOverview")
        Me.pnlGEOverview.ExpandedHeight = 116.0R
        Me.pnlGEOverview.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlGEOverview.Name = "pnlGEOverview"
        Me.pnlGEOverview.TitleFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lblPercentageValue
        '
        resources.ApplyResources(Me.lblPercentageValue, "lblPercentageValue")
        Me.lblPercentageValue.Name = "lblPercentageValue"
        Me.lblPercentageValue.TabStop = True
        '
        'lblGradeQuestionValue
        '
        resources.ApplyResources(Me.lblGradeQuestionValue, "lblGradeQuestionValue")
        Me.lblGradeQuestionValue.Name = "lblGradeQuestionValue"
        Me.lblGradeQuestionValue.TabStop = True
        '
        'lblGradeQuestion
        '
        resources.ApplyResources(Me.lblGradeQuestion, "lblGradeQuestion")
        Me.lblGradeQuestion.Name = "lblGradeQuestion"
        Me.lblGradeQuestion.TabStop = True
        '
        'lblPercentage
        '
        resources.ApplyResources(Me.lblPercentage, "lblPercentage")
        Me.lblPercentage.Name = "lblPercentage"
        Me.lblPercentage.TabStop = True
        '
        'lblUnlicensed
        '
        Me.lblUnlicensed.AlertStyle = TurningControls.TurningAlertStyle.Warning
        resources.ApplyResources(Me.lblUnlicensed, "lblUnlicensed")
        Me.lblUnlicensed.CustomBorderColor = System.Drawing.Color.Black
        Me.lblUnlicensed.Icon = CType(0, TurningControls.TurningIcon.TurningIconEnum)
        Me.lblUnlicensed.Name = "lblUnlicensed"
        '
        'pnlGESession
        '
        Me.pnlGESession.CollapsedImage = My.Resources.Resources.CollapsedArrow
        Me.pnlGESession.Controls.Add(Me.btnRemoveEntry)
        Me.pnlGESession.Controls.Add(Me.lblSessionDevice)
        resources.ApplyResources(Me.pnlGESession, "pnlGESession")
        Me.pnlGESession.ExpandedHeight = 85.0R
        Me.pnlGESession.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlGESession.Name = "pnlGESession"
        Me.pnlGESession.TitleFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'btnRemoveEntry
        '
        Me.btnRemoveEntry.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnRemoveEntry, "btnRemoveEntry")
        Me.btnRemoveEntry.AntiAlias = False
        Me.btnRemoveEntry.AsHyperlink = False
        Me.btnRemoveEntry.AutoAdjustImageColor = True
        Me.btnRemoveEntry.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnRemoveEntry.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRemoveEntry.ButtonAlpha = 255
        Me.btnRemoveEntry.CornerRadius = 7
        Me.btnRemoveEntry.DefaultImageColor = TTUI.Common.DefaultImageColor.Image1
        Me.btnRemoveEntry.DrawBGColor = False
        Me.btnRemoveEntry.DropDownContextMenuStrip = Nothing
        Me.btnRemoveEntry.Highlight = True
        Me.btnRemoveEntry.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnRemoveEntry.Image = Nothing
        Me.btnRemoveEntry.Name = "btnRemoveEntry"
        Me.btnRemoveEntry.Selected = False
        Me.btnRemoveEntry.ShowFocus = True
        Me.btnRemoveEntry.Toggleable = False
        Me.btnRemoveEntry.UseDarkStyle = False
        Me.btnRemoveEntry.UseTPStyle = True
        '
        'lblSessionDevice
        '
        resources.ApplyResources(Me.lblSessionDevice, "lblSessionDevice")
        Me.lblSessionDevice.Name = "lblSessionDevice"
        Me.lblSessionDevice.TabStop = True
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
        resources.ApplyResources(Me.pnlGEPartInfo, "pnlGEPartInfo")
        Me.pnlGEPartInfo.ExpandedHeight = 172.0R
        Me.pnlGEPartInfo.ExpandedImage = My.Resources.Resources.ExpandedArrow
        Me.pnlGEPartInfo.Name = "pnlGEPartInfo"
        Me.pnlGEPartInfo.TitleFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.Label2.TabStop = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.Label1.TabStop = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        Me.Label3.TabStop = True
        '
        'txtGEFirstName
        '
        resources.ApplyResources(Me.txtGEFirstName, "txtGEFirstName")
        Me.txtGEFirstName.Name = "txtGEFirstName"
        Me.txtGEFirstName.ReadOnly = True
        '
        'txtGELastName
        '
        resources.ApplyResources(Me.txtGELastName, "txtGELastName")
        Me.txtGELastName.Name = "txtGELastName"
        Me.txtGELastName.ReadOnly = True
        '
        'txtGEUserID
        '
        resources.ApplyResources(Me.txtGEUserID, "txtGEUserID")
        Me.txtGEUserID.Name = "txtGEUserID"
        Me.txtGEUserID.ReadOnly = True
        '
        'lblNoInformation
        '
        resources.ApplyResources(Me.lblNoInformation, "lblNoInformation")
        Me.lblNoInformation.Name = "lblNoInformation"
        '
        'pnlNoEntry
        '
        Me.pnlNoEntry.Controls.Add(Me.lblNoInformation)
        resources.ApplyResources(Me.pnlNoEntry, "pnlNoEntry")
        Me.pnlNoEntry.Name = "pnlNoEntry"
        '
        'ResultsManagerPane
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.pnlNoEntry)
        Me.Controls.Add(Me.pnlGradeEntry)
        Me.Controls.Add(Me.pnlParticipant)
        Me.Controls.Add(Me.pnlSession)
        Me.Controls.Add(Me.pnlCourse)
        Me.Name = "ResultsManagerPane"
        Me.pnlCourse.ResumeLayout(False)
        Me.pnlBenchmark.ResumeLayout(False)
        Me.pnlBenchmark.PerformLayout()
        Me.pnlParticipation.ResumeLayout(False)
        Me.pnlParticipation.PerformLayout()
        Me.pnlViewOptions.ResumeLayout(False)
        Me.pnlViewOptions.PerformLayout()
        Me.pnlSession.ResumeLayout(False)
        Me.pnlMakePermanent.ResumeLayout(False)
        Me.pnlManualSessionButtons.ResumeLayout(False)
        Me.pnlSessionParticipation.ResumeLayout(False)
        Me.pnlSessionParticipation.PerformLayout()
        Me.pnlSessionPerformance.ResumeLayout(False)
        Me.pnlSessionPerformance.PerformLayout()
        Me.pnlExclude.ResumeLayout(False)
        Me.pnlExclude.PerformLayout()
        Me.pnlParticipant.ResumeLayout(False)
        Me.pnlParticipant.PerformLayout()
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
        Me.pnlGradeEntry.PerformLayout()
        Me.pnlSubmittedInfo.ResumeLayout(False)
        Me.pnlSubmittedInfo.PerformLayout()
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
