' The export data the reports build: plain data, serialized as JSON for the workbook export.
Imports Turning.TTSessionLibrary

''' <summary>
''' Public fields serialize to JSON under these exact names through Base64EncodeDataObject.
''' ExportReport then turns each top-level field into sheet rows, skipping null fields and using
''' labels for header text.
''' </summary>
Public Class TTBaseReportExportData
    Public Enum ReportType
        Summary = 0
        Detail = 1
        Extended_Summary = 2
        SessionDetail = 3
        SessionAssessment = 4
        Participant = 5
        Student_Event = 6
        Student_Group = 7
    End Enum

    ''' <summary>
    ''' Newtonsoft writes enums as their number by default, so this field appears on the sheet as,
    ''' for example, 3 for SessionDetail.
    ''' </summary>
    Public Type As ReportType
    Public reportTitle As String
    Public sessionName As String
    Public dateCreated As String
    Public emptyDataMessage As String
    Public totalParticipants As Integer
    Public activeParticipants As Integer
    Public questionCount As Integer
    Public averageScore As Double
    ''' <summary>
    ''' Maps a field or column name to its display text. Label falls back to the raw name when a key
    ''' is missing, and BuildRows never writes this field itself as rows.
    ''' </summary>
    Public labels As Dictionary(Of String, String)

    ''' <summary>The question's kind as the export names it.</summary>
    Public Shared Function getQuestionType(question As Object) As String
        ' The argument must implement ITTQuestion, or the cast throws. True/false, yes/no and
        ' Likert questions all export as "multipleChoice". Any kind not listed falls through to
        ' its enum name.
        Dim t As TTQuestionType = CType(question, ITTQuestion).TPQuestionType
        Select Case t
            Case TTQuestionType.MultipleChoice, TTQuestionType.TrueFalse, TTQuestionType.YesNo, TTQuestionType.Likert : Return "multipleChoice"
            Case TTQuestionType.MultipleResponse : Return "multipleResponse"
            Case TTQuestionType.Matching : Return "matching"
            Case TTQuestionType.PriorityRanking : Return "priorityRanking"
            Case TTQuestionType.ShortAnswer : Return "shortAnswer"
            Case TTQuestionType.Numeric : Return "numericResponse"
            Case TTQuestionType.Essay : Return "essay"
            Case TTQuestionType.M2M : Return "momentToMoment"
            Case TTQuestionType.Hotspot : Return "hotspot"
            Case Else : Return t.ToString()
        End Select
    End Function

    ''' <summary>"correct", "incorrect" or "none".</summary>
    Public Shared Function getCorrectValue(value As TTValueType) As String
        ' Every value other than Correct and Incorrect, including an unset value, maps to "none".
        Select Case value
            Case TTValueType.Correct : Return "correct"
            Case TTValueType.Incorrect : Return "incorrect"
            Case Else : Return "none"
        End Select
    End Function
End Class

''' <summary>
''' When nested in a record, CellText shows any object with a text field and at most three fields as
''' one cell: "bullet text". For example, {bullet:"A.", text:"Paris"} becomes "A. Paris".
''' </summary>
Public Class BulletedLabel
    Public bullet As String
    Public text As String
End Class

''' <summary>
''' Three fields, so CellText still shows it as "bullet text" and omits correctValue from the cell.
''' </summary>
Public Class AnswerChoiceData
    Public bullet As String
    Public text As String
    Public correctValue As String
End Class

''' <summary>
''' Has no text field, so when nested in a record CellText writes it as compact JSON, data string
''' included.
''' </summary>
Public Class ImageData
    Public name As String
    Public data As String
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Sets both fields in one step; the parameterless constructor leaves them Nothing.
    ''' </summary>
    Public Sub New(name As String, data As String)
        Me.name = name : Me.data = data
    End Sub
End Class

Public Class NumericResponseValuesData
    Public acceptableValue As Double
    Public minValue As Double
    Public maxValue As Double
End Class

''' <summary>
''' With five fields this is over CellText's three-field limit. A nested count therefore appears as
''' JSON text, not as "bullet text".
''' </summary>
Public Class ResponseCountsData
    Public bullet As String
    Public text As String
    Public count As Integer
    Public percentage As Double
    Public correctValue As String
End Class

Public Class ResultsData
    ''' <summary>
    ''' A list nested in a record is joined with "; ", one compact JSON object per response.
    ''' </summary>
    Public responses As List(Of ResponseCountsData)
    Public percentCorrect As Double
    Public keywordMatchCount As Integer
    Public acceptableValueMatchCount As Integer
    Public rangeMatchCount As Integer
    Public stats As QuestionStatisticsData
    Public difficultyAndDiscriminationStats As DifficultyAndDiscriminationStatisticsData
End Class

''' <summary>
''' Used as values of question dictionaries. BuildRows turns such a dictionary into a table with one
''' row per entry, and the dictionary key is not written. Nested objects and lists inside each entry
''' become single JSON or "; "-joined cells.
''' </summary>
Public Class QuestionData
    Public questionText As BulletedLabel
    Public questionType As String
    Public keywords As List(Of String)
    Public numericResponseValues As NumericResponseValuesData
    Public answerChoices As List(Of AnswerChoiceData)
    Public correctMatches As List(Of BulletedLabel)
    Public matches As List(Of BulletedLabel)
    Public results As ResultsData
    ''' <summary>
    ''' A dictionary of lists is neither a list nor a set of objects, so inside a record it becomes
    ''' one joined cell.
    ''' </summary>
    Public demographicResults As Dictionary(Of String, List(Of ResponseCountsData))
    Public images As List(Of ImageData)
    Public maxPoints As Double
End Class

Public Class ResponseData
    Public questionId As String
    Public responseValue As String
    ''' <summary>
    ''' A list of three-field choices, so in a cell it reads as "A Paris; B London" when each choice
    ''' has bullet and text.
    ''' </summary>
    Public multipleChoiceResponseValue As List(Of AnswerChoiceData)
    Public responseHistory As List(Of String)
    Public responseTime As String
    Public pointsReceived As Double
    Public correctValue As String
End Class

Public Class StandardsPercentageData
    Public standardId As String
    Public percentage As Double
End Class

Public Class ParticipantData
    Public deviceId As String
    Public userId As String
    Public firstName As String
    Public lastName As String
    Public email As String
    Public score As Double
    Public totalPoints As Double
    Public votingWeight As Double
    Public activeLicense As Boolean
    ''' <summary>
    ''' Nested string values have no text field, so the whole dictionary becomes one compact JSON
    ''' cell.
    ''' </summary>
    Public customFields As Dictionary(Of String, String)
    Public standardsPercentages As List(Of StandardsPercentageData)
    Public responses As List(Of ResponseData)
End Class

Public Class ParticipantFieldData
    Public key As String
    Public text As String
    Public builtIn As Boolean
End Class

Public Class StandardData
    Public text As String
    Public questionIds As List(Of String)
    Public overallPercentage As Double
End Class

Public Class QuestionStatisticsData
    Public mean As Double
    Public median As Double
    Public standardDeviation As Double
    Public variance As Double
End Class

Public Class DifficultyAndDiscriminationStatisticsData
    Public difficultyIndex As Double
    Public discriminationIndex As Double
    Public meanScoreOfCorrect As Double
    Public meanScoreOfIncorrect As Double
    Public standardDeviationOfScores As Double
End Class

Public Class ResultsByQuestionOptionsData
    ''' <summary>
    ''' Booleans become the text "True" or "False" on the sheet, not numbers.
    ''' </summary>
    Public charts As Boolean
    Public difficultyDiscrimination As Boolean
    Public screenshots As Boolean
    Public standards As Boolean
    Public statistics As Boolean
End Class

Public Class ResultsByParticipantOptionsData
    Public answerChoices As Boolean
    Public correctAnswers As Boolean
    Public responseHistory As Boolean
    Public responseTimes As Boolean
End Class

Public Class ResultsDetailOptionsData
    Public totalPoints As Boolean
    Public score As Boolean
    ''' <summary>
    ''' A string, not a flag like its neighbours, so it appears on the sheet as whatever text it
    ''' holds.
    ''' </summary>
    Public questionResults As String
    Public participantFields As List(Of ParticipantFieldData)
End Class

Public Class ComparativeResultsOptionsData
    Public charts As Boolean
    Public displayFirstQuestion As Boolean
    Public displaySecondQuestion As Boolean
End Class

Public Class DemographicComparisonOptionsData
    ''' <summary>
    ''' Serialized by number, so the sheet shows 0 for count and 1 for percent.
    ''' </summary>
    Public Enum ResponseDisplayType
        count = 0
        percent = 1
    End Enum
    Public responseDisplay As ResponseDisplayType
    Public charts As Boolean
    Public totals As Boolean
End Class

Public Class DemographicOptionData
    Public guid As String
    Public name As String
    Public responderCount As Integer
    ''' <summary>
    ''' The same type nests to any depth. Below the top level a slice list becomes one joined cell
    ''' of JSON objects.
    ''' </summary>
    Public slices As List(Of DemographicOptionData)
End Class

Public Class TeamPointsOptionsData
    Public displayQuestionSummary As Boolean
    Public displayTeamMemberSummary As Boolean
End Class

Public Class TeamMemberData
    Public name As String
    Public points As Double
    Public topScore As Boolean
End Class

Public Class TeamQuestionData
    Public questionText As String
    Public points As Double
End Class

Public Class TeamData
    Public name As String
    Public points As Double
    Public topScore As Boolean
    ''' <summary>
    ''' Lists inside each team record are joined into a single cell per team, not expanded into
    ''' rows.
    ''' </summary>
    Public teamMembers As List(Of TeamMemberData)
    Public teamQuestions As List(Of TeamQuestionData)
End Class

Public Class SessionEventData
    Public time As String
    Public text As String
End Class

Public Class TTResultsByQuestionExportData
    Inherits TTBaseReportExportData
    ''' <summary>
    ''' A single object of flags: its values are not all objects, so BuildRows writes it as one
    ''' name/value row holding its compact JSON.
    ''' </summary>
    Public options As ResultsByQuestionOptionsData
    Public questions As Dictionary(Of String, QuestionData)
    ''' <summary>
    ''' The question dictionary's rows follow its JSON order. This list of ids is written separately
    ''' as one row per id, because an array of strings has no columns.
    ''' </summary>
    Public questionsOrder As List(Of String)
    Public standards As Dictionary(Of String, StandardData)
    ''' <summary>
    ''' Like questionsOrder, a list of ids written one id per row.
    ''' </summary>
    Public standardsOrder As List(Of String)
End Class

Public Class TTResultsByParticipantExportData
    Inherits TTBaseReportExportData
    Public options As ResultsByParticipantOptionsData
    Public participants As List(Of ParticipantData)
    Public questions As Dictionary(Of String, QuestionData)
    Public standards As Dictionary(Of String, StandardData)
End Class

Public Class TTResultsDetailExportData
    Inherits TTBaseReportExportData
    Public options As ResultsDetailOptionsData
    Public participants As List(Of ParticipantData)
    Public questions As Dictionary(Of String, QuestionData)
    Public questionsOrder As List(Of String)
    ''' <summary>
    ''' Single numbers like these become name/value rows with numeric cells.
    ''' </summary>
    Public participantListAverageScore As Double
    Public participantListAverageTotalPoints As Double
    Public score As Double
    Public totalPoints As Double
End Class

Public Class TTAttendanceExportData
    Inherits TTBaseReportExportData
    Public options As ResultsDetailOptionsData
    Public participants As List(Of ParticipantData)
End Class

Public Class TTComparativeResultsExportData
    Inherits TTBaseReportExportData
    Public options As ComparativeResultsOptionsData
    Public firstQuestion As QuestionData
    Public secondQuestion As QuestionData
End Class

Public Class TTDemographicComparisonExportData
    Inherits TTBaseReportExportData
    Public options As DemographicComparisonOptionsData
    Public demographicOptions As List(Of DemographicOptionData)
    Public questions As List(Of QuestionData)
End Class

''' <summary>
''' Inherits every field of the by-question export, so its sheet contains all those tables plus the
''' demographics list as one row per name.
''' </summary>
Public Class TTResultsByDemographicExportData
    Inherits TTResultsByQuestionExportData
    Public demographics As List(Of String)
End Class

Public Class TTSessionLogExportData
    Inherits TTBaseReportExportData
    ''' <summary>
    ''' Each event has two string fields, so the log becomes a two-column table with a header of
    ''' time and text.
    ''' </summary>
    Public sessionEvents As List(Of SessionEventData)
End Class

Public Class TTTeamPointsExportData
    Inherits TTBaseReportExportData
    Public options As TeamPointsOptionsData
    Public teams As List(Of TeamData)
End Class

''' <summary>One sheet of the workbook queue.</summary>
Public Class ExcelSheetExportData
    ''' <summary>
    ''' This is the value ExportReport passes through SheetName, so unusable characters, length and
    ''' duplicates are fixed there, not here.
    ''' </summary>
    Public Property sheetName As String
    Public Property reportType As TTBaseReportExportData.ReportType
    Public Property actualReportType As Integer
    ''' <summary>
    ''' Base64 of UTF-8 JSON, as produced by Base64EncodeDataObject. ExportReport decodes it and
    ''' requires a JSON object at the top.
    ''' </summary>
    Public Property report As String
    Public Property RequiresMacros As Boolean
    Public Property Session As ITTQuestionList
    ''' <summary>
    ''' Reads and writes sheetName itself, so both names always hold the same value.
    ''' </summary>
    Public Property Name As String
        Get
            Return sheetName
        End Get
        Set(value As String)
            sheetName = value
        End Set
    End Property
End Class

Public Class ExportResponseData
    ''' <summary>
    ''' The whole workbook file as Base64, set by ExportReport only when it succeeds.
    ''' </summary>
    Public fileData As String
End Class
