Namespace TTChart
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TestForm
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
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.chkUsePercenages = New System.Windows.Forms.CheckBox()
        Me.btnData2 = New System.Windows.Forms.Button()
        Me.btnData1 = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.chkUse3D = New System.Windows.Forms.CheckBox()
        Me.btnRandom = New System.Windows.Forms.Button()
        Me.pnlTop.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlTop.Controls.Add(Me.chkUse3D)
        Me.pnlTop.Controls.Add(Me.chkUsePercenages)
        Me.pnlTop.Controls.Add(Me.btnData2)
        Me.pnlTop.Controls.Add(Me.btnRandom)
        Me.pnlTop.Controls.Add(Me.btnData1)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(564, 37)
        Me.pnlTop.TabIndex = 0
        '
        'chkUsePercenages
        '
        Me.chkUsePercenages.AutoSize = True
        Me.chkUsePercenages.Location = New System.Drawing.Point(255, 12)
        Me.chkUsePercenages.Name = "chkUsePercenages"
        Me.chkUsePercenages.Size = New System.Drawing.Size(108, 17)
        Me.chkUsePercenages.TabIndex = 2
        Me.chkUsePercenages.Text = "Use Percentages"
        Me.chkUsePercenages.UseVisualStyleBackColor = True
        '
        'btnData2
        '
        Me.btnData2.Location = New System.Drawing.Point(93, 8)
        Me.btnData2.Name = "btnData2"
        Me.btnData2.Size = New System.Drawing.Size(75, 23)
        Me.btnData2.TabIndex = 1
        Me.btnData2.Text = "Data 2"
        Me.btnData2.UseVisualStyleBackColor = True
        '
        'btnData1
        '
        Me.btnData1.Location = New System.Drawing.Point(12, 8)
        Me.btnData1.Name = "btnData1"
        Me.btnData1.Size = New System.Drawing.Size(75, 23)
        Me.btnData1.TabIndex = 0
        Me.btnData1.Text = "Data 1"
        Me.btnData1.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 37)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(564, 338)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'chkUse3D
        '
        Me.chkUse3D.AutoSize = True
        Me.chkUse3D.Location = New System.Drawing.Point(369, 12)
        Me.chkUse3D.Name = "chkUse3D"
        Me.chkUse3D.Size = New System.Drawing.Size(62, 17)
        Me.chkUse3D.TabIndex = 3
        Me.chkUse3D.Text = "Use 3D"
        Me.chkUse3D.UseVisualStyleBackColor = True
        '
        'btnRandom
        '
        Me.btnRandom.Location = New System.Drawing.Point(174, 8)
        Me.btnRandom.Name = "btnRandom"
        Me.btnRandom.Size = New System.Drawing.Size(75, 23)
        Me.btnRandom.TabIndex = 4
        Me.btnRandom.Text = "Random"
        Me.btnRandom.UseVisualStyleBackColor = True
        '
        'TestForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(564, 375)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "TestForm"
        Me.Text = "TestForm"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlTop As Panel
    Friend WithEvents btnData2 As Button
    Friend WithEvents btnData1 As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents chkUsePercenages As CheckBox
    Friend WithEvents chkUse3D As CheckBox
    Friend WithEvents btnRandom As Button
End Class
End Namespace
