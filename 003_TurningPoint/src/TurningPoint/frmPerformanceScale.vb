' Edits a grading scale in a modal dialog: an ordered list of ranges, each a minimum and a label,
' shown as one ttcPerformanceRange row per range. Display adds a row for each range through
' AddRange, then ShowDialog decides whether the edited list or the caller's list is returned.
' _ranges and _rangeControls stay index-aligned, and row events write edits back into _ranges by
' each row's Index. Minimums are kept strictly descending by deleting overtaken rows, and the last
' row is held at 0.
Imports Turning
Imports Lorvonia.Repository
Imports Repository = Lorvonia.Repository

Namespace TurningPoint
Public Class frmPerformanceScale
    Private _range As ttcPerformanceRange
    ''' <summary>
    ''' Row controls in the same order and count as _ranges; position i in one list matches position
    ''' i in the other.
    ''' </summary>
    Private ReadOnly _rangeControls As New List(Of ttcPerformanceRange)
    Private ReadOnly _ranges As New List(Of Repository.TTCourse.Range)
    ''' <summary>
    ''' Latest factor passed to ScaleControl, used to scale the 10-unit top margin and the 150-unit
    ''' allowance below the last row.
    ''' </summary>
    Private _scaleFactor As SizeF = New SizeF(1, 1)

    Public Sub New()

        InitializeComponent()
        If g_oSettings.UseNewUI Then
            btnCancel.ButtonStyle = TurningControls.TurningButtonStyle.None
            btnOk.ButtonStyle = TurningControls.TurningButtonStyle.None
            btnDefaults.ButtonStyle = TurningControls.TurningButtonStyle.None
        End If

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Stores the factor before the base class rescales, so rows added later are laid out with the
    ''' same scaling.
    ''' </summary>
    Protected Overrides Sub ScaleControl(factor As System.Drawing.SizeF, specified As System.Windows.Forms.BoundsSpecified)

        _scaleFactor = factor
        MyBase.ScaleControl(factor, specified)

    End Sub
    ''' <summary>
    ''' After the loop oRange holds the last range; if its minimum is above 0, a blank 0 row is
    ''' appended so the scale reaches 0. Cancel returns the caller's list, or the defaults built
    ''' here; otherwise _ranges is returned, including any appended row.
    ''' </summary>
    Public Function Display(ByVal oCurrentRanges As List(Of Repository.TTCourse.Range)) As List(Of Repository.TTCourse.Range)

        Dim oRange As Repository.TTCourse.Range = Nothing
        If oCurrentRanges Is Nothing OrElse oCurrentRanges.Count = 0 Then
            oCurrentRanges = New List(Of Repository.TTCourse.Range)
            oCurrentRanges.Add(New Repository.TTCourse.Range(90, "A"))
            oCurrentRanges.Add(New Repository.TTCourse.Range(80, "B"))
            oCurrentRanges.Add(New Repository.TTCourse.Range(70, "C"))
            oCurrentRanges.Add(New Repository.TTCourse.Range(60, "D"))
            oCurrentRanges.Add(New Repository.TTCourse.Range(1, "F"))
            oCurrentRanges.Add(New Repository.TTCourse.Range(0, "INC"))
       End If
        For Each oRange In oCurrentRanges
            AddRange(oRange.Minimum, oRange.Text)
        Next
        If Not oRange Is Nothing AndAlso oRange.Minimum > 0.0 Then
            AddRange(0, "")
        End If

        If Me.ShowDialog() = DialogResult.Cancel Then
            Return oCurrentRanges
        End If

        Return _ranges
    End Function
    ''' <summary>
    ''' Removes a range and its row, then renumbers the rows that moved up: each gets a new Index,
    ''' name and Top, plus the minimum of the row now above it (0 for the top row). Example:
    ''' deleting index 1 moves the old index 2 row to Top = Height + 10 * scale.
    ''' </summary>
    Public Sub DeleteRange(ByVal index As Integer)
        _ranges.RemoveAt(index)
        Me.Controls.Remove(_rangeControls(index))
        ReleaseRangeControl(_rangeControls(index), True)
        _rangeControls.RemoveAt(index)

        ' now reset the range positions and names
        For i As Integer = index To _rangeControls.Count - 1
            Dim oRange As TTCourse.Range = _ranges(i)

            _range = _rangeControls(i)
            _range.Name = "Range" & i + 1
            _range.Top = (_range.Height * i) + (10 * _scaleFactor.Height)
            _range.Left = 0
            _range.SetData(i, oRange.Minimum, If(i = 0, 0.0, _ranges(i - 1).Minimum), oRange.Text)

        Next

        ' set the last range to min of 0
        _ranges(_ranges.Count - 1).Minimum = 0
        _range = _rangeControls(_ranges.Count - 1)
        _range.Miniumum = 0
        ' Form height follows the last row: its Top plus a scaled 150.
        Me.Height = _range.Top + (150 * _scaleFactor.Height)

    End Sub

    ''' <summary>
    ''' Detaches both handlers so a released row no longer writes into _ranges. DeleteRange passes
    ''' True; btnDefaults_Click passes False because it runs from a button click, not a row event.
    ''' </summary>
    Private Sub ReleaseRangeControl(ByVal oControl As ttcPerformanceRange, ByVal bDeferDispose As Boolean)
        RemoveHandler oControl.MinimumChanged, AddressOf oRange_MinimumChanged
        RemoveHandler oControl.TextChanged, AddressOf oRange_TextChanged
        If bDeferDispose Then
            ' The row may still be raising the event that led here.
            Me.BeginInvoke(New MethodInvoker(AddressOf oControl.Dispose))
        Else
            oControl.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Appends a range and its row at the bottom. The third SetData value is the previous range's
    ''' minimum, or 0 for the first row; for the default B row that is 90.
    ''' </summary>
    Public Sub AddRange(ByVal dMin As Double, ByVal sText As String)
        Dim oRange As New Repository.TTCourse.Range(dMin, sText)
        _ranges.Add(oRange)

        _range = New ttcPerformanceRange
        _range.Name = "Range" & _ranges.Count
        Me.Controls.Add(_range)
        AddHandler _range.MinimumChanged, AddressOf oRange_MinimumChanged
        AddHandler _range.TextChanged, AddressOf oRange_TextChanged
        _range.Top = (_range.Height * (_ranges.Count - 1)) + (10 * _scaleFactor.Height)
        _range.Left = 0
        _rangeControls.Add(_range)
        Me.Height = _range.Top + (150 * _scaleFactor.Height)
        pnlTop.Visible = False
        If _ranges.Count = 1 Then
            _range.SetData(_ranges.Count - 1, oRange.Minimum, 0, oRange.Text)
        Else
            _range.SetData(_ranges.Count - 1, oRange.Minimum, _ranges(_ranges.Count - 2).Minimum, oRange.Text)
        End If
    End Sub
    ''' <summary>
    ''' Keeps minimums strictly descending. With the defaults, changing B to 95 reaches A's 90, so B
    ''' is deleted. Changing B to 65 instead deletes C (70), stops at D (60), and sets D's Maxiumum
    ''' to 65. A last row left above 0 gets a blank 0 row after it. Any exception is swallowed.
    ''' </summary>
    Private Sub oRange_MinimumChanged(sender As ttcPerformanceRange)
        Try
            ' Ignores events from rows whose Index no longer points into _ranges.
            If sender.Index < 0 OrElse sender.Index >= _ranges.Count Then
                Exit Sub
            End If
            _ranges(sender.Index).Minimum = sender.Miniumum
            If sender.Index > 0 AndAlso _ranges(sender.Index).Minimum >= _ranges(sender.Index - 1).Minimum Then
                ' the new minimum is higher than the 
                ' previous index so we can delete it
                DeleteRange(sender.Index)
                Exit Sub
            End If
            Do While sender.Index < _ranges.Count - 1 AndAlso _
                _ranges(sender.Index).Minimum <= _ranges(sender.Index + 1).Minimum
               ' the next higher one is lower than this one so it will go
                DeleteRange(sender.Index + 1)
            Loop
            If _ranges(sender.Index).Minimum > 0 And sender.Index + 1 = _ranges.Count() Then
                AddRange(0, "")
            End If
            If _ranges.Count > sender.Index + 1 Then
                _rangeControls(sender.Index + 1).Maxiumum = _ranges(sender.Index).Minimum
            End If

        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Relies on Sender.Index matching the row's position, which AddRange and DeleteRange keep
    ''' current through SetData.
    ''' </summary>
    Private Sub oRange_TextChanged(ByVal Sender As ttcPerformanceRange)
        _ranges(Sender.Index).Text = Sender.Text
    End Sub

    Private Sub btnOk_Click(sender As System.Object, e As System.EventArgs) Handles btnOk.Click
        ' ShowDialog in Display returns the DialogResult set here.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears every row and rebuilds the six default ranges with AddRange's layout rules, setting
    ''' the form height once after the last row.
    ''' </summary>
    Private Sub btnDefaults_Click(sender As System.Object, e As System.EventArgs) Handles btnDefaults.Click
        Dim oRange As TTCourse.Range = Nothing

        ' remove all ranges
        Do While _ranges.Count > 0
            _ranges.RemoveAt(0)
            Me.Controls.Remove(_rangeControls(0))
            ReleaseRangeControl(_rangeControls(0), False)
            _rangeControls.RemoveAt(0)
        Loop

        Dim oColl As New List(Of TTCourse.Range)

        oColl.Add(New TTCourse.Range(90, "A"))
        oColl.Add(New TTCourse.Range(80, "B"))
        oColl.Add(New TTCourse.Range(70, "C"))
        oColl.Add(New TTCourse.Range(60, "D"))
        oColl.Add(New TTCourse.Range(1, "F"))
        oColl.Add(New TTCourse.Range(0, "INC"))
        For Each oRange In oColl

            ' Add a new range 
            _ranges.Add(New TTCourse.Range(oRange.Minimum, oRange.Text))
            _range = New ttcPerformanceRange
            _range.Name = "Range" & _ranges.Count
            Me.Controls.Add(_range)
            AddHandler _range.MinimumChanged, AddressOf oRange_MinimumChanged
            AddHandler _range.TextChanged, AddressOf oRange_TextChanged
            _range.Top = (_range.Height * (_ranges.Count - 1)) + (10 * _scaleFactor.Height)
            _range.Left = 0
            _rangeControls.Add(_range)
            If _ranges.Count = 1 Then
                _range.SetData(_ranges.Count - 1, oRange.Minimum, 0, oRange.Text)
            Else
                _range.SetData(_ranges.Count - 1, oRange.Minimum, _ranges(_ranges.Count - 2).Minimum, oRange.Text)
            End If
        Next
        Me.Height = _range.Top + (150 * _scaleFactor.Height)
        pnlTop.Visible = False
    End Sub

    Private Sub lblInstructions_Click(sender As System.Object, e As System.EventArgs) Handles lblInstructions.Click

    End Sub
End Class
End Namespace
