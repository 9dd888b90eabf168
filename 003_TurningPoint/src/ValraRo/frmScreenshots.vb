' Shows the saved screenshot of one session question in a picture box. Setting Question updates
' the window title and reloads the image from the "Screenshots" folder under the session's working
' directory, using a file named after the question's GUID with a .jpg extension. Both reloading
' and closing dispose the bitmap that was shown before.
Option Explicit On
Option Strict On

Namespace ValraRo
Public Class frmScreenshots
    Private m_Session As Turning.TTSessionLibrary.TTSession = Nothing
    Private m_Question As Turning.TTSessionLibrary.ITTQuestion = Nothing

    Sub New(ByVal session As Turning.TTSessionLibrary.TTSession)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        m_Session = session
    End Sub

    Public Property Question() As Turning.TTSessionLibrary.ITTQuestion
        Get
            Return m_Question
        End Get
        Set(ByVal Value As Turning.TTSessionLibrary.ITTQuestion)
            m_Question = Value
            UpdateScreenshot()
        End Set
    End Property

    ''' <summary>
    ''' The old bitmap is disposed and cleared first, so a missing session or question, or a failed
    ''' load, leaves the box empty.
    ''' </summary>
    Private Sub UpdateScreenshot()
        Dim oImage As Bitmap = Nothing

        If Not IsNothing(m_Question) Then _
            Me.Text = "Screenshots for """ & m_Question.Text & """"

        oImage = CType(pbScreenshot.Image, Bitmap)

        If oImage IsNot Nothing Then oImage.Dispose()
        pbScreenshot.Image = Nothing

        If Not IsNothing(m_Session) Then
            If IsNothing(m_Question) Then
                Exit Sub
            End If

            oImage = Nothing
            Dim ScreenshotPath As String = System.IO.Path.Combine(m_Session.WorkingDirectory, "Screenshots\")
            ' Any exception while loading, such as a missing file, leaves oImage as Nothing, so no
            ' image is shown.
            Try
                oImage = CType(Image.FromFile(ScreenshotPath & Turning.TTSessionLibrary.PublicMethods.ShowGUID(m_Question.Base.GUID) & ".jpg"), Bitmap)
            Catch ex As Exception

            End Try

            pbScreenshot.Image = oImage
        End If
    End Sub

    ''' <summary>
    ''' Releases the displayed bitmap before hiding the form.
    ''' </summary>
    Private Sub frmScreenshots_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim oImage As Bitmap = CType(pbScreenshot.Image, Bitmap)

        pbScreenshot.Image = Nothing

        If Not IsNothing(oImage) Then oImage.Dispose()

        Hide()
    End Sub
End Class
End Namespace
