Imports System.IO
Imports System.Xml

''' <summary>
''' The states whose standards are downloaded, with the date of each download, and the update
''' preferences. All of it, with the picker's last choices, is kept in Standards.config in the
''' downloaded standards folder.
''' </summary>
Public Module Standards

    ''' <summary>
    ''' One downloaded state as LoadStandardsXML reads it and WriteStandardsXML writes it: the
    ''' "code" and "updated" attributes of a "standard" element.
    ''' </summary>
    Public Class Standard
        Public Property StateCode As String
        Public Property UpdateDate As Date
    End Class

    ''' <summary>
    ''' LoadStandardsXML assigns a new list instead of clearing this one, so a reference taken
    ''' before a load keeps the old entries.
    ''' </summary>
    Public g_DownloadedStandards As New List(Of Standard)
    ''' <summary>
    ''' These defaults hold only until a config is loaded; after that, a missing attribute reads as
    ''' empty, which gives prompt True (anything but "False") and automatic False (only "True").
    ''' </summary>
    Public g_PromptForStandardUpdate As Boolean = True
    Public g_AutomaticallyUpdateStandards As Boolean = False

    Private ReadOnly Property SettingsFile As String
        Get
            ' g_StandardsPath already ends in a backslash, so the file sits directly in the
            ' downloaded standards folder.
            Return g_StandardsPath & "Standards.config"
        End Get
    End Property

    Public Sub LoadStandardsXML()
        ' The list is emptied first. With no file, or XML that does not load, the list stays empty
        ' and the preference and picker globals keep their current values.
        g_DownloadedStandards = New List(Of Standard)
        If Not File.Exists(SettingsFile) Then Return
        ' With no resolver, no external DTD or entity is fetched while the file loads.
        Dim doc As New XmlDocument With {.XmlResolver = Nothing}
        Try
            doc.Load(SettingsFile)
        Catch ex As XmlException
            Return
        End Try
        Dim root As XmlElement = doc.DocumentElement
        ' Boolean.ToString gives "True" or "False", the same text WriteStandardsXML stores, so
        ' these plain text comparisons read it back.
        g_PromptForStandardUpdate = root.GetAttribute("prompt") <> "False"
        g_AutomaticallyUpdateStandards = root.GetAttribute("automatic") = "True"
        g_DefaultStandardState = root.GetAttribute("state")
        g_DefaultStandardTopic = root.GetAttribute("topic")
        g_DefaultStandardSubject = root.GetAttribute("subject")
        g_DefaultStandardGrade = root.GetAttribute("grade")
        ' SelectNodes("standard") matches only the root's direct children with that name.
        For Each node As XmlElement In root.SelectNodes("standard")
            ' The invariant culture reads the sortable "s" text (yyyy-MM-ddTHH:mm:ss) that
            ' WriteStandardsXML writes, whatever the machine's culture is.
            g_DownloadedStandards.Add(New Standard With {.StateCode = node.GetAttribute("code"),
                .UpdateDate = Date.Parse(node.GetAttribute("updated"), Globalization.CultureInfo.InvariantCulture)})
        Next
    End Sub

    Public Sub WriteStandardsXML()
        ' CreateDirectory also makes missing parent folders and does nothing when the folder
        ' exists, so Save has a folder to write into on the first run.
        Directory.CreateDirectory(g_StandardsPath)
        ' The If(..., "") calls turn Nothing into an empty attribute, since XAttribute does not
        ' accept a null value.
        Dim root As New XElement("standards",
            New XAttribute("prompt", g_PromptForStandardUpdate.ToString), New XAttribute("automatic", g_AutomaticallyUpdateStandards.ToString),
            New XAttribute("state", If(g_DefaultStandardState, "")), New XAttribute("topic", If(g_DefaultStandardTopic, "")),
            New XAttribute("subject", If(g_DefaultStandardSubject, "")), New XAttribute("grade", If(g_DefaultStandardGrade, "")),
            From s In g_DownloadedStandards Select New XElement("standard", New XAttribute("code", s.StateCode),
                New XAttribute("updated", s.UpdateDate.ToString("s", Globalization.CultureInfo.InvariantCulture))))
        ' Save replaces the whole file, so every setting and state must be in memory before this
        ' call.
        root.Save(SettingsFile)
    End Sub

    ''' <summary>
    ''' Code and name alternate: a code sits at an even index and its name at the next index.
    ''' </summary>
    Private ReadOnly StateNames As String() = {
        "CC", "Common Core", "AL", "Alabama", "AK", "Alaska", "AZ", "Arizona", "AR", "Arkansas", "AU", "Australia",
        "CA", "California", "CN", "Canada", "CO", "Colorado", "CT", "Connecticut", "DC", "District of Columbia",
        "DE", "Delaware", "FL", "Florida", "GA", "Georgia", "HI", "Hawaii", "ID", "Idaho", "IL", "Illinois",
        "IN", "Indiana", "IE", "Ireland", "KS", "Kansas", "KY", "Kentucky", "LA", "Louisiana", "ME", "Maine",
        "MD", "Maryland", "MA", "Massachusetts", "MI", "Michigan", "MN", "Minnesota", "MS", "Mississippi",
        "MO", "Missouri", "MT", "Montana", "NE", "Nebraska", "NV", "Nevada", "NH", "New Hampshire",
        "NJ", "New Jersey", "NM", "New Mexico", "NY", "New York", "NC", "North Carolina", "ND", "North Dakota",
        "OH", "Ohio", "OK", "Oklahoma", "OR", "Oregon", "PA", "Pennsylvania", "RI", "Rhode Island",
        "SC", "South Carolina", "SD", "South Dakota", "TN", "Tennessee", "TX", "Texas", "UK", "United Kingdom",
        "UT", "Utah", "VT", "Vermont", "VA", "Virginia", "WA", "Washington", "WV", "West Virginia",
        "WI", "Wisconsin", "WY", "Wyoming"}

    ''' <summary>"TX" gives "Texas"; a code not known is returned as it is.</summary>
    Public Function StateNameFromAbbrev(ByVal abbrev As String) As String
        ' ToUpper lets "tx" match "TX". The even-index check means a name passed in, such as
        ' "Texas" found at an odd index, is returned unchanged instead of being taken for a code.
        Dim i As Integer = Array.IndexOf(StateNames, abbrev.ToUpper)
        Return If(i >= 0 AndAlso i Mod 2 = 0, StateNames(i + 1), abbrev)
    End Function

End Module
