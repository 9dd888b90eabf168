''' <summary>
''' Bit flags for rectangle corners; combine with Or, All is 1+2+4+8 = 15.
''' </summary>
<Flags()> _
Enum Corners
    None = 0
    TopLeft = 1
    TopRight = 2
    BottomLeft = 4
    BottomRight = 8
    All = TopLeft Or TopRight Or BottomLeft Or BottomRight
End Enum
