<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ComparativeResultsOptions
    Inherits BaseReportOptions

    'UserControl overrides dispose to clean up the component list.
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

    Friend WithEvents cboQuestion1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboQuestion2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblQuestion1 As System.Windows.Forms.Label
    Friend WithEvents lblQuestion2 As System.Windows.Forms.Label
    Friend WithEvents chkFirstQuestion As System.Windows.Forms.CheckBox
    Friend WithEvents chkSecondQuestion As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ComparativeResultsOptions))
        Me.cboQuestion1 = New System.Windows.Forms.ComboBox()
        Me.cboQuestion2 = New System.Windows.Forms.ComboBox()
        Me.lblQuestion1 = New System.Windows.Forms.Label()
        Me.lblQuestion2 = New System.Windows.Forms.Label()
        Me.chkFirstQuestion = New System.Windows.Forms.CheckBox()
        Me.chkSecondQuestion = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'cboQuestion1
        '
        resources.ApplyResources(Me.cboQuestion1, "cboQuestion1")
        Me.cboQuestion1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuestion1.FormattingEnabled = True
        Me.cboQuestion1.Name = "cboQuestion1"
        '
        'cboQuestion2
        '
        resources.ApplyResources(Me.cboQuestion2, "cboQuestion2")
        Me.cboQuestion2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuestion2.FormattingEnabled = True
        Me.cboQuestion2.Name = "cboQuestion2"
        '
        'lblQuestion1
        '
        resources.ApplyResources(Me.lblQuestion1, "lblQuestion1")
        Me.lblQuestion1.AutoEllipsis = True
        Me.lblQuestion1.Name = "lblQuestion1"
        '
        'lblQuestion2
        '
        resources.ApplyResources(Me.lblQuestion2, "lblQuestion2")
        Me.lblQuestion2.AutoEllipsis = True
        Me.lblQuestion2.Name = "lblQuestion2"
        '
        'chkFirstQuestion
        '
        resources.ApplyResources(Me.chkFirstQuestion, "chkFirstQuestion")
        Me.chkFirstQuestion.AutoEllipsis = True
        Me.chkFirstQuestion.Name = "chkFirstQuestion"
        Me.chkFirstQuestion.UseVisualStyleBackColor = True
        '
        'chkSecondQuestion
        '
        resources.ApplyResources(Me.chkSecondQuestion, "chkSecondQuestion")
        Me.chkSecondQuestion.AutoEllipsis = True
        Me.chkSecondQuestion.Name = "chkSecondQuestion"
        Me.chkSecondQuestion.UseVisualStyleBackColor = True
        '
        'ComparativeResultsOptions
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.chkSecondQuestion)
        Me.Controls.Add(Me.chkFirstQuestion)
        Me.Controls.Add(Me.lblQuestion2)
        Me.Controls.Add(Me.lblQuestion1)
        Me.Controls.Add(Me.cboQuestion2)
        Me.Controls.Add(Me.cboQuestion1)
        Me.Name = "ComparativeResultsOptions"
        Me.ResumeLayout(False)

    End Sub
End Class
