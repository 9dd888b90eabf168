' Stores the default look and behaviour of two chart families whose settings carry the AW and TP
' prefixes, plus fonts and a results-display mode shared by both. Each property is a plain backing
' field with a fixed default, except the indexed colour property, which bounds-checks against a
' ten-entry palette. Common creates one of these as its module-wide settings object, which is used
' until Initialize swaps in another ITTChartSettings implementation.
Imports System.Drawing
Imports System.Windows.Forms

Namespace TTChart
    Public Class BaseChartSettings
        Implements ITTChartSettings

        ''' <summary>
        ''' The constructor fills the palette and creates both fonts; field initializers such as the
        ''' enum defaults below have already run by the time this body executes.
        ''' </summary>
        Public Sub New()
            _AWChartColors = New Color(9) {}
            ' Ten colours in slot order, so index 0 is red and index 9 is royal blue; the literal
            ' must stay at exactly ten entries because the accessors accept indices 0 through 9
            ' only.
            _AWChartColors = New Color() {Color.Red, Color.Yellow, Color.Green, Color.Orange, Color.Blue, Color.Teal, Color.Purple, Color.Lime,
                    Color.Maroon, Color.RoyalBlue}

            ' Both fonts use Segoe UI and the size argument is in points, so the display font is
            ' 20 pt and the table font 24 pt.
            _DisplayFont = New Font("Segoe UI", 20.0!)
            _TableFont = New Font("Segoe UI", 24.0!)
        End Sub

        ''' <summary>
        ''' Declared with upper bound 9, which gives ten elements; the constructor replaces this
        ''' array with the palette literal.
        ''' </summary>
        Private _AWChartColors(9) As Color
        ''' <summary>
        ''' The default property of ITTChartSettings, so settings(i) reads colour i.
        ''' </summary>
        Public Property AWChartColors(Index As Integer) As Color Implements ITTChartSettings.AWChartColors
            Get
                ' Any index from 0 to 9 reads its slot; anything else, such as -1 or 10, returns
                ' gray instead of throwing.
                If Index > -1 AndAlso Index < 10 Then Return _AWChartColors(Index)
                Return Color.Gray
            End Get
            Set(ByVal value As Color)
                ' Writes outside 0 to 9 are dropped without an error, so the palette never grows
                ' beyond ten colours.
                If Index > -1 AndAlso Index < 10 Then _AWChartColors(Index) = value
            End Set
        End Property

        ''' <summary>
        ''' AW and TP each keep their own label format, value format, chart type, divisor and
        ''' show-results flag, and both start from the same defaults: TEXT labels, COUNT values,
        ''' CHART_3D, DEVICES and True.
        ''' </summary>
        Private _AWChartLabelFormat As ITTChartSettings.LabelFormat = ITTChartSettings.LabelFormat.TEXT
        Public Property AWChartLabelFormat() As ITTChartSettings.LabelFormat Implements ITTChartSettings.AWChartLabelFormat
            Get
                Return _AWChartLabelFormat
            End Get
            Set(ByVal value As ITTChartSettings.LabelFormat)
                _AWChartLabelFormat = value
            End Set
        End Property

        Private _TPChartLabelFormat As ITTChartSettings.LabelFormat = ITTChartSettings.LabelFormat.TEXT
        Public Property TPChartLabelFormat() As ITTChartSettings.LabelFormat Implements ITTChartSettings.TPChartLabelFormat
            Get
                Return _TPChartLabelFormat
            End Get
            Set(ByVal value As ITTChartSettings.LabelFormat)
                _TPChartLabelFormat = value
            End Set
        End Property

        Private _AWChartValueFormat As ITTChartSettings.DataValueFormat = ITTChartSettings.DataValueFormat.COUNT
        Public Property AWChartValueFormat() As ITTChartSettings.DataValueFormat Implements ITTChartSettings.AWChartValueFormat
            Get
                Return _AWChartValueFormat
            End Get
            Set(ByVal value As ITTChartSettings.DataValueFormat)
                _AWChartValueFormat = value
            End Set
        End Property

        Private _TPChartValueFormat As ITTChartSettings.DataValueFormat = ITTChartSettings.DataValueFormat.COUNT
        Public Property TPChartValueFormat() As ITTChartSettings.DataValueFormat Implements ITTChartSettings.TPChartValueFormat
            Get
                Return _TPChartValueFormat
            End Get
            Set(ByVal value As ITTChartSettings.DataValueFormat)
                _TPChartValueFormat = value
            End Set
        End Property

        Private _AWChartType As ITTChartSettings.TTChartType = ITTChartSettings.TTChartType.CHART_3D
        Public Property AWChartType() As ITTChartSettings.TTChartType Implements ITTChartSettings.AWChartType
            Get
                Return _AWChartType
            End Get
            Set(ByVal value As ITTChartSettings.TTChartType)
                _AWChartType = value
            End Set
        End Property

        Private _TPChartType As ITTChartSettings.TTChartType = ITTChartSettings.TTChartType.CHART_3D
        Public Property TPChartType() As ITTChartSettings.TTChartType Implements ITTChartSettings.TPChartType
            Get
                Return _TPChartType
            End Get
            Set(ByVal value As ITTChartSettings.TTChartType)
                _TPChartType = value
            End Set
        End Property

        ''' <summary>
        ''' The setter stores whatever reference it is given, including Nothing, and does not
        ''' dispose the font it replaces.
        ''' </summary>
        Private _DisplayFont As Font
        Public Property DisplayFont() As Font Implements ITTChartSettings.DisplayFont
            Get
                Return _DisplayFont
            End Get
            Set(ByVal value As Font)
                _DisplayFont = value
            End Set
        End Property

        Private _TableFont As Font
        Public Property TableFont() As Font Implements ITTChartSettings.TableFont
            Get
                Return _TableFont
            End Get
            Set(ByVal value As Font)
                _TableFont = value
            End Set
        End Property

        ''' <summary>
        ''' Like the other enum settings, the setter stores the value without checking that it is a
        ''' defined member of the enum.
        ''' </summary>
        Private _AWResponseDivisor As ITTChartSettings.TTResponseDivisor = ITTChartSettings.TTResponseDivisor.DEVICES
        Public Property AWResponseDivisor() As ITTChartSettings.TTResponseDivisor Implements ITTChartSettings.AWResponseDivisor
            Get
                Return _AWResponseDivisor
            End Get
            Set(ByVal value As ITTChartSettings.TTResponseDivisor)
                _AWResponseDivisor = value
            End Set
        End Property
        Private _TPResponseDivisor As ITTChartSettings.TTResponseDivisor = ITTChartSettings.TTResponseDivisor.DEVICES
        Public Property TPResponseDivisor() As ITTChartSettings.TTResponseDivisor Implements ITTChartSettings.TPResponseDivisor
            Get
                Return _TPResponseDivisor
            End Get
            Set(ByVal value As ITTChartSettings.TTResponseDivisor)
                _TPResponseDivisor = value
            End Set
        End Property

        Private _AWShowResults As Boolean = True
        Public Property AWShowResults() As Boolean Implements ITTChartSettings.AWShowResults
            Get
                Return _AWShowResults
            End Get
            Set(ByVal value As Boolean)
                _AWShowResults = value
            End Set
        End Property

        Private _TPShowResults As Boolean = True
        Public Property TPShowResults() As Boolean Implements ITTChartSettings.TPShowResults
            Get
                Return _TPShowResults
            End Get
            Set(ByVal value As Boolean)
                _TPShowResults = value
            End Set
        End Property

        ''' <summary>
        ''' Only the TP family has an auto-format flag, and it defaults to True.
        ''' </summary>
        Private _TPAutoFormatChart As Boolean = True
        Public Property TPAutoFormatChart() As Boolean Implements ITTChartSettings.TPAutoFormatChart
            Get
                Return _TPAutoFormatChart
            End Get
            Set(ByVal value As Boolean)
                _TPAutoFormatChart = value
            End Set
        End Property

        ''' <summary>
        ''' A single results-display mode, defaulting to AFTER, applies to both chart families.
        ''' </summary>
        Private _ResultsDisplay As ITTChartSettings.ResultsDisplayType = ITTChartSettings.ResultsDisplayType.AFTER
        Public Property ResultsDisplay() As ITTChartSettings.ResultsDisplayType Implements ITTChartSettings.ResultsDisplay
            Get
                Return _ResultsDisplay
            End Get
            Set(ByVal value As ITTChartSettings.ResultsDisplayType)
                _ResultsDisplay = value
            End Set
        End Property


    End Class
End Namespace
