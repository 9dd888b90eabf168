<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucAcuityImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucAcuityImport))
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblDistrict = New System.Windows.Forms.Label()
        Me.cboDistrict = New System.Windows.Forms.ComboBox()
        Me.lblSchool = New System.Windows.Forms.Label()
        Me.cboSchool = New System.Windows.Forms.ComboBox()
        Me.lblClass = New System.Windows.Forms.Label()
        Me.cboClass = New System.Windows.Forms.ComboBox()
        Me.lblSubject = New System.Windows.Forms.Label()
        Me.cboSubject = New System.Windows.Forms.ComboBox()
        Me.lblAssessment = New System.Windows.Forms.Label()
        Me.cboAssessment = New System.Windows.Forms.ComboBox()
        Me.lblAssignments = New System.Windows.Forms.Label()
        Me.dgvAssignments = New System.Windows.Forms.DataGridView()
        Me.colChecked = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStartDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEndDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnDeselectAll = New System.Windows.Forms.Button()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.gbAssessment = New TTUI.TTGroupBox()
        CType(Me.dgvAssignments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbAssessment.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDistrict
        '
        Me.lblDistrict.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblDistrict, "lblDistrict")
        Me.lblDistrict.Name = "lblDistrict"
        '
        'cboDistrict
        '
        resources.ApplyResources(Me.cboDistrict, "cboDistrict")
        Me.cboDistrict.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDistrict.FormattingEnabled = True
        Me.cboDistrict.Name = "cboDistrict"
        '
        'lblSchool
        '
        Me.lblSchool.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSchool, "lblSchool")
        Me.lblSchool.Name = "lblSchool"
        '
        'cboSchool
        '
        resources.ApplyResources(Me.cboSchool, "cboSchool")
        Me.cboSchool.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSchool.FormattingEnabled = True
        Me.cboSchool.Name = "cboSchool"
        '
        'lblClass
        '
        Me.lblClass.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblClass, "lblClass")
        Me.lblClass.Name = "lblClass"
        '
        'cboClass
        '
        resources.ApplyResources(Me.cboClass, "cboClass")
        Me.cboClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClass.FormattingEnabled = True
        Me.cboClass.Name = "cboClass"
        '
        'lblSubject
        '
        Me.lblSubject.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSubject, "lblSubject")
        Me.lblSubject.Name = "lblSubject"
        '
        'cboSubject
        '
        resources.ApplyResources(Me.cboSubject, "cboSubject")
        Me.cboSubject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSubject.FormattingEnabled = True
        Me.cboSubject.Name = "cboSubject"
        '
        'lblAssessment
        '
        Me.lblAssessment.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblAssessment, "lblAssessment")
        Me.lblAssessment.Name = "lblAssessment"
        '
        'cboAssessment
        '
        resources.ApplyResources(Me.cboAssessment, "cboAssessment")
        Me.cboAssessment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAssessment.FormattingEnabled = True
        Me.cboAssessment.Name = "cboAssessment"
        '
        'lblAssignments
        '
        Me.lblAssignments.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblAssignments, "lblAssignments")
        Me.lblAssignments.Name = "lblAssignments"
        '
        'dgvAssignments
        '
        Me.dgvAssignments.AllowUserToAddRows = False
        Me.dgvAssignments.AllowUserToDeleteRows = False
        Me.dgvAssignments.AllowUserToResizeRows = False
        resources.ApplyResources(Me.dgvAssignments, "dgvAssignments")
        Me.dgvAssignments.BackgroundColor = System.Drawing.Color.White
        Me.dgvAssignments.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvAssignments.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvAssignments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAssignments.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colChecked, Me.colName, Me.colStartDate, Me.colEndDate})
        Me.dgvAssignments.Name = "dgvAssignments"
        Me.dgvAssignments.RowHeadersVisible = False
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvAssignments.RowsDefaultCellStyle = DataGridViewCellStyle9
        Me.dgvAssignments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colChecked
        '
        Me.colChecked.HeaderText = ""
        Me.colChecked.Name = "colChecked"
        Me.colChecked.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        resources.ApplyResources(Me.colChecked, "colChecked")
        '
        'colName
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colName.DefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.colName, "colName")
        Me.colName.Name = "colName"
        Me.colName.ReadOnly = True
        Me.colName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colStartDate
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colStartDate.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.colStartDate, "colStartDate")
        Me.colStartDate.Name = "colStartDate"
        Me.colStartDate.ReadOnly = True
        Me.colStartDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colEndDate
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colEndDate.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.colEndDate, "colEndDate")
        Me.colEndDate.Name = "colEndDate"
        Me.colEndDate.ReadOnly = True
        Me.colEndDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'btnDeselectAll
        '
        resources.ApplyResources(Me.btnDeselectAll, "btnDeselectAll")
        Me.btnDeselectAll.Name = "btnDeselectAll"
        Me.btnDeselectAll.UseVisualStyleBackColor = True
        '
        'btnSelectAll
        '
        resources.ApplyResources(Me.btnSelectAll, "btnSelectAll")
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'gbAssessment
        '
        Me.gbAssessment.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbAssessment.BorderThickness = 1
        Me.gbAssessment.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbAssessment.Controls.Add(Me.btnDeselectAll)
        Me.gbAssessment.Controls.Add(Me.dgvAssignments)
        Me.gbAssessment.Controls.Add(Me.btnSelectAll)
        Me.gbAssessment.Controls.Add(Me.lblAssignments)
        Me.gbAssessment.Controls.Add(Me.cboAssessment)
        Me.gbAssessment.Controls.Add(Me.lblAssessment)
        Me.gbAssessment.Controls.Add(Me.cboSubject)
        Me.gbAssessment.Controls.Add(Me.lblSubject)
        Me.gbAssessment.Controls.Add(Me.cboClass)
        Me.gbAssessment.Controls.Add(Me.lblClass)
        Me.gbAssessment.Controls.Add(Me.cboSchool)
        Me.gbAssessment.Controls.Add(Me.lblSchool)
        Me.gbAssessment.Controls.Add(Me.cboDistrict)
        Me.gbAssessment.Controls.Add(Me.lblDistrict)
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
        'ucAcuityImport
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbAssessment)
        Me.Name = "ucAcuityImport"
        CType(Me.dgvAssignments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbAssessment.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblDistrict As System.Windows.Forms.Label
    Friend WithEvents cboDistrict As System.Windows.Forms.ComboBox
    Friend WithEvents lblSchool As System.Windows.Forms.Label
    Friend WithEvents cboSchool As System.Windows.Forms.ComboBox
    Friend WithEvents lblClass As System.Windows.Forms.Label
    Friend WithEvents cboClass As System.Windows.Forms.ComboBox
    Friend WithEvents lblSubject As System.Windows.Forms.Label
    Friend WithEvents cboSubject As System.Windows.Forms.ComboBox
    Friend WithEvents lblAssessment As System.Windows.Forms.Label
    Friend WithEvents cboAssessment As System.Windows.Forms.ComboBox
    Friend WithEvents lblAssignments As System.Windows.Forms.Label
    Friend WithEvents dgvAssignments As System.Windows.Forms.DataGridView
    Friend WithEvents colChecked As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStartDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEndDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnDeselectAll As System.Windows.Forms.Button
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents gbAssessment As TTUI.TTGroupBox

End Class
