Namespace TurningPoint
''' <summary>
''' Represents a request to upload the given image.
''' </summary>
''' <remarks></remarks>
Public Class UploadRequest

    ''' <summary>
    ''' The Base 64 encoded data of the image to be uploaded.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property data() As String
    ''' <summary>
    ''' The filename of the image to be uploaded.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property filename() As String


End Class
End Namespace
