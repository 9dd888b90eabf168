Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TTTKSettings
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TTTKSettings))
        Me.lblParticipantLogin = New System.Windows.Forms.Label()
        Me.cboParticipantLogin = New System.Windows.Forms.ComboBox()
        Me.lblTestTimeLimit = New System.Windows.Forms.Label()
        Me.cboTestTimeLimit = New System.Windows.Forms.ComboBox()
        Me.lblHours = New System.Windows.Forms.Label()
        Me.txtHours = New TTUI.TTNumericBox()
        Me.txtMinutes = New TTUI.TTNumericBox()
        Me.lblMinutes = New System.Windows.Forms.Label()
        Me.lblCompletedTestMsg = New System.Windows.Forms.Label()
        Me.cboCompletedTestMsg = New System.Windows.Forms.ComboBox()
        Me.lblCustomTestMsg = New System.Windows.Forms.Label()
        Me.txtCustomTestMsg = New System.Windows.Forms.TextBox()
        Me.chkPromptBeforeDisplayingMsg = New System.Windows.Forms.CheckBox()
        Me.chkShowLoginWindow = New System.Windows.Forms.CheckBox()
        Me.gbxLogin = New TTUI.TTGroupBox()
        Me.lblDuration = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbxLogin.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblParticipantLogin
        '
        resources.ApplyResources(Me.lblParticipantLogin, "lblParticipantLogin")
        Me.lblParticipantLogin.BackColor = System.Drawing.Color.Transparent
        Me.lblParticipantLogin.Name = "lblParticipantLogin"
        Me.ToolTip1.SetToolTip(Me.lblParticipantLogin, resources.GetString("lblParticipantLogin.ToolTip"))
        '
        'cboParticipantLogin
        '
        resources.ApplyResources(Me.cboParticipantLogin, "cboParticipantLogin")
        Me.cboParticipantLogin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParticipantLogin.FormattingEnabled = True
        Me.cboParticipantLogin.Name = "cboParticipantLogin"
        Me.ToolTip1.SetToolTip(Me.cboParticipantLogin, resources.GetString("cboParticipantLogin.ToolTip"))
        '
        'lblTestTimeLimit
        '
        resources.ApplyResources(Me.lblTestTimeLimit, "lblTestTimeLimit")
        Me.lblTestTimeLimit.BackColor = System.Drawing.Color.Transparent
        Me.lblTestTimeLimit.Name = "lblTestTimeLimit"
        Me.ToolTip1.SetToolTip(Me.lblTestTimeLimit, resources.GetString("lblTestTimeLimit.ToolTip"))
        '
        'cboTestTimeLimit
        '
        resources.ApplyResources(Me.cboTestTimeLimit, "cboTestTimeLimit")
        Me.cboTestTimeLimit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTestTimeLimit.FormattingEnabled = True
        Me.cboTestTimeLimit.Name = "cboTestTimeLimit"
        Me.ToolTip1.SetToolTip(Me.cboTestTimeLimit, resources.GetString("cboTestTimeLimit.ToolTip"))
        '
        'lblHours
        '
        resources.ApplyResources(Me.lblHours, "lblHours")
        Me.lblHours.BackColor = System.Drawing.Color.Transparent
        Me.lblHours.Name = "lblHours"
        Me.ToolTip1.SetToolTip(Me.lblHours, resources.GetString("lblHours.ToolTip"))
        '
        'txtHours
        '
        resources.ApplyResources(Me.txtHours, "txtHours")
        Me.txtHours.ForeColor = System.Drawing.Color.Gray
        Me.txtHours.Maximum = 23.0R
        Me.txtHours.Minimum = 0R
        Me.txtHours.Name = "txtHours"
        Me.txtHours.RemoveLeadingZeroes = True
        Me.ToolTip1.SetToolTip(Me.txtHours, resources.GetString("txtHours.ToolTip"))
        Me.txtHours.UsePlaceHolder = True
        Me.txtHours.ValidateOnEnter = False
        '
        'txtMinutes
        '
        resources.ApplyResources(Me.txtMinutes, "txtMinutes")
        Me.txtMinutes.ForeColor = System.Drawing.Color.Gray
        Me.txtMinutes.Maximum = 59.0R
        Me.txtMinutes.Minimum = 0R
        Me.txtMinutes.Name = "txtMinutes"
        Me.txtMinutes.RemoveLeadingZeroes = True
        Me.ToolTip1.SetToolTip(Me.txtMinutes, resources.GetString("txtMinutes.ToolTip"))
        Me.txtMinutes.UsePlaceHolder = True
        Me.txtMinutes.ValidateOnEnter = False
        '
        'lblMinutes
        '
        resources.ApplyResources(Me.lblMinutes, "lblMinutes")
        Me.lblMinutes.BackColor = System.Drawing.Color.Transparent
        Me.lblMinutes.Name = "lblMinutes"
        Me.ToolTip1.SetToolTip(Me.lblMinutes, resources.GetString("lblMinutes.ToolTip"))
        '
        'lblCompletedTestMsg
        '
        resources.ApplyResources(Me.lblCompletedTestMsg, "lblCompletedTestMsg")
        Me.lblCompletedTestMsg.BackColor = System.Drawing.Color.Transparent
        Me.lblCompletedTestMsg.Name = "lblCompletedTestMsg"
        Me.ToolTip1.SetToolTip(Me.lblCompletedTestMsg, resources.GetString("lblCompletedTestMsg.ToolTip"))
        '
        'cboCompletedTestMsg
        '
        resources.ApplyResources(Me.cboCompletedTestMsg, "cboCompletedTestMsg")
        Me.cboCompletedTestMsg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompletedTestMsg.FormattingEnabled = True
        Me.cboCompletedTestMsg.Name = "cboCompletedTestMsg"
        Me.ToolTip1.SetToolTip(Me.cboCompletedTestMsg, resources.GetString("cboCompletedTestMsg.ToolTip"))
        '
        'lblCustomTestMsg
        '
        resources.ApplyResources(Me.lblCustomTestMsg, "lblCustomTestMsg")
        Me.lblCustomTestMsg.BackColor = System.Drawing.Color.Transparent
        Me.lblCustomTestMsg.Name = "lblCustomTestMsg"
        Me.ToolTip1.SetToolTip(Me.lblCustomTestMsg, resources.GetString("lblCustomTestMsg.ToolTip"))
        '
        'txtCustomTestMsg
        '
        resources.ApplyResources(Me.txtCustomTestMsg, "txtCustomTestMsg")
        Me.txtCustomTestMsg.Name = "txtCustomTestMsg"
        Me.ToolTip1.SetToolTip(Me.txtCustomTestMsg, resources.GetString("txtCustomTestMsg.ToolTip"))
        '
        'chkPromptBeforeDisplayingMsg
        '
        resources.ApplyResources(Me.chkPromptBeforeDisplayingMsg, "chkPromptBeforeDisplayingMsg")
        Me.chkPromptBeforeDisplayingMsg.Name = "chkPromptBeforeDisplayingMsg"
        Me.ToolTip1.SetToolTip(Me.chkPromptBeforeDisplayingMsg, resources.GetString("chkPromptBeforeDisplayingMsg.ToolTip"))
        Me.chkPromptBeforeDisplayingMsg.UseVisualStyleBackColor = True
        '
        'chkShowLoginWindow
        '
        resources.ApplyResources(Me.chkShowLoginWindow, "chkShowLoginWindow")
        Me.chkShowLoginWindow.Name = "chkShowLoginWindow"
        Me.ToolTip1.SetToolTip(Me.chkShowLoginWindow, resources.GetString("chkShowLoginWindow.ToolTip"))
        Me.chkShowLoginWindow.UseVisualStyleBackColor = True
        '
        'gbxLogin
        '
        resources.ApplyResources(Me.gbxLogin, "gbxLogin")
        Me.gbxLogin.BackColor = System.Drawing.Color.Transparent
        Me.gbxLogin.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxLogin.BorderThickness = 1
        Me.gbxLogin.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbxLogin.Controls.Add(Me.lblDuration)
        Me.gbxLogin.Controls.Add(Me.cboParticipantLogin)
        Me.gbxLogin.Controls.Add(Me.chkShowLoginWindow)
        Me.gbxLogin.Controls.Add(Me.lblParticipantLogin)
        Me.gbxLogin.Controls.Add(Me.chkPromptBeforeDisplayingMsg)
        Me.gbxLogin.Controls.Add(Me.cboTestTimeLimit)
        Me.gbxLogin.Controls.Add(Me.txtCustomTestMsg)
        Me.gbxLogin.Controls.Add(Me.lblTestTimeLimit)
        Me.gbxLogin.Controls.Add(Me.lblCustomTestMsg)
        Me.gbxLogin.Controls.Add(Me.lblHours)
        Me.gbxLogin.Controls.Add(Me.lblCompletedTestMsg)
        Me.gbxLogin.Controls.Add(Me.txtHours)
        Me.gbxLogin.Controls.Add(Me.cboCompletedTestMsg)
        Me.gbxLogin.Controls.Add(Me.lblMinutes)
        Me.gbxLogin.Controls.Add(Me.txtMinutes)
        Me.gbxLogin.CornerRadius = 12
        Me.gbxLogin.DrawGradientBox = False
        Me.gbxLogin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxLogin.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxLogin.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxLogin.Name = "gbxLogin"
        Me.gbxLogin.TabStop = False
        Me.gbxLogin.TextBackColor = System.Drawing.Color.White
        Me.gbxLogin.TitleInBorder = False
        '
        'lblDuration
        '
        resources.ApplyResources(Me.lblDuration, "lblDuration")
        Me.lblDuration.BackColor = System.Drawing.Color.Transparent
        Me.lblDuration.Name = "lblDuration"
        Me.ToolTip1.SetToolTip(Me.lblDuration, resources.GetString("lblDuration.ToolTip"))
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 1000
        Me.ToolTip1.ReshowDelay = 1000
        '
        'TTTKSettings
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.gbxLogin)
        Me.Name = "TTTKSettings"
        Me.gbxLogin.ResumeLayout(False)
        Me.gbxLogin.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblParticipantLogin As System.Windows.Forms.Label
    Friend WithEvents cboParticipantLogin As System.Windows.Forms.ComboBox
    Friend WithEvents lblTestTimeLimit As System.Windows.Forms.Label
    Friend WithEvents cboTestTimeLimit As System.Windows.Forms.ComboBox
    Friend WithEvents lblHours As System.Windows.Forms.Label
    Friend WithEvents txtHours As TTUI.TTNumericBox
    Friend WithEvents txtMinutes As TTUI.TTNumericBox
    Friend WithEvents lblMinutes As System.Windows.Forms.Label
    Friend WithEvents lblCompletedTestMsg As System.Windows.Forms.Label
    Friend WithEvents cboCompletedTestMsg As System.Windows.Forms.ComboBox
    Friend WithEvents lblCustomTestMsg As System.Windows.Forms.Label
    Friend WithEvents txtCustomTestMsg As System.Windows.Forms.TextBox
    Friend WithEvents chkPromptBeforeDisplayingMsg As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowLoginWindow As System.Windows.Forms.CheckBox
    Friend WithEvents gbxLogin As TTUI.TTGroupBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblDuration As System.Windows.Forms.Label
End Class
End Namespace
