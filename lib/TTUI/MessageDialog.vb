''' <summary>
''' The dialog behind TTMsgBox, TTPrompt, TTInputBox, TTExceptionForm and TTMessageBox: an icon, the
''' message, optionally a text box, a details box and a "do not show again" box, and a row of
''' buttons (btn1, btn2, ... from the left), each closing the dialog with its own result.
''' </summary>
Public Class MessageDialog
    Inherits TTForm

    Friend ReadOnly Buttons As New List(Of Button)
    Friend txtInput As TextBox
    Friend chkSuppress As CheckBox
    Friend txtDetails As TextBox
    Private ReadOnly _layout As New TableLayoutPanel() With {.AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .ColumnCount = 2, .Padding = New Padding(10), .Location = New Point(0, 0)}
    Private ReadOnly _buttons As New FlowLayoutPanel() With {.AutoSize = True, .FlowDirection = FlowDirection.RightToLeft, .Anchor = AnchorStyles.Right, .WrapContents = False}
    ''' <summary>The button a closed dialog (Esc, the close box) counts as.</summary>
    Friend CancelTag As Object
    Private _pressed As Boolean

    Friend Sub New(title As String, prompt As String, icon As Icon)
        Text = If(String.IsNullOrEmpty(title), Application.ProductName, title)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        AutoSize = True : AutoSizeMode = AutoSizeMode.GrowAndShrink
        Font = New Font("Segoe UI", 9)
        KeyPreview = True
        _layout.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        _layout.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        If icon IsNot Nothing Then _layout.Controls.Add(New PictureBox() With {.Image = icon.ToBitmap(), .Size = New Size(32, 32), .Margin = New Padding(0, 0, 10, 0)}, 0, 0)
        _layout.Controls.Add(New Label() With {.Name = "lblMessage", .Text = prompt, .AutoSize = True, .MaximumSize = New Size(420, 0), .Margin = New Padding(0, 0, 0, 10)}, 1, 0)
        Controls.Add(_layout)
    End Sub

    Friend Sub AddRowControl(c As Control)
        _layout.RowCount += 1
        _layout.Controls.Add(c, 1, _layout.RowCount)
    End Sub

    Friend Sub AddInput(defaultText As String)
        txtInput = New TextBox() With {.Name = "txtInput", .Text = defaultText, .Width = 380}
        AddRowControl(txtInput)
    End Sub

    Friend Sub AddDetails(details As String)
        txtDetails = New TextBox() With {.Name = "txtDetails", .Text = details, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Size = New Size(420, 150)}
        AddRowControl(txtDetails)
    End Sub

    Friend Sub AddSuppress(text As String)
        chkSuppress = New CheckBox() With {.Name = "chkSuppress", .Text = text, .AutoSize = True}
        AddRowControl(chkSuppress)
    End Sub

    ''' <summary>Adds a button; the buttons stand in the order added, from the left.</summary>
    Friend Function AddButton(text As String, result As Object) As Button
        Dim b As New Button() With {.Text = text, .AutoSize = True, .MinimumSize = New Size(80, 26), .Tag = result}
        AddHandler b.Click, Sub()
                                Tag = b.Tag : _pressed = True
                                DialogResult = If(TypeOf b.Tag Is DialogResult, CType(b.Tag, DialogResult), DialogResult.OK)
                            End Sub
        Buttons.Add(b)
        b.Name = "btn" & Buttons.Count
        Return b
    End Function

    Protected Overrides Sub OnLoad(e As EventArgs)
        For i As Integer = Buttons.Count - 1 To 0 Step -1
            _buttons.Controls.Add(Buttons(i))
        Next
        _layout.RowCount += 1
        _layout.Controls.Add(_buttons, 0, _layout.RowCount)
        _layout.SetColumnSpan(_buttons, 2)
        If Buttons.Count > 0 Then AcceptButton = Buttons(0)
        MyBase.OnLoad(e)
        If txtInput IsNot Nothing Then ActiveControl = txtInput Else If Buttons.Count > 0 Then ActiveControl = Buttons(0)
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then Tag = CancelTag : _pressed = True : DialogResult = DialogResult.Cancel : e.Handled = True : Return
        MyBase.OnKeyDown(e)
    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        If Not _pressed Then Tag = CancelTag
        MyBase.OnFormClosing(e)
    End Sub

    ''' <summary>Shows the dialog and returns the result of the button pressed.</summary>
    Friend Function Run(owner As IWin32Window) As Object
        If owner IsNot Nothing AndAlso TypeOf owner Is Control AndAlso DirectCast(owner, Control).IsDisposed Then owner = Nothing
        ' Above the progress window, which stays on top while a task runs.
        TopMost = Application.OpenForms.OfType(Of frmProgress)().Any(Function(p) p.Visible)
        ShowDialog(owner)
        Return Tag
    End Function

    Friend Shared Function IconOf(style As MsgBoxStyle) As Icon
        Select Case style And &H70
            Case MsgBoxStyle.Critical : Return SystemIcons.Error
            Case MsgBoxStyle.Question : Return SystemIcons.Question
            Case MsgBoxStyle.Exclamation : Return SystemIcons.Warning
            Case MsgBoxStyle.Information : Return SystemIcons.Information
        End Select
        Return Nothing
    End Function
End Class

''' <summary>The program's message box.</summary>
Public NotInheritable Class TTMsgBox
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Shows Prompt with the buttons of Buttons (OK, OK/Cancel, Yes/No, ...) and returns the one
    ''' pressed (closing the box counts as Cancel, or No where there is no Cancel). AcceptText, when
    ''' given, is the text of the OK button.
    ''' </summary>
    Public Shared Function ShowForm(Prompt As String, Optional Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional Title As String = "", Optional Owner As IWin32Window = Nothing, Optional AcceptText As String = Nothing) As DialogResult
        Return Show(Prompt, Buttons, Title, Owner, AcceptText, Nothing, Nothing)
    End Function

    ''' <summary>As ShowForm, with a "Do not show this message again" box whose state is put in Suppress.</summary>
    Public Shared Function ShowFormWithSuppression(ByRef Suppress As Boolean, Prompt As String, Optional Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional Title As String = "", Optional Owner As IWin32Window = Nothing, Optional AcceptText As String = Nothing) As DialogResult
        Dim chk As CheckBox = Nothing
        Dim r As DialogResult = Show(Prompt, Buttons, Title, Owner, AcceptText, "Do not show this message again", Sub(c) chk = c)
        Suppress = chk.Checked
        Return r
    End Function

    Private Shared Function Show(prompt As String, style As MsgBoxStyle, title As String, owner As IWin32Window, acceptText As String, suppressText As String, gotCheck As Action(Of CheckBox)) As DialogResult
        Using dlg As New MessageDialog(title, prompt, MessageDialog.IconOf(style))
            Dim ok As String = If(String.IsNullOrEmpty(acceptText), "OK", acceptText)
            Select Case style And &H7
                Case MsgBoxStyle.OkCancel : dlg.AddButton(ok, DialogResult.OK) : dlg.AddButton("Cancel", DialogResult.Cancel) : dlg.CancelTag = DialogResult.Cancel
                Case MsgBoxStyle.AbortRetryIgnore : dlg.AddButton("Abort", DialogResult.Abort) : dlg.AddButton("Retry", DialogResult.Retry) : dlg.AddButton("Ignore", DialogResult.Ignore) : dlg.CancelTag = DialogResult.Abort
                Case MsgBoxStyle.YesNoCancel : dlg.AddButton("Yes", DialogResult.Yes) : dlg.AddButton("No", DialogResult.No) : dlg.AddButton("Cancel", DialogResult.Cancel) : dlg.CancelTag = DialogResult.Cancel
                Case MsgBoxStyle.YesNo : dlg.AddButton("Yes", DialogResult.Yes) : dlg.AddButton("No", DialogResult.No) : dlg.CancelTag = DialogResult.No
                Case MsgBoxStyle.RetryCancel : dlg.AddButton("Retry", DialogResult.Retry) : dlg.AddButton("Cancel", DialogResult.Cancel) : dlg.CancelTag = DialogResult.Cancel
                Case Else : dlg.AddButton(ok, DialogResult.OK) : dlg.CancelTag = DialogResult.OK
            End Select
            If suppressText IsNot Nothing Then dlg.AddSuppress(suppressText) : gotCheck(dlg.chkSuppress)
            Return CType(dlg.Run(owner), DialogResult)
        End Using
    End Function
End Class

''' <summary>A message with three buttons of the caller's wording; the second is the cancel button.</summary>
Public NotInheritable Class TTPrompt
    Public Enum ePromptResults
        Button1 = 1 : Result1 = 1
        Button2 = 2 : Result2 = 2 : Cancel = 2
        Button3 = 3 : Result3 = 3
    End Enum

    Private Sub New()
    End Sub

    ''' <summary>Returns the button pressed; closing the dialog counts as the second (cancel) button.</summary>
    Public Shared Function ShowForm(Prompt As String, Title As String, Button1Text As String, Button2Text As String, Button3Text As String, Optional Owner As IWin32Window = Nothing) As ePromptResults
        Using dlg As New MessageDialog(Title, Prompt, SystemIcons.Question)
            dlg.AddButton(Button1Text, ePromptResults.Button1)
            dlg.AddButton(Button2Text, ePromptResults.Button2)
            dlg.AddButton(Button3Text, ePromptResults.Button3)
            dlg.CancelTag = ePromptResults.Cancel
            Return CType(dlg.Run(Owner), ePromptResults)
        End Using
    End Function
End Class

''' <summary>The program's input box.</summary>
Public NotInheritable Class TTInputBox
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Asks for a line of text and returns it ("" when cancelled). Password masks the typing;
    ''' InvalidChars are refused as they are typed; MaxLength (above 0) caps the length; AcceptText
    ''' and CancelText name the two buttons; InputFont is the text box's font.
    ''' </summary>
    Public Shared Function ShowForm(Title As String, Prompt As String, Optional DefaultText As String = "", Optional Password As Boolean = False, Optional Owner As IWin32Window = Nothing, Optional InvalidChars As Char() = Nothing, Optional AcceptText As String = Nothing, Optional CancelText As String = Nothing, Optional MaxLength As Integer = -1, Optional InputFont As Font = Nothing) As String
        Using dlg As New MessageDialog(Title, Prompt, Nothing)
            dlg.AddInput(If(DefaultText, ""))
            If Password Then dlg.txtInput.UseSystemPasswordChar = True
            If MaxLength > 0 Then dlg.txtInput.MaxLength = MaxLength
            If InputFont IsNot Nothing Then dlg.txtInput.Font = InputFont
            If InvalidChars IsNot Nothing AndAlso InvalidChars.Length > 0 Then
                AddHandler dlg.txtInput.KeyPress, Sub(s, e) If Not Char.IsControl(e.KeyChar) AndAlso Array.IndexOf(InvalidChars, e.KeyChar) >= 0 Then e.Handled = True
            End If
            dlg.AddButton(If(String.IsNullOrEmpty(AcceptText), "OK", AcceptText), True)
            dlg.AddButton(If(String.IsNullOrEmpty(CancelText), "Cancel", CancelText), False)
            dlg.CancelTag = False
            If CBool(dlg.Run(Owner)) Then
                Dim text As String = dlg.txtInput.Text
                If InvalidChars IsNot Nothing Then text = String.Concat(text.Where(Function(c) Array.IndexOf(InvalidChars, c) < 0))
                Return If(MaxLength > 0 AndAlso text.Length > MaxLength, text.Substring(0, MaxLength), text)
            End If
            Return ""
        End Using
    End Function
End Class
