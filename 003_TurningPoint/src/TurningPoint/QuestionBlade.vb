' Wraps one session question as a bindable object for an editor, translating between the
' question's scoring model and the plain text, counts and flags that editor controls bind to. Each
' setter writes to the underlying question, calls MakeDirty on its question list and then raises
' PropertyChanged for every value the write can affect. Changes raised by the question itself come
' back through oQuestion_PropertyChanged and are relayed under the blade's own property names. Two
' values are shared by all blades: the one expanded blade and the question width. Changing the
' type builds a replacement question, splices it into the session and every version at the old
' position, removes the old one and rebinds the blade to it.
Imports Turning.TTSessionLibrary
Imports System.Windows.Forms

Namespace TurningPoint
Public Class QuestionBlade
    Implements System.ComponentModel.INotifyPropertyChanged
    Public Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Raised by the Selected setter on every write that leaves the blade selected, including a
    ''' repeat write of True.
    ''' </summary>
    Public Event SelectedChanged(ByVal blade As QuestionBlade)
    ''' <summary>
    ''' WithEvents ties oQuestion_PropertyChanged to whatever object this field holds, so
    ''' reassigning it in ChangeQuestionType moves the handler to the new question with no explicit
    ''' detach or attach.
    ''' </summary>
    Dim WithEvents _question As ITTQuestion

    ''' <summary>
    ''' Display number used by TextWithIndex; it is set from outside and is not derived from the
    ''' question's position.
    ''' </summary>
    Private _index As Integer = 0
    Private _selected As Boolean = False
    ''' <summary>
    ''' While True, oQuestion_PropertyChanged drops every event from the question. The AnswerCount
    ''' setter uses it to mute the per-answer events from its add and remove loops and raise one set
    ''' of notifications at the end.
    ''' </summary>
    Private _ingoreQuestionPropertyChange As Boolean = False
    ''' <summary>
    ''' When the correct-answer field has focus, the multiple-choice CorrectText getter returns the
    ''' real, possibly empty text instead of the grey placeholder.
    ''' </summary>
    Private _hasCorrectFocus As Boolean = False
    Private _currentCorrectText As String = ""
    ''' <summary>
    ''' Colour name handed to the binding; starts as "Gray" to match the placeholder shown when no
    ''' answer is marked correct.
    ''' </summary>
    Private _correctTextColor As String = "Gray"
    Private _narrTittle As String = String.Empty
    ''' <summary>
    ''' Shared by every blade, so at most one blade is expanded at any time; Nothing means none is.
    ''' </summary>
    Private Shared _expanded As QuestionBlade = Nothing
    ''' <summary>
    ''' Shared by every blade: SetQuestionWidth changes the value each instance's QuestionWidth
    ''' reports.
    ''' </summary>
    Private Shared _questionWidth As Integer = 0

    Friend Property HasCorrectFocus As Boolean
        Get
            Return _hasCorrectFocus
        End Get
        Set(ByVal value As Boolean)
            ' Raising CorrectText, not HasCorrectFocus, makes the binding re-read the getter,
            ' which swaps the placeholder in or out depending on focus.
            If _hasCorrectFocus <> value Then
                _hasCorrectFocus = value
                NotifyPropertyChanged("CorrectText")
            End If
        End Set
    End Property

    Public ReadOnly Property QuestionWidth As Integer
        Get
            Return _questionWidth
        End Get
    End Property

    Public Shared Sub SetQuestionWidth(iValue As Integer)
        _questionWidth = iValue
    End Sub

    Public ReadOnly Property IsVersion As Boolean
        Get
            Return _question.IsVersion
        End Get
    End Property

    Public Shared ReadOnly Property ExpandedBlade As QuestionBlade
        Get
            Return _expanded
        End Get
    End Property

    ''' <summary>
    ''' Shows short-answer keywords as one string joined with "; " and writes them back from such a
    ''' string; other question types read as empty and ignore writes.
    ''' </summary>
    Public Property Keywords As String
        Get
            If _question.Base.BaseQuestionType = TTQuestionType.ShortAnswer Then
                Dim oQuestion As ShortAnswerQuestion = _question.Base
                Dim oKeywords(oQuestion.KeywordCount - 1) As String
                For i = 0 To oQuestion.KeywordCount - 1
                    oKeywords(i) = oQuestion.Keywords(i)
                Next

                Return Join(oKeywords, "; ")
            End If
            Return ""
        End Get
        Set(value As String)
            If _question.Base.BaseQuestionType = TTQuestionType.ShortAnswer Then
                Dim oQuestion As ShortAnswerQuestion = _question.Base
                ' On the first keyword added to a question that had none, the keyword value type
                ' is set to Correct so the new keywords count toward scoring.
                If oQuestion.KeywordCount = 0 And value <> "" Then
                    oQuestion.ScoringInfo.KeywordValueType = TTValueType.Correct
                End If
                ' Split breaks on ";" only, so the spaces the getter adds stay on each piece:
                ' "cat; dog" is passed on as "cat" and " dog".
                oQuestion.SetKeywords(Split(value, ";"))
                oQuestion.QuestionListParent.MakeDirty()
                NotifyPropertyChanged("Keywords")
            End If
        End Set
    End Property

    Public Property Index() As Integer
        Get
            Return _index
        End Get
        Set(ByVal value As Integer)
            If value <> _index Then
                _index = value
                NotifyPropertyChanged("Index")
            End If
        End Set
    End Property

    ''' <summary>
    ''' IsTrue, IsFalse and IsNeither act as one three-way choice over the first two answers, answer
    ''' 0 being True and answer 1 False. Each getter returns False for types other than multiple
    ''' choice.
    ''' </summary>
    Public Property IsTrue() As Boolean
        Get
            If _question.Base.BaseQuestionType <> TTQuestionType.MultipleChoice Then
                Return False
            End If

            Return DirectCast(_question, ITTMultiChoiceQuestion).Answers(0).ValueType = TTValueType.Correct
        End Get
        Set(ByVal value As Boolean)
            ' A write of False does nothing; only the option being chosen writes. Choosing it
            ' notifies all three properties so the other two options update.
            If Not value Then
                Return
            End If

            Dim oQuestion As ITTMultiChoiceQuestion = _question
            oQuestion.Answers(0).ValueType = TTValueType.Correct
            oQuestion.Answers(1).ValueType = TTValueType.Incorrect
            oQuestion.Base.QuestionListParent.MakeDirty()

            NotifyPropertyChanged("IsTrue")
            NotifyPropertyChanged("IsFalse")
            NotifyPropertyChanged("IsNeither")
        End Set
    End Property

    Public Property IsFalse() As Boolean
        Get
            If _question.Base.BaseQuestionType <> TTQuestionType.MultipleChoice Then
                Return False
            End If

            Dim oQuestion As ITTMultiChoiceQuestion = _question

            ' A question with fewer than two answers has no second answer to test, so it reports
            ' False instead of indexing past the end.
            If oQuestion.AnswerCount < 2 Then
                Return False
            End If

            Return oQuestion.Answers(1).ValueType = TTValueType.Correct
        End Get
        Set(ByVal value As Boolean)
            If Not value Then
                Return
            End If

            Dim oQuestion As ITTMultiChoiceQuestion = _question
            oQuestion.Answers(1).ValueType = TTValueType.Correct
            oQuestion.Answers(0).ValueType = TTValueType.Incorrect
            oQuestion.Base.QuestionListParent.MakeDirty()

            NotifyPropertyChanged("IsTrue")
            NotifyPropertyChanged("IsFalse")
            NotifyPropertyChanged("IsNeither")
        End Set
    End Property

    Public Property IsNeither() As Boolean
        Get
            If _question.Base.BaseQuestionType <> TTQuestionType.MultipleChoice Then
                Return False
            End If

            Dim oQuestion As ITTMultiChoiceQuestion = _question

            If oQuestion.AnswerCount < 2 Then
                Return False
            End If

            ' Neither means neither of the first two answers is marked Correct, which is the state
            ' the IsNeither setter produces by setting both to No_Score.
            Return oQuestion.Answers(1).ValueType <> TTValueType.Correct And oQuestion.Answers(0).ValueType <> TTValueType.Correct
        End Get
        Set(ByVal value As Boolean)
            If Not value Then
                Return
            End If

            Dim oQuestion As ITTMultiChoiceQuestion = _question
            oQuestion.Answers(1).ValueType = TTValueType.No_Score
            oQuestion.Answers(0).ValueType = TTValueType.No_Score
            oQuestion.Base.QuestionListParent.MakeDirty()

            NotifyPropertyChanged("IsTrue")
            NotifyPropertyChanged("IsFalse")
            NotifyPropertyChanged("IsNeither")
        End Set
    End Property

    Public ReadOnly Property IsGrouped() As Boolean
        Get
            Return _question.Base.Group IsNot Nothing
        End Get
    End Property


    Public ReadOnly Property HasStandards() As Boolean
        Get
            Return _question.Base.Standards.Count > 0
        End Get
    End Property


    Public ReadOnly Property Question() As ITTQuestion
        Get
            Return _question
        End Get
    End Property


    Public Sub New(ByVal question As ITTQuestion)
        _question = question
    End Sub


    Private Sub NotifyPropertyChanged(ByVal info As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(info))
    End Sub


    Public ReadOnly Property AllowTypeChange() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Exposed value is the stored response limit minus 2, so a stored 2 shows as 0 and writing 3
    ''' stores 5. Non-multiple-choice questions read as 0.
    ''' </summary>
    Public Property ResponseLimit() As Integer
        Get
            If _question.Base.BaseQuestionType <> TTQuestionType.MultipleChoice Then
                Return 0
            End If

            Return CType(_question.Base, MultiChoiceQuestion).ResponseLimit - 2
        End Get
        Set(ByVal value As Integer)
            Dim oQuestion As MultiChoiceQuestion = _question.Base
            ' The offset is added before comparing, so the comparison and the stored value are
            ' both in the question's own units.
            value += 2

            If value <> oQuestion.ResponseLimit Then
                oQuestion.ResponseLimit = value
                oQuestion.QuestionListParent.MakeDirty()
                NotifyPropertyChanged("ResponseLimit")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Exposed value is the question's MatchCount minus 2, so 4 matches show as 2. The setter adds
    ''' 2 back and writes the result to ResponseLimit.
    ''' </summary>
    Public Property MatchCount() As Integer
        Get
            If _question.Base.TPQuestionType <> TTQuestionType.Matching Then
                Return 0
            End If

            Return CType(_question.Base, MatchingQuestion).MatchCount - 2
        End Get
        Set(ByVal value As Integer)
            value += 2

            Dim oQuestion As MatchingQuestion = _question.Base
            oQuestion.ResponseLimit = value
            oQuestion.QuestionListParent.MakeDirty()
            ' Running the setter with the getter's current text reassigns every match from that
            ' text, so matches that appear after the count changes get an answer and the text is
            ' re-notified.
            CorrectText = CorrectText


            NotifyPropertyChanged("MatchCount")
        End Set
    End Property


    ''' <summary>
    ''' Unlike ResponseLimit, this returns the stored limit as it is, without the offset of 2.
    ''' </summary>
    Public Property ResponseCount() As Integer
        Get
            If _question.Base.BaseQuestionType <> TTQuestionType.MultipleChoice Then
                Return 0
            End If

            Return DirectCast(_question, ITTMultiChoiceQuestion).MultichoiceBase.ResponseLimit
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    ''' <summary>
    ''' Exposed value is one less than the number of answers, so 4 answers read as 3. Writes add or
    ''' remove answers at the end until the count matches.
    ''' </summary>
    Public Property AnswerCount() As Integer
        Get
            If _question.Base.BaseQuestionType <> TTQuestionType.MultipleChoice Then
                Return 0
            End If

            Return DirectCast(_question, ITTMultiChoiceQuestion).AnswerCount - 1
        End Get
        Set(ByVal value As Integer)
            _ingoreQuestionPropertyChange = True
            value = value + 1

            Dim oQuestion As ITTMultiChoiceQuestion = _question

            ' Growing, for example from 4 answers to a target of 6: new answers are Incorrect when
            ' the question already has a correct answer, and No_Score otherwise, so an unscored
            ' question stays unscored.
            If oQuestion.AnswerCount < value Then
                Dim oBaseQuestion As MultiChoiceQuestion = oQuestion.Base

                While oBaseQuestion.AnswerCount < value
                    If oBaseQuestion.HasCorrectAnswer(-1) Then
                        oBaseQuestion.AddAnswer(MultiChoiceQuestion.EmptyAnswerText, TTValueType.Incorrect)
                    Else
                        oBaseQuestion.AddAnswer(MultiChoiceQuestion.EmptyAnswerText, TTValueType.No_Score)
                    End If
                End While

                oBaseQuestion.QuestionListParent.MakeDirty()
                NotifyPropertyChanged("AnswerCount")
                NotifyPropertyChanged("CorrectText")
                NotifyPropertyChanged("CorrectTextColor")
            ElseIf oQuestion.AnswerCount > value Then
                Dim oBaseQuestion As MultiChoiceQuestion = oQuestion.Base
                Dim hasCorrect = oBaseQuestion.HasCorrectAnswer(-1)

                ' Removing at index value each time deletes from the tail: with 4 answers and a
                ' target of 2, index 2 is removed twice, leaving answers 0 and 1.
                While oBaseQuestion.AnswerCount > value
                    oBaseQuestion.RemoveAnswer(value)
                End While

                ' If the removed tail held every correct answer, the remaining answers are reset
                ' to No_Score rather than left Incorrect with nothing Correct. For example, with C
                ' correct and a target of 2, A and B both become No_Score.
                If hasCorrect And Not oBaseQuestion.HasCorrectAnswer(-1) Then
                    For i = 0 To oBaseQuestion.AnswerCount - 1
                        oBaseQuestion.Answers(i).ValueType = TTValueType.No_Score
                    Next
                End If

                oBaseQuestion.QuestionListParent.MakeDirty()
                NotifyPropertyChanged("AnswerCount")
                NotifyPropertyChanged("CorrectText")
                NotifyPropertyChanged("CorrectTextColor")
            End If

            _ingoreQuestionPropertyChange = False
        End Set
    End Property

    Public ReadOnly Property TextWithIndex() As String
        Get
            ' Index 3 with text "What?" gives "3. What?".
            Return Index & ". " & Text
        End Get
    End Property

    ''' <summary>
    ''' Returns a single-line preview: an empty text shows the localized prompt, and CR and LF each
    ''' become a space before trimming, so "A" CR LF "B" becomes "A  B" with two spaces.
    ''' </summary>
    Public Property Text() As String
        Get
            If _question.Text = "" Then
                Return My.Resources.Localization.EnterQuestionText
            End If

            Return Trim(Replace(Replace(_question.Text, vbCr, " "), vbLf, " "))
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' Looks up the question's narrative by GUID in its parent's Narratives; when none matches, the
    ''' single-space fallback is trimmed, so the result is an empty string.
    ''' </summary>
    Public Property NarrativeTitle() As String
        Get

            Dim title As String = String.Empty
            If (_question.Parent.Narratives.Find(Function(s As TTNarrative) s.GUID = _question.NarrativeGUID) IsNot Nothing) Then
                title = _question.Parent.Narratives.Find(Function(s As TTNarrative) s.GUID = _question.NarrativeGUID).title
            Else
                title = " "
            End If

            Return Trim(title)

        End Get
        Set(ByVal value As String)
            NotifyPropertyChanged("NarrativeTitle")
            _narrTittle = value
        End Set
    End Property


    ''' <summary>
    ''' MaxValue, MinValue and AccValue edit a numeric question whose NumericValueType records which
    ''' limits it has: Options for none, Answer for an acceptable value only, Range for a minimum
    ''' and maximum, and Keyword for both. Max and Min read as empty unless the type is Range or
    ''' Keyword.
    ''' </summary>
    Public Property MaxValue() As String
        Get
            If _question.Base.BaseQuestionType <> TTQuestionType.Numeric Then
                Return ""
            End If

            Dim oQuestion As NumericResponseQuestion = _question.Base
            If oQuestion.NumericValueType = NumericResponseValueType.Range OrElse oQuestion.NumericValueType = NumericResponseValueType.Keyword Then
                Return oQuestion.MaximumValue
            End If
            Return ""
        End Get
        Set(ByVal value As String)
            Dim oQuestion As NumericResponseQuestion = _question.Base

            ' A lone "-" is taken as 0, so typing the minus sign of a negative number is accepted
            ' as a value.
            If Trim(value) = "-" Then
                value = "0"
            End If

            ' Clearing the maximum drops the range part: Keyword falls back to Answer and Range
            ' falls back to Options.
            If value = "" Then
                If oQuestion.NumericValueType = NumericResponseValueType.Keyword Then
                    oQuestion.NumericValueType = NumericResponseValueType.Answer
                ElseIf oQuestion.NumericValueType = NumericResponseValueType.Range Then
                    oQuestion.NumericValueType = NumericResponseValueType.Options
                End If
            ElseIf IsNumeric(value) Then
                Try

                    ' From Answer with an acceptable value of 5, entering 8 gives Keyword with
                    ' maximum 8 and minimum 5, so the range starts out containing the acceptable
                    ' value.
                    If oQuestion.NumericValueType = NumericResponseValueType.Answer Then
                        oQuestion.NumericValueType = NumericResponseValueType.Keyword
                        oQuestion.MaximumValue = value
                        oQuestion.MinimumValue = oQuestion.AcceptableValue
                    ElseIf oQuestion.NumericValueType = NumericResponseValueType.Options Then
                        oQuestion.NumericValueType = NumericResponseValueType.Range
                        oQuestion.ScoringInfo.KeywordValueType = TTValueType.Correct
                        oQuestion.MinimumValue = value
                        oQuestion.MaximumValue = value
                    End If
                    oQuestion.MaximumValue = value
                Catch ex As Exception
                End Try
            End If

            oQuestion.QuestionListParent.MakeDirty()
            ' Min, Max and Acc visibility all depend on NumericValueType, which any of these
            ' setters may change, so all three are notified.
            NotifyPropertyChanged("AccValue")
            NotifyPropertyChanged("MaxValue")
            NotifyPropertyChanged("MinValue")
        End Set
    End Property

    Public Property MinValue() As String
        Get
            If _question.Base.BaseQuestionType <> TTQuestionType.Numeric Then
                Return ""
            End If

            Dim oQuestion As NumericResponseQuestion = _question.Base
            If oQuestion.NumericValueType = NumericResponseValueType.Range OrElse oQuestion.NumericValueType = NumericResponseValueType.Keyword Then
                Return oQuestion.MinimumValue
            End If
            Return ""

        End Get
        Set(ByVal value As String)
            Dim oQuestion As NumericResponseQuestion = _question.Base

            If Trim(value) = "-" Then
                value = "0"
            End If

            ' Clearing the minimum moves the type back the same way as clearing the maximum:
            ' Keyword to Answer, Range to Options.
            If value = "" Then
                If oQuestion.NumericValueType = NumericResponseValueType.Keyword Then
                    oQuestion.NumericValueType = NumericResponseValueType.Answer
                ElseIf oQuestion.NumericValueType = NumericResponseValueType.Range Then
                    oQuestion.NumericValueType = NumericResponseValueType.Options
                End If
            ElseIf IsNumeric(value) Then
                Try

                    ' From Answer with an acceptable value of 5, entering 2 gives Keyword with
                    ' minimum 2 and maximum 5.
                    If oQuestion.NumericValueType = NumericResponseValueType.Answer Then
                        oQuestion.NumericValueType = NumericResponseValueType.Keyword
                        oQuestion.MinimumValue = value
                        oQuestion.MaximumValue = oQuestion.AcceptableValue
                    ElseIf oQuestion.NumericValueType = NumericResponseValueType.Options Then
                        oQuestion.MinimumValue = value
                        oQuestion.MaximumValue = value
                        oQuestion.NumericValueType = NumericResponseValueType.Range
                        oQuestion.ScoringInfo.KeywordValueType = TTValueType.Correct
                    End If
                    oQuestion.MinimumValue = value
                Catch ex As Exception
                End Try
            End If

            oQuestion.QuestionListParent.MakeDirty()
            NotifyPropertyChanged("AccValue")
            NotifyPropertyChanged("MaxValue")
            NotifyPropertyChanged("MinValue")
        End Set
    End Property


    ''' <summary>
    ''' The acceptable value is shown only when the type is Answer or Keyword; other types read as
    ''' empty.
    ''' </summary>
    Public Property AccValue() As String
        Get
            If _question.Base.BaseQuestionType <> TTQuestionType.Numeric Then
                Return ""
            End If

            Dim oQuestion As NumericResponseQuestion = _question.Base
            If oQuestion.NumericValueType = NumericResponseValueType.Answer OrElse oQuestion.NumericValueType = NumericResponseValueType.Keyword Then
                Return oQuestion.AcceptableValue
            End If
            Return ""
        End Get
        Set(ByVal value As String)
            Dim oQuestion As NumericResponseQuestion = _question.Base

            If Trim(value) = "-" Then
                value = "0"
            End If

            ' Clearing the acceptable value keeps any range: Keyword falls back to Range and
            ' Answer falls back to Options.
            If value = "" Then
                If oQuestion.NumericValueType = NumericResponseValueType.Keyword Then
                    oQuestion.NumericValueType = NumericResponseValueType.Range
                ElseIf oQuestion.NumericValueType = NumericResponseValueType.Answer Then
                    oQuestion.NumericValueType = NumericResponseValueType.Options
                End If
            ElseIf IsNumeric(value) Then
                Try

                    ' Adding an acceptable value to a Range gives Keyword. From Options it gives
                    ' Answer and sets keyword scoring to Correct.
                    If oQuestion.NumericValueType = NumericResponseValueType.Range Then
                        oQuestion.NumericValueType = NumericResponseValueType.Keyword
                    ElseIf oQuestion.NumericValueType = NumericResponseValueType.Options Then
                        oQuestion.NumericValueType = NumericResponseValueType.Answer
                        oQuestion.ScoringInfo.KeywordValueType = TTValueType.Correct
                    End If
                    oQuestion.AcceptableValue = value
                Catch ex As Exception
                End Try
            End If

            oQuestion.QuestionListParent.MakeDirty()
            NotifyPropertyChanged("AccValue")
            NotifyPropertyChanged("MaxValue")
            NotifyPropertyChanged("MinValue")
        End Set
    End Property


    ''' <summary>
    ''' Builds the text from the bullet of each Correct answer joined with "; ", for example "A; C",
    ''' and keeps it in _currentCorrectText for SetMultiChoiceCorrectText.
    ''' </summary>
    Private Function GetMultiChoiceCorrectText() As String
        Dim correctText As String = ""
        Dim oQuestion As ITTMultiChoiceQuestion = _question
        Dim oBaseQuestion As MultiChoiceQuestion = _question.Base

        For i = 0 To oQuestion.AnswerCount - 1
            If oQuestion.Answers(i).IsCorrect Then
                If correctText <> "" Then
                    correctText = correctText & "; "
                End If

                correctText = correctText & oBaseQuestion.GetBullet(i)
            End If
        Next

        _currentCorrectText = correctText
        Return correctText
    End Function

    ''' <summary>
    ''' Separators accepted between entries in typed correct-answer text: space, comma and
    ''' semicolon.
    ''' </summary>
    Private Const DELIMITERS As String = " ,;"

    ''' <summary>
    ''' Parses typed bullets, for example "A, C" or "1 3", and marks matching answers Correct and
    ''' the rest Incorrect. Empty text, or the placeholder itself, clears all marks to No_Score.
    ''' </summary>
    Private Sub SetMultiChoiceCorrectText(ByVal value As String)
        Dim correctText As String = ""
        Dim oQuestion As ITTMultiChoiceQuestion = _question
        Dim oBaseQuestion As MultiChoiceQuestion = _question.Base

        value = Trim(value)
        ' The placeholder shown by the getter can come back through the binding unchanged;
        ' treating it as empty keeps it from being parsed as bullets.
        If value = My.Resources.Localization.CorrectAnswers Then
            value = ""
        End If

        ' Puts a space after every character so each single character becomes its own entry,
        ' except that a "1" directly followed by "0" is dropped. "12" therefore yields "1" and
        ' "2", while "10" yields only "0".
        For i As Integer = 0 To value.Length - 1
            If value.Chars(i) = "1"c Then
                If i < value.Length - 1 Then
                    If value.Chars(i + 1) <> "0"c Then
                        correctText = correctText & value.Chars(i) & " "
                    End If
                Else
                    correctText = correctText & value.Chars(i) & " "
                End If
            Else
                correctText = correctText & value.Chars(i) & " "
            End If
        Next

        Dim correctAnswers() As String = correctText.Split(DELIMITERS.ToCharArray, StringSplitOptions.RemoveEmptyEntries)
        correctText = ""

        ' Filters the entries down to bullets that name an existing answer. With Number bullets, a
        ' lone "0" has already been rewritten to "10" by this step.
        If correctAnswers.Length > 0 Then
            UpdateCorrectAnswers(correctAnswers, oBaseQuestion.BulletStyle, oQuestion.AnswerCount)
        End If

        ' Nothing valid was typed but the previous text was not empty: the user cleared the field,
        ' so all answers drop to No_Score.
        If correctAnswers.Length = 0 And _currentCorrectText <> "" Then
            Dim hasCorrect As Boolean = False

            For i = 0 To oQuestion.AnswerCount - 1
                If oQuestion.Answers(i).IsCorrect Then
                    hasCorrect = True
                    Exit For
                End If
            Next

            If hasCorrect Then
                For i = 0 To oQuestion.AnswerCount - 1
                    oQuestion.Answers(i).ValueType = TTValueType.No_Score
                Next
            End If
        Else
            For i = 0 To oQuestion.AnswerCount - 1
                If correctAnswers.Length > 0 Then
                    ' An answer is marked Correct when its bullet from GetBullet appears among the
                    ' kept entries.
                    If Array.IndexOf(correctAnswers, oBaseQuestion.GetBullet(i)) > -1 Then
                        oQuestion.Answers(i).ValueType = TTValueType.Correct
                    Else
                        oQuestion.Answers(i).ValueType = TTValueType.Incorrect
                    End If
                End If
            Next
        End If

        ' Reading the property updates the cache with the text the getter now produces from the
        ' new marks.
        _currentCorrectText = CorrectText
    End Sub

    ''' <summary>
    ''' Joins the question's keywords with "; ", for example "cat; dog"; zero keywords give an empty
    ''' string.
    ''' </summary>
    Public Function GetShortAnswerCorrectText() As String
        Dim correctText As String = ""
        Dim oQuestion As ShortAnswerQuestion = _question.Base

        For i = 0 To oQuestion.KeywordCount - 1
            If i <> 0 Then
                correctText = correctText & "; "

            End If
            correctText = correctText & oQuestion.Keywords(i)
        Next

        Return correctText
    End Function

    ''' <summary>
    ''' Builds one bullet per match, joined with "; ": the bullet of the answer object the match
    ''' points to. When no answer is that same object, the first answer's bullet is used.
    ''' </summary>
    Public Function GetMatchingCorrectText() As String
        Dim correctText As String = ""
        Dim oQuestion As ITTMultiChoiceQuestion = _question
        Dim oBaseQuestion As MatchingQuestion = _question.Base

        For i = 0 To oBaseQuestion.MatchCount - 1
            If correctText <> "" Then
                correctText = correctText & "; "
            End If

            For j = 0 To oQuestion.AnswerCount - 1
                ' Compares by reference with Is, so only the answer object itself counts, not an
                ' answer with equal text.
                If oQuestion.Answers(j) Is oBaseQuestion.Match(i).Answer Then
                    correctText = correctText & oBaseQuestion.GetBullet(j)
                    Exit For
                End If

                If j = oQuestion.AnswerCount - 1 Then
                    correctText = correctText & oBaseQuestion.GetBullet(0)
                End If
            Next
        Next

        Return correctText
    End Function

    Public Sub SetMatchingCorrectText(ByVal value As String)
        Dim oQuestion As ITTMultiChoiceQuestion = _question
        Dim oBaseQuestion As MatchingQuestion = oQuestion.Base
        Dim correctText As String = ""

        value = Trim(value)
        If value = My.Resources.Localization.CorrectAnswers Then
            value = ""
        End If

        For i As Integer = 0 To value.Length - 1
            If value.IndexOf(CStr(i)) = "1" Then
                If i < value.Length - 1 Then
                    If value.IndexOf(CStr((i + 1))) <> "0" Then
                        correctText = correctText & value.Chars(i) & " "
                    End If
                Else
                    correctText = correctText & value.Chars(i) & " "
                End If
            Else
                correctText = correctText & value.Chars(i) & " "
            End If
        Next

        ' Entries are split the same way as for multiple choice and filtered by
        ' UpdateCorrectAnswers, then used by position: entry i chooses the answer for match i.
        Dim correctAnswers() As String = correctText.Split(DELIMITERS.ToCharArray, StringSplitOptions.RemoveEmptyEntries)

        If correctAnswers.Length > 0 Then
            UpdateCorrectAnswers(correctAnswers, oBaseQuestion.BulletStyle, oQuestion.AnswerCount)
        End If

        ' With letter bullets, "B; A" sets match 0 to answer 1 and match 1 to answer 0. A missing
        ' or out-of-range entry sets the match to the first answer, so every match keeps an
        ' answer.
        For i = 0 To oBaseQuestion.MatchCount - 1
            Dim index As Integer = -1
            Dim answer As TTAnswer = Nothing

            If correctAnswers.Length > i Then
                index = GetAnswerIndex(correctAnswers(i), oBaseQuestion.BulletStyle)
            End If

            If index > -1 And index < oQuestion.AnswerCount Then
                answer = oQuestion.Answers(index)
            Else
                answer = oQuestion.Answers(0)
            End If

            oBaseQuestion.SetMatch(i, oBaseQuestion.Match(i).Text, oBaseQuestion.Match(i).HTML, answer)
        Next
    End Sub

    ''' <summary>
    ''' Replaces the caller's array in place, since it is passed ByRef, with only the entries that
    ''' name an answer below answerCount, keeping their order.
    ''' </summary>
    Private Sub UpdateCorrectAnswers(ByRef correctAnswers As String(), ByVal bulletStyle As TTBulletStyle, ByVal answerCount As Integer)
        Dim results As New ArrayList()

        For i = 0 To correctAnswers.Length - 1 Step 1
            Dim _correct = correctAnswers(i)

            ' With Number bullets "0" stands for the tenth answer, and with zero-based numbers
            ' "10" stands for index 0. Both carry the "10" that the character loop reduces to "0".
            If _correct = "0" And bulletStyle = TTBulletStyle.Number Then
                _correct = "10"
            ElseIf _correct = "10" And bulletStyle = TTBulletStyle.Number_Zero_Based Then
                _correct = "0"
            End If

            Dim index = GetAnswerIndex(_correct, bulletStyle)

            ' With 4 answers and Number bullets, "5" maps to index 4 and is dropped, while "4"
            ' maps to index 3 and is kept.
            If index <> -1 AndAlso index < answerCount Then
                results.Add(_correct)
            End If
        Next

        correctAnswers = results.ToArray(GetType(String))
    End Sub

    ''' <summary>
    ''' Converts a bullet to a zero-based answer index, or -1 when it cannot. Zero-based numbers map
    ''' "3" to 3, Number maps "3" to 2, and letters map A through J to 0 through 9 in either case.
    ''' Any other letter or bullet style returns -1.
    ''' </summary>
    Private Function GetAnswerIndex(ByVal matchIndex As String, ByVal bulletStyle As TTBulletStyle) As Integer
        If matchIndex = "" Then
            Return -1
        End If

        matchIndex = matchIndex.ToUpper()
        Dim index As Integer = -1

        Select Case bulletStyle
            Case TTBulletStyle.Number_Zero_Based
                If Not Integer.TryParse(matchIndex, index) Then index = -1
            Case TTBulletStyle.Letter_Lowercase, TTBulletStyle.Letter_Uppercase
                Select Case matchIndex
                    Case "A"
                        index = 0
                    Case "B"
                        index = 1
                    Case "C"
                        index = 2
                    Case "D"
                        index = 3
                    Case "E"
                        index = 4
                    Case "F"
                        index = 5
                    Case "G"
                        index = 6
                    Case "H"
                        index = 7
                    Case "I"
                        index = 8
                    Case "J"
                        index = 9
                End Select
            Case TTBulletStyle.Number
                If Integer.TryParse(matchIndex, index) Then index = index - 1 Else index = -1
        End Select

        Return index
    End Function

    Public Property CorrectText() As String
        Get
            ' Type-specific text used for display; only multiple choice and true/false use the
            ' grey placeholder.
            Select Case _question.TPQuestionType
                Case TTQuestionType.MultipleChoice, TTQuestionType.Truefalse
                    Dim value As String = GetMultiChoiceCorrectText()
                    ' With nothing marked correct and the field unfocused, shows the localized
                    ' placeholder in grey. Otherwise shows the real text in black, even when it is
                    ' empty.
                    If value = "" AndAlso Not HasCorrectFocus Then
                        value = My.Resources.Localization.CorrectAnswers
                        SetCorrectTextGray()
                    Else
                        SetCorrectTextBlack()
                    End If
                    Return value
                Case TTQuestionType.ShortAnswer
                    Return GetShortAnswerCorrectText()
                Case TTQuestionType.Matching
                    Return GetMatchingCorrectText()
                Case Else
                    Return ""
            End Select
        End Get
        Set(ByVal value As String)
            ' Each type parses the text back into its own model. Short answer splits on ";" only,
            ' like the Keywords setter.
            Select Case _question.TPQuestionType
                Case TTQuestionType.MultipleChoice, TTQuestionType.Truefalse
                    SetMultiChoiceCorrectText(value)
                    _question.Base.QuestionListParent.MakeDirty()
                    NotifyPropertyChanged("CorrectText")
                    NotifyPropertyChanged("CorrectTextColor")
                Case TTQuestionType.ShortAnswer
                    DirectCast(_question.Base, ShortAnswerQuestion).SetKeywords(Split(value, ";"))
                    _question.Base.QuestionListParent.MakeDirty()
                    NotifyPropertyChanged("CorrectText")
                Case TTQuestionType.Matching
                    SetMatchingCorrectText(value)
                    _question.Base.QuestionListParent.MakeDirty()
                    NotifyPropertyChanged("CorrectText")
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Colour as a name string for the binding; only multiple choice and true/false can be grey.
    ''' </summary>
    Public ReadOnly Property CorrectTextColor() As String
        Get
            If _question.TPQuestionType = TTQuestionType.MultipleChoice OrElse _question.TPQuestionType = TTQuestionType.Truefalse Then
                Return _correctTextColor
            End If
            Return "Black"
        End Get
    End Property

    ''' <summary>
    ''' Notifies only on an actual change, because the CorrectText getter calls these on every read.
    ''' </summary>
    Public Sub SetCorrectTextBlack()
        If _correctTextColor <> "Black" Then
            _correctTextColor = "Black"
            NotifyPropertyChanged("CorrectTextColor")
        End If
    End Sub

    Public Sub SetCorrectTextGray()
        If _correctTextColor <> "Gray" Then
            _correctTextColor = "Gray"
            NotifyPropertyChanged("CorrectTextColor")
        End If
    End Sub

    Public Property Selected() As Boolean
        Get
            Return _selected
        End Get
        Set(ByVal value As Boolean)
            If value <> _selected Then
                ' Selecting a blade other than the expanded one collapses the expanded one first.
                If value AndAlso _expanded IsNot Nothing AndAlso Not Me Is _expanded Then
                    _expanded.Expanded = False
                End If

                _selected = value
                NotifyPropertyChanged("Selected")
            End If

            ' Raised on every write that leaves the blade selected, including a repeat True, so
            ' listeners can act again on the same blade.
            If _selected Then
                RaiseEvent SelectedChanged(Me)
            End If
        End Set
    End Property

    ''' <summary>
    ''' True only for the one blade held in the shared _expanded field. Expanding a blade collapses
    ''' the previous one through its own setter, which raises that blade's notification.
    ''' </summary>
    Public Property Expanded() As Boolean
        Get
            Return Me Is _expanded
        End Get
        Set(ByVal value As Boolean)
            If Not value Then
                If Me Is _expanded Then
                    _expanded = Nothing
                    NotifyPropertyChanged("Expanded")
                End If
            Else
                If Not Me Is _expanded Then
                    If _expanded IsNot Nothing Then
                        _expanded.Expanded = False
                    End If

                    _expanded = Me
                    NotifyPropertyChanged("Expanded")
                End If
            End If
        End Set
    End Property

    Public Property QuestionType() As QuestionBladeType
        Get
            ' Maps the question's type to a blade type. Multiple choice and true/false split into
            ' group assignment, true/false or plain multiple choice by their flags, and unknown
            ' types read as multiple choice.
            Select Case _question.Base.TPQuestionType
                Case TTQuestionType.MultipleChoice, TTQuestionType.Truefalse
                    If _question.Base.GroupAssignment Then
                        Return QuestionBladeType.GROUP_ASSIGNMENT
                    ElseIf CType(_question.Base, MultiChoiceQuestion).TrueFalse Then
                        Return QuestionBladeType.TRUE_FALSE
                    Else
                        Return QuestionBladeType.MULTIPLE_CHOICE
                    End If
                Case TTQuestionType.ShortAnswer
                    Return QuestionBladeType.SHORT_ANSWER
                Case TTQuestionType.Moment2Moment
                    Return QuestionBladeType.MOMENT2_MOMENT
                Case TTQuestionType.HotSpot
                    Return QuestionBladeType.HOTSPOT
                Case TTQuestionType.Matching
                    Return QuestionBladeType.MATCHING
                Case TTQuestionType.Numeric
                    Return QuestionBladeType.NUMERIC_RESPONSE
                Case TTQuestionType.Essay
                    Return QuestionBladeType.ESSAY
                Case TTQuestionType.PriorityRanking
                    Return QuestionBladeType.PRIORITY_RANKING
                Case Else
                    Return QuestionBladeType.MULTIPLE_CHOICE
            End Select
        End Get
        Set(ByVal value As QuestionBladeType)
            ' Writing the current type is a no-op, so no replacement question is built.
            If value = QuestionType Then Return
            If ChangeQuestionType(value) Then
                _question.Base.QuestionListParent.MakeDirty()
                NotifyPropertyChanged("QuestionType")
            Else
                ' When the change fails, for example when the hotspot image prompt is cancelled,
                ' the notification is posted through the first open form's message queue. It runs
                ' after this setter returns, and the bound control then re-reads the old type.
                ' This needs at least one open form.
                Dim f = Sub()
                            NotifyPropertyChanged("QuestionType")
                        End Sub

                Application.OpenForms(0).BeginInvoke(f)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raises the QuestionType notification without touching the question, so bound controls
    ''' re-read the current type.
    ''' </summary>
    Public Sub ForceQuestionType(ByVal value As QuestionBladeType)
        NotifyPropertyChanged("QuestionType")
    End Sub

    ''' <summary>
    ''' Appends a copy of each source answer, with its text, HTML and attached files, to dest. With
    ''' keepScores the value type and any overridden points are copied; without it every copy is
    ''' No_Score.
    ''' </summary>
    Private Shared Sub CopyAnswers(ByVal source As MultiChoiceQuestion, ByVal dest As MultiChoiceQuestion, Optional ByVal keepScores As Boolean = False)
        For Each oAnswer As TTAnswer In source.Answers
            Dim oNewAnswer As TTAnswer

            If keepScores Then
                oNewAnswer = dest.AddAnswer(oAnswer.Text, oAnswer.ValueType)

                If oAnswer.IsOverriden Then
                    oNewAnswer.SetPoints(oAnswer.Points)
                End If
            Else
                oNewAnswer = dest.AddAnswer(oAnswer.Text, TTValueType.No_Score)
            End If

            oNewAnswer.HTML = oAnswer.HTML
            For Each sFile As String In oAnswer.Files
                oNewAnswer.AddFile(sFile)
            Next
        Next
    End Sub


    ''' <summary>
    ''' Creates a new question of the given blade type in the session, fills it from the template or
    ''' from baseQuestion, and returns it; returns Nothing for unknown types or when no hotspot
    ''' image is chosen. The new question is added to the session, at the end going by
    ''' ChangeQuestionType, which moves it from the last index.
    ''' </summary>
    Public Shared Function AddQuestionBasedonBladeType(ByVal session As TTSession, ByVal bladeType As QuestionBladeType, Optional baseQuestion As TTQuestion = Nothing) As TTQuestion
        Dim oBaseQuestion As TTQuestion = Nothing
        Dim oNewQ As MultiChoiceQuestion = Nothing
        Dim oBaseMultiQ As MultiChoiceQuestion = Nothing
        Dim viewImg As Image

        ' Answers and bullet style can be carried over only from a multiple-choice source.
        If baseQuestion IsNot Nothing AndAlso baseQuestion.BaseQuestionType = TTQuestionType.MultipleChoice Then
            oBaseMultiQ = baseQuestion
        End If

        Select Case bladeType
            Case QuestionBladeType.MULTIPLE_CHOICE
                ' Plain multiple choice is created as a true/false question with the TrueFalse
                ' flag off, so both blade types share the same underlying question kind.
                oBaseQuestion = session.AddQuestion(TTQuestionType.Truefalse)
                oNewQ = oBaseQuestion
                oNewQ.GroupAssignment = False
                oNewQ.TrueFalse = False
                oNewQ.ResponseLimit = 1
            Case QuestionBladeType.SHORT_ANSWER
                oBaseQuestion = session.AddQuestion(TTQuestionType.ShortAnswer)
            Case QuestionBladeType.NUMERIC_RESPONSE
                oBaseQuestion = session.AddQuestion(TTQuestionType.Numeric)
            Case QuestionBladeType.ESSAY
                oBaseQuestion = session.AddQuestion(TTQuestionType.Essay)
            Case QuestionBladeType.MOMENT2_MOMENT
                oBaseQuestion = session.AddQuestion(TTQuestionType.Moment2Moment)
            Case QuestionBladeType.MATCHING
                oBaseQuestion = session.AddQuestion(TTQuestionType.Matching)
                oNewQ = oBaseQuestion
                oNewQ.ResponseLimit = 2
                oNewQ.AllowDuplicates = True
            Case QuestionBladeType.PRIORITY_RANKING
                oBaseQuestion = session.AddQuestion(TTQuestionType.PriorityRanking)
                oNewQ = oBaseQuestion
                oNewQ.ResponseLimit = 3
            Case QuestionBladeType.GROUP_ASSIGNMENT
                oBaseQuestion = session.AddQuestion(TTQuestionType.Truefalse)
                oNewQ = oBaseQuestion
                oBaseQuestion.GroupAssignment = True
                oNewQ.ResponseLimit = 1
                oNewQ.AllowDuplicates = False
            Case QuestionBladeType.TRUE_FALSE
                oBaseQuestion = session.AddQuestion(TTQuestionType.Truefalse)
                oNewQ = oBaseQuestion
                oNewQ.TrueFalse = True

                ' Template answers are replaced with exactly two, True then False, both No_Score;
                ' IsTrue and IsFalse depend on that order.
                oNewQ.ClearAnswers()
                oNewQ.AddAnswer(My.Resources.Localization.TrueText, TTValueType.No_Score)
                oNewQ.AddAnswer(My.Resources.Localization.FalseText, TTValueType.No_Score)
                oNewQ.ResponseLimit = 1
                oNewQ.AllowDuplicates = False
            Case QuestionBladeType.HOTSPOT
                ' The image is requested before the question is created, so cancelling leaves the
                ' session unchanged.
                viewImg = frmHotSpotEditor.PromptForImage(Nothing)
                If viewImg IsNot Nothing Then
                    oBaseQuestion = session.AddQuestion(TTQuestionType.HotSpot)
                    DirectCast(oBaseQuestion, HotSpotQuestion).SaveHotSpotImage(viewImg)
                Else
                    Return Nothing
                End If
            Case Else
                Return Nothing
        End Select

        oBaseQuestion.ApplyTemplate()
        oBaseQuestion.Text = My.Resources.Localization.EnterQuestionText

        If oNewQ IsNot Nothing Then
            oNewQ.GroupName = ""
            oNewQ.IncludeinParticipantList = False

            If bladeType = QuestionBladeType.MULTIPLE_CHOICE Then
                If oBaseMultiQ IsNot Nothing Then
                    oNewQ.BulletStyle = oBaseMultiQ.BulletStyle
                    ' Scores are kept only when the source is true/false, so a true/false question
                    ' becoming multiple choice keeps which answer is correct. A multiple-choice
                    ' source comes over with every answer No_Score.
                    CopyAnswers(oBaseMultiQ, oNewQ, oBaseMultiQ.TrueFalse)
                    oNewQ.ResponseLimit = oBaseMultiQ.ResponseLimit
                End If
            Else
                oNewQ.AllOrNothingScoring = False
                If oBaseMultiQ IsNot Nothing Then
                    oNewQ.BulletStyle = oBaseMultiQ.BulletStyle
                    ' A new true/false question keeps its True/False answers and does not take the
                    ' source's answers.
                    If Not oNewQ.TrueFalse Then
                        CopyAnswers(oBaseMultiQ, oNewQ)

                        If oNewQ.TPQuestionType <> TTQuestionType.Truefalse Then
                            If oBaseQuestion.GroupAssignment Then
                                oNewQ.ResponseLimit = 1
                            ElseIf oNewQ.TPQuestionType = TTQuestionType.PriorityRanking Then
                                oNewQ.ResponseLimit = oBaseMultiQ.ResponseLimit
                                ' A response limit below 2 coming from the source is raised to the
                                ' type's minimum: 3 for priority ranking and 2 for the others,
                                ' matching the values set at creation.
                                If oNewQ.ResponseLimit < 2 Then
                                    oNewQ.ResponseLimit = 3
                                End If
                            Else
                                oNewQ.ResponseLimit = oBaseMultiQ.ResponseLimit
                                If oNewQ.ResponseLimit < 2 Then
                                    oNewQ.ResponseLimit = 2
                                End If
                            End If

                            If oNewQ.TPQuestionType = TTQuestionType.Matching Then
                                oNewQ.AllOrNothingScoring = oBaseMultiQ.AllOrNothingScoring
                            End If
                        End If
                    End If
                End If
            End If

            ' Without a source question, answers come from the template: NumberOfChoices default
            ' answers, or 4 when there is no template. A true/false question keeps its two
            ' answers.
            If oBaseMultiQ Is Nothing Then
                oNewQ.BulletStyle = session.Template.BulletStyle

                If Not (oNewQ.TrueFalse) Then
                    Dim baseAnswerCount As Integer
                    If Not session.Template Is Nothing Then
                        baseAnswerCount = session.Template.NumberOfChoices
                    Else
                        baseAnswerCount = 4
                    End If
                    For i As Integer = 1 To baseAnswerCount
                        oNewQ.AddAnswer(My.Resources.Localization.DefaultAnswerText, TTValueType.No_Score)
                    Next
                End If
            End If

        End If

        If bladeType = QuestionBladeType.MATCHING Then
            Dim oNewMQ As MatchingQuestion = oNewQ

            ' Every starting match gets the default text and points at the first answer, so
            ' GetMatchingCorrectText always finds an answer for each match.
            For i As Integer = 0 To oNewMQ.MatchCount - 1
                oNewMQ.Match(i).Text = My.Resources.Localization.DefaultMatchText
                oNewMQ.Match(i).HTML = ""
                oNewMQ.Match(i).Answer = oNewMQ.Answers(0)
            Next
        End If

        ' Fresh identifiers ensure the copy is not confused with the question it replaces.
        oBaseQuestion.SourceID = ShowGUID(Guid.NewGuid())
        oBaseQuestion.GUID = Guid.NewGuid
        oBaseQuestion.Anonymous = False

        ' A source question supplies the text, media, timing, scoring, group and standards,
        ' overwriting the template prompt set above. Otherwise those settings come from the
        ' session template.
        If baseQuestion IsNot Nothing Then
            oBaseQuestion.Text = baseQuestion.Text

            oBaseQuestion.HTML = baseQuestion.HTML

            For Each s As String In baseQuestion.Files
                oBaseQuestion.AddFile(s)
            Next

            oBaseQuestion.FirstResponseOnly = baseQuestion.FirstResponseOnly
            oBaseQuestion.ScoringInfo.SpeedScoring = baseQuestion.ScoringInfo.SpeedScoring
            oBaseQuestion.ScoringInfo.Correct = baseQuestion.ScoringInfo.Correct
            oBaseQuestion.ScoringInfo.Incorrect = baseQuestion.ScoringInfo.Incorrect
            oBaseQuestion.CountdownTimer = baseQuestion.CountdownTimer
            oBaseQuestion.CountdownTime = baseQuestion.CountdownTime
            oBaseQuestion.ShowResults = baseQuestion.ShowResults
            oBaseQuestion.UseCorrectAnswerIndicator = baseQuestion.UseCorrectAnswerIndicator
            oBaseQuestion.ResponseGrid = baseQuestion.ResponseGrid
            oBaseQuestion.Group = baseQuestion.Group
            For Each s As TTStandard In baseQuestion.Standards
                oBaseQuestion.Standards.Add(s)
            Next
        Else
            oBaseQuestion.CountdownTimer = session.Template.CountdownTimer
            oBaseQuestion.CountdownTime = session.Template.CountdownTime
            oBaseQuestion.ScoringInfo.Correct = session.Template.CorrectValue
            oBaseQuestion.ScoringInfo.Incorrect = session.Template.IncorrectValue
            oBaseQuestion.UseCorrectAnswerIndicator = session.Template.CorrectAnswerIndicator
            oBaseQuestion.ShowResults = session.Template.ShowResults
            oBaseQuestion.ResponseGrid = session.Template.ResponseGrid

        End If

        Return oBaseQuestion
    End Function

    ''' <summary>
    ''' Replaces the bound question with a new one of the given type, built by
    ''' AddQuestionBasedonBladeType from the old one. Returns False, leaving everything unchanged,
    ''' when no question could be built.
    ''' </summary>
    Public Function ChangeQuestionType(ByVal value As QuestionBladeType) As Boolean
        Dim index As Integer = 0

        Dim oOldBaseQuestion As TTQuestion = _question.Base
        Dim oOldParent As Object = _question.Parent
        Dim oSession As TTSession = _question.Base.Parent

        Dim oNewBaseQuestion As TTQuestion = AddQuestionBasedonBladeType(oSession, value, oOldBaseQuestion)

        If oNewBaseQuestion IsNot Nothing Then
            ' The old position is read before _question is reassigned. The new question, appended
            ' last, is then moved into that slot.
            index = oSession.IndexOf(_question.Base)
            oSession.MoveQuestion(oSession.QuestionCount - 1, index)

            _question = oNewBaseQuestion
            ' Each version that holds the old question gets the new one at the same index. For
            ' multiple choice the old per-version answer order is reapplied, except when
            ' converting to true/false, whose two answers are rebuilt.
            For Each oVersion As TTVersion In oSession.Versions
                index = oVersion.IndexOf(oOldBaseQuestion)

                If index > -1 Then
                    Dim oVersionedOldBaseQuestion As TTVersionedMultiChoiceQuestion = Nothing

                    If oVersion.Questions(index).Base.BaseQuestionType = TTQuestionType.MultipleChoice Then
                        oVersionedOldBaseQuestion = oVersion.Questions(index)
                    End If

                    oVersion.AddQuestion(oNewBaseQuestion)
                    oVersion.MoveQuestion(oVersion.QuestionCount - 1, index)

                    If oVersion.Questions(index).Base.BaseQuestionType = TTQuestionType.MultipleChoice Then
                        Dim oVersionedNewBaseQuestion As TTVersionedMultiChoiceQuestion = oVersion.Questions(index)

                        If oVersionedOldBaseQuestion IsNot Nothing AndAlso value <> QuestionBladeType.TRUE_FALSE Then
                            oVersionedNewBaseQuestion.MapAnswers(oVersionedOldBaseQuestion.AnswerMap)
                        End If
                    End If

                    ' When the blade was bound to a version's copy, it rebinds to that version's
                    ' new copy rather than the session question.
                    If oVersion Is oOldParent Then
                        _question = oVersion.Questions(index)
                    End If
                End If
            Next

            ' The old question is removed only after every version has been given the replacement.
            oOldBaseQuestion.Remove()

            ' Writing the getter's text back through the setter parses the copied answers into
            ' consistent Correct and Incorrect marks.
            If oNewBaseQuestion.BaseQuestionType = TTQuestionType.MultipleChoice Or oNewBaseQuestion.BaseQuestionType = TTQuestionType.Truefalse Then
                CorrectText = CorrectText
            End If

            _question.Base.QuestionListParent.MakeDirty()

            ' Almost every derived property depends on the type, so they are all re-notified, with
            ' IsNeither added for the newly built true/false answers.
            NotifyPropertyChanged("AnswerCount")
            NotifyPropertyChanged("CorrectText")
            NotifyPropertyChanged("CorrectTextColor")
            NotifyPropertyChanged("ResponseLimit")
            NotifyPropertyChanged("MinValue")
            NotifyPropertyChanged("MaxValue")
            NotifyPropertyChanged("AccValue")

            If value = QuestionBladeType.TRUE_FALSE Then
                NotifyPropertyChanged("IsNeither")
            End If
        End If

        Return oNewBaseQuestion IsNot Nothing
    End Function

    ''' <summary>
    ''' Relays changes made directly on the question under the names the blade exposes. A change to
    ''' ResponseLimit means MatchCount for matching and ResponseLimit for priority ranking, and is
    ''' ignored for other types.
    ''' </summary>
    Private Sub oQuestion_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles _question.PropertyChanged
        If _ingoreQuestionPropertyChange Then Return
        Select Case e.PropertyName
            Case "Text"
                NotifyPropertyChanged("Text")
            Case "Answers"
                NotifyPropertyChanged("CorrectText")
                NotifyPropertyChanged("AnswerCount")
            Case "ResponseLimit"
                If _question.TPQuestionType = TTQuestionType.Matching Then
                    NotifyPropertyChanged("CorrectText")
                    NotifyPropertyChanged("MatchCount")
                ElseIf _question.TPQuestionType = TTQuestionType.PriorityRanking Then
                    NotifyPropertyChanged("ResponseLimit")
                End If
            Case "Keywords"
                NotifyPropertyChanged("Keywords")
        End Select
    End Sub




End Class
End Namespace
