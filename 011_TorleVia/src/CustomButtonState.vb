''' <summary>
''' Button drawing states numbered 1 to 5; no member is zero.
''' </summary>
Enum CustomButtonState
    Normal = 1
    Hot
    Pressed
    Disabled
    Focused
End Enum
