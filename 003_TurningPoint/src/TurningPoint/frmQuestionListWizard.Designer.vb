Namespace TurningPoint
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
        Me.TtQuestionListWizard1 = New TurningPoint.TTQuestionListWizard()
        Me.SuspendLayout()
        '
        'TtQuestionListWizard1
        '
        resources.ApplyResources(Me.TtQuestionListWizard1, "TtQuestionListWizard1")
        Me.TtQuestionListWizard1.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.TtQuestionListWizard1.Name = "TtQuestionListWizard1"
        Me.TtQuestionListWizard1.QuestionListActive = Nothing
        Me.TtQuestionListWizard1.QuestionListDirectory = "C:\Users\jdoe\Documents\Turning\Question Lists\"
        '
        'frmQuestionListWizard
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.Controls.Add(Me.TtQuestionListWizard1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmQuestionListWizard"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TtQuestionListWizard1 As TurningPoint.TTQuestionListWizard
End Class
End Namespace
