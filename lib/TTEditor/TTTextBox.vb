''' <summary>The editor's text box. Its one caller (the question list) only imports the type under the alias ttTextBox.</summary>
Public Class TTTextBox
    Inherits TextBox
End Class
