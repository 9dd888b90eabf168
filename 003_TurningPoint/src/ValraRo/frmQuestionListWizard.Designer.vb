Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuestionListWizard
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQuestionListWizard))
        Me.TtQuestionListWizard1 = New TTQuestionListWizard
        Me.SuspendLayout()
        '
        'TtQuestionListWizard1
        '
        Me.TtQuestionListWizard1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TtQuestionListWizard1.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.TtQuestionListWizard1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TtQuestionListWizard1.Location = New System.Drawing.Point(0, 0)
        Me.TtQuestionListWizard1.Name = "TtQuestionListWizard1"
        Me.TtQuestionListWizard1.QuestionListDirectory = "C:\Users\user1\Documents\Turning\Question Lists\"
        Me.TtQuestionListWizard1.Size = New System.Drawing.Size(568, 612)
        Me.TtQuestionListWizard1.TabIndex = 0
        '
        'frmQuestionListWizard
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(568, 612)
        Me.Controls.Add(Me.TtQuestionListWizard1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmQuestionListWizard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Question List Wizard"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TtQuestionListWizard1 As TTQuestionListWizard
End Class
End Namespace
