''' <summary>
''' The program's settings as Anywhere polling sees them: the chart settings and the enums of its
''' competition and results views.
''' </summary>
Public Interface iTTTPAWSettings
    Inherits TTChart.ITTChartSettings

    ''' <summary>Same values as Turning.TTSessionLibrary.TTParticipantDisplay.</summary>
    Enum TTParticipantInfo
        DeviceID = 0 : ParticipantDeviceID = 0
        Name = 1 : ParticipantName = 1
        IDAndName = 2
        SchoolID = 3 : ParticipantUserID = 3
    End Enum

    ''' <summary>Same values as Turning.TTSessionLibrary.TTScoreCalculation.</summary>
    Enum TTScoreCalculation
        Cumulative = 0 : total = 0
        SingleScore = 2
    End Enum

    Enum TTResultsDisplay
        horizontal_bar = 0
    End Enum
End Interface
