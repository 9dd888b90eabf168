' Enumerations of the session library. Spellings of one meaning are alias members of one value.

Public Enum TTQuestionType
    ''' <summary>
    ''' Every spelling on a line is an alias of one value, so any of them compares equal and
    ''' Enum.Parse of any gives that value. Formatting a value back to text (ToString, GetName)
    ''' returns just one of its aliases, and .NET does not define which one.
    ''' </summary>
    None = 0 : Undefined = 0 : Unknown = 0
    MultipleChoice = 1 : SingleChoice = 1 : MC = 1 : MultiChoice = 1 : MULTI_CHOICE = 1 : MULTIPLE_CHOICE = 1 : MultipleChoiceQuestion = 1 : QUESTION_MULTIPLE_CHOICE = 1 : MC_Question = 1 : tpMultipleChoiceQuestion = 1 : tpNominalQuestion = 1
    TrueFalse = 2 : TF = 2 : TrueFalseQuestion = 2 : tpBinaryQuestion = 2
    MultipleResponse = 3 : MultiSelect = 3 : MULTI_RESPONSE = 3 : MULTIPLE_ANSWER = 3 : MultiChoiceMulti = 3 : MultiChoiceMultiResponse = 3 : QUESTION_MULTIPLE_RESPONSE = 3
    Matching = 4 : MatchingQuestion = 4 : QUESTION_MATCHING = 4
    PriorityRanking = 5 : RankOrder = 5 : PRIORITY_RANKING = 5 : Order = 5
    ShortAnswer = 6 : SA = 6 : SHORT_ANSWER = 6 : QUESTION_SHORTANSWER = 6 : Short_Fill_In = 6 : FillInTheBlank = 6
    Numeric = 7 : NR = 7 : NumericResponse = 7 : Numeric_Response = 7 : QUESTION_NUMERIC = 7
    Essay = 8 : QUESTION_ESSAY = 8 : LongAnswer = 8 : Open = 8
    M2M = 9 : Moment2Moment = 9 : M2MOld = 9 : QUESTION_ONESTAR = 9 : QUESTION_MATCHINGMULTIPLE = 9
    Hotspot = 10
    Likert = 11 : LikertQuestion = 11
    YesNo = 12 : QUESTION_YESNO = 12
    AdvancedMultipleChoice = 13
    Categorize = 14
    CustomQuestion = 15
    Draw = 16
    Dropdown = 17
    Exclusive = 18
    handScoring = 19
    HighlightQuestion = 20
    INFO_SLIDE = 21 : Message = 21
    M2M_Feedback = 22
    M2S = 23
    MCMA_H = 24
    MCMA_V = 25
    MCSA_H = 26
    MCSA_V = 27
    PassageItem = 28
    Timer = 29
    WebBrowser = 30
    Survey = 31
End Enum

''' <summary>
''' Values start at 1, so a field of this type left at its default holds 0, which names no member.
''' Declaration order does not matter, since every value is explicit.
''' </summary>
Public Enum eQuestionType
    ''' <summary>
    ''' The values 1 to 9 mean the same as TTQuestionType's members of like names, so an integer
    ''' cast between the two keeps them.
    ''' </summary>
    MultipleChoice = 1 : MultiChoice = 1 : eMCQuestion = 1 : Multiple_Choice_Question = 1 : TTMultipleChoiceQuestion = 1
    MultiSelect = 3 : eMRQuestion = 3 : TTMultipleResponseQuestion = 3 : AllThatApply = 3
    TrueFalse = 2 : True_False = 2
    Matching = 4 : Matching_Question = 4 : CrossReference = 4
    Ranking = 5 : Priority_Ranking_Question = 5 : PriorityRanking = 5
    ShortAnswer = 6 : Short_Answer_Question = 6
    Numeric = 7 : Numeric_Response_Question = 7 : Numerical = 7
    Essay = 8 : Essay_Question = 8 : FreeResponse = 8
    eM2MQuestion = 9 : Moment2Moment_Question = 9
    ''' <summary>
    ''' Above 9 the two question enums part: 13 is FillInBlank here but AdvancedMultipleChoice in
    ''' TTQuestionType, and 15 is Poll here but CustomQuestion there.
    ''' </summary>
    FillInBlank = 13
    Mdv = 14
    Poll = 15 : Survey = 15
    Section = 16
    SELECTED_VALUE_QUEST = 17
End Enum

Public Enum TTBulletStyle
    ''' <summary>
    ''' The values run 0 to 8 with no gap.
    ''' </summary>
    Alpha = 0 : UpperAlpha = 0 : UppercaseAlpha = 0 : UpperCaseLetter = 0 : Letter_Uppercase = 0 : easUpperAlpha = 0 : TTCapitalLetter = 0 : AlphaOrNumeric = 0 : AlphaNumeric = 0
    Number = 1 : Numbers = 1 : Numeric = 1 : Numerical = 1 : NumericBaseOne = 1 : TTNumber = 1
    _0_9 = 2 : Number_Zero_Based = 2 : NumberZero = 2 : NumericBaseZero = 2 : O = 2
    LowercaseAlpha = 3 : LowerAlpha = 3 : LowerCaseLetter = 3 : Letter_Lowercase = 3 : easLowerAlpha = 3
    easLowerRoman = 4
    easUpperRoman = 5
    TTSmallSquare = 6
    TTSmallTriangle = 7
    None = 8
End Enum

''' <summary>
''' The values 0, 1, 2, 3 and 8 line up with TTBulletStyle's upper letters, one-based numbers,
''' zero-based numbers, lower letters and None, so an integer cast keeps them. The values 9 and 10
''' have no member in TTBulletStyle.
''' </summary>
Public Enum eBulletStyle
    Alphabetic = 0 : AlphaUCase = 0 : AsciiAUpper = 0 : Bullet_Letter_Upper = 0 : LetterUpper = 0 : Letters = 0 : UpperAlpha = 0 : Uppercase = 0
    Numeric = 1 : AsciiN = 1 : AsciiNBullets = 1 : Bullet_Number = 1 : NumberOneBased = 1 : DisplayBullets = 1 : Number_One = 1
    NumberZeroBased = 2 : NumericStartAtZero = 2 : Number_Zero = 2 : Number_Zero_2 = 2
    AsciiALower = 3 : Bullet_Letter_Lower = 3 : LetterLower = 3 : LowerAlpha = 3 : Lowercase = 3
    None = 8 : Bullet_None = 8 : NoBullets_Indent = 8 : NoBullets_NoIndent = 8 : OptionalBullets = 8
    Asian = 9
    Italic = 10
End Enum

''' <summary>
''' Numbers are stored as they are, so the aliases of a line cannot be told apart once saved.
''' </summary>
Public Enum TTSessionType
    None = 0
    Session = 1 : SessionFile = 1 : TurningPointSession = 1 : TurningPoint = 1 : IN_CLASS = 1 : Roster = 1
    QuestionList = 2
    NewQuestionList = 3
    Manual = 4 : offline = 4
    SELFPACED = 5 : SelfPacedSession = 5 : SELFPACED_POLL = 5 : TorleVia = 5
    TurningPointAnywhereSession = 6 : TurningPointAnywhere = 6 : Anywhere = 6
    ClassTool = 7
    DeletedItemsLegacy = 8
    IGORASSESSMENT = 9
    LckImport = 10
    PocketPoint = 11
    REVIEW = 12
    TurningToolsQuizSession = 13 : Quiz = 13
    AnswerKey = 14
End Enum

Public Enum TTValueType
    ''' <summary>
    ''' NotSet is the default of a field of this type, so a value never graded reads as NoAnswer and
    ''' No_Score as well.
    ''' </summary>
    NotSet = 0 : NONE = 0 : CT_None = 0 : No_Score = 0 : NoAnswer = 0
    Correct = 1 : CorrectValue = 1 : CT_Correct = 1 : Positive = 1
    Incorrect = 2 : IncorrectValue = 2 : Negative = 2
    Spoiled = 3
    Text = 4
End Enum

''' <summary>
''' The values 0 to 2 line up with TTValueType. Spoiled and Text have no counterpart here.
''' </summary>
Public Enum eValueType
    None = 0 : NoValue = 0
    Correct = 1
    Incorrect = 2
End Enum

''' <summary>
''' AcceptableValue is 0, so a numeric response whose kind was never set reads as an acceptable
''' value.
''' </summary>
Public Enum NumericResponseValueType
    AcceptableValue = 0 : AccValue = 0 : Answer = 0
    AcceptableValueTolerance = 1
    Range = 2 : NumberInRange = 2 : NumericRange = 2
    AcceptableAndRange = 3 : RangeAccValue = 3
    Keyword = 4 : Keywords = 4 : RangeKeywords = 4
    Expression = 5
    Options = 6
End Enum

Public Enum TTSubmitStatus
    ''' <summary>
    ''' An unset status reads as NotSent. Temporary and InProgress are the same value as LoggedIn.
    ''' </summary>
    NotSent = 0 : None = 0
    NotReceived = 1
    LoggedIn = 2 : InProgress = 2 : Temporary = 2
    Submitted = 3 : Complete = 3 : SavedComplete = 3
    Invalid = 4 : SavedInvalidTest = 4
End Enum

Public Enum TTParticipantDisplay
    ''' <summary>
    ''' udUserID has a value of its own, 3, while each other ud spelling is an alias.
    ''' </summary>
    ID = 0 : udID = 0
    Name = 1 : udName = 1
    IDAndName = 2
    udUserID = 3
End Enum

Public Enum TTScoreCalculation
    ''' <summary>
    ''' AllQuestions is the default (0), so an unset calculation counts all questions.
    ''' </summary>
    AllQuestions = 0 : Cumulative = 0 : total = 0
    GameQuestionsOnly = 1
    SingleScore = 2
End Enum

Public Enum eSessionType
    Live = 0
    Discussion = 1
End Enum

Public Enum QuestionListTypes
    Poll = 0
End Enum

Public Enum eQuestionListType
    Master = 0
    Version = 1
End Enum

Public Enum ttQuestionListType
    qlMaster = 0
    qlVersion = 1
End Enum

Public Enum TTSortedParticipant
    firstname = 0
    lastname = 1
    userid = 2
End Enum
