Namespace TTChart
''' <summary>
''' Settings for a results chart. The AW and TP groups hold the same kinds of setting, kept apart so
''' each can be configured on its own.
''' </summary>
Public Interface ITTChartSettings
    Property DisplayFont As Font
    Property TableFont As Font
    Property ResultsDisplay As ResultsDisplayType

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

    Enum ResultsDisplayType
        AFTER
        DURING
    End Enum

    Enum TTChartType
        CHART_2D
        CHART_3D
        VERTICAL
        HORIZONTAL
        PIE_3D
        PIE_DISTRIBUTED
        OFFSET
        DOUGHNUT
        RESPONSES_ONLY
    End Enum

    Enum DataValueFormat
        PERCENT_0
        PERCENT_1
        PERCENT_2
        COUNT
    End Enum

    Enum LabelFormat
        TEXT
        BULLETS
    End Enum

    ''' <summary>
    ''' Selects which count the percentage values are based on.
    ''' </summary>
    Enum TTResponseDivisor
        DEVICES
        RESPONSES
        PARTICIPANTS
    End Enum
End Interface
End Namespace
