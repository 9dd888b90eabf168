' Wraps one session-library question as a bindable editor row. It turns the question's model
' values into forms the UI can show and edit, such as zero-based counts, delimited correct-answer
' text and min/max/accepted strings, and converts edits back. Setters that change the model write
' to the question's base object, call MakeDirty on the owning question list, then raise
' PropertyChanged for each dependent property name so bindings re-read. Two values are shared by
' all blades: the one expanded blade, and a common question width. Changing the question type
' builds a replacement with AddQuestionBasedonBladeType, puts it in the old question's slot in the
' session and in each version, removes the old question and rebinds oQuestion. Change events from
' the question itself are relayed as blade property names, except while AnswerCount is adding or
' removing answers.
Imports System.ComponentModel
Imports Turning.TTSessionLibrary


Namespace ValraRo
Public Class QuestionBlade
    Implements INotifyPropertyChanged

#Region "Private properties"

    ''' <summary>
    ''' Declared WithEvents so that oQuestion_PropertyChanged handles its events; when
    ''' ChangeQuestionType reassigns this field, the handler moves to the new object.
    ''' </summary>
    Private WithEvents oQuestion As ITTQuestion
    ''' <summary>
    ''' Display number used by TextWithIndex; it starts at 0 until the owner sets it.
    ''' </summary>
    Private _Index As Integer = 0
    Private _Selected As Boolean = False
    ''' <summary>
    ''' Shared across all blades, so at most one blade is expanded at a time; only the Expanded
    ''' setter changes it.
    ''' </summary>
    Private Shared oExpanded As QuestionBlade = Nothing
    ''' <summary>
    ''' Shared width set through SetQuestionWidth and read through the instance property
    ''' QuestionWidth, so every blade reports the same value.
    ''' </summary>
    Private Shared _QuestionWidth As Integer = 0
    ''' <summary>
    ''' Shown in the multiple-choice correct-answer box when no answer is correct and the box lacks
    ''' focus; SetMultiChoiceCorrectText turns this exact text back into empty input.
    ''' </summary>
    Private Const kMultiChoicePlaceholderText = "Correct Answer(s)..."
    ''' <summary>
    ''' Separators for typed correct-answer lists: space, comma and semicolon, so "A, C" and "A;C"
    ''' both give the tokens A and C.
    ''' </summary>
    Private Const kDelimiters As String = " ,;"
    ''' <summary>
    ''' Holds the last correct text computed for a multiple-choice question;
    ''' SetMultiChoiceCorrectText uses it to tell a deliberate clear from an untouched empty box.
    ''' </summary>
    Private sCurrentCorrectText As String = ""
    ''' <summary>
    ''' Set only inside the AnswerCount setter so the question's own per-answer change events are
    ''' not relayed while answers are added or removed one by one; the setter raises its own
    ''' notifications once it is done.
    ''' </summary>
    Private bIngoreQuestionPropertyChange As Boolean = False
    ''' <summary>
    ''' The CorrectText getter substitutes the placeholder only while this is False.
    ''' </summary>
    Private _HasCorrectFocus As Boolean = False
    ''' <summary>
    ''' Colour name bound by the UI; only SetCorrectTextBlack and SetCorrectTextGray change it.
    ''' </summary>
    Private sCorrectTextColor As String = "Gray"

#End Region

#Region "Events"

    Public Event PropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs) Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Shared event raised by whichever blade becomes selected; it is not raised when a blade is
    ''' deselected.
    ''' </summary>
    Public Shared Event SelectedChanged(ByVal oBlade As QuestionBlade)

#End Region

#Region "Public properties"

    ''' <summary>
    ''' Changing focus raises CorrectText rather than HasCorrectFocus, so the box re-reads its text;
    ''' for example, with no correct answers, gaining focus turns the shown placeholder into "" for
    ''' typing.
    ''' </summary>
    Friend Property HasCorrectFocus() As Boolean
        Get
            Return _HasCorrectFocus
        End Get
        Set(ByVal bValue As Boolean)
            If _HasCorrectFocus <> bValue Then
                _HasCorrectFocus = bValue
                NotifyPropertyChanged("CorrectText")
            End If
        End Set
    End Property

    Public ReadOnly Property QuestionWidth() As Integer
        Get
            Return _QuestionWidth
        End Get
    End Property

    ''' <summary>
    ''' Shared setter; one call changes the width that all existing and future blades report.
    ''' </summary>
    Public Shared Sub SetQuestionWidth(ByVal iValue As Integer)
        _QuestionWidth = iValue
    End Sub

    Public ReadOnly Property IsVersion() As Boolean
        Get
            Return oQuestion.IsVersion
        End Get
    End Property

    ''' <summary>
    ''' Returns the single expanded blade, or Nothing when every blade is collapsed.
    ''' </summary>
    Public Shared ReadOnly Property ExpandedBlade() As QuestionBlade
        Get
            Return oExpanded
        End Get
    End Property

    ''' <summary>
    ''' Short-answer questions only; other types read as "" and ignore writes. The getter copies
    ''' each keyword into an array and joins them, so keywords cat and dog give "cat; dog", and zero
    ''' keywords give "".
    ''' </summary>
    Public Property Keywords() As String
        Get
            If oQuestion.Base.BaseQuestionType = eQuestionType.Short_Answer_Question Then
                Dim i As Integer
                Dim oSAQ As ShortAnswerQuestion = oQuestion.Base
                Dim oKeywords(oSAQ.KeywordCount - 1) As String
                For i = 0 To oSAQ.KeywordCount - 1
                    oKeywords(i) = oSAQ.Keywords(i)
                Next
                Return Join(oKeywords, "; ")
            End If
            Return ""
        End Get
        Set(ByVal value As String)
            If oQuestion.Base.BaseQuestionType = eQuestionType.Short_Answer_Question Then
                Dim oSAQ As ShortAnswerQuestion = oQuestion.Base
                ' The keyword value type is set to Correct only when the first keywords arrive on
                ' a question that had none; later edits leave it as it is.
                If (oSAQ.KeywordCount = 0) And (value <> "") Then
                    oSAQ.ScoringInfo.KeywordValueType = eValueType.Correct
                End If
                ' Split on semicolons alone; the spaces that the getter puts after each separator
                ' are not trimmed here before storing.
                oSAQ.SetKeywords(Split(value, ";"))
                oSAQ.QuestionListParent.MakeDirty()
                NotifyPropertyChanged("Keywords")
            End If
        End Set
    End Property

    Public Property Index() As Integer
        Get
            Return _Index
        End Get
        Set(ByVal value As Integer)
            If value <> _Index Then
                _Index = value
                NotifyPropertyChanged("Index")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A true/false question is a multiple-choice question whose answer 0 is True and answer 1 is
    ''' False, as AddQuestionBasedonBladeType creates it; this reads whether answer 0 is marked
    ''' Correct.
    ''' </summary>
    Public Property IsTrue() As Boolean
        Get
            If oQuestion.Base.BaseQuestionType <> eQuestionType.Multiple_Choice_Question Then
                Return False
            Else
                Dim oMCQ As ITTMultiChoiceQuestion = oQuestion
                Return (oMCQ.Answers(0).ValueType = eValueType.Correct)
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Writing False is ignored: IsTrue, IsFalse and IsNeither act as one three-way choice,
            ' so a choice is made by setting one of them True. All three names are raised because
            ' each getter depends on both answers.
            If value Then
                Dim oMCQ As ITTMultiChoiceQuestion = oQuestion
                oMCQ.Answers(0).ValueType = eValueType.Correct
                oMCQ.Answers(1).ValueType = eValueType.Incorrect
                oMCQ.Base.QuestionListParent.MakeDirty()
                NotifyPropertyChanged("IsTrue")
                NotifyPropertyChanged("IsFalse")
                NotifyPropertyChanged("IsNeither")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mirror of IsTrue for answer 1.
    ''' </summary>
    Public Property IsFalse() As Boolean
        Get
            If oQuestion.Base.BaseQuestionType <> eQuestionType.Multiple_Choice_Question Then
                Return False
            Else
                Dim oMCQ As ITTMultiChoiceQuestion = oQuestion
                Return (oMCQ.Answers(1).ValueType = eValueType.Correct)
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
                Dim oMCQ As ITTMultiChoiceQuestion = oQuestion
                oMCQ.Answers(1).ValueType = eValueType.Correct
                oMCQ.Answers(0).ValueType = eValueType.Incorrect
                oMCQ.Base.QuestionListParent.MakeDirty()
                NotifyPropertyChanged("IsTrue")
                NotifyPropertyChanged("IsFalse")
                NotifyPropertyChanged("IsNeither")
            End If
        End Set
    End Property

    ''' <summary>
    ''' True when neither answer is Correct; setting it True marks both answers None rather than
    ''' Incorrect.
    ''' </summary>
    Public Property IsNeither() As Boolean
        Get
            If oQuestion.Base.BaseQuestionType <> eQuestionType.Multiple_Choice_Question Then
                Return False
            Else
                Dim oMCQ As ITTMultiChoiceQuestion = oQuestion
                Return Not (oMCQ.Answers(1).ValueType = eValueType.Correct Or oMCQ.Answers(0).ValueType = eValueType.Correct)
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
                Dim oMCQ As ITTMultiChoiceQuestion = oQuestion
                oMCQ.Answers(1).ValueType = eValueType.None
                oMCQ.Answers(0).ValueType = eValueType.None
                oMCQ.Base.QuestionListParent.MakeDirty()
                NotifyPropertyChanged("IsTrue")
                NotifyPropertyChanged("IsFalse")
                NotifyPropertyChanged("IsNeither")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A question counts as grouped when its base has any Group object assigned.
    ''' </summary>
    Public ReadOnly Property IsGrouped() As Boolean
        Get
            Return oQuestion.Base.Group IsNot Nothing
        End Get
    End Property

    Public ReadOnly Property HasStandards() As Boolean
        Get
            Return (oQuestion.Base.Standards.Count > 0)
        End Get
    End Property


    ''' <summary>
    ''' Returns the current wrapper, which ChangeQuestionType replaces, so callers should not keep
    ''' an old reference across a type change.
    ''' </summary>
    Public ReadOnly Property Question() As ITTQuestion
        Get
            Return oQuestion
        End Get
    End Property

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Only stores the question; the blade starts unselected, not expanded and with index 0.
    ''' </summary>
    Public Sub New(ByVal Question As ITTQuestion)
        oQuestion = Question
    End Sub

#End Region

#Region "Public methods"

    Private Sub NotifyPropertyChanged(ByVal info As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(info))
    End Sub

    Public ReadOnly Property AllowTypeChange() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' The UI counts from zero, so the getter subtracts 1 and the setter adds 1; for example, UI
    ''' value 2 is stored as a response limit of 3. Questions that are not multiple-choice read as
    ''' 0.
    ''' </summary>
    Public Property ResponseLimit() As Integer
        Get
            If oQuestion.Base.BaseQuestionType <> eQuestionType.Multiple_Choice_Question Then
                Return 0
            Else
                Dim oMCQ As MultiChoiceQuestion = oQuestion.Base
                Return (oMCQ.ResponseLimit - 1)
            End If
        End Get
        Set(ByVal value As Integer)
            Dim oMCQ As MultiChoiceQuestion = oQuestion.Base
            value = value + 1   'since the bullet displayed in the UI is one less then it should be (starts with zero)
            ' Writes, marks dirty and notifies only when the stored limit actually changes.
            If value <> oMCQ.ResponseLimit Then
                oMCQ.ResponseLimit = value
                oMCQ.QuestionListParent.MakeDirty()
                NotifyPropertyChanged("ResponseLimit")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Checks TPQuestionType instead of BaseQuestionType and uses an offset of 2: the getter
    ''' returns MatchCount-2, and the setter writes value+2 into ResponseLimit. For example, UI
    ''' value 1 stores a limit of 3. The question's resulting ResponseLimit event is relayed by
    ''' oQuestion_PropertyChanged as MatchCount and CorrectText.
    ''' </summary>
    Public Property MatchCount() As Integer
        Get
            If oQuestion.Base.TPQuestionType <> eQuestionType.Matching_Question Then
                Return 0
            Else
                Dim oMATQ As MatchingQuestion = oQuestion.Base
                Return (oMATQ.MatchCount - 2)
            End If

        End Get
        Set(ByVal value As Integer)
            value = value + 2
            Dim oMATQ As MatchingQuestion = oQuestion.Base
            oMATQ.ResponseLimit = value
            oMATQ.QuestionListParent.MakeDirty()
            NotifyPropertyChanged("MatchCount")
        End Set
    End Property

    ''' <summary>
    ''' Unlike ResponseLimit, this returns the stored limit with no offset.
    ''' </summary>
    Public Property ResponseCount() As Integer
        Get
            If oQuestion.Base.BaseQuestionType <> eQuestionType.Multiple_Choice_Question Then
                Return 0
            Else
                Dim oMCQ As ITTMultiChoiceQuestion = oQuestion
                Return oMCQ.MCBase.ResponseLimit
            End If
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    ''' <summary>
    ''' Zero-based like ResponseLimit: the getter returns AnswerCount-1, and the setter aims for
    ''' value+1 answers.
    ''' </summary>
    Public Property AnswerCount() As Integer
        Get
            If oQuestion.Base.BaseQuestionType <> eQuestionType.Multiple_Choice_Question Then
                Return 0
            Else
                Dim oMCQ As ITTMultiChoiceQuestion = oQuestion
                Return oMCQ.AnswerCount - 1
            End If
        End Get
        Set(ByVal value As Integer)
            ' Suppresses the relay of the question's own events until the last line of this
            ' setter.
            bIngoreQuestionPropertyChange = True
            value = value + 1
            Dim oMCQ As ITTMultiChoiceQuestion = oQuestion
            If oMCQ.AnswerCount < value Then
                Dim oMQ As MultiChoiceQuestion = oQuestion.Base
                ' Adds placeholder answers until the target count is reached; they are Incorrect
                ' on graded questions and None otherwise. For example, 4 answers and UI value 5
                ' add two answers.
                While oMQ.AnswerCount < value
                    If oMQ.IsGraded Then
                        oMQ.AddAnswer("Enter answer text...", eValueType.Incorrect)
                    Else
                        oMQ.AddAnswer("Enter answer text...", eValueType.None)
                    End If
                End While

                oMQ.QuestionListParent.MakeDirty()
                NotifyPropertyChanged("AnswerCount")
                NotifyPropertyChanged("CorrectText")
                NotifyPropertyChanged("CorrectTextColor")
            ElseIf oMCQ.AnswerCount > value Then

                Dim oMQ As MultiChoiceQuestion = oQuestion.Base
                ' Records whether any answer was correct before trimming, so the check after the
                ' loop can tell whether removal deleted the last correct one.
                Dim bHasCorrectAnswer As Boolean = oMQ.HasCorrectAnswer(-1)
                ' Removes the answer at index value until the count drops to value; for example, 5
                ' answers and UI value 2 remove index 3 twice, leaving answers 0 to 2.
                While oMQ.AnswerCount > value
                    oMQ.RemoveAnswer(value)
                End While
                ' When trimming removed every correct answer, the remaining answers are reset to
                ' None instead of being left as Incorrect only.
                If bHasCorrectAnswer And Not oMQ.HasCorrectAnswer(-1) Then
                    For i As Integer = 0 To oMQ.AnswerCount - 1
                        oMQ.Answers(i).ValueType = eValueType.None
                    Next
                End If
                oMQ.QuestionListParent.MakeDirty()
                NotifyPropertyChanged("AnswerCount")
                NotifyPropertyChanged("CorrectText")
                NotifyPropertyChanged("CorrectTextColor")
            End If
            bIngoreQuestionPropertyChange = False
        End Set
    End Property

    ''' <summary>
    ''' For example, Index 3 and text "What is 2+2?" give "3. What is 2+2?".
    ''' </summary>
    Public ReadOnly Property TextWithIndex() As String
        Get
            Return Index & ". " & Text
        End Get
    End Property

    ''' <summary>
    ''' Empty text shows a placeholder. CR and LF each become a space before trimming, so "Line1" CR
    ''' LF "Line2" displays as "Line1  Line2" with two spaces.
    ''' </summary>
    Public ReadOnly Property Text() As String
        Get
            If oQuestion.Text = "" Then Return "Enter question text..."
            Dim sText As String = Replace(oQuestion.Text, vbCr, " ")
            sText = Replace(sText, vbLf, " ")
            Return Trim(sText)
        End Get
    End Property

    ''' <summary>
    ''' A numeric-response question has two independent switches, range or not and accepted value or
    ''' keywords, giving AccValue, Keywords, RangeAccValue and RangeKeywords. Min and max are shown
    ''' only for the two Range types.
    ''' </summary>
    Public Property MaxValue() As String
        Get
            If oQuestion.Base.BaseQuestionType = eQuestionType.Numeric_Response_Question Then
                Dim oNRQ As NumericResponseQuestion = oQuestion.Base
                If (oNRQ.NumericValueType = NumericResponseValueType.RangeKeywords) Or (oNRQ.NumericValueType = NumericResponseValueType.RangeAccValue) Then
                    Return oNRQ.MaximumValue
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            'Find out what kind of numeric resonse question it is - Keywords, Numeric, Range
            'Change the NumericResponseValueType accordingly before setting the values
            Dim oNRQ As NumericResponseQuestion = oQuestion.Base

            ' Empty text drops the range but keeps the accepted-value or keyword side:
            ' RangeAccValue becomes AccValue, and RangeKeywords becomes Keywords.
            If value = "" Then
                If oNRQ.NumericValueType = NumericResponseValueType.RangeAccValue Then
                    oNRQ.NumericValueType = NumericResponseValueType.AccValue
                ElseIf oNRQ.NumericValueType = NumericResponseValueType.RangeKeywords Then
                    oNRQ.NumericValueType = NumericResponseValueType.Keywords
                End If
            ElseIf IsNumeric(value) = True Then
                Try
                    ' From AccValue the new range spans the accepted value up to the typed
                    ' maximum; for example, accepted 5 and max "8" give RangeAccValue with the
                    ' range 5 to 8.
                    If oNRQ.NumericValueType = NumericResponseValueType.AccValue Then
                        oNRQ.NumericValueType = NumericResponseValueType.RangeAccValue
                        oNRQ.MaximumValue = CDbl(value)
                        oNRQ.MinimumValue = oNRQ.AcceptableValue
                    ElseIf oNRQ.NumericValueType = NumericResponseValueType.Keywords Then
                        oNRQ.NumericValueType = NumericResponseValueType.RangeKeywords
                        oNRQ.ScoringInfo.KeywordValueType = eValueType.Correct
                        oNRQ.MinimumValue = CDbl(value)
                        oNRQ.MaximumValue = CDbl(value)
                    End If
                    ' Runs for every type, so in a type that is already a range, only the maximum
                    ' changes.
                    oNRQ.MaximumValue = CDbl(value)
                Catch ex As Exception

                End Try
            End If
            ' Runs even for non-numeric input, which changes nothing; notifying still makes the
            ' bindings re-read the stored values and show them again.
            oNRQ.QuestionListParent.MakeDirty()
            NotifyPropertyChanged("AccValue")
            NotifyPropertyChanged("MaxValue")
            NotifyPropertyChanged("MinValue")

        End Set
    End Property

    ''' <summary>
    ''' Counterpart of MaxValue; from AccValue the range becomes the typed minimum up to the
    ''' accepted value, so accepted 5 and min "2" give the range 2 to 5.
    ''' </summary>
    Public Property MinValue() As String
        Get
            If oQuestion.Base.BaseQuestionType = eQuestionType.Numeric_Response_Question Then
                Dim oNRQ As NumericResponseQuestion = oQuestion.Base
                If (oNRQ.NumericValueType = NumericResponseValueType.RangeKeywords) Or (oNRQ.NumericValueType = NumericResponseValueType.RangeAccValue) Then
                    Return oNRQ.MinimumValue
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            'Same logic as above in the Max Value Set method
            Dim oNRQ As NumericResponseQuestion = oQuestion.Base

            If value = "" Then
                If oNRQ.NumericValueType = NumericResponseValueType.RangeAccValue Then
                    oNRQ.NumericValueType = NumericResponseValueType.AccValue
                ElseIf oNRQ.NumericValueType = NumericResponseValueType.RangeKeywords Then
                    oNRQ.NumericValueType = NumericResponseValueType.Keywords
                End If
            ElseIf IsNumeric(value) = True Then
                Try
                    If oNRQ.NumericValueType = NumericResponseValueType.AccValue Then
                        oNRQ.NumericValueType = NumericResponseValueType.RangeAccValue
                        oNRQ.MinimumValue = CDbl(value)
                        oNRQ.MaximumValue = oNRQ.AcceptableValue
                    ElseIf oNRQ.NumericValueType = NumericResponseValueType.Keywords Then
                        oNRQ.MinimumValue = CDbl(value)
                        oNRQ.MaximumValue = CDbl(value)
                        oNRQ.NumericValueType = NumericResponseValueType.RangeKeywords
                        oNRQ.ScoringInfo.KeywordValueType = eValueType.Correct
                    End If
                    oNRQ.MinimumValue = CDbl(value)
                Catch ex As Exception

                End Try
            End If
            oNRQ.QuestionListParent.MakeDirty()
            NotifyPropertyChanged("AccValue")
            NotifyPropertyChanged("MaxValue")
            NotifyPropertyChanged("MinValue")
        End Set
    End Property

    ''' <summary>
    ''' Shown only for AccValue and RangeAccValue, the types that carry an accepted value.
    ''' </summary>
    Public Property AccValue() As String
        Get
            If oQuestion.Base.BaseQuestionType = eQuestionType.Numeric_Response_Question Then
                Dim oNRQ As NumericResponseQuestion = oQuestion.Base
                If (oNRQ.NumericValueType = NumericResponseValueType.RangeAccValue) Or (oNRQ.NumericValueType = NumericResponseValueType.AccValue) Then
                    Return oNRQ.AcceptableValue
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            'Change the questions numericvaluetype accordingly - Range Keywords, Keywords etc
            Dim oNRQ As NumericResponseQuestion = oQuestion.Base
            ' Clearing the accepted value keeps any range: RangeAccValue becomes RangeKeywords,
            ' and AccValue becomes Keywords.
            If value = "" Then
                If oNRQ.NumericValueType = NumericResponseValueType.RangeAccValue Then
                    oNRQ.NumericValueType = NumericResponseValueType.RangeKeywords
                ElseIf oNRQ.NumericValueType = NumericResponseValueType.AccValue Then
                    oNRQ.NumericValueType = NumericResponseValueType.Keywords
                End If
            ElseIf IsNumeric(value) = True Then
                Try
                    ' A number switches keyword types to their accepted-value form, and only the
                    ' plain Keywords case also sets keyword scoring to Correct; the value is then
                    ' stored for every type.
                    If oNRQ.NumericValueType = NumericResponseValueType.RangeKeywords Then
                        oNRQ.NumericValueType = NumericResponseValueType.RangeAccValue
                    ElseIf oNRQ.NumericValueType = NumericResponseValueType.Keywords Then
                        oNRQ.NumericValueType = NumericResponseValueType.AccValue
                        oNRQ.ScoringInfo.KeywordValueType = eValueType.Correct
                    End If
                    oNRQ.AcceptableValue = CDbl(value)
                Catch ex As Exception

                End Try
            End If

            oNRQ.QuestionListParent.MakeDirty()
            NotifyPropertyChanged("AccValue")
            NotifyPropertyChanged("MaxValue")
            NotifyPropertyChanged("MinValue")

        End Set
    End Property

    ''' <summary>
    ''' Joins the bullet labels of the correct answers in answer order; for example, with uppercase
    ''' letter bullets and answers 1 and 3 correct, it gives "B; D". It also refreshes the
    ''' sCurrentCorrectText cache.
    ''' </summary>
    Private Function GetMultiChoiceCorrectText() As String
        Dim sText As String = ""
        Dim oMCQ As ITTMultiChoiceQuestion = oQuestion
        Dim oMQ As MultiChoiceQuestion = oQuestion.Base

        For n As Integer = 0 To oMCQ.AnswerCount - 1
            If oMCQ.Answers(n).IsCorrect Then
                If sText <> "" Then sText += "; "
                sText += oMQ.GetBullet(n)
            End If
        Next
        sCurrentCorrectText = sText
        Return sText
    End Function

#Region "MultiChoiceQuestion Bubble values functions"

    'The below function will handle the parsing of the value passed in from the CF control
    'The value that gets passed in is a string of "1" and "0" values, with each corresponding to the 
    'asnswer bullet IDictionary of 0 - 9. "1" indicates that the bullet is correct, "0" indicates it is incorrect
    'We also need to check for the old style value, where only the letters 'A', 'B', 'C' etc was passed into the function
    Private Sub SetMultiChoiceCorrectText(ByVal sValue As String)

        ' This method parses typed multiple-choice correct answers and rewrites the value type of
        ' each answer.
        Dim sCorrectAnswers As String = ""

        'Make a reference to the question type
        Dim oMQ As MultiChoiceQuestion
        Dim oMCQ As ITTMultiChoiceQuestion
        Dim i As Integer
        'String parsing related variables
        Dim sDelimiters() As Char
        Dim sParseArray() As String
        Dim iMatchIndex As Integer = -1

        Const kDelimiters As String = " ,;"
        oMCQ = oQuestion
        oMQ = oQuestion.Base

        sValue = Trim(sValue)
        ' The placeholder counts as empty input, so reading it back from an unfocused box does not
        ' mark anything.
        If sValue = kMultiChoicePlaceholderText Then
            sValue = ""
        End If

        'Need to builda string list so we can parse the numerical positions microsoft bullets to their numeric equivalent
        For i = 0 To sValue.Length() - 1
            ' Every character becomes its own token, except a "1" directly followed by "0", which
            ' is dropped so that only the "0" remains. For example, "1034" becomes the tokens 0, 3
            ' and 4; "12" becomes 1 and 2; "A,C" becomes A, the comma, and C.
            If sValue(i) = "1" Then
                If i < sValue.Length - 1 Then
                    If Not sValue(i + 1) = "0" Then
                        sCorrectAnswers += sValue(i) & " "
                    End If
                Else
                    sCorrectAnswers += sValue(i) & " "
                End If
            Else
                sCorrectAnswers += sValue(i) & " "
            End If
        Next

        sDelimiters = kDelimiters.ToCharArray()
        ' Splitting on the delimiters with RemoveEmptyEntries discards separator tokens and the
        ' spaces added above, so "A , C " leaves A and C.
        sParseArray = sCorrectAnswers.Split(sDelimiters, StringSplitOptions.RemoveEmptyEntries)
        sCorrectAnswers = ""

        ' Filters the tokens to those that name an existing answer, and maps "0" to "10" for
        ' one-based numbered bullets, which restores the tenth answer that the loop above
        ' shortened to "0".
        If sParseArray.Length > 0 Then
            UpdateCorrectAnswers(sParseArray, oMQ.BulletStyle, oMCQ.AnswerCount)
        End If

        For i = 0 To oMCQ.AnswerCount - 1
            ' No valid tokens and a non-empty previous value means the user cleared the box, so
            ' every answer becomes None. With no tokens and an empty previous value, nothing
            ' changes. Typing only "Z" over "B" therefore clears all answers.
            If sParseArray.Length = 0 And sCurrentCorrectText <> "" Then 'adding this line means it is being deliberately cleared and not just getting the Multichoice placeholdertext
                oMCQ.Answers(i).ValueType = eValueType.None
            ElseIf sParseArray.Length > 0 Then
                'no need to reparse the correct answer value if the user just clicked inside the textbox without changing the value.
                If Array.IndexOf(sParseArray, oMQ.GetBullet(i)) > -1 Then
                    oMCQ.Answers(i).ValueType = eValueType.Correct
                Else
                    oMCQ.Answers(i).ValueType = eValueType.Incorrect
                End If
            End If

        Next


        ' Re-reads the getter, so the cache holds the placeholder when nothing is correct and the
        ' box is unfocused; a later empty entry then counts as a deliberate clear.
        sCurrentCorrectText = CorrectText

    End Sub
#End Region

    ''' <summary>
    ''' Same joining as the Keywords getter; a question with no keywords gives "".
    ''' </summary>
    Public Function GetShortAnswerCorrectText() As String
        Dim sText As String = ""
        Dim oSAQ As ShortAnswerQuestion = oQuestion.Base
        For i As Integer = 0 To oSAQ.KeywordCount - 1
            If i <> 0 Then sText += "; "
            sText += oSAQ.Keywords(i)
        Next
        Return sText
    End Function

    ''' <summary>
    ''' For each match, finds the answer object it points to, compared by reference, and writes that
    ''' answer's bullet. A match whose answer is not found gets answer 0's bullet, so matches linked
    ''' to answers 2, 0 and a missing one give "C; A; A" with letter bullets.
    ''' </summary>
    Public Function GetMatchingCorrectText() As String
        Dim sText As String = ""
        Dim oMCQ As ITTMultiChoiceQuestion = oQuestion
        Dim oMATQ As MatchingQuestion = oQuestion.Base

        For i As Integer = 0 To oMATQ.MatchCount - 1
            If sText <> "" Then sText += "; "

            For j As Integer = 0 To oMCQ.AnswerCount() - 1
                If oMCQ.Answers(j) Is oMATQ.Match(i).Answer Then
                    sText += oMATQ.GetBullet(j)
                    Exit For
                End If
                If j = oMCQ.AnswerCount - 1 Then
                    sText += oMATQ.GetBullet(0)
                End If
            Next

        Next
        Return sText
    End Function

    ''' <summary>
    ''' Tokens are assigned to matches by position after invalid ones are filtered out, so later
    ''' tokens move left. For example, "B Z C" with three matches links match 0 to B, match 1 to C
    ''' and match 2 to answer 0. Each match keeps its text and HTML.
    ''' </summary>
    Public Sub SetMatchingCorrectText(ByVal sValue As String)

        Dim sDelimiters() As Char
        Dim sParseArray() As String

        Dim oMCQ As ITTMultiChoiceQuestion = oQuestion
        Dim oMATQ As MatchingQuestion = oQuestion.Base

        sValue = Trim(sValue)
        sDelimiters = kDelimiters.ToCharArray()
        sParseArray = sValue.Split(sDelimiters, StringSplitOptions.RemoveEmptyEntries)

        If sParseArray.Length > 0 Then
            UpdateCorrectAnswers(sParseArray, oMATQ.BulletStyle, oMCQ.AnswerCount)
        End If

        Dim matchIndex As Integer
        For i As Integer = 0 To oMATQ.MatchCount - 1
            matchIndex = -1
            Dim oAnswer As TTAnswer = Nothing

            If sParseArray.Length > i Then
                matchIndex = GetAnswerIndex(sParseArray(i), oMATQ.BulletStyle)
            End If
            ' A missing or out-of-range token links the match to answer 0, so every match always
            ' points to some answer.
            If matchIndex > -1 And matchIndex < oMCQ.AnswerCount Then
                oAnswer = oMCQ.Answers(matchIndex)
            Else
                oAnswer = oMCQ.Answers(0)
            End If
            oMATQ.SetMatch(i, oMATQ.Match(i).Text, oMATQ.Match(i).HTML, oAnswer)

        Next

    End Sub


    ''' <summary>
    ''' ByRef: the caller's array is replaced by the filtered one, which keeps only tokens that map
    ''' to an index in 0 to answerCount-1; duplicates are kept.
    ''' </summary>
    Private Sub UpdateCorrectAnswers(ByRef correctAnswers As String(), ByVal bulletStyle As eBulletStyle, ByVal answerCount As Integer)
        Dim correctAnswerList As New ArrayList

        For index As Integer = 0 To correctAnswers.Length() - 1
            Dim currentValue As String = correctAnswers(index)
            ' Lets the tenth answer be typed either way: "0" becomes "10" for one-based numbers,
            ' and "10" becomes "0" for zero-based numbers. For example, with one-based numbers and
            ' 4 answers, the tokens 2, 0 and 7 filter down to just 2.
            If (currentValue = "0") And (bulletStyle = eBulletStyle.AsciiNBullets) Then
                currentValue = "10"
            ElseIf (currentValue = "10") And (bulletStyle = eBulletStyle.AsciiN) Then
                currentValue = "0"
            End If

            Dim matchIndex As Integer = GetAnswerIndex(currentValue, bulletStyle)

            If matchIndex <> -1 AndAlso matchIndex < answerCount Then
                correctAnswerList.Add(currentValue)
            End If
        Next index

        correctAnswers = DirectCast(correctAnswerList.ToArray(GetType(String)), String())
    End Sub

    ''' <summary>
    ''' Returns a zero-based answer index, or -1 when the token fits neither the numbering nor
    ''' letters A to J.
    ''' </summary>
    Private Function GetAnswerIndex(ByVal matchIndex As String, ByVal bulletStyle As eBulletStyle) As Integer
        'Match index could be the value of the correct anwer. it may need to be converted/parsed to be interarriccible to  an actual value in the answer collection

        'Adding this so that when you switch from MC to SA and if no correct keywords were sent from the client, then the below code will parse as below and return -1 which doesn't make sense
        'because when you switch from SA to MC you automatically get an empty default correct answer placeholder as part of the correct answer ie. "Correct Answers(s)..."
        If matchIndex = "" Then
            Return -1
        End If
        matchIndex = matchIndex.ToUpper()
        Dim matchResult As Integer = -1

        Select Case bulletStyle
            ' Zero-based numbers: "3" gives index 3.
            Case eBulletStyle.AsciiN
                ' CInt rounds numeric text, so "1.6" gives 2, and non-numeric text gives -1.
                If IsNumeric(matchIndex) Then matchResult = CInt(matchIndex)
            ' One-based numbers: "3" gives index 2, and "10" gives 9.
            Case eBulletStyle.AsciiNBullets
                If IsNumeric(matchIndex) Then matchResult = CInt(matchIndex) - 1
            ' Letters were upper-cased above, so "c" and "C" both give 2; letters after J give -1.
            Case eBulletStyle.AsciiAUpper, eBulletStyle.AsciiALower
                Select Case matchIndex
                    Case "A"
                        matchResult = 0
                    Case "B"
                        matchResult = 1
                    Case "C"
                        matchResult = 2
                    Case "D"
                        matchResult = 3
                    Case "E"
                        matchResult = 4
                    Case "F"
                        matchResult = 5
                    Case "G"
                        matchResult = 6
                    Case "H"
                        matchResult = 7
                    Case "I"
                        matchResult = 8
                    Case "J"
                        matchResult = 9
                End Select
        End Select

        Return matchResult
    End Function

    Public Property CorrectText() As String
        'Get -Parse the currenly selected question for the correct answers and assign the string to the correcttext property. Note the separator - for now a comma or semi com-
        'Set - Parse the assigned string for answers and check the corresponding answers in the question.
        Get

            ' Uses the question's own TPQuestionType rather than its base. Reading is not
            ' side-effect free for multiple-choice questions: it refreshes sCurrentCorrectText and
            ' may switch the text colour, which raises CorrectTextColor.
            Select Case oQuestion.TPQuestionType
                Case eQuestionType.Multiple_Choice_Question, eQuestionType.True_False
                    Dim sValue As String = GetMultiChoiceCorrectText()

                    'TT-24232: Accessibility: "Correct Answer(s)..." placeholder text not read out by JAWS
                    'Showing the multichoice placeholder text only while the correct text box does not have the focus
                    If sValue = "" AndAlso HasCorrectFocus = False Then

                        'If there are no correct answers, then populate the correct text TB with the placeholder text
                        sValue = kMultiChoicePlaceholderText
                        'This property will simply return the text value and not refresh to NotifyPropertyChanged. Refreshing the property constantly will lead to an infinite loop
                        'Let's now set the correct text color to gray
                        SetCorrectTextGray()
                    Else
                        'If correct text is not empty then set the font to be black
                        SetCorrectTextBlack()
                    End If
                    ' Returns either the joined bullets or the placeholder.
                    Return sValue
                Case eQuestionType.Short_Answer_Question
                    Return GetShortAnswerCorrectText()
                Case eQuestionType.Matching_Question
                    Return GetMatchingCorrectText()
                Case Else
                    Return ""
            End Select
        End Get

        Set(ByVal value As String)

            ' Other question types accept the value without changes, dirty marking or
            ' notification.
            Select Case oQuestion.TPQuestionType
                Case eQuestionType.Multiple_Choice_Question, eQuestionType.True_False
                    SetMultiChoiceCorrectText(value)
                    oQuestion.Base.QuestionListParent.MakeDirty()
                    NotifyPropertyChanged("CorrectText")
                    NotifyPropertyChanged("CorrectTextColor")
                Case eQuestionType.Short_Answer_Question
                    Dim oSAQ As ShortAnswerQuestion = oQuestion.Base
                    ' Unlike the Keywords setter, this path stores the keywords without touching
                    ' the keyword value type.
                    oSAQ.SetKeywords(Split(value, ";"))
                    oQuestion.Base.QuestionListParent.MakeDirty()
                    NotifyPropertyChanged("CorrectText")
                Case eQuestionType.Matching_Question
                    SetMatchingCorrectText(value)
                    oQuestion.Base.QuestionListParent.MakeDirty()
                    NotifyPropertyChanged("CorrectText")
            End Select

        End Set

    End Property

    ''' <summary>
    ''' Only multiple-choice and true/false questions vary their colour, because only they show a
    ''' placeholder; other types always return "Black".
    ''' </summary>
    Public ReadOnly Property CorrectTextColor() As String
        Get
            If oQuestion.TPQuestionType = eQuestionType.Multiple_Choice_Question OrElse oQuestion.TPQuestionType = eQuestionType.True_False Then
                Return sCorrectTextColor
            Else
                Return "Black"
            End If
        End Get
    End Property

    Public Sub SetCorrectTextBlack()
        ' Notifies only on an actual change, which matters because the CorrectText getter calls
        ' these colour setters on every read.
        If sCorrectTextColor <> "Black" Then
            sCorrectTextColor = "Black"
            NotifyPropertyChanged("CorrectTextColor")
        End If
    End Sub

    Public Sub SetCorrectTextGray()
        If sCorrectTextColor <> "Gray" Then
            sCorrectTextColor = "Gray"
            NotifyPropertyChanged("CorrectTextColor")
        End If
    End Sub

    ''' <summary>
    ''' Selecting this blade collapses any other expanded blade. SelectedChanged is raised only when
    ''' the blade becomes selected, while PropertyChanged is raised for both directions.
    ''' </summary>
    Public Property Selected() As Boolean
        Get
            Return _Selected
        End Get
        Set(ByVal value As Boolean)
            If value <> _Selected Then
                ' The expanded blade is left open when it is the one being selected.
                If value AndAlso oExpanded IsNot Nothing AndAlso Not Me Is oExpanded Then
                    oExpanded.Expanded = False
                End If
                _Selected = value
                If _Selected Then
                    RaiseEvent SelectedChanged(Me)
                End If
                NotifyPropertyChanged("Selected")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Derived entirely from the shared oExpanded, so only one blade can read True at a time.
    ''' </summary>
    Public Property Expanded() As Boolean
        Get
            If oExpanded Is Me Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal value As Boolean)
            ' Collapsing a blade that is not the expanded one does nothing.
            If value = False Then
                If Me Is oExpanded Then
                    oExpanded = Nothing
                    NotifyPropertyChanged("Expanded")
                End If
            Else
                If Not Me Is oExpanded Then
                    If oExpanded IsNot Nothing Then
                        ' Collapses the previous blade through its own setter, so that blade
                        ' raises its own Expanded notification before this one takes its place.
                        oExpanded.Expanded = False
                    End If
                    oExpanded = Me
                    NotifyPropertyChanged("Expanded")
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the question blade type.
    ''' </summary>
    ''' <value>The type of the question.</value>
    ''' <remarks></remarks>
    Public Property QuestionType() As QuestionBladeType
        Get
            ' GroupAssignment is checked before TrueFalse, because both are stored as
            ' multiple-choice questions; an unrecognised type reads as MultipleChoice.
            Select Case oQuestion.Base.TPQuestionType
                Case eQuestionType.Multiple_Choice_Question, eQuestionType.True_False
                    If oQuestion.Base.GroupAssignment Then
                        Return QuestionBladeType.GroupAssignment
                    Else
                        Dim oMQ As MultiChoiceQuestion = oQuestion.Base
                        If oMQ.TrueFalse Then
                            Return QuestionBladeType.TrueFalse
                        Else
                            Return QuestionBladeType.MultipleChoice
                        End If

                    End If
                Case eQuestionType.Short_Answer_Question
                    Return QuestionBladeType.ShortAnswer
                Case eQuestionType.Moment2Moment_Question
                    Return QuestionBladeType.Moment2Moment
                Case eQuestionType.Matching_Question
                    Return QuestionBladeType.Matching
                Case eQuestionType.Numeric_Response_Question
                    Return QuestionBladeType.NumericResponse
                Case eQuestionType.Essay_Question
                    Return QuestionBladeType.Essay
                Case eQuestionType.Priority_Ranking_Question
                    Return QuestionBladeType.PriorityRanking
                Case Else
                    Return QuestionBladeType.MultipleChoice
            End Select
        End Get
        Set(ByVal value As QuestionBladeType)
            ' Compares with the current mapped type, so picking the same type does not rebuild the
            ' question.
            If value <> QuestionType Then
                ChangeQuestionType(value)
                oQuestion.Base.QuestionListParent.MakeDirty()
                NotifyPropertyChanged("QuestionType")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Adds the answers from a source multiple choice question to a destination multiple choice question.
    ''' </summary>
    ''' <param name="oSource">The source question to which the answers have to be copied from.</param>
    ''' <param name="oDest">The destination question to which the answers have to be copied to.</param>
    ''' <param name="KeepScores">Keeps the scores of the copied answers.</param>
    ''' <remarks>
    ''' This function copies answers from a sourec question to a destination question. Sources could be from an instance of a True False question or a multiple choice question.
    ''' <para>The display scores (final values), whether correct or incorrect are copies in the destination question.</para>
    ''' <para>Values of Question attached files are added to the destination question but the files themselves are not copied from the source</para>
    ''' </remarks>
    Private Shared Sub CopyAnswers(ByVal oSource As MultiChoiceQuestion, ByVal oDest As MultiChoiceQuestion, Optional ByVal KeepScores As Boolean = False)
        ' Answer text, HTML and file names are always copied. With KeepScores, each answer keeps
        ' its value type, and its points are copied only when IsOverriden is set; without
        ' KeepScores, every copied answer is None.
        Dim oSourceA As TTAnswer
        Dim oDestA As TTAnswer

        For Each oSourceA In oSource.Answers
            If KeepScores Then
                oDestA = oDest.AddAnswer(oSourceA.Text, oSourceA.ValueType)
                If oSourceA.IsOverriden Then
                    oDestA.SetPoints(oSourceA.Points)
                End If
            Else
                oDestA = oDest.AddAnswer(oSourceA.Text, eValueType.None)
            End If

            oDestA.HTML = oSourceA.HTML
            'Adding the attached file to the answer choice
            For Each sFile As String In oSourceA.Files
                oDestA.AddFile(sFile)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Adds a ttquestion to a ttsession based on the question blade type
    ''' </summary>
    ''' <param name="oSession">The TTSession to which the question has to be added to</param>
    ''' <param name="oBladeType">The question blade type</param>
    ''' <param name="oBaseQuestion">The base question to be added for a question version. CAN HAVE VALUE NOTHING</param>
    ''' <returns>The TTQuestion (or TTVersionedQuestion) that was added to the TTSession (TTVersion)</returns>
    ''' <remarks></remarks>
    Public Shared Function AddQuestionBasedonBladeType(ByVal oSession As TTSession, ByVal oBladeType As QuestionBladeType, Optional ByVal oBaseQuestion As TTQuestion = Nothing) As TTQuestion
        Dim oQuestion As TTQuestion = Nothing
        Dim oMultiChoiceBaseB As MultiChoiceQuestion = Nothing
        Dim oMultiChoiceBase As MultiChoiceQuestion = Nothing
        ' Only a multiple-choice base question serves as an answer source; any other base still
        ' supplies text, scoring and settings in the block near the end.
        If oBaseQuestion IsNot Nothing Then
            If oBaseQuestion.BaseQuestionType = eQuestionType.Multiple_Choice_Question Then oMultiChoiceBaseB = oBaseQuestion
        End If

        ' Each new question is added to the session, and ChangeQuestionType relies on it being
        ' last. GroupAssignment and TrueFalse both create a Multiple_Choice_Question and set flags
        ' on it.
        Select Case oBladeType
            Case QuestionBladeType.MultipleChoice
                oQuestion = oSession.AddQuestion(eQuestionType.Multiple_Choice_Question)
                oMultiChoiceBase = oQuestion
                oMultiChoiceBase.GroupAssignment = False
                oMultiChoiceBase.TrueFalse = False
                oMultiChoiceBase.ResponseLimit = 1

            Case QuestionBladeType.ShortAnswer
                oQuestion = oSession.AddQuestion(eQuestionType.Short_Answer_Question)

            Case QuestionBladeType.NumericResponse
                oQuestion = oSession.AddQuestion(eQuestionType.Numeric_Response_Question)

            Case QuestionBladeType.Essay
                oQuestion = oSession.AddQuestion(eQuestionType.Essay_Question)

            Case QuestionBladeType.Moment2Moment
                oQuestion = oSession.AddQuestion(eQuestionType.Moment2Moment_Question)

            Case QuestionBladeType.Matching
                oQuestion = oSession.AddQuestion(eQuestionType.Matching_Question)
                oMultiChoiceBase = oQuestion
                oMultiChoiceBase.ResponseLimit = 2
                oMultiChoiceBase.AllowDuplicates = True

            Case QuestionBladeType.PriorityRanking
                oQuestion = oSession.AddQuestion(eQuestionType.Priority_Ranking_Question)
                oMultiChoiceBase = oQuestion
                oMultiChoiceBase.ResponseLimit = 2

            Case QuestionBladeType.GroupAssignment
                oQuestion = oSession.AddQuestion(eQuestionType.Multiple_Choice_Question)
                oMultiChoiceBase = oQuestion
                oQuestion.GroupAssignment = True
                oMultiChoiceBase.ResponseLimit = 1
                oMultiChoiceBase.AllowDuplicates = False
            Case QuestionBladeType.TrueFalse
                oQuestion = oSession.AddQuestion(eQuestionType.Multiple_Choice_Question)
                oMultiChoiceBase = oQuestion
                oMultiChoiceBase.TrueFalse = True
                oMultiChoiceBase.ClearAnswers()
                oMultiChoiceBase.AddAnswer("True", eValueType.None)
                oMultiChoiceBase.AddAnswer("False", eValueType.None)
                oMultiChoiceBase.ResponseLimit = 1
                oMultiChoiceBase.AllowDuplicates = False
            ' Blade types with no question form return before any setup.
            Case Else 'For cases like QuestionBladeType.NotSet
                Return Nothing
        End Select

        ' This placeholder is overwritten by the base question's text when a base is given.
        oQuestion.Text = "Enter question text..."

        If oMultiChoiceBase IsNot Nothing Then
            'TT-24461
            oMultiChoiceBase.GroupName = ""
            oMultiChoiceBase.IncludeinParticipantList = False

            ' A multiple-choice target copies bullets, answers and the response limit from a
            ' multiple-choice base, and keeps scores only when the base is true/false.
            If oBladeType = QuestionBladeType.MultipleChoice Then
                If oMultiChoiceBaseB IsNot Nothing Then
                    oMultiChoiceBase.BulletStyle = oMultiChoiceBaseB.BulletStyle
                    'The last parameter to copy answers for a true false answers will copy the scores
                    'along with the answers since both SS answers have scores.
                    CopyAnswers(oMultiChoiceBaseB, oMultiChoiceBase, oMultiChoiceBaseB.TrueFalse)
                    oMultiChoiceBase.ResponseLimit = oMultiChoiceBaseB.ResponseLimit
                End If
            Else
                oMultiChoiceBase.AllOrNothingScoring = False
                If oMultiChoiceBaseB IsNot Nothing Then
                    oMultiChoiceBase.BulletStyle = oMultiChoiceBaseB.BulletStyle
                    ' True/false targets keep their own True and False answers instead of copying.
                    If Not oMultiChoiceBase.TrueFalse Then
                        CopyAnswers(oMultiChoiceBaseB, oMultiChoiceBase, False)

                        ' Inside this branch, group assignment forces a limit of 1; other
                        ' questions take the base's limit but at least 2. For example, a base
                        ' limit of 1 becomes 2 for matching, while 3 stays 3.
                        If Not oMultiChoiceBase.TPQuestionType = eQuestionType.Multiple_Choice_Question Then

                            If oMultiChoiceBase.GroupAssignment Then
                                oMultiChoiceBase.ResponseLimit = 1
                            Else

                                oMultiChoiceBase.ResponseLimit = oMultiChoiceBaseB.ResponseLimit
                                If oMultiChoiceBase.ResponseLimit < 2 Then
                                    oMultiChoiceBase.ResponseLimit = 2
                                End If
                            End If

                            If oMultiChoiceBase.TPQuestionType = eQuestionType.Matching_Question Then
                                oMultiChoiceBase.AllOrNothingScoring = oMultiChoiceBaseB.AllOrNothingScoring
                            End If

                        End If
                    End If
                End If

            End If
            ' Without a multiple-choice base, for example when changing short answer to multiple
            ' choice, the template's bullet style is used and four placeholder answers are added,
            ' except for true/false.
            If oMultiChoiceBaseB Is Nothing Then
                oMultiChoiceBase.BulletStyle = oSession.Template.BulletStyle
                If Not oMultiChoiceBase.TrueFalse Then
                    For j As Integer = 1 To 4
                        oMultiChoiceBase.AddAnswer("Enter answer text...", eValueType.None)
                    Next
                End If
            End If
        End If
        'add answer for MCQ and or clones and set parameters according to the template
        If oBladeType = QuestionBladeType.Matching Then

            ' Every match is reset to placeholder text, blank HTML and answer 0, even after
            ' answers were copied from a base.
            Dim oMATQ As MatchingQuestion = oMultiChoiceBase
            Dim i As Integer


            For i = 0 To oMATQ.MatchCount - 1
                oMATQ.Match(i).Text = "Enter match text..."
                oMATQ.Match(i).HTML = ""
                oMATQ.Match(i).Answer = oMATQ.Answers(0)
            Next
        End If


        ' Each new question gets a fresh GUID and an empty SourceID, even when it replaces an
        ' existing one.
        oQuestion.SourceID = ""
        oQuestion.GUID = Guid.NewGuid
        oQuestion.Anonymous = False

        ' A base question carries its text, scoring, timer, display settings, group and standards
        ' over to the new question; otherwise the session template supplies the defaults.
        If oBaseQuestion IsNot Nothing Then
            oQuestion.Text = oBaseQuestion.Text
            oQuestion.HTML = oBaseQuestion.HTML
            oQuestion.FirstResponseOnly = oBaseQuestion.FirstResponseOnly
            oQuestion.ScoringInfo.SpeedScoring = oBaseQuestion.ScoringInfo.SpeedScoring
            oQuestion.ScoringInfo.Correct = oBaseQuestion.ScoringInfo.Correct
            oQuestion.ScoringInfo.Incorrect = oBaseQuestion.ScoringInfo.Incorrect
            oQuestion.CountdownTimer = oBaseQuestion.CountdownTimer
            oQuestion.CountdownTime = oBaseQuestion.CountdownTime
            oQuestion.ShowResults = oBaseQuestion.ShowResults
            oQuestion.UseCorrectAnswerIndicator = oBaseQuestion.UseCorrectAnswerIndicator
            oQuestion.ResponseGrid = oBaseQuestion.ResponseGrid

            'When moving a question bring its group along with it
            oQuestion.Group = oBaseQuestion.Group

            For Each oStandard As TTStandard In oBaseQuestion.Standards
                oQuestion.Standards.Add(oStandard)
            Next
        Else
            oQuestion.CountdownTimer = oSession.Template.CountdownTimer
            oQuestion.CountdownTime = oSession.Template.CountdownTime
            oQuestion.ScoringInfo.Correct = oSession.Template.CorrectValue
            oQuestion.ScoringInfo.Incorrect = oSession.Template.IncorrectValue
            oQuestion.UseCorrectAnswerIndicator = oSession.Template.CorrectAnswerIndicator

            oQuestion.ShowResults = oSession.Template.ShowResults
            oQuestion.ResponseGrid = oSession.Template.ResponseGrid
        End If
        Return oQuestion

    End Function


    ''' <summary>
    ''' Changes the question type of this blade. Currently supported target types are MC and SA.
    ''' </summary>
    ''' <param name="value">The target question</param>
    ''' <remarks>
    ''' This method creates a new question and copies properties from the source to the destination, deletes
    ''' the source and reassigns this object's internal reference to the newly created object.
    ''' <para>A good way to track what a target object has in terms of properties is to simply 
    ''' copy what has been done for the existing supported targets.</para>
    ''' </remarks>
    Public Sub ChangeQuestionType(ByVal value As QuestionBladeType)

        Dim iIndex As Integer = 0
        Dim NewQuestion, OldQuestion As TTQuestion
        Dim oVersion As TTVersion

        ' The new question is appended to the same parent, then moved from the last position to
        ' the old question's index; the old question stays in the list until Remove at the end.
        OldQuestion = oQuestion.Base
        NewQuestion = AddQuestionBasedonBladeType(OldQuestion.Parent, value, OldQuestion)
        iIndex = OldQuestion.Parent.IndexOf(oQuestion.Base)
        OldQuestion.Parent.MoveQuestion(OldQuestion.Parent.QuestionCount - 1, iIndex)

        ' The blade's question may be a versioned wrapper, so its parent is captured before
        ' rebinding to find the version this blade shows.
        Dim oBladeParent As Object = oQuestion.Parent
        oQuestion = NewQuestion

        Dim oOldMC, oNewMC As TTVersionedMultiChoiceQuestion

        ' In each version holding the old question, the new one is added and moved into the same
        ' slot. Answer mapping is carried over from an old multiple-choice entry unless the target
        ' is true/false, which has its own fixed two answers.
        For Each oVersion In OldQuestion.Parent.Versions
            iIndex = oVersion.IndexOf(OldQuestion)
            If iIndex > -1 Then
                oOldMC = Nothing
                If oVersion.Questions(iIndex).Base.BaseQuestionType = eQuestionType.Multiple_Choice_Question Then
                    oOldMC = oVersion.Questions(iIndex)
                End If
                oVersion.AddQuestion(NewQuestion)
                oVersion.MoveQuestion(oVersion.QuestionCount - 1, iIndex)

                If oVersion.Questions(iIndex).Base.BaseQuestionType = eQuestionType.Multiple_Choice_Question Then
                    oNewMC = oVersion.Questions(iIndex)
                    If oOldMC IsNot Nothing AndAlso value <> QuestionBladeType.TrueFalse Then
                        oNewMC.MapAnswers(oOldMC.AnswerMap)
                    End If
                End If

                ' Rebinds the blade to the versioned wrapper of its own version rather than the
                ' bare base question.
                If oVersion Is oBladeParent Then
                    oVersion = oVersion
                    oQuestion = oVersion.Questions(iIndex)
                End If

            End If
        Next
        ' Removed only after every version has been pointed at the replacement.
        OldQuestion.Remove()

        If NewQuestion.BaseQuestionType = eQuestionType.Multiple_Choice_Question Or NewQuestion.BaseQuestionType = eQuestionType.True_False Then
            ' Reading and then writing back turns the current correct set into Correct/Incorrect
            ' marks. When nothing is correct, the placeholder parses as empty and the cleared
            ' cache leaves the answers untouched.
            CorrectText = CorrectText
        End If
        oQuestion.Base.QuestionListParent.MakeDirty()
        ' Raises every name whose value depends on the question type, since the whole question
        ' object changed.
        NotifyPropertyChanged("AnswerCount")
        NotifyPropertyChanged("CorrectText")
        NotifyPropertyChanged("CorrectTextColor")
        NotifyPropertyChanged("ResponseLimit")
        NotifyPropertyChanged("MinValue")
        NotifyPropertyChanged("MaxValue")
        NotifyPropertyChanged("AccValue")
        If value = QuestionBladeType.TrueFalse Then
            NotifyPropertyChanged("IsNeither")
        End If
    End Sub
    Private Sub oQuestion_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles oQuestion.PropertyChanged
        ' Skips the relay while AnswerCount is rebuilding answers.
        If bIngoreQuestionPropertyChange Then Exit Sub

        Select Case e.PropertyName
            Case "Text"
                NotifyPropertyChanged("Text")
            Case "Answers"
                NotifyPropertyChanged("CorrectText")
                NotifyPropertyChanged("AnswerCount")

            ' A ResponseLimit change is relayed as MatchCount and CorrectText for matching
            ' questions and as ResponseLimit for priority ranking; for other types it is not
            ' relayed.
            Case "ResponseLimit"
                If oQuestion.TPQuestionType = eQuestionType.Matching_Question Then
                    NotifyPropertyChanged("CorrectText")
                    NotifyPropertyChanged("MatchCount")
                ElseIf oQuestion.TPQuestionType = eQuestionType.Priority_Ranking_Question Then
                    NotifyPropertyChanged("ResponseLimit")
                End If
            Case "Keywords"
                NotifyPropertyChanged("Keywords")

        End Select


    End Sub


#End Region

End Class
End Namespace
