Namespace My.Resources
    ' The two logo images the About box and the main window's help menu show: the designers name
    ' them TTech_Icon, the resource file holds them as PrileZo_Icon.
    Partial Module Resources
        Public ReadOnly Property TTech_Icon() As System.Drawing.Bitmap
            Get
                Return PrileZo_Icon
            End Get
        End Property

        Public ReadOnly Property TTech_Icon_16x16() As System.Drawing.Bitmap
            Get
                Return PrileZo_Icon_16x16
            End Get
        End Property
    End Module
End Namespace
