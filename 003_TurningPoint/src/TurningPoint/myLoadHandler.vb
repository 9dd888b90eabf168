' Turns CefSharp's load callbacks into a single PageLoaded event. Only OnFrameLoadEnd acts,
' raising PageLoaded with the URL once the main frame finishes; the loading-state, frame-start and
' load-error callbacks do nothing.
Imports CefSharp
Namespace TurningPoint
Public Class myLoadHandler
    Implements ILoadHandler

    Public Event PageLoaded(ByVal newPage As String)

    Public Sub OnLoadingStateChange(chromiumWebBrowser As IWebBrowser, loadingStateChangedArgs As LoadingStateChangedEventArgs) Implements ILoadHandler.OnLoadingStateChange

    End Sub

    Public Sub OnFrameLoadStart(chromiumWebBrowser As IWebBrowser, frameLoadStartArgs As FrameLoadStartEventArgs) Implements ILoadHandler.OnFrameLoadStart

    End Sub

    Public Sub OnFrameLoadEnd(chromiumWebBrowser As IWebBrowser, frameLoadEndArgs As FrameLoadEndEventArgs) Implements ILoadHandler.OnFrameLoadEnd
        ' Subframes such as iframes also trigger this callback, so the IsMain check keeps
        ' PageLoaded from firing for them.
        If frameLoadEndArgs.Frame.IsMain Then
            RaiseEvent PageLoaded(frameLoadEndArgs.Url)
        End If
    End Sub

    Public Sub OnLoadError(chromiumWebBrowser As IWebBrowser, loadErrorArgs As LoadErrorEventArgs) Implements ILoadHandler.OnLoadError

    End Sub
End Class
End Namespace
