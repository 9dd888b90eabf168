Namespace ValraRo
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TTTKSettings))
        Me.lblParticipantLogin = New System.Windows.Forms.Label
        Me.cboParticipantLogin = New System.Windows.Forms.ComboBox
        Me.lblTestTimeLimit = New System.Windows.Forms.Label
        Me.cboTestTimeLimit = New System.Windows.Forms.ComboBox
        Me.lblHours = New System.Windows.Forms.Label
        Me.txtHours = New TTUI.TTNumericBox
        Me.txtMinutes = New TTUI.TTNumericBox
        Me.lblMinutes = New System.Windows.Forms.Label
        Me.lblCompletedTestMsg = New System.Windows.Forms.Label
        Me.cboCompletedTestMsg = New System.Windows.Forms.ComboBox
        Me.lblCustomTestMsg = New System.Windows.Forms.Label
        Me.txtCustomTestMsg = New System.Windows.Forms.TextBox
        Me.chkPromptBeforeDisplayingMsg = New System.Windows.Forms.CheckBox
        Me.chkShowLoginWindow = New System.Windows.Forms.CheckBox
        Me.gbxLogin = New TTUI.TTGroupBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbxLogin.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblParticipantLogin
        '
        Me.lblParticipantLogin.AutoSize = True
        Me.lblParticipantLogin.BackColor = System.Drawing.Color.Transparent
        Me.lblParticipantLogin.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParticipantLogin.Location = New System.Drawing.Point(12, 34)
        Me.lblParticipantLogin.Name = "lblParticipantLogin"
        Me.lblParticipantLogin.Size = New System.Drawing.Size(90, 13)
        Me.lblParticipantLogin.TabIndex = 0
        Me.lblParticipantLogin.Text = "Participant Login:"
        Me.ToolTip1.SetToolTip(Me.lblParticipantLogin, resources.GetString("lblParticipantLogin.ToolTip"))
        '
        'cboParticipantLogin
        '
        Me.cboParticipantLogin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParticipantLogin.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboParticipantLogin.FormattingEnabled = True
        Me.cboParticipantLogin.Location = New System.Drawing.Point(127, 31)
        Me.cboParticipantLogin.Name = "cboParticipantLogin"
        Me.cboParticipantLogin.Size = New System.Drawing.Size(276, 21)
        Me.cboParticipantLogin.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cboParticipantLogin, resources.GetString("cboParticipantLogin.ToolTip"))
        '
        'lblTestTimeLimit
        '
        Me.lblTestTimeLimit.AutoSize = True
        Me.lblTestTimeLimit.BackColor = System.Drawing.Color.Transparent
        Me.lblTestTimeLimit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTestTimeLimit.Location = New System.Drawing.Point(12, 71)
        Me.lblTestTimeLimit.Name = "lblTestTimeLimit"
        Me.lblTestTimeLimit.Size = New System.Drawing.Size(81, 13)
        Me.lblTestTimeLimit.TabIndex = 2
        Me.lblTestTimeLimit.Text = "Test Time Limit:"
        Me.ToolTip1.SetToolTip(Me.lblTestTimeLimit, resources.GetString("lblTestTimeLimit.ToolTip"))
        '
        'cboTestTimeLimit
        '
        Me.cboTestTimeLimit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTestTimeLimit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTestTimeLimit.FormattingEnabled = True
        Me.cboTestTimeLimit.Location = New System.Drawing.Point(127, 68)
        Me.cboTestTimeLimit.Name = "cboTestTimeLimit"
        Me.cboTestTimeLimit.Size = New System.Drawing.Size(276, 21)
        Me.cboTestTimeLimit.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cboTestTimeLimit, resources.GetString("cboTestTimeLimit.ToolTip"))
        '
        'lblHours
        '
        Me.lblHours.AutoSize = True
        Me.lblHours.BackColor = System.Drawing.Color.Transparent
        Me.lblHours.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHours.Location = New System.Drawing.Point(50, 108)
        Me.lblHours.Name = "lblHours"
        Me.lblHours.Size = New System.Drawing.Size(39, 13)
        Me.lblHours.TabIndex = 4
        Me.lblHours.Text = "Hours:"
        Me.ToolTip1.SetToolTip(Me.lblHours, "The hours for the length of the test.")
        '
        'txtHours
        '
        Me.txtHours.BlankAction = TTUI.TTNumericBox.RevertType.Number
        Me.txtHours.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHours.ForeColor = System.Drawing.Color.Gray
        Me.txtHours.Location = New System.Drawing.Point(108, 105)
        Me.txtHours.Maximum = 23
        Me.txtHours.Minimum = 0
        Me.txtHours.Name = "txtHours"
        Me.txtHours.RemoveLeadingZeroes = True
        Me.txtHours.Size = New System.Drawing.Size(57, 21)
        Me.txtHours.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtHours, "The hours for the length of the test.")
        Me.txtHours.UsePlaceHolder = True
        Me.txtHours.ValidateOnEnter = False
        '
        'txtMinutes
        '
        Me.txtMinutes.BlankAction = TTUI.TTNumericBox.RevertType.Number
        Me.txtMinutes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinutes.ForeColor = System.Drawing.Color.Gray
        Me.txtMinutes.Location = New System.Drawing.Point(254, 105)
        Me.txtMinutes.Maximum = 59
        Me.txtMinutes.Minimum = 0
        Me.txtMinutes.Name = "txtMinutes"
        Me.txtMinutes.RemoveLeadingZeroes = True
        Me.txtMinutes.Size = New System.Drawing.Size(57, 21)
        Me.txtMinutes.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtMinutes, "The minutes for the length of the test.")
        Me.txtMinutes.UsePlaceHolder = True
        Me.txtMinutes.ValidateOnEnter = False
        '
        'lblMinutes
        '
        Me.lblMinutes.AutoSize = True
        Me.lblMinutes.BackColor = System.Drawing.Color.Transparent
        Me.lblMinutes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinutes.Location = New System.Drawing.Point(195, 108)
        Me.lblMinutes.Name = "lblMinutes"
        Me.lblMinutes.Size = New System.Drawing.Size(48, 13)
        Me.lblMinutes.TabIndex = 6
        Me.lblMinutes.Text = "Minutes:"
        Me.ToolTip1.SetToolTip(Me.lblMinutes, "The minutes for the length of the test.")
        '
        'lblCompletedTestMsg
        '
        Me.lblCompletedTestMsg.AutoSize = True
        Me.lblCompletedTestMsg.BackColor = System.Drawing.Color.Transparent
        Me.lblCompletedTestMsg.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompletedTestMsg.Location = New System.Drawing.Point(12, 148)
        Me.lblCompletedTestMsg.Name = "lblCompletedTestMsg"
        Me.lblCompletedTestMsg.Size = New System.Drawing.Size(131, 13)
        Me.lblCompletedTestMsg.TabIndex = 8
        Me.lblCompletedTestMsg.Text = "Completed Test Message:"
        Me.ToolTip1.SetToolTip(Me.lblCompletedTestMsg, "A completed test message can be sent to the participants. Different grade options" & _
                " are available from the drop-down menu along with a Custom option.")
        '
        'cboCompletedTestMsg
        '
        Me.cboCompletedTestMsg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompletedTestMsg.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCompletedTestMsg.FormattingEnabled = True
        Me.cboCompletedTestMsg.Location = New System.Drawing.Point(180, 145)
        Me.cboCompletedTestMsg.Name = "cboCompletedTestMsg"
        Me.cboCompletedTestMsg.Size = New System.Drawing.Size(223, 21)
        Me.cboCompletedTestMsg.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.cboCompletedTestMsg, "A completed test message can be sent to the participants. Different grade options" & _
                " are available from the drop-down menu along with a Custom option.")
        '
        'lblCustomTestMsg
        '
        Me.lblCustomTestMsg.AutoSize = True
        Me.lblCustomTestMsg.BackColor = System.Drawing.Color.Transparent
        Me.lblCustomTestMsg.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomTestMsg.Location = New System.Drawing.Point(50, 187)
        Me.lblCustomTestMsg.Name = "lblCustomTestMsg"
        Me.lblCustomTestMsg.Size = New System.Drawing.Size(116, 13)
        Me.lblCustomTestMsg.TabIndex = 10
        Me.lblCustomTestMsg.Text = "Custom Test Message:"
        Me.ToolTip1.SetToolTip(Me.lblCustomTestMsg, "If Custom was selected as the completed test message, enter the text for the messa" & _
                "ge in the box provided.")
        '
        'txtCustomTestMsg
        '
        Me.txtCustomTestMsg.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustomTestMsg.Location = New System.Drawing.Point(180, 184)
        Me.txtCustomTestMsg.MaxLength = 24
        Me.txtCustomTestMsg.Name = "txtCustomTestMsg"
        Me.txtCustomTestMsg.Size = New System.Drawing.Size(223, 21)
        Me.txtCustomTestMsg.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.txtCustomTestMsg, "If Custom was selected as the completed test message, enter the text for the messa" & _
                "ge in the box provided.")
        '
        'chkPromptBeforeDisplayingMsg
        '
        Me.chkPromptBeforeDisplayingMsg.AutoSize = True
        Me.chkPromptBeforeDisplayingMsg.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPromptBeforeDisplayingMsg.Location = New System.Drawing.Point(53, 216)
        Me.chkPromptBeforeDisplayingMsg.Name = "chkPromptBeforeDisplayingMsg"
        Me.chkPromptBeforeDisplayingMsg.Size = New System.Drawing.Size(191, 17)
        Me.chkPromptBeforeDisplayingMsg.TabIndex = 12
        Me.chkPromptBeforeDisplayingMsg.Text = "Prompt Before Displaying Message"
        Me.ToolTip1.SetToolTip(Me.chkPromptBeforeDisplayingMsg, "Allows the participants to determine if the completed test message is displayed.")
        Me.chkPromptBeforeDisplayingMsg.UseVisualStyleBackColor = True
        '
        'chkShowLoginWindow
        '
        Me.chkShowLoginWindow.AutoSize = True
        Me.chkShowLoginWindow.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowLoginWindow.Location = New System.Drawing.Point(15, 249)
        Me.chkShowLoginWindow.Name = "chkShowLoginWindow"
        Me.chkShowLoginWindow.Size = New System.Drawing.Size(121, 17)
        Me.chkShowLoginWindow.TabIndex = 13
        Me.chkShowLoginWindow.Text = "Show Login Window"
        Me.ToolTip1.SetToolTip(Me.chkShowLoginWindow, "Displays the Login window when Accept Logins is clicked, otherwise the Participant" & _
                " Login, Test Time Limit, and Completed Test Message preferences will be observed" & _
                ".")
        Me.chkShowLoginWindow.UseVisualStyleBackColor = True
        '
        'gbxLogin
        '
        Me.gbxLogin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxLogin.BackColor = System.Drawing.Color.Transparent
        Me.gbxLogin.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxLogin.BorderThickness = 1
        Me.gbxLogin.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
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
        Me.gbxLogin.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxLogin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxLogin.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxLogin.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxLogin.Location = New System.Drawing.Point(12, 8)
        Me.gbxLogin.Name = "gbxLogin"
        Me.gbxLogin.Size = New System.Drawing.Size(422, 283)
        Me.gbxLogin.TabIndex = 0
        Me.gbxLogin.TabStop = False
        Me.gbxLogin.Text = "Login"
        Me.gbxLogin.TextBackColor = System.Drawing.Color.White
        Me.gbxLogin.TitleInBorder = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 1000
        Me.ToolTip1.ReshowDelay = 1000
        '
        'TTTKSettings
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.Controls.Add(Me.gbxLogin)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "TTTKSettings"
        Me.Size = New System.Drawing.Size(450, 312)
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

End Class
End Namespace
