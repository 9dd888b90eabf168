''' <summary>
''' Two image colors, White = 1 and Black = 2; zero unnamed.
''' </summary>
Enum DefaultImageColor
    White = 1
    Black
End Enum
