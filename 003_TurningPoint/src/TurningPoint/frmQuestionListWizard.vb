' Hosts the TtQuestionListWizard1 control in a dialog centred on its parent with no maximize or
' minimize box. QuestionListDirectory and QuestionListActive pass straight through to the control.
' The repository's working import path is deleted when the form is built with a question list and
' again when it closes, so no earlier import file is picked up.
Imports Turning.TTSessionLibrary

Namespace TurningPoint
Public Class frmQuestionListWizard

    Public questionListImported As TTSession

    Public Sub New()
        InitializeComponent()
        Me.StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
    End Sub

    Public Sub New(ByVal questionList As TTSession)
        InitializeComponent()
        Me.QuestionListActive = questionList
        Me.StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False

        'Prevent someone else from trying to import the same question list into the question list wizard at the same time
        Common.DeleteIfExists(Lorvonia.Repository.Repository.WorkingQuestionListImportPath)
    End Sub

    Public Property QuestionListDirectory() As String
        Get
            Return TtQuestionListWizard1.QuestionListDirectory
        End Get
        Set(ByVal value As String)
            TtQuestionListWizard1.QuestionListDirectory = value
        End Set
    End Property

    Public Property QuestionListActive() As TTSession
        Get
            Return TtQuestionListWizard1.QuestionListActive
        End Get
        Set(ByVal value As TTSession)
            TtQuestionListWizard1.QuestionListActive = value
        End Set
    End Property

    Private Sub frmQuestionListWizard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub TtQuestionListWizard1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TtQuestionListWizard1.SizeChanged
        ' Size minus ClientSize is the frame and title bar, so the client area ends up matching
        ' the control; for example, a 600x400 control with a 16x39 frame gives a 616x439 form.
        Me.Size = TtQuestionListWizard1.Size + Me.Size - Me.ClientSize
    End Sub

    Private Sub frmQuestionListWizard_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Common.DeleteIfExists(Lorvonia.Repository.Repository.WorkingQuestionListImportPath)
    End Sub

End Class
End Namespace
