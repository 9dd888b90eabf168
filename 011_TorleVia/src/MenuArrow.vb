''' <summary>
''' Menu arrow placement: None (0), Left (1) or Right (2).
''' </summary>
Friend Enum MenuArrow
    None = 0
    Left
    Right
End Enum
