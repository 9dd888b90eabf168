<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTimer
    Inherits TPForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTimer))
        Me.pnlMain = New TorleVia.TPPanel
        Me.btnCancel = New TTUI.TTButton
        Me.btnSet = New TTUI.TTButton
        Me.gbSetTimer = New TTUI.TTGroupBox
        Me.rdoDuration = New System.Windows.Forms.RadioButton
        Me.rdoNoTimer = New System.Windows.Forms.RadioButton
        Me.txtHours = New TTUI.TTNumericBox
        Me.txtMinutes = New TTUI.TTNumericBox
        Me.rdoEndTime = New System.Windows.Forms.RadioButton
        Me.lblHours = New TTUI.TTLabel
        Me.dtTime = New System.Windows.Forms.DateTimePicker
        Me.lblMinutes = New TTUI.TTLabel
        Me.pnlMain.SuspendLayout()
        Me.gbSetTimer.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        resources.ApplyResources(Me.pnlMain, "pnlMain")
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.btnCancel)
        Me.pnlMain.Controls.Add(Me.btnSet)
        Me.pnlMain.Controls.Add(Me.gbSetTimer)
        Me.pnlMain.CornerRadius = 30
        Me.pnlMain.DarkGradientColor = System.Drawing.Color.White
        Me.pnlMain.DrawGlossGradient = False
        Me.pnlMain.DrawPill = False
        Me.pnlMain.FillArea = False
        Me.pnlMain.FillRectangle = True
        Me.pnlMain.FillSolidPill = True
        Me.pnlMain.LightGradientColor = System.Drawing.Color.White
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.PillFillColor = System.Drawing.Color.White
        Me.pnlMain.PillHeight = 211
        Me.pnlMain.PillInset_Top = 0
        Me.pnlMain.PillText = Nothing
        Me.pnlMain.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.AntiAlias = False
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnCancel.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.Highlight = True
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = False
        Me.btnCancel.ShowFocus = True
        Me.btnCancel.Toggleable = False
        Me.btnCancel.UseDarkStyle = False
        Me.btnCancel.UseTPStyle = True
        '
        'btnSet
        '
        resources.ApplyResources(Me.btnSet, "btnSet")
        Me.btnSet.AntiAlias = False
        Me.btnSet.AsHyperlink = False
        Me.btnSet.AutoAdjustImageColor = True
        Me.btnSet.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnSet.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSet.ButtonAlpha = 255
        Me.btnSet.CornerRadius = 7
        Me.btnSet.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnSet.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnSet.DrawBGColor = False
        Me.btnSet.DropDownContextMenuStrip = Nothing
        Me.btnSet.Highlight = True
        Me.btnSet.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnSet.Image = Nothing
        Me.btnSet.Name = "btnSet"
        Me.btnSet.Selected = False
        Me.btnSet.ShowFocus = True
        Me.btnSet.Toggleable = False
        Me.btnSet.UseDarkStyle = False
        Me.btnSet.UseTPStyle = True
        '
        'gbSetTimer
        '
        resources.ApplyResources(Me.gbSetTimer, "gbSetTimer")
        Me.gbSetTimer.BackColor = System.Drawing.Color.Transparent
        Me.gbSetTimer.BorderColor = System.Drawing.Color.Black
        Me.gbSetTimer.BorderThickness = 1
        Me.gbSetTimer.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbSetTimer.Controls.Add(Me.rdoDuration)
        Me.gbSetTimer.Controls.Add(Me.rdoNoTimer)
        Me.gbSetTimer.Controls.Add(Me.txtHours)
        Me.gbSetTimer.Controls.Add(Me.txtMinutes)
        Me.gbSetTimer.Controls.Add(Me.rdoEndTime)
        Me.gbSetTimer.Controls.Add(Me.lblHours)
        Me.gbSetTimer.Controls.Add(Me.dtTime)
        Me.gbSetTimer.Controls.Add(Me.lblMinutes)
        Me.gbSetTimer.CornerRadius = 12
        Me.gbSetTimer.DrawGradientBox = False
        Me.gbSetTimer.GradientColor1 = System.Drawing.Color.Empty
        Me.gbSetTimer.GradientColor2 = System.Drawing.Color.Empty
        Me.gbSetTimer.Name = "gbSetTimer"
        Me.gbSetTimer.TabStop = False
        Me.gbSetTimer.TextBackColor = System.Drawing.Color.White
        Me.gbSetTimer.TitleInBorder = False
        '
        'rdoDuration
        '
        resources.ApplyResources(Me.rdoDuration, "rdoDuration")
        Me.rdoDuration.BackColor = System.Drawing.Color.Transparent
        Me.rdoDuration.ImageKey = Nothing
        Me.rdoDuration.Name = "rdoDuration"
        Me.rdoDuration.TabStop = True
        Me.rdoDuration.UseVisualStyleBackColor = False
        '
        'rdoNoTimer
        '
        resources.ApplyResources(Me.rdoNoTimer, "rdoNoTimer")
        Me.rdoNoTimer.BackColor = System.Drawing.Color.Transparent
        Me.rdoNoTimer.ImageKey = Nothing
        Me.rdoNoTimer.Name = "rdoNoTimer"
        Me.rdoNoTimer.TabStop = True
        Me.rdoNoTimer.UseVisualStyleBackColor = False
        '
        'txtHours
        '
        resources.ApplyResources(Me.txtHours, "txtHours")
        Me.txtHours.BlankAction = TTUI.TTNumericBox.RevertType.None
        Me.txtHours.Maximum = 23
        Me.txtHours.Minimum = 0
        Me.txtHours.Name = "txtHours"
        Me.txtHours.RemoveLeadingZeroes = True
        Me.txtHours.ShortcutsEnabled = False
        Me.txtHours.UsePlaceHolder = True
        Me.txtHours.ValidateOnEnter = False
        '
        'txtMinutes
        '
        resources.ApplyResources(Me.txtMinutes, "txtMinutes")
        Me.txtMinutes.BlankAction = TTUI.TTNumericBox.RevertType.None
        Me.txtMinutes.Maximum = 59
        Me.txtMinutes.Minimum = 0
        Me.txtMinutes.Name = "txtMinutes"
        Me.txtMinutes.RemoveLeadingZeroes = True
        Me.txtMinutes.ShortcutsEnabled = False
        Me.txtMinutes.UsePlaceHolder = True
        Me.txtMinutes.ValidateOnEnter = False
        '
        'rdoEndTime
        '
        resources.ApplyResources(Me.rdoEndTime, "rdoEndTime")
        Me.rdoEndTime.BackColor = System.Drawing.Color.Transparent
        Me.rdoEndTime.ImageKey = Nothing
        Me.rdoEndTime.Name = "rdoEndTime"
        Me.rdoEndTime.TabStop = True
        Me.rdoEndTime.UseVisualStyleBackColor = False
        '
        'lblHours
        '
        resources.ApplyResources(Me.lblHours, "lblHours")
        Me.lblHours.BackColor = System.Drawing.Color.Transparent
        Me.lblHours.ForeColor = System.Drawing.Color.Black
        Me.lblHours.ImageKey = Nothing
        Me.lblHours.Name = "lblHours"
        '
        'dtTime
        '
        resources.ApplyResources(Me.dtTime, "dtTime")
        Me.dtTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtTime.Name = "dtTime"
        Me.dtTime.ShowUpDown = True
        '
        'lblMinutes
        '
        resources.ApplyResources(Me.lblMinutes, "lblMinutes")
        Me.lblMinutes.BackColor = System.Drawing.Color.Transparent
        Me.lblMinutes.ForeColor = System.Drawing.Color.Black
        Me.lblMinutes.ImageKey = Nothing
        Me.lblMinutes.Name = "lblMinutes"
        '
        'frmTimer
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.Controls.Add(Me.pnlMain)
        Me.DrawGlossGradient = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.InvertDrawGradientFill = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTimer"
        Me.ShowInTaskbar = False
        Me.pnlMain.ResumeLayout(False)
        Me.gbSetTimer.ResumeLayout(False)
        Me.gbSetTimer.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As TorleVia.TPPanel
    Friend WithEvents rdoEndTime As System.Windows.Forms.RadioButton
    Friend WithEvents dtTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblMinutes As TTUI.TTLabel
    Friend WithEvents lblHours As TTUI.TTLabel
    Friend WithEvents txtMinutes As TTUI.TTNumericBox
    Friend WithEvents txtHours As TTUI.TTNumericBox
    Friend WithEvents gbSetTimer As TTUI.TTGroupBox
    Friend WithEvents rdoDuration As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNoTimer As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnSet As TTUI.TTButton
End Class
