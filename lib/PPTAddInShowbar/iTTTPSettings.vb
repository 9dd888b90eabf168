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

    ''' <summary>The countdown shown while polling: none, 5 to 30 seconds, or the time set by hand.</summary>
    Enum TPCountdownType
        None = -1
        _5Secs = 0
        _10Secs = 1
        _15Secs = 2
        _20Secs = 3
        _30Secs = 4
        Manual = 5
    End Enum

    Enum ResponseWareRendering
        PDF = 0
    End Enum

    Property CollapseShowbar As Boolean
    Property CountdownTimer As TPCountdownType
    Property DefaultCountdownTime As Integer
    Property PromptType As PromptTypes
    Property AcceptFirstResponseOnly As Boolean
    Property ShortcutKey_ShowHideResponseGrid As String
    Property ShortcutKey_ShowHideConnectionInfo As String

    ''' <summary>What the fastest-responder, leader and team fetches count, show and how they score.</summary>
    Property IncludeNonResponders As Boolean
    Property DisplayCorrectRespondersOnly As Boolean
    Property ParticipantCount_FastestResponders As Integer
    Property ParticipantCount_ParticipantScores As Integer
    Property TeamDisplayCount As Integer
    Property ParticipantInfo_FastestResponders As TurningPoint_Anywhere.iTTTPAWSettings.TTParticipantInfo
    Property ParticipantInfo_ParticipantScores As TurningPoint_Anywhere.iTTTPAWSettings.TTParticipantInfo
    Property ScoreCalculation_ParticipantScores As TurningPoint_Anywhere.iTTTPAWSettings.TTScoreCalculation
    Property ScoreCalculation_TeamScores As TurningPoint_Anywhere.iTTTPAWSettings.TTScoreCalculation

    ''' <summary>One setting (Message names it, Data holds its value) to put on every slide.</summary>
    Event ApplyAll(Message As String, Data As String)
End Interface
