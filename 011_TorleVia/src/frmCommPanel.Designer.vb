<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCommPanel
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
        Me.components = New System.ComponentModel.Container
        Me.txtLog = New System.Windows.Forms.TextBox
        Me.tmrUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnDisplay = New System.Windows.Forms.Button
        Me.btnTest = New System.Windows.Forms.Button
        Me.btnTestResponses = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.TtNumericBox1 = New TTUI.TTNumericBox
        Me.SuspendLayout()
        '
        'txtLog
        '
        Me.txtLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLog.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLog.Location = New System.Drawing.Point(12, 12)
        Me.txtLog.MaxLength = 40000000
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ReadOnly = True
        Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtLog.Size = New System.Drawing.Size(861, 219)
        Me.txtLog.TabIndex = 0
        Me.txtLog.WordWrap = False
        '
        'tmrUpdate
        '
        Me.tmrUpdate.Enabled = True
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClear.Location = New System.Drawing.Point(798, 237)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 1
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnDisplay
        '
        Me.btnDisplay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDisplay.Location = New System.Drawing.Point(717, 237)
        Me.btnDisplay.Name = "btnDisplay"
        Me.btnDisplay.Size = New System.Drawing.Size(75, 23)
        Me.btnDisplay.TabIndex = 2
        Me.btnDisplay.Text = "Display"
        Me.btnDisplay.UseVisualStyleBackColor = True
        '
        'btnTest
        '
        Me.btnTest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTest.Location = New System.Drawing.Point(12, 237)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(126, 23)
        Me.btnTest.TabIndex = 3
        Me.btnTest.Text = "Test Login"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'btnTestResponses
        '
        Me.btnTestResponses.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTestResponses.Location = New System.Drawing.Point(154, 237)
        Me.btnTestResponses.Name = "btnTestResponses"
        Me.btnTestResponses.Size = New System.Drawing.Size(126, 23)
        Me.btnTestResponses.TabIndex = 4
        Me.btnTestResponses.Text = "Test Responses"
        Me.btnTestResponses.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(298, 237)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(126, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Test Final Send"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TtNumericBox1
        '
        Me.TtNumericBox1.BlankAction = TTUI.TTNumericBox.RevertType.Minimum
        Me.TtNumericBox1.ForeColor = System.Drawing.Color.Black
        Me.TtNumericBox1.Location = New System.Drawing.Point(431, 239)
        Me.TtNumericBox1.Maximum = 2000
        Me.TtNumericBox1.Minimum = 0
        Me.TtNumericBox1.Name = "TtNumericBox1"
        Me.TtNumericBox1.RemoveLeadingZeroes = True
        Me.TtNumericBox1.Size = New System.Drawing.Size(100, 20)
        Me.TtNumericBox1.TabIndex = 6
        Me.TtNumericBox1.UsePlaceHolder = True
        Me.TtNumericBox1.ValidateOnEnter = False
        '
        'frmCommPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(885, 265)
        Me.Controls.Add(Me.TtNumericBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnTestResponses)
        Me.Controls.Add(Me.btnTest)
        Me.Controls.Add(Me.btnDisplay)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.txtLog)
        Me.Name = "frmCommPanel"
        Me.ShowIcon = False
        Me.Text = "HID Communication Panel"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtLog As System.Windows.Forms.TextBox
    Friend WithEvents tmrUpdate As System.Windows.Forms.Timer
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnDisplay As System.Windows.Forms.Button
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents btnTestResponses As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TtNumericBox1 As TTUI.TTNumericBox
End Class
