' Dialog for renaming a question list and editing its description. Load copies the current values
' into the text boxes. Save validates the trimmed name and then renames the file on disk. After
' that, it writes the cleaned description and saves the list both through the session and through
' the repository. UpdateName runs first so that both saves use the new FileName. If validation
' fails, a message is shown and DialogResult stays unset, so the dialog remains open.
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary

Namespace TurningPoint
Public Class frmEditQuestionList
    Private _questionList As TTSession

    ''' <summary>
    ''' The session passed in is edited in place, so the caller sees every change without reading
    ''' anything back.
    ''' </summary>
    Public Sub New(questionList As TTSession)
        ' This call is required by the designer.
        InitializeComponent()

        _questionList = questionList
    End Sub


    Private Sub frmEditQuestionList_Load(sender As Object, e As EventArgs) Handles Me.Load
        txtName.Text = _questionList.PlainFileName
        txtDescription.Text = _questionList.Description
    End Sub

#Region "Buttons"
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim name As String = Trim(txtName.Text)
        If IsValidName(name) Then
            UpdateName(name)
            UpdateDescription(txtDescription.Text)

            DialogResult = DialogResult.OK
        End If

    End Sub
#End Region

#Region "Helper Methods"
    Private Function IsValidName(ByVal name As String) As Boolean
        Dim InvalidChars() As Char = IO.Path.GetInvalidFileNameChars
        ' For example, "Quiz/1" contains '/', so the message lists the offending characters and
        ' validation stops.
        If Not IsNothing(InvalidChars) AndAlso name.IndexOfAny(InvalidChars) <> -1 Then
            TTUI.TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.QuestionListName_CharactersNotPermitted, Common.GetInvalidCharacters(name, InvalidChars)))
            Return False
        End If

        ' A name made only of spaces is trimmed to empty and rejected here.
        If name = "" Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.NameBlank)
            Return False
        End If

        ' Keeping the current name, in any letter case, skips this check, since the file found would be the list's own.
        If Not String.Equals(name, _questionList.PlainFileName, StringComparison.OrdinalIgnoreCase) AndAlso System.IO.File.Exists(_questionList.Path & name & _questionList.Extension) Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.QuestionList_Exists)
            Return False
        End If

        Return True
    End Function

    Private Sub UpdateName(ByVal name As String)
        _questionList.Name = name
        ' The new path is plain concatenation, so Path must already end with a directory
        ' separator.
        Dim newFileName As String = _questionList.Path & name & _questionList.Extension

        IO.File.Move(_questionList.FileName, newFileName)

        ' FileName changes only after the move returns, so it keeps naming the file that is
        ' actually on disk.
        _questionList.FileName = newFileName
    End Sub

    Private Sub UpdateDescription(ByVal description As String)
        ' Line-break characters are removed so the description stays on one line; for example, "a"
        ' & vbCrLf & "b" becomes "ab".
        description = Replace(description, vbCr, "")
        description = Replace(description, vbLf, "")
        description = Replace(description, vbCrLf, "")
        description = Replace(description, vbVerticalTab, "")

        _questionList.Description = description
        _questionList.SaveQuestionList()
        Lorvonia.Repository.Repository.SaveQuestionListFile(_questionList, _questionList.FileName)
    End Sub
#End Region

End Class
End Namespace
