Imports System.IO

Namespace Global.TTMessaging

  ''' <summary>
  ''' One message on the pipe: its code (a ClientMessages or ServerMessages number), the request ID
  ''' that a reply carries back, and named text values under the keys of the Messages module.
  ''' </summary>
  Public Class TTMessage
    Public Msg As Long
    Public ID As Integer
    Private ReadOnly _values As New Dictionary(Of String, String)

    Public Sub New(ByVal lMsg As Long, ByVal iID As Integer)
      Msg = lMsg
      ID = iID
    End Sub

    ''' <summary>The value under a key, Nothing when the message holds none.</summary>
    Default Public Property Item(ByVal key As String) As String
      Get
        Dim value As String = Nothing
        _values.TryGetValue(key, value)
        Return value
      End Get
      Set(ByVal value As String)
        _values(key) = value
      End Set
    End Property

    Friend Sub Write(ByVal writer As BinaryWriter)
      writer.Write(Msg)
      writer.Write(ID)
      writer.Write(_values.Count)
      For Each pair In _values
        writer.Write(pair.Key)
        writer.Write(pair.Value IsNot Nothing)
        If pair.Value IsNot Nothing Then writer.Write(pair.Value)
      Next
    End Sub

    Friend Shared Function Read(ByVal reader As BinaryReader) As TTMessage
      Dim oMsg As New TTMessage(reader.ReadInt64(), reader.ReadInt32())
      For i As Integer = 1 To reader.ReadInt32()
        Dim key As String = reader.ReadString()
        oMsg._values(key) = If(reader.ReadBoolean(), reader.ReadString(), Nothing)
      Next
      Return oMsg
    End Function
  End Class

End Namespace
