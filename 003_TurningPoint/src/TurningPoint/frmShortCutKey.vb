' Modal dialog that captures one keyboard shortcut. ProcessCmdKey watches key presses, sets the
' Ctrl, Shift and Alt check boxes to match the modifiers held, and shows the main key in a label.
' OK validates the choice: it rejects Alt+F4, requires Ctrl or Alt unless the key is a function
' key, and rejects a shortcut already in the caller's list unless it equals the one the dialog
' opened with. On success it closes with DialogResult.OK, and callers then read Ctrl, Shift, Alt,
' Value or ShortcutString.
Imports Lorvonia.Repository
Imports System.ComponentModel

Namespace TurningPoint
Friend Partial Class frmShortCutKey

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The shortcut the dialog opened with. OK compares against it so that confirming an unchanged
    ''' shortcut is not reported as already in use.
    ''' </summary>
    Private oOriginalShortcut As Lorvonia.Repository.TTKeystrokes.TPKeyShortCuts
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
    ''' Builds the text in a fixed order: Ctrl+, then Shift+, then Alt+, then the key. Ctrl and
    ''' Shift with A gives "Ctrl+Shift+A". The duplicate check matches this string exactly, so
    ''' entries in the current-shortcut list must use the same form.
    ''' </summary>
    Public ReadOnly Property ShortcutString() As String
        Get
            If Value Is String.Empty Then
                Return ""
            End If

            Dim thisKey As String = ""
            If Ctrl Then thisKey = thisKey & "Ctrl+"
            If Shift Then thisKey = thisKey & "Shift+"
            If Alt Then thisKey = thisKey & "Alt+"

            thisKey = thisKey & Value

            Return thisKey
        End Get
    End Property

    Private m_CurrentShortcuts As List(Of String)

    ''' <summary>
    ''' currentShortcuts is kept by reference and only read from. The modifier flags go into
    ''' TPKeyShortCuts in the order (key, Ctrl, Alt, Shift), the same order btnOK_Click uses.
    ''' </summary>
    Public Sub New(ByVal currentShortcuts As List(Of String), Optional ByVal Value As String = "", Optional ByVal Ctrl As Boolean = False, Optional ByVal Shift As Boolean = False, Optional ByVal Alt As Boolean = False)
        MyBase.New()

        InitializeComponent()

        m_CurrentShortcuts = currentShortcuts
        lblMiddle.Text = Value
        chkControl.Checked = Ctrl
        chkShift.Checked = Shift
        chkAlt.Checked = Alt
        ' If Value is empty, GetKeyFromString reaches no Return and yields Keys.None.
        oOriginalShortcut = New TTKeystrokes.TPKeyShortCuts(GetKeyFromString(lblMiddle.Text), Ctrl, Alt, Shift)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Clears the key so Value and ShortcutString come back empty, which tells callers that no
        ' shortcut was chosen.
        lblMiddle.Text = ""
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Keeps the form open when one of the checks below exits early. Only the final success
        ' path sets OK and closes the dialog.
        Me.DialogResult = Windows.Forms.DialogResult.None

        'Alt+F4 is not allowed
        If Me.lblMiddle.Text = Windows.Forms.Keys.F4.ToString And chkAlt.Checked Then
            Me.chkAlt.Checked = False
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.InvalidShortcutKey, Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Exit Sub
        End If

        'Must use at least one Ctrl or Alt (Ms won't let you trap them)
        If (lblMiddle.Text.StartsWith("F") = False OrElse lblMiddle.Text.Length <= 1) Then
            If lblMiddle.Text = "" OrElse (Not chkAlt.Checked AndAlso Not chkControl.Checked) Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.InvalidShortcutKey, Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "", Nothing, "OK")
                Exit Sub
            End If
        End If

        Dim newKey As Keys = GetKeyFromString(lblMiddle.Text)

        Dim newShortcut As Lorvonia.Repository.TTKeystrokes.TPKeyShortCuts = New TTKeystrokes.TPKeyShortCuts(newKey, chkControl.Checked, chkAlt.Checked, chkShift.Checked)

        ' The duplicate check is skipped when the shortcut equals the original, so re-confirming
        ' the current assignment succeeds.
        If Not newShortcut.SameShortcutAs(oOriginalShortcut) AndAlso m_CurrentShortcuts.Contains(Me.ShortcutString) Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.ShortcutInUse, Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Enter and Tab skip key capture and go straight to the base handler.
        If keyData <> Keys.Enter And keyData <> Keys.Tab Then
            ' Use a different variable because you cannot modify keyData.
            Dim ackeys As Keys = keyData

            ' Each modifier box is set or cleared to match exactly the keys held for this press,
            ' and the modifier flag is removed from ackeys so that only the main key code is left.
            If (keyData And Keys.Control) <> 0 Then
                ackeys = ackeys And Not Keys.Control
                chkControl.Checked = True
            Else
                chkControl.Checked = False
            End If

            ' chkAlt is updated before the label, so chkAlt_CheckedChanged compares against the
            ' key from the previous press.
            If (keyData And Keys.Alt) <> 0 Then
                ackeys = ackeys And Not Keys.Alt
                chkAlt.Checked = True
            Else
                chkAlt.Checked = False
            End If

            If (keyData And Keys.Shift) <> 0 Then
                ackeys = ackeys And Not Keys.Shift
                chkShift.Checked = True
            Else
                chkShift.Checked = False
            End If

            'Alpha
            If (ackeys >= Keys.A And ackeys < 91) Or _
                    (ackeys >= Keys.F1 And ackeys < 128) Then
                'Capture alpha keys (65-90) and F1-F16 Options
                lblMiddle.Text = ackeys.ToString
            ElseIf (ackeys >= Keys.NumPad0 And ackeys < 106) Or _
                        (ackeys >= Keys.D0 And ackeys < 58) Then
                ' Both digit rows become a bare digit: D5 (53) minus 48 gives "5", and NumPad5
                ' (101) minus 96 also gives "5". Keys outside all four ranges leave the label
                ' unchanged, though the check boxes are still updated.
                If ackeys < Keys.NumPad0 Then
                    'Keyboard numbers
                    lblMiddle.Text = (ackeys - 48).ToString
                Else
                    'Keypad numbers
                    lblMiddle.Text = (ackeys - 96).ToString
                End If
            End If

            ' Only a bare F10 is swallowed. It is recorded as the key and not passed on. F10 with
            ' modifiers still reaches the base handler.
            If keyData = Keys.F10 Then
                Return True
            End If
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub chkAlt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAlt.CheckedChanged
        ' Clears Alt at once when F4 is already the key. btnOK_Click repeats this check because
        ' the label can become F4 after Alt was checked.
        If lblMiddle.Text = Windows.Forms.Keys.F4.ToString And chkAlt.Checked Then
            Me.chkAlt.Checked = False
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.InvalidShortcutKey, Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "", Nothing, "OK")
        End If
    End Sub

    ''' <summary>
    ''' Turns label text back into a Keys value. A single digit maps to the top-row key, for example
    ''' "5" becomes D0 + 5 = D5, so a keypad digit also comes back as a D key. Any other single
    ''' character becomes its character code, for example "A" becomes 65 = Keys.A. Length is tested
    ''' before the "F" prefix, so a lone "F" is treated as a letter. "F12" becomes 12 - 1 + F1 =
    ''' F12. Anything else, including an empty string, reaches no Return and yields Keys.None.
    ''' </summary>
    Private Function GetKeyFromString(ByVal sKey As String) As Windows.Forms.Keys
        sKey = Trim(sKey)

        If sKey.Length = 1 Then
            If IsNumeric(sKey) Then
                Return CType(CInt(sKey) + Keys.D0, Windows.Forms.Keys)
            Else
                Return CType(Asc(sKey) - 65 + 65, Windows.Forms.Keys)
            End If
        ElseIf sKey.StartsWith("F") Then
            Return CType(CInt(sKey.Substring(1)) - 1 + Keys.F1, Windows.Forms.Keys)
        End If
    End Function
End Class
End Namespace
