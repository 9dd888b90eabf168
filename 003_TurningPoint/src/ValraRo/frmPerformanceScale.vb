' Lets the user edit a scale of ranges in a modal dialog, where each range has a minimum value and
' a label. Display loads the given ranges, or a default six-entry set, and creates one row control
' per range. When the dialog is cancelled it returns that starting list; otherwise it returns the
' edited list. oRanges and oRangeControls are parallel lists that stay aligned by index, and each
' row control is told its index. The MinimumChanged handler keeps minimums strictly descending by
' deleting rows, and keeps a last row whose minimum is 0.
Namespace ValraRo
Public Class frmPerformanceScale
    ''' <summary>
    ''' Scratch reference to whichever row control was most recently created or repositioned;
    ''' several methods overwrite it.
    ''' </summary>
    Private oRange As ttcPerformanceRange
    ''' <summary>
    ''' Entry i is the control that edits oRanges(i), so every insert and removal must touch both
    ''' lists at the same index.
    ''' </summary>
    Private oRangeControls As New List(Of ttcPerformanceRange)
    Private oRanges As New List(Of Lorvonia.Repository.TTCourse.Range)
    ''' <summary>
    ''' AddRange builds new Range objects, so edits change only oRanges and never the objects passed
    ''' in.
    ''' </summary>
    Public Function Display(ByVal oCurrentRanges As List(Of Lorvonia.Repository.TTCourse.Range)) As List(Of Lorvonia.Repository.TTCourse.Range)
        Dim oAtLeastOneRangeRange As Lorvonia.Repository.TTCourse.Range = Nothing
        If (oCurrentRanges Is Nothing OrElse oCurrentRanges.Count = 0) Then
            oCurrentRanges = New List(Of Lorvonia.Repository.TTCourse.Range)
            oCurrentRanges.Add(New Lorvonia.Repository.TTCourse.Range(90, "A"))
            oCurrentRanges.Add(New Lorvonia.Repository.TTCourse.Range(80, "B"))
            oCurrentRanges.Add(New Lorvonia.Repository.TTCourse.Range(70, "C"))
            oCurrentRanges.Add(New Lorvonia.Repository.TTCourse.Range(60, "D"))
            oCurrentRanges.Add(New Lorvonia.Repository.TTCourse.Range(1, "F"))
            oCurrentRanges.Add(New Lorvonia.Repository.TTCourse.Range(0, "INC"))
        End If

        For Each oRange As Lorvonia.Repository.TTCourse.Range In oCurrentRanges
            AddRange(oRange.Minimum, oRange.Text)
            oAtLeastOneRangeRange = oRange
        Next

        ' Appends a blank row at 0 so the scale always reaches zero, e.g. a list ending at 60 gets
        ' a sixth row of 0.
        If oAtLeastOneRangeRange IsNot Nothing AndAlso oAtLeastOneRangeRange.Minimum > 0 Then AddRange(0, "")

        ' On Cancel the caller gets back its own list, or the default list if it passed none.
        If Me.ShowDialog() = DialogResult.Cancel Then
            Return oCurrentRanges
        End If

        Return oRanges
    End Function

    ''' <summary>
    ''' Called from inside a row's MinimumChanged event, which is why disposal of the removed
    ''' control is deferred.
    ''' </summary>
    Public Sub DeleteRange(ByVal Index As Integer)
        oRanges.RemoveAt(Index)
        Me.Controls.Remove(oRangeControls(Index))
        ReleaseRangeControl(oRangeControls(Index), True)
        oRangeControls.RemoveAt(Index)

        ' Shifts each later row up one slot and gives it its new index and the new upper
        ' neighbour's minimum.
        For i As Integer = Index To oRangeControls.Count - 1
            Dim oRange As Lorvonia.Repository.TTCourse.Range = oRanges(i)
            Me.oRange = oRangeControls(i)
            Me.oRange.Name = "Range" & i + 1
            Me.oRange.Top = (Me.oRange.Height * i) + 10
            Me.oRange.Left = 0
            Me.oRange.SetData(i, oRange.Minimum, IIf(i = 0, 0, oRanges(i - 1).Minimum), oRange.Text)
        Next

        ' Removing the last row would leave the bottom range above zero, so whichever row is now
        ' last is forced to 0.
        oRanges(oRanges.Count - 1).Minimum = 0
        Me.oRange = oRangeControls(oRanges.Count - 1)
        Me.oRange.Miniumum = 0
        Me.Height = Me.oRange.Top + 150
    End Sub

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
    ''' The third SetData argument is the previous row's minimum, or 0 for the first row. Later,
    ''' MinimumChanged keeps it current through Maxiumum.
    ''' </summary>
    Public Sub AddRange(ByVal dMin As Double, ByVal sText As String)
        Dim oRange As New Lorvonia.Repository.TTCourse.Range(dMin, sText)
        oRanges.Add(oRange)
        Me.oRange = New ttcPerformanceRange()
        Me.oRange.Name = "Range" & oRanges.Count
        Me.Controls.Add(Me.oRange)
        AddHandler Me.oRange.MinimumChanged, AddressOf oRange_MinimumChanged
        AddHandler Me.oRange.TextChanged, AddressOf oRange_TextChanged
        ' Rows stack downward by their own height. The form height adds 150 below the last row for
        ' the rest of the layout.
        Me.oRange.Top = (Me.oRange.Height * (oRanges.Count - 1)) + 10
        Me.oRange.Left = 0
        Me.oRangeControls.Add(Me.oRange)
        Me.Height = Me.oRange.Top + 150
        pnlTop.Visible = False
        If oRanges.Count = 1 Then
            Me.oRange.SetData(oRanges.Count - 1, oRange.Minimum, 0, oRange.Text)
        Else
            Me.oRange.SetData(oRanges.Count - 1, oRange.Minimum, oRanges(oRanges.Count - 2).Minimum, oRange.Text)
        End If
    End Sub

    ''' <summary>
    ''' Example with 90,80,70,60,1,0: setting row 1 to 65 deletes the 70 row because 65 &lt;= 70,
    ''' stops at 60, and sets row 2's Maxiumum to 65.
    ''' </summary>
    Private Sub oRange_MinimumChanged(ByVal sender As ttcPerformanceRange)
        Try
            If sender.Index < 0 OrElse sender.Index >= oRanges.Count Then Exit Sub
            oRanges(sender.Index).Minimum = sender.Miniumum
            If sender.Index > 0 Then
                ' A new minimum that is not below the row above removes the edited row itself,
                ' e.g. raising 70 to 85 under 80.
                If oRanges(sender.Index).Minimum >= (oRanges(sender.Index - 1).Minimum) Then
                    DeleteRange(sender.Index)
                    Exit Sub
                End If
            End If

            ' Each deletion shifts the next row into Index + 1, so the loop re-checks the same
            ' slot until the order descends again.
            Do While sender.Index < oRanges.Count - 1 AndAlso oRanges(sender.Index).Minimum <= oRanges(sender.Index + 1).Minimum
                DeleteRange(sender.Index + 1)
            Loop

            ' Only an edited last row can leave the scale without a zero-minimum row.
            If oRanges(sender.Index).Minimum > 0 And sender.Index + 1 = oRanges.Count Then AddRange(0, "")

            ' The row below now ends where this row begins.
            If oRanges.Count > sender.Index + 1 Then
                oRangeControls(sender.Index + 1).Maxiumum = oRanges(sender.Index).Minimum
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Relies on the sender's Index matching its position in oRanges.
    ''' </summary>
    Private Sub oRange_TextChanged(ByVal Sender As ttcPerformanceRange)
        oRanges(Sender.Index).Text = Sender.Text
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaults.Click
        Dim oRange As Lorvonia.Repository.TTCourse.Range = Nothing
        Do While oRanges.Count > 0
            oRanges.RemoveAt(0)
            Me.Controls.Remove(oRangeControls(0))
            ' Immediate disposal is used here because no row event is on the call stack.
            ReleaseRangeControl(oRangeControls(0), False)
            oRangeControls.RemoveAt(0)
        Loop
        Dim oCurrentRanges As New List(Of Lorvonia.Repository.TTCourse.Range)
        oCurrentRanges.Add(New Lorvonia.Repository.TTCourse.Range(90, "A"))
        oCurrentRanges.Add(New Lorvonia.Repository.TTCourse.Range(80, "B"))
        oCurrentRanges.Add(New Lorvonia.Repository.TTCourse.Range(70, "C"))
        oCurrentRanges.Add(New Lorvonia.Repository.TTCourse.Range(60, "D"))
        oCurrentRanges.Add(New Lorvonia.Repository.TTCourse.Range(1, "F"))
        oCurrentRanges.Add(New Lorvonia.Repository.TTCourse.Range(0, "INC"))

        ' Same steps as AddRange, but without the trailing-zero check, since the defaults already
        ' end at 0. The height is set once after the loop.
        For Each oRange In oCurrentRanges

            Dim oNewRange As New Lorvonia.Repository.TTCourse.Range(oRange.Minimum, oRange.Text)
            oRanges.Add(oNewRange)
            Me.oRange = New ttcPerformanceRange()
            Me.oRange.Name = "Range" & oRanges.Count
            Me.Controls.Add(Me.oRange)
            AddHandler Me.oRange.MinimumChanged, AddressOf oRange_MinimumChanged
            AddHandler Me.oRange.TextChanged, AddressOf oRange_TextChanged
            Me.oRange.Top = (Me.oRange.Height * (oRanges.Count - 1)) + 10
            Me.oRange.Left = 0
            Me.oRangeControls.Add(Me.oRange)
            If oRanges.Count = 1 Then
                Me.oRange.SetData(oRanges.Count - 1, oRange.Minimum, 0, oRange.Text)
            Else
                Me.oRange.SetData(oRanges.Count - 1, oRange.Minimum, oRanges(oRanges.Count - 2).Minimum, oRange.Text)
            End If
        Next
        Me.Height = Me.oRange.Top + 150
        pnlTop.Visible = False
    End Sub

End Class
End Namespace
