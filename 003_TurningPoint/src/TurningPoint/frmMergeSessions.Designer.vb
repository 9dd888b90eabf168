Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMergeSessions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Group1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Course 1", System.Windows.Forms.HorizontalAlignment.Left)
        Dim Group2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Course 2", System.Windows.Forms.HorizontalAlignment.Left)
        Dim Group3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Course 3", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Session 1")
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Session 2")
        Me.lstvSessions = New System.Windows.Forms.ListView()
        Me.colName = New System.Windows.Forms.ColumnHeader()
        Me.btnMerge = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.optParticipant = New System.Windows.Forms.RadioButton()
        Me.optQuestion = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'lstvSessions
        '
        Me.lstvSessions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lstvSessions.CheckBoxes = True
        Me.lstvSessions.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName})
        Me.lstvSessions.FullRowSelect = True
        Group1.Header = "Course 1"
        Group1.Name = Nothing
        Group2.Header = "Course 2"
        Group2.Name = Nothing
        Group3.Header = "Course 3"
        Group3.Name = Nothing
        Me.lstvSessions.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {Group1, Group2, Group3})
        Me.lstvSessions.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        ListViewItem1.Group = Group1
        ListViewItem1.StateImageIndex = 0
        ListViewItem2.Group = Group1
        ListViewItem2.StateImageIndex = 0
        Me.lstvSessions.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2})
        Me.lstvSessions.Location = New System.Drawing.Point(12, 12)
        Me.lstvSessions.Name = "lstvSessions"
        Me.lstvSessions.Size = New System.Drawing.Size(530, 256)
        Me.lstvSessions.TabIndex = 0
        Me.lstvSessions.UseCompatibleStateImageBehavior = False
        Me.lstvSessions.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        Me.colName.Width = 200
        '
        'btnMerge
        '
        Me.btnMerge.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMerge.Enabled = False
        Me.btnMerge.Location = New System.Drawing.Point(376, 316)
        Me.btnMerge.Name = "btnMerge"
        Me.btnMerge.Size = New System.Drawing.Size(75, 23)
        Me.btnMerge.TabIndex = 1
        Me.btnMerge.Text = "Merge"
        Me.btnMerge.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(467, 316)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'optParticipant
        '
        Me.optParticipant.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optParticipant.AutoSize = True
        Me.optParticipant.Location = New System.Drawing.Point(21, 297)
        Me.optParticipant.Name = "optParticipant"
        Me.optParticipant.Size = New System.Drawing.Size(122, 17)
        Me.optParticipant.TabIndex = 4
        Me.optParticipant.Text = "Merge by Participant"
        Me.optParticipant.UseVisualStyleBackColor = True
        '
        'optQuestion
        '
        Me.optQuestion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optQuestion.AutoSize = True
        Me.optQuestion.Checked = True
        Me.optQuestion.Location = New System.Drawing.Point(21, 274)
        Me.optQuestion.Name = "optQuestion"
        Me.optQuestion.Size = New System.Drawing.Size(114, 17)
        Me.optQuestion.TabIndex = 5
        Me.optQuestion.TabStop = True
        Me.optQuestion.Text = "Merge by Question"
        Me.optQuestion.UseVisualStyleBackColor = True
        '
        'frmMergeSessions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(554, 348)
        Me.Controls.Add(Me.optQuestion)
        Me.Controls.Add(Me.optParticipant)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnMerge)
        Me.Controls.Add(Me.lstvSessions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(560, 376)
        Me.Name = "frmMergeSessions"
        Me.Text = "Merge Sessions"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstvSessions As System.Windows.Forms.ListView
    Friend WithEvents btnMerge As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents optParticipant As System.Windows.Forms.RadioButton
    Friend WithEvents optQuestion As System.Windows.Forms.RadioButton
End Class
End Namespace
