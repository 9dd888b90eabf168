Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCharts
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.pbChart = New System.Windows.Forms.PictureBox
        CType(Me.pbChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbChart
        '
        Me.pbChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbChart.Location = New System.Drawing.Point(0, 0)
        Me.pbChart.Name = "pbChart"
        Me.pbChart.Size = New System.Drawing.Size(504, 434)
        Me.pbChart.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbChart.TabIndex = 1
        Me.pbChart.TabStop = False
        '
        'frmCharts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(504, 434)
        Me.Controls.Add(Me.pbChart)
        Me.Name = "frmCharts"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Chart"
        CType(Me.pbChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pbChart As System.Windows.Forms.PictureBox
End Class
End Namespace 'ValraRo
