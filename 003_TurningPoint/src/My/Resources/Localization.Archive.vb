Namespace My.Resources
    ' The archive result messages that frmArchiveSuccess shows (no failed session, one, several: {0}).
    Partial Public Class Localization
        Public Shared ReadOnly Property ArchiveSuccess_0() As String
            Get
                ' The string is looked up on every read rather than cached, so a change to
                ' resourceCulture shows on the next call. When resourceCulture is Nothing,
                ' GetString uses the current UI culture.
                Return ResourceManager.GetString("ArchiveSuccess_0", resourceCulture)
            End Get
        End Property
        Public Shared ReadOnly Property ArchiveSuccess_1() As String
            Get
                ' GetString returns Nothing when the key is not found.
                Return ResourceManager.GetString("ArchiveSuccess_1", resourceCulture)
            End Get
        End Property
        Public Shared ReadOnly Property ArchiveSuccess_2() As String
            Get
                Return ResourceManager.GetString("ArchiveSuccess_2", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
