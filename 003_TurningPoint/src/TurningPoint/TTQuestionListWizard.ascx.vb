' Collects question types and standards from loaded question sessions and uses them to fill the
' filter controls and grids of this control. It also extracts each session's files into a
' temporary working folder. getMedatadaAndTypesToQuestionInformation walks every question in
' _questionListToCount, filling the type combo, listOfStandars and
' _questionListToCountStandardsAndType, and then enables the panel controls that match a collected
' source. getQuestionsByStandard lists _questionFiltered in a grid. Both methods first delete and
' rebuild the working folder, and recalculateQuestionInformationNumber refreshes the matched/total
' label.
Imports System.IO
Imports Turning.TTSessionLibrary
Imports Lorvonia.Repository

Namespace TurningPoint
Partial Friend Class TTQuestionListWizard
    Inherits System.Windows.Forms.UserControl

#Region "Variables"






#End Region

#Region "Translation"

    ''' <summary>
    ''' Rows come out sorted by Text. Standards with empty text are skipped, and for "statestandard"
    ''' only those whose State equals the user's state are kept. The source is lowercased before
    ''' comparing, so category must be passed in lowercase to match anything. The first cell is
    ''' checked when the standard is already in listOfStandarsToFilter.
    ''' </summary>
    Private Sub addStandardFromCateoryButton(ByVal dtgrdView As DataGridView, ByVal category As String)
        For Each stadard In listOfStandars.OrderBy(Function(std) std.Text).ToList
            If stadard.Text.Length <> 0 AndAlso stadard.Source.ToLower = category AndAlso
               Not (category = "statestandard" And stadard.State <> Global.TurningPoint.Common.g_oSettings.UserState) Then
                If listOfStandarsToFilter.Contains(stadard) Then
                    dtgrdView.Rows.Add(True, stadard.Text, stadard.Source)
                Else
                    dtgrdView.Rows.Add(False, stadard.Text, stadard.Source)
                End If
            End If
        Next
    End Sub

    Private Sub getMedatadaAndTypesToQuestionInformation()

        _questionListToCountStandardsAndType = New List(Of Global.Turning.TTSessionLibrary.TTQuestion)
        ' Deletes anything left in the working folder before the sessions are extracted into it
        ' again.
        createDirectoriesToQuestionList(_workingQuestionListPathTempToImages)
        Me.cmbQuestionInformationQuestionType.Items.Add(My.Resources.Localization.AllQuestions)


        Dim countedQuestions As Integer = 0
        For Each qSession In _questionListToCount

            For Each quest As Global.Turning.TTSessionLibrary.TTQuestion In qSession.Questions

                ' Each translated type string is added once, and long-answer questions never add a
                ' type entry.
                If Not Me.cmbQuestionInformationQuestionType.Items.Contains(knowYourQuestionTypeTranslate(quest)) And
                    Not quest.TPQuestionType = Global.Turning.TTSessionLibrary.TTQuestionType.LongAnswer Then
                    Me.cmbQuestionInformationQuestionType.Items.Add(knowYourQuestionTypeTranslate(quest))
                End If
                'Standards
                For Each Std As TTStandard In quest.Standards
                    ' Sources that are not keys of categorydDictionary are overwritten on the
                    ' standard object itself, so every later Source comparison sees
                    ' "otherstandard".
                    If Not categorydDictionary.ContainsKey(Std.Source) Then
                        Std.Source = "otherstandard"
                    End If
                    If Not listOfStandars.Contains(Std) Then
                        listOfStandars.Add(Std)
                    End If
                Next
                _questionListToCountStandardsAndType.Add(quest)
                unzipFiles(qSession.FileName, _workingQuestionListPathTempToImages)

                countedQuestions += 1
            Next
        Next

        'Standard
        For Each myControl In pnlAddQuestionInformation.Controls
            ' A control is enabled when at least one collected standard has a Source equal to its
            ' Tag. For example, a control tagged "otherstandard" is enabled once any unknown
            ' source has been renamed.
            If myControl.tag <> "" Then
                myControl.enabled = IIf((listOfStandars.Where(Function(qstnd) qstnd.Source = myControl.tag).Count > 0), True, False)
            End If
        Next

        If listOfStandars.Count <= 0 Then
            MessageBox.Show(My.Resources.Localization.NoStandadardsHere, My.Resources.Localization.MsgBoxQuestionInformation)
        End If

        For Each filteredStd In listOfStandarsToFilter
            For Each myControl In pnlAddQuestionInformation.Controls
                ' Matching text boxes receive the filter standards joined by commas: "A" first,
                ' then "A, B".
                If TypeOf myControl Is TextBox AndAlso myControl.Tag = filteredStd.Source.ToLower Then
                    myControl.Text = IIf(myControl.Text = "", filteredStd.Text, String.Format("{0}, {1}", myControl.Text, filteredStd.Text))
                End If
            Next
        Next

        ' Index 0 is the all-questions entry added at the start of this method.
        Me.cmbQuestionInformationQuestionType.SelectedIndex = 0

        ' countedQuestions counts every question in every session, so 3 matches out of 10 shows "3/10".
        Dim totalValue As String = IIf(_questionFiltered.Count > 0, String.Format("{0}/{1}", _questionFiltered.Count, countedQuestions), String.Format("0/{0}", countedQuestions))
        Me.lblQuestionInformationOtherTotalQuestionNumber.Text = Common.DisplayString(My.Resources.Localization.TotalQuestionsX, totalValue)
    End Sub

    Private Sub getQuestionsByStandard(Optional ByVal type As Object = Nothing, Optional isTrueFalse As Boolean = False)
        createDirectoriesToQuestionList(_workingQuestionListPathTempToImages)

        Me.dgvAddWhileView.Rows.Clear()

        If Not _questionFiltered.Count = 0 Then
            For Each filteredQuestion In _questionFiltered
                ' When type is given, only questions with the same runtime type as that object are
                ' listed.
                If type IsNot Nothing AndAlso type.GetType <> filteredQuestion.GetType() Then Continue For
                dgvAddWhileView.Rows.Add(False, filteredQuestion.Text, knowYourQuestionTypeTranslate(filteredQuestion), filteredQuestion.Parent.PlainFileName, filteredQuestion.GUID.ToString)
                _questionsFromFiles.Add(filteredQuestion)
                unzipFiles(filteredQuestion.Parent.FileName, _workingQuestionListPathTempToImages)
            Next
            ' This flag is set only when at least one filtered question was present.
            comeFromStandards = True
        End If

    End Sub

    Private Sub createDirectoriesToQuestionList(ByVal dir As String)

        TTDirectory.DeleteIfExists(dir)
        Dim imagesFolder As String = "images"
        Dim passagesFolder As String = "passages"
        ' The separator is added only when it is missing, so "C:\tmp" and "C:\tmp\" both give
        ' "C:\tmp\images".
        If Not dir.EndsWith("\") Then
            imagesFolder = "\" & imagesFolder
            passagesFolder = "\" & passagesFolder
        End If
        ' Create the work folder and its subfolders
        Directory.CreateDirectory(dir)
        Directory.CreateDirectory(dir & imagesFolder)
        Directory.CreateDirectory(dir & passagesFolder)
    End Sub

    Private Sub recalculateQuestionInformationNumber()

        Dim questionNumber = _questionListToCountStandardsAndType.Count
        ' The numerator comes from subQuestionTotal, and the denominator counts every question
        ' collected from all sessions, e.g. "4/12".
        Dim questionFiliteredNumber = subQuestionTotal()

        Dim totalValue = questionFiliteredNumber & "/" & questionNumber
        Me.lblQuestionInformationOtherTotalQuestionNumber.Text = Common.DisplayString(My.Resources.Localization.TotalQuestionsX, totalValue)

    End Sub

#End Region

#Region "Designer Stuff"

#End Region

End Class
End Namespace
