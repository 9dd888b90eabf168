<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParticipantEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParticipantEditor))
        Me.oTTParticipantEditor = New TTParticipantEditor()
        Me.SuspendLayout()
        '
        'oTTParticipantEditor
        '
        resources.ApplyResources(Me.oTTParticipantEditor, "oTTParticipantEditor")
        Me.oTTParticipantEditor.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.oTTParticipantEditor.DefaultNumParticipants = 0
        Me.oTTParticipantEditor.DisplayControls = True
        Me.oTTParticipantEditor.Name = "oTTParticipantEditor"
        Me.oTTParticipantEditor.ParticipantListCreationDate = New Date(CType(0, Long))
        Me.oTTParticipantEditor.ParticipantListName = ""
        Me.oTTParticipantEditor.ParticipantListPath = ""
        '
        'frmParticipantEditor
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.oTTParticipantEditor)
        Me.Name = "frmParticipantEditor"
        Me.ShowIcon = False
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents oTTParticipantEditor As TTParticipantEditor

End Class
