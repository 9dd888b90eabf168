Namespace My.Resources
    ' The two logo images the About box and the main window's help menu show, looked up like the
    ' other images of this resource file.
    Partial Module Resources
        Public ReadOnly Property TTech_Icon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TTech_Icon", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property TTech_Icon_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TTech_Icon_16x16", Culture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
