''' <summary>
''' Models a file upload exchange: UploadFileRequest, created only through PrepJPG, starts preset as
''' a JPEG image with no hash and zero length, and UploadFileResponse carries a file id plus upload
''' and download URL strings.
''' </summary>
Friend Class UploadFileRequest

#Region "Fields"
  Public type As String = "IMAGE"
  Public hash As String = Nothing
  Public filename As String = "image.jpeg"
  Public contentType As String = "image/jpeg"
  Public contentLength As Integer = 0
#End Region

#Region "Constructor"
  Private Sub New()
  End Sub
  Public Shared Function PrepJPG() As UploadFileRequest
    Return New UploadFileRequest
  End Function
#End Region

End Class

Friend Class UploadFileResponse

#Region "Fields"
  Public fileId As String = Nothing
  Public uploadUrl As String = Nothing
  Public downloadUrl As String = Nothing
#End Region

End Class
