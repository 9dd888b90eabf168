Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCourseListViewV2
    Inherits TurningPoint.frmCourseListViewBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
                Terminate()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCourseListViewV2))
        Dim DataGridViewCellStyle2 As New DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As New DataGridViewCellStyle()
        Me.cmsCourseOverflow = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDownload = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpload = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResultsManager = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSendEmails = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditRoster = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdFormOverflow = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMergeSessions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.tips = New System.Windows.Forms.ToolTip(Me.components)
        Me.rdoRoster = New TurningControls.StandardRadioButton()
        Me.rdoSessions = New TurningControls.StandardRadioButton()
        Me.btnUpdate = New TurningControls.StandardButton()
        Me.btnUploadGrades = New TurningControls.StandardButton()
        Me.btnCourseOverflow = New TurningControls.StandardButton()
        Me.btnAddCourse = New TurningControls.StandardButton()
        Me.btnFormOverflow = New TurningControls.StandardButton()
        Me.btnResultsManager = New TurningControls.StandardButton()
        Me.pnlCourse = New System.Windows.Forms.Panel()
        Me.pnlRoster = New System.Windows.Forms.Panel()
        Me.grdRoster = New System.Windows.Forms.DataGridView()
        Me.pnlSessionList = New System.Windows.Forms.Panel()
        Me.lblUnlicensedWarning = New TurningControls.AlertPanel()
        Me.lblUpdateWarning = New TurningControls.AlertPanel()
        Me.pnlCourseInfo = New System.Windows.Forms.Panel()
        Me.btnEditCourseName = New TurningControls.StandardButton()
        Me.tblViews = New System.Windows.Forms.TableLayoutPanel()
        Me.lblLastUpdated = New System.Windows.Forms.Label()
        Me.lblContents = New System.Windows.Forms.Label()
        Me.lblCourseName = New System.Windows.Forms.Label()
        Me.txtCourseName = New System.Windows.Forms.TextBox()
        Me.pnlCourseOptions = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.lstCourses = New TurningPoint.frmCourseListViewV2.DoubleBufferedListBox()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.pnlTopButtons = New System.Windows.Forms.Panel()
        Me.cmsCourseOverflow.SuspendLayout()
        Me.cmdFormOverflow.SuspendLayout()
        Me.pnlCourse.SuspendLayout()
        Me.pnlRoster.SuspendLayout()
        CType(Me.grdRoster, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCourseInfo.SuspendLayout()
        Me.tblViews.SuspendLayout()
        Me.pnlCourseOptions.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlTopButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmsCourseOverflow
        '
        Me.cmsCourseOverflow.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDownload, Me.mnuUpdate, Me.mnuUpload, Me.mnuResultsManager, Me.mnuSendEmails, Me.mnuEditRoster, Me.mnuExport, Me.mnuDelete})
        Me.cmsCourseOverflow.Name = "cmsCourseOverflow"
        resources.ApplyResources(Me.cmsCourseOverflow, "cmsCourseOverflow")
        '
        'mnuDownload
        '
        Me.mnuDownload.Name = "mnuDownload"
        resources.ApplyResources(Me.mnuDownload, "mnuDownload")
        '
        'mnuUpdate
        '
        Me.mnuUpdate.Name = "mnuUpdate"
        resources.ApplyResources(Me.mnuUpdate, "mnuUpdate")
        '
        'mnuUpload
        '
        Me.mnuUpload.Name = "mnuUpload"
        resources.ApplyResources(Me.mnuUpload, "mnuUpload")
        '
        'mnuResultsManager
        '
        Me.mnuResultsManager.Name = "mnuResultsManager"
        resources.ApplyResources(Me.mnuResultsManager, "mnuResultsManager")
        '
        'mnuSendEmails
        '
        Me.mnuSendEmails.Name = "mnuSendEmails"
        resources.ApplyResources(Me.mnuSendEmails, "mnuSendEmails")
        '
        'mnuEditRoster
        '
        Me.mnuEditRoster.Name = "mnuEditRoster"
        resources.ApplyResources(Me.mnuEditRoster, "mnuEditRoster")
        '
        'mnuExport
        '
        Me.mnuExport.Name = "mnuExport"
        resources.ApplyResources(Me.mnuExport, "mnuExport")
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        resources.ApplyResources(Me.mnuDelete, "mnuDelete")
        '
        'cmdFormOverflow
        '
        Me.cmdFormOverflow.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImport, Me.mnuMergeSessions, Me.mnuRefresh})
        Me.cmdFormOverflow.Name = "cmdFormOverflow"
        resources.ApplyResources(Me.cmdFormOverflow, "cmdFormOverflow")
        '
        'mnuImport
        '
        Me.mnuImport.Name = "mnuImport"
        resources.ApplyResources(Me.mnuImport, "mnuImport")
        '
        'mnuMergeSessions
        '
        Me.mnuMergeSessions.Name = "mnuMergeSessions"
        resources.ApplyResources(Me.mnuMergeSessions, "mnuMergeSessions")
        '
        'mnuRefresh
        '
        Me.mnuRefresh.Name = "mnuRefresh"
        resources.ApplyResources(Me.mnuRefresh, "mnuRefresh")
        '
        'rdoRoster
        '
        resources.ApplyResources(Me.rdoRoster, "rdoRoster")
        Me.rdoRoster.ButtonStyle = TurningControls.TurningButtonStyle.Image
        Me.rdoRoster.FlatAppearance.BorderSize = 0
        Me.rdoRoster.Name = "rdoRoster"
        Me.rdoRoster.RoundCorners = TurningControls.Corners.Right
        Me.tips.SetToolTip(Me.rdoRoster, resources.GetString("rdoRoster.ToolTip"))
        Me.rdoRoster.UseVisualStyleBackColor = True
        '
        'rdoSessions
        '
        resources.ApplyResources(Me.rdoSessions, "rdoSessions")
        Me.rdoSessions.ButtonStyle = TurningControls.TurningButtonStyle.Image
        Me.rdoSessions.Checked = True
        Me.rdoSessions.FlatAppearance.BorderSize = 0
        Me.rdoSessions.Name = "rdoSessions"
        Me.rdoSessions.RoundCorners = TurningControls.Corners.Left
        Me.rdoSessions.TabStop = True
        Me.tips.SetToolTip(Me.rdoSessions, resources.GetString("rdoSessions.ToolTip"))
        Me.rdoSessions.UseVisualStyleBackColor = True
        '
        'btnUpdate
        '
        resources.ApplyResources(Me.btnUpdate, "btnUpdate")
        Me.btnUpdate.ButtonStyle = TurningControls.TurningButtonStyle.ImageHamburger
        Me.btnUpdate.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnUpdate.Icon = TurningControls.TurningIcon.TurningIconEnum.LoginUpdate
        Me.btnUpdate.Name = "btnUpdate"
        Me.tips.SetToolTip(Me.btnUpdate, resources.GetString("btnUpdate.ToolTip"))
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'btnUploadGrades
        '
        resources.ApplyResources(Me.btnUploadGrades, "btnUploadGrades")
        Me.btnUploadGrades.ButtonStyle = TurningControls.TurningButtonStyle.ImageHamburger
        Me.btnUploadGrades.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnUploadGrades.Icon = TurningControls.TurningIcon.TurningIconEnum.Upload
        Me.btnUploadGrades.Name = "btnUploadGrades"
        Me.tips.SetToolTip(Me.btnUploadGrades, resources.GetString("btnUploadGrades.ToolTip"))
        Me.btnUploadGrades.UseVisualStyleBackColor = True
        '
        'btnCourseOverflow
        '
        resources.ApplyResources(Me.btnCourseOverflow, "btnCourseOverflow")
        Me.btnCourseOverflow.ButtonStyle = TurningControls.TurningButtonStyle.ImageHamburger
        Me.btnCourseOverflow.ContextMenuStrip = Me.cmsCourseOverflow
        Me.btnCourseOverflow.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnCourseOverflow.Icon = TurningControls.TurningIcon.TurningIconEnum.More
        Me.btnCourseOverflow.Name = "btnCourseOverflow"
        Me.tips.SetToolTip(Me.btnCourseOverflow, resources.GetString("btnCourseOverflow.ToolTip"))
        Me.btnCourseOverflow.UseVisualStyleBackColor = True
        '
        'btnAddCourse
        '
        resources.ApplyResources(Me.btnAddCourse, "btnAddCourse")
        Me.btnAddCourse.ButtonStyle = TurningControls.TurningButtonStyle.ImageHamburger
        Me.btnAddCourse.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnAddCourse.Icon = TurningControls.TurningIcon.TurningIconEnum.AddItem
        Me.btnAddCourse.Name = "btnAddCourse"
        Me.tips.SetToolTip(Me.btnAddCourse, resources.GetString("btnAddCourse.ToolTip"))
        Me.btnAddCourse.UseVisualStyleBackColor = True
        '
        'btnFormOverflow
        '
        resources.ApplyResources(Me.btnFormOverflow, "btnFormOverflow")
        Me.btnFormOverflow.ButtonStyle = TurningControls.TurningButtonStyle.ImageHamburger
        Me.btnFormOverflow.ContextMenuStrip = Me.cmdFormOverflow
        Me.btnFormOverflow.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnFormOverflow.Icon = TurningControls.TurningIcon.TurningIconEnum.FormActions
        Me.btnFormOverflow.Name = "btnFormOverflow"
        Me.tips.SetToolTip(Me.btnFormOverflow, resources.GetString("btnFormOverflow.ToolTip"))
        Me.btnFormOverflow.UseVisualStyleBackColor = True
        '
        'btnResultsManager
        '
        resources.ApplyResources(Me.btnResultsManager, "btnResultsManager")
        Me.btnResultsManager.ButtonStyle = TurningControls.TurningButtonStyle.ImageHamburger
        Me.btnResultsManager.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnResultsManager.Icon = TurningControls.TurningIcon.TurningIconEnum.Chart
        Me.btnResultsManager.Name = "btnResultsManager"
        Me.tips.SetToolTip(Me.btnResultsManager, resources.GetString("btnResultsManager.ToolTip"))
        Me.btnResultsManager.UseVisualStyleBackColor = True
        '
        'pnlCourse
        '
        Me.pnlCourse.Controls.Add(Me.pnlRoster)
        Me.pnlCourse.Controls.Add(Me.pnlSessionList)
        Me.pnlCourse.Controls.Add(Me.lblUnlicensedWarning)
        Me.pnlCourse.Controls.Add(Me.lblUpdateWarning)
        Me.pnlCourse.Controls.Add(Me.pnlCourseInfo)
        Me.pnlCourse.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.pnlCourse, "pnlCourse")
        Me.pnlCourse.Name = "pnlCourse"
        '
        'pnlRoster
        '
        resources.ApplyResources(Me.pnlRoster, "pnlRoster")
        Me.pnlRoster.BackColor = System.Drawing.SystemColors.Control
        Me.pnlRoster.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlRoster.Controls.Add(Me.grdRoster)
        Me.pnlRoster.Name = "pnlRoster"
        '
        'grdRoster
        '
        Me.grdRoster.AllowUserToAddRows = False
        Me.grdRoster.AllowUserToDeleteRows = False
        Me.grdRoster.AllowUserToResizeRows = False
        Me.grdRoster.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdRoster.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdRoster.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRoster.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.grdRoster, "grdRoster")
        Me.grdRoster.Name = "grdRoster"
        Me.grdRoster.ReadOnly = True
        Me.grdRoster.RowHeadersVisible = False
        Me.grdRoster.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        '
        'pnlSessionList
        '
        resources.ApplyResources(Me.pnlSessionList, "pnlSessionList")
        Me.pnlSessionList.BackColor = System.Drawing.Color.White
        Me.pnlSessionList.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSessionList.Name = "pnlSessionList"
        '
        'lblUnlicensedWarning
        '
        Me.lblUnlicensedWarning.AlertStyle = TurningControls.TurningAlertStyle.Warning
        Me.lblUnlicensedWarning.CustomBorderColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.lblUnlicensedWarning, "lblUnlicensedWarning")
        Me.lblUnlicensedWarning.ForeColor = System.Drawing.Color.Black
        Me.lblUnlicensedWarning.Icon = TurningControls.TurningIcon.TurningIconEnum.None
        Me.lblUnlicensedWarning.Name = "lblUnlicensedWarning"
        '
        'lblUpdateWarning
        '
        Me.lblUpdateWarning.AlertStyle = TurningControls.TurningAlertStyle.Info
        Me.lblUpdateWarning.CustomBorderColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.lblUpdateWarning, "lblUpdateWarning")
        Me.lblUpdateWarning.ForeColor = System.Drawing.Color.Black
        Me.lblUpdateWarning.Icon = TurningControls.TurningIcon.TurningIconEnum.None
        Me.lblUpdateWarning.Name = "lblUpdateWarning"
        '
        'pnlCourseInfo
        '
        Me.pnlCourseInfo.Controls.Add(Me.btnEditCourseName)
        Me.pnlCourseInfo.Controls.Add(Me.tblViews)
        Me.pnlCourseInfo.Controls.Add(Me.lblLastUpdated)
        Me.pnlCourseInfo.Controls.Add(Me.lblContents)
        Me.pnlCourseInfo.Controls.Add(Me.lblCourseName)
        Me.pnlCourseInfo.Controls.Add(Me.txtCourseName)
        Me.pnlCourseInfo.Controls.Add(Me.pnlCourseOptions)
        resources.ApplyResources(Me.pnlCourseInfo, "pnlCourseInfo")
        Me.pnlCourseInfo.Name = "pnlCourseInfo"
        '
        'btnEditCourseName
        '
        resources.ApplyResources(Me.btnEditCourseName, "btnEditCourseName")
        Me.btnEditCourseName.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEditCourseName.ButtonStyle = TurningControls.TurningButtonStyle.ImageHamburger
        Me.btnEditCourseName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.btnEditCourseName.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnEditCourseName.Icon = TurningControls.TurningIcon.TurningIconEnum.Edit
        Me.btnEditCourseName.Name = "btnEditCourseName"
        '
        'tblViews
        '
        resources.ApplyResources(Me.tblViews, "tblViews")
        Me.tblViews.Controls.Add(Me.rdoRoster, 1, 0)
        Me.tblViews.Controls.Add(Me.rdoSessions, 0, 0)
        Me.tblViews.Name = "tblViews"
        '
        'lblLastUpdated
        '
        resources.ApplyResources(Me.lblLastUpdated, "lblLastUpdated")
        Me.lblLastUpdated.Name = "lblLastUpdated"
        '
        'lblContents
        '
        resources.ApplyResources(Me.lblContents, "lblContents")
        Me.lblContents.Name = "lblContents"
        '
        'lblCourseName
        '
        resources.ApplyResources(Me.lblCourseName, "lblCourseName")
        Me.lblCourseName.Name = "lblCourseName"
        '
        'txtCourseName
        '
        resources.ApplyResources(Me.txtCourseName, "txtCourseName")
        Me.txtCourseName.Name = "txtCourseName"
        '
        'pnlCourseOptions
        '
        resources.ApplyResources(Me.pnlCourseOptions, "pnlCourseOptions")
        Me.pnlCourseOptions.Controls.Add(Me.btnUpdate)
        Me.pnlCourseOptions.Controls.Add(Me.btnUploadGrades)
        Me.pnlCourseOptions.Controls.Add(Me.btnResultsManager)
        Me.pnlCourseOptions.Controls.Add(Me.btnCourseOverflow)
        Me.pnlCourseOptions.Name = "pnlCourseOptions"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'pnlLeft
        '
        Me.pnlLeft.BackColor = System.Drawing.Color.White
        Me.pnlLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLeft.Controls.Add(Me.lstCourses)
        resources.ApplyResources(Me.pnlLeft, "pnlLeft")
        Me.pnlLeft.Name = "pnlLeft"
        '
        'lstCourses
        '
        Me.lstCourses.AllowDrop = True
        Me.lstCourses.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.lstCourses, "lstCourses")
        Me.lstCourses.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lstCourses.FormattingEnabled = True
        Me.lstCourses.Name = "lstCourses"
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTop.Controls.Add(Me.pnlTopButtons)
        resources.ApplyResources(Me.pnlTop, "pnlTop")
        Me.pnlTop.Name = "pnlTop"
        '
        'pnlTopButtons
        '
        Me.pnlTopButtons.Controls.Add(Me.btnAddCourse)
        Me.pnlTopButtons.Controls.Add(Me.btnFormOverflow)
        resources.ApplyResources(Me.pnlTopButtons, "pnlTopButtons")
        Me.pnlTopButtons.Name = "pnlTopButtons"
        '
        'frmCourseListViewV2
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlCourse)
        Me.Controls.Add(Me.pnlLeft)
        Me.Controls.Add(Me.pnlTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCourseListViewV2"
        Me.cmsCourseOverflow.ResumeLayout(False)
        Me.cmdFormOverflow.ResumeLayout(False)
        Me.pnlCourse.ResumeLayout(False)
        Me.pnlCourse.PerformLayout()
        Me.pnlRoster.ResumeLayout(False)
        CType(Me.grdRoster, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCourseInfo.ResumeLayout(False)
        Me.pnlCourseInfo.PerformLayout()
        Me.tblViews.ResumeLayout(False)
        Me.tblViews.PerformLayout()
        Me.pnlCourseOptions.ResumeLayout(False)
        Me.pnlLeft.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTopButtons.ResumeLayout(False)
        Me.pnlTopButtons.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents pnlCourse As System.Windows.Forms.Panel
    Friend WithEvents pnlCourseInfo As System.Windows.Forms.Panel
    Friend WithEvents lblCourseName As System.Windows.Forms.Label
    Friend WithEvents btnCourseOverflow As TurningControls.StandardButton
    Friend WithEvents btnAddCourse As TurningControls.StandardButton
    Friend WithEvents cmsCourseOverflow As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnFormOverflow As TurningControls.StandardButton
    Friend WithEvents cmdFormOverflow As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlSessionList As System.Windows.Forms.Panel
    Friend WithEvents mnuExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnUpdate As TurningControls.StandardButton
    Friend WithEvents btnUploadGrades As TurningControls.StandardButton
    Friend WithEvents mnuResultsManager As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditRoster As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblLastUpdated As System.Windows.Forms.Label
    Friend WithEvents lblContents As System.Windows.Forms.Label
    Friend WithEvents mnuMergeSessions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tips As System.Windows.Forms.ToolTip
    Friend WithEvents mnuRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlCourseOptions As System.Windows.Forms.Panel
    Friend WithEvents pnlRoster As System.Windows.Forms.Panel
    Friend WithEvents pnlTopButtons As System.Windows.Forms.Panel
    Friend WithEvents tblViews As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents rdoRoster As TurningControls.StandardRadioButton
    Friend WithEvents rdoSessions As TurningControls.StandardRadioButton
    Friend WithEvents lblUpdateWarning As TurningControls.AlertPanel
    Friend WithEvents mnuDownload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnEditCourseName As TurningControls.StandardButton
    Friend WithEvents txtCourseName As System.Windows.Forms.TextBox
    Friend WithEvents mnuSendEmails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblUnlicensedWarning As TurningControls.AlertPanel
    Friend WithEvents lstCourses As DoubleBufferedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grdRoster As DataGridView
    Friend WithEvents btnResultsManager As TurningControls.StandardButton
End Class
End Namespace
