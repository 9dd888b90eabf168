Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TTConnectionSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TTConnectionSettings))
        Me.chkForceChannelChange = New System.Windows.Forms.CheckBox
        Me.chkEnforcePList = New System.Windows.Forms.CheckBox
        Me.chkInvalidResponseNotifications = New System.Windows.Forms.CheckBox
        Me.lblChannels = New System.Windows.Forms.Label
        Me.cboChannel7 = New System.Windows.Forms.ComboBox
        Me.cboPPButton1 = New System.Windows.Forms.ComboBox
        Me.cboPPButton2 = New System.Windows.Forms.ComboBox
        Me.cboPPButton3 = New System.Windows.Forms.ComboBox
        Me.lblProgrammableButton1 = New System.Windows.Forms.Label
        Me.lblProgrammableButton2 = New System.Windows.Forms.Label
        Me.lblProgrammableButton3 = New System.Windows.Forms.Label
        Me.cboChannel5 = New System.Windows.Forms.ComboBox
        Me.lblCard7 = New System.Windows.Forms.Label
        Me.lblCard1 = New System.Windows.Forms.Label
        Me.lblCard8 = New System.Windows.Forms.Label
        Me.cboChannel10 = New System.Windows.Forms.ComboBox
        Me.lblCard5 = New System.Windows.Forms.Label
        Me.cboChannel4 = New System.Windows.Forms.ComboBox
        Me.lblCard2 = New System.Windows.Forms.Label
        Me.cboChannel3 = New System.Windows.Forms.ComboBox
        Me.lblCard3 = New System.Windows.Forms.Label
        Me.cboChannel6 = New System.Windows.Forms.ComboBox
        Me.lblCard9 = New System.Windows.Forms.Label
        Me.cboChannel1 = New System.Windows.Forms.ComboBox
        Me.lblCard10 = New System.Windows.Forms.Label
        Me.cboChannel9 = New System.Windows.Forms.ComboBox
        Me.lblCard6 = New System.Windows.Forms.Label
        Me.cboChannel8 = New System.Windows.Forms.ComboBox
        Me.lblCard4 = New System.Windows.Forms.Label
        Me.cboChannel2 = New System.Windows.Forms.ComboBox
        Me.pnlResponseCardChannels = New TTUI.TTDoubleBufferedPanel
        Me.pnlChannels = New TTUI.TTDoubleBufferedPanel
        Me.pnlReceivers = New TTUI.TTDoubleBufferedPanel
        Me.lblPresenterCardDeviceId = New System.Windows.Forms.Label
        Me.lblDeviceId = New System.Windows.Forms.Label
        Me.btnEditDeviceId = New TTUI.TTButton
        Me.gbxResponseDevices = New TTUI.TTGroupBox
        Me.btnTestPolling = New TTUI.TTButton
        Me.lblPollingConnections = New System.Windows.Forms.Label
        Me.gbxPresenterCard = New TTUI.TTGroupBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblPresenterWarePort = New System.Windows.Forms.Label
        Me.lblPresenterWareIP = New System.Windows.Forms.Label
        Me.txtPresenterWareIP = New System.Windows.Forms.TextBox
        Me.chkEnablePresenterWareSupport = New System.Windows.Forms.CheckBox
        Me.lblBonjourName = New System.Windows.Forms.Label
        Me.txtBonjourName = New System.Windows.Forms.TextBox
        Me.gbxPresenterWare = New TTUI.TTGroupBox
        Me.txtPresenterWarePort = New TTUI.TTNumericBox
        Me.lblPresenterWareConnection = New System.Windows.Forms.Label
        Me.btnConfirmPresenterWareConnection = New TTUI.TTButton
        Me.pnlResponseCardChannels.SuspendLayout()
        Me.pnlChannels.SuspendLayout()
        Me.pnlReceivers.SuspendLayout()
        Me.gbxResponseDevices.SuspendLayout()
        Me.gbxPresenterCard.SuspendLayout()
        Me.gbxPresenterWare.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkForceChannelChange
        '
        Me.chkForceChannelChange.AutoSize = True
        Me.chkForceChannelChange.Location = New System.Drawing.Point(28, 363)
        Me.chkForceChannelChange.Name = "chkForceChannelChange"
        Me.chkForceChannelChange.Size = New System.Drawing.Size(135, 17)
        Me.chkForceChannelChange.TabIndex = 2
        Me.chkForceChannelChange.Text = "Force Channel Change"
        Me.ToolTip1.SetToolTip(Me.chkForceChannelChange, "Determines whether TurningPoint will allow the receiver channel to be maintained" & _
                " once connected." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "When checked, TurningPoint will force the r" & _
                "eceiver to change to the first available channel slot.")
        Me.chkForceChannelChange.UseVisualStyleBackColor = True
        '
        'chkEnforcePList
        '
        Me.chkEnforcePList.AutoSize = True
        Me.chkEnforcePList.Location = New System.Drawing.Point(28, 391)
        Me.chkEnforcePList.Name = "chkEnforcePList"
        Me.chkEnforcePList.Size = New System.Drawing.Size(136, 17)
        Me.chkEnforcePList.TabIndex = 3
        Me.chkEnforcePList.Text = "Enforce Participant List"
        Me.ToolTip1.SetToolTip(Me.chkEnforcePList, resources.GetString("chkEnforcePList.ToolTip"))
        Me.chkEnforcePList.UseVisualStyleBackColor = True
        '
        'chkInvalidResponseNotifications
        '
        Me.chkInvalidResponseNotifications.AutoSize = True
        Me.chkInvalidResponseNotifications.Location = New System.Drawing.Point(28, 419)
        Me.chkInvalidResponseNotifications.Name = "chkInvalidResponseNotifications"
        Me.chkInvalidResponseNotifications.Size = New System.Drawing.Size(170, 17)
        Me.chkInvalidResponseNotifications.TabIndex = 4
        Me.chkInvalidResponseNotifications.Text = "Invalid Response Notifications"
        Me.ToolTip1.SetToolTip(Me.chkInvalidResponseNotifications, "When checked, the ResponseCard will notify the participant that an invalid respon" & _
                "se was chosen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "The invalid response notification does not apply to the " & _
                "ResponseCard IR.")
        Me.chkInvalidResponseNotifications.UseVisualStyleBackColor = True
        '
        'lblChannels
        '
        Me.lblChannels.AutoSize = True
        Me.lblChannels.Location = New System.Drawing.Point(13, 3)
        Me.lblChannels.Name = "lblChannels"
        Me.lblChannels.Size = New System.Drawing.Size(131, 13)
        Me.lblChannels.TabIndex = 1
        Me.lblChannels.Text = "Response Card Channels:"
        Me.ToolTip1.SetToolTip(Me.lblChannels, "Displays the Receiver ID and Channels of the receivers connected to computer. To " & _
                "change the channel on the receiver, select the channel number from the drop-down" & _
                " menu.")
        '
        'cboChannel7
        '
        Me.cboChannel7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChannel7.FormattingEnabled = True
        Me.cboChannel7.Location = New System.Drawing.Point(9, 181)
        Me.cboChannel7.Name = "cboChannel7"
        Me.cboChannel7.Size = New System.Drawing.Size(121, 21)
        Me.cboChannel7.TabIndex = 6
        '
        'cboPPButton1
        '
        Me.cboPPButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPPButton1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPPButton1.FormattingEnabled = True
        Me.cboPPButton1.Location = New System.Drawing.Point(163, 62)
        Me.cboPPButton1.Name = "cboPPButton1"
        Me.cboPPButton1.Size = New System.Drawing.Size(253, 21)
        Me.cboPPButton1.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.cboPPButton1, "Select an option from the drop-down menu for the first programmable button.")
        '
        'cboPPButton2
        '
        Me.cboPPButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPPButton2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPPButton2.FormattingEnabled = True
        Me.cboPPButton2.Location = New System.Drawing.Point(163, 97)
        Me.cboPPButton2.Name = "cboPPButton2"
        Me.cboPPButton2.Size = New System.Drawing.Size(253, 21)
        Me.cboPPButton2.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.cboPPButton2, "Select an option from the drop-down menu for the second programmable button.")
        '
        'cboPPButton3
        '
        Me.cboPPButton3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPPButton3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPPButton3.FormattingEnabled = True
        Me.cboPPButton3.Location = New System.Drawing.Point(163, 132)
        Me.cboPPButton3.Name = "cboPPButton3"
        Me.cboPPButton3.Size = New System.Drawing.Size(253, 21)
        Me.cboPPButton3.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.cboPPButton3, "Select an option from the drop-down menu for the third programmable button.")
        '
        'lblProgrammableButton1
        '
        Me.lblProgrammableButton1.AutoSize = True
        Me.lblProgrammableButton1.Location = New System.Drawing.Point(9, 67)
        Me.lblProgrammableButton1.Name = "lblProgrammableButton1"
        Me.lblProgrammableButton1.Size = New System.Drawing.Size(123, 13)
        Me.lblProgrammableButton1.TabIndex = 9
        Me.lblProgrammableButton1.Text = "Programmable Button 1:"
        Me.ToolTip1.SetToolTip(Me.lblProgrammableButton1, "Select an option from the drop-down menu for the first programmable button.")
        '
        'lblProgrammableButton2
        '
        Me.lblProgrammableButton2.AutoSize = True
        Me.lblProgrammableButton2.Location = New System.Drawing.Point(9, 101)
        Me.lblProgrammableButton2.Name = "lblProgrammableButton2"
        Me.lblProgrammableButton2.Size = New System.Drawing.Size(123, 13)
        Me.lblProgrammableButton2.TabIndex = 11
        Me.lblProgrammableButton2.Text = "Programmable Button 2:"
        Me.ToolTip1.SetToolTip(Me.lblProgrammableButton2, "Select an option from the drop-down menu for the second programmable button.")
        '
        'lblProgrammableButton3
        '
        Me.lblProgrammableButton3.AutoSize = True
        Me.lblProgrammableButton3.Location = New System.Drawing.Point(9, 136)
        Me.lblProgrammableButton3.Name = "lblProgrammableButton3"
        Me.lblProgrammableButton3.Size = New System.Drawing.Size(123, 13)
        Me.lblProgrammableButton3.TabIndex = 13
        Me.lblProgrammableButton3.Text = "Programmable Button 3:"
        Me.ToolTip1.SetToolTip(Me.lblProgrammableButton3, "Select an option from the drop-down menu for the third programmable button.")
        '
        'cboChannel5
        '
        Me.cboChannel5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChannel5.FormattingEnabled = True
        Me.cboChannel5.Location = New System.Drawing.Point(9, 123)
        Me.cboChannel5.Name = "cboChannel5"
        Me.cboChannel5.Size = New System.Drawing.Size(121, 21)
        Me.cboChannel5.TabIndex = 4
        '
        'lblCard7
        '
        Me.lblCard7.AutoSize = True
        Me.lblCard7.Location = New System.Drawing.Point(27, 180)
        Me.lblCard7.Name = "lblCard7"
        Me.lblCard7.Size = New System.Drawing.Size(55, 13)
        Me.lblCard7.TabIndex = 6
        Me.lblCard7.Text = "Unknown:"
        '
        'lblCard1
        '
        Me.lblCard1.AutoSize = True
        Me.lblCard1.Location = New System.Drawing.Point(27, 6)
        Me.lblCard1.Name = "lblCard1"
        Me.lblCard1.Size = New System.Drawing.Size(55, 13)
        Me.lblCard1.TabIndex = 0
        Me.lblCard1.Text = "Unknown:"
        '
        'lblCard8
        '
        Me.lblCard8.AutoSize = True
        Me.lblCard8.Location = New System.Drawing.Point(27, 209)
        Me.lblCard8.Name = "lblCard8"
        Me.lblCard8.Size = New System.Drawing.Size(55, 13)
        Me.lblCard8.TabIndex = 7
        Me.lblCard8.Text = "Unknown:"
        '
        'cboChannel10
        '
        Me.cboChannel10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChannel10.FormattingEnabled = True
        Me.cboChannel10.Location = New System.Drawing.Point(9, 267)
        Me.cboChannel10.Name = "cboChannel10"
        Me.cboChannel10.Size = New System.Drawing.Size(121, 21)
        Me.cboChannel10.TabIndex = 9
        '
        'lblCard5
        '
        Me.lblCard5.AutoSize = True
        Me.lblCard5.Location = New System.Drawing.Point(27, 119)
        Me.lblCard5.Name = "lblCard5"
        Me.lblCard5.Size = New System.Drawing.Size(55, 13)
        Me.lblCard5.TabIndex = 4
        Me.lblCard5.Text = "Unknown:"
        '
        'cboChannel4
        '
        Me.cboChannel4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChannel4.FormattingEnabled = True
        Me.cboChannel4.Location = New System.Drawing.Point(9, 94)
        Me.cboChannel4.Name = "cboChannel4"
        Me.cboChannel4.Size = New System.Drawing.Size(121, 21)
        Me.cboChannel4.TabIndex = 3
        '
        'lblCard2
        '
        Me.lblCard2.AutoSize = True
        Me.lblCard2.Location = New System.Drawing.Point(27, 33)
        Me.lblCard2.Name = "lblCard2"
        Me.lblCard2.Size = New System.Drawing.Size(55, 13)
        Me.lblCard2.TabIndex = 1
        Me.lblCard2.Text = "Unknown:"
        '
        'cboChannel3
        '
        Me.cboChannel3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChannel3.FormattingEnabled = True
        Me.cboChannel3.Location = New System.Drawing.Point(9, 65)
        Me.cboChannel3.Name = "cboChannel3"
        Me.cboChannel3.Size = New System.Drawing.Size(121, 21)
        Me.cboChannel3.TabIndex = 2
        '
        'lblCard3
        '
        Me.lblCard3.AutoSize = True
        Me.lblCard3.Location = New System.Drawing.Point(27, 61)
        Me.lblCard3.Name = "lblCard3"
        Me.lblCard3.Size = New System.Drawing.Size(55, 13)
        Me.lblCard3.TabIndex = 2
        Me.lblCard3.Text = "Unknown:"
        '
        'cboChannel6
        '
        Me.cboChannel6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChannel6.FormattingEnabled = True
        Me.cboChannel6.Location = New System.Drawing.Point(9, 152)
        Me.cboChannel6.Name = "cboChannel6"
        Me.cboChannel6.Size = New System.Drawing.Size(121, 21)
        Me.cboChannel6.TabIndex = 5
        '
        'lblCard9
        '
        Me.lblCard9.AutoSize = True
        Me.lblCard9.Location = New System.Drawing.Point(27, 237)
        Me.lblCard9.Name = "lblCard9"
        Me.lblCard9.Size = New System.Drawing.Size(55, 13)
        Me.lblCard9.TabIndex = 8
        Me.lblCard9.Text = "Unknown:"
        '
        'cboChannel1
        '
        Me.cboChannel1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChannel1.FormattingEnabled = True
        Me.cboChannel1.Location = New System.Drawing.Point(9, 8)
        Me.cboChannel1.Name = "cboChannel1"
        Me.cboChannel1.Size = New System.Drawing.Size(121, 21)
        Me.cboChannel1.TabIndex = 0
        '
        'lblCard10
        '
        Me.lblCard10.AutoSize = True
        Me.lblCard10.Location = New System.Drawing.Point(27, 266)
        Me.lblCard10.Name = "lblCard10"
        Me.lblCard10.Size = New System.Drawing.Size(55, 13)
        Me.lblCard10.TabIndex = 9
        Me.lblCard10.Text = "Unknown:"
        '
        'cboChannel9
        '
        Me.cboChannel9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChannel9.FormattingEnabled = True
        Me.cboChannel9.Location = New System.Drawing.Point(9, 238)
        Me.cboChannel9.Name = "cboChannel9"
        Me.cboChannel9.Size = New System.Drawing.Size(121, 21)
        Me.cboChannel9.TabIndex = 8
        '
        'lblCard6
        '
        Me.lblCard6.AutoSize = True
        Me.lblCard6.Location = New System.Drawing.Point(27, 149)
        Me.lblCard6.Name = "lblCard6"
        Me.lblCard6.Size = New System.Drawing.Size(55, 13)
        Me.lblCard6.TabIndex = 5
        Me.lblCard6.Text = "Unknown:"
        '
        'cboChannel8
        '
        Me.cboChannel8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChannel8.FormattingEnabled = True
        Me.cboChannel8.Location = New System.Drawing.Point(9, 209)
        Me.cboChannel8.Name = "cboChannel8"
        Me.cboChannel8.Size = New System.Drawing.Size(121, 21)
        Me.cboChannel8.TabIndex = 7
        '
        'lblCard4
        '
        Me.lblCard4.AutoSize = True
        Me.lblCard4.Location = New System.Drawing.Point(27, 90)
        Me.lblCard4.Name = "lblCard4"
        Me.lblCard4.Size = New System.Drawing.Size(55, 13)
        Me.lblCard4.TabIndex = 3
        Me.lblCard4.Text = "Unknown:"
        '
        'cboChannel2
        '
        Me.cboChannel2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChannel2.FormattingEnabled = True
        Me.cboChannel2.Location = New System.Drawing.Point(9, 36)
        Me.cboChannel2.Name = "cboChannel2"
        Me.cboChannel2.Size = New System.Drawing.Size(121, 21)
        Me.cboChannel2.TabIndex = 1
        '
        'pnlResponseCardChannels
        '
        Me.pnlResponseCardChannels.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlResponseCardChannels.BackColor = System.Drawing.Color.Transparent
        Me.pnlResponseCardChannels.Controls.Add(Me.pnlChannels)
        Me.pnlResponseCardChannels.Controls.Add(Me.pnlReceivers)
        Me.pnlResponseCardChannels.Controls.Add(Me.lblChannels)
        Me.pnlResponseCardChannels.Location = New System.Drawing.Point(12, 19)
        Me.pnlResponseCardChannels.Name = "pnlResponseCardChannels"
        Me.pnlResponseCardChannels.Size = New System.Drawing.Size(414, 312)
        Me.pnlResponseCardChannels.TabIndex = 1
        '
        'pnlChannels
        '
        Me.pnlChannels.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlChannels.Controls.Add(Me.cboChannel1)
        Me.pnlChannels.Controls.Add(Me.cboChannel2)
        Me.pnlChannels.Controls.Add(Me.cboChannel3)
        Me.pnlChannels.Controls.Add(Me.cboChannel4)
        Me.pnlChannels.Controls.Add(Me.cboChannel5)
        Me.pnlChannels.Controls.Add(Me.cboChannel6)
        Me.pnlChannels.Controls.Add(Me.cboChannel7)
        Me.pnlChannels.Controls.Add(Me.cboChannel8)
        Me.pnlChannels.Controls.Add(Me.cboChannel9)
        Me.pnlChannels.Controls.Add(Me.cboChannel10)
        Me.pnlChannels.Location = New System.Drawing.Point(265, 17)
        Me.pnlChannels.Name = "pnlChannels"
        Me.pnlChannels.Size = New System.Drawing.Size(139, 292)
        Me.pnlChannels.TabIndex = 0
        '
        'pnlReceivers
        '
        Me.pnlReceivers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlReceivers.Controls.Add(Me.lblCard1)
        Me.pnlReceivers.Controls.Add(Me.lblCard2)
        Me.pnlReceivers.Controls.Add(Me.lblCard3)
        Me.pnlReceivers.Controls.Add(Me.lblCard4)
        Me.pnlReceivers.Controls.Add(Me.lblCard5)
        Me.pnlReceivers.Controls.Add(Me.lblCard6)
        Me.pnlReceivers.Controls.Add(Me.lblCard7)
        Me.pnlReceivers.Controls.Add(Me.lblCard8)
        Me.pnlReceivers.Controls.Add(Me.lblCard9)
        Me.pnlReceivers.Controls.Add(Me.lblCard10)
        Me.pnlReceivers.Location = New System.Drawing.Point(23, 22)
        Me.pnlReceivers.Name = "pnlReceivers"
        Me.pnlReceivers.Size = New System.Drawing.Size(227, 284)
        Me.pnlReceivers.TabIndex = 2
        '
        'lblPresenterCardDeviceId
        '
        Me.lblPresenterCardDeviceId.AutoSize = True
        Me.lblPresenterCardDeviceId.Location = New System.Drawing.Point(9, 28)
        Me.lblPresenterCardDeviceId.Name = "lblPresenterCardDeviceId"
        Me.lblPresenterCardDeviceId.Size = New System.Drawing.Size(130, 13)
        Me.lblPresenterCardDeviceId.TabIndex = 6
        Me.lblPresenterCardDeviceId.Text = "PresenterCard Device ID:"
        Me.ToolTip1.SetToolTip(Me.lblPresenterCardDeviceId, "Click Change to open the PresenterCard pairing window. The PresenterCard must be " & _
                "paired to be compatible with TurningPoint.")
        '
        'lblDeviceId
        '
        Me.lblDeviceId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDeviceId.Location = New System.Drawing.Point(161, 28)
        Me.lblDeviceId.Name = "lblDeviceId"
        Me.lblDeviceId.Size = New System.Drawing.Size(164, 14)
        Me.lblDeviceId.TabIndex = 7
        Me.lblDeviceId.Text = "[None]"
        Me.ToolTip1.SetToolTip(Me.lblDeviceId, "Click Change to open the PresenterCard pairing window. The PresenterCard must be " & _
                "paired to be compatible with TurningPoint.")
        '
        'btnEditDeviceId
        '
        Me.btnEditDeviceId.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditDeviceId.AntiAlias = False
        Me.btnEditDeviceId.AsHyperlink = False
        Me.btnEditDeviceId.AutoAdjustImageColor = True
        Me.btnEditDeviceId.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnEditDeviceId.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEditDeviceId.ButtonAlpha = 255
        Me.btnEditDeviceId.ButtonText = "Change"
        Me.btnEditDeviceId.CornerRadius = 7
        Me.btnEditDeviceId.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnEditDeviceId.DisplayMenuArrow = TTUI.Common.MenuArrow.Hide
        Me.btnEditDeviceId.DrawBGColor = False
        Me.btnEditDeviceId.DropDownContextMenuStrip = Nothing
        Me.btnEditDeviceId.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditDeviceId.Highlight = True
        Me.btnEditDeviceId.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnEditDeviceId.Image = Nothing
        Me.btnEditDeviceId.Location = New System.Drawing.Point(330, 25)
        Me.btnEditDeviceId.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnEditDeviceId.Name = "btnEditDeviceId"
        Me.btnEditDeviceId.Selected = False
        Me.btnEditDeviceId.ShowFocus = True
        Me.btnEditDeviceId.Size = New System.Drawing.Size(86, 23)
        Me.btnEditDeviceId.TabIndex = 8
        Me.btnEditDeviceId.Toggleable = False
        Me.btnEditDeviceId.UseDarkStyle = False
        Me.btnEditDeviceId.UseTPStyle = True
        '
        'gbxResponseDevices
        '
        Me.gbxResponseDevices.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxResponseDevices.BackColor = System.Drawing.Color.Transparent
        Me.gbxResponseDevices.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxResponseDevices.BorderThickness = 1
        Me.gbxResponseDevices.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbxResponseDevices.Controls.Add(Me.btnTestPolling)
        Me.gbxResponseDevices.Controls.Add(Me.lblPollingConnections)
        Me.gbxResponseDevices.Controls.Add(Me.pnlResponseCardChannels)
        Me.gbxResponseDevices.Controls.Add(Me.chkForceChannelChange)
        Me.gbxResponseDevices.Controls.Add(Me.chkEnforcePList)
        Me.gbxResponseDevices.Controls.Add(Me.chkInvalidResponseNotifications)
        Me.gbxResponseDevices.CornerRadius = 12
        Me.gbxResponseDevices.DrawGradientBox = False
        Me.gbxResponseDevices.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxResponseDevices.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxResponseDevices.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxResponseDevices.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxResponseDevices.Location = New System.Drawing.Point(12, 8)
        Me.gbxResponseDevices.Name = "gbxResponseDevices"
        Me.gbxResponseDevices.Size = New System.Drawing.Size(442, 460)
        Me.gbxResponseDevices.TabIndex = 0
        Me.gbxResponseDevices.TabStop = False
        Me.gbxResponseDevices.Text = "Response Devices"
        Me.gbxResponseDevices.TextBackColor = System.Drawing.Color.White
        Me.gbxResponseDevices.TitleInBorder = False
        '
        'btnTestPolling
        '
        Me.btnTestPolling.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTestPolling.AntiAlias = False
        Me.btnTestPolling.AsHyperlink = False
        Me.btnTestPolling.AutoAdjustImageColor = True
        Me.btnTestPolling.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnTestPolling.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnTestPolling.ButtonAlpha = 255
        Me.btnTestPolling.ButtonText = "Test"
        Me.btnTestPolling.CornerRadius = 7
        Me.btnTestPolling.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnTestPolling.DisplayMenuArrow = TTUI.Common.MenuArrow.Hide
        Me.btnTestPolling.DrawBGColor = False
        Me.btnTestPolling.DropDownContextMenuStrip = Nothing
        Me.btnTestPolling.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTestPolling.Highlight = True
        Me.btnTestPolling.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnTestPolling.Image = Nothing
        Me.btnTestPolling.Location = New System.Drawing.Point(330, 334)
        Me.btnTestPolling.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnTestPolling.Name = "btnTestPolling"
        Me.btnTestPolling.Selected = False
        Me.btnTestPolling.ShowFocus = True
        Me.btnTestPolling.Size = New System.Drawing.Size(77, 23)
        Me.btnTestPolling.TabIndex = 9
        Me.btnTestPolling.Toggleable = False
        Me.btnTestPolling.UseDarkStyle = False
        Me.btnTestPolling.UseTPStyle = True
        '
        'lblPollingConnections
        '
        Me.lblPollingConnections.AutoSize = True
        Me.lblPollingConnections.Location = New System.Drawing.Point(28, 338)
        Me.lblPollingConnections.Name = "lblPollingConnections"
        Me.lblPollingConnections.Size = New System.Drawing.Size(106, 13)
        Me.lblPollingConnections.TabIndex = 5
        Me.lblPollingConnections.Text = "Polling Connections :"
        Me.ToolTip1.SetToolTip(Me.lblPollingConnections, "The polling test is used to ensure that each response device can communicate with" & _
                " TurningPoint.")
        '
        'gbxPresenterCard
        '
        Me.gbxPresenterCard.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxPresenterCard.BackColor = System.Drawing.Color.Transparent
        Me.gbxPresenterCard.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxPresenterCard.BorderThickness = 1
        Me.gbxPresenterCard.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbxPresenterCard.Controls.Add(Me.lblPresenterCardDeviceId)
        Me.gbxPresenterCard.Controls.Add(Me.cboPPButton1)
        Me.gbxPresenterCard.Controls.Add(Me.btnEditDeviceId)
        Me.gbxPresenterCard.Controls.Add(Me.cboPPButton2)
        Me.gbxPresenterCard.Controls.Add(Me.lblDeviceId)
        Me.gbxPresenterCard.Controls.Add(Me.cboPPButton3)
        Me.gbxPresenterCard.Controls.Add(Me.lblProgrammableButton1)
        Me.gbxPresenterCard.Controls.Add(Me.lblProgrammableButton3)
        Me.gbxPresenterCard.Controls.Add(Me.lblProgrammableButton2)
        Me.gbxPresenterCard.CornerRadius = 12
        Me.gbxPresenterCard.DrawGradientBox = False
        Me.gbxPresenterCard.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxPresenterCard.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxPresenterCard.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxPresenterCard.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxPresenterCard.Location = New System.Drawing.Point(12, 488)
        Me.gbxPresenterCard.Name = "gbxPresenterCard"
        Me.gbxPresenterCard.Size = New System.Drawing.Size(442, 177)
        Me.gbxPresenterCard.TabIndex = 1
        Me.gbxPresenterCard.TabStop = False
        Me.gbxPresenterCard.Text = "PresenterCard"
        Me.gbxPresenterCard.TextBackColor = System.Drawing.Color.White
        Me.gbxPresenterCard.TitleInBorder = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 1000
        Me.ToolTip1.ReshowDelay = 1000
        '
        'lblPresenterWarePort
        '
        Me.lblPresenterWarePort.AutoSize = True
        Me.lblPresenterWarePort.Location = New System.Drawing.Point(9, 137)
        Me.lblPresenterWarePort.Name = "lblPresenterWarePort"
        Me.lblPresenterWarePort.Size = New System.Drawing.Size(107, 13)
        Me.lblPresenterWarePort.TabIndex = 5
        Me.lblPresenterWarePort.Text = "PresenterWare Port:"
        Me.ToolTip1.SetToolTip(Me.lblPresenterWarePort, "If connecting to PresenterWare by IP and port, use this port to connect. Only por" & _
                "ts 1025-65535 are allowed." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Some ports may not be usable if restric" & _
                "ted or in use by other applications.")
        '
        'lblPresenterWareIP
        '
        Me.lblPresenterWareIP.AutoSize = True
        Me.lblPresenterWareIP.Location = New System.Drawing.Point(9, 102)
        Me.lblPresenterWareIP.Name = "lblPresenterWareIP"
        Me.lblPresenterWareIP.Size = New System.Drawing.Size(103, 13)
        Me.lblPresenterWareIP.TabIndex = 3
        Me.lblPresenterWareIP.Text = "Current IP Address:"
        Me.ToolTip1.SetToolTip(Me.lblPresenterWareIP, "Current IP Address may be needed to establish PresenterWare connection.")
        '
        'txtPresenterWareIP
        '
        Me.txtPresenterWareIP.Enabled = False
        Me.txtPresenterWareIP.Location = New System.Drawing.Point(164, 99)
        Me.txtPresenterWareIP.Name = "txtPresenterWareIP"
        Me.txtPresenterWareIP.Size = New System.Drawing.Size(252, 21)
        Me.txtPresenterWareIP.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtPresenterWareIP, "Current IP Address may be needed to establish PresenterWare connection.")
        '
        'chkEnablePresenterWareSupport
        '
        Me.chkEnablePresenterWareSupport.AutoSize = True
        Me.chkEnablePresenterWareSupport.Location = New System.Drawing.Point(12, 31)
        Me.chkEnablePresenterWareSupport.Name = "chkEnablePresenterWareSupport"
        Me.chkEnablePresenterWareSupport.Size = New System.Drawing.Size(175, 17)
        Me.chkEnablePresenterWareSupport.TabIndex = 0
        Me.chkEnablePresenterWareSupport.Text = "Enable PresenterWare Support"
        Me.ToolTip1.SetToolTip(Me.chkEnablePresenterWareSupport, "Check to allow PresenterWare to connect to TurningPoint.")
        Me.chkEnablePresenterWareSupport.UseVisualStyleBackColor = True
        '
        'lblBonjourName
        '
        Me.lblBonjourName.AutoSize = True
        Me.lblBonjourName.Location = New System.Drawing.Point(9, 172)
        Me.lblBonjourName.Name = "lblBonjourName"
        Me.lblBonjourName.Size = New System.Drawing.Size(129, 13)
        Me.lblBonjourName.TabIndex = 7
        Me.lblBonjourName.Text = "Bonjour Name (Optional):"
        Me.ToolTip1.SetToolTip(Me.lblBonjourName, "If Bonjour is installed, a connection to PresenterWare may be enabled using this " & _
                "name instead of an IP Address and port number.")
        '
        'txtBonjourName
        '
        Me.txtBonjourName.Location = New System.Drawing.Point(163, 169)
        Me.txtBonjourName.MaxLength = 63
        Me.txtBonjourName.Name = "txtBonjourName"
        Me.txtBonjourName.Size = New System.Drawing.Size(252, 21)
        Me.txtBonjourName.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtBonjourName, "If Bonjour is installed, a connection to PresenterWare may be enabled using this " & _
                "name instead of an IP Address and port number.")
        '
        'gbxPresenterWare
        '
        Me.gbxPresenterWare.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxPresenterWare.BackColor = System.Drawing.Color.Transparent
        Me.gbxPresenterWare.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxPresenterWare.BorderThickness = 1
        Me.gbxPresenterWare.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbxPresenterWare.Controls.Add(Me.txtPresenterWarePort)
        Me.gbxPresenterWare.Controls.Add(Me.lblPresenterWareConnection)
        Me.gbxPresenterWare.Controls.Add(Me.btnConfirmPresenterWareConnection)
        Me.gbxPresenterWare.Controls.Add(Me.txtBonjourName)
        Me.gbxPresenterWare.Controls.Add(Me.lblBonjourName)
        Me.gbxPresenterWare.Controls.Add(Me.lblPresenterWarePort)
        Me.gbxPresenterWare.Controls.Add(Me.lblPresenterWareIP)
        Me.gbxPresenterWare.Controls.Add(Me.txtPresenterWareIP)
        Me.gbxPresenterWare.Controls.Add(Me.chkEnablePresenterWareSupport)
        Me.gbxPresenterWare.CornerRadius = 12
        Me.gbxPresenterWare.DrawGradientBox = False
        Me.gbxPresenterWare.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxPresenterWare.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxPresenterWare.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxPresenterWare.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxPresenterWare.Location = New System.Drawing.Point(12, 691)
        Me.gbxPresenterWare.Name = "gbxPresenterWare"
        Me.gbxPresenterWare.Size = New System.Drawing.Size(442, 219)
        Me.gbxPresenterWare.TabIndex = 2
        Me.gbxPresenterWare.TabStop = False
        Me.gbxPresenterWare.Text = "PresenterWare"
        Me.gbxPresenterWare.TextBackColor = System.Drawing.Color.White
        Me.gbxPresenterWare.TitleInBorder = False
        '
        'txtPresenterWarePort
        '
        Me.txtPresenterWarePort.BlankAction = TTUI.TTNumericBox.RevertType.MinimumValue
        Me.txtPresenterWarePort.ForeColor = System.Drawing.Color.Black
        Me.txtPresenterWarePort.Location = New System.Drawing.Point(164, 134)
        Me.txtPresenterWarePort.Maximum = 65535
        Me.txtPresenterWarePort.MaxLength = 8
        Me.txtPresenterWarePort.Minimum = 1025
        Me.txtPresenterWarePort.Name = "txtPresenterWarePort"
        Me.txtPresenterWarePort.RemoveLeadingZeroes = True
        Me.txtPresenterWarePort.RevertOnBlank = True
        Me.txtPresenterWarePort.Size = New System.Drawing.Size(100, 21)
        Me.txtPresenterWarePort.TabIndex = 6
        Me.txtPresenterWarePort.UsePlaceHolder = True
        Me.txtPresenterWarePort.ValidateOnEnter = False
        '
        'lblPresenterWareConnection
        '
        Me.lblPresenterWareConnection.AutoSize = True
        Me.lblPresenterWareConnection.Location = New System.Drawing.Point(9, 65)
        Me.lblPresenterWareConnection.Name = "lblPresenterWareConnection"
        Me.lblPresenterWareConnection.Size = New System.Drawing.Size(141, 13)
        Me.lblPresenterWareConnection.TabIndex = 1
        Me.lblPresenterWareConnection.Text = "PresenterWare Connection:"
        Me.ToolTip1.SetToolTip(Me.lblPresenterWareConnection, "Confirm connection with TurningPoint.  Must be in PowerPoint or Anywhere Polling" & _
                " environments for connection to be established.")
        '
        'btnConfirmPresenterWareConnection
        '
        Me.btnConfirmPresenterWareConnection.AntiAlias = False
        Me.btnConfirmPresenterWareConnection.AsHyperlink = False
        Me.btnConfirmPresenterWareConnection.AutoAdjustImageColor = True
        Me.btnConfirmPresenterWareConnection.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnConfirmPresenterWareConnection.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnConfirmPresenterWareConnection.ButtonAlpha = 255
        Me.btnConfirmPresenterWareConnection.ButtonText = "Confirm"
        Me.btnConfirmPresenterWareConnection.CornerRadius = 7
        Me.btnConfirmPresenterWareConnection.DefaultImageColor = TTUI.Common.DefaultImageColor.Black
        Me.btnConfirmPresenterWareConnection.DisplayMenuArrow = TTUI.Common.MenuArrow.Hide
        Me.btnConfirmPresenterWareConnection.DrawBGColor = False
        Me.btnConfirmPresenterWareConnection.DropDownContextMenuStrip = Nothing
        Me.btnConfirmPresenterWareConnection.Enabled = False
        Me.btnConfirmPresenterWareConnection.Highlight = True
        Me.btnConfirmPresenterWareConnection.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnConfirmPresenterWareConnection.Image = Nothing
        Me.btnConfirmPresenterWareConnection.Location = New System.Drawing.Point(277, 59)
        Me.btnConfirmPresenterWareConnection.Name = "btnConfirmPresenterWareConnection"
        Me.btnConfirmPresenterWareConnection.Selected = False
        Me.btnConfirmPresenterWareConnection.ShowFocus = True
        Me.btnConfirmPresenterWareConnection.Size = New System.Drawing.Size(138, 23)
        Me.btnConfirmPresenterWareConnection.TabIndex = 2
        Me.btnConfirmPresenterWareConnection.Toggleable = False
        Me.btnConfirmPresenterWareConnection.ToolTip = "Confirm connection with TurningPoint.  Must be in PowerPoint or Anywhere Polling" & _
            " environments for connection to be established."
        Me.btnConfirmPresenterWareConnection.UseDarkStyle = False
        Me.btnConfirmPresenterWareConnection.UseTPStyle = True
        '
        'TTConnectionSettings
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.Controls.Add(Me.gbxPresenterWare)
        Me.Controls.Add(Me.gbxPresenterCard)
        Me.Controls.Add(Me.gbxResponseDevices)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "TTConnectionSettings"
        Me.Size = New System.Drawing.Size(468, 941)
        Me.pnlResponseCardChannels.ResumeLayout(False)
        Me.pnlResponseCardChannels.PerformLayout()
        Me.pnlChannels.ResumeLayout(False)
        Me.pnlReceivers.ResumeLayout(False)
        Me.pnlReceivers.PerformLayout()
        Me.gbxResponseDevices.ResumeLayout(False)
        Me.gbxResponseDevices.PerformLayout()
        Me.gbxPresenterCard.ResumeLayout(False)
        Me.gbxPresenterCard.PerformLayout()
        Me.gbxPresenterWare.ResumeLayout(False)
        Me.gbxPresenterWare.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkForceChannelChange As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnforcePList As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvalidResponseNotifications As System.Windows.Forms.CheckBox
    Friend WithEvents lblChannels As System.Windows.Forms.Label
    Friend WithEvents cboChannel7 As System.Windows.Forms.ComboBox
    Friend WithEvents cboPPButton1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboPPButton2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboPPButton3 As System.Windows.Forms.ComboBox
    Friend WithEvents lblProgrammableButton1 As System.Windows.Forms.Label
    Friend WithEvents lblProgrammableButton2 As System.Windows.Forms.Label
    Friend WithEvents lblProgrammableButton3 As System.Windows.Forms.Label
    Friend WithEvents cboChannel5 As System.Windows.Forms.ComboBox
    Friend WithEvents lblCard7 As System.Windows.Forms.Label
    Friend WithEvents lblCard1 As System.Windows.Forms.Label
    Friend WithEvents lblCard8 As System.Windows.Forms.Label
    Friend WithEvents cboChannel10 As System.Windows.Forms.ComboBox
    Friend WithEvents lblCard5 As System.Windows.Forms.Label
    Friend WithEvents cboChannel4 As System.Windows.Forms.ComboBox
    Friend WithEvents lblCard2 As System.Windows.Forms.Label
    Friend WithEvents cboChannel3 As System.Windows.Forms.ComboBox
    Friend WithEvents lblCard3 As System.Windows.Forms.Label
    Friend WithEvents cboChannel6 As System.Windows.Forms.ComboBox
    Friend WithEvents lblCard9 As System.Windows.Forms.Label
    Friend WithEvents cboChannel1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblCard10 As System.Windows.Forms.Label
    Friend WithEvents cboChannel9 As System.Windows.Forms.ComboBox
    Friend WithEvents lblCard6 As System.Windows.Forms.Label
    Friend WithEvents cboChannel8 As System.Windows.Forms.ComboBox
    Friend WithEvents lblCard4 As System.Windows.Forms.Label
    Friend WithEvents cboChannel2 As System.Windows.Forms.ComboBox
    Friend WithEvents pnlResponseCardChannels As TTUI.TTDoubleBufferedPanel
    Friend WithEvents lblPresenterCardDeviceId As System.Windows.Forms.Label
    Friend WithEvents lblDeviceId As System.Windows.Forms.Label
    Friend WithEvents btnEditDeviceId As TTUI.TTButton
    Friend WithEvents pnlChannels As TTUI.TTDoubleBufferedPanel
    Friend WithEvents pnlReceivers As TTUI.TTDoubleBufferedPanel
    Friend WithEvents gbxResponseDevices As TTUI.TTGroupBox
    Friend WithEvents gbxPresenterCard As TTUI.TTGroupBox
    Friend WithEvents btnTestPolling As TTUI.TTButton
    Friend WithEvents lblPollingConnections As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents gbxPresenterWare As TTUI.TTGroupBox
    Friend WithEvents chkEnablePresenterWareSupport As System.Windows.Forms.CheckBox
    Friend WithEvents txtPresenterWareIP As System.Windows.Forms.TextBox
    Friend WithEvents lblPresenterWareIP As System.Windows.Forms.Label
    Friend WithEvents lblPresenterWarePort As System.Windows.Forms.Label
    Friend WithEvents txtBonjourName As System.Windows.Forms.TextBox
    Friend WithEvents lblBonjourName As System.Windows.Forms.Label
    Friend WithEvents lblPresenterWareConnection As System.Windows.Forms.Label
    Friend WithEvents btnConfirmPresenterWareConnection As TTUI.TTButton
    Friend WithEvents txtPresenterWarePort As TTUI.TTNumericBox
End Class
End Namespace
