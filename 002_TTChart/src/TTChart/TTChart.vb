' Shows a question's results either as a painted bar chart or as a table of labels inside a user
' control. UpdateData, also run by the question constructor, copies answer texts, counts and the
' responder total into shared arrays. It shortens long answers and picks the chart panel or
' TableLayoutPanel1 by question type. The chart panel's Paint handler calls DrawRect for
' multiple-choice questions. DrawRect computes a layout from the control's size, draws each bar
' through DrawBarChart and stores the returned hit rectangles in oSeriesPaths, which the mouse
' handlers use to turn a click into an answer number. In edit mode DrawRect reads per-answer value
' types through m_oMCQuestion, so CanGraphData must run before painting.
Option Explicit On
Option Infer Off

Imports System.Drawing.Drawing2D
Imports System.Text
Imports System.Threading
Imports System.ComponentModel
Imports TTUI
Imports Turning.TTSessionLibrary
Imports System.Windows.Forms

Namespace TTChart
''' <summary>
''' Hosts pnlChartDisplay (the painted chart), TableLayoutPanel1 (the numeric-answer table),
''' lblNoData and the cmsRightClick menu, all created by InitializeComponent. Chart positions are
''' never cached between paints: each paint recomputes them from this control's current Width and
''' Height and from the global settings object.
''' </summary>
Public Class TTChart
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Set to True at the end of the Load handler, after the paint styles are applied and any
    ''' numeric table has been built.
    ''' </summary>
    Private m_bCaptureChartSize As Boolean = False

    ''' <summary>
    ''' Position, size and label format of a chart, held as doubles plus a DataLabelFormat; the
    ''' class keeps one instance in m_sChartInfo.
    ''' </summary>
    Public Structure ChartInformation
        Dim dTop As Double
        Dim dLeft As Double
        Dim dWidth As Double
        Dim dHeight As Double
        Dim eDataLabelFormat As DataLabelFormat
    End Structure

    ''' <summary>
    ''' Two-member chart style enum; the paint code itself decides between flat and 3D from
    ''' Common.m_oSettings.AWChartType, not from this enum.
    ''' </summary>
    Public Enum TPAWChartType
        Chart2D
        Chart3D
    End Enum

    ''' <summary>
    ''' Value label formats: whole, one-decimal and two-decimal percentages, or raw counts.
    ''' </summary>
    Public Enum DataLabelFormat
        Per0Dec
        Per1Dec
        Per2Dec
        AbsCount
        ''' <summary>
        ''' The long names are aliases assigned the same values as the short ones, so
        ''' eOneFractionDigit and Per1Dec compare equal and either spelling can be stored or
        ''' matched.
        ''' </summary>
        eNoFractionDigits = Per0Dec : eOneFractionDigit = Per1Dec : eTwoFractionDigits = Per2Dec : eAbsoluteCount = AbsCount
    End Enum


    ''' <summary>
    ''' Orientation switch read throughout the drawing code. When True, the baseline sits near the
    ''' bottom and bars grow upward (Y decreases), TranslatePoint subtracts its vertical offset, and
    ''' bars and hit rectangles are produced. It is assigned only here.
    ''' </summary>
    Private bFlip As Boolean = True
    ''' <summary>
    ''' Fixed (0,0) origin passed to TranslatePoint when only the pure X/Y offset of an angle and
    ''' length is wanted, as in xTranslationForAngle and yTranslationForAngle.
    ''' </summary>
    Private oZeroPoint As New Point(0, 0)
    ''' <summary>
    ''' Hit-test rectangles, cleared and refilled on every chart paint, one per bar slot in drawing
    ''' order. The list index therefore equals the answer index, and the mouse handlers turn a found
    ''' index i into answer number i + 1.
    ''' </summary>
    Private oSeriesPaths As New System.Collections.Generic.List(Of System.Drawing.Rectangle)
    ''' <summary>
    ''' One-based number of the bar last hit by a mouse click (list index plus one).
    ''' </summary>
    Private iAnswerCorrect As Integer
    Private m_oAxisLabels() As String
    ''' <summary>
    ''' Values drawn as bar heights, one per answer, filled from the results' counts by UpdateData.
    ''' The second array holds the companion series that only DrawDualCharts draws.
    ''' </summary>
    Private m_oElements() As Double
    Private m_oElements2() As Double

    ''' <summary>
    ''' Responder total used as the denominator for percentage labels. UpdateData raises a zero to
    ''' 1, so its percentages never divide by zero. DrawDualCharts uses the second divisor for the
    ''' companion series.
    ''' </summary>
    Private m_oDivisor As Integer
    Private m_oDivisor2 As Integer
    Private m_oQuestion As TTQuestion
    Private m_oLinkedQuestion As TTQuestion = Nothing
    ''' <summary>
    ''' Typed view of the current question, set only by CanGraphData. DrawRect and its edit-mode
    ''' markers read each answer's ValueType through it.
    ''' </summary>
    Private m_oMCQuestion As ITTMultiChoiceQuestion = Nothing

    ''' <summary>
    ''' Plain storage for another question; nothing in this class's drawing or mouse code reads it.
    ''' </summary>
    Property LinkedQuestion As TTQuestion
        Set(value As TTQuestion)
            m_oLinkedQuestion = value
        End Set
        Get
            Return m_oLinkedQuestion
        End Get
    End Property

    Private _DisplayFont As System.Drawing.Font
    Private _TableFont As System.Drawing.Font
    Private _ChartType As TPAWChartType
    Private _ChartColors(9) As Drawing.Color
    Private _ShowAxisLabels As Boolean
    Private _AngleAxisLabels As Boolean
    Private m_sChartInfo As ChartInformation = New ChartInformation
    Private _CanEdit As Boolean = False

    ''' <summary>
    ''' Switches the chart into edit mode. Value labels become "0", bar colours and the markers
    ''' above the bars follow each answer's value type, and a left click as well as a right click
    ''' records the hit answer without opening the menu.
    ''' </summary>
    Public Property CanEdit As Boolean
        Set(value As Boolean)
            _CanEdit = value
        End Set
        Get
            Return _CanEdit
        End Get
    End Property
    ''' <summary>
    ''' Ten answer-text labels and ten count labels for the numeric table. DrawText creates and
    ''' assigns all twenty, and UpdateText expects every slot to be filled.
    ''' </summary>
    Private oAnswerLabels(9) As Label
    Private oCountLabels(9) As Label


    ''' <summary>
    ''' Builds an empty chart: one blank label, one zero value, a zero divisor and a disabled
    ''' context menu. With no question stored, the panel's Paint handler draws nothing until
    ''' UpdateData is called.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Non-empty arrays keep the Length checks in DrawText and UpdateText working before any
        ' data arrives.
        m_oAxisLabels = {""}
        m_oElements = New Double(0) {}
        m_oDivisor = 0
        cmsRightClick.Enabled = False
    End Sub

    ''' <summary>
    ''' Loads a question at construction. UpdateData calls methods on the argument, so it must not
    ''' be Nothing.
    ''' </summary>
    Public Sub New(oQuestion As TTQuestion)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        UpdateData(oQuestion)
    End Sub

    ''' <summary>
    ''' Shows another question's results in the same chart, as the constructor loads them.
    ''' </summary>
    Public Sub UpdateData(oQuestion As TTQuestion)
        ' The stored question decides later which Paint and mouse branches run, so it is set
        ' before anything else.
        m_oQuestion = oQuestion
        Dim oResults As TTResults = oQuestion.GetResults()
        Me.m_oAxisLabels = oResults.GetAnswers()
        Me.m_oElements = oResults.GetCounts()
        ' The responder count becomes the percentage denominator. Zero is replaced by 1, so a
        ' question with no responders shows 0% instead of dividing by zero.
        m_oDivisor = oResults.Responders
        If m_oDivisor = 0 Then
            m_oDivisor = 1
        End If
        ' Labels must already be loaded here, because TrimAnswers shortens them in place.
        TrimAnswers()
        ' The menu is enabled first so that only the numeric branch below needs to turn it off
        ' again.
        cmsRightClick.Enabled = True
        ' Numeric answers are shown in the table instead of the chart, and the right-click menu is
        ' switched off for them. Every other type shows the painted panel.
        If m_oQuestion.TPQuestionType = TTQuestionType.Numeric Then
            TableLayoutPanel1.Visible = True
            pnlChartDisplay.Visible = False
            cmsRightClick.Enabled = False
        Else
            TableLayoutPanel1.Visible = False
            pnlChartDisplay.Visible = True
        End If
        ' Passing True invalidates child controls too, so pnlChartDisplay repaints with the new
        ' arrays.
        Invalidate(True)
    End Sub

    ''' <summary>
    ''' Returns True only for multiple-choice questions. As a side effect it stores the question
    ''' cast to ITTMultiChoiceQuestion in m_oMCQuestion, or clears it for other types. DrawRect's
    ''' edit mode depends on that field, so it must be called with the current question first. The
    ''' CType cast throws if a multiple-choice question does not implement the interface.
    ''' </summary>
    Public Function CanGraphData(ByVal oQuestion As TTQuestion) As Boolean
        Dim eType As TTQuestionType = oQuestion.BaseQuestionType

        Select Case eType
            Case TTQuestionType.MultipleChoice
                Me.m_oMCQuestion = CType(oQuestion, ITTMultiChoiceQuestion)
                Return True

            Case Else
                Me.m_oMCQuestion = Nothing
                Return False

        End Select
    End Function

    ''' <summary>
    ''' Shortens every answer text longer than 15 characters to its first 12 plus "...", so no axis
    ''' label exceeds 15 characters. A 20-character answer becomes 12 characters and three dots; a
    ''' 15-character answer is left as it is. A Nothing array is left alone.
    ''' </summary>
    Private Sub TrimAnswers()
        Dim iCount As Integer

        If Me.m_oAxisLabels Is Nothing Then
            Return

        End If

        For iCount = 0 To Me.m_oAxisLabels.Length() - 1
            If Me.m_oAxisLabels(iCount).Length() > 15 Then
                Me.m_oAxisLabels(iCount) = Me.m_oAxisLabels(iCount).Substring(0, 12) & "..."
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills oDataLabels, which the caller sizes to at least oElements.Length, with one display
    ''' string per value using the global value format. dElementMaxValue is only read, in COUNT
    ''' format, to set the padding width; it is passed ByRef but never assigned.
    ''' </summary>
    Public Sub DetermineDataLabels(ByRef oDataLabels As String(), ByVal oElements As Double(), ByRef dElementMaxValue As Double, ByVal oDivisor As Integer)

        Dim i As Integer

        ' In edit mode every label is "0", matching the "0" width string DrawDualCharts measures
        ' later.
        If _CanEdit Then
            For i = 0 To oElements.Length - 1
                oDataLabels(i) = "0"
            Next
            Return

        End If

        'Determine how many decimal spaces there are following the decimal
        Dim iPrecision As Integer
        Dim iDecimalSpaces As Integer

        ' Each percentage format rounds the fraction to iDecimalSpaces places, multiplies by 100,
        ' pads the text on the left to iPrecision characters and appends "%". For example,
        ' PERCENT_0 with 3 of 4 responders gives 0.75, then 75, then " 75%".
        Select Case Common.m_oSettings.AWChartValueFormat

            Case ITTChartSettings.DataValueFormat.COUNT
                ' COUNT pads each whole count to the digit width of the largest value. With a
                ' maximum of 120, a count of 7 becomes "  7", so the labels line up when drawn.
                Dim iMaxValue As Integer = CInt(dElementMaxValue)
                Dim iLength As Integer = iMaxValue.ToString.Length
                For i = 0 To oElements.Length - 1
                    oDataLabels(i) = CStr(CInt(oElements(i)))
                    oDataLabels(i) = oDataLabels(i).PadLeft(iLength, " "c)
                Next
                Return

            Case ITTChartSettings.DataValueFormat.PERCENT_0
                iPrecision = 3
                iDecimalSpaces = 2

            Case ITTChartSettings.DataValueFormat.PERCENT_1
                iPrecision = 5
                iDecimalSpaces = 3

            Case ITTChartSettings.DataValueFormat.PERCENT_2
                iPrecision = 6
                iDecimalSpaces = 4
        End Select

        For i = 0 To oElements.Length - 1
            ' A zero divisor yields a padded "0%" instead of a division.
            If oDivisor = 0 Then
                oDataLabels(i) = "0"
            Else
                ' Math.Round uses banker's rounding. In PERCENT_0, 1 of 8 gives 0.125, which
                ' rounds to 0.12 and shows as 12 rather than 13.
                oDataLabels(i) = CStr(Math.Round(Val(oElements(i) / oDivisor), iDecimalSpaces) * 100)
            End If

            oDataLabels(i) = oDataLabels(i).PadLeft(iPrecision, " "c)
            oDataLabels(i) = oDataLabels(i) & "%"

        Next

    End Sub

    ''' <summary>
    ''' Paints two series per answer slot. The m_oElements2 bar is blue on the left and the
    ''' m_oElements bar is red one bar width to its right. Layout is the same as in DrawRect, but
    ''' each slot holds two bars, so widths and gaps are divided over iElements * 2. m_oElements2
    ''' must be assigned before this runs because its Length is read.
    ''' </summary>
    Public Sub DrawDualCharts(ByVal e As PaintEventArgs)

        Dim oChartFont As Font = Common.m_oSettings.DisplayFont

        Dim oChartColors As Color() = {Common.m_oSettings(0), Common.m_oSettings(1), Common.m_oSettings(2),
                                       Common.m_oSettings(3), Common.m_oSettings(4), Common.m_oSettings(5),
                                       Common.m_oSettings(6), Common.m_oSettings(7), Common.m_oSettings(8),
                                       Common.m_oSettings(9)}

        Dim b3DChart As Boolean = False
        If Common.m_oSettings.AWChartType = ITTChartSettings.TTChartType.CHART_3D Then b3DChart = True

        'Determines if we want to show the chart labels or not
        Dim bChartLabels As Boolean = True
        Dim bDataLabels As Boolean = True

        'Determine the X offset for the angled points when we draw the graph
        Dim dAngle As Double
        Dim dDepth As Double
        Dim dBarWidth As Double
        Dim dSpace As Double
        Dim dWidth As Double
        Dim szMeasure As New SizeF

        Dim i As Integer

        Dim iElements As Integer = Me.m_oElements.Length
        Dim oPath As New GraphicsPath

        ' The slot count follows the longer series. With four main values and three companion
        ' values, four slots are laid out, and the index guards below skip the missing companion
        ' bar.
        iElements = CInt(IIf(Me.m_oElements.Length < Me.m_oElements2.Length, Me.m_oElements2.Length, Me.m_oElements.Length))

        Dim dElement As Double
        Dim dElementMax As Double
        Dim dElementMax2 As Double

        'Have to figure out the max element before we determine the labels above the bars
        'Which have to be different for different chart values.
        For i = 0 To iElements - 1
            If i < Me.m_oElements.Length Then
                dElement = Me.m_oElements(i)
                If dElement > dElementMax Then dElementMax = dElement

            End If

            If i < Me.m_oElements2.Length Then
                dElement = Me.m_oElements2(i)
                If dElement > dElementMax2 Then dElementMax2 = dElement

            End If

        Next

        Dim oDataLabels(Me.m_oElements.Length - 1) As String
        Dim dHighestElementValue As Double

        ' The larger peak is passed to both DetermineDataLabels calls, so COUNT labels in both
        ' series pad to the same width.
        dHighestElementValue = IIf(dElementMax > dElementMax2, dElementMax, dElementMax2)

        Dim oDataLabels2(Me.m_oElements2.Length - 1) As String

        'This function will determine the format of the labels in the chart
        'Based on the specific data that is available.
        DetermineDataLabels(oDataLabels, Me.m_oElements, dHighestElementValue, Me.m_oDivisor)
        DetermineDataLabels(oDataLabels2, Me.m_oElements2, dHighestElementValue, Me.m_oDivisor2)

        ''Declare and initialize the point at which the graph will start drawing from its origin
        Dim ptOrigin As New Point
        Dim ptZero As New Point
        Dim ptDepth As Point
        ' 75 pixels of width are held back as a margin. The height starts as the full control
        ' height and is reduced step by step as labels and depth take their share.
        Dim dGraphWidth As Double = Me.Width - 75
        Dim dGraphHeight As Double = Me.Height

        ' ''Determine the Maximum size of the graphic display in the pnlChart 
        If b3DChart = True Then
            ' 3D uses a 35-degree projection with a depth of one third of the bar width. Flat
            ' charts use angle 0, which makes every depth offset zero, and set bDataLabels False,
            ' so no base outline is drawn.
            dAngle = 35
            dDepth = 0.333333
            bDataLabels = True

        Else
            dAngle = 0
            bDataLabels = False

        End If

        If iElements >= 1 Then
            'Make sure the graph size is larger than a set size so it will
            'always be visible in a normal monitor
            If dGraphWidth < 100 Then dGraphWidth = 100

            If dGraphHeight < 325 Then dGraphHeight = 325

            'The actual smallest height would be ~328px but if the user shrinks 
            'the form enough for it to be smaller than 325 nobody will see the bars. 
            'This will also set the position of the base of the coordinate so 
            'that no matter where you draw in the chart the first objects start
            'from the bottom of the chart display area.
            If bFlip = True Then
                ' The baseline sits 5 pixels above the bottom. Right-to-left layout starts 50
                ' pixels in, because its X values are later mirrored as panel width minus X.
                If Common.m_bRightToLeft Then
                    ptZero = New Point(50, CInt(dGraphHeight - 5))
                Else
                    ptZero = New Point(5, CInt(dGraphHeight - 5))
                End If
                ptDepth = Me.oZeroPoint

            Else
                ptZero = New Point(5, 5)
                ptDepth = Me.oZeroPoint
            End If

            ' Because the ZeroPoint is set AFTER we set the origin we need to sutract
            ' for that difference so we accurately get the graph size we want.
            dGraphWidth -= 30
            dGraphHeight -= 5


            'A percentage that determines how much of the graph will be made up of the
            'data path. This is the level and the drop . The angle, depth, and data
            'length grow or shrink we want to keep the path at a constant width
            If dBarWidth = 0 Then
                If b3DChart Then
                    dBarWidth = dGraphWidth * 0.85 / (iElements * 2)
                    dBarWidth = dBarWidth - (dBarWidth / ((1 + dDepth) / dDepth))

                Else
                    dBarWidth = dGraphWidth * 0.8 / (iElements * 2)

                End If

                'Need to put a cap on how wide to make the bars relative to the screen size 
                'If we let them get too large they won't draw properly on larger monitors
                If dBarWidth > Screen.PrimaryScreen.WorkingArea.Width * 0.15 Then
                    dBarWidth = Screen.PrimaryScreen.WorkingArea.Width * 0.15
                End If
            End If

            If b3DChart Then
                ' The depth of each 3D bar is a third of its width. The horizontal reach of that
                ' depth at 35 degrees (minus 2 px) is taken off the usable width so the back faces
                ' stay inside.
                dWidth = dBarWidth * dDepth

                'Adjust graph width to account for the space that the 3D data series takes up
                dGraphWidth -= Math.Abs(TranslatePoint(Me.oZeroPoint, dAngle, dWidth).X) - 2
            End If

            'This is how much space each data series will have for the data, bars
            'and labels to be drawn in.
            If (iElements * 2 * dBarWidth) < dGraphWidth Then
                dSpace = (dGraphWidth - (iElements * 2 * dBarWidth)) / (iElements * 2)
            End If

            'Draw all the bars
            Dim dAngledAxisLabelLength As Double
            Dim dXOffsetForAngledText As Double
            Dim dTextBlockHeight As Double
            Dim dTextBlockWidth As Double
            Dim sMaxString As String
            Dim dLabelWidth As Double
            Dim dLabelHeight As Double
            Dim dLabelXOffset As Double

            ' The widest and tallest axis label set the size of the rotated text block. The index
            ' guard covers more slots than labels.
            For i = 0 To iElements - 1
                If i < m_oAxisLabels.Length Then
                    szMeasure = e.Graphics.MeasureString(m_oAxisLabels(i), oChartFont)

                    If szMeasure.Width > dTextBlockWidth Then dTextBlockWidth = szMeasure.Width
                    If szMeasure.Height > dTextBlockHeight Then dTextBlockHeight = szMeasure.Height
                End If
            Next

            'Before we go too far determine the amount of Y space the axis labels will take up.
            'Add some extra space for padding between the chart and the labels
            dTextBlockHeight = dTextBlockHeight + 25

            dTextBlockWidth = dTextBlockWidth + 60

            If bChartLabels Then
                ''''Make sure the labels are in view
                dAngledAxisLabelLength = Math.Sqrt(dTextBlockHeight ^ 2 / 2) 'a + b = c where a = Height = Width

                ' ptOrigin is the far corner of the label band. It goes from (0,0) along 45
                ' degrees, or straight up (90 degrees) for right-to-left, by the text block width,
                ' then shifts by the angled height. Its Y, negative when flipped, later becomes
                ' the band's height.
                If Common.m_bRightToLeft Then
                    ptOrigin = Me.TranslatePoint(Me.oZeroPoint, 90, dTextBlockWidth)
                Else
                    ptOrigin = Me.TranslatePoint(Me.oZeroPoint, 45, dTextBlockWidth)
                End If

                ' Apply the vertical label adjustment based on settings
                If bFlip = True Then
                    ptOrigin.Y = CInt(ptOrigin.Y - dAngledAxisLabelLength)
                Else
                    ptOrigin.Y = CInt(ptOrigin.Y + dAngledAxisLabelLength)
                End If

                ptOrigin.X = CInt(ptOrigin.X + dAngledAxisLabelLength)

                'Keep shifting in from the top until the labels are no more than half of the chart or the label is 1/2 of the total graph height 
                Do While Math.Abs(ptOrigin.Y) > (dGraphHeight * 0.5) And dTextBlockWidth > 0
                    dTextBlockWidth -= 1

                    If Common.m_bRightToLeft Then
                        ptOrigin = Me.TranslatePoint(Me.oZeroPoint, 90, dTextBlockWidth)
                    Else
                        ptOrigin = Me.TranslatePoint(Me.oZeroPoint, 45, dTextBlockWidth)
                    End If

                    If bFlip = True Then
                        ptOrigin.Y = CInt(ptOrigin.Y - dAngledAxisLabelLength)
                    Else
                        ptOrigin.Y = CInt(ptOrigin.Y + dAngledAxisLabelLength)
                    End If

                    ptOrigin.X = CInt(ptOrigin.X + dAngledAxisLabelLength)
                Loop

                ' Horizontal shift that places each rotated label's anchor under its bar. It is
                ' one bar width plus half the depth's X reach, minus the band's X extent, so long
                ' labels give a negative value.
                dXOffsetForAngledText = (dBarWidth + (xTranslationForAngle(dAngle, dWidth) / 2)) - ptOrigin.X

                'Keep shifting until the text won't overwrite partial bars
                If ((ptZero.X + dXOffsetForAngledText + dSpace) < 0) And (dSpace > 0) Then

                    Dim dOldSpace As Double = dSpace

                    dSpace = (dGraphWidth - ((iElements * 2) * (dBarWidth)) + dXOffsetForAngledText + dSpace) / ((iElements * 2))

                    If dSpace < 0 Then
                        dSpace = 0
                    End If

                    dGraphWidth = dGraphWidth - ((iElements * 2) * (dOldSpace - dSpace))
                    ptZero.X = CInt(ptZero.X + ((iElements * 2) * (dOldSpace - dSpace)))
                End If

                ' If reducing the gaps was not enough, the text block keeps narrowing until the
                ' first label's left edge is no longer negative.
                Do While ((ptZero.X + dXOffsetForAngledText + dSpace) < 0) And (dTextBlockWidth > 0)
                    dTextBlockWidth -= 1

                    If Common.m_bRightToLeft Then
                        ptOrigin = Me.TranslatePoint(Me.oZeroPoint, 90, dTextBlockWidth)
                    Else
                        ptOrigin = Me.TranslatePoint(Me.oZeroPoint, 45, dTextBlockWidth)
                    End If

                    If bFlip = True Then
                        ptOrigin.Y = CInt(ptOrigin.Y - dAngledAxisLabelLength)
                    Else
                        ptOrigin.Y = CInt(ptOrigin.Y + dAngledAxisLabelLength)
                    End If

                    ptOrigin.X = CInt(ptOrigin.X + dAngledAxisLabelLength)
                    dXOffsetForAngledText = (dBarWidth + (xTranslationForAngle(dAngle, dWidth) / 2)) - ptOrigin.X
                Loop

                ' The baseline is raised by the label band (ptOrigin.Y is negative when flipped),
                ' and the graph height loses the same amount, so bars stand above the rotated
                ' labels.
                If bFlip = True Then
                    dGraphHeight = dGraphHeight - Math.Abs(ptOrigin.Y)
                    ptZero.Y = ptZero.Y + ptOrigin.Y

                Else
                    dGraphHeight = dGraphHeight - ptOrigin.Y
                    ptZero.Y = ptZero.Y + ptOrigin.Y
                End If

            Else
                'Labels are not drawn so you are using the bottommost point in the chart
                'that depends on whether the chart is displayed in the flipped state when the labels are at the top of the chart
                '. With a 90 degree angle the label is drawn perpendicular to
                'the chart instead of angled by 45 degrees

                dGraphHeight = dGraphHeight - dTextBlockHeight

                'Adjust the zero point so that we account for a text block at the bottom
                'in the required space.
                If bFlip = True Then
                    ptZero.Y = CInt(ptZero.Y - dTextBlockHeight)
                Else
                    ptZero.Y = CInt(ptZero.Y + dTextBlockHeight)
                End If

                If b3DChart Then
                    'Using whatever depth is calculated based on the angle and depth, adjust
                    'the XOffset every other series so that the 3D data is viewable in the allocated
                    'data space.
                    dXOffsetForAngledText = (dBarWidth + xTranslationForAngle(dAngle, dWidth)) + (dSpace * 0.5)
                Else
                    dXOffsetForAngledText = dBarWidth + xTranslationForAngle(dAngle, dWidth) + dSpace
                End If
            End If

            ' The longest formatted value picks a string of zeros of that length (at most six) to
            ' measure. For example, " 75%" has four characters, so "0000" is measured. In edit
            ' mode a single "0" is measured instead.
            Dim shHighestDataLabel As Integer = 0
            For i = 0 To oDataLabels.Length - 1
                sMaxString = oDataLabels(i)
                If sMaxString.Length > shHighestDataLabel Then
                    shHighestDataLabel = sMaxString.Length 'save length in case we are using all 0 strings
                End If
            Next
            Select Case shHighestDataLabel
                Case 1
                    sMaxString = "0"
                Case 2
                    sMaxString = "00"
                Case 3
                    sMaxString = "000"
                Case 4
                    sMaxString = "0000"
                Case 5
                    sMaxString = "00000"
                Case Else
                    sMaxString = "000000"
            End Select

            'Alter the data value for answers based on the current question
            If _CanEdit Then
                sMaxString = "0"
            End If

            ' All four formats measure the same string; the switch only leaves szMeasure as it was
            ' for any other format value.
            Select Case Common.m_oSettings.AWChartValueFormat

                Case ITTChartSettings.DataValueFormat.COUNT
                    szMeasure = e.Graphics.MeasureString(sMaxString, oChartFont)

                Case ITTChartSettings.DataValueFormat.PERCENT_0
                    szMeasure = e.Graphics.MeasureString(sMaxString, oChartFont)

                Case ITTChartSettings.DataValueFormat.PERCENT_1
                    szMeasure = e.Graphics.MeasureString(sMaxString, oChartFont)

                Case ITTChartSettings.DataValueFormat.PERCENT_2
                    szMeasure = e.Graphics.MeasureString(sMaxString, oChartFont)

            End Select

            dLabelWidth = szMeasure.Width
            dLabelHeight = szMeasure.Height
            ' Two label heights are kept free above the bars for the value labels.
            dGraphHeight = dGraphHeight - (2 * Math.Abs(dLabelHeight))
            ' Centres a value label over its bar including half the 3D side: (bar + depth X) / 2 -
            ' label width / 2. A flat 80 px bar with a 30 px label gives 40 - 15 = 25.
            dLabelXOffset = ((dBarWidth + xTranslationForAngle(dAngle, dWidth)) / 2) - (dLabelWidth / 2)

            'The data value label is in the process of being moved right 15 pixels so it will align better with the bars.
            If b3DChart Then
                Select Case Common.m_oSettings.AWChartValueFormat
                    Case ITTChartSettings.DataValueFormat.PERCENT_0
                    Case ITTChartSettings.DataValueFormat.PERCENT_1
                    Case ITTChartSettings.DataValueFormat.PERCENT_2
                    Case ITTChartSettings.DataValueFormat.COUNT
                        dLabelXOffset -= 5

                End Select
            Else
                Select Case Common.m_oSettings.AWChartValueFormat
                    Case ITTChartSettings.DataValueFormat.COUNT
                        dLabelXOffset -= 10
                    Case ITTChartSettings.DataValueFormat.PERCENT_0
                        dLabelXOffset -= 15
                    Case ITTChartSettings.DataValueFormat.PERCENT_1
                        If Common.m_bRightToLeft Then
                            dLabelXOffset -= 10
                        End If
                    Case ITTChartSettings.DataValueFormat.PERCENT_2
                        dLabelXOffset -= 15
                End Select
            End If

            Dim iOffset As Integer

            ' iOffset is the number of inner slot boundaries. With dSpace on both sides of every
            ' boundary, the base line spans every bar plus every gap: 2 * n * bar + 2 * n * space.
            If iElements > 1 Then
                iOffset = iElements - 1
            Else : iOffset = 0
            End If

            Dim dTotalWidth As Double = (dBarWidth * 2) * iElements + dSpace * 2 + (iOffset * 2 * dSpace)

            ' In 3D the projected depth height is taken off so the back edge of the tallest bar
            ' still fits; flat charts lose 2 px. The height is then held at zero or above.
            If b3DChart Then
                dGraphHeight -= Math.Abs(yTranslationForAngle(dAngle, dWidth) + 2)
            Else
                dGraphHeight -= 2
            End If

            If dGraphHeight < 0 Then dGraphHeight = 0

            Dim dDiv As Double
            Dim dDiv2 As Double

            ' dDiv and dDiv2 are pixels per unit of value. In COUNT both series use the overall
            ' peak, so equal counts draw equal heights.
            If dHighestElementValue > 0 Then

                If Common.m_oSettings.AWChartValueFormat = ITTChartSettings.DataValueFormat.COUNT Then
                    dDiv = dGraphHeight / dHighestElementValue
                    dDiv2 = dGraphHeight / dHighestElementValue
                Else
                    Dim dPercent1 As Double = (dElementMax / m_oDivisor)
                    Dim dPercent2 As Double = (dElementMax2 / m_oDivisor2)

                    If dPercent1 > dPercent2 Then
                        dDiv = dGraphHeight / dElementMax
                        If dElementMax2 > 0 Then dDiv2 = (dGraphHeight * (dPercent2 / dPercent1)) / dElementMax2
                    Else
                        dDiv2 = dGraphHeight / dElementMax2
                        If dElementMax > 0 Then dDiv = (dGraphHeight * (dPercent1 / dPercent2)) / dElementMax
                    End If
                End If
            Else
                dDiv = 0
            End If

            'Provide point from which to draw the bar data
            ptDepth = Me.TranslatePoint(ptZero, dAngle, dWidth + 4)

            'draw a line out from the origin the entire width of the chart
            If bDataLabels Then
                If Common.m_bRightToLeft Then
                    If b3DChart Then
                        oPath.AddLine(New Point(Me.pnlChartDisplay.Width - ptZero.X, ptZero.Y), New Point(CInt(Me.pnlChartDisplay.Width - (ptZero.X + dTotalWidth)), ptZero.Y))
                        oPath.AddLine(New Point(CInt(Me.pnlChartDisplay.Width - (ptDepth.X + dTotalWidth)), ptDepth.Y), New Point(Me.pnlChartDisplay.Width - ptDepth.X, ptDepth.Y))
                        oPath.AddLine(New Point(Me.pnlChartDisplay.Width - ptZero.X, ptZero.Y), New Point(Me.pnlChartDisplay.Width - ptDepth.X, ptDepth.Y))
                        Dim oPen As New Pen(Color.Black, 2)
                        e.Graphics.DrawPath(oPen, oPath)
                        e.Graphics.FillPath(New SolidBrush(Color.LightGray), oPath)
                    Else
                        oPath.AddLine(ptZero, New Point(CInt(Me.pnlChartDisplay.Width - (ptZero.X + dTotalWidth)), ptZero.Y))
                        Dim oPen As New Pen(Color.Black, 2)
                        e.Graphics.DrawPath(oPen, oPath)
                    End If
                Else
                    If b3DChart Then
                        oPath.AddLine(ptZero, New Point(CInt(ptZero.X + dTotalWidth), ptZero.Y))
                        oPath.AddLine(New Point(CInt(ptDepth.X + dTotalWidth), ptDepth.Y), ptDepth)
                        oPath.AddLine(ptZero, ptDepth)
                        Dim oPen As New Pen(Color.Black, 2)
                        e.Graphics.DrawPath(oPen, oPath)
                        e.Graphics.FillPath(New SolidBrush(Color.LightGray), oPath)
                    Else
                        oPath.AddLine(ptZero, New Point(CInt(ptZero.X + dTotalWidth), ptZero.Y))
                        Dim oPen As New Pen(Color.Black, 2)
                        e.Graphics.DrawPath(oPen, oPath)
                    End If
                End If

            End If

            ' Hit rectangles from the previous paint are dropped so the list matches the bars
            ' about to be drawn.
            Me.oSeriesPaths.Clear()

            For i = 0 To iElements - 1
                Dim dSeriesHeight As Double
                Dim oRect As Rectangle 'To store the rectangle being passed back by each series

                If bFlip = True Then
                    dSeriesHeight = 0
                    Dim dSeriesWidth As Double = dBarWidth
                    ' Slot i starts at the baseline X plus i * 2 * (bar + gap) plus one leading
                    ' gap. The companion bar is drawn there and the main bar one bar width to its
                    ' right, both one pixel above the baseline.
                    Dim dX1 As Double = ptZero.X + (i * 2 * dBarWidth) + (i * 2 * dSpace) + dSpace
                    Dim ptSeries As New Point(CInt(dX1), ptZero.Y - 1)

                    If i < Me.m_oElements2.Length Then
                        dSeriesHeight = Me.m_oElements2(i) * dDiv2
                        oRect = DrawBarChart(dSeriesHeight, dSeriesWidth, Color.Blue, ptSeries, dAngle, dWidth, e)

                    End If

                    If i < Me.m_oElements.Length Then
                        ptSeries.X = CInt(ptSeries.X + dBarWidth)
                        dSeriesHeight = Me.m_oElements(i) * dDiv
                        oRect = DrawBarChart(dSeriesHeight, dSeriesWidth, Color.Red, ptSeries, dAngle, dWidth, e)

                    End If

                    ' One hit rectangle is stored per slot: the one returned by the last
                    ' DrawBarChart call in that slot.
                    oSeriesPaths.Add(oRect)
                End If
            Next

            'Update the graph height to position the text appropriately
            'We added a couple extra pixels to help the labels to not overwrite the chart
            If bFlip = True Then
                If b3DChart Then
                    dGraphHeight = (dGraphHeight - Math.Abs(yTranslationForAngle(dAngle, dWidth))) + 2

                Else
                    dGraphHeight = dGraphHeight + 2
                End If
            Else
                If b3DChart Then
                    dGraphHeight = (dGraphHeight + Math.Abs(yTranslationForAngle(dAngle, dWidth))) + 2
                Else
                    dGraphHeight = dGraphHeight + 2
                End If
            End If

            'Draw the axis labels
            If bChartLabels Then
                Dim sTextRect As RectangleF
                Dim oMatrix As New Matrix

                If Common.m_bRightToLeft Then
                    ptOrigin = Me.TranslatePoint(Me.oZeroPoint, 90, dTextBlockWidth)
                Else
                    ptOrigin = Me.TranslatePoint(Me.oZeroPoint, 45, dTextBlockWidth)
                End If
                If bFlip = True Then
                    ptZero.Y = ptZero.Y - ptOrigin.Y
                End If

                Dim objectStringFormat As StringFormat

                ' Right-to-left layout uses RTL text direction; otherwise wrapping is turned off.
                ' Both right-align the text (Far) inside its box and anchor it at the top.
                If Common.m_bRightToLeft Then
                    objectStringFormat = New StringFormat(StringFormatFlags.DirectionRightToLeft)
                    objectStringFormat.Alignment = StringAlignment.Far
                    objectStringFormat.LineAlignment = StringAlignment.Near
                Else
                    objectStringFormat = New StringFormat(StringFormatFlags.NoWrap)
                    objectStringFormat.Alignment = StringAlignment.Far
                    objectStringFormat.LineAlignment = StringAlignment.Near

                End If

                ' Each label becomes a filled text path inside a box whose corner is its anchor.
                ' The box is rotated about that corner, -45 degrees for left-to-right and +45
                ' degrees with mirrored X for right-to-left. Flat charts use half-height boxes.
                ' The path and matrix are reset on each pass so earlier labels are not drawn
                ' again.
                If b3DChart Then
                    If Common.m_bRightToLeft Then
                        For i = 0 To m_oAxisLabels.Length - 1
                            oPath.Reset()
                            oMatrix.Reset()
                            sTextRect = New RectangleF(Me.pnlChartDisplay.Width - (ptZero.X + (i * 2 * dBarWidth) + (i * 2 * dSpace) + dSpace + dXOffsetForAngledText + dAngledAxisLabelLength), ptZero.Y + ptOrigin.Y, dTextBlockWidth, dTextBlockHeight)
                            oPath.AddString(m_oAxisLabels(i), oChartFont.FontFamily, CInt(oChartFont.Style), oChartFont.Size, sTextRect, objectStringFormat)
                            oMatrix.RotateAt(45, New Point(CInt(Me.pnlChartDisplay.Width - (ptZero.X + (i * 2 * dBarWidth) + (i * 2 * dSpace) + dSpace + dXOffsetForAngledText + dAngledAxisLabelLength)), ptZero.Y + ptOrigin.Y))
                            oPath.Transform(oMatrix)
                            e.Graphics.FillPath(Brushes.Black, oPath)
                        Next
                    Else
                        For i = 0 To m_oAxisLabels.Length - 1
                            oPath.Reset()
                            oMatrix.Reset()
                            sTextRect = New RectangleF(ptZero.X + (i * 2 * dBarWidth) + (i * 2 * dSpace) + dSpace + dXOffsetForAngledText + dAngledAxisLabelLength, ptZero.Y, dTextBlockWidth, dTextBlockHeight)
                            oPath.AddString(m_oAxisLabels(i), oChartFont.FontFamily, CInt(oChartFont.Style), oChartFont.Size, sTextRect, objectStringFormat)
                            oMatrix.RotateAt(-45, New Point(CInt(ptZero.X + (i * 2 * dBarWidth) + (i * 2 * dSpace) + dSpace + dXOffsetForAngledText + dAngledAxisLabelLength), ptZero.Y))
                            oPath.Transform(oMatrix)
                            e.Graphics.FillPath(Brushes.Black, oPath)
                        Next
                    End If
                Else
                    If Common.m_bRightToLeft Then
                        For i = 0 To m_oAxisLabels.Length - 1
                            oPath.Reset()
                            oMatrix.Reset()
                            sTextRect = New RectangleF(Me.pnlChartDisplay.Width - (ptZero.X + (i * 2 * dBarWidth) + (i * 2 * dSpace) + dSpace + dXOffsetForAngledText + dAngledAxisLabelLength), ptZero.Y + ptOrigin.Y, dTextBlockWidth, dTextBlockHeight / 2)
                            oPath.AddString(m_oAxisLabels(i), oChartFont.FontFamily, CInt(oChartFont.Style), oChartFont.Size, sTextRect, objectStringFormat)
                            oMatrix.RotateAt(45, New Point(CInt(Me.pnlChartDisplay.Width - (ptZero.X + (i * 2 * dBarWidth) + (i * 2 * dSpace) + dSpace + dXOffsetForAngledText + dAngledAxisLabelLength)), ptZero.Y + ptOrigin.Y))
                            oPath.Transform(oMatrix)
                            e.Graphics.FillPath(Brushes.Black, oPath)
                        Next
                    Else
                        For i = 0 To m_oAxisLabels.Length - 1
                            oPath.Reset()
                            oMatrix.Reset()
                            sTextRect = New RectangleF(ptZero.X + (i * 2 * dBarWidth) + (i * 2 * dSpace) + dSpace + dXOffsetForAngledText + dAngledAxisLabelLength, ptZero.Y, dTextBlockWidth, dTextBlockHeight / 2)
                            oPath.AddString(m_oAxisLabels(i), oChartFont.FontFamily, CInt(oChartFont.Style), oChartFont.Size, sTextRect, objectStringFormat)
                            oMatrix.RotateAt(-45, New Point(CInt(ptZero.X + (i * 2 * dBarWidth) + (i * 2 * dSpace) + dSpace + dXOffsetForAngledText + dAngledAxisLabelLength), ptZero.Y))
                            oPath.Transform(oMatrix)
                            e.Graphics.FillPath(Brushes.Black, oPath)
                        Next

                    End If
                End If
                ptZero.Y = ptZero.Y + ptOrigin.Y
            End If

            'Draw the data label below the axis labels
            ptZero.Y = CInt(ptZero.Y - dLabelHeight)

            ' Each value label's Y is the baseline minus the bar height, plus the depth's vertical
            ' reach, minus 1, which places it above the bar. Main-series labels shift one bar
            ' width right to match their bars. In right-to-left layout the measured text width is
            ' subtracted, so the text ends at the mirrored point.
            For i = 0 To iElements - 1
                If bFlip = True Then
                    If Common.m_bRightToLeft Then
                        ' The label arrays follow each series' own length, so these guards skip
                        ' slots where a series has no value.
                        If i < oDataLabels.Length Then
                            e.Graphics.DrawString(oDataLabels(i), oChartFont, Brushes.Black, CSng(Me.pnlChartDisplay.Width - (ptZero.X + (i * 2 * dBarWidth) + (i * 2 * dSpace) + dSpace + dLabelXOffset + 10) - e.Graphics.MeasureString(oDataLabels(i), oChartFont).Width + dBarWidth), CSng(ptZero.Y - (m_oElements(i) * dDiv) + yTranslationForAngle(dAngle, dWidth) - 1))
                        End If
                        If i < oDataLabels2.Length Then
                            e.Graphics.DrawString(oDataLabels2(i), oChartFont, Brushes.Black, CSng(Me.pnlChartDisplay.Width - (ptZero.X + (i * 2 * dBarWidth) + (i * 2 * dSpace) + dSpace + dLabelXOffset + 10) - e.Graphics.MeasureString(oDataLabels2(i), oChartFont).Width), CSng(ptZero.Y - (m_oElements2(i) * dDiv2) + yTranslationForAngle(dAngle, dWidth) - 1))
                        End If


                    Else
                        If i < oDataLabels.Length Then
                            e.Graphics.DrawString(oDataLabels(i), oChartFont, Brushes.Black, CSng(ptZero.X + (i * 2 * dBarWidth) + (i * 2 * dSpace) + dSpace + dLabelXOffset + 10 + dBarWidth), CSng(ptZero.Y - (m_oElements(i) * dDiv) + yTranslationForAngle(dAngle, dWidth) - 1))
                        End If
                        If i < oDataLabels2.Length Then
                            e.Graphics.DrawString(oDataLabels2(i), oChartFont, Brushes.Black, CSng(ptZero.X + (i * 2 * dBarWidth) + (i * 2 * dSpace) + dSpace + dLabelXOffset + 10), CSng(ptZero.Y - (m_oElements2(i) * dDiv2) + yTranslationForAngle(dAngle, dWidth) - 1))
                        End If

                    End If
                End If
            Next i
        End If  'iElements >= 1 Then
    End Sub

    ''' <summary>
    ''' Paints the single-series chart for multiple-choice questions. Each slot holds one bar with a
    ''' gap on both sides. The bar height is the value times graph height over the peak value.
    ''' Labels are formatted inline, and bars are drawn by DrawBarChart, whose rectangles fill
    ''' oSeriesPaths for the mouse handlers. Outside edit mode, colours come from ten settings slots
    ''' indexed by answer.
    ''' </summary>
    Public Sub DrawRect(ByRef e As PaintEventArgs)

        Dim oChartFont As Font = Common.m_oSettings.DisplayFont

        Dim oChartColors As Color() = {Common.m_oSettings(0), Common.m_oSettings(1), Common.m_oSettings(2),
                                       Common.m_oSettings(3), Common.m_oSettings(4), Common.m_oSettings(5),
                                       Common.m_oSettings(6), Common.m_oSettings(7), Common.m_oSettings(8),
                                       Common.m_oSettings(9)}

        Dim b3DChart As Boolean = False
        If Common.m_oSettings.AWChartType = ITTChartSettings.TTChartType.CHART_3D Then b3DChart = True

        'Determines if we want to show the chart labels or not
        Dim bChartLabels As Boolean = True
        Dim bDataLabels As Boolean = True

        'Determine the X offset for the angled points when we draw the graph
        Dim dAngle As Double
        Dim dDepth As Double
        Dim dBarWidth As Double
        Dim dSpace As Double
        Dim dWidth As Double
        Dim szMeasure As New SizeF

        Dim i As Integer

        Dim iElements As Integer = Me.m_oElements.Length
        Dim oPath As New GraphicsPath

        Dim dElement As Double
        Dim dElementMax As Double

        'Have to figure out the max element before we determine the labels above the bars
        'Which have to be different for different chart values.
        For i = 0 To iElements - 1
            ' The peak value sets both the COUNT padding width and the vertical scale.
            dElement = Me.m_oElements(i)
            If dElement > dElementMax Then dElementMax = dElement
        Next

        'Use the highest element amount to determine the number of decimal places
        'in our data labels
        Dim oDataLabels(Me.m_oElements.Length - 1) As String
        ' Edit mode replaces all values with "0"; markers are drawn in their place further down.
        If _CanEdit Then
            For i = 0 To Me.m_oElements.Length - 1
                oDataLabels(i) = "0"
            Next

        Else
            Dim dPercentValue As Double
            Select Case Common.m_oSettings.AWChartValueFormat
                ' Left-pads each count with spaces to the digit width of the peak. With a peak of
                ' 120, a count of 5 becomes "  5".
                Case ITTChartSettings.DataValueFormat.COUNT
                    Dim j As Integer
                    Dim iMaxValue As Integer = CInt(dElementMax)
                    Dim iLength As Integer = iMaxValue.ToString.Length
                    For i = 0 To Me.m_oElements.Length - 1
                        oDataLabels(i) = CStr(CInt(Me.m_oElements(i)))
                        Dim k As Integer = iLength - oDataLabels(i).Length
                        If k > 0 Then
                            For j = 0 To k - 1
                                oDataLabels(i) = " " + oDataLabels(i)
                            Next
                        End If
                    Next

                ' Fraction rounded to two places, times 100, padded to three characters, then "%".
                ' 3 of 4 gives " 75%", 1 of 1 gives "100%", and a zero divisor gives "  0%".
                ' Banker's rounding makes 1 of 8 show 12%.
                Case ITTChartSettings.DataValueFormat.PERCENT_0
                    For i = 0 To Me.m_oElements.Length - 1
                        If Me.m_oDivisor = 0 Then
                            oDataLabels(i) = "  0"
                        Else
                            oDataLabels(i) = CStr(Math.Round(Val(Me.m_oElements(i) / Me.m_oDivisor), 2) * 100)
                            Select Case oDataLabels(i).Length
                                Case 1
                                    oDataLabels(i) = "  " + oDataLabels(i)
                                Case 2
                                    oDataLabels(i) = " " + oDataLabels(i)
                                Case Else
                            End Select
                        End If
                        oDataLabels(i) = oDataLabels(i) & "%"
                    Next

                ' Fraction rounded to three places, times 100, written with one decimal in the
                ' current culture (so the separator may be a comma), padded to five characters. 1
                ' of 8 gives 0.125, then 12.5, then " 12.5%". A zero divisor gives an unpadded 0.0
                ' plus "%".
                Case ITTChartSettings.DataValueFormat.PERCENT_1
                    For i = 0 To Me.m_oElements.Length - 1
                        If Me.m_oDivisor = 0 Then
                            dPercentValue = 0
                            oDataLabels(i) = dPercentValue.ToString("F1", System.Globalization.CultureInfo.CurrentCulture)
                        Else
                            dPercentValue = (Math.Round(Val(Me.m_oElements(i) / Me.m_oDivisor), 3) * 100)
                            oDataLabels(i) = dPercentValue.ToString("F1", System.Globalization.CultureInfo.CurrentCulture)
                            Select Case oDataLabels(i).Length
                                Case 2
                                    oDataLabels(i) = "   " + oDataLabels(i)
                                Case 3
                                    oDataLabels(i) = "  " + oDataLabels(i)
                                Case 4
                                    oDataLabels(i) = " " + oDataLabels(i)
                                Case Else
                            End Select
                        End If
                        oDataLabels(i) = oDataLabels(i) & "%"
                    Next

                ' Fraction rounded to four places, times 100, written with two decimals and padded
                ' to six characters. 1 of 8 becomes " 12.50%".
                Case ITTChartSettings.DataValueFormat.PERCENT_2
                    For i = 0 To Me.m_oElements.Length - 1
                        If Me.m_oDivisor = 0 Then
                            dPercentValue = 0
                            oDataLabels(i) = dPercentValue.ToString("F2", System.Globalization.CultureInfo.CurrentCulture)
                        Else
                            dPercentValue = (Math.Round(Val(Me.m_oElements(i) / Me.m_oDivisor), 4) * 100)
                            oDataLabels(i) = dPercentValue.ToString("F2", System.Globalization.CultureInfo.CurrentCulture)
                            Select Case oDataLabels(i).Length
                                Case 3
                                    oDataLabels(i) = "   " + oDataLabels(i)
                                Case 4
                                    oDataLabels(i) = "  " + oDataLabels(i)
                                Case 5
                                    oDataLabels(i) = " " + oDataLabels(i)
                                Case Else
                            End Select
                        End If
                        oDataLabels(i) = oDataLabels(i) & "%"
                    Next
            End Select
        End If

        ''Declare and initialize the point at which the graph will start drawing from its origin
        Dim ptOrigin As New Point
        Dim ptZero As New Point
        Dim ptDepth As Point
        Dim dGraphWidth As Double = Me.Width - 75
        Dim dGraphHeight As Double = Me.Height

        ' ''Determine the Maximum size of the graphic display in the pnlChart 
        If b3DChart = True Then
            dAngle = 35
            dDepth = 0.333333
            bDataLabels = True

        Else
            dAngle = 0
            bDataLabels = False

        End If

        If iElements >= 1 Then
            'Make sure the graph size is larger than a set size so it will
            'always be visible in a normal monitor
            If dGraphWidth < 100 Then dGraphWidth = 100

            If dGraphHeight < 325 Then dGraphHeight = 325

            'The actual smallest height would be ~328px but if the user shrinks 
            'the form enough for it to be smaller than 325 nobody will see the bars.
            'This will also set the position of the base of the coordinate so 
            'that no matter where you draw in the chart the first objects start
            'from the bottom of the chart display area.
            If bFlip = True Then
                If Common.m_bRightToLeft Then
                    ptZero = New Point(50, CInt(dGraphHeight - 5))
                Else
                    ptZero = New Point(5, CInt(dGraphHeight - 5))
                End If
                ptDepth = Me.oZeroPoint

            Else
                ptZero = New Point(5, 5)
                ptDepth = Me.oZeroPoint
            End If

            ' Because the ZeroPoint is set AFTER we set the origin we need to sutract
            ' for that difference so we accurately get the graph size we want.
            dGraphWidth -= 30
            dGraphHeight -= 5


            'A percentage that determines how much of the graph will be made up of the
            'data path. This is the level and the drop . The angle, depth, and data
            'length grow or shrink we want to keep the path at a constant width
            If dBarWidth = 0 Then
                ' Unlike the dual chart, the usable share is split over iElements bars, not twice
                ' that. With 600 px and 4 answers a flat bar is 600 * 0.8 / 4 = 120 px, before the
                ' 15% screen cap.
                If b3DChart Then
                    dBarWidth = dGraphWidth * 0.85 / iElements
                    dBarWidth = dBarWidth - (dBarWidth / ((1 + dDepth) / dDepth))

                Else
                    dBarWidth = dGraphWidth * 0.8 / iElements

                End If

                'Need to put a cap on how wide to make the bars relative to the screen size 
                'If we let them get too large they won't draw properly on larger monitors
                If dBarWidth > Screen.PrimaryScreen.WorkingArea.Width * 0.15 Then
                    dBarWidth = Screen.PrimaryScreen.WorkingArea.Width * 0.15
                End If
            End If

            If b3DChart Then
                dWidth = dBarWidth * dDepth

                'Adjust graph width to account for the space that the 3D data series takes up
                dGraphWidth -= Math.Abs(TranslatePoint(Me.oZeroPoint, dAngle, dWidth).X) - 2
            End If

            'This is how much space each data series will have for the data, bars
            'and labels to be drawn in.
            If (iElements * dBarWidth) < dGraphWidth Then
                dSpace = (dGraphWidth - (iElements * dBarWidth)) / (iElements * 2)
            End If

            'Draw all the bars
            Dim dAngledAxisLabelLength As Double
            Dim dXOffsetForAngledText As Double
            Dim dTextBlockHeight As Double
            Dim dTextBlockWidth As Double
            Dim sMaxString As String
            Dim dLabelWidth As Double
            Dim dLabelHeight As Double
            Dim dLabelXOffset As Double

            ' Every slot reads its own axis label, so there must be at least as many labels as
            ' values.
            For i = 0 To iElements - 1
                szMeasure = e.Graphics.MeasureString(m_oAxisLabels(i), oChartFont)

                If szMeasure.Width > dTextBlockWidth Then dTextBlockWidth = szMeasure.Width
                If szMeasure.Height > dTextBlockHeight Then dTextBlockHeight = szMeasure.Height
            Next

            'Before we go too far determine the amount of Y space the axis labels will take up.
            'Add some extra space for padding between the chart and the labels
            dTextBlockHeight = dTextBlockHeight + 25

            dTextBlockWidth = dTextBlockWidth + 60

            If bChartLabels Then
                ''''Make sure the labels are in view
                dAngledAxisLabelLength = Math.Sqrt(dTextBlockHeight ^ 2 / 2) 'a + b = c where a = Height = Width

                If Common.m_bRightToLeft Then
                    ptOrigin = Me.TranslatePoint(Me.oZeroPoint, 90, dTextBlockWidth)
                Else
                    ptOrigin = Me.TranslatePoint(Me.oZeroPoint, 45, dTextBlockWidth)
                End If

                ' Apply the vertical label adjustment based on settings
                If bFlip = True Then
                    ptOrigin.Y = CInt(ptOrigin.Y - dAngledAxisLabelLength)
                Else
                    ptOrigin.Y = CInt(ptOrigin.Y + dAngledAxisLabelLength)
                End If

                ptOrigin.X = CInt(ptOrigin.X + dAngledAxisLabelLength)

                'Keep shifting in from the top until the labels are no more than half of the chart or the label is 1/2 of the total graph height 
                Do While Math.Abs(ptOrigin.Y) > (dGraphHeight * 0.5) And dTextBlockWidth > 0
                    dTextBlockWidth -= 1

                    If Common.m_bRightToLeft Then
                        ptOrigin = Me.TranslatePoint(Me.oZeroPoint, 90, dTextBlockWidth)
                    Else
                        ptOrigin = Me.TranslatePoint(Me.oZeroPoint, 45, dTextBlockWidth)
                    End If

                    If bFlip = True Then
                        ptOrigin.Y = CInt(ptOrigin.Y - dAngledAxisLabelLength)
                    Else
                        ptOrigin.Y = CInt(ptOrigin.Y + dAngledAxisLabelLength)
                    End If

                    ptOrigin.X = CInt(ptOrigin.X + dAngledAxisLabelLength)
                Loop

                dXOffsetForAngledText = (dBarWidth + (xTranslationForAngle(dAngle, dWidth) / 2)) - ptOrigin.X

                'Keep shifting until the text won't overwrite partial bars
                If ((ptZero.X + dXOffsetForAngledText + dSpace) < 0) And (dSpace > 0) Then

                    Dim dOldSpace As Double = dSpace

                    ' Same gap recomputation as the dual chart, but with one bar per slot.
                    dSpace = (dGraphWidth - (iElements * dBarWidth) + dXOffsetForAngledText + dSpace) / (iElements * 2)

                    If dSpace < 0 Then
                        dSpace = 0
                    End If

                    dGraphWidth = dGraphWidth - ((iElements * 2) * (dOldSpace - dSpace))
                    ptZero.X = CInt(ptZero.X + ((iElements * 2) * (dOldSpace - dSpace)))
                End If

                Do While ((ptZero.X + dXOffsetForAngledText + dSpace) < 0) And (dTextBlockWidth > 0)
                    dTextBlockWidth -= 1

                    If Common.m_bRightToLeft Then
                        ptOrigin = Me.TranslatePoint(Me.oZeroPoint, 90, dTextBlockWidth)
                    Else
                        ptOrigin = Me.TranslatePoint(Me.oZeroPoint, 45, dTextBlockWidth)
                    End If

                    If bFlip = True Then
                        ptOrigin.Y = CInt(ptOrigin.Y - dAngledAxisLabelLength)
                    Else
                        ptOrigin.Y = CInt(ptOrigin.Y + dAngledAxisLabelLength)
                    End If

                    ptOrigin.X = CInt(ptOrigin.X + dAngledAxisLabelLength)
                    dXOffsetForAngledText = (dBarWidth + (xTranslationForAngle(dAngle, dWidth) / 2)) - ptOrigin.X
                Loop

                If bFlip = True Then
                    dGraphHeight = dGraphHeight - Math.Abs(ptOrigin.Y)
                    ptZero.Y = ptZero.Y + ptOrigin.Y

                Else
                    dGraphHeight = dGraphHeight - ptOrigin.Y
                    ptZero.Y = ptZero.Y + ptOrigin.Y
                End If

            Else
                'Labels are not drawn so you are using the bottommost point in the chart
                'that depends on whether the chart is displayed in the flipped state when the labels are at the top of the chart
                '. With a 90 degree angle the label is drawn perpendicular to
                'the chart instead of angled by 45 degrees

                dGraphHeight = dGraphHeight - dTextBlockHeight

                'Adjust the zero point so that we account for a text block at the bottom
                'in the required space.
                If bFlip = True Then
                    ptZero.Y = CInt(ptZero.Y - dTextBlockHeight)
                Else
                    ptZero.Y = CInt(ptZero.Y + dTextBlockHeight)
                End If

                If b3DChart Then
                    'Using whatever depth is calculated based on the angle and depth, adjust
                    'the XOffset every other series so that the 3D data is viewable in the allocated
                    'data space.
                    dXOffsetForAngledText = (dBarWidth + xTranslationForAngle(dAngle, dWidth)) + (dSpace * 0.5)
                Else
                    dXOffsetForAngledText = dBarWidth + xTranslationForAngle(dAngle, dWidth) + dSpace
                End If
            End If

            Dim shHighestDataLabel As Integer = 0
            For i = 0 To oDataLabels.Length - 1
                sMaxString = oDataLabels(i)
                If sMaxString.Length > shHighestDataLabel Then
                    shHighestDataLabel = sMaxString.Length 'save length in case we are using all 0 strings
                End If
            Next
            Select Case shHighestDataLabel
                Case 1
                    sMaxString = "0"
                Case 2
                    sMaxString = "00"
                Case 3
                    sMaxString = "000"
                Case 4
                    sMaxString = "0000"
                Case 5
                    sMaxString = "00000"
                Case Else
                    sMaxString = "000000"
            End Select

            'Alter the data value for answers based on the current question
            If _CanEdit Then
                sMaxString = "0"
            End If

            Select Case Common.m_oSettings.AWChartValueFormat

                Case ITTChartSettings.DataValueFormat.COUNT
                    szMeasure = e.Graphics.MeasureString(sMaxString, oChartFont)

                Case ITTChartSettings.DataValueFormat.PERCENT_0
                    szMeasure = e.Graphics.MeasureString(sMaxString, oChartFont)

                Case ITTChartSettings.DataValueFormat.PERCENT_1
                    szMeasure = e.Graphics.MeasureString(sMaxString, oChartFont)

                Case ITTChartSettings.DataValueFormat.PERCENT_2
                    szMeasure = e.Graphics.MeasureString(sMaxString, oChartFont)

            End Select

            dLabelWidth = szMeasure.Width
            dLabelHeight = szMeasure.Height
            dGraphHeight = dGraphHeight - (2 * Math.Abs(dLabelHeight))
            dLabelXOffset = ((dBarWidth + xTranslationForAngle(dAngle, dWidth)) / 2) - (dLabelWidth / 2)

            'The data value label is in the process of being moved right 15 pixels so it will align better with the bars.
            If b3DChart Then
                Select Case Common.m_oSettings.AWChartValueFormat
                    Case ITTChartSettings.DataValueFormat.PERCENT_0
                    Case ITTChartSettings.DataValueFormat.PERCENT_1
                    Case ITTChartSettings.DataValueFormat.PERCENT_2
                    Case ITTChartSettings.DataValueFormat.COUNT
                        dLabelXOffset -= 5
                End Select
            Else
                Select Case Common.m_oSettings.AWChartValueFormat
                    Case ITTChartSettings.DataValueFormat.COUNT
                        dLabelXOffset -= 10
                    Case ITTChartSettings.DataValueFormat.PERCENT_0
                        dLabelXOffset -= 15
                    Case ITTChartSettings.DataValueFormat.PERCENT_1
                        If Common.m_bRightToLeft Then
                            dLabelXOffset -= 10
                        End If
                    Case ITTChartSettings.DataValueFormat.PERCENT_2
                        dLabelXOffset -= 15
                End Select
            End If

            Dim iOffset As Integer

            If iElements > 1 Then
                iOffset = iElements - 1
            Else : iOffset = 0
            End If

            ' Total floor width is every bar plus two gaps per slot. For example, 3 bars of 80 px
            ' with 15 px gaps give 240 + 90 = 330 px.
            Dim dTotalWidth As Double = (dBarWidth * iElements) + (dSpace * 2) + (iOffset * 2 * dSpace)

            If b3DChart Then
                dGraphHeight -= Math.Abs(yTranslationForAngle(dAngle, dWidth) + 2)
            Else
                dGraphHeight -= 2
            End If

            If dGraphHeight < 0 Then dGraphHeight = 0

            Dim dDiv As Double

            ' Pixels per unit, so the tallest bar fills the remaining height. With 200 px and a
            ' peak of 50, a count of 20 draws 80 px. All-zero data gives a zero scale and flat
            ' bars.
            If dElementMax > 0 Then
                dDiv = dGraphHeight / dElementMax
            Else
                dDiv = 0
            End If

            'Provide point from which to draw the bar data
            ptDepth = Me.TranslatePoint(ptZero, dAngle, dWidth + 4)

            'draw a line out from the origin the entire width of the chart
            If bDataLabels Then

                ' ptDepth, the base's back corner, sits 4 px deeper than the bars' side faces, so
                ' the gray floor reaches past them. The base runs from the front baseline to that
                ' back line across dTotalWidth, and in right-to-left layout every X is mirrored as
                ' panel width minus X.
                If Common.m_bRightToLeft Then
                    If b3DChart Then
                        oPath.AddLine(New Point(Me.pnlChartDisplay.Width - ptZero.X, ptZero.Y), New Point(CInt(Me.pnlChartDisplay.Width - (ptZero.X + dTotalWidth)), ptZero.Y))
                        oPath.AddLine(New Point(CInt(Me.pnlChartDisplay.Width - (ptDepth.X + dTotalWidth)), ptDepth.Y), New Point(Me.pnlChartDisplay.Width - ptDepth.X, ptDepth.Y))
                        oPath.AddLine(New Point(Me.pnlChartDisplay.Width - ptZero.X, ptZero.Y), New Point(Me.pnlChartDisplay.Width - ptDepth.X, ptDepth.Y))
                        Dim oPen As New Pen(Color.Black, 2)
                        e.Graphics.DrawPath(oPen, oPath)
                        e.Graphics.FillPath(New SolidBrush(Color.LightGray), oPath)
                    Else
                        oPath.AddLine(ptZero, New Point(CInt(Me.pnlChartDisplay.Width - (ptZero.X + dTotalWidth)), ptZero.Y))
                        Dim oPen As New Pen(Color.Black, 2)
                        e.Graphics.DrawPath(oPen, oPath)
                    End If

                Else
                    If b3DChart Then
                        oPath.AddLine(ptZero, New Point(CInt(ptZero.X + dTotalWidth), ptZero.Y))
                        oPath.AddLine(New Point(CInt(ptDepth.X + dTotalWidth), ptDepth.Y), ptDepth)
                        oPath.AddLine(ptZero, ptDepth)
                        Dim oPen As New Pen(Color.Black, 2)
                        e.Graphics.DrawPath(oPen, oPath)
                        e.Graphics.FillPath(New SolidBrush(Color.LightGray), oPath)
                    Else
                        oPath.AddLine(ptZero, New Point(CInt(ptZero.X + dTotalWidth), ptZero.Y))
                        Dim oPen As New Pen(Color.Black, 2)
                        e.Graphics.DrawPath(oPen, oPath)
                    End If
                End If

            End If

            Me.oSeriesPaths.Clear()

            ' Edit mode recolours each bar by its answer's value type: Correct, Incorrect and
            ' Spoiled each get a fixed RGB colour, and other types keep the settings colour.
            ' m_oMCQuestion must be set by CanGraphData and must have an answer for every value.
            If _CanEdit Then
                For i = 0 To iElements - 1
                    Dim oRect As Rectangle 'To store the rectangle being passed back by each series

                    If bFlip = True Then
                        Dim iDataType As TTValueType = m_oMCQuestion.Answers(i).ValueType
                        Select Case iDataType
                            Case TTValueType.Correct
                                oChartColors(i) = System.Drawing.Color.FromArgb(0, 128, 0)
                            Case TTValueType.Incorrect
                                oChartColors(i) = System.Drawing.Color.FromArgb(255, 0, 0)
                            Case TTValueType.Spoiled
                                oChartColors(i) = System.Drawing.Color.FromArgb(128, 128, 128)
                        End Select
                        ' Slot i's bar starts at the baseline X plus i bar widths, 2 * i gaps and
                        ' one leading gap, one pixel above the baseline.
                        oRect = DrawBarChart(m_oElements(i) * dDiv, dBarWidth, oChartColors(i), New Point(CInt(ptZero.X + (i * dBarWidth) + (i * 2 * dSpace) + dSpace), ptZero.Y - 1), dAngle, dWidth, e)
                        Me.oSeriesPaths.Add(oRect)
                    End If
                Next i
            Else
                For i = 0 To iElements - 1
                    Dim oRect As Rectangle 'To store the rectangle being passed back by each series

                    If bFlip = True Then
                        oRect = DrawBarChart(m_oElements(i) * dDiv, dBarWidth, oChartColors(i), New Point(CInt(ptZero.X + (i * dBarWidth) + (i * 2 * dSpace) + dSpace), ptZero.Y - 1), dAngle, dWidth, e)
                        Me.oSeriesPaths.Add(oRect)
                    End If
                Next i
            End If

            'Update the graph height to position the text appropriately
            'We added a couple extra pixels to help the labels to not overwrite the chart
            If bFlip = True Then
                If b3DChart Then
                    dGraphHeight = (dGraphHeight - Math.Abs(yTranslationForAngle(dAngle, dWidth))) + 2

                Else
                    dGraphHeight = dGraphHeight + 2
                End If
            Else
                If b3DChart Then
                    dGraphHeight = (dGraphHeight + Math.Abs(yTranslationForAngle(dAngle, dWidth))) + 2
                Else
                    dGraphHeight = dGraphHeight + 2
                End If
            End If

            'Draw the axis labels
            If bChartLabels Then
                Dim sTextRect As RectangleF
                Dim oMatrix As New Matrix

                If Common.m_bRightToLeft Then
                    ptOrigin = Me.TranslatePoint(Me.oZeroPoint, 90, dTextBlockWidth)
                Else
                    ptOrigin = Me.TranslatePoint(Me.oZeroPoint, 45, dTextBlockWidth)
                End If
                If bFlip = True Then
                    ptZero.Y = ptZero.Y - ptOrigin.Y
                End If

                Dim objectStringFormat As StringFormat

                If Common.m_bRightToLeft Then
                    objectStringFormat = New StringFormat(StringFormatFlags.DirectionRightToLeft)
                    objectStringFormat.Alignment = StringAlignment.Far
                    objectStringFormat.LineAlignment = StringAlignment.Near
                Else
                    objectStringFormat = New StringFormat(StringFormatFlags.NoWrap)
                    objectStringFormat.Alignment = StringAlignment.Far
                    objectStringFormat.LineAlignment = StringAlignment.Near

                End If

                If b3DChart Then
                    If Common.m_bRightToLeft Then
                        For i = 0 To iElements - 1
                            oPath.Reset()
                            oMatrix.Reset()
                            ' Single-series label anchors start half a bar further left than bar
                            ' slots, then use the same slot spacing and angled-text offset.
                            sTextRect = New RectangleF(Me.pnlChartDisplay.Width - (ptZero.X - (dBarWidth * 0.5) + (i * dBarWidth) + (i * 2 * dSpace) + dSpace + dXOffsetForAngledText + dAngledAxisLabelLength), ptZero.Y + ptOrigin.Y, dTextBlockWidth, dTextBlockHeight)
                            oPath.AddString(m_oAxisLabels(i), oChartFont.FontFamily, CInt(oChartFont.Style), oChartFont.Size, sTextRect, objectStringFormat)
                            oMatrix.RotateAt(45, New Point(CInt(Me.pnlChartDisplay.Width - (ptZero.X - (dBarWidth * 0.5) + (i * dBarWidth) + (i * 2 * dSpace) + dSpace + dXOffsetForAngledText + dAngledAxisLabelLength)), ptZero.Y + ptOrigin.Y))
                            oPath.Transform(oMatrix)
                            e.Graphics.FillPath(Brushes.Black, oPath)
                        Next
                    Else
                        For i = 0 To iElements - 1
                            oPath.Reset()
                            oMatrix.Reset()
                            sTextRect = New RectangleF(ptZero.X - (dBarWidth * 0.5) + (i * dBarWidth) + (i * 2 * dSpace) + dSpace + dXOffsetForAngledText + dAngledAxisLabelLength, ptZero.Y, dTextBlockWidth, dTextBlockHeight)
                            oPath.AddString(m_oAxisLabels(i), oChartFont.FontFamily, CInt(oChartFont.Style), oChartFont.Size, sTextRect, objectStringFormat)
                            oMatrix.RotateAt(-45, New Point(CInt(ptZero.X - (dBarWidth * 0.5) + (i * dBarWidth) + (i * 2 * dSpace) + dSpace + dXOffsetForAngledText + dAngledAxisLabelLength), ptZero.Y))
                            oPath.Transform(oMatrix)
                            e.Graphics.FillPath(Brushes.Black, oPath)
                        Next
                    End If
                Else
                    If Common.m_bRightToLeft Then
                        For i = 0 To iElements - 1
                            oPath.Reset()
                            oMatrix.Reset()
                            sTextRect = New RectangleF(Me.pnlChartDisplay.Width - (ptZero.X - (dBarWidth * 0.5) + (i * dBarWidth) + (i * 2 * dSpace) + dSpace + dXOffsetForAngledText + dAngledAxisLabelLength), ptZero.Y + ptOrigin.Y, dTextBlockWidth, dTextBlockHeight / 2)
                            oPath.AddString(m_oAxisLabels(i), oChartFont.FontFamily, CInt(oChartFont.Style), oChartFont.Size, sTextRect, objectStringFormat)
                            oMatrix.RotateAt(45, New Point(CInt(Me.pnlChartDisplay.Width - (ptZero.X - (dBarWidth * 0.5) + (i * dBarWidth) + (i * 2 * dSpace) + dSpace + dXOffsetForAngledText + dAngledAxisLabelLength)), ptZero.Y + ptOrigin.Y))
                            oPath.Transform(oMatrix)
                            e.Graphics.FillPath(Brushes.Black, oPath)
                        Next
                    Else
                        For i = 0 To iElements - 1
                            oPath.Reset()
                            oMatrix.Reset()
                            sTextRect = New RectangleF(ptZero.X - (dBarWidth * 0.5) + (i * dBarWidth) + (i * 2 * dSpace) + dSpace + dXOffsetForAngledText + dAngledAxisLabelLength, ptZero.Y, dTextBlockWidth, dTextBlockHeight / 2)
                            oPath.AddString(m_oAxisLabels(i), oChartFont.FontFamily, CInt(oChartFont.Style), oChartFont.Size, sTextRect, objectStringFormat)
                            oMatrix.RotateAt(-45, New Point(CInt(ptZero.X - (dBarWidth * 0.5) + (i * dBarWidth) + (i * 2 * dSpace) + dSpace + dXOffsetForAngledText + dAngledAxisLabelLength), ptZero.Y))
                            oPath.Transform(oMatrix)
                            e.Graphics.FillPath(Brushes.Black, oPath)
                        Next

                    End If
                End If
                ptZero.Y = ptZero.Y + ptOrigin.Y
            End If

            'Draw the data label below the axis labels
            ptZero.Y = CInt(ptZero.Y - dLabelHeight)

            ' In edit mode each bar carries one marker character chosen by its answer's value type
            ' instead of a number. It is drawn in a fixed font family at the settings display
            ' size, positioned like the value labels. A type matching none of the cases keeps the
            ' previous answer's character.
            If _CanEdit Then
                Dim oCheck As Char
                For i = 0 To iElements - 1
                    If bFlip = True Then
                        oChartFont = New Font("Arial Unicode MS", Common.m_oSettings.DisplayFont.Size)
                        Dim iDataType As TTValueType = m_oMCQuestion.Answers(i).ValueType
                        Select Case iDataType
                            Case TTValueType.Correct
                                oCheck = ChrW(&H2713)
                            Case TTValueType.Incorrect
                                oCheck = ChrW(&H2717)
                            Case TTValueType.Spoiled
                                oCheck = ChrW(&H2298)
                        End Select
                        If Common.m_bRightToLeft Then
                            e.Graphics.DrawString(oCheck, oChartFont, Brushes.Black, CSng(Me.pnlChartDisplay.Width - (ptZero.X + (i * dBarWidth) + (i * 2 * dSpace) + dSpace + dLabelXOffset + 10) - e.Graphics.MeasureString(oCheck, oChartFont).Width), CSng(ptZero.Y - (m_oElements(i) * dDiv) + yTranslationForAngle(dAngle, dWidth) - 1))
                        Else
                            e.Graphics.DrawString(oCheck, oChartFont, Brushes.Black, CSng(ptZero.X + (i * dBarWidth) + (i * 2 * dSpace) + dSpace + dLabelXOffset + 10), CSng(ptZero.Y - (m_oElements(i) * dDiv) + yTranslationForAngle(dAngle, dWidth) - 1))
                        End If
                    End If
                Next i
            Else
                For i = 0 To iElements - 1
                    If bFlip = True Then
                        If Common.m_bRightToLeft Then
                            e.Graphics.DrawString(oDataLabels(i), oChartFont, Brushes.Black, CSng(Me.pnlChartDisplay.Width - (ptZero.X + (i * dBarWidth) + (i * 2 * dSpace) + dSpace + dLabelXOffset + 10) - e.Graphics.MeasureString(oDataLabels(i), oChartFont).Width), CSng(ptZero.Y - (m_oElements(i) * dDiv) + yTranslationForAngle(dAngle, dWidth) - 1))
                        Else
                            e.Graphics.DrawString(oDataLabels(i), oChartFont, Brushes.Black, CSng(ptZero.X + (i * dBarWidth) + (i * 2 * dSpace) + dSpace + dLabelXOffset + 10), CSng(ptZero.Y - (m_oElements(i) * dDiv) + yTranslationForAngle(dAngle, dWidth) - 1))
                        End If
                    End If
                Next i
            End If
        End If  'iElements >= 1 Then
    End Sub

    ''' <summary>
    ''' Draws one bar whose baseline corner is oOrigin and returns its hit rectangle. dWidth is the
    ''' bar width and dDepth the projected depth length. The rectangle runs from Y 0 down to the
    ''' baseline, so a click anywhere above a bar in its column counts. When angle and depth produce
    ''' no offset, a flat bar is drawn; otherwise a shaded 3D bar is drawn when flipped.
    ''' </summary>
    Public Function DrawBarChart(ByVal dHeight As Double, ByVal dWidth As Double, ByVal oColor As Color, ByVal oOrigin As Point, ByVal dAngle As Double, ByVal dDepth As Double, ByRef e As PaintEventArgs) As Rectangle

        Dim ptTopLeft As Point
        Dim ptTopRight As Point
        Dim ptBottomRight As Point
        Dim ptBottomLeft As Point
        Dim ptTopLeft2 As Point
        Dim ptTopRight2 As Point
        Dim ptOriginOffset2 As New Point

        Dim oPath As New GraphicsPath
        Dim oRect As Rectangle
        Dim oColor2 As New Color()
        ' The side shade is each channel scaled by 0.7. Pure red (255,0,0) becomes (178,0,0),
        ' since 178.5 rounds to the even 178 when converted to an integer.
        oColor2 = Color.FromArgb(oColor.R * 0.7, oColor.G * 0.7, oColor.B * 0.7)


        ptOriginOffset2 = oOrigin

        ' Even a nonzero depth can round back to the same point when it is smaller than half a
        ' pixel, which also selects the flat branch.
        If dAngle <> 0 Or dDepth <> 0 Then
            ptOriginOffset2 = TranslatePoint(oOrigin, dAngle, dDepth)
        End If

        If ptOriginOffset2.X = oOrigin.X AndAlso ptOriginOffset2.Y = oOrigin.Y Then
            If Common.m_bRightToLeft Then
                ' Despite their names, ptTopLeft is the bar's bottom-right corner, ptTopRight its
                ' top-right and ptBottomRight its top-left. The outline runs origin, bottom-right,
                ' top-right, top-left, origin. Right-to-left mirrors every X as panel width minus
                ' X.
                If Me.Height <> 0 Then
                    If bFlip = True Then
                        ptTopLeft = New Point(CInt(Me.pnlChartDisplay.Width - (oOrigin.X + dWidth)), oOrigin.Y)
                        ptTopRight = New Point(CInt(Me.pnlChartDisplay.Width - (oOrigin.X + dWidth)), CInt(oOrigin.Y - dHeight))
                        ptBottomRight = New Point(Me.pnlChartDisplay.Width - oOrigin.X, CInt(oOrigin.Y - dHeight))
                    Else
                        ptTopLeft = New Point(CInt(Me.pnlChartDisplay.Width - (oOrigin.X + dWidth)), oOrigin.Y)
                        ptTopRight = New Point(CInt(Me.pnlChartDisplay.Width - (oOrigin.X + dWidth)), CInt(oOrigin.Y + dHeight))
                        ptBottomRight = New Point(Me.pnlChartDisplay.Width - oOrigin.X, CInt(oOrigin.Y + dHeight))
                    End If
                Else
                    If bFlip = True Then
                        ptTopLeft = New Point(CInt(Me.pnlChartDisplay.Width - (oOrigin.X + Me.Width)), oOrigin.Y)
                    End If
                End If
                Dim lgbBrush As LinearGradientBrush

                'Add a fill color to the inside of the bar
                Dim lgbRect As RectangleF = New RectangleF(ptBottomRight.X, ptBottomRight.Y, ptBottomRight.X - ptTopRight.X, ptTopLeft.Y - ptTopRight.Y)
                If lgbRect.Height = 0 Then
                    Dim oPoints() As PointF = {New Point(Me.pnlChartDisplay.Width - oOrigin.X, oOrigin.Y), ptTopLeft, ptTopRight, ptBottomRight, New Point(Me.pnlChartDisplay.Width - oOrigin.X, oOrigin.Y)}
                    oPath.AddLines(oPoints)
                    Dim oPen As New Pen(oColor, 2)
                    e.Graphics.DrawPath(oPen, oPath)
                Else
                    lgbBrush = New LinearGradientBrush(lgbRect, oColor, oColor, LinearGradientMode.Vertical)
                    Dim oPoints() As PointF = {New Point(Me.pnlChartDisplay.Width - oOrigin.X, oOrigin.Y), ptTopLeft, ptTopRight, ptBottomRight, New Point(Me.pnlChartDisplay.Width - oOrigin.X, oOrigin.Y)}
                    oPath.AddLines(oPoints)
                    Dim oPen As New Pen(Color.Black, 2)
                    e.Graphics.DrawPath(oPen, oPath)
                    e.Graphics.FillPath(lgbBrush, oPath)
                End If


                ' ''Add a rectangle that covers the entire width of the series class
                oRect = New Rectangle((Me.pnlChartDisplay.Width - oOrigin.X), 0, CInt(dWidth), oOrigin.Y)

            Else
                If Me.Height <> 0 Then
                    If bFlip = True Then
                        ptTopLeft = New Point(CInt(oOrigin.X + dWidth), oOrigin.Y)
                        ptTopRight = New Point(CInt(oOrigin.X + dWidth), CInt(oOrigin.Y - dHeight))
                        ptBottomRight = New Point(oOrigin.X, CInt(oOrigin.Y - dHeight))
                    Else
                        ptTopLeft = New Point(CInt(oOrigin.X + dWidth), oOrigin.Y)
                        ptTopRight = New Point(CInt(oOrigin.X + dWidth), CInt(oOrigin.Y + dHeight))
                        ptBottomRight = New Point(oOrigin.X, CInt(oOrigin.Y + dHeight))
                    End If
                Else
                    If bFlip = True Then
                        ptTopLeft = New Point(CInt(oOrigin.X + Me.Width), oOrigin.Y)
                    End If
                End If
                Dim lgbBrush As LinearGradientBrush

                'Add a fill color to the inside of the bar
                Dim lgbRect As RectangleF = New RectangleF(ptBottomRight.X, ptBottomRight.Y, ptBottomRight.X - ptTopRight.X, ptTopLeft.Y - ptTopRight.Y)
                If lgbRect.Height = 0 Then
                    Dim oPoints() As PointF = {oOrigin, ptTopLeft, ptTopRight, ptBottomRight, oOrigin}
                    oPath.AddLines(oPoints)
                    Dim oPen As New Pen(oColor, 2)
                    e.Graphics.DrawPath(oPen, oPath)
                Else
                    lgbBrush = New LinearGradientBrush(lgbRect, oColor, oColor, LinearGradientMode.Vertical)
                    Dim oPoints() As PointF = {oOrigin, ptTopLeft, ptTopRight, ptBottomRight, oOrigin}
                    oPath.AddLines(oPoints)
                    Dim oPen As New Pen(Color.Black, 2)
                    e.Graphics.DrawPath(oPen, oPath)
                    e.Graphics.FillPath(lgbBrush, oPath)
                End If


                ' ''Add a rectangle that covers the entire width of the series class
                oRect = New Rectangle(oOrigin.X, 0, CInt(dWidth), oOrigin.Y)
            End If
        Else

            If bFlip = True Then
                If Common.m_bRightToLeft Then

                    ' 3D corners in order: front bottom-right (ptTopLeft), back bottom-right, back
                    ' top-right, back top-left, front top-left (ptBottomRight) and front top-right
                    ' (ptTopRight). The first six points trace the whole bar's outer silhouette.
                    ptTopLeft = New Point(CInt(Me.pnlChartDisplay.Width - (oOrigin.X + dWidth)), oOrigin.Y)
                    ptBottomLeft = New Point(CInt(Me.pnlChartDisplay.Width - (ptOriginOffset2.X + dWidth)), ptOriginOffset2.Y)
                    ptTopLeft2 = New Point(CInt(Me.pnlChartDisplay.Width - (ptOriginOffset2.X + dWidth)), CInt(ptOriginOffset2.Y - dHeight))
                    ptTopRight2 = New Point(Me.pnlChartDisplay.Width - ptOriginOffset2.X, CInt(ptOriginOffset2.Y - dHeight))
                    ptBottomRight = New Point(Me.pnlChartDisplay.Width - oOrigin.X, CInt(oOrigin.Y - dHeight))
                    ptTopRight = New Point(CInt(Me.pnlChartDisplay.Width - (oOrigin.X + dWidth)), CInt(oOrigin.Y - dHeight))

                Else
                    ptTopLeft = New Point(CInt(oOrigin.X + dWidth), oOrigin.Y)
                    ptBottomLeft = New Point(CInt(ptOriginOffset2.X + dWidth), ptOriginOffset2.Y)
                    ptTopLeft2 = New Point(CInt(ptOriginOffset2.X + dWidth), CInt(ptOriginOffset2.Y - dHeight))
                    ptTopRight2 = New Point(ptOriginOffset2.X, CInt(ptOriginOffset2.Y - dHeight))
                    ptBottomRight = New Point(oOrigin.X, CInt(oOrigin.Y - dHeight))
                    ptTopRight = New Point(CInt(oOrigin.X + dWidth), CInt(oOrigin.Y - dHeight))

                End If

                Dim lgbBrush As LinearGradientBrush
                Dim oPen As Pen
                'Add a fill color to the inside so that when the chart is being
                'scolled the fills will not overlap oneanother and hide the X-Axis labels
                Dim lgbRect As RectangleF

                ' The gradient box covers the whole silhouette, from the front left to the back
                ' right and from the back top to the front bottom. The fill therefore shades from
                ' the bar colour at the top to the darker shade at the base.
                If Common.m_bRightToLeft Then
                    lgbRect = New RectangleF(ptBottomRight.X, ptTopRight2.Y, ptBottomRight.X - ptTopLeft2.X, ptTopLeft.Y - ptTopLeft2.Y)
                    lgbBrush = New LinearGradientBrush(lgbRect, oColor, oColor2, LinearGradientMode.Vertical)
                Else
                    lgbRect = New RectangleF(ptBottomRight.X, ptTopRight2.Y, ptTopLeft2.X - ptBottomRight.X, ptTopLeft.Y - ptTopLeft2.Y)
                    lgbBrush = New LinearGradientBrush(lgbRect, oColor, oColor2, LinearGradientMode.Vertical)
                End If

                If Common.m_bRightToLeft Then
                    Dim oPoints() As PointF = {New Point(Me.pnlChartDisplay.Width - oOrigin.X, oOrigin.Y), ptTopLeft, ptBottomLeft, ptTopLeft2, ptTopRight2, ptBottomRight, New Point(Me.pnlChartDisplay.Width - oOrigin.X, oOrigin.Y)}
                    oPath.AddLines(oPoints)
                Else
                    Dim oPoints() As PointF = {oOrigin, ptTopLeft, ptBottomLeft, ptTopLeft2, ptTopRight2, ptBottomRight, oOrigin}
                    oPath.AddLines(oPoints)
                End If
                oPen = New Pen(Color.Black, 2)
                ' The silhouette is filled before it is outlined so the fill does not cover the
                ' black border.
                e.Graphics.FillPath(lgbBrush, oPath)
                e.Graphics.DrawPath(oPen, oPath)

                ' Draws the inner edges the silhouette lacks: the front face's right edge, its top
                ' edge and the top-right edge running back. The bar then reads as a box with a
                ' front, side and top.
                oPath.Reset()
                oPath.AddLine(ptBottomRight, ptTopRight)
                oPath.AddLine(ptTopLeft, ptTopRight)
                oPath.AddLine(ptTopRight, ptTopLeft2)
                e.Graphics.DrawPath(oPen, oPath)

                '' 'Add a rectangle that covers the entire width of the series class
                If Common.m_bRightToLeft Then
                    ' In 3D the hit rectangle is widened by the depth's horizontal reach, so
                    ' clicks on the side face also select the bar.
                    oRect = New Rectangle(pnlChartDisplay.Width - oOrigin.X, 0, CInt(dWidth + (ptOriginOffset2.X - oOrigin.X)), oOrigin.Y)

                Else
                    oRect = New Rectangle(oOrigin.X, 0, CInt(dWidth + (ptOriginOffset2.X - oOrigin.X)), oOrigin.Y)
                End If

            End If

        End If

        Return oRect
    End Function

    ''' <summary>
    ''' Moves a point dLength along dAngle degrees. The radian term is sin(180° - a - (90° - a)) =
    ''' sin 90° = 1, so the offsets are L·cos a across and L·sin a up when flipped (down otherwise).
    ''' From (0,0), 35 degrees and 20 px give about (16, -11). The new Point rounds each coordinate
    ''' to an integer.
    ''' </summary>
    Private Function TranslatePoint(ByVal oPoint As Point, ByVal dAngle As Single, ByVal dLength As Double) As Point

        Dim adjacentLength As Double
        Dim oppositeLength As Double
        Dim radian As Double

        radian = Math.Sin(Math.PI - DegreesToRadians(dAngle) - DegreesToRadians(90 - dAngle))

        oppositeLength = Math.Sin(DegreesToRadians(dAngle))

        'Based on the triangle with sides A(hypotenuse), 
        '(adjacent)width And (opposite)height , Let's calculate the (adjacent)width And (opposite)height
        adjacentLength = (Math.Sin(DegreesToRadians(90 - dAngle))) / radian * dLength
        oppositeLength = oppositeLength / radian * dLength
        ''Draw a point from the location in the direction of the angle for length provided.
        If bFlip = True Then
            TranslatePoint = New Point(oPoint.X + adjacentLength, oPoint.Y - oppositeLength)

        Else
            TranslatePoint = New Point(oPoint.X + adjacentLength, oPoint.Y + oppositeLength)

        End If
    End Function

    ''' <summary>
    ''' Horizontal reach of a projection from (0,0). For angle 0 it returns 0 without calling
    ''' TranslatePoint, so flat charts get no depth offset.
    ''' </summary>
    Private Function xTranslationForAngle(ByVal dAngle As Double, ByVal dLength As Double) As Double
        If dAngle <> 0 Then
            xTranslationForAngle = Me.TranslatePoint(oZeroPoint, CSng(dAngle), dLength).X

        Else
            xTranslationForAngle = 0
        End If
    End Function

    ''' <summary>
    ''' Vertical reach of a projection; negative when flipped because the projection points upward.
    ''' It is 0 for flat charts.
    ''' </summary>
    Private Function yTranslationForAngle(ByVal dAngle As Double, ByVal dLength As Double) As Double
        If dAngle <> 0 Then
            yTranslationForAngle = Me.TranslatePoint(oZeroPoint, CSng(dAngle), dLength).Y

        Else
            yTranslationForAngle = 0
        End If
    End Function

    ''' <summary>
    ''' Multiplies by π/180 in single precision.
    ''' </summary>
    Private Function DegreesToRadians(ByVal siDegree As Single) As Single
        DegreesToRadians = CSng(0.017453292519943295 * siDegree)
    End Function

    Private Sub TTChart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' User painting, painting only in the paint message and double buffering reduce flicker
        ' when the chart repaints on resize.
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        ' The numeric table is built only when a numeric question was loaded before Load. DrawText
        ' must precede UpdateText because UpdateText writes into the labels DrawText creates.
        If Not m_oQuestion Is Nothing Then
            If m_oQuestion.TPQuestionType = TTQuestionType.Numeric Then
                DrawText()
                UpdateText()
            End If
        End If
        m_bCaptureChartSize = True
    End Sub

    ''' <summary>
    ''' Right-click hit test on the control itself. The first stored rectangle containing the point
    ''' gives the answer number. After Exit For, i still holds the matching index, and the menu
    ''' opens at the cursor.
    ''' </summary>
    Private Sub TTChart_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        Dim i As Integer
        Dim bBarSelected As Boolean = False

        If e.Button = MouseButtons.Right Then
            For i = 0 To Me.oSeriesPaths.Count - 1
                If Me.oSeriesPaths(i).Contains(e.X, e.Y) Then
                    bBarSelected = True
                    Exit For
                End If
            Next
            If bBarSelected Then
                Me.iAnswerCorrect = i + 1
                Me.cmsRightClick.Show(Me, New Point(e.X, e.Y))
            End If
        End If
    End Sub

    Private Sub SetAsCorrectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetAsCorrectToolStripMenuItem.Click
    End Sub

    ''' <summary>
    ''' Handles clicks on the chart panel for multiple-choice questions only. In edit mode a left or
    ''' right click just records the hit answer. Otherwise a right click records it, labels the
    ''' first menu item as marking the answer correct or incorrect according to its current
    ''' IsCorrect state, and opens the menu.
    ''' </summary>
    Private Sub pnlChartDisplay_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlChartDisplay.MouseDown
        Dim i As Integer
        Dim bBarSelected As Boolean = False
        If m_oQuestion Is Nothing Then Exit Sub
        Dim eType As TTQuestionType = m_oQuestion.BaseQuestionType
        Dim oMCQuestion As MultiChoiceQuestion

        Select Case eType
            Case TTQuestionType.MultipleChoice
                oMCQuestion = CType(m_oQuestion, MultiChoiceQuestion)

                If _CanEdit Then
                    Select Case e.Button
                        Case MouseButtons.Right, MouseButtons.Left
                            For i = 0 To Me.oSeriesPaths.Count - 1
                                If Common.m_bRightToLeft Then
                                    ' Right-to-left rectangles store the mirrored right edge as
                                    ' Left, so a hit is an X from Left - Width to Left and a Y
                                    ' between Top and Bottom.
                                    If e.X <= Me.oSeriesPaths(i).Left And e.X >= Me.oSeriesPaths(i).Left - Me.oSeriesPaths(i).Width _
                                        And (e.Y >= Me.oSeriesPaths(i).Top And e.Y <= Me.oSeriesPaths(i).Bottom) Then

                                        bBarSelected = True
                                        Exit For
                                    End If
                                Else
                                    If Me.oSeriesPaths(i).Contains(e.X, e.Y) Then
                                        bBarSelected = True
                                        Exit For
                                    End If
                                End If
                            Next
                            If bBarSelected Then
                                Me.iAnswerCorrect = i + 1
                                Exit Sub
                            End If
                        Case Else
                    End Select
                Else
                    Select Case e.Button
                        Case MouseButtons.Right
                            For i = 0 To Me.oSeriesPaths.Count - 1
                                If Common.m_bRightToLeft Then
                                    If e.X <= Me.oSeriesPaths(i).Left And e.X >= Me.oSeriesPaths(i).Left - Me.oSeriesPaths(i).Width _
                                        And (e.Y >= Me.oSeriesPaths(i).Top And e.Y <= Me.oSeriesPaths(i).Bottom) Then

                                        bBarSelected = True
                                        Exit For
                                    End If
                                Else
                                    If Me.oSeriesPaths(i).Contains(e.X, e.Y) Then
                                        bBarSelected = True
                                        Exit For
                                    End If
                                End If
                            Next
                            If bBarSelected Then
                                Me.iAnswerCorrect = i + 1
                                If Not m_oQuestion Is Nothing Then
                                    If oMCQuestion.Answers(i).IsCorrect Then
                                        ' The answer number i + 1 is passed into the display text,
                                        ' so the menu names which answer will change.
                                        Me.cmsRightClick.Items(0).Text = Common.DisplayText("MarkIncorrect", CStr(i + 1))
                                    Else
                                        Me.cmsRightClick.Items(0).Text = Common.DisplayText("MarkCorrect", CStr(i + 1))
                                    End If
                                Else
                                    cmsRightClick.Items(0).Text = Common.DisplayText("MarkCorrect", CStr(i + 1))
                                End If

                                If Not Common.m_bRightToLeft Then
                                    Me.cmsRightClick.Show(Me, New Point(e.X, e.Y))
                                Else
                                    ' In right-to-left layout the menu position is mirrored across
                                    ' the control's width, matching the mirrored bar positions.
                                    Me.cmsRightClick.Show(Me, New Point(Me.Width - e.X, e.Y))
                                End If
                            End If
                        Case Else
                    End Select
                End If

            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Only multiple-choice questions are painted, through DrawRect. With no question, or another
    ''' type, the panel stays blank.
    ''' </summary>
    Private Sub pnlChartDisplay_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlChartDisplay.Paint
        Dim eType As TTQuestionType
        If Not m_oQuestion Is Nothing Then
            eType = Me.m_oQuestion.BaseQuestionType
            Select Case eType
                Case TTQuestionType.MultipleChoice
                    DrawRect(e)
                Case Else
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Builds the numeric table: five rows in table columns 0, 1, 4 and 5. Column 2 is skipped by
    ''' jumping the counter to 4. Even columns hold answer texts and odd columns hold counts, so
    ''' column 0 gets answers 0-4, column 1 counts 0-4, column 4 answers 5-9 and column 5 counts
    ''' 5-9, filling all ten slots of each label array.
    ''' </summary>
    Public Sub DrawText()
        Dim oPanel As Panel
        Dim aLabel As Label
        Dim iPrimaryCount As Integer
        Dim iSecondaryCount As Integer
        Dim iColumn As Integer
        Dim iRow As Integer

        iPrimaryCount = 0
        iSecondaryCount = 0

        For iColumn = 0 To 5
            If iColumn = 2 Then iColumn = 4


            For iRow = 0 To 4
                ' Even rows get white cells and odd rows light gray cells, giving the table
                ' alternating row bands.
                If iRow = 0 Or iRow Mod 2 = 0 Then
                    oPanel = New Panel
                    oPanel.BackColor = Color.White
                    oPanel.Dock = DockStyle.Fill
                    aLabel = New Label
                    aLabel.Dock = DockStyle.Fill
                    If iColumn Mod 2 = 0 Then
                        oAnswerLabels(iPrimaryCount) = aLabel
                        aLabel.TextAlign = ContentAlignment.MiddleLeft
                        ' Slots beyond the available answers or counts are created but left
                        ' without text.
                        If iPrimaryCount <= m_oAxisLabels.Length - 1 Then aLabel.Text = Trim$(m_oAxisLabels(iPrimaryCount))
                    Else
                        oCountLabels(iSecondaryCount) = aLabel
                        aLabel.TextAlign = ContentAlignment.MiddleRight
                        If iSecondaryCount <= Me.m_oElements.Length - 1 Then aLabel.Text = CStr(Me.m_oElements(iSecondaryCount))
                    End If
                    aLabel.Font = Common.m_oSettings.TableFont
                    oPanel.Controls.Add(aLabel)
                    TableLayoutPanel1.Controls.Add(oPanel, iColumn, iRow)
                Else
                    oPanel = New Panel
                    oPanel.BackColor = Color.WhiteSmoke
                    oPanel.Dock = DockStyle.Fill
                    aLabel = New Label
                    aLabel.Anchor = ((AnchorStyles.Left Or AnchorStyles.Right) Or AnchorStyles.Top) Or AnchorStyles.Bottom
                    aLabel.Dock = DockStyle.Fill

                    If iColumn Mod 2 = 0 Then
                        oAnswerLabels(iPrimaryCount) = aLabel
                        aLabel.TextAlign = ContentAlignment.MiddleLeft
                        If iPrimaryCount <= m_oAxisLabels.Length - 1 Then aLabel.Text = Trim$((m_oAxisLabels(iPrimaryCount)))
                    Else
                        oCountLabels(iSecondaryCount) = aLabel
                        aLabel.TextAlign = ContentAlignment.MiddleRight
                        If iSecondaryCount <= Me.m_oElements.Length - 1 Then aLabel.Text = CStr(Me.m_oElements(iSecondaryCount))
                    End If

                    aLabel.Font = Common.m_oSettings.TableFont
                    oPanel.Controls.Add(aLabel)
                    TableLayoutPanel1.Controls.Add(oPanel, iColumn, iRow)
                End If

                ' Answer and count indexes advance separately, each only in its own kind of
                ' column.
                If iColumn Mod 2 = 0 Then
                    iPrimaryCount += 1
                Else
                    iSecondaryCount += 1
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Refreshes the font and text of all ten table rows from the current arrays, blanking rows
    ''' past the last answer. DrawText must have created the labels first, and m_oElements must be
    ''' at least as long as the answer list.
    ''' </summary>
    Public Sub UpdateText()

        Dim i As Integer

        For i = 0 To 9
            oAnswerLabels(i).Font = Common.m_oSettings.TableFont
            oCountLabels(i).Font = Common.m_oSettings.TableFont

            If i < m_oAxisLabels.Length() Then
                oAnswerLabels(i).Text = m_oAxisLabels(i)
                oCountLabels(i).Text = CStr(m_oElements(i))
            Else
                oAnswerLabels(i).Text = ""
                oCountLabels(i).Text = ""
            End If
        Next

    End Sub

    ' Ensure all the edges of the text are visible and not clipped off (scales the font down)
    ' This was done as an offshoot of trying to get the entire width to fill the label control. As it turns out we 
    ' didn't want to do it but it seemed like a good thing to be able to do in general and from a practical standpoint 
    ' the code naturally adjusts the font size if the provided text wouldn't fit in the provided control.
    ' I should also warn anyone who reads this code to ensure that the text value is set or it causes problems and gets 
    ' awful lookin' at the borders of the label control.
    Private Sub lblNoData_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles lblNoData.Paint
        ' Measures the text in pixel units and adjusts the font one pixel at a time. It grows the
        ' font while the text fills less than 80% of the label width, then shrinks it while it
        ' fills more than 90%. A 200 px label ends with text between 160 and 180 px wide when a
        ' size in that band exists.
        Dim MySize As New SizeF
        MySize = e.Graphics.MeasureString(lblNoData.Text, lblNoData.Font, New SizeF(2000, lblNoData.Font.Size))

        Do While MySize.Width / lblNoData.Width < 0.8
            lblNoData.Font = New Font(lblNoData.Font.FontFamily, lblNoData.Font.Size + 1, lblNoData.Font.Style, GraphicsUnit.Pixel)
            MySize = e.Graphics.MeasureString(lblNoData.Text, lblNoData.Font, New SizeF(2000, lblNoData.Font.Size))
        Loop
        Do While MySize.Width / lblNoData.Width > 0.9
            lblNoData.Font = New Font(lblNoData.Font.FontFamily, lblNoData.Font.Size - 1, lblNoData.Font.Style, GraphicsUnit.Pixel)
            MySize = e.Graphics.MeasureString(lblNoData.Text, lblNoData.Font, New SizeF(2000, lblNoData.Font.Size))
        Loop
    End Sub

    ''' <summary>
    ''' Returns a copy of the same length with every control character (tab, carriage return, line
    ''' feed and so on) replaced by a space; "A", tab, "B" becomes "A B". Other characters are
    ''' copied unchanged.
    ''' </summary>
    Public Function ReplaceSpecialChars(ByVal SpecialCharString As String) As String

        Dim i As Integer
        Dim newString As New StringBuilder

        ' Loop through each character in the string
        For i = 0 To SpecialCharString.Length - 1
            ' Control characters are replaced with a space.
            If Not Char.IsControl(SpecialCharString.Chars(i)) Then
                newString.Append(SpecialCharString.Chars(i).ToString)
            Else
                newString.Append(" ")
            End If
        Next

        Return newString.ToString
    End Function

    ''' <summary>
    ''' Every position is recomputed from the current size at paint time, so a resize forces an
    ''' immediate full repaint.
    ''' </summary>
    Private Sub pnlChartDisplay_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles pnlChartDisplay.Resize
        Me.Refresh()
    End Sub
End Class
End Namespace
