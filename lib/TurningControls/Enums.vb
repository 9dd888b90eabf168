''' <summary>How a StandardButton, ToggleButton or StandardRadioButton draws itself.</summary>
Public Enum TurningButtonStyle
    Standard = 0
    [Default] = 0
    None = 1
    BuiltInButton = 2
    Labeled = 3
    Secondary = 4
    Tertiary = 5
    Alternate = 6
    Colored = 7
    DarkBackground = 8
    dark = 8
    Flat = 9
    GhostGreen = 10
    Glass = 11
    GreenText = 12
    HoverFill = 13
    ImageOnly = 14
    Image = 14
    ImageButton = 15
    ImageHamburger = 16
    LightHover = 17
    NewAppButtonStyle = 18
    Outline = 19
    Silver = 20
    SquareOutline = 21
    TextOnly = 22
    ThemeUI = 23
    Transparent = 24
End Enum

''' <summary>Colour scheme of an AlertLabel or AlertPanel.</summary>
Public Enum TurningAlertStyle
    Warning = 0
    Info = 1
    Alert = 2
    ErrorAndHelp = 3
    Secondary = 4
    YellowAlert = 5
End Enum

Public Enum TurningCheckBoxStyle
    Standard = 0
    Slider = 1
End Enum

''' <summary>Which side of a StandardRadioButton is rounded (the ends of a segmented pair).</summary>
Public Enum Corners
    None = 0
    Left = 1
    Right = 2
End Enum
