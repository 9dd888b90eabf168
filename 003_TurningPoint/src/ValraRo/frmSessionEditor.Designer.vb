Namespace TurningPoint.ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSessionEditor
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
        Me.spltMain = New System.Windows.Forms.SplitContainer
        Me.tqlQuestionList = New TTEditor.TTQuestionList
        Me.pnlVersions = New System.Windows.Forms.Panel
        Me.lblVersions = New System.Windows.Forms.Label
        Me.cboVersions = New System.Windows.Forms.ComboBox
        Me.pnlQuestionListBottom = New System.Windows.Forms.Panel
        Me.btnDelete = New System.Windows.Forms.Button
        Me.tqvQuestion = New TurningPoint.TTHTMLEditor
        Me.tqsQuestions = New TTUserControls.TTQuestionSettings
        Me.btnDone = New System.Windows.Forms.Button
        Me.pnlMenu = New System.Windows.Forms.Panel
        Me.spltMain.Panel1.SuspendLayout()
        Me.spltMain.Panel2.SuspendLayout()
        Me.spltMain.SuspendLayout()
        Me.pnlVersions.SuspendLayout()
        Me.pnlQuestionListBottom.SuspendLayout()
        Me.pnlMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'spltMain
        '
        Me.spltMain.BackColor = System.Drawing.Color.Gainsboro
        Me.spltMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spltMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spltMain.Location = New System.Drawing.Point(0, 0)
        Me.spltMain.Name = "spltMain"
        '
        'spltMain.Panel1
        '
        Me.spltMain.Panel1.Controls.Add(Me.tqlQuestionList)
        Me.spltMain.Panel1.Controls.Add(Me.pnlVersions)
        Me.spltMain.Panel1.Controls.Add(Me.pnlQuestionListBottom)
        Me.spltMain.Panel1MinSize = 150
        '
        'spltMain.Panel2
        '
        Me.spltMain.Panel2.BackColor = System.Drawing.Color.Gainsboro
        Me.spltMain.Panel2.Controls.Add(Me.tqvQuestion)
        Me.spltMain.Panel2MinSize = 100
        Me.spltMain.Size = New System.Drawing.Size(795, 424)
        Me.spltMain.SplitterDistance = 249
        Me.spltMain.TabIndex = 0
        '
        'tqlQuestionList
        '
        Me.tqlQuestionList.AllowCutPaste = True
        Me.tqlQuestionList.AllowDelete = True
        Me.tqlQuestionList.AllowReorder = True
        Me.tqlQuestionList.AutoScroll = True
        Me.tqlQuestionList.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tqlQuestionList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tqlQuestionList.Location = New System.Drawing.Point(0, 53)
        Me.tqlQuestionList.MultiSelect = False
        Me.tqlQuestionList.Name = "tqlQuestionList"
        Me.tqlQuestionList.ShowChartAndScreenshotIcon = True
        Me.tqlQuestionList.Size = New System.Drawing.Size(249, 344)
        Me.tqlQuestionList.TabIndex = 2
        '
        'pnlVersions
        '
        Me.pnlVersions.Controls.Add(Me.lblVersions)
        Me.pnlVersions.Controls.Add(Me.cboVersions)
        Me.pnlVersions.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlVersions.Location = New System.Drawing.Point(0, 0)
        Me.pnlVersions.Name = "pnlVersions"
        Me.pnlVersions.Size = New System.Drawing.Size(249, 53)
        Me.pnlVersions.TabIndex = 1
        '
        'lblVersions
        '
        Me.lblVersions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVersions.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersions.Location = New System.Drawing.Point(12, 9)
        Me.lblVersions.Name = "lblVersions"
        Me.lblVersions.Size = New System.Drawing.Size(220, 17)
        Me.lblVersions.TabIndex = 1
        Me.lblVersions.Text = "Question Lists"
        '
        'cboVersions
        '
        Me.cboVersions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboVersions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVersions.FormattingEnabled = True
        Me.cboVersions.Location = New System.Drawing.Point(12, 29)
        Me.cboVersions.Name = "cboVersions"
        Me.cboVersions.Size = New System.Drawing.Size(220, 21)
        Me.cboVersions.TabIndex = 0
        '
        'pnlQuestionListBottom
        '
        Me.pnlQuestionListBottom.Controls.Add(Me.btnDelete)
        Me.pnlQuestionListBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlQuestionListBottom.Location = New System.Drawing.Point(0, 397)
        Me.pnlQuestionListBottom.Name = "pnlQuestionListBottom"
        Me.pnlQuestionListBottom.Size = New System.Drawing.Size(249, 27)
        Me.pnlQuestionListBottom.TabIndex = 3
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Enabled = False
        Me.btnDelete.Location = New System.Drawing.Point(166, 3)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(80, 23)
        Me.btnDelete.TabIndex = 0
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'tqvQuestion
        '
        Me.tqvQuestion.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tqvQuestion.BackColor = System.Drawing.Color.Gainsboro
        Me.tqvQuestion.Location = New System.Drawing.Point(0, 0)
        Me.tqvQuestion.Name = "tqvQuestion"
        Me.tqvQuestion.Size = New System.Drawing.Size(539, 424)
        Me.tqvQuestion.TabIndex = 0
        '
        'tqsQuestions
        '
        Me.tqsQuestions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tqsQuestions.BackColor = System.Drawing.Color.Gainsboro
        Me.tqsQuestions.Location = New System.Drawing.Point(0, 0)
        Me.tqsQuestions.Name = "tqsQuestions"
        Me.tqsQuestions.Size = New System.Drawing.Size(200, 383)
        Me.tqsQuestions.TabIndex = 0
        '
        'btnDone
        '
        Me.btnDone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDone.Location = New System.Drawing.Point(117, 400)
        Me.btnDone.Name = "btnDone"
        Me.btnDone.Size = New System.Drawing.Size(80, 23)
        Me.btnDone.TabIndex = 1
        Me.btnDone.Text = "Exit"
        Me.btnDone.UseVisualStyleBackColor = True
        '
        'pnlMenu
        '
        Me.pnlMenu.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlMenu.Controls.Add(Me.tqsQuestions)
        Me.pnlMenu.Controls.Add(Me.btnDone)
        Me.pnlMenu.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlMenu.Location = New System.Drawing.Point(795, 0)
        Me.pnlMenu.Name = "pnlMenu"
        Me.pnlMenu.Size = New System.Drawing.Size(200, 424)
        Me.pnlMenu.TabIndex = 2
        '
        'frmSessionEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(995, 424)
        Me.Controls.Add(Me.spltMain)
        Me.Controls.Add(Me.pnlMenu)
        Me.Name = "frmSessionEditor"
        Me.Text = "frmSessionEditor"
        Me.spltMain.Panel1.ResumeLayout(False)
        Me.spltMain.Panel2.ResumeLayout(False)
        Me.spltMain.ResumeLayout(False)
        Me.pnlVersions.ResumeLayout(False)
        Me.pnlQuestionListBottom.ResumeLayout(False)
        Me.pnlMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents spltMain As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlVersions As System.Windows.Forms.Panel
    Friend WithEvents cboVersions As System.Windows.Forms.ComboBox
    Friend WithEvents tqlQuestionList As TTEditor.TTQuestionList
    Friend WithEvents lblVersions As System.Windows.Forms.Label
    Friend WithEvents tqvQuestion As TurningPoint.TTHTMLEditor
    Friend WithEvents tqsQuestions As TTUserControls.TTQuestionSettings
    Friend WithEvents pnlQuestionListBottom As System.Windows.Forms.Panel
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnDone As System.Windows.Forms.Button
    Friend WithEvents pnlMenu As System.Windows.Forms.Panel
End Class
End Namespace
