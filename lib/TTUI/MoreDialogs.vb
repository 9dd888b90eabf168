''' <summary>A message whose web addresses can be clicked.</summary>
Public NotInheritable Class TTLinkMsgBox
    Private Sub New()
    End Sub

    Public Shared Function ShowForm(Prompt As String, Optional Title As String = "") As DialogResult
        Using dlg As New MessageDialog(Title, "", SystemIcons.Information)
            Dim lbl As Label = CType(dlg.Controls.Find("lblMessage", True)(0), Label)
            Dim link As New LinkLabel() With {.Name = "lblMessage", .Text = Prompt, .AutoSize = True, .MaximumSize = lbl.MaximumSize, .Margin = lbl.Margin}
            For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(If(Prompt, ""), "https?://[^\s""'<>]+")
                link.Links.Add(m.Index, m.Length, m.Value)
            Next
            AddHandler link.LinkClicked, Sub(s, e) Process.Start(CStr(e.Link.LinkData))
            Dim parent As Control = lbl.Parent, pos As TableLayoutPanelCellPosition = CType(parent, TableLayoutPanel).GetCellPosition(lbl)
            parent.Controls.Remove(lbl)
            CType(parent, TableLayoutPanel).Controls.Add(link, pos.Column, pos.Row)
            dlg.AddButton("OK", DialogResult.OK)
            dlg.CancelTag = DialogResult.OK
            Return CType(dlg.Run(Nothing), DialogResult)
        End Using
    End Function
End Class

''' <summary>
''' Shows a message described by the repository's message details (Title, Message, SuppressMessage,
''' ActionButtons of Text and Action, DefaultAction), and writes the user's choice back into
''' its Result and SuppressState. The details are read by name.
''' </summary>
Public NotInheritable Class TTMessageBox
    Private Sub New()
    End Sub

    Public Shared Sub Display(details As Object, Optional owner As IWin32Window = Nothing)
        Using dlg As New MessageDialog(CStr(details.Title), CStr(details.Message), Nothing)
            If details.SuppressMessage IsNot Nothing Then dlg.AddSuppress(CStr(details.SuppressMessage))
            Dim defaultButton As Button = Nothing
            For Each b As Object In details.ActionButtons
                Dim action As MsgBoxResult = CType(b.Action, MsgBoxResult)
                Dim btn As Button = dlg.AddButton(If(String.IsNullOrEmpty(CStr(b.Text)), action.ToString(), CStr(b.Text)), action)
                If action = CType(details.DefaultAction, MsgBoxResult) Then defaultButton = btn
            Next
            dlg.CancelTag = MsgBoxResult.Cancel
            If defaultButton IsNot Nothing Then
                AddHandler dlg.Shown, Sub()
                                          dlg.AcceptButton = defaultButton
                                          defaultButton.Focus()
                                      End Sub
            End If
            details.Result = CType(dlg.Run(owner), MsgBoxResult)
            If dlg.chkSuppress IsNot Nothing Then details.SuppressState = dlg.chkSuppress.Checked
        End Using
    End Sub
End Class

''' <summary>Find in a text box: ShowFind asks for the text; FindNext selects its next place.</summary>
Public NotInheritable Class FindDialog
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Asks for the text to find (and whether case matters), finding each time Find Next is
    ''' pressed; the text and the choice are kept in findText and matchCase for the next search.
    ''' </summary>
    Public Shared Sub ShowFind(box As TextBoxBase, ByRef findText As String, ByRef matchCase As Boolean)
        Using dlg As New MessageDialog("Find", "Find what:", Nothing)
            dlg.AddInput(If(findText, ""))
            dlg.AddSuppress("Match case")
            dlg.chkSuppress.Checked = matchCase
            Dim btnFind As Button = dlg.AddButton("Find Next", Nothing)
            dlg.AddButton("Close", Nothing)
            AddHandler btnFind.Click, Sub()
                                          dlg.DialogResult = DialogResult.None
                                          If Not FindNext(box, dlg.txtInput.Text, dlg.chkSuppress.Checked, box.SelectionStart) Then
                                              TTMsgBox.ShowForm("""" & dlg.txtInput.Text & """ was not found.", MsgBoxStyle.Information, "Find", dlg)
                                          End If
                                      End Sub
            dlg.Run(box.FindForm())
            findText = dlg.txtInput.Text
            matchCase = dlg.chkSuppress.Checked
        End Using
    End Sub

    ''' <summary>
    ''' Selects the next place of findText after start (past the current selection), going round to
    ''' the top when the end is reached. False when the text is nowhere.
    ''' </summary>
    Public Shared Function FindNext(box As TextBoxBase, findText As String, matchCase As Boolean, start As Integer) As Boolean
        If String.IsNullOrEmpty(findText) Then Return False
        Dim cmp As StringComparison = If(matchCase, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
        Dim from As Integer = Math.Min(box.Text.Length, start + If(box.SelectionLength > 0, 1, 0))
        Dim i As Integer = box.Text.IndexOf(findText, from, cmp)
        If i < 0 Then i = box.Text.IndexOf(findText, 0, cmp)
        If i < 0 Then Return False
        box.Select(i, findText.Length)
        box.ScrollToCaret()
        Return True
    End Function
End Class

''' <summary>Says that Excel export needs Java, with a link to get it.</summary>
Public Class frmJavaDownload
    Inherits MessageDialog

    Private Const JAVA_DOWNLOAD_URL As String = "http://java.com/en/download/index.jsp"

    Private Sub New(message As String)
        MyBase.New(Application.ProductName, message, SystemIcons.Information)
    End Sub

    Public Shared Sub Display(Optional message As String = Nothing)
        Using f As New frmJavaDownload(If(message, "Java is needed for this feature."))
            f.AddButton("Get Java", True)
            f.AddButton("OK", False)
            f.CancelTag = False
            If CBool(f.Run(Nothing)) Then Process.Start(JAVA_DOWNLOAD_URL)
        End Using
    End Sub
End Class

''' <summary>Tells the user that PowerPoint stopped while polling and the program took over again.</summary>
Public Class PPTFail
    Inherits MessageDialog

    Public Sub New()
        MyBase.New(Application.ProductName, "PowerPoint closed unexpectedly. Polling has ended and " & Application.ProductName & " has been restored.", SystemIcons.Warning)
        AddButton("OK", DialogResult.OK)
        CancelTag = DialogResult.OK
    End Sub
End Class

''' <summary>Asks for a password twice; OK only when both are the same and not blank.</summary>
Public Class frmCreatePassword
    Inherits MessageDialog

    Friend WithEvents txtConfirm As New TextBox() With {.Name = "txtConfirm", .Width = 380, .UseSystemPasswordChar = True}
    Private ReadOnly _ok As Button

    Public Sub New()
        MyBase.New("Create Password", "Enter a password for the file, then enter it again:", Nothing)
        AddInput("")
        txtInput.UseSystemPasswordChar = True
        AddRowControl(txtConfirm)
        _ok = AddButton("OK", DialogResult.OK)
        AddButton("Cancel", DialogResult.Cancel)
        CancelTag = DialogResult.Cancel
        _ok.Enabled = False
        AddHandler txtInput.TextChanged, AddressOf CheckMatch
        AddHandler _ok.Click, Sub() If Password = "" Then DialogResult = DialogResult.None
    End Sub

    Private Sub CheckMatch(sender As Object, e As EventArgs) Handles txtConfirm.TextChanged
        _ok.Enabled = txtInput.Text <> "" AndAlso txtInput.Text = txtConfirm.Text
    End Sub

    ''' <summary>The password entered ("" until both boxes agree).</summary>
    Public ReadOnly Property Password As String
        Get
            Return If(txtInput.Text <> "" AndAlso txtInput.Text = txtConfirm.Text, txtInput.Text, "")
        End Get
    End Property

End Class
