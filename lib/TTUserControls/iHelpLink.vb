''' <summary>A view that offers a link to its page of the online help (shown in the main window's help menu).</summary>
Public Interface iHelpLink
    ReadOnly Property HasHelpLink As Boolean
    ReadOnly Property HelpLink As String
    ReadOnly Property HelpLinkText As String
End Interface
