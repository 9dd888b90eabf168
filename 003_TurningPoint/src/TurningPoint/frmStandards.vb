' Lists every question in the question list's base session, shows an icon beside each question
' that has at least one standard, and passes the selected question or questions to the embedded
' standards control for editing. InitializeForm has to run before the form loads, because Load
' reads the session it stores and the control's save, add and remove events are wired there. The
' control's events come back to this form: adding or removing standards updates the icons on the
' selected rows, and saving shows the list in the editor and closes the form. Rows are added in
' session order, so a row index is also the session question index.
Option Explicit On
Option Strict On

Imports System.Drawing
Imports System.Collections.Generic

Imports Turning.TTSessionLibrary
Imports TTUI
Imports MivoRia


Namespace TurningPoint
    Public Class frmStandards
        Implements iTTPhoenixChild

#Region " Events "
        Public Event CloseMe() Implements iTTPhoenixChild.CloseMe
        Public Event ShowAltForm(ByVal oAltForm As Form) Implements TTUI.iTTPhoenixChild.ShowAltForm
        Public Event ShowSubForm(ByVal oSubForm As Form) Implements TTUI.iTTPhoenixChild.ShowSubForm
        Public Event StatusChange(ByVal Status As TTUI.iTTPhoenixChild.eTTStateType, ByVal text As String) Implements TTUI.iTTPhoenixChild.StatusChange
#End Region

#Region " Attributes "
        ''' <summary>
        ''' mQuestionList is the list passed in and mQuestionListSession is its BaseSession; rows
        ''' and selections come from the session, while saving checks and shows the list itself.
        ''' </summary>
        Private mQList As frmQuestionListEditorBase
        Private mQuestionListSession As ITTQuestionList
        Private mQuestionList As ITTQuestionList

        ''' <summary>
        ''' Owned by this form and disposed in the Disposed handler; it holds a single image, so
        ''' ImageIndex 0 means "has standards" and -1 means none.
        ''' </summary>
        Private oImageList As ImageList
#End Region

#Region " Public Methods "
        Sub New()
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' Stores the editor and question list and subscribes to the standards control; the image
        ''' list is built here, so rows added in Load can show the icon.
        ''' </summary>
        Public Sub InitializeForm(ByRef oQList As frmQuestionListEditorBase, ByRef oQuestionList As ITTQuestionList)
            oImageList = New ImageList

            Dim img As Image = My.Resources.standard_16

            oImageList.Images.Add("standards", img)
            lstvQuestions.SmallImageList = oImageList
            oImageList.ImageSize = New Size(16, 16)

            AddHandler ucStandards.SaveClicked, AddressOf TTStandard_SaveClicked
            AddHandler ucStandards.StandardAdded, AddressOf TTStandard_StandardAdded
            AddHandler ucStandards.AllStandardsRemoved, AddressOf TTStandard_AllStandardsRemoved

            mQList = oQList
            mQuestionList = oQuestionList
            mQuestionListSession = oQuestionList.BaseSession
        End Sub

#End Region

#Region " Private Methods "
#Region "Form Events "
        Private Sub frmStandards_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            Me.SuspendLayout()

            'Position and size form
            g_oSettings.LoadFormLocation(Me)

            If Not (mQuestionListSession Is Nothing) Then
                'Load any questions in the question list
                lstvQuestions.BeginUpdate()
                Dim i As Integer
                For i = 0 To mQuestionListSession.QuestionCount - 1
                    ' DE9466 Fix
                    ' Alter the text so that it is more manageable to read:
                    ' -- replace carriage returns with empty strings
                    ' -- replace newlines with spaces
                    Dim oQuestion As TTQuestion = CType(mQuestionListSession.Question(i), TTQuestion)
                    ' Carriage returns are dropped and line feeds become spaces, so a text of "A",
                    ' CR, LF, "B" shows as "A B" on one row.
                    Dim text As String = oQuestion.Text.Replace(vbCr, "").Replace(vbLf, " ")
                    ' Fix for question's without a question text -- show the empty question text
                    If text = "" Then text = oQuestion.EmptyQuestionText
                    ' The first column holds only the icon; the second numbers questions from 1,
                    ' so the question at index 2 shows as "3. " followed by its text.
                    Dim oLitem As New ListViewItem(New String() {"", i + 1 & ". " & text})
                    If oQuestion.Standards.Count > 0 Then
                        oLitem.ImageIndex = 0
                    End If
                    lstvQuestions.Items.Add(oLitem)

                Next
                lstvQuestions.EndUpdate()

            End If

            ' Editing stays disabled until a row is selected; the selection handler turns it back
            ' on.
            ucStandards.ToggleStandardEditing(False)

            Me.ResumeLayout()
        End Sub

        Private Sub lstvQuestions_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstvQuestions.Resize
            ' The question column fills whatever width the fixed image column leaves; a client
            ' width of 400 with a 24-pixel image column gives 376.
            colQuestions.Width = (lstvQuestions.ClientRectangle.Width - colImages.Width)
        End Sub

        Private Sub frmStandards_ReleaseImageList(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
            If oImageList IsNot Nothing Then
                oImageList.Dispose()
                oImageList = Nothing
            End If
        End Sub

        Private Sub lstvQuestions_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstvQuestions.SelectedIndexChanged

            ' Display the questions properties for the first selected question
            If lstvQuestions.SelectedItems.Count = 0 Then
                ' With no selection, the control is given Nothing for the question.
                ucStandards.QuestionSelected(Nothing)
            ElseIf lstvQuestions.SelectedItems.Count = 1 Then
                'One selected question
                ucStandards.QuestionSelected(CType(mQuestionListSession.Question(lstvQuestions.SelectedItems(0).Index), TTQuestion))
            Else
                ' For a multiple selection, every selected question is collected and passed as one
                ' list; this branch runs only with two or more rows selected.
                Dim ioQuestions As New List(Of TTQuestion)
                Dim i As Integer
                For i = 0 To lstvQuestions.SelectedItems.Count - 1
                    ioQuestions.Add(CType(mQuestionListSession.Question(lstvQuestions.SelectedItems(i).Index), TTQuestion))
                Next
                If ioQuestions.Count > 0 Then
                    ucStandards.MultipleQuestionsSelected(ioQuestions)
                End If
            End If

            ucStandards.ToggleStandardEditing(Not (lstvQuestions.SelectedItems.Count = 0))

        End Sub
#End Region

        ''' <summary>
        ''' Shows the question list in the editor only if it has questions, then disposes this form
        ''' before raising CloseMe.
        ''' </summary>
        Private Sub TTStandard_SaveClicked()
            If mQuestionList.QuestionCount > 0 Then
                mQList.ShowQuestionList(mQuestionList)
            End If
            Me.Dispose()
            RaiseEvent CloseMe()
        End Sub

        ''' <summary>
        ''' After a standard is added, every selected row gets the icon; the count check skips any
        ''' index past the session's questions.
        ''' </summary>
        Private Sub TTStandard_StandardAdded()
            lstvQuestions.BeginUpdate()

            Dim i As Integer
            For Each i In lstvQuestions.SelectedIndices
                If mQuestionListSession.QuestionCount > i Then
                    lstvQuestions.Items(i).ImageIndex = 0
                End If
            Next

            lstvQuestions.EndUpdate()
        End Sub

        ''' <summary>
        ''' NoStandards holds the GUIDs of questions left with no standards; a selected row loses
        ''' its icon only if its question's GUID is in it, and other rows keep their icon.
        ''' </summary>
        Private Sub TTStandard_AllStandardsRemoved(ByVal NoStandards As System.Collections.ArrayList)
            lstvQuestions.BeginUpdate()

            Dim i As Integer
            Dim oQuestion As TTQuestion
            For Each i In lstvQuestions.SelectedIndices
                If mQuestionListSession.QuestionCount > i Then
                    oQuestion = CType(mQuestionListSession.Question(i), TTQuestion)

                    If NoStandards.Contains(oQuestion.GUID) Then
                        lstvQuestions.Items(i).ImageIndex = -1
                    End If
                End If
            Next

            lstvQuestions.EndUpdate()
        End Sub

#End Region

#Region " iTTPhoenixChild interface "
        Function RequestClose() As Boolean Implements iTTPhoenixChild.RequestClose
            'Always return true as this form always allows the application to close
            Return True
        End Function

        Sub StateChange(ByVal StateChange As iTTPhoenixChild.eTTStateType) Implements iTTPhoenixChild.StateChange

        End Sub

        Sub ShowingAgain() Implements iTTPhoenixChild.ShowingAgain

        End Sub

        Sub DisplayHelp() Implements iTTPhoenixChild.DisplayHelp
            ' Opens the help topic for the set-standards form.
            TTUserControls.frmHelp.DisplayHelp(TTUserControls.frmHelp.eHelpType.SetStandardsForm)
        End Sub
#End Region


    End Class
End Namespace
