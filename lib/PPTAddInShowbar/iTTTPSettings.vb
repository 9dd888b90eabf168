''' <summary>
''' The program's settings as the PowerPoint showbar sees them: the PowerPoint polling enums and
''' the ApplyAll request that the showbar passes on to the add-in.
''' </summary>
Public Interface iTTTPSettings
    Enum PromptTypes
        None = 0
        [Default] = 1
        Bevel = 2
        Explosion = 3
        Speech = 4
        Zoom = 5
    End Enum

    ''' <summary>The countdown in seconds; Manual leaves it to the time set by hand.</summary>
    Enum TPCountdownType
        None = 0
        _5Secs = 5
        _10Secs = 10
        _15Secs = 15
        _20Secs = 20
        _30Secs = 30
        Manual = -1
    End Enum

    Enum ResponseWareRendering
        PDF = 0
    End Enum

    Property CollapseShowbar As Boolean

    ''' <summary>One setting (Message names it, Data holds its value) to put on every slide.</summary>
    Event ApplyAll(Message As String, Data As String)
End Interface
