Imports System.IO
Imports TTUI
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary

Namespace ValraRo
Partial Public Class frmEditQuestionList
    Inherits System.Windows.Forms.Form

    '******************************************************************************
    '*  Class variables and constants
    '******************************************************************************

    Private m_QuestionList As TTSession

    '******************************************************************************
    '*  Public properties, subroutines and functions
    '******************************************************************************

    Public Sub New(ByVal questionList As TTSession)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        m_QuestionList = questionList
    End Sub

    '******************************************************************************
    '*  Form event handlers
    '******************************************************************************

    Private Sub frmEditQuestionList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The name shown is the plain file name, so a new name means renaming the file.
        txtName.Text = m_QuestionList.PlainFileName
        txtDescription.Text = m_QuestionList.Description
    End Sub

    '******************************************************************************
    '*  Control event handlers
    '******************************************************************************

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Setting DialogResult on a modal form closes it, and nothing is saved.
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The name is trimmed before it is checked, so a name of only spaces counts as blank.
        Dim name As String = Trim(txtName.Text)

        'validate everything first
        If Not IsValidName(name) Then Exit Sub

        'now make the changes
        UpdateName(name)
        ' This also saves the list, so it must run after UpdateName to write to the renamed file.
        UpdateDescription(txtDescription.Text)

        'and close the dialog
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    '******************************************************************************
    '*  Private Methods
    '******************************************************************************

    Private Function IsValidName(ByVal name As String) As Boolean
        'does the name contain an invalid character?
        Dim invalidChars As Char() = Path.GetInvalidFileNameChars
        ' The name becomes part of a file path, so any character not allowed in a file name is
        ' refused.
        If Not IsNothing(invalidChars) AndAlso name.IndexOfAny(invalidChars) <> -1 Then
            TTMsgBox.ShowForm("Name contains invalid characters", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
            Return False
        End If

        'is the name blank?
        If name = "" Then
            TTMsgBox.ShowForm("Name cannot be blank", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
            Return False
        End If

        'does a question list with the name already exist?
        'do not conside this a conflict if the name is the same as the existing file name
        If name <> m_QuestionList.PlainFileName AndAlso _
           File.Exists(m_QuestionList.Path & name & m_QuestionList.Extension) Then
            TTMsgBox.ShowForm("Question List with that name already exists", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
            Return False
        End If

        'no errors found
        Return True
    End Function

    ''' <summary>
    ''' The new path is built by plain joining, so Path must end with a folder separator.
    ''' </summary>
    Private Sub UpdateName(ByVal name As String)
        m_QuestionList.Name = name

        'move the file to the correct name
        Dim newFileName As String = m_QuestionList.Path & name & m_QuestionList.Extension
        File.Move(m_QuestionList.FileName, newFileName)
        ' FileName changes only after the move succeeds. If Move throws, FileName still points to
        ' the old file, though Name is already changed.
        m_QuestionList.FileName = newFileName
    End Sub

    Private Sub UpdateDescription(ByVal description As String)
        'remove new lines and carriage returns
        description = Replace(description, vbCr, "")
        description = Replace(description, vbLf, "")
        description = Replace(description, vbCrLf, "")
        description = Replace(description, vbVerticalTab, "")
        m_QuestionList.Description = description

        m_QuestionList.SaveQuestionList()
        Repository.SaveQuestionListFile(m_QuestionList, m_QuestionList.FileName)
    End Sub

End Class
End Namespace 'ValraRo
