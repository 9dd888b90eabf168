' Shows the stored screenshot for one question of a session. Setting Question retitles the form
' and loads <session WorkingDirectory>\Screenshots\<question GUID>.jpg into pbScreenshot,
' disposing the previous bitmap first. FormClosing releases the shown image the same way.
Imports Turning.TTSessionLibrary


Namespace TurningPoint
Public Class frmScreenshots

    Private _session As TTSession = Nothing
    Private _question As ITTQuestion = Nothing
    ''' <summary>
    ''' Each assignment reloads the picture; with no session or no question the box is left empty.
    ''' </summary>
    Public Property Question() As ITTQuestion
        Get
            Return _question
        End Get
        Set(ByVal value As ITTQuestion)
            _question = value
            UpdateScreenshot()
        End Set
    End Property

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Sub New(ByVal session As TTSession)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me._session = session
    End Sub

    Private Sub UpdateScreenshot()

        Dim bmp As Bitmap = Nothing

        If Not IsNothing(_question) Then
            Me.Text = Common.DisplayString(My.Resources.Localization.ScreenshotsX, _question.Text)
        End If

        ' The old bitmap is disposed before the box is cleared, which frees its memory and the
        ' file handle Image.FromFile holds open.
        bmp = pbScreenshot.Image
        If bmp IsNot Nothing Then
            bmp.Dispose()
        End If

        pbScreenshot.Image = Nothing
        If Not IsNothing(_session) AndAlso Not IsNothing(_question) Then
            bmp = Nothing
            Dim workingDirectory As String = IO.Path.Combine(_session.WorkingDirectory, "Screenshots\")
            ' A missing or unreadable file leaves bmp as Nothing, so the box stays blank instead
            ' of raising an error.
            Try
                bmp = Image.FromFile(workingDirectory & PublicMethods.ShowGUID(_question.Base.GUID) & ".jpg")
            Catch ex As Exception

            End Try
            pbScreenshot.Image = bmp
        End If

    End Sub

    Private Sub frmScreenshots_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim bmp As Bitmap = pbScreenshot.Image
        pbScreenshot.Image = Nothing
        If Not IsNothing(bmp) Then
            bmp.Dispose()
        End If

        Me.Hide()

    End Sub

End Class
End Namespace
