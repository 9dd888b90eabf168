' Renders grouped bar charts of TTResults data into a bitmap, flat or in a pseudo-3D style,
' optionally with a value scale on the left. GenerateImage is the single entry point and shares
' all layout state through fields. It first measures on a scratch bitmap: DetermineDataLimits,
' then DetermineScaleValues, DetermineLabelWidths, DeterminePlotAreas and DetermineBarWidth. The
' last two may run again once scale mode is forced. DrawChart then paints the scale, the rotated
' labels and every bar onto a fresh bitmap sized to the final layout. The shared GenerateFakeData
' methods build sample input in the same nested shape.
Imports System.Drawing.Drawing2D
Imports Turning.TTSessionLibrary

Namespace TTChart
Public Class TTChartGenerator

    ''' <summary>
    ''' Replaced in DrawChart by a bitmap of the final computed size; the first instance only serves
    ''' as a surface for MeasureString.
    ''' </summary>
    Private _image As Bitmap
    Private _graphic As Graphics

    Private _scaleLabelWidth As Integer
    Private _dataLabelWidth As Integer
    Private _sectionLabelWidth As Integer


    ' Determine the effective height and width of the chart, including labels/scales etc
    Private _imageHeight As Integer = 600
    Private _imageWidth As Integer = 800
    Private _marginThickness As Integer = 15
    ''' <summary>
    ''' Copied from the chart data on every GenerateImage call; COUNT plots raw counts, and any
    ''' other value plots percentages of the section total.
    ''' </summary>
    Private _valueFormat As ITTChartSettings.DataValueFormat = ITTChartSettings.DataValueFormat.COUNT

    ''' <summary>
    ''' Outer list holds sections, inner list holds bars; each bar's Results become individual
    ''' columns on the chart.
    ''' </summary>
    Private _data As List(Of List(Of TTResults))

    ''' <summary>
    ''' Largest plotted value, later raised by DetermineScaleValues to the top of the scale so bar
    ''' heights are measured against the top label.
    ''' </summary>
    Private _maxResult As Double = 0
    ''' <summary>
    ''' Total number of individual results across every section and bar, i.e. the number of columns
    ''' drawn.
    ''' </summary>
    Private _barCount As Integer = 0
    ''' <summary>
    ''' Largest number of results held by any single bar, which is the number of answer groups along
    ''' the x axis.
    ''' </summary>
    Private _sectionCount As Integer = 0

    Private Shared ReadOnly _miniumBarThickness As Double = 10
    Private _barThickness As Double = 0
    Private _seperatorThickness As Double = 0

    Private _scalewidth As Integer = 50
    Private _scaleheight As Integer = 0

    Private _labelHeight As Integer = 50
    ''' <summary>
    ''' Overwritten from DesiredSize in GenerateImage; these initializers only hold until then.
    ''' </summary>
    Private _chartHeight As Integer = _imageHeight - _labelHeight - 2 * _marginThickness
    Private _chartWidth As Integer = _imageWidth - _scalewidth - 2 * _marginThickness

    Private _displayFont As Font = New Font("Segoe UI", 12)

    Private _usingScale As Boolean = False
    Private _using3D As Boolean = True

    Private _sectionLabels() As String
    ''' <summary>
    ''' Default only; DetermineScaleValues always rebuilds this array, top value first, before it is
    ''' measured or drawn.
    ''' </summary>
    Private _scaleLabels() As String = {"100%", "80%", "60%", "40%", "20%", "0%"}
    ''' <summary>
    ''' One entry per section, appended by DetermineDataLimits, which is why GenerateImage clears it
    ''' before each run.
    ''' </summary>
    Private _sectionTotals As List(Of Integer) = New List(Of Integer)


    Private _colors() As Color = New Color() {Color.Blue, Color.Red, Color.Yellow, Color.Green, Color.Purple, Color.Orange, Color.Brown, Color.Gray, Color.White, Color.Black}

    ''' <summary>
    ''' Generates sample data
    ''' </summary>
    Public Shared Function GenerateFakeData2() As List(Of List(Of TTResults))
        ' One section holding one bar with ten results counted 1 to 10, so the accumulated totals
        ' reach 55.
        Dim data As List(Of List(Of TTResults)) = New List(Of List(Of TTResults))
        Dim si As Integer = 0
        Dim q As Integer
        Dim totals As Integer = 0
        Do While (si <= 0)
            data.Add(New List(Of TTResults))
            q = 0
            Do While (q <= 0)
                data.Item(si).Add(New TTResults)
                Dim bi As Integer = 0
                Do While (bi <= 9)
                    Dim sr As TTResult = New TTResult(bi + 1, Nothing, Nothing)
                    sr.Count = si * 5 + q + bi + 1
                    totals += sr.Count
                    data.Item(si).Item(q).Results.Add(sr)
                    bi = (bi + 1)
                Loop
                data.Item(si).Item(q).Responders = totals
                data.Item(si).Item(q).Responses = totals
                data.Item(si).Item(q).Participants = totals
                q = (q + 1)
            Loop
            si = (si + 1)
        Loop
        Return data
    End Function
    ''' <summary>
    ''' Five sections of three bars, each with the five named answers.
    ''' </summary>
    Public Shared Function GenerateFakeData() As List(Of List(Of TTResults))
        Dim data As List(Of List(Of TTResults)) = New List(Of List(Of TTResults))
        Dim answers() As String = {"Answer One", "Answer Two", "Answer Three", "Answer Four", "Answer Five"}
        Dim si As Integer = 0
        Dim q As Integer
        Dim totals As Integer
        Do While (si <= 4)
            data.Add(New List(Of TTResults))
            q = 0
            Do While (q <= 2)
                data.Item(si).Add(New TTResults)
                totals = 0
                For bi As Integer = 0 To answers.Length - 1

                    Dim sr As TTResult = New TTResult(answers(bi), Nothing, Nothing)
                    ' Every answer in a bar gets the same count; for example si=2, q=1 gives 11
                    ' for each answer and totals of 55, because totals is reset per bar.
                    sr.Count = si * 5 + q
                    totals += sr.Count
                    data.Item(si).Item(q).Results.Add(sr)
                Next
                data.Item(si).Item(q).Responders = totals
                data.Item(si).Item(q).Responses = totals
                data.Item(si).Item(q).Participants = totals
                q = (q + 1)
            Loop
            si = (si + 1)
        Loop
        Return data
    End Function

    ''' <summary>
    ''' Random sample data; the loops below are inclusive, so each dimension is one larger than its
    ''' random value, e.g. sections=3 yields four sections.
    ''' </summary>
    Public Shared Function GenerateFakeDataRandom() As List(Of List(Of TTResults))
        Dim data As List(Of List(Of TTResults)) = New List(Of List(Of TTResults))

        Dim sections As Integer = Math.Ceiling(Rnd() * 5)
        Dim barCount As Integer = Math.Ceiling(Rnd() * 5)
        Dim barSize As Integer = Math.Ceiling(Rnd() * 10)

        Dim si As Integer
        Dim q As Integer
        Dim totals As Integer

        For si = 0 To sections
            data.Add(New List(Of TTResults))
            For q = 0 To barCount
                data.Item(si).Add(New TTResults)

                For bi As Integer = 0 To barSize
                    Dim sr As TTResult = New TTResult(bi + 1, Nothing, Nothing)
                    sr.Count = si * 5 + q + CInt(Math.Ceiling(Rnd() * 5))
                    ' totals is never reset, so Responders, Responses and Participants hold a
                    ' running sum over all bars built so far.
                    totals += sr.Count
                    data.Item(si).Item(q).Results.Add(sr)

                Next
                data.Item(si).Item(q).Responders = totals
                data.Item(si).Item(q).Responses = totals
                data.Item(si).Item(q).Participants = totals

            Next
        Next
        Return data
    End Function


    ''' <summary>
    ''' Single pass over the data that fills _sectionTotals, _maxResult, _barCount, _sectionCount,
    ''' _sectionLabels and the widest value label, all of which later layout steps depend on.
    ''' </summary>
    Private Sub DetermineDataLimits()
        For Each section In _data

            Dim totals As Integer = 0

            For Each bar In section
                ' A section's total is the sum of Responses over its bars; percentages are taken
                ' against this, not against each bar's own responses.
                totals += bar.Responses
            Next

            ' avoid divide by 0
            If totals = 0 Then
                totals = 1
            End If

            _sectionTotals.Add(totals)

            For Each bar In section
                ' The answer labels come from whichever bar has the most results, so a bar with
                ' fewer results still lines up under the first labels.
                If bar.Results.Count > _sectionCount Then
                    _sectionCount = bar.Results.Count
                    _sectionLabels = bar.GetAnswers
                End If

                For Each result In bar.Results
                    _barCount += 1

                    If (_valueFormat <> ITTChartSettings.DataValueFormat.COUNT) Then
                        ' Bars without responders add to the column count but contribute nothing
                        ' to the maximum or the label width in percentage mode.
                        If (bar.Responders > 0) Then
                            Dim val As Double = (result.Count / totals) * 100
                            If val > _maxResult Then
                                _maxResult = val
                            End If
                            ' Measured with the unrounded value text, so the width can exceed that
                            ' of the formatted label drawn later.
                            Dim labelWidth As Integer = _graphic.MeasureString(Common.DisplayString(My.Resources.Localization.XPercent, CStr(val)), _displayFont).Width
                            If (labelWidth > _dataLabelWidth) Then
                                _dataLabelWidth = labelWidth
                            End If
                        End If
                    Else

                        If result.Count > _maxResult Then
                            _maxResult = result.Count
                        End If
                        Dim labelWidth As Integer = _graphic.MeasureString(CStr(result.Count), _displayFont).Width
                        If (labelWidth > _dataLabelWidth) Then
                            _dataLabelWidth = labelWidth
                        End If
                    End If
                Next

            Next

        Next

        ' Handle case when no result data at all
        If _maxResult = 0 Then
            ' Gives a non-zero divisor for bar heights and a sensible scale: 0..1 for counts,
            ' 0..100% for percentages.
            If (_valueFormat = ITTChartSettings.DataValueFormat.COUNT) Then
                _maxResult = 1
            Else
                _maxResult = 100
            End If
        End If
    End Sub

    ''' <summary>
    ''' Determine the total dimensions of the chart
    ''' </summary>
    Private Sub DeterminePlotAreas()

        ' determine margins needed for the scale and the 3D depth
        If _usingScale Then
            ' Reads _barThickness as it currently stands, so this must be rerun after
            ' DetermineBarWidth changes it, as GenerateImage does.
            _scalewidth = _scaleLabelWidth + 5
            If _using3D Then
                ' In 3D the bars are shifted left by half a bar and have depth, so extra room is
                ' reserved beside the scale and 2/3 of a bar below the floor.
                _scalewidth += _barThickness * 2 ' make space for the depth of a single bar
                _scaleheight = ((2 / 3) * _barThickness)
            Else
                _scaleheight = 0
            End If
        Else
            If _using3D Then
                _scaleheight = ((2 / 3) * _barThickness) ' allow space for flat 3D scale at bottom (without underlying scale)
            End If
            _scalewidth = 0
        End If


        ' A label rotated 45 degrees takes up its width divided by sqrt(2) vertically; for example
        ' a 200 px label needs about 141 + 10 px.
        _labelHeight = ((_sectionLabelWidth / Math.Sqrt(2)) + 10) ' allow margin

        ' ensure label height is less than a third of the image height
        Dim maxLabelHeight As Integer = (_imageHeight - _marginThickness * 2) / 3
        ' With the default 600 px height and 15 px margins the cap is (600 - 30) / 3 = 190 px;
        ' longer labels are cut off with an ellipsis in DrawLabels.
        If _labelHeight > maxLabelHeight Then
            _labelHeight = maxLabelHeight
        End If

        ' The image grows around a fixed plot area rather than shrinking the plot to fit the
        ' margins.
        _imageWidth = _chartWidth + _scalewidth + 2 * _marginThickness
        _imageHeight = _chartHeight + _labelHeight + _scaleheight + 2 * _marginThickness
    End Sub

    Private Sub DetermineBarWidth()
        ' Determine the width of each bar

        _barThickness = CDbl(_chartWidth) / (_barCount + _sectionCount * 2)
        ' When bars would be thinner than 10 px, the chart is widened instead; e.g. 300 px for 40
        ' columns and 5 groups becomes 10 px bars and a 500 px chart.
        If _barThickness < _miniumBarThickness Then
            _barThickness = _miniumBarThickness
            _seperatorThickness = _miniumBarThickness * 2
            _chartWidth = _barThickness * (_barCount + _sectionCount * 2)
            _imageWidth = _scalewidth + _chartWidth + _marginThickness * 2 + _dataLabelWidth
        End If

        ' The separator is always twice the final bar thickness.
        _seperatorThickness = _barThickness * 2
    End Sub


    ''' <summary>
    ''' Determine the how many scale points (0-100) are required on the left-hand side of the chart
    ''' </summary>
    Private Sub DetermineScaleValues()
        Dim possibleScales() As Integer = {4, 5, 6, 8, 10}

        ' Small counts get one label per whole number, e.g. a maximum of 4 gives labels 4, 3, 2,
        ' 1, 0 with the top value at index 0.
        If (_valueFormat = ITTChartSettings.DataValueFormat.COUNT) AndAlso _maxResult < 10 Then
            ReDim _scaleLabels(_maxResult)
            For i = 0 To _maxResult
                _scaleLabels(_maxResult - i) = i
            Next
            Exit Sub
        End If

        Dim canvasMax As Double
        ' A percentage peak of 90 to 100 snaps the scale top to exactly 100%; every other case
        ' leaves 5% headroom above the largest value.
        If (_valueFormat <> ITTChartSettings.DataValueFormat.COUNT) AndAlso ((_maxResult <= 100) And (_maxResult >= 90)) Then
            canvasMax = 100
        Else
            canvasMax = _maxResult + 0.05 * _maxResult
        End If

        ' Any accepted scale top must be below twice the data maximum, which bounds how much empty
        ' space the chart may show.
        Dim minFit As Double = _maxResult * 2

        Dim numSteps As Integer
        Dim scaleValue As Double
        Dim bestScaleValue As Double

        For Each possibleScale In possibleScales
            scaleValue = canvasMax / possibleScale
            scaleValue = CalcStepSize(scaleValue)

            ' The candidate with the smallest top that still covers canvasMax wins; on a tie the
            ' earlier, smaller step count is kept. For counts with a maximum of 37, canvasMax is
            ' 38.85 and four steps of 10 win with a top of 40.
            If (scaleValue * possibleScale < minFit) AndAlso (scaleValue * possibleScale >= canvasMax) Then
                numSteps = possibleScale
                bestScaleValue = scaleValue
                minFit = scaleValue * possibleScale
            End If
        Next

        ' Bar heights are later divided by this value, so bars line up with the scale labels.
        _maxResult = bestScaleValue * numSteps

        ' Labels are stored from the top down, matching the order in which DrawScale paints them.
        ReDim _scaleLabels(numSteps)
        For i = 0 To numSteps
            If (_valueFormat <> ITTChartSettings.DataValueFormat.COUNT) Then
                _scaleLabels(numSteps - i) = Common.DisplayString(My.Resources.Localization.XPercent, CStr(Math.Round(i * bestScaleValue, 4)))
            Else
                _scaleLabels(numSteps - i) = CStr(Math.Round(i * bestScaleValue, 4))
            End If
        Next
    End Sub

    ''' <summary>
    ''' These widths feed DeterminePlotAreas: the scale column width and the rotated label height.
    ''' </summary>
    Private Sub DetermineLabelWidths()
        _scaleLabelWidth = 0
        _sectionLabelWidth = 0

        For Each scale In _scaleLabels
            Dim labelWidth As Double = _graphic.MeasureString(scale, _displayFont).Width
            If (labelWidth > _scaleLabelWidth) Then
                _scaleLabelWidth = labelWidth
            End If
        Next
        For Each Section In _sectionLabels
            Dim labelWidth As Double = _graphic.MeasureString(Section, _displayFont).Width
            If (labelWidth > _sectionLabelWidth) Then
                _sectionLabelWidth = labelWidth
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rounds a raw step to a round number built from a leading digit of 1, 2, 5, 8 or 10 times a
    ''' power of ten. For example, 9.71 gives magnitude 1 and a digit of trunc(10.70) = 10, so the
    ''' step is 10.
    ''' </summary>
    Public Shared Function CalcStepSize(tempStep As Single) As Single
        ' Calculate magnitude of tempStep
        Dim mag As Single = CSng(Math.Floor(Math.Log10(tempStep)))
        Dim magPow As Single = CSng(Math.Pow(10, mag))

        ' Calculate most significant digit of tempStep
        Dim magMsd As Single = CInt(Math.Truncate(tempStep / magPow + 0.99))

        ' promote the MSD to either 1, 2, 5, 8 or 10
        If (magMsd > 8.0) Then
            magMsd = 10
        ElseIf (magMsd > 5) Then
            magMsd = 8
        ElseIf (magMsd > 4.0) Then
            magMsd = 5
        ElseIf (magMsd > 1.0) Then
            magMsd = 2
        End If
        Return Math.Round(magMsd * magPow, 4)
    End Function
    Public Function GenerateImage(ByVal chartData As TTChartData) As Image
        ' The instance is reusable: accumulated limits and totals are reset here because the
        ' Determine methods only ever grow or append to them.
        _maxResult = 0
        _barCount = 0
        _sectionTotals.Clear()
        _sectionCount = 0

        _data = chartData.DataSet
        _valueFormat = chartData.DataValueFormat
        _chartHeight = chartData.DesiredSize.Height
        _chartWidth = chartData.DesiredSize.Width
        _imageHeight = chartData.DesiredSize.Height
        _imageWidth = chartData.DesiredSize.Width
        _using3D = chartData.ThreeDimensional
        _usingScale = chartData.UsingScale

        _colors = chartData.Colors

        ' This bitmap only provides a Graphics for text measurement; DrawChart replaces both once
        ' the final image size is known.
        _image = New Bitmap(_imageWidth, _imageHeight)
        _graphic = Graphics.FromImage(_image)


        DetermineDataLimits()
        DetermineScaleValues()

        DetermineLabelWidths()
        DeterminePlotAreas()

        DetermineBarWidth()

        ' Recalculate the drawing area as we dont have enough room for labels 
        If ((_usingScale) OrElse ((_barThickness < _dataLabelWidth) AndAlso (_data.Count > 1))) Then
            _usingScale = True


            DeterminePlotAreas()
            DetermineBarWidth()
        End If

        ' Runs once more so the plot margins reflect the final bar thickness from
        ' DetermineBarWidth.
        DeterminePlotAreas()
        DrawChart()

        ' Exposes the top-left of the plot area, past the margin and the scale column, to the
        ' caller through the chart data.
        chartData._chartOffset = New Point(_marginThickness + _scalewidth, _marginThickness)
        Return _image

    End Function
    Private Sub DrawChart()
        _image = New Bitmap(_imageWidth, _imageHeight)
        _graphic = Graphics.FromImage(_image)

        _graphic.Clear(Color.White)

        ' The scale and labels are painted before the bars, so the bars overlap the 3D floor and
        ' back gridlines.
        DrawScale(_marginThickness, _marginThickness, _scalewidth, _chartHeight)
        DrawLabels(_marginThickness + _scalewidth, _marginThickness + _chartHeight + _scaleheight, _chartWidth, _labelHeight)

        Dim i As Integer = 0
        Dim cnt As Integer = 0
        Dim totals As Integer = 0
        For Each Section In _data
            Dim j As Integer = 0
            totals = _sectionTotals(cnt)
            cnt += 1
            For Each Bar In Section
                Dim k As Integer = 0
                For Each Result In Bar.Results
                    Dim width As Integer
                    Dim x As Integer
                    Dim y As Integer
                    Dim s As String
                    ' Columns are grouped by answer index k. Each group holds one column per
                    ' section/bar pair plus a separator. For example, with 6 bars per section, 20
                    ' px bars and a 40 px separator, i=1, j=2, k=3 lies 5*20 + 160*3 + 20 = 600 px
                    ' past the scale.
                    x = _scalewidth + _marginThickness + (i * Section.Count + j) * _barThickness + ((_data.Count * Section.Count) * _barThickness + _seperatorThickness) * k + (_seperatorThickness / 2)
                    If (_valueFormat <> ITTChartSettings.DataValueFormat.COUNT) Then
                        Dim percent As Double = (Result.Count / totals) * 100
                        ' Heights are proportional to _maxResult, the scale top; e.g. a 400 px
                        ' chart, a top of 40 and a count of 10 put y 100 px above the floor.
                        y = CInt(_marginThickness + _chartHeight - _chartHeight * (percent / _maxResult))

                        Select Case (_valueFormat)
                            Case ITTChartSettings.DataValueFormat.PERCENT_1
                                s = Common.DisplayString(My.Resources.Localization.XPercent, percent.ToString("F1"))
                            Case ITTChartSettings.DataValueFormat.PERCENT_2
                                s = Common.DisplayString(My.Resources.Localization.XPercent, percent.ToString("F2"))
                            Case Else
                                s = Common.DisplayString(My.Resources.Localization.XPercent, percent.ToString("F0"))
                        End Select
                    Else
                        y = CInt(_marginThickness + _chartHeight - _chartHeight * (Result.Count / _maxResult))
                        s = CStr(Result.Count)
                    End If

                    width = CInt(_barThickness)
                    ' The colour depends only on section and bar, so a series keeps its colour
                    ' across every answer group and cycles through the palette when it runs out.
                    DrawBar(x, y, width, _marginThickness + _chartHeight - y, _colors(((i * Section.Count) + j) Mod _colors.Length))
                    If Not _usingScale Then
                        DrawBarLabel(x, y, width, s)
                    End If

                    k += 1
                Next
                j += 1
            Next
            i += 1
        Next
        _graphic.Flush()

    End Sub

    ''' <summary>
    ''' Draws the text horizontally centred above the bar, with its bottom edge at the bar's top.
    ''' </summary>
    Private Sub DrawBarLabel(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal text As String)
        Dim format As StringFormat = New StringFormat
        format.Alignment = StringAlignment.Center
        format.LineAlignment = StringAlignment.Far


        If (_using3D) Then
            x += -_barThickness / 2 ' shift to account for depth of the bar
        End If
        _graphic.DrawString(text, _displayFont, New SolidBrush(Color.Black), x + width / 2, y, format)
    End Sub

    ''' <summary>
    ''' In 3D a bar is drawn as a top face, a front face and a right side face. The depth offset is
    ''' half the width across and a third of the width down.
    ''' </summary>
    Private Sub DrawBar(ByVal x As Integer, ByVal y As Integer, ByVal width As Single, ByVal height As Integer, ByVal color As Color)

        If _using3D Then

            x -= _barThickness / 2 ' shift to account for depth of the bar
            Dim h As Single = width / 2
            Dim k As Single = width / 3
            Dim path As GraphicsPath

            path = New GraphicsPath
            ' Top face: a parallelogram from the back edge at y to the front edge at y + k.
            path.AddLine(x + width + h, y, x + h, y)
            path.AddLine(x, y + k, x + width, y + k)
            path.CloseFigure()
            _graphic.FillPath(New SolidBrush(color), path)
            _graphic.DrawPath(New Pen(TTChartData.DarkenColor(color, 60)), path)

            path.Reset()
            ' A zero-height bar shows only its top face, lying on the floor.
            If (height > 0) Then
                ' The front face ends at y + height + k, which equals the front edge of the floor
                ' drawn in DrawScale.
                path.AddLine(x, y + height + k, x + width, y + height + k)
                path.AddLine(x + width, y + k, x, y + k)

                path.CloseFigure()
                ' Faces fade from the bar colour to the colour returned by
                ' TTChartData.DarkenColor; outlines use the one returned with 60.
                _graphic.FillPath(New LinearGradientBrush(New Point(x, y), New Point(x, y + height + k), color, TTChartData.DarkenColor(color, 20)), path)
                _graphic.DrawPath(New Pen(TTChartData.DarkenColor(color, 60)), path)

                path.Reset()
                path.AddLine(x + width, y + height + k, x + width + h, y + height)
                path.AddLine(x + width + h, y, x + width, y + k)

                path.CloseFigure()
                _graphic.FillPath(New LinearGradientBrush(New Point(x, y), New Point(x, y + height + k), color, TTChartData.DarkenColor(color, 20)), path)
                _graphic.DrawPath(New Pen(TTChartData.DarkenColor(color, 60)), path)
            End If
        Else
            _graphic.FillRectangle(New SolidBrush(color), New Rectangle(x, y, CInt(width), height))
            _graphic.DrawRectangle(Pens.Black, New Rectangle(x, y, CInt(width), height))
        End If

    End Sub

    ''' <summary>
    ''' Draws the left scale and, in 3D, the floor. x + width is the back wall and right is the
    ''' front edge, set back half a bar to match the bar shift.
    ''' </summary>
    Private Sub DrawScale(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer)
        Dim i As Integer
        Dim right As Integer = CInt(x + width - _barThickness / 2)
        Dim format = New StringFormat()
        format.Alignment = StringAlignment.Far
        format.LineAlignment = StringAlignment.Center
        Dim path As GraphicsPath = New GraphicsPath

        If (_using3D) Then
            Dim k As Integer = _barThickness / 3

            ' The side wall joins the back wall to the front edge; each label tick is drawn at the
            ' front and joined diagonally to a gridline along the back wall.
            If _usingScale Then
                path.AddLine(x + width, y, x + width, y + height)
                path.AddLine(x + width, y + height, right, y + height + k)
                path.AddLine(right, y + height + k, right, y + k)
                path.CloseFigure()
                _graphic.FillPath(New SolidBrush(Color.LightGray), path)
                _graphic.DrawPath(Pens.Gray, path)
                _graphic.DrawLine(Pens.Gray, x + width, y, x + width, y + height)
                _graphic.DrawLine(Pens.Gray, right, y + k, right, y + height + k)
                _graphic.DrawLine(Pens.Gray, x + width + _chartWidth, y, x + width + _chartWidth, y + height)

                For Each scale In _scaleLabels
                    ' Labels are spaced evenly from top to bottom, so index 0 (the scale maximum)
                    ' sits at the top of the plot.
                    Dim y1 = CInt(y + (height / (_scaleLabels.Length - 1)) * i + k)
                    Dim y2 = y1 - k
                    _graphic.DrawLine(Pens.Gray, right, y1, x + width, y2)
                    _graphic.DrawLine(Pens.Gray, right, y1, right - 5, y1)
                    _graphic.DrawLine(Pens.Gray, x + width, y2, x + width + _chartWidth, y2)

                    _graphic.DrawString(scale, _displayFont, New SolidBrush(Color.Black), right - 5, y1, format)
                    i += 1
                Next
            End If

            ' The floor is drawn in every 3D chart, even without a scale, using the space reserved
            ' by _scaleheight in DeterminePlotAreas.
            Dim floorFront = y + height + k
            Dim floorBack = floorFront - k
            path.Reset()
            path.AddLine(right + _chartWidth, floorFront, right, floorFront)
            path.AddLine(right, floorFront, x + width, floorBack)
            path.AddLine(x + width, floorBack, x + width + _chartWidth, floorBack)
            path.CloseFigure()
            _graphic.FillPath(New SolidBrush(Color.LightGray), path)
            _graphic.DrawPath(Pens.Gray, path)

        Else
            If _usingScale Then
                For Each scale In _scaleLabels
                    Dim y1 = CInt(y + (height / (_scaleLabels.Length - 1)) * i)

                    _graphic.DrawLine(Pens.Black, x + width - 5, y1, x + width + _chartWidth, y1)
                    _graphic.DrawString(scale, _displayFont, New SolidBrush(Color.Black), x + width - 5, y1, format)

                    i += 1
                Next
                ' draw section separation lines
                For i = 0 To _sectionCount
                    Dim tickX = CInt(x + width + _chartWidth / _sectionCount * i)
                    _graphic.DrawLine(Pens.Black, tickX, y + height, tickX, y + height + 5)
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Draws each answer label at 45 degrees below the centre of its group, right-aligned so the
    ''' text ends at that point.
    ''' </summary>
    Private Sub DrawLabels(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer)
        Dim format As StringFormat = New StringFormat
        format.Alignment = StringAlignment.Far
        format.LineAlignment = StringAlignment.Center
        format.Trimming = StringTrimming.EllipsisCharacter

        ' The text box is as long as a diagonal label can be within the reserved height; longer
        ' text is trimmed with an ellipsis.
        Dim shiftwidth As Integer = height * Math.Sqrt(2)
        Dim rad As Double = Math.PI / 4
        Dim i As Integer = 0
        ' Rotating the transform rotates every later draw call. The anchor points below are
        ' therefore converted into rotated coordinates, so the text still lands under its group on
        ' screen.
        _graphic.RotateTransform(-45.0F)

        For Each Section In _sectionLabels
            Dim p1 As Double = x + (width / _sectionCount) * (i + 0.5) - 5
            Dim p2 As Double = y - 5
            ' Applies the +45 degree rotation to the target point, which cancels the -45 degree
            ' transform when the string is drawn.
            Dim p1p As Double = p1 * Math.Cos(rad) - p2 * Math.Sin(rad)
            Dim p2p As Double = p1 * Math.Sin(rad) + p2 * Math.Cos(rad)
            _graphic.DrawString(Section, _displayFont, Brushes.Black, New RectangleF(CSng(p1p - shiftwidth), CSng(p2p + 8), CSng(shiftwidth), 16), format)
            i += 1
        Next
        ' Required because DrawChart draws the bars after the labels; without this they would be
        ' drawn rotated.
        _graphic.ResetTransform()

    End Sub
End Class
End Namespace
