' Builds an options panel that ties chart, totals, response display and demographic controls to a
' TTDemographicComparisonReport shown in a WebBrowser. The constructor stores the report, browser
' and session, loads the session's demographics into the report, and then fills the controls from
' g_oSettings and the report's saved state. Each change handler writes the new value into the
' report, and some also write it into g_oSettings. It then calls InitiateReport with the browser's
' current DocumentText. The shared _isLoading flag stops that re-render while the code itself is
' setting controls. The checked-list handler keeps the slice dropdown limited to None plus the
' unchecked demographics, and rebuilds SelectedDemographics.
Imports Turning.TTSessionLibrary

Public Class DemographicComparisonReportOptions
    Private _report As TTDemographicComparisonReport
    Private _browser As WebBrowser
    Private _demographics As List(Of TTDemographic)
    ''' <summary>
    ''' True while controls are changed by code; handlers still update the report but skip
    ''' InitiateReport.
    ''' </summary>
    Private _isLoading As Boolean = False
    Private _session As ITTQuestionList

    Public Sub New(report As TTDemographicComparisonReport, browser As WebBrowser, session As ITTQuestionList)

        ' This call is required by the designer.
        InitializeComponent()
        _report = report
        _browser = browser
        _session = session

        ' Add any initialization after the InitializeComponent() call.
        InitializeDemographics()
        InitializeOptions()

    End Sub

    ''' <summary>
    ''' With no session, _demographics stays Nothing and the report keeps whatever Demographics it
    ''' already had.
    ''' </summary>
    Private Sub InitializeDemographics()
        If Not IsNothing(_session) Then
            _demographics = _session.BuildDemographics()
            _report.Demographics = _demographics
        End If
    End Sub

    Private Sub InitializeOptions()
        ' Setting Checked and SelectedIndex below raises the change handlers, which copy values
        ' back to the report and settings; the flag only suppresses their re-render.
        _isLoading = True

        chkCharts.Checked = g_oSettings.DisplayCharts
        chkTotals.Checked = g_oSettings.DisplayTotals
        ' The combo index is treated as the ResponseDisplayType enum value, matching the cast in
        ' cboResponseDisplayType_SelectedIndexChanged.
        cboResponseDisplayType.SelectedIndex = g_oSettings.ResponseDisplayType

        'Load demographics and prepare slice read-only list of demographics.
        Dim oSliceBy As TTDemographic = Nothing
        If _report.SliceByDemographic IsNot Nothing Then
            oSliceBy = _report.SliceByDemographic
        End If
        'Initialize slice-by-demographic list.
        If cboSlice.Items.Count > 0 Then
            cboSlice.Items.Clear()
        End If
        ' None is always the first dropdown entry and is compared by reference to this resource
        ' string elsewhere.
        cboSlice.Items.Add(My.Resources.Localization.None)
        'Initialize checkbox demographic list.
        If _report.Demographics IsNot Nothing AndAlso _report.Demographics.Count > 0 Then
            For Each demographic As TTDemographic In _report.Demographics
                chklstDemographicGroups.Items.Add(demographic)
                cboSlice.Items.Add(demographic)
            Next
        End If
        chklstDemographicGroups.DisplayMember = "DisplayName"
        cboSlice.DisplayMember = "DisplayName"
        'Set demographic groups checked based on current selected demographics.
        If _report.SelectedDemographics IsNot Nothing AndAlso _report.SelectedDemographics.Count > 0 Then
            Dim oDemographics As List(Of TTDemographic)
            ' SetItemChecked raises ItemCheck, whose handler clears and refills
            ' _report.SelectedDemographics, so the loop works on this copy to avoid iterating a
            ' list that changes under it.
            oDemographics = New List(Of TTDemographic)(_report.SelectedDemographics)
            If chklstDemographicGroups IsNot Nothing AndAlso chklstDemographicGroups.Items.Count > 0 Then
                For i As Integer = 0 To chklstDemographicGroups.Items.Count - 1
                    For j As Integer = 0 To oDemographics.Count - 1
                        ' Matched by HasSameOrigin rather than by reference, so saved selections
                        ' can point at different instances of the same demographic.
                        If chklstDemographicGroups.Items(i).HasSameOrigin(oDemographics(j)) Then
                            chklstDemographicGroups.SetItemChecked(i, True)
                        End If
                    Next
                Next
            End If
        End If

        ' With nothing checked, the report's selection is emptied and slicing falls back to None.
        If chklstDemographicGroups.CheckedItems.Count < 1 Then
            _report.SelectedDemographics.Clear()
            cboSlice.SelectedItem = My.Resources.Localization.None
        End If

        'Default slice-by demographic to the one set previously in report or class.
        If oSliceBy IsNot Nothing Then
            ' Cleared first so that the check after the loop can tell whether any entry matched.
            cboSlice.SelectedItem = Nothing
            ' By now ItemCheck may have rebuilt the list to hold only unchecked demographics, so a
            ' saved slice that is also checked finds no match and falls back to None.
            For Each item In cboSlice.Items
                If TypeOf (item) Is TTDemographic AndAlso CType(item, TTDemographic).HasSameOrigin(oSliceBy) Then
                    cboSlice.SelectedItem = item
                End If
            Next
            If cboSlice.SelectedItem Is Nothing Then
                cboSlice.SelectedItem = My.Resources.Localization.None
            End If
        Else
            cboSlice.SelectedItem = My.Resources.Localization.None
        End If
        _isLoading = False

    End Sub

    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click

        _report.ScrollToPreviousQuestion(_browser)

    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click

        _report.ScrollToNextQuestion(_browser)

    End Sub

    Private Sub chkCharts_CheckedChanged(sender As Object, e As EventArgs) Handles chkCharts.CheckedChanged
        _report.DisplayCharts = chkCharts.Checked
        'updates global settings
        g_oSettings.DisplayCharts = chkCharts.Checked
        If _isLoading = False Then
            ' Re-renders from the browser's current document text so the new option takes effect
            ' at once.
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub

    Private Sub chkTotals_CheckedChanged(sender As Object, e As EventArgs) Handles chkTotals.CheckedChanged
        _report.DisplayTotals = chkTotals.Checked
        ' updates global settings
        g_oSettings.DisplayTotals = chkTotals.Checked
        If _isLoading = False Then
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub

    Private Sub cboSlice_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSlice.SelectedIndexChanged
        If TypeOf (cboSlice.SelectedItem) Is TTDemographic Then
            _report.SliceByDemographic = CType(cboSlice.SelectedItem, TTDemographic)
        Else
            _report.SliceByDemographic = Nothing
        End If
        If _isLoading = False Then
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub

    Private Sub chklstDemographicGroups_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles chklstDemographicGroups.ItemCheck
        ' Track number of items checked. If all unchecked or all checked, disable dropdown.
        Dim iCheckedChange As Integer = 0
        ' Captured before Items.Clear below wipes the combo's selection, so it can be restored
        ' afterwards.
        Dim sliceDemographic = cboSlice.SelectedItem

        If e.NewValue = CheckState.Checked Then
            ' Add item to dropdown and check if it is the selected slice-by item. If it is, default to None.
            If cboSlice.SelectedItem IsNot Nothing Then
                ' Checking the demographic that is currently the slice removes it from the
                ' dropdown, so the slice falls back to None.
                If cboSlice.SelectedItem.Equals(chklstDemographicGroups.Items(e.Index)) Then
                    ' Reset slice demographic to None if we are checking an item matching the current selection.
                    sliceDemographic = My.Resources.Localization.None
                End If
            End If
            cboSlice.Items.Clear()
            cboSlice.Items.Add(My.Resources.Localization.None)
            For i As Integer = 0 To chklstDemographicGroups.Items.Count - 1
                ' ItemCheck fires before the state changes, so CheckedItems does not yet include
                ' this item; it is excluded explicitly. Example: items A, B, C with A checked,
                ' checking B leaves the dropdown as None, C.
                If i <> e.Index AndAlso Not chklstDemographicGroups.CheckedItems.Contains(chklstDemographicGroups.Items(i)) Then
                    cboSlice.Items.Add(chklstDemographicGroups.Items(i))
                End If
            Next
            iCheckedChange = 1
        ElseIf e.NewValue = CheckState.Unchecked Then
            ' Remove item from dropdown
            cboSlice.Items.Clear()
            cboSlice.Items.Add(My.Resources.Localization.None)
            For i As Integer = 0 To chklstDemographicGroups.Items.Count - 1
                ' While unchecking, this item still appears in CheckedItems, so it is added
                ' explicitly; the result is None plus every unchecked item, including this one.
                If (i <> e.Index AndAlso Not chklstDemographicGroups.CheckedItems.Contains(chklstDemographicGroups.Items(i))) OrElse i = e.Index Then
                    cboSlice.Items.Add(chklstDemographicGroups.Items(i))
                End If
            Next
            iCheckedChange = -1
        End If
        ' Raising the flag stops the SelectedItem changes below from re-rendering through
        ' cboSlice_SelectedIndexChanged. Saving the old value keeps a true flag from
        ' InitializeOptions intact.
        Dim wasLoading As Boolean = _isLoading
        _isLoading = True
        cboSlice.SelectedItem = sliceDemographic
        ' Slicing is allowed only when between 1 and N-1 items will be checked. Example: with 3
        ' items and 2 checked, checking the third gives 2+1=3, which is not below 3, so the
        ' dropdown is disabled and reset to None.
        If chklstDemographicGroups.CheckedItems.Count + iCheckedChange > 0 _
         And chklstDemographicGroups.CheckedItems.Count + iCheckedChange < chklstDemographicGroups.Items.Count Then
            cboSlice.Enabled = True
        Else
            cboSlice.Enabled = False
            cboSlice.SelectedItem = My.Resources.Localization.None
        End If
        _isLoading = wasLoading
        ' Anything other than the None string is a demographic, so the cast holds.
        If cboSlice.SelectedItem IsNot Nothing AndAlso cboSlice.SelectedItem IsNot My.Resources.Localization.None Then
            _report.SliceByDemographic = CType(cboSlice.SelectedItem, TTDemographic)
        Else
            _report.SliceByDemographic = Nothing
        End If

        ' Rebuilt from scratch, applying the pending new state for e.Index because CheckedItems
        ' still holds the old one.
        _report.SelectedDemographics.Clear()
        For i As Integer = 0 To chklstDemographicGroups.Items.Count - 1
            If (i <> e.Index AndAlso chklstDemographicGroups.CheckedItems.Contains(chklstDemographicGroups.Items(i))) _
             OrElse (i = e.Index AndAlso e.NewValue = CheckState.Checked) Then
                _report.SelectedDemographics.Add(CType(chklstDemographicGroups.Items(i), TTDemographic))
            End If
        Next

        ' One re-render after the dropdown, slice and selection have all been updated.
        If _isLoading = False Then
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If

    End Sub

    Private Sub cboResponseDisplayType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboResponseDisplayType.SelectedIndexChanged
        ' The same index-to-enum cast feeds both the report and the saved setting, so the next
        ' panel opens with this choice.
        _report.ReportResponseDisplayType = CType(cboResponseDisplayType.SelectedIndex, TTDemographicComparisonReport.ResponseDisplayType)
        'Updates global report setting
        g_oSettings.ResponseDisplayType = CType(cboResponseDisplayType.SelectedIndex, TTDemographicComparisonReport.ResponseDisplayType)
        If _isLoading = False Then
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub

End Class
