' Declares a requester that registers an auth cookie and an ident cookie for a url, then sends
' requests and returns each response body as a string. System.Net supplies the Cookie type.
Imports System.Net

Friend Interface IRequestHandler
    Sub RegisterCookies(ByVal authCookie As Cookie, ByVal identCookie As Cookie, url As String)
    ''' <summary>
    ''' When the caller omits them, timeout is 10000 and useGzip is True.
    ''' </summary>
    Function Request(ByVal uri As String,
                                 ByVal method As String,
                                 ByVal version As String,
                                 ByVal body As String,
                                 Optional ByVal timeout As Integer = 10000,
                                 Optional ByVal appKey As String = "YOUR-APPLICATION-KEY",
                                 Optional ByVal useGzip As Boolean = True) As String

    Class GenericResponse
        Public id As String

        ''' <summary>
        ''' Builds a new GenericResponse that carries only the given id.
        ''' </summary>
        Public Shared Function Create(ByVal id As String) As IRequestHandler.GenericResponse
            Return New IRequestHandler.GenericResponse() With {.id = id}
        End Function
    End Class

End Interface
