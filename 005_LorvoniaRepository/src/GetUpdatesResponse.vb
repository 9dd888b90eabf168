''' <summary>
''' Holds a list of product update entries, each with a product key, display name, three-part
''' major.minor.patch version, two URL strings and an update command string.
''' </summary>
Public Class GetUpdatesResponse

#Region "Data"
  Public Class ProductUpdate
    Public product As String
    Public name As String
    Public version As UpdateVersion
    Public userGuideUrl As String
    Public updateFileUrl As String
    Public updateCommand As String
  End Class
  Public Class UpdateVersion
    Public major As Integer
    Public minor As Integer
    Public patch As Integer
  End Class
#End Region

#Region "Fields"
  Public products As List(Of ProductUpdate)
#End Region

End Class
