' The menu enums 003's settings page casts its selected indices to; each keeps the order of its menu
' and the values of the NXT enum it stands for.
Partial Public Interface ITTTKSettings
    Enum TestLoginType
        None = NXTUserIDLogin.Off : Off = NXTUserIDLogin.Off
        RequiredPrevious = NXTUserIDLogin.RequiredPrevious
        RequiredClear = NXTUserIDLogin.RequiredClear
    End Enum

    Enum TimeLimit
        Unlimited = 0 : None = 0
        SetDuration = 1
        SetEndTime = 2
    End Enum

    Enum TestEndMessage
        [Default] = NXTTestComplete.None : None = NXTTestComplete.None
        PointTotal = NXTTestComplete.PointTotal
        Percentage = NXTTestComplete.Percentage
        PointTotalPercentage = NXTTestComplete.PointTotalPercentage
        Custom = NXTTestComplete.Custom
    End Enum
End Interface
