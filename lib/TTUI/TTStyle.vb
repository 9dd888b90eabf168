''' <summary>
''' The program's look. IsNewUI switches the two looks the forms have (TTForm, TTButton and the
''' panels read it when they paint); the instance holds the colours and font of the old look.
''' </summary>
Public Class TTStyle
    Private Shared _instance As TTStyle
    Private Shared _isNewUI As Boolean

    Public Property FormBackColor As Color = SystemColors.Control
    Public Property ButtonBackColor As Color = SystemColors.Control
    Public Property ControlForeColor As Color = SystemColors.ControlText
    Public Property DefaultFontFamily As String = "Segoe UI"
    ''' <summary>Buttons are drawn flat (no 3-D edge).</summary>
    Public Property FlatStyle As Boolean

    ''' <summary>The colours of the new look.</summary>
    Friend Shared ReadOnly NewBackColor As Color = Color.White
    Friend Shared ReadOnly NewAccentColor As Color = Color.FromArgb(43, 91, 127)
    Friend Shared ReadOnly NewHighlightColor As Color = Color.FromArgb(220, 232, 242)

    Public Shared Function GetInstance() As TTStyle
        If _instance Is Nothing Then _instance = New TTStyle()
        Return _instance
    End Function

    Public Shared Property IsNewUI As Boolean
        Get
            Return _isNewUI
        End Get
        Set(value As Boolean)
            If _isNewUI = value Then Return
            _isNewUI = value
            For Each f As Form In Application.OpenForms
                f.Invalidate(True)
            Next
        End Set
    End Property

    ''' <summary>True where white text reads better than black on the colour.</summary>
    Public Shared Function IsDarkBackground(c As Color) As Boolean
        Return (c.R * 0.299 + c.G * 0.587 + c.B * 0.114) < 128
    End Function

    ''' <summary>The background a form of the current look has.</summary>
    Friend Shared Function FormBack() As Color
        Return If(_isNewUI, NewBackColor, GetInstance().FormBackColor)
    End Function
End Class
