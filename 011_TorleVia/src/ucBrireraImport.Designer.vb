<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucBrireraImport
    Inherits System.Windows.Forms.UserControl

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucBrireraImport))
        Me.gbAssessment = New TTUI.TTGroupBox
        Me.cboTCS = New System.Windows.Forms.ComboBox
        Me.lblTCS = New System.Windows.Forms.Label
        Me.cboAssessment = New System.Windows.Forms.ComboBox
        Me.lblAssessment = New System.Windows.Forms.Label
        Me.cboTerm = New System.Windows.Forms.ComboBox
        Me.lblTerm = New System.Windows.Forms.Label
        Me.cboTeacher = New System.Windows.Forms.ComboBox
        Me.lblTeacher = New System.Windows.Forms.Label
        Me.cboSchool = New System.Windows.Forms.ComboBox
        Me.lblSchool = New System.Windows.Forms.Label
        Me.gbAssessment.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbAssessment
        '
        Me.gbAssessment.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbAssessment.BorderThickness = 1
        Me.gbAssessment.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbAssessment.Controls.Add(Me.cboTCS)
        Me.gbAssessment.Controls.Add(Me.lblTCS)
        Me.gbAssessment.Controls.Add(Me.cboAssessment)
        Me.gbAssessment.Controls.Add(Me.lblAssessment)
        Me.gbAssessment.Controls.Add(Me.cboTerm)
        Me.gbAssessment.Controls.Add(Me.lblTerm)
        Me.gbAssessment.Controls.Add(Me.cboTeacher)
        Me.gbAssessment.Controls.Add(Me.lblTeacher)
        Me.gbAssessment.Controls.Add(Me.cboSchool)
        Me.gbAssessment.Controls.Add(Me.lblSchool)
        Me.gbAssessment.CornerRadius = 12
        resources.ApplyResources(Me.gbAssessment, "gbAssessment")
        Me.gbAssessment.DrawGradientBox = False
        Me.gbAssessment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.gbAssessment.GradientColor1 = System.Drawing.Color.Empty
        Me.gbAssessment.GradientColor2 = System.Drawing.Color.Empty
        Me.gbAssessment.Name = "gbAssessment"
        Me.gbAssessment.TabStop = False
        Me.gbAssessment.Tag = ""
        Me.gbAssessment.TextBackColor = System.Drawing.Color.White
        Me.gbAssessment.TitleInBorder = False
        '
        'cboTCS
        '
        resources.ApplyResources(Me.cboTCS, "cboTCS")
        Me.cboTCS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTCS.FormattingEnabled = True
        Me.cboTCS.Name = "cboTCS"
        '
        'lblTCS
        '
        Me.lblTCS.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblTCS, "lblTCS")
        Me.lblTCS.Name = "lblTCS"
        '
        'cboAssessment
        '
        resources.ApplyResources(Me.cboAssessment, "cboAssessment")
        Me.cboAssessment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAssessment.FormattingEnabled = True
        Me.cboAssessment.Name = "cboAssessment"
        '
        'lblAssessment
        '
        Me.lblAssessment.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblAssessment, "lblAssessment")
        Me.lblAssessment.Name = "lblAssessment"
        '
        'cboTerm
        '
        resources.ApplyResources(Me.cboTerm, "cboTerm")
        Me.cboTerm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTerm.FormattingEnabled = True
        Me.cboTerm.Name = "cboTerm"
        '
        'lblTerm
        '
        Me.lblTerm.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblTerm, "lblTerm")
        Me.lblTerm.Name = "lblTerm"
        '
        'cboTeacher
        '
        resources.ApplyResources(Me.cboTeacher, "cboTeacher")
        Me.cboTeacher.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTeacher.FormattingEnabled = True
        Me.cboTeacher.Name = "cboTeacher"
        '
        'lblTeacher
        '
        Me.lblTeacher.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblTeacher, "lblTeacher")
        Me.lblTeacher.Name = "lblTeacher"
        '
        'cboSchool
        '
        resources.ApplyResources(Me.cboSchool, "cboSchool")
        Me.cboSchool.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSchool.FormattingEnabled = True
        Me.cboSchool.Name = "cboSchool"
        '
        'lblSchool
        '
        Me.lblSchool.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSchool, "lblSchool")
        Me.lblSchool.Name = "lblSchool"
        '
        'ucBrireraImport
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbAssessment)
        Me.Name = "ucBrireraImport"
        Me.gbAssessment.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbAssessment As TTUI.TTGroupBox
    Friend WithEvents cboAssessment As System.Windows.Forms.ComboBox
    Friend WithEvents lblAssessment As System.Windows.Forms.Label
    Friend WithEvents cboTerm As System.Windows.Forms.ComboBox
    Friend WithEvents lblTerm As System.Windows.Forms.Label
    Friend WithEvents cboTeacher As System.Windows.Forms.ComboBox
    Friend WithEvents lblTeacher As System.Windows.Forms.Label
    Friend WithEvents cboSchool As System.Windows.Forms.ComboBox
    Friend WithEvents lblSchool As System.Windows.Forms.Label
    Friend WithEvents cboTCS As System.Windows.Forms.ComboBox
    Friend WithEvents lblTCS As System.Windows.Forms.Label

End Class
