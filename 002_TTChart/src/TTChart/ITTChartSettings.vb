Namespace TTChart
''' <summary>
''' Settings for a results chart. The AW and TP groups hold the same kinds of setting, kept apart so
''' each can be configured on its own.
''' </summary>
Public Interface ITTChartSettings
    Property DisplayFont As Font
    Property TableFont As Font
    ''' <summary>
    ''' ResultsDisplayType and the other enums are nested in this interface, so code outside it
    ''' names them as ITTChartSettings.ResultsDisplayType and so on.
    ''' </summary>
    Property ResultsDisplay As ResultsDisplayType

    ''' <summary>
    ''' Each AW setting from here to AWShowResults has a TP counterpart of the same type below, so
    ''' the two groups can be set to different values.
    ''' </summary>
    Property AWChartType As TTChartType
    Property AWChartLabelFormat As LabelFormat
    Property AWChartValueFormat As DataValueFormat
    Property AWResponseDivisor As TTResponseDivisor
    Property AWShowResults As Boolean

    Property TPChartType As TTChartType
    Property TPChartLabelFormat As LabelFormat
    Property TPChartValueFormat As DataValueFormat
    Property TPResponseDivisor As TTResponseDivisor
    Property TPShowResults As Boolean
    Property TPAutoFormatChart As Boolean
    ''' <summary>Bar colour by answer index.</summary>
    Default Property AWChartColors(Index As Integer) As Color

    Enum ResultsDisplayType
        AFTER
        DURING
        UserChoices
        ''' <summary>
        ''' Each alias takes the value of the member it names, so AfterPolling and eAfterPolling
        ''' both equal AFTER (0). UserChoices stays 2 because the aliases come after it and set
        ''' their values explicitly.
        ''' </summary>
        AfterPolling = AFTER : eAfterPolling = AFTER
        DuringPolling = DURING : eDuringPolling = DURING
    End Enum

    Enum TTChartType
        ''' <summary>
        ''' Members without explicit values number from zero in order, so CHART_2D is 0, VERTICAL is
        ''' 2 and LINE is 9.
        ''' </summary>
        CHART_2D
        CHART_3D
        VERTICAL
        HORIZONTAL
        PIE_3D
        PIE_DISTRIBUTED
        OFFSET
        DOUGHNUT
        RESPONSES_ONLY
        LINE
        ''' <summary>
        ''' Several names share one value here, such as TwoD = Bar2D = CHART_2D = 0. Compare members
        ''' by value, since ToString may return any of the names that share it.
        ''' </summary>
        TwoD = CHART_2D : Bar2D = CHART_2D
        ThreeD = CHART_3D : Bar3D = CHART_3D
        Column = VERTICAL : VerticalBar = VERTICAL
        Bar = HORIZONTAL : HorizontalBar = HORIZONTAL
        Pie3D = PIE_3D
        PieCircle = PIE_DISTRIBUTED : Pie = PIE_DISTRIBUTED
        PieOffestCircle = OFFSET : OffsetPie = OFFSET
        PieRing = DOUGHNUT
        ResponseSummary = RESPONSES_ONLY : ResponsesOnly = RESPONSES_ONLY
    End Enum

    Enum DataValueFormat
        ''' <summary>
        ''' PERCENT_0 to PERCENT_2 are 0 to 2, and COUNT is 3.
        ''' </summary>
        PERCENT_0
        PERCENT_1
        PERCENT_2
        COUNT
        ''' <summary>
        ''' Percent, ZeroP, Whole and the other aliases here all store 0, so a saved value reads
        ''' back the same whichever name wrote it.
        ''' </summary>
        Percent = PERCENT_0 : ZeroP = PERCENT_0 : P0Percent = PERCENT_0 : PercentageOnly = PERCENT_0 : Whole = PERCENT_0
        PercentInDecimal1 = PERCENT_1 : OneP = PERCENT_1 : P1Percent = PERCENT_1 : Rounded = PERCENT_1
        PercentInDecimal2 = PERCENT_2 : TwoP = PERCENT_2 : P2Percent = PERCENT_2 : Precise = PERCENT_2
        Counts = COUNT : ResponseCount = COUNT : CountOnly = COUNT : Number = COUNT
    End Enum

    Enum LabelFormat
        TEXT
        BULLETS
        ''' <summary>
        ''' AnswerText and raw equal TEXT (0), and Value equals BULLETS (1).
        ''' </summary>
        AnswerText = TEXT : raw = TEXT
        Value = BULLETS
    End Enum

    ''' <summary>
    ''' Selects which count the percentage values are based on.
    ''' </summary>
    Enum TTResponseDivisor
        DEVICES
        RESPONSES
        PARTICIPANTS
        ''' <summary>
        ''' Each singular alias equals its plural member, so Device = DEVICES = 0.
        ''' </summary>
        Device = DEVICES
        ResponseCount = RESPONSES
        Participant = PARTICIPANTS
    End Enum
End Interface
End Namespace
