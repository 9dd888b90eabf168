Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUnassignedEntryInfo
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUnassignedEntryInfo))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnPrevious = New TurningControls.StandardButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnNext = New TurningControls.StandardButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnClose = New TurningControls.StandardButton()
        Me.lblDeviceID = New System.Windows.Forms.Label()
        Me.cboAssignableParticipants = New System.Windows.Forms.ComboBox()
        Me.btnAssign = New TurningControls.StandardButton()
        Me.lblWarning = New TurningControls.AlertLabel()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.btnPrevious)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.btnNext)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Name = "Panel1"
        '
        'btnPrevious
        '
        resources.ApplyResources(Me.btnPrevious, "btnPrevious")
        Me.btnPrevious.ButtonStyle = TurningControls.TurningButtonStyle.LightHover
        Me.btnPrevious.ForeColor = System.Drawing.Color.White
        Me.btnPrevious.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnPrevious.Icon = TurningControls.TurningIcon.TurningIconEnum.arrow_left
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'btnNext
        '
        resources.ApplyResources(Me.btnNext, "btnNext")
        Me.btnNext.ButtonStyle = TurningControls.TurningButtonStyle.LightHover
        Me.btnNext.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnNext.Icon = TurningControls.TurningIcon.TurningIconEnum.arrow_right
        Me.btnNext.Name = "btnNext"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.ButtonStyle = TurningControls.TurningButtonStyle.LightHover
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnClose.Icon = TurningControls.TurningIcon.TurningIconEnum.close
        Me.btnClose.Name = "btnClose"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblDeviceID
        '
        resources.ApplyResources(Me.lblDeviceID, "lblDeviceID")
        Me.lblDeviceID.Name = "lblDeviceID"
        Me.lblDeviceID.TabStop = True
        '
        'cboAssignableParticipants
        '
        resources.ApplyResources(Me.cboAssignableParticipants, "cboAssignableParticipants")
        Me.cboAssignableParticipants.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAssignableParticipants.FormattingEnabled = True
        Me.cboAssignableParticipants.Name = "cboAssignableParticipants"
        '
        'btnAssign
        '
        resources.ApplyResources(Me.btnAssign, "btnAssign")
        Me.btnAssign.ButtonStyle = TurningControls.TurningButtonStyle.LightHover
        Me.btnAssign.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnAssign.Icon = TurningControls.TurningIcon.TurningIconEnum.close
        Me.btnAssign.Name = "btnAssign"
        Me.btnAssign.UseVisualStyleBackColor = True
        '
        'lblWarning
        '
        Me.lblWarning.AlertStyle = TurningControls.TurningAlertStyle.Warning
        Me.lblWarning.CustomBorderColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.lblWarning, "lblWarning")
        Me.lblWarning.Icon = TurningControls.TurningIcon.TurningIconEnum.close
        Me.lblWarning.Name = "lblWarning"
        '
        'frmUnassignedEntryInfo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnClose
        Me.Controls.Add(Me.btnAssign)
        Me.Controls.Add(Me.lblDeviceID)
        Me.Controls.Add(Me.cboAssignableParticipants)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblWarning)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUnassignedEntryInfo"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnPrevious As TurningControls.StandardButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnNext As TurningControls.StandardButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As TurningControls.StandardButton
    Friend WithEvents lblDeviceID As System.Windows.Forms.Label
    Friend WithEvents cboAssignableParticipants As System.Windows.Forms.ComboBox
    Friend WithEvents btnAssign As TurningControls.StandardButton
    Friend WithEvents lblWarning As TurningControls.AlertLabel

End Class
End Namespace
