<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SessionLogOptions
    Inherits BaseReportOptions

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SessionLogOptions))
        Me.chkSessionEvents = New System.Windows.Forms.CheckBox()
        Me.chkMessaging = New System.Windows.Forms.CheckBox()
        Me.chkParticipants = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'chkSessionEvents
        '
        resources.ApplyResources(Me.chkSessionEvents, "chkSessionEvents")
        Me.chkSessionEvents.AutoEllipsis = True
        Me.chkSessionEvents.Name = "chkSessionEvents"
        Me.chkSessionEvents.UseVisualStyleBackColor = True
        '
        'chkMessaging
        '
        resources.ApplyResources(Me.chkMessaging, "chkMessaging")
        Me.chkMessaging.AutoEllipsis = True
        Me.chkMessaging.Name = "chkMessaging"
        Me.chkMessaging.UseVisualStyleBackColor = True
        '
        'chkParticipants
        '
        resources.ApplyResources(Me.chkParticipants, "chkParticipants")
        Me.chkParticipants.AutoEllipsis = True
        Me.chkParticipants.Name = "chkParticipants"
        Me.chkParticipants.UseVisualStyleBackColor = True
        '
        'SessionLogOptions
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.chkParticipants)
        Me.Controls.Add(Me.chkMessaging)
        Me.Controls.Add(Me.chkSessionEvents)
        Me.Name = "SessionLogOptions"
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents chkSessionEvents As System.Windows.Forms.CheckBox
    Friend WithEvents chkMessaging As System.Windows.Forms.CheckBox
    Friend WithEvents chkParticipants As System.Windows.Forms.CheckBox
End Class
