Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Math

Namespace TTChart
''' <summary>
''' A very basic chart control that tries to mimic the basic shape of a matrix on a one hour scale.
''' </summary>
Public Class TTSimpleLineChart

    ''' <summary>
    ''' Per-series values and the scale from the last draw.
    ''' </summary>
    Private Class DataSet
        Public Name As String
        Public DataPoints As New List(Of Double)
        Public ChartColor As Color
        Public Average As Double
        Public Max As Double
        Public Min As Double
        Public PointWidth As Double
        Public PointHeight As Double
        Public OffsetHeight As Double
        Public WindowStart As Integer
    End Class

    ''' <summary>
    ''' A marker at one period; names need not be unique.
    ''' </summary>
    Private Class DataTag
        Public Name As String
        Public Period As Integer = 0
        Public Sub New(ByVal sName As String, ByVal iPeriod As Integer)
            Name = sName
            Period = iPeriod
        End Sub
    End Class

#Region "Variables"
    ''' <summary>
    ''' Sorted by name, which sets both the draw order and which set counts as first.
    ''' </summary>
    Private oDataSets As New SortedList(Of String, DataSet)
    Private oTags As New List(Of DataTag)
    Private bFrozen As Boolean = False
    Private dPointWidth As Single = 100
    Private iPoints As Integer = 0
    Private iStart As Integer = 1
    Private iEnd As Integer = 1
    Private TagCount As Integer = 1
    Private iHighLightPeriod As Integer = -1
#End Region

#Region "Methods Properties and Events"

    ''' <summary>
    ''' Add a tag at the specified period which points to the specified dataset.
    ''' </summary>
    ''' <remarks>The only dataset tagging is currently supported is <i>Time Slice</i>. This selects the period.</remarks>
    Public Sub AddTag(ByVal TagName As String, ByVal Period As Integer)
        oTags.Add(New DataTag(TagName, Period))
    End Sub

    Public Event HighlightedData(ByVal Index As Integer)
    Public Event TagAdded(ByVal TagName As String, ByVal Period As Integer)
    Public Event TagRemoved(ByVal TagName As String, ByVal Period As Integer)
    Private iDisplayPeriods As Integer = 60
    Public Property DisplayPeriods() As Integer
        Get
            Return iDisplayPeriods
        End Get
        Set(ByVal Value As Integer)
            iDisplayPeriods = Value
            ' Update only paints areas already invalidated; the new span is used at the next
            ' DrawBackground.
            Update()
        End Set
    End Property
    ''' <summary>
    ''' Removes a tag from the chart. If that tag has already been used to access the data in calling code, the data will remain.
    ''' </summary>
    Public Sub RemoveTag(ByVal TagName As String)
        ' Only the first tag with the name goes; AddTag allows repeats. There is no redraw here.
        For index As Integer = 0 To oTags.Count - 1
            If oTags(index).Name = TagName Then
                oTags.RemoveAt(index)
                Exit Sub
            End If
        Next
    End Sub

    Public Sub Reset()
        dPointWidth = 100
        oTags.Clear()
        oDataSets.Clear()
        ' After Reset, click-created names start at "Tag 0".
        TagCount = 0
        iPoints = 0
        iStart = 1
        iEnd = 1
        iDisplayPeriods = 60
        DrawBackground()
    End Sub

    Public Overrides Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As Color)
            MyBase.BackColor = Value
            DrawBackground()
        End Set
    End Property

    ''' <summary>
    ''' Get the value for the named dataset or data tag at the specified point.
    ''' </summary>
    ''' <remarks>Because the running chart only deals in integer values (due to using the Vim value streamer, 
    ''' and because vim is largely about moving things in whole numbers, it uses integer datatypes through 
    ''' most of our processing chain.  The high point and low point ARE floating values, so if we can change 
    ''' things into a more integer based system, we'll start to save ourself quite a large amount of processing 
    ''' grunt work, as well as making life simpler. ANyhow, for the moment, everything will be returned as 
    ''' integers. If you need the actual double returned into the graph, the code is simple enough to add it 
    ''' <br/><br/>We can afford this, since we only ever need to render a pixmap. A pixel point tells us everything 
    ''' we ever need to know. 
    ''' In future, a better method could be to draw our pixels to scale at the bottom of the screen for all our 
    ''' values (except maybe the tags) and then try to assign appropriate chart scaling.</remarks>
    Public Function GetData(ByVal Name As String, ByVal Point As Integer) As Integer
        If Point < 0 Then
            Return 0
        ElseIf Name = "Time Slice" Then
            ' Needs at least one dataset, and uses the scale and window start stored by the last draw.
            Return CInt(oDataSets.Values(0).PointWidth * Point + oDataSets.Values(0).WindowStart)
        ElseIf oDataSets.ContainsKey(Name) Then
            ' Point is scaled by periods per pixel, so it is read as a pixel column counted from the
            ' drawn window's start: 250 at 0.1 with the window at 440 gives index 465.
            Point = CInt(Point * oDataSets(Name).PointWidth) + oDataSets(Name).WindowStart
            If Point < 0 OrElse oDataSets(Name).DataPoints.Count <= Point Then Return 0
            Return CInt(oDataSets(Name).DataPoints(Point))
        Else : Return 0
        End If
    End Function

    ''' <summary>
    ''' Returns the value of True if there is a dataset of name Name
    ''' </summary>
    Default Public ReadOnly Property HasDataSet(ByVal Name As String)
        Get
            Return oDataSets.ContainsKey(Name)
        End Get
    End Property

    ''' <summary>
    ''' Removes an indexed dataset from the chart.
    ''' </summary>
    Public Sub RemoveDataSet(ByVal Name As String)
        If oDataSets.ContainsKey(Name) Then
            oDataSets.Remove(Name)
        End If
    End Sub

    ''' <summary>
    ''' Adds a dataset to the internal dataset at the specified point, or inserts it if the set is already present.
    ''' </summary>
    Public Function AddDataSet(ByVal Name As String, ByVal DataPoints As List(Of Double), ByVal ChartColor As Color, Optional ByVal dSetMax As Double = 0, Optional ByVal dSetMin As Double = 0)
        Dim oSet As DataSet
        Dim i As Integer = 0
        Dim dTotal As Double = 0
        Dim dMax As Double = Double.MinValue
        ' Starting at 0 keeps 0 inside the range unless a minimum is passed.
        Dim dMin As Double = 0
        Dim dAverage As Double = 0
        ' Zero means "take from the data", so an explicit bound of 0 can't be requested. Data
        ' outside a given bound still widens it.
        If Not dSetMax = 0 Then dMax = dSetMax
        If Not dSetMin = 0 Then dMin = dSetMin
        ' An existing name keeps its place and gets new data and colour.
        If oDataSets.ContainsKey(Name) Then
            oSet = oDataSets(Name)
        Else
            oSet = New DataSet
            oSet.Name = Name
            oDataSets.Add(Name, oSet)
        End If
        ' The caller's list is kept by reference, so later changes to it show on the next redraw.
        oSet.DataPoints = DataPoints
        oSet.ChartColor = ChartColor
        i = 0
        While i <= oSet.DataPoints.Count - 1
            If dMax < DataPoints(i) Then dMax = DataPoints(i)
            If dMin > DataPoints(i) Then dMin = DataPoints(i)
            dTotal += DataPoints(i)
            i += 1
        End While
        oSet.Max = dMax
        oSet.Min = dMin
        oSet.Average = dTotal / oSet.DataPoints.Count
        DrawBackground()
        Return True
    End Function

    Public Sub UpdateChart()
        DrawBackground()
    End Sub

    Public Property StartPeriod() As Integer
        Get
            Return iStart
        End Get
        Set(ByVal Value As Integer)
            iStart = Value
            UpdateChart()
        End Set
    End Property

    Public Property Frozen() As Boolean
        Get
            Return bFrozen
        End Get
        Set(ByVal Value As Boolean)
            bFrozen = Value
        End Set
    End Property

#End Region

#Region "Internals"
    Private Sub DrawBackground()
        ' A bitmap can't have a zero dimension, so a collapsed control skips drawing.
        If Me.Width = 0 Or Me.Height = 0 Then Return
        Dim BackgroundImage As Bitmap = New Bitmap(Me.Width, Me.Height, Imaging.PixelFormat.Format24bppRgb)
        Dim GrBackground As Graphics = Graphics.FromImage(BackgroundImage)
        Dim oOldImage As Image = Me.BackgroundImage
        Me.BackgroundImage = BackgroundImage
        Me.BackgroundImageLayout = ImageLayout.Stretch
        If oOldImage IsNot Nothing Then oOldImage.Dispose()
        ' Sets the span to DisplayPeriods.
        iEnd = iStart + iDisplayPeriods
        DrawImage(GrBackground, oDataSets, oTags, iStart, iEnd)
        GrBackground.Dispose()
    End Sub

    Private Shared Sub DrawImage(ByVal oGraphics As Graphics, ByVal oDataSets As SortedList(Of String, DataSet), ByVal oTags As List(Of DataTag), ByVal iStart As Integer, ByVal iEnd As Integer)
        Dim dPointWidth As Double = 1
        Dim dAverage As Double
        Dim dMax As Double = 0
        Dim dMin As Double
        dAverage = 0
        dMax = 0
        dMin = 0
        oGraphics.Clear(Color.Transparent)
        If oDataSets.Count = 0 Then
            ' Guide lines split the area below the 5 pixel margin into quarters: at height 205
            ' they sit at 55, 105 and 155, plus one at 5.
            oGraphics.DrawLine(Pens.Aqua, 0, CInt((oGraphics.ClipBounds.Height - 5) * 0.25 + 5), oGraphics.ClipBounds.Width, CInt((oGraphics.ClipBounds.Height - 5) * 0.25 + 5))
            oGraphics.DrawLine(Pens.Blue, 0, CInt((oGraphics.ClipBounds.Height - 5) * 0.5 + 5), oGraphics.ClipBounds.Width, CInt((oGraphics.ClipBounds.Height - 5) * 0.5 + 5))
            oGraphics.DrawLine(Pens.Aqua, 0, CInt((oGraphics.ClipBounds.Height - 5) * 0.75 + 5), oGraphics.ClipBounds.Width, CInt((oGraphics.ClipBounds.Height - 5) * 0.75 + 5))
            oGraphics.DrawLine(Pens.Blue, 0, 5, oGraphics.ClipBounds.Width, 5)
            Exit Sub
        End If
        ' Periods per pixel: a span of 60 over 600 pixels gives 0.1, so each period is 10 pixels
        ' wide when divided back out.
        dPointWidth = (CSng(iEnd - iStart) / oGraphics.ClipBounds.Width)
        ' Moves the window so it ends at the last point of the first dataset in name order; with
        ' 500 points and a span of 60, drawing starts at index 440.
        iStart = oDataSets.Values(0).DataPoints.Count - (iEnd - iStart)
        Dim tag As DataTag
        For Each tag In oTags
            ' Tags before the window are skipped.
            If tag.Period >= iStart Then
                DrawTag(oGraphics, tag, dPointWidth, iStart)
            End If
        Next
        oGraphics.DrawLine(Pens.Aqua, 0, CInt((oGraphics.ClipBounds.Height - 5) * 0.25 + 5), oGraphics.ClipBounds.Width, CInt((oGraphics.ClipBounds.Height - 5) * 0.25 + 5))
        oGraphics.DrawLine(Pens.Blue, 0, CInt((oGraphics.ClipBounds.Height - 5) * 0.5 + 5), oGraphics.ClipBounds.Width, CInt((oGraphics.ClipBounds.Height - 5) * 0.5 + 5))
        oGraphics.DrawLine(Pens.Aqua, 0, CInt((oGraphics.ClipBounds.Height - 5) * 0.75 + 5), oGraphics.ClipBounds.Width, CInt((oGraphics.ClipBounds.Height - 5) * 0.75 + 5))
        oGraphics.DrawLine(Pens.Blue, 0, 5, oGraphics.ClipBounds.Width, 5)
        'Do all our datasets
        Dim oDataSet As DataSet
        Dim iOffset As Integer = 0
        For Each oDataSet In oDataSets.Values
            PaintData(oGraphics, oDataSet, dPointWidth, iStart, iEnd, iOffset)
            ' Offsets run 0, 1, -1, 2, -2 across the datasets, so sets with equal values draw as
            ' separate lines a pixel apart.
            If iOffset <= 0 Then
                iOffset = (iOffset * -1) + 1
            Else
                iOffset = iOffset * -1
            End If
        Next
        oGraphics.Save()
    End Sub

    Private Shared Sub DrawHighlight(ByVal oGraphics As Graphics, ByVal dPointWidth As Double, ByVal iStart As Integer, ByVal iPeriod As Integer)
        Dim dLineTime = CDbl(iPeriod - iStart) / dPointWidth - 0.5 / dPointWidth
        oGraphics.FillRectangle(Brushes.LightYellow, CInt(dLineTime), 0, CInt(1 / dPointWidth), CInt(oGraphics.ClipBounds.Height))
    End Sub

    Private Shared Sub DrawTag(ByVal oGraphics As Graphics, ByVal oTag As DataTag, ByVal dPointWidth As Double, ByVal iStart As Integer)
        Dim dLineTime = (CDbl(oTag.Period - iStart) / dPointWidth) - (0.5 / dPointWidth)
        ' One pen, built on first use, serves every tag on every chart.
        Static oPen As Pen
        If oPen Is Nothing Then
            oPen = New Pen(Color.Red, 1)
            oPen.DashStyle = Drawing2D.DashStyle.Dash
        End If
        oGraphics.DrawLine(oPen, CSng(CSng(oTag.Period - iStart) / dPointWidth), 0, CSng(CSng(oTag.Period - iStart) / dPointWidth), oGraphics.ClipBounds.Height)
    End Sub

    ''' <summary>
    ''' Roughly plot the imaginary data on the screen.
    ''' </summary>
    Private Shared Function PaintData(ByVal oGraphics As Graphics, ByVal oData As DataSet, ByVal dPointWidth As Double, ByVal iStart As Integer, ByVal iEnd As Integer, Optional ByVal Offset As Integer = 0) As Boolean
        Dim dValueHeight As Double = 0
        Dim ValueAtColumn As Double
        Dim iCounter As Integer
        Dim dPointHeight As Single = 0
        Dim dZeroHeight As Single = 0

        ' Value units per pixel, with the top 5 pixels kept free to match the top guide line. Max
        ' 100, Min 0 and height 205 give 0.5.
        dPointHeight = CSng((oData.Max - oData.Min) / (oGraphics.ClipBounds.Height - 5))
        If dPointHeight = 0 Then dPointHeight = 1
        dZeroHeight = CSng(-oData.Min / dPointHeight)

        Dim oPen As New Pen(oData.ChartColor, 3)
        'Store so that tags can find their value later if they need it
        oData.PointWidth = dPointWidth
        oData.PointHeight = dPointHeight
        oData.WindowStart = iStart
        ' The point before the window seeds the first segment; a window starting below 1 uses 3
        ' instead.
        If iStart < 1 Then
            dValueHeight = 3
        Else
            ' A window that starts past the data draws nothing for this set.
            If iStart > oData.DataPoints.Count Then
                dValueHeight = 3
                oPen.Dispose()
                Return False
            Else
                dValueHeight = oData.DataPoints(iStart - 1)
            End If
        End If
        ' The passed end is ignored; drawing always runs to the last data point.
        iEnd = oData.DataPoints.Count - 1
        For iCounter = Max(iStart, 0) To iEnd - 1
            ValueAtColumn = oData.DataPoints(iCounter)
            ' Screen y grows downward, so Min lands on the bottom edge and Max 5 pixels below the
            ' top, before the offset is added.
            oGraphics.DrawLine(oPen, CInt((iCounter - iStart) / dPointWidth), CInt(oGraphics.ClipBounds.Height + Offset - (dValueHeight - oData.Min) / dPointHeight), CInt((iCounter - iStart + 1) / dPointWidth), CInt(oGraphics.ClipBounds.Height + Offset - (ValueAtColumn - oData.Min) / dPointHeight))
            dValueHeight = ValueAtColumn
        Next
        ' A single point, or none, skips the loop and draws nothing.
        If oData.DataPoints.Count <= 1 Then
            oPen.Dispose()
            Return False
        Else
            ' After the loop the counter equals the last index, so this adds the final segment to
            ' the last point.
            oGraphics.DrawLine(oPen, CInt((iCounter - iStart) / dPointWidth), CInt(oGraphics.ClipBounds.Height + Offset - (dValueHeight - oData.Min) / dPointHeight), CInt((iCounter - iStart + 1) / dPointWidth), CInt(oGraphics.ClipBounds.Height + Offset - (oData.DataPoints(iCounter) - oData.Min) / dPointHeight))
            oPen.Dispose()
            Return True
        End If
    End Function

    ''' <summary>
    ''' Period under a client x position, using the scale and window from the last draw.
    ''' </summary>
    Private Function PeriodAt(ByVal x As Integer) As Integer
        If oDataSets.Count = 0 Then Return CInt(x * dPointWidth + iStart)
        Return CInt(x * oDataSets.Values(0).PointWidth + oDataSets.Values(0).WindowStart)
    End Function

    Private Sub CheckMousePosition()
        Dim p As Point
        p = PointToClient(Control.MousePosition)
        ' A pointer outside the control is treated as the right edge.
        If p.Y >= Height OrElse p.Y < 0 Then
            p.X = Width
        Else
            If p.X >= Width OrElse p.X < 0 Then
                p.X = Width
            End If
        End If
        Dim iData As Integer = PeriodAt(p.X)
        If iData <> iHighLightPeriod Then
            iHighLightPeriod = iData
        End If
        ' Raised on every check, even when the period has not changed.
        RaiseEvent HighlightedData(iData)
    End Sub

    Private Sub TTSimpleLineChart_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Dim p As Point
        p = PointToClient(Control.MousePosition)
        'If not inside the control client area
        If p.Y > Bottom OrElse p.Y < 0 Then
            Exit Sub
        Else
            If p.X > Right OrElse p.X < 0 Then
                Exit Sub
            End If
        End If
        Dim Period = PeriodAt(p.X)
        If e.Button = MouseButtons.Left Then
            Dim index As Integer
            For index = 0 To oTags.Count - 1
                ' A click on a period that already has a tag does nothing, so clicks never stack
                ' two tags on a period.
                If oTags(index).Period = Period Then Exit Sub
            Next
            oTags.Add(New DataTag("Tag " & TagCount, Period))
            TagCount += 1
            DrawBackground()
            ' The counter was already advanced, so one is taken off to report the name just used.
            RaiseEvent TagAdded("Tag " & TagCount - 1, Period)
        ElseIf e.Button = MouseButtons.Right Then
            For index As Integer = 0 To oTags.Count - 1
                If oTags(index).Period = Period Then
                    Dim oTag = oTags(index)
                    oTags.RemoveAt(index)
                    DrawBackground()
                    RaiseEvent TagRemoved(oTag.Name, oTag.Period)
                    Exit Sub
                End If
            Next
        End If

    End Sub

    Private Sub TTSimpleLineChart_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        CheckMousePosition()
    End Sub

    Private Sub TTSimpleLineChart_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseHover
        CheckMousePosition()
    End Sub

    Private Sub TTSimpleLineChart_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        DrawBackground()
    End Sub

#End Region

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Cuts flicker while the background image is replaced.
        Me.DoubleBuffered = True

    End Sub
End Class
End Namespace
