' Captures one keyboard shortcut in a modal dialog. ProcessCmdKey intercepts each key press,
' mirrors its modifier bits into the three check boxes and writes the base key name into the
' middle label. The constructor seeds those controls and records the starting combination.
' btnOK_Click rebuilds a shortcut from the controls, rejects invalid or already-used combinations,
' and closes with DialogResult OK only on success. After that the caller reads Ctrl, Shift, Alt,
' Value and ShortcutString; Cancel clears the label, so Value comes back empty.
Imports Turning

Namespace ValraRo
    Friend Class frmShortCutKey
        Inherits Form
#Region "Controls"
        Dim WithEvents btnOK As Button
        Dim WithEvents btnCancel As Button

        Dim WithEvents chkControl As CheckBox
        Dim WithEvents chkShift As CheckBox
        Dim WithEvents chkAlt As CheckBox

        Dim WithEvents lblTop As Label
        Dim WithEvents lblMiddle As Label
#End Region

        ''' <summary>
        ''' Starting combination, so that saving it unchanged is not reported as a duplicate, even
        ''' though it is already in m_CurrentShortcuts.
        ''' </summary>
        Dim oOriginalShortcut As Repository.TTKeystrokes.TPKeyShortCuts

        ''' <summary>
        ''' Compared with ShortcutString, so entries must use the same modifier order and spelling,
        ''' such as "Ctrl+Alt+K".
        ''' </summary>
        Dim m_CurrentShortcuts As List(Of String)


#Region "Public Read-Only Properties"
        Public ReadOnly Property Ctrl() As Boolean
            Get
                Return chkControl.Checked
            End Get
        End Property

        Public ReadOnly Property Shift() As Boolean
            Get
                Return chkShift.Checked
            End Get
        End Property

        Public ReadOnly Property Alt() As Boolean
            Get
                Return chkAlt.Checked
            End Get
        End Property

        Public ReadOnly Property Value() As String
            Get
                Return lblMiddle.Text
            End Get
        End Property

        ''' <summary>
        ''' Modifiers are always emitted in Ctrl, Shift, Alt order; for example, Ctrl and Alt
        ''' checked with Value "K" gives "Ctrl+Alt+K".
        ''' </summary>
        Public ReadOnly Property ShortcutString() As String
            Get
                If Value Is String.Empty Then Return ""

                Dim sRet As String = ""

                If Ctrl Then sRet += "Ctrl+"
                If Shift Then sRet += "Shift+"
                If Alt Then sRet += "Alt+"

                sRet += Value

                Return sRet
            End Get
        End Property
#End Region

        Public Sub New(ByVal currentShortcuts As List(Of String), Optional ByVal Value As String = "", Optional ByVal Ctrl As Boolean = False, Optional ByVal Shift As Boolean = False, Optional ByVal Alt As Boolean = False)
            InitializeComponents()

            m_CurrentShortcuts = currentShortcuts

            lblMiddle.Text = Value
            chkControl.Checked = Ctrl
            chkShift.Checked = Shift
            chkAlt.Checked = Alt

            ' TPKeyShortCuts takes its flags in Ctrl, Alt, Shift order, which differs from this
            ' constructor's parameter order.
            oOriginalShortcut = New Repository.TTKeystrokes.TPKeyShortCuts(GetKeyFromString(lblMiddle.Text), Ctrl, Alt, Shift)
        End Sub

        Private Sub InitializeComponents()
            Me.Width = 300
            Me.Height = 200
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            Me.Icon = Nothing
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ShowInTaskbar = False
            Me.StartPosition = FormStartPosition.CenterParent
            Me.Text = Common.DisplayText("Edit Shortcut")
            Me.KeyPreview = True

            btnCancel = New Button
            Me.Controls.Add(btnCancel)
            btnCancel.Width = 75
            btnCancel.Height = 25
            btnCancel.Top = Me.Height - SystemInformation.CaptionHeight - btnCancel.Height - 10
            btnCancel.Left = Me.Width - btnCancel.Width - 10
            btnCancel.Text = Common.DisplayText("Cancel")
            btnCancel.Visible = True

            btnOK = New Button
            Me.Controls.Add(btnOK)
            btnOK.Width = 75
            btnOK.Height = 25
            btnOK.Top = btnCancel.Top
            btnOK.Left = btnCancel.Left - btnOK.Width - 5
            btnOK.Text = Common.DisplayText("Save")
            btnOK.Visible = True

            chkControl = New CheckBox
            Me.Controls.Add(chkControl)
            chkControl.AutoSize = True
            chkControl.Text = Common.DisplayText("Ctrl")
            chkControl.Visible = True
            chkControl.Top = btnOK.Top - chkControl.Height - 20

            chkShift = New CheckBox
            Me.Controls.Add(chkShift)
            chkShift.AutoSize = True
            chkShift.Text = Common.DisplayText("Shift")
            chkShift.Visible = True
            chkShift.Top = chkControl.Top

            chkAlt = New CheckBox
            Me.Controls.Add(chkAlt)
            chkAlt.AutoSize = True
            chkAlt.Text = Common.DisplayText("Alt")
            chkAlt.Visible = True
            chkAlt.Top = chkControl.Top

            chkControl.Left = Me.Width / 2 - (chkControl.Width + chkShift.Width + chkAlt.Width + 10) / 2
            chkShift.Left = chkControl.Left + chkControl.Width + 5
            chkAlt.Left = chkShift.Left + chkShift.Width + 5

            lblTop = New Label
            Me.Controls.Add(lblTop)
            lblTop.AutoSize = False
            lblTop.Width = Me.Width - (SystemInformation.FixedFrameBorderSize.Width * 2)
            lblTop.TextAlign = ContentAlignment.MiddleCenter
            lblTop.Text = Common.DisplayText("Shortcut")
            lblTop.Top = 10
            lblTop.Left = 0

            lblMiddle = New Label
            Me.Controls.Add(lblMiddle)
            lblMiddle.AutoSize = False
            lblMiddle.Width = Me.Width - (SystemInformation.FixedFrameBorderSize.Width * 2)
            lblMiddle.Font = New Font(lblTop.Font.Name, 14, FontStyle.Bold)
            lblMiddle.TextAlign = ContentAlignment.MiddleCenter
            lblMiddle.Text = ""
            lblMiddle.Top = (chkControl.Top + lblTop.Height - lblTop.Top) / 2
            lblMiddle.Left = 0
            lblMiddle.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        End Sub

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
            Me.lblMiddle.Text = ""
            Me.Close()
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            ' Reset first so that every rejecting branch leaves the dialog open.
            Me.DialogResult = Windows.Forms.DialogResult.None
            If Me.lblMiddle.Text = Keys.F4.ToString AndAlso chkAlt.Checked Then
                chkAlt.Checked = False
                TTUI.TTMsgBox.ShowForm("Invalid shortcut key", MsgBoxStyle.OkOnly, "TurningPoint", Nothing, "OK")
            ElseIf Me.lblMiddle.Text <> "" AndAlso ((Me.lblMiddle.Text.StartsWith("F") AndAlso Me.lblMiddle.Text.Length > 1) OrElse chkAlt.Checked OrElse chkControl.Checked) Then
                Dim oNew As New Repository.TTKeystrokes.TPKeyShortCuts(GetKeyFromString(Me.lblMiddle.Text), chkControl.Checked, chkAlt.Checked, chkShift.Checked)

                ' The duplicate check is skipped when the combination equals the one the dialog
                ' opened with.
                If Not oNew.SameShortcutAs(Me.oOriginalShortcut) AndAlso m_CurrentShortcuts.Contains(ShortcutString) Then
                    TTUI.TTMsgBox.ShowForm("Shortcut already in use", MsgBoxStyle.OkOnly, "TurningPoint", Nothing, "OK")
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                TTUI.TTMsgBox.ShowForm("Invalid shortcut key", MsgBoxStyle.OkOnly, "TurningPoint", Nothing, "OK")
            End If
        End Sub


        Protected Overloads Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
            ' Enter and Tab fall through to the base handling without touching the captured
            ' shortcut.
            If keyData = Keys.Enter Or keyData = Keys.Tab Then
                'do nothing
            Else
                Dim tempKey As Keys       'create a temporary Keys object with same value as KeyData
                tempKey = keyData
                ' Each modifier bit is stripped from tempKey and mirrored into its check box. For
                ' example, Ctrl+Shift+K leaves tempKey = K, checks Ctrl and Shift, and clears Alt.
                If ((keyData And Keys.Control) <> 0) Then
                    tempKey = tempKey And Not Keys.Control
                    chkControl.Checked = True
                Else
                    chkControl.Checked = False
                End If
                If ((keyData And Keys.Alt) <> 0) Then
                    tempKey = tempKey And Not Keys.Alt
                    chkAlt.Checked = True
                Else
                    chkAlt.Checked = False
                End If
                If ((keyData And Keys.Shift) <> 0) Then
                    tempKey = tempKey And Not Keys.Shift
                    chkShift.Checked = True
                Else
                    chkShift.Checked = False
                End If
                ' Only A–Z, F1–F16 and digits change the label. Other keys, including a modifier
                ' pressed alone, update the check boxes but keep the previous key.
                If (tempKey >= Keys.A And tempKey <= Keys.Z) Or (tempKey >= Keys.F1 And tempKey <= Keys.F16) Then
                    lblMiddle.Text = tempKey.ToString()
                ElseIf (tempKey >= Keys.NumPad0 And tempKey <= Keys.NumPad9) Or (tempKey >= Keys.D0 And tempKey <= Keys.D9) Then
                    ' The top-row digits D0–D9 lie below NumPad0 in the Keys enum, so this test
                    ' separates the two ranges. Both ranges reduce to a bare digit; for example,
                    ' NumPad7 becomes "7".
                    If tempKey < Keys.NumPad0 Then
                        lblMiddle.Text = (tempKey - Keys.D0).ToString()
                    Else
                        lblMiddle.Text = (tempKey - Keys.NumPad0).ToString()
                    End If
                End If
                ' F10 is consumed here so the base form never processes it, but the label has
                ' already been updated above.
                If keyData = Keys.F10 Then
                    'Capture F10, since we want to control the behavior of F10. 
                    Return True
                End If
            End If
            'do business as normal
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

        Private Sub chkAlt_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlt.CheckedChanged
            ' Checking Alt while the key is F4 is reverted at once. The reverting assignment
            ' raises this event again, but the condition is then false.
            If Me.lblMiddle.Text = Keys.F4.ToString AndAlso chkAlt.Checked Then
                chkAlt.Checked = False
                TTUI.TTMsgBox.ShowForm("Invalid shortcut key", MsgBoxStyle.OkOnly, "TurningPoint", Nothing, "OK")
            End If
        End Sub

        ''' <summary>
        ''' Try to capture a valid Keys enum value from a String.
        ''' E.g. "A" would return Keys.A, "1" would return Keys.D1
        ''' </summary>
        ''' <param name="sKey"></param>
        ''' <returns>Keys enum value, or 0 if not able to convert</returns>
        ''' <remarks></remarks>
        Private Function GetKeyFromString(ByVal sKey As String) As Keys
            ' Inverse of the label text. "7" maps to Keys.D7, so a numpad digit is read back as a
            ' top-row key. "F12" maps to F1 + 12 - 1 = F12. An empty string returns 0.
            sKey = Trim(sKey)
            If sKey.Length = 1 Then
                'either a number, or a letter
                If IsNumeric(sKey) Then
                    Return Keys.D0 + CInt(sKey)
                Else
                    'assume A...Z
                    Return Keys.A + (Asc(sKey) - Asc(CStr("A")))
                End If
            ElseIf sKey.StartsWith("F") Then
                'functional key?
                Return Keys.F1 + CInt(sKey.Substring(1)) - 1
            End If

            Return 0
        End Function
    End Class
End Namespace
