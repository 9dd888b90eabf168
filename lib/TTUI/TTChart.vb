Imports Turning.TTSessionLibrary

''' <summary>
''' Draws a question's results as a bar chart on a bitmap: one bar per answer, coloured by the
''' answer's value (CorrectColor, IncorrectColor, NoValueColor), labelled with its percentage of
''' the Denominator; horizontal bars (Bar) or columns (TP_VERTICAL_BAR). Given two questions, it
''' draws each answer's two results side by side in the DualChartColors.
''' </summary>
Public Class TTChart

    ''' <summary>
    ''' ChartType picks the branch in Draw: Bar lays answers out as rows down the bitmap, with bars
    ''' growing right from the label column, and any other value takes the column branch, where bars
    ''' grow up from a baseline.
    ''' </summary>
    Public Enum TPAWChartType
        Bar = 0
        TP_VERTICAL_BAR = 1
    End Enum

    ''' <summary>What a percentage is of: the responders (Responses) or all responses given (TOTAL_RESPONSES).</summary>
    Public Enum DenominatorInfo
        ''' <summary>
        ''' Percents divides by r.Responders for Responses and by r.Responses for TOTAL_RESPONSES.
        ''' </summary>
        Responses = 0
        TOTAL_RESPONSES = 1
    End Enum

    ''' <summary>
    ''' Backs DualChartColors; the two-question GetChartBitmap passes the series index s straight
    ''' in, so entry 0 colours the linked question's bars and entry 1 the question's.
    ''' </summary>
    Private ReadOnly _dual As Color() = {Color.FromArgb(43, 91, 127), Color.FromArgb(241, 171, 59)}

    ''' <summary>
    ''' Used for axis labels, value labels and "No responses", and also for layout, since Draw
    ''' measures "100%" and the labels in this font to size its margins.
    ''' </summary>
    Public Property DisplayFont As Font = New Font("Segoe UI", 9)
    ''' <summary>The answers are written along the axis.</summary>
    Public Property ShowAxisLabels As Boolean = True
    ''' <summary>Column labels are written at 45 degrees.</summary>
    Public Property AngleAxisLabels As Boolean
    Public Property ChartType As TPAWChartType = TPAWChartType.Bar
    Public Property Denominator As DenominatorInfo = DenominatorInfo.Responses
    ''' <summary>Gap in pixels between a bar's end and its value (negative: the value overlaps the bar's end).</summary>
    Public Property LabelOffset As Integer = 2
    ''' <summary>
    ''' When set, Draw turns on anti-aliasing for both shapes and text.
    ''' </summary>
    Public Property UseAntiAliasing As Boolean
    Public Property CorrectColor As Color = Color.FromArgb(111, 165, 67)
    Public Property IncorrectColor As Color = Color.FromArgb(194, 50, 49)
    Public Property NoValueColor As Color = Color.FromArgb(43, 91, 127)
    ''' <summary>The largest bar fills the chart (otherwise the chart's length is 100%).</summary>
    Public Property UseFullHeight As Boolean

    ''' <summary>The colours of a chart of two questions: (0) the linked question's bars, (1) the question's.</summary>
    Public Property DualChartColors(index As Integer) As Color
        Get
            ' Only indexes 0 and 1 exist; any other index throws from the array.
            Return _dual(index)
        End Get
        Set(value As Color)
            _dual(index) = value
        End Set
    End Property

    ''' <summary>True for the question types whose results are counts of answer choices.</summary>
    Public Function CanGraphData(questionType As TTQuestionType) As Boolean
        ' Only the types listed return False; any type not named here falls through to True.
        Select Case questionType
            Case TTQuestionType.None, TTQuestionType.ShortAnswer, TTQuestionType.Numeric, TTQuestionType.Essay, TTQuestionType.Draw,
                 TTQuestionType.handScoring, TTQuestionType.INFO_SLIDE, TTQuestionType.PassageItem, TTQuestionType.Timer, TTQuestionType.WebBrowser,
                 TTQuestionType.CustomQuestion, TTQuestionType.HighlightQuestion
                Return False
        End Select
        Return True
    End Function

    ''' <summary>The chart of the question's results (of the participants given, or of everyone).</summary>
    Public Function GetChartBitmap(question As ITTQuestion, width As Integer, height As Integer, Optional participants As Object = Nothing) As Bitmap
        ' participants is passed through to GetResults untouched, and the result becomes the
        ' single series; bar i takes the colour of r.Results(i) by position.
        Dim r As TTResults = question.GetResults(participants)
        Dim series As New List(Of Double())
        series.Add(Percents(r))
        Dim colors As Color() = r.Results.Select(Function(x) ColorOf(x.ValueType)).ToArray()
        Return Draw(r.GetAnswers(), series, Function(s, i) colors(i), width, height)
    End Function

    ''' <summary>
    ''' The chart of two questions' results: for each answer, the linked question's bar (in
    ''' DualChartColors(0)) then the question's (in DualChartColors(1)).
    ''' </summary>
    Public Function GetChartBitmap(question As ITTQuestion, linkedQuestion As ITTQuestion, width As Integer, height As Integer) As Bitmap
        ' Neither question is filtered by participant here; both results are of everyone.
        Dim r1 As TTResults = linkedQuestion.GetResults(), r2 As TTResults = question.GetResults()
        ' Union keeps first-seen order and drops duplicates, so the linked question's answers come
        ' first, followed by the question's new ones; for example, {A,B} and {B,C} give {A,B,C}.
        Dim labels As String() = r1.GetAnswers().Union(r2.GetAnswers()).ToArray()
        ' Each series is reindexed to labels, so series(s)(i) always belongs to labels(i).
        Dim series As New List(Of Double()) From {Aligned(r1, labels), Aligned(r2, labels)}
        ' The colour ignores the answer index, so every bar of one question shares a colour.
        Return Draw(labels, series, Function(s, i) _dual(s), width, height)
    End Function

    Private Function ColorOf(v As TTValueType) As Color
        If v = TTValueType.Correct Then Return CorrectColor
        If v = TTValueType.Incorrect Then Return IncorrectColor
        Return NoValueColor
    End Function

    Private Function Percents(r As TTResults) As Double()
        ' A zero denominator gives 0% for every answer instead of dividing by zero; for example, a
        ' count of 3 over d = 12 gives 25.0.
        Dim d As Double = If(Denominator = DenominatorInfo.Responses, r.Responders, r.Responses)
        Return r.GetCounts().Select(Function(c) If(d > 0, c * 100.0 / d, 0.0)).ToArray()
    End Function

    Private Function Aligned(r As TTResults, labels As String()) As Double()
        Dim p As Double() = Percents(r), names As String() = r.GetAnswers()
        ' An answer the question lacks gets 0.0; if a name repeats in r.GetAnswers, IndexOf uses
        ' the first occurrence's percentage.
        Return labels.Select(Function(l) If(Array.IndexOf(names, l) >= 0, p(Array.IndexOf(names, l)), 0.0)).ToArray()
    End Function

    Private Function Draw(labels As String(), series As List(Of Double()), colorOf As Func(Of Integer, Integer, Color), width As Integer, height As Integer) As Bitmap
        ' Sizes are raised to at least 1 because a Bitmap needs positive dimensions; later layout
        ' still uses the width and height as given.
        Dim bmp As New Bitmap(Math.Max(1, width), Math.Max(1, height))
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            If UseAntiAliasing Then
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            End If
            ' With no answers, only the centred message is drawn and no axis appears.
            If labels.Length = 0 Then
                Using sf As New StringFormat() With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                    g.DrawString("No responses", DisplayFont, Brushes.Gray, New RectangleF(0, 0, width, height), sf)
                End Using
                Return bmp
            End If
            ' top is the value that fills the whole plot length: 100, or with UseFullHeight the
            ' largest value in any series (at least 1). For example, values 40 and 20 give top 40,
            ' so the 20% bar is half length.
            Dim top As Double = If(UseFullHeight, Math.Max(1.0, series.SelectMany(Function(s) s).Max()), 100.0)
            ' The size of "100%" reserves room for the widest value text beyond a bar and sets the
            ' text height used in vertical spacing.
            Dim valueSize As SizeF = g.MeasureString("100%", DisplayFont)
            Dim n As Integer = labels.Length, k As Integer = series.Count
            If ChartType = TPAWChartType.Bar Then
                ' The label column is the widest label plus 4, capped at a third of the width, or
                ' 0 when labels are hidden.
                Dim labelW As Single = If(ShowAxisLabels, Math.Min(width / 3.0F, labels.Max(Function(l) g.MeasureString(l, DisplayFont).Width) + 4), 0)
                ' A negative LabelOffset is not subtracted, because the value then overlaps the
                ' bar's end instead of needing extra room.
                Dim plotW As Single = width - labelW - valueSize.Width - Math.Max(0, LabelOffset) - 4
                ' Rows are equal in height; for example, a height of 200 with 4 answers gives
                ' 50-pixel rows.
                Dim rowH As Single = CSng(height / n)
                For i As Integer = 0 To n - 1
                    Dim y As Single = i * rowH
                    If ShowAxisLabels Then g.DrawString(labels(i), DisplayFont, Brushes.Black, New RectangleF(0, y, labelW, rowH), New StringFormat() With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter})
                    ' The k bars share 70% of the row, with 15% left above and below; for example,
                    ' rowH 50 and k = 2 give barH 17.5, with bars at y+7.5 and y+25.
                    Dim barH As Single = rowH * 0.7F / k
                    For s As Integer = 0 To k - 1
                        ' For example, plotW 300, a value of 25 and top 100 give a 75-pixel bar;
                        ' negative results clamp to 0.
                        Dim len As Single = CSng(Math.Max(0, plotW * series(s)(i) / top))
                        Dim by As Single = y + rowH * 0.15F + s * barH
                        Using b As New SolidBrush(colorOf(s, i))
                            g.FillRectangle(b, labelW, by, len, barH)
                        End Using
                        ' The value is rounded with Math.Round's default banker's rounding (2.5
                        ' becomes 2), placed LabelOffset past the bar's end and centred on the bar
                        ' vertically.
                        g.DrawString(Math.Round(series(s)(i)) & "%", DisplayFont, Brushes.Black, labelW + len + LabelOffset, by + (barH - valueSize.Height) / 2)
                    Next
                Next
                ' The axis line runs along the left edge of the plot, where every bar starts.
                g.DrawLine(Pens.Gray, labelW, 0, labelW, height)
            Else
                Dim labelH As Single = 0
                If ShowAxisLabels Then
                    Dim longest As Single = labels.Max(Function(l) g.MeasureString(l, DisplayFont).Width)
                    ' The angled-label height approximates a 45-degree slant as longest × 0.71
                    ' plus one text line, capped at a third of the height; straight labels take
                    ' one line plus 4.
                    labelH = If(AngleAxisLabels, Math.Min(height / 3.0F, longest * 0.71F + valueSize.Height), valueSize.Height + 4)
                End If
                ' Leaves room above the tallest possible column for its value text.
                Dim plotTop As Single = valueSize.Height + Math.Max(0, LabelOffset) + 2
                Dim plotH As Single = height - labelH - plotTop
                Dim colW As Single = CSng(width / n)
                ' baseY is the axis; columns are drawn upward from it.
                Dim baseY As Single = plotTop + plotH
                For i As Integer = 0 To n - 1
                    Dim x As Single = i * colW
                    ' Uses the same 70% share with 15% margins, this time across the column width.
                    Dim barW As Single = colW * 0.7F / k
                    For s As Integer = 0 To k - 1
                        Dim len As Single = CSng(Math.Max(0, plotH * series(s)(i) / top))
                        Dim bx As Single = x + colW * 0.15F + s * barW
                        Using b As New SolidBrush(colorOf(s, i))
                            ' Starting at baseY - len makes the bar grow upward to the axis.
                            g.FillRectangle(b, bx, baseY - len, barW, len)
                        End Using
                        Dim v As String = Math.Round(series(s)(i)) & "%"
                        ' The value is centred over its bar and sits LabelOffset above the bar's
                        ' top.
                        g.DrawString(v, DisplayFont, Brushes.Black, bx + (barW - g.MeasureString(v, DisplayFont).Width) / 2, baseY - len - valueSize.Height - LabelOffset)
                    Next
                    If ShowAxisLabels Then
                        If AngleAxisLabels Then
                            ' Saving and restoring the state keeps this label's translation and
                            ' rotation from affecting the next column's drawing.
                            Dim state = g.Save()
                            ' Moves the origin to the column's centre just under the axis, so
                            ' after the 45-degree rotation the text slants down and to the right
                            ' from there.
                            g.TranslateTransform(x + colW / 2, baseY + 2)
                            g.RotateTransform(45)
                            g.DrawString(labels(i), DisplayFont, Brushes.Black, 0, 0)
                            g.Restore(state)
                        Else
                            ' A straight label is confined to its column's width and trimmed with
                            ' an ellipsis.
                            g.DrawString(labels(i), DisplayFont, Brushes.Black, New RectangleF(x, baseY + 2, colW, labelH), New StringFormat() With {.Alignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter})
                        End If
                    End If
                Next
                g.DrawLine(Pens.Gray, 0, baseY, width, baseY)
            End If
        End Using
        Return bmp
    End Function
End Class
