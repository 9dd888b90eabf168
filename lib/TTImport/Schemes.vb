' Import schemes: how a delimited participant file maps onto participant fields. A scheme file
' (.tpex, kept in the repository's schemes folder) holds <ImportScheme> and/or <ExportScheme>
' elements with <Column> children.
Imports System.IO

''' <summary>Participant fields a built-in scheme column holds (its Value is the number as text).</summary>
Public Enum ExportType
    ''' <summary>
    ''' The numbers stored as text in a scheme column's Value attribute. eColumnBuiltInValue names
    ''' only 0 through 7, so lmsId (8) and Email (9) have no name there.
    ''' </summary>
    Participant = 0
    DevicePart = 1
    FirstName = 2
    LastName = 3
    Userinfo = 4
    VotingWeight = 5
    InitialPoints = 6
    CombinedName = 7
    lmsId = 8
    Email = 9
End Enum

Public Class TTSchemeColumn
    Public Enum eColumnType
        ''' <summary>
        ''' Several names share one number, so a column read from a file can only be told apart by
        ''' its number. Test a column by value, not by the text ToString gives, because ToString may
        ''' show any alias.
        ''' </summary>
        TTParticipantOrGroup = 0 : BuiltIn = 0 : BuiltInParticipantField = 0
        UserInfo = 1 : Custom = 1
        Delimiter = 2
        Literal = 3
        QuestionResponse = 4
    End Enum

    ''' <summary>The same numbers as ExportType, so one scheme file serves both.</summary>
    Public Enum eColumnBuiltInValue
        Registration = 0
        Smart = 1
        FirstName = 2
        LastName = 3
        UserId = 4
        VotingWeight = 5
        InitialPoints = 6
        LastNameFirstNameCSV = 7
    End Enum

    Public Enum eTrimType
        None = 0
        ''' <summary>
        ''' Each pair of names is an alias for the same stored number, so both spellings match the
        ''' same TrimLocation read from a file.
        ''' </summary>
        TrimAllString = 1 : BeforeAfterAllOccurence = 1
        TrimAllStringBeginning = 2 : BeforeAfterStartAllOccurence = 2
        TrimAllStringEnd = 3 : BeforeAfterEndAllOccurence = 3
        TrimOnceString = 4 : BeforeAfterOneOccurence = 4
        TrimOnceStringBeginning = 5 : BeforeAfterStartOneOccurence = 5
        TrimOnceStringEnd = 6 : BeforeAfterEndOneOccurence = 6
    End Enum

    Public Property Type As eColumnType
    Public Property Value As String = ""
    Public Property TrimLocation As eTrimType
    Public Property TrimString As String = ""

    ''' <summary>
    ''' Val takes the leading number of an attribute and gives 0 when the attribute is missing or
    ''' not numeric. A bare column therefore becomes Type 0 with TrimLocation None. For example,
    ''' Type="3abc" gives Literal. An out-of-range number such as 9 is kept as an unnamed enum value
    ''' and raises no error.
    ''' </summary>
    Friend Shared Function FromXml(node As XmlElement) As TTSchemeColumn
        Return New TTSchemeColumn With {.Type = CType(Val(node.GetAttribute("Type")), eColumnType), .Value = node.GetAttribute("Value"),
            .TrimLocation = CType(Val(node.GetAttribute("TrimLocation")), eTrimType), .TrimString = node.GetAttribute("TrimString")}
    End Function
End Class

Public Class TTImportScheme
    Public Property Id As String
    Public Property Name As String = ""
    Public Property Extension As String = "csv"
    Public Property Delimiter As String = ","
    Public Property Qualifier As String = ""
    Public Property NumHeaderLines As Integer
    Public Property UseManualDeviceLookup As Boolean
    Public Property Columns As New List(Of TTSchemeColumn)

    ''' <summary>Reads the document's ImportScheme element; False when it has none.</summary>
    Public Function LoadFromXml(doc As XmlDocument) As Boolean
        ' The "//" search covers the whole document and takes the first ImportScheme in document
        ' order. Any later ImportScheme elements are ignored.
        Dim node = TryCast(doc.SelectSingleNode("//ImportScheme"), XmlElement)
        If node Is Nothing Then Return False
        ' An absent attribute reads as an empty string, and that empty string replaces the
        ' property defaults ("csv", ",").
        Id = node.GetAttribute("Id") : Name = node.GetAttribute("Name") : Extension = node.GetAttribute("Extension")
        Delimiter = node.GetAttribute("Delimiter") : Qualifier = node.GetAttribute("Qualifier")
        ' A fractional value rounds through CInt, so "2.6" gives 3. A missing or non-numeric value
        ' gives 0 header lines.
        NumHeaderLines = CInt(Val(node.GetAttribute("NumHeaderLines")))
        ' Only the text "true", in any letter case, turns this on. "1" or "yes" leave it False.
        UseManualDeviceLookup = String.Equals(node.GetAttribute("UseManualDeviceLookup"), "true", StringComparison.OrdinalIgnoreCase)
        ' Cleared so that loading a second document into the same object does not append to the
        ' first document's columns.
        Columns.Clear()
        ' "Column" selects only direct children of the scheme element, and their document order
        ' becomes the column order.
        For Each c As XmlElement In node.SelectNodes("Column")
            Columns.Add(TTSchemeColumn.FromXml(c))
        Next
        Return True
    End Function

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class

Public Class TTSchemeList
    Public Enum eSchemeLoadType
        AllSchemes = 0 : TP_SYSTEM_AND_USER = 0
        ParticipantListScheme = 1 : SkipLoadUsage = 1
        ExportSchemes = 2
    End Enum

    Public ReadOnly Property ImportSchemes As New List(Of TTImportScheme)
    Public ReadOnly Property ExportSchemes As New List(Of TTExportScheme)

    ''' <summary>Loads the schemes of every scheme file in the repository's schemes folder; unreadable files are skipped.</summary>
    Public Sub LoadSchemes(loadType As eSchemeLoadType)
        ' Both lists are emptied first, so each call reflects only the folder's current files. If
        ' the folder is missing, the lists stay empty.
        ImportSchemes.Clear() : ExportSchemes.Clear()
        Dim dir = Lorvonia.Repository.Repository.SchemesDirectory
        If Not Directory.Exists(dir) Then Exit Sub
        For Each f In Directory.GetFiles(dir)
            ' With no resolver, external DTDs and entities in a scheme file are not fetched.
            Dim doc As New XmlDocument With {.XmlResolver = Nothing}
            Try
                doc.Load(f)
            Catch ex As XmlException
                ' Only XmlException is caught here, so a file that is not well-formed XML is
                ' passed over and the loop moves to the next file.
                Continue For
            End Try
            ' AllSchemes reads both kinds, ParticipantListScheme reads only import schemes, and
            ' ExportSchemes reads only export schemes. One file can contribute one scheme of each
            ' kind.
            If loadType <> eSchemeLoadType.ExportSchemes Then
                Dim s As New TTImportScheme
                ' A scheme that parsed but has an empty or missing Id is not added.
                If s.LoadFromXml(doc) AndAlso Not String.IsNullOrEmpty(s.Id) Then ImportSchemes.Add(s)
            End If
            If loadType <> eSchemeLoadType.ParticipantListScheme Then
                Dim x As New TTExportScheme
                If x.LoadFromXml(doc) AndAlso Not String.IsNullOrEmpty(x.Id) Then ExportSchemes.Add(x)
            End If
        Next
    End Sub
End Class

''' <summary>Reads the older plain-XML participant list (.tpl).</summary>
Partial Public Class TTImportTPZ
    Public Function LoadParticipantList(doc As XmlDocument) As Turning.TTSessionLibrary.TTParticipantList
        ' An empty document yields Nothing rather than an empty list.
        If doc.DocumentElement Is Nothing Then Return Nothing
        Dim list As New Turning.TTSessionLibrary.TTParticipantList
        Using reader As New XmlNodeReader(doc)
            ' MoveToContent skips the declaration and whitespace so the reader sits on the root
            ' element. list.Load then receives that element's name.
            reader.MoveToContent()
            list.Load(reader, doc.DocumentElement.Name)
        End Using
        Return list
    End Function
End Class
