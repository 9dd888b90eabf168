Namespace My.Resources
    ''' <summary>The images of Resources.resx (stored as PNG bytes).</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager
        Friend Property Culture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("TTResponseGrids.Resources", GetType(Localization).Assembly)
                Return resourceMan
            End Get
        End Property

        Private Function Image(name As String) As Global.System.Drawing.Bitmap
            Return New Global.System.Drawing.Bitmap(New Global.System.IO.MemoryStream(CType(ResourceManager.GetObject(name, Culture), Byte())))
        End Function

        Friend ReadOnly Property toggleresponse_32x32 As Global.System.Drawing.Bitmap
            Get
                Return Image("toggleresponse_32x32")
            End Get
        End Property
        Friend ReadOnly Property windowShadeDown As Global.System.Drawing.Bitmap
            Get
                Return Image("windowShadeDown")
            End Get
        End Property
        Friend ReadOnly Property windowShadeUp As Global.System.Drawing.Bitmap
            Get
                Return Image("windowShadeUp")
            End Get
        End Property
    End Module
End Namespace
