Namespace CEFSharpUtilityClasses
    ''' <summary>Tells of every redirect the sign-in browser follows.</summary>
    Public Class myRequestHandler
        Implements CefSharp.IRequestHandler

        Private ReadOnly _culture As String
        ''' <summary>
        ''' Raised with the URL the browser is being redirected to, on the thread CefSharp calls
        ''' OnBeforeBrowse on, so a handler that touches a form must marshal to that form's thread.
        ''' </summary>
        Public Event Redirect(location As String)

        Public Sub New(culture As String)
            _culture = culture
        End Sub

        Public Function OnBeforeBrowse(browserControl As CefSharp.IWebBrowser, browser As CefSharp.IBrowser, frame As CefSharp.IFrame, request As CefSharp.IRequest, userGesture As Boolean, isRedirect As Boolean) As Boolean Implements CefSharp.IRequestHandler.OnBeforeBrowse
            ' Only redirects raise the event; the first navigation and the user's own clicks do
            ' not.
            If isRedirect Then RaiseEvent Redirect(request.Url)
            ' False lets every navigation go on; the handler only watches.
            Return False
        End Function
    End Class
End Namespace
