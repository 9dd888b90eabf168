' Declares the state and lifetime members of a Windows Forms user control that works with
' sessions, their questions and their standards. The fields start as Nothing, zero, False or empty
' lists, so other parts of the partial class can add to the lists without first creating them. The
' constructor builds the designer-defined controls through InitializeComponent. Dispose releases
' the designer's component container before handing off to the base control.
Imports System.Collections.Generic
Imports Lorvonia.Repository.Repository
Imports Turning.TTSessionLibrary
Imports System.IO.Path
Imports TurningPoint.Enums
Imports TTUserControls
Imports System.Runtime.InteropServices
Imports Turning
Imports Turning.CPL
Imports DotNetZip = Ionic.Zip
Imports TurningPoint.Util
Imports Newtonsoft.Json
Imports Turning.VelviTra.WebServices
Imports Turning.VelviTra.WebServices.GetUserPlanFromExistingTurningAccountResult
Imports Turning.TTSessionLibrary.SessionWriterReader
Imports Turning.TTSessionLibrary.RevertScreenSession
Namespace TurningPoint
Partial Friend Class TTQuestionListWizard
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private _questionList As TTSession = Nothing
    Private _questionListDirectory As String = Nothing
    Private _questionListToCount As List(Of TTSession) = New List(Of TTSession)
    Dim _questionCount As Integer = 0
    Private _questionFiltered As List(Of TTQuestion) = New List(Of TTQuestion)
    Private _questionNumberFromCheck As List(Of String) = New List(Of String)
    Private _questionsFromFiles As List(Of TTQuestion) = New List(Of TTQuestion)
    ''' <summary>
    ''' With no As clause, this field is typed Object and holds a string. The string is
    ''' WorkingSessionPath with "imgtemp" appended directly, so any separator has to come from
    ''' WorkingSessionPath itself.
    ''' </summary>
    Private _workingQuestionListPathTempToImages = Lorvonia.Repository.Repository.WorkingSessionPath & "imgtemp"

    ''' <summary>
    ''' Each of the ten question types starts with a count of 0. KeyValuePair is an immutable
    ''' structure, so changing a count means replacing that list entry.
    ''' </summary>
    Private quantities As List(Of KeyValuePair(Of TTQuestionType, Integer)) =
        New List(Of KeyValuePair(Of TTQuestionType, Integer)) From {New KeyValuePair(Of TTQuestionType, Integer)(
                            TTQuestionType.MultipleChoice, 0),
            New KeyValuePair(Of TTQuestionType, Integer)(
                                TTQuestionType.NumericResponse, 0),
            New KeyValuePair(Of TTQuestionType, Integer)(
                                TTQuestionType.TrueFalse, 0),
            New KeyValuePair(Of TTQuestionType, Integer)(
                                TTQuestionType.Multiselect, 0),
            New KeyValuePair(Of TTQuestionType, Integer)(
                                TTQuestionType.RankOrder, 0),
            New KeyValuePair(Of TTQuestionType, Integer)(
                                TTQuestionType.Matching, 0),
            New KeyValuePair(Of TTQuestionType, Integer)(
                                TTQuestionType.Categorize, 0),
            New KeyValuePair(Of TTQuestionType, Integer)(
                                TTQuestionType.FillInTheBlank, 0),
            New KeyValuePair(Of TTQuestionType, Integer)(
                                TTQuestionType.Essay, 0),
            New KeyValuePair(Of TTQuestionType, Integer)(
                                TTQuestionType.Draw, 0)}
    ''' <summary>
    ''' Maps lowercase category keys to localized display labels, which are read once when the
    ''' control is constructed. The field is typed Object, so lookups need a cast or late binding.
    ''' ReadOnly fixes only the reference, not the entries.
    ''' </summary>
    Private ReadOnly categorydDictionary As Object = New Dictionary(Of String, String) From {
        {"difficulty", My.Resources.Localization.Difficulty},
        {"reference", My.Resources.Localization.Reference},
        {"learningobjective", My.Resources.Localization.LearningObjective},
        {"nationalstandard", My.Resources.Localization.NationalStandards},
        {"statestandard", My.Resources.Localization.StateStandards},
        {"localstandard", My.Resources.Localization.LocalStandards},
        {"topic", My.Resources.Localization.Topic},
        {"keywords", My.Resources.Localization.Keywords},
        {"miscellaneous", My.Resources.Localization.Miscellaneous},
        {"notes", My.Resources.Localization.Notes},
        {"otherstandard", My.Resources.Localization.OtherStandards}
    }
    Private listOfStandars As List(Of TTStandard) = New List(Of TTStandard)
    Private comeFromStandards As Boolean = False
    Private listOfStandarsToFilter As List(Of TTStandard) = New List(Of TTStandard)
    ''' <summary>
    ''' Both counters start at zero for each new control instance.
    ''' </summary>
    Private partialQuestions As Integer = 0
    Private totalQuestions As Integer = 0
    Dim questionListIndex As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose call, not during finalization,
            ' and only if the designer created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
