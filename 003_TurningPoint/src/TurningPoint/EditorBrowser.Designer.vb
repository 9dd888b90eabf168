Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditorBrowser
    Inherits WebEditor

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
        Me.components = New System.ComponentModel.Container()
        Me.timerEventChecker = New System.Windows.Forms.Timer(Me.components)
        Me.tmrRefreshCatch = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'tmrRefreshCatch
        '
        Me.tmrRefreshCatch.Interval = 500
        '
        'EditorBrowser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "EditorBrowser"
        Me.Size = New System.Drawing.Size(954, 587)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents timerEventChecker As System.Windows.Forms.Timer
    Friend WithEvents tmrRefreshCatch As System.Windows.Forms.Timer
End Class
End Namespace
