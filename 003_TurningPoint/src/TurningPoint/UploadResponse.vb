Namespace TurningPoint
''' <summary>
''' Represents the response of an image upload operation.
''' </summary>
''' <remarks></remarks>
Public Class UploadResponse
    ''' <summary>
    ''' The id of the uploaded image.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property id() As String

End Class
End Namespace
