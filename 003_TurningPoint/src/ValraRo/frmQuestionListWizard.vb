Option Explicit On
Option Strict On

Namespace ValraRo
Public Class frmQuestionListWizard

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
    End Sub

    ''' <summary>
    '''     Gets or sets the directory used to store question lists.
    ''' </summary>
    ''' <value>
    '''     The directory used to store question lists.
    ''' </value>
    Public Property QuestionListDirectory() As String
        Get
            ' Passes straight through to the wizard control; this form keeps no copy of its own.
            Return TtQuestionListWizard1.QuestionListDirectory
        End Get
        Set(ByVal value As String)
            TtQuestionListWizard1.QuestionListDirectory = value
        End Set
    End Property

    Private Sub frmQuestionListWizard_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Shows or hides the template settings on every load, based on the saved user setting.
        TtQuestionListWizard1.ToggleTemplateSettings(g_oSettings.ShowQuestionListWizardSettings)
    End Sub
End Class
End Namespace
