' Defines the XML data records exchanged with an assessment web service, and the event-argument
' types that return the results of asynchronous calls to that service. Every data class derives
' from the empty baseVO. The XmlInclude list on baseVO lets XmlSerializer map an xsi:type back to
' the right subclass when a value is declared as the base type. nameIdContainerVO and
' testSessionInfoVO group arrays of the smaller records, so one response can carry several kinds
' of lists at once. Each CompletedEventArgs class holds a raw results array and returns its first
' entry, cast to one type, only after the base class has rethrown any stored error or
' cancellation.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace AcuityService
    
    ''' <summary>
    ''' Shared response container: six of the completed-event classes below type their Result as
    ''' this class, so a given call may fill only some of the six arrays and leave the others
    ''' Nothing. Callers should check each list before use. The XmlType namespace is the one written
    ''' into xsi:type names for this class, so it has to stay equal to the service schema's
    ''' namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://assessments.example/Clicker")>  _
    Public Class nameIdContainerVO
        Inherits baseVO
        
        ''' <summary>
        ''' Arrays are held exactly as received; nothing here sorts them, removes duplicates or
        ''' enforces a length.
        ''' </summary>
        Private assessmentListField() As assessmentInfoVO
        
        Private assignmentListField() As assignmentInfoVO
        
        Private classListField() As nameIdVO
        
        Private districtListField() As nameIdVO
        
        Private schoolListField() As nameIdVO
        
        Private subjectListField() As nameIdVO
        
        ''' <summary>
        ''' XmlElement on an array, with no XmlArray attribute, writes each item as a repeated
        ''' sibling "assessmentList" element directly inside the parent, with no wrapper element.
        ''' Unqualified keeps those element names out of the namespace. IsNullable writes a Nothing
        ''' item as an element marked xsi:nil. A Nothing array writes no elements at all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("assessmentList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public Property assessmentList() As assessmentInfoVO()
            Get
                Return Me.assessmentListField
            End Get
            Set
                ' The setter stores the caller's array reference without copying it, so later
                ' changes made through that reference show through this property; the same holds
                ' for every array property in this file.
                Me.assessmentListField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same flattened, nullable-item layout as assessmentList, but with items typed
        ''' assignmentInfoVO, whose id is a String rather than the Long used by nameIdVO.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("assignmentList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public Property assignmentList() As assignmentInfoVO()
            Get
                Return Me.assignmentListField
            End Get
            Set
                Me.assignmentListField = value
            End Set
        End Property
        
        ''' <summary>
        ''' classList, districtList, schoolList and subjectList all use nameIdVO items, so in the
        ''' XML only the repeated element name tells the four kinds apart. Changing any of these
        ''' name strings changes the wire format.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("classList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public Property classList() As nameIdVO()
            Get
                Return Me.classListField
            End Get
            Set
                Me.classListField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("districtList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public Property districtList() As nameIdVO()
            Get
                Return Me.districtListField
            End Get
            Set
                Me.districtListField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("schoolList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public Property schoolList() As nameIdVO()
            Get
                Return Me.schoolListField
            End Get
            Set
                Me.schoolListField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("subjectList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public Property subjectList() As nameIdVO()
            Get
                Return Me.subjectListField
            End Get
            Set
                Me.subjectListField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://assessments.example/Clicker")>  _
    Public Class assessmentInfoVO
        Inherits baseVO
        
        ''' <summary>
        ''' Kept as text with no conversion to Boolean, so whatever token the service sends reaches
        ''' callers unchanged, and any test on it has to be a string comparison.
        ''' </summary>
        Private availForClickerField As String
        
        ''' <summary>
        ''' testId is a String here and in studentResponseVO and testSessionInfoVO, so matching
        ''' records across those types is a text comparison; "01" and "1" do not match.
        ''' </summary>
        Private testIdField As String
        
        Private testNameField As String
        
        ''' <summary>
        ''' With no element name given, XmlElement uses the property name as the element name.
        ''' Renaming this property therefore renames the XML element and stops it binding to the
        ''' service's data.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property availForClicker() As String
            Get
                Return Me.availForClickerField
            End Get
            Set
                Me.availForClickerField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property testId() As String
            Get
                Return Me.testIdField
            End Get
            Set
                Me.testIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property testName() As String
            Get
                Return Me.testNameField
            End Get
            Set
                Me.testNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Each of the eight subclasses in this namespace is listed here. A new subclass that may be
    ''' sent where baseVO is declared needs its own XmlInclude entry; otherwise XmlSerializer
    ''' rejects it as an unexpected type when writing.
    ''' </summary>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(questionInfoVO)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(testSessionInfoVO)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(nameIdVO)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(studentInfoVO)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(nameIdContainerVO)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(assessmentInfoVO)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(studentResponseVO)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(assignmentInfoVO)),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://assessments.example/Clicker")>  _
    Public Class baseVO
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://assessments.example/Clicker")>  _
    Public Class studentResponseVO
        Inherits baseVO
        
        ''' <summary>
        ''' Answer strings are kept in received order. Nothing here checks their count or content
        ''' against any other record.
        ''' </summary>
        Private answersField() As String
        
        ''' <summary>
        ''' queueKey is a Long value type, so a missing element deserializes as 0. There is no
        ''' companion Specified member to tell a missing value from a real zero.
        ''' </summary>
        Private queueKeyField As Long
        
        Private studentIdField As String
        
        Private testIdField As String
        
        ''' <summary>
        ''' IsNullable lets a single Nothing entry inside answers travel as xsi:nil and come back as
        ''' Nothing at the same position, which keeps later entries at the same indexes.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("answers", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public Property answers() As String()
            Get
                Return Me.answersField
            End Get
            Set
                Me.answersField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Because there is no Specified or ShouldSerialize member, this Long is always written,
        ''' including when it still holds its default of 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property queueKey() As Long
            Get
                Return Me.queueKeyField
            End Get
            Set
                Me.queueKeyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' studentId is a String here and in studentInfoVO, so pairing a response with a student is
        ''' a text comparison.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property studentId() As String
            Get
                Return Me.studentIdField
            End Get
            Set
                Me.studentIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property testId() As String
            Get
                Return Me.testIdField
            End Get
            Set
                Me.testIdField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://assessments.example/Clicker")>  _
    Public Class nameIdVO
        Inherits baseVO
        
        ''' <summary>
        ''' id is a Long, while the other records in this file carry their identifiers as Strings;
        ''' moving an id between the two kinds needs explicit parsing and handling of values that
        ''' are not numeric.
        ''' </summary>
        Private idField As Long
        
        ''' <summary>
        ''' An absent name element leaves this field Nothing, since String has no default text.
        ''' </summary>
        Private nameField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property id() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://assessments.example/Clicker")>  _
    Public Class assignmentInfoVO
        Inherits baseVO
        
        ''' <summary>
        ''' assignmentId is a String, unlike the Long id of nameIdVO, so an assignment and a
        ''' nameIdVO entry with the same number do not compare equal without conversion.
        ''' </summary>
        Private assignmentIdField As String
        
        Private availForClickerField As String
        
        ''' <summary>
        ''' Dates are stored as plain strings with no parsing, so their format and time zone are
        ''' whatever the service sends. Ordering them as strings is correct only if that format
        ''' sorts lexically, such as year-month-day.
        ''' </summary>
        Private endDateField As String
        
        Private nameField As String
        
        ''' <summary>
        ''' startDate gets the same handling as endDate; no check is made that it precedes endDate.
        ''' </summary>
        Private startDateField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property assignmentId() As String
            Get
                Return Me.assignmentIdField
            End Get
            Set
                Me.assignmentIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property availForClicker() As String
            Get
                Return Me.availForClickerField
            End Get
            Set
                Me.availForClickerField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property endDate() As String
            Get
                Return Me.endDateField
            End Get
            Set
                Me.endDateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property startDate() As String
            Get
                Return Me.startDateField
            End Get
            Set
                Me.startDateField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://assessments.example/Clicker")>  _
    Public Class studentInfoVO
        Inherits baseVO
        
        ''' <summary>
        ''' Name parts are stored separately and never combined here, so any display order is left
        ''' to the caller.
        ''' </summary>
        Private firstNameField As String
        
        Private lastNameField As String
        
        ''' <summary>
        ''' queueKey also appears on studentResponseVO with the same Long type, which lets the two
        ''' records be matched by number. A missing value reads as 0 on either side.
        ''' </summary>
        Private queueKeyField As Long
        
        Private studentIdField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property firstName() As String
            Get
                Return Me.firstNameField
            End Get
            Set
                Me.firstNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property lastName() As String
            Get
                Return Me.lastNameField
            End Get
            Set
                Me.lastNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property queueKey() As Long
            Get
                Return Me.queueKeyField
            End Get
            Set
                Me.queueKeyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property studentId() As String
            Get
                Return Me.studentIdField
            End Get
            Set
                Me.studentIdField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://assessments.example/Clicker")>  _
    Public Class questionInfoVO
        Inherits baseVO
        
        ''' <summary>
        ''' correctAnswer is kept as text and is not checked against noOfChoices or against any
        ''' answers array.
        ''' </summary>
        Private correctAnswerField As String
        
        ''' <summary>
        ''' noOfChoices is an Integer with no range check. A missing element deserializes as 0, the
        ''' same as an explicit zero.
        ''' </summary>
        Private noOfChoicesField As Integer
        
        ''' <summary>
        ''' probdKey is used as it stands: it is a Long that defaults to 0 when absent.
        ''' </summary>
        Private probdKeyField As Long
        
        ''' <summary>
        ''' Nothing here enforces that questionNo values are unique, contiguous or in array order
        ''' within a questionList.
        ''' </summary>
        Private questionNoField As Integer
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property correctAnswer() As String
            Get
                Return Me.correctAnswerField
            End Get
            Set
                Me.correctAnswerField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property noOfChoices() As Integer
            Get
                Return Me.noOfChoicesField
            End Get
            Set
                Me.noOfChoicesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property probdKey() As Long
            Get
                Return Me.probdKeyField
            End Get
            Set
                Me.probdKeyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property questionNo() As Integer
            Get
                Return Me.questionNoField
            End Get
            Set
                Me.questionNoField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://assessments.example/Clicker")>  _
    Public Class testSessionInfoVO
        Inherits baseVO
        
        ''' <summary>
        ''' questionList and studentList use the flattened layout: repeated questionList and
        ''' studentList elements, with no wrapper, directly under the session element.
        ''' </summary>
        Private questionListField() As questionInfoVO
        
        Private studentListField() As studentInfoVO
        
        ''' <summary>
        ''' This testId is the session-level identifier. The nested question and student records
        ''' carry no testId of their own.
        ''' </summary>
        Private testIdField As String
        
        <System.Xml.Serialization.XmlElementAttribute("questionList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public Property questionList() As questionInfoVO()
            Get
                Return Me.questionListField
            End Get
            Set
                Me.questionListField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("studentList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public Property studentList() As studentInfoVO()
            Get
                Return Me.studentListField
            End Get
            Set
                Me.studentListField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property testId() As String
            Get
                Return Me.testIdField
            End Get
            Set
                Me.testIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps the outcome of one asynchronous call. The base AsyncCompletedEventArgs holds the
    ''' error, the cancellation flag and the user state, and this class adds only the raw results
    ''' array and a typed accessor for it.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class getVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only index 0 of this array is ever read. Any further entries are ignored.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend restricts construction to code in the same assembly. The first three base
        ''' arguments become the Error, Cancelled and UserState properties.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' RaiseExceptionIfNecessary throws InvalidOperationException when the call was
                ' cancelled, or a TargetInvocationException wrapping Error when one was recorded.
                ' Checking first means a failed call surfaces its real error rather than an index
                ' or cast failure on a results array that may be Nothing.
                Me.RaiseExceptionIfNecessary
                ' CType from Object to String follows Visual Basic conversion rules, and a Nothing
                ' entry yields Nothing. An empty results array throws IndexOutOfRangeException
                ' here.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class authenticateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Stores the results reference without copying it, so the caller's array and this object
        ''' share the same entries.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Long
            Get
                ' Like the other Result properties, this one rethrows any stored error or
                ' cancellation on every read, not just the first.
                Me.RaiseExceptionIfNecessary
                ' CType of a Nothing entry to Long yields 0, so a missing value cannot be told
                ' apart from a genuine 0 result. A boxed value that is not numeric raises a
                ' conversion exception.
                Return CType(Me.results(0),Long)
            End Get
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class getDistrictListByUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As nameIdContainerVO
            Get
                Me.RaiseExceptionIfNecessary
                ' Casting to a class type returns Nothing for a Nothing entry and throws
                ' InvalidCastException for an object of another type. Which of the container's
                ' lists are filled depends on what the service returned.
                Return CType(Me.results(0),nameIdContainerVO)
            End Get
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class getSchoolListByUserAndDistrictCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As nameIdContainerVO
            Get
                Me.RaiseExceptionIfNecessary
                ' The same container type comes back for the school lookup, so callers still have
                ' to test the relevant array for Nothing rather than assume it is filled.
                Return CType(Me.results(0),nameIdContainerVO)
            End Get
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class getClassListByUserAndSchoolCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As nameIdContainerVO
            Get
                Me.RaiseExceptionIfNecessary
                ' Each read performs the error check and the cast again. Caching the value in a
                ' local avoids repeating that work and repeating any exception.
                Return CType(Me.results(0),nameIdContainerVO)
            End Get
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class getSubjectsByUserAndClassCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As nameIdContainerVO
            Get
                Me.RaiseExceptionIfNecessary
                ' The container returned here is the same object stored in results, so changes to
                ' its arrays are visible to every handler that receives these event arguments.
                Return CType(Me.results(0),nameIdContainerVO)
            End Get
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class getAssessmentListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As nameIdContainerVO
            Get
                Me.RaiseExceptionIfNecessary
                ' An empty response from the service arrives as a container whose arrays are
                ' Nothing, not as an exception; only the error and cancellation paths throw.
                Return CType(Me.results(0),nameIdContainerVO)
            End Get
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class getAssignmentListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As nameIdContainerVO
            Get
                Me.RaiseExceptionIfNecessary
                ' Same shape as the other container results: the error is checked first, then
                ' entry 0 is cast to nameIdContainerVO.
                Return CType(Me.results(0),nameIdContainerVO)
            End Get
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Class generateClassRosterForAssignmentsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The returned testSessionInfoVO bundles both question and student arrays. Either array
        ''' may be Nothing if the service sent no elements for it.
        ''' </summary>
        Public ReadOnly Property Result() As testSessionInfoVO
            Get
                Me.RaiseExceptionIfNecessary
                ' A result of any type other than testSessionInfoVO causes InvalidCastException
                ' here, after the error check has passed.
                Return CType(Me.results(0),testSessionInfoVO)
            End Get
        End Property
    End Class
    
End Namespace
