Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucCourseListView
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucCourseListView))
        Me.cmnuSession = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSessionDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSessionExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExtract = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSessionSeperator = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSessionMoveToNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuCourse = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCourseExpand = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCourseDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCourseExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCourseDownload = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCourseUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.focusObject = New System.Windows.Forms.Button()
        Me.cmnuSession.SuspendLayout()
        Me.cmnuCourse.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmnuSession
        '
        Me.cmnuSession.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSessionDelete, Me.mnuSessionExport, Me.mnuExtract, Me.mnuSessionSeperator, Me.mnuSessionMoveToNew})
        Me.cmnuSession.Name = "cmnuSession"
        resources.ApplyResources(Me.cmnuSession, "cmnuSession")
        '
        'mnuSessionDelete
        '
        Me.mnuSessionDelete.Name = "mnuSessionDelete"
        resources.ApplyResources(Me.mnuSessionDelete, "mnuSessionDelete")
        '
        'mnuSessionExport
        '
        Me.mnuSessionExport.Name = "mnuSessionExport"
        resources.ApplyResources(Me.mnuSessionExport, "mnuSessionExport")
        '
        'mnuExtract
        '
        Me.mnuExtract.Name = "mnuExtract"
        resources.ApplyResources(Me.mnuExtract, "mnuExtract")
        '
        'mnuSessionSeperator
        '
        Me.mnuSessionSeperator.Name = "mnuSessionSeperator"
        resources.ApplyResources(Me.mnuSessionSeperator, "mnuSessionSeperator")
        '
        'mnuSessionMoveToNew
        '
        Me.mnuSessionMoveToNew.Name = "mnuSessionMoveToNew"
        resources.ApplyResources(Me.mnuSessionMoveToNew, "mnuSessionMoveToNew")
        '
        'cmnuCourse
        '
        Me.cmnuCourse.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCourseExpand, Me.mnuCourseDelete, Me.mnuCourseExport, Me.mnuCourseDownload, Me.mnuCourseUpdate})
        Me.cmnuCourse.Name = "cmnuCourse"
        resources.ApplyResources(Me.cmnuCourse, "cmnuCourse")
        '
        'mnuCourseExpand
        '
        Me.mnuCourseExpand.Name = "mnuCourseExpand"
        resources.ApplyResources(Me.mnuCourseExpand, "mnuCourseExpand")
        '
        'mnuCourseDelete
        '
        Me.mnuCourseDelete.Name = "mnuCourseDelete"
        resources.ApplyResources(Me.mnuCourseDelete, "mnuCourseDelete")
        '
        'mnuCourseExport
        '
        Me.mnuCourseExport.Name = "mnuCourseExport"
        resources.ApplyResources(Me.mnuCourseExport, "mnuCourseExport")
        '
        'mnuCourseDownload
        '
        Me.mnuCourseDownload.Name = "mnuCourseDownload"
        resources.ApplyResources(Me.mnuCourseDownload, "mnuCourseDownload")
        '
        'mnuCourseUpdate
        '
        Me.mnuCourseUpdate.Name = "mnuCourseUpdate"
        resources.ApplyResources(Me.mnuCourseUpdate, "mnuCourseUpdate")
        '
        'focusObject
        '
        resources.ApplyResources(Me.focusObject, "focusObject")
        Me.focusObject.Name = "focusObject"
        Me.focusObject.UseVisualStyleBackColor = True
        '
        'ucCourseListView
        '
        Me.AllowDrop = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.focusObject)
        Me.Name = "ucCourseListView"
        Me.cmnuSession.ResumeLayout(False)
        Me.cmnuCourse.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmnuSession As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmnuCourse As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSessionDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSessionExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExtract As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSessionSeperator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSessionMoveToNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCourseExpand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCourseDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCourseExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCourseDownload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCourseUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents focusObject As Button
End Class
End Namespace
