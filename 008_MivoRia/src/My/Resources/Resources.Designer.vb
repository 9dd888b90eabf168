Namespace My.Resources
    ''' <summary>The images of Resources.resx.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager
        Friend Property Culture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("MivoRia.Resources", GetType(Localization).Assembly)
                Return resourceMan
            End Get
        End Property
        Friend ReadOnly Property category_16 As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(New Global.System.IO.MemoryStream(CType(ResourceManager.GetObject("category_16", Culture), Byte())))
            End Get
        End Property
        Friend ReadOnly Property standard_16 As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(New Global.System.IO.MemoryStream(CType(ResourceManager.GetObject("standard_16", Culture), Byte())))
            End Get
        End Property
    End Module
End Namespace
