Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ttcPerformanceRange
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
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.lblEquals = New System.Windows.Forms.Label()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.txtRange = New TTUI.TTNumericBox()
        Me.lblRange1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtText
        '
        Me.txtText.Location = New System.Drawing.Point(263, 0)
        Me.txtText.MaxLength = 20
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(100, 20)
        Me.txtText.TabIndex = 14
        '
        'lblEquals
        '
        Me.lblEquals.Location = New System.Drawing.Point(240, 3)
        Me.lblEquals.Name = "lblEquals"
        Me.lblEquals.Size = New System.Drawing.Size(17, 16)
        Me.lblEquals.TabIndex = 13
        Me.lblEquals.Text = "="
        '
        'lblTo
        '
        Me.lblTo.Location = New System.Drawing.Point(142, 3)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(92, 16)
        Me.lblTo.TabIndex = 12
        Me.lblTo.Text = "%     and up"
        '
        'txtRange
        '
        Me.txtRange.AllowDecimal = True
        Me.txtRange.BlankAction = TTUI.TTNumericBox.RevertType.Minimum
        Me.txtRange.ForeColor = System.Drawing.Color.Black
        Me.txtRange.Location = New System.Drawing.Point(76, 0)
        Me.txtRange.Maximum = 120.0R
        Me.txtRange.MaxLength = 6
        Me.txtRange.Minimum = 0.0R
        Me.txtRange.Name = "txtRange"
        Me.txtRange.PlaceHolderText = ""
        Me.txtRange.RemoveLeadingZeroes = True
        Me.txtRange.Size = New System.Drawing.Size(60, 20)
        Me.txtRange.TabIndex = 11
        Me.txtRange.Text = "0"
        Me.txtRange.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRange.UsePlaceHolder = True
        Me.txtRange.ValidateOnEnter = False
        '
        'lblRange1
        '
        Me.lblRange1.Location = New System.Drawing.Point(10, 3)
        Me.lblRange1.Name = "lblRange1"
        Me.lblRange1.Size = New System.Drawing.Size(86, 16)
        Me.lblRange1.TabIndex = 10
        Me.lblRange1.Text = "Range 1"
        '
        'ttcPerformanceRange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.lblEquals)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.txtRange)
        Me.Controls.Add(Me.lblRange1)
        Me.Name = "ttcPerformanceRange"
        Me.Size = New System.Drawing.Size(366, 26)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents lblEquals As System.Windows.Forms.Label
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents txtRange As TTUI.TTNumericBox
    Friend WithEvents lblRange1 As System.Windows.Forms.Label

End Class
End Namespace
