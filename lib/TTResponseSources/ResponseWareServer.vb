Namespace Global.Turning.TTResponseWare
    ''' <summary>The ResponseWare server: the proxy credentials its requests go out with.</summary>
    Public Module ResponseWareServer
        Public ReadOnly Property Credentials As Net.ICredentials
        Public Sub SetCredentials(credentials As Net.NetworkCredential)
            _Credentials = credentials
        End Sub
    End Module
End Namespace
