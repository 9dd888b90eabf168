Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PresenterCardPair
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PresenterCardPair))
        Me.lblPresCardPairTitle = New System.Windows.Forms.Label()
        Me.lblPresCardPairCurChanDesc = New System.Windows.Forms.Label()
        Me.lblPresCardPairCurChanValue = New System.Windows.Forms.Label()
        Me.lblPresCardPairDeviceIdDesc = New System.Windows.Forms.Label()
        Me.lblPresCardPairDeviceId = New System.Windows.Forms.Label()
        Me.btnClearPairedDevice = New TurningControls.StandardButton()
        Me.btnPresPairCancel = New TurningControls.StandardButton()
        Me.btnPresPair = New TurningControls.StandardButton()
        Me.SuspendLayout()
        '
        'lblPresCardPairTitle
        '
        resources.ApplyResources(Me.lblPresCardPairTitle, "lblPresCardPairTitle")
        Me.lblPresCardPairTitle.Name = "lblPresCardPairTitle"
        '
        'lblPresCardPairCurChanDesc
        '
        resources.ApplyResources(Me.lblPresCardPairCurChanDesc, "lblPresCardPairCurChanDesc")
        Me.lblPresCardPairCurChanDesc.Name = "lblPresCardPairCurChanDesc"
        '
        'lblPresCardPairCurChanValue
        '
        resources.ApplyResources(Me.lblPresCardPairCurChanValue, "lblPresCardPairCurChanValue")
        Me.lblPresCardPairCurChanValue.Name = "lblPresCardPairCurChanValue"
        '
        'lblPresCardPairDeviceIdDesc
        '
        resources.ApplyResources(Me.lblPresCardPairDeviceIdDesc, "lblPresCardPairDeviceIdDesc")
        Me.lblPresCardPairDeviceIdDesc.Name = "lblPresCardPairDeviceIdDesc"
        '
        'lblPresCardPairDeviceId
        '
        resources.ApplyResources(Me.lblPresCardPairDeviceId, "lblPresCardPairDeviceId")
        Me.lblPresCardPairDeviceId.Name = "lblPresCardPairDeviceId"
        '
        'btnClearPairedDevice
        '
        resources.ApplyResources(Me.btnClearPairedDevice, "btnClearPairedDevice")
        Me.btnClearPairedDevice.ButtonStyle = TurningControls.TurningButtonStyle.Secondary
        Me.btnClearPairedDevice.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnClearPairedDevice.Icon = TurningControls.TurningIcon.TurningIconEnum.None
        Me.btnClearPairedDevice.Name = "btnClearPairedDevice"
        Me.btnClearPairedDevice.UseVisualStyleBackColor = True
        '
        'btnPresPairCancel
        '
        resources.ApplyResources(Me.btnPresPairCancel, "btnPresPairCancel")
        Me.btnPresPairCancel.ButtonStyle = TurningControls.TurningButtonStyle.Secondary
        Me.btnPresPairCancel.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnPresPairCancel.Icon = TurningControls.TurningIcon.TurningIconEnum.None
        Me.btnPresPairCancel.Name = "btnPresPairCancel"
        Me.btnPresPairCancel.UseVisualStyleBackColor = True
        '
        'btnPresPair
        '
        resources.ApplyResources(Me.btnPresPair, "btnPresPair")
        Me.btnPresPair.ButtonStyle = TurningControls.TurningButtonStyle.Secondary
        Me.btnPresPair.HoverColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.btnPresPair.Icon = TurningControls.TurningIcon.TurningIconEnum.None
        Me.btnPresPair.Name = "btnPresPair"
        Me.btnPresPair.UseVisualStyleBackColor = True
        '
        'PresenterCardPair
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.btnPresPair)
        Me.Controls.Add(Me.btnPresPairCancel)
        Me.Controls.Add(Me.btnClearPairedDevice)
        Me.Controls.Add(Me.lblPresCardPairDeviceId)
        Me.Controls.Add(Me.lblPresCardPairCurChanValue)
        Me.Controls.Add(Me.lblPresCardPairDeviceIdDesc)
        Me.Controls.Add(Me.lblPresCardPairCurChanDesc)
        Me.Controls.Add(Me.lblPresCardPairTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PresenterCardPair"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblPresCardPairTitle As System.Windows.Forms.Label
    Friend WithEvents lblPresCardPairCurChanDesc As System.Windows.Forms.Label
    Friend WithEvents lblPresCardPairCurChanValue As System.Windows.Forms.Label
    Friend WithEvents lblPresCardPairDeviceIdDesc As System.Windows.Forms.Label
    Friend WithEvents lblPresCardPairDeviceId As System.Windows.Forms.Label
    Friend WithEvents btnClearPairedDevice As TurningControls.StandardButton
    Friend WithEvents btnPresPairCancel As TurningControls.StandardButton
    Friend WithEvents btnPresPair As TurningControls.StandardButton
End Class
End Namespace
