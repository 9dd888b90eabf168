' Shared helpers: GUID and device formats, bullets, response keys, culture, HTML styles.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports System.Threading

Public Module PublicMethods
    ''' <summary>
    ''' These hold the thread cultures that SetCultureInfo replaces. They belong to the module, not
    ''' to a thread, so each SetCultureInfo must be followed by RestoreCultureInfo on the same
    ''' thread before it is called again. A second call in between would save the invariant culture
    ''' and lose the original.
    ''' </summary>
    Private _savedCulture As CultureInfo
    Private _savedUICulture As CultureInfo

    ''' <summary>A GUID as stored in the files: 32 uppercase hex digits; "" for the empty GUID.</summary>
    Public Function ShowGUID(rawGuid As Object) As String
        ' A Guid value is used as is. Any other object is converted with CStr and parsed. Text
        ' that doesn't parse comes back unchanged, so odd stored values survive a round trip.
        If rawGuid Is Nothing Then Return ""
        Dim g As Guid
        If TypeOf rawGuid Is Guid Then
            g = DirectCast(rawGuid, Guid)
        ElseIf Not Guid.TryParse(CStr(rawGuid), g) Then
            Return CStr(rawGuid)
        End If
        ' The empty GUID is written as "" so that it reads back through ParseGUID as Guid.Empty.
        If g = Guid.Empty Then Return ""
        ' The "N" format has no braces or hyphens, and it is upper-cased to match the stored form.
        Return g.ToString("N").ToUpperInvariant()
    End Function

    ''' <summary>Reads a GUID written by ShowGUID (or any usual form); Guid.Empty when blank or invalid.</summary>
    Friend Function ParseGUID(text As String) As Guid
        Dim g As Guid
        ' Nothing is treated as "", which fails to parse and so gives Guid.Empty instead of an
        ' error.
        If Guid.TryParse(If(text, ""), g) Then Return g
        Return Guid.Empty
    End Function

    ''' <summary>Drops leading zeros ("000A1B" gives "A1B"; "000" gives "0").</summary>
    Public Function LTrimZeros(value As String) As String
        If value Is Nothing Then Return ""
        Dim t = value.TrimStart("0"c)
        ' Only a value made entirely of zeros keeps one "0". An empty value stays "", because
        ' value <> "" is then false.
        If t = "" AndAlso value <> "" Then Return "0"
        Return t
    End Function

    ''' <summary>Device IDs are compared trimmed, uppercase and without leading zeros.</summary>
    Friend Function NormalizeDevice(deviceID As String) As String
        If deviceID Is Nothing Then Return ""
        ' For example, " 00ab12 " becomes "AB12", so IDs typed with padding or in lowercase
        ' compare equal.
        Return LTrimZeros(deviceID.Trim().ToUpperInvariant())
    End Function

    ''' <summary>Runs file reading and writing under the invariant culture until RestoreCultureInfo.</summary>
    Public Sub SetCultureInfo()
        ' Both cultures are saved, but only CurrentCulture is switched. The UI culture is saved so
        ' that RestoreCultureInfo can put it back as well.
        _savedCulture = Thread.CurrentThread.CurrentCulture
        _savedUICulture = Thread.CurrentThread.CurrentUICulture
        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
    End Sub

    Public Sub RestoreCultureInfo()
        ' Each culture is restored only if it was saved. The fields are then cleared, so an extra
        ' Restore does nothing.
        If _savedCulture IsNot Nothing Then Thread.CurrentThread.CurrentCulture = _savedCulture
        If _savedUICulture IsNot Nothing Then Thread.CurrentThread.CurrentUICulture = _savedUICulture
        _savedCulture = Nothing : _savedUICulture = Nothing
    End Sub

    ''' <summary>The bullet of the answer at the 0-based index.</summary>
    Friend Function Bullet(style As TTBulletStyle, index As Integer) As String
        ' The index is 0-based. Number adds one ("1" for index 0), _0_9 does not ("0"), and the
        ' Roman styles also count from one.
        Select Case style
            Case TTBulletStyle.None : Return ""
            Case TTBulletStyle.Number : Return CStr(index + 1)
            Case TTBulletStyle._0_9 : Return CStr(index)
            Case TTBulletStyle.LowercaseAlpha : Return Letters(index).ToLowerInvariant()
            Case TTBulletStyle.easLowerRoman : Return Roman(index + 1).ToLowerInvariant()
            Case TTBulletStyle.easUpperRoman : Return Roman(index + 1)
            Case TTBulletStyle.TTSmallSquare : Return ChrW(&H25AA)
            Case TTBulletStyle.TTSmallTriangle : Return ChrW(&H25B8)
            ' Alpha and any style not listed above give uppercase letters.
            Case Else : Return Letters(index)
        End Select
    End Function

    ''' <summary>
    ''' This is bijective base-26: 0 gives "A", 25 gives "Z", and 26 gives "AA". Tracing 26: it
    ''' becomes 27, then 26 mod 26 = 0 gives "A" and leaves 1; then 0 gives "A" again, so the result
    ''' is "AA".
    ''' </summary>
    Private Function Letters(index As Integer) As String
        Dim s As String = ""
        index += 1
        While index > 0
            index -= 1
            s = ChrW(AscW("A"c) + index Mod 26) & s
            index \= 26
        End While
        Return s
    End Function

    ''' <summary>
    ''' The greedy walk runs from the largest value down. For example, 14 takes X, then IV, giving
    ''' "XIV". Zero or a negative number gives "".
    ''' </summary>
    Private Function Roman(n As Integer) As String
        Dim vals = {1000, 900, 500, 400, 100, 90, 50, 40, 10, 9, 5, 4, 1}
        Dim syms = {"M", "CM", "D", "CD", "C", "XC", "L", "XL", "X", "IX", "V", "IV", "I"}
        Dim s As String = ""
        For i As Integer = 0 To vals.Length - 1
            While n >= vals(i)
                s &= syms(i) : n -= vals(i)
            End While
        Next
        Return s
    End Function

    ''' <summary>The answer keys (0-based) of a keypad response. Without separators each character is
    ''' one key: 1-9 are answers 1-9, 0 is answer 10, A-Z/a-z are answers 1-26. With separators
    ''' (comma, semicolon, space, |) each token is a number (1-based) or a letter.</summary>
    Friend Function ParseKeys(response As String) As List(Of Integer)
        Dim keys As New List(Of Integer)
        If String.IsNullOrEmpty(response) Then Return keys
        ' Empty tokens are removed, so doubled separators such as "1,,3" still give two tokens.
        Dim tokens = response.Split({","c, ";"c, " "c, "|"c}, StringSplitOptions.RemoveEmptyEntries)
        ' Any separator character, even one producing a single token such as "3,", selects token
        ' mode. In that mode "10" is answer 10, whereas without separators "10" is read as two
        ' keys, 0 and 9.
        If tokens.Length > 1 OrElse response.IndexOfAny({","c, ";"c, " "c, "|"c}) >= 0 Then
            For Each t In tokens
                Dim n As Integer
                If Integer.TryParse(t, n) Then
                    ' Token "0" means answer 10 (key 9), as it does in character mode. Other
                    ' numbers are shifted to 0-based, so "3" gives key 2.
                    keys.Add(If(n = 0, 9, n - 1))
                ElseIf t.Length = 1 AndAlso Char.IsLetter(t(0)) Then
                    keys.Add(AscW(Char.ToUpperInvariant(t(0))) - AscW("A"c))
                End If
            Next
        Else
            ' Characters that are neither digits nor letters are skipped. For example, "B1" gives
            ' keys 1 and 0.
            For Each c In response.Trim()
                If Char.IsDigit(c) Then
                    keys.Add(If(c = "0"c, 9, AscW(c) - AscW("1"c)))
                ElseIf Char.IsLetter(c) Then
                    keys.Add(AscW(Char.ToUpperInvariant(c)) - AscW("A"c))
                End If
            Next
        End If
        Return keys
    End Function

    ''' <summary>
    ''' FillInBlank is stored as ShortAnswer. Any value not listed, including plain multiple choice,
    ''' maps to MultipleChoice.
    ''' </summary>
    Friend Function ToQuestionType(t As eQuestionType) As TTQuestionType
        Select Case t
            Case eQuestionType.MultiSelect : Return TTQuestionType.MultipleResponse
            Case eQuestionType.TrueFalse : Return TTQuestionType.TrueFalse
            Case eQuestionType.Matching : Return TTQuestionType.Matching
            Case eQuestionType.Essay : Return TTQuestionType.Essay
            Case eQuestionType.ShortAnswer : Return TTQuestionType.ShortAnswer
            Case eQuestionType.Numeric : Return TTQuestionType.Numeric
            Case eQuestionType.Ranking : Return TTQuestionType.PriorityRanking
            Case eQuestionType.eM2MQuestion : Return TTQuestionType.M2M
            Case eQuestionType.FillInBlank : Return TTQuestionType.ShortAnswer
            Case Else : Return TTQuestionType.MultipleChoice
        End Select
    End Function
End Module

Public Class HTMLUtilities
    ''' <summary>The text of an HTML fragment: tags dropped, entities decoded, line breaks kept.</summary>
    Public Shared Function PlainText(html As String) As String
        If String.IsNullOrEmpty(html) Then Return ""
        ' Break and block-closing tags are turned into CRLF before all other tags are removed, so
        ' line structure survives.
        Dim s = Regex.Replace(html, "<br\s*/?>|</p>|</div>", vbCrLf, RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "<[^<>]+>", "")
        ' Entities are decoded only after tags are removed, so "&lt;b&gt;" ends up as the text
        ' "<b>" rather than being treated as a tag.
        Return System.Net.WebUtility.HtmlDecode(s).Trim()
    End Function

    ''' <summary>Relative image sources (files of the item) are made absolute in the working directory.</summary>
    Public Shared Function WithFullImagePaths(html As String, files As IEnumerable(Of String), workingDirectory As String) As String
        If String.IsNullOrEmpty(html) OrElse String.IsNullOrEmpty(workingDirectory) Then Return html
        ' Group 2 excludes quotes and colons, so sources with a scheme ("http:", "data:") or a
        ' drive letter never match and stay as they are.
        Return Regex.Replace(html, "(src\s*=\s*[""'])([^""':]+)([""'])", Function(m)
                                                                             Dim rel = m.Groups(2).Value
                                                                             ' Rooted paths are left alone. Only paths relative
                                                                             ' to the item's folder are rewritten.
                                                                             If rel.StartsWith("/") OrElse rel.StartsWith("\") Then Return m.Value
                                                                             Dim full = IO.Path.Combine(workingDirectory, rel.Replace("/"c, IO.Path.DirectorySeparatorChar))
                                                                             Return m.Groups(1).Value & New Uri(full).AbsoluteUri & m.Groups(3).Value
                                                                         End Function, RegexOptions.IgnoreCase)
    End Function

    ''' <summary>The line-height of the first element that sets one, or Nothing.</summary>
    Public Shared Function FindFirstLineHeight(html As String) As String
        If String.IsNullOrEmpty(html) Then Return Nothing
        ' The value is captured up to the next ';' or quote. For example, style="line-height: 1.5;
        ' color:red" gives "1.5".
        Dim m = Regex.Match(html, "line-height\s*:\s*([^;""']+)", RegexOptions.IgnoreCase)
        Return If(m.Success, m.Groups(1).Value.Trim(), Nothing)
    End Function

    ''' <summary>style="…" declarations that match a class's declarations become class="…".</summary>
    Public Shared Function ReplaceStylesWithClasses(html As String, replacements As Object) As String
        If String.IsNullOrEmpty(html) Then Return html
        For Each kv In ClassMap(replacements)
            ' The declarations must appear in the listed order and must make up the whole style
            ' attribute. The gaps around ':' and ';' and a trailing ';' may vary.
            Dim decl = String.Join(";\s*", kv.Value.Select(Function(p) Regex.Escape(p.Key) & "\s*:\s*" & Regex.Escape(p.Value)))
            ' The \1 back-reference requires the closing quote to match the opening one. For
            ' example, class "q" with color/red and font-weight/bold turns style="color: red;
            ' font-weight: bold;" into class="q".
            html = Regex.Replace(html, "style\s*=\s*([""'])\s*" & decl & "\s*;?\s*\1", "class=""" & kv.Key & """", RegexOptions.IgnoreCase)
        Next
        Return html
    End Function

    ''' <summary>class="…" of a known class becomes the style="…" it stands for.</summary>
    Public Shared Function ReplaceClassesWithStyles(html As String, replacements As Object) As String
        If String.IsNullOrEmpty(html) Then Return html
        For Each kv In ClassMap(replacements)
            ' The rebuilt style has the same form that ReplaceStylesWithClasses accepts, so the
            ' two functions convert back and forth.
            Dim style = String.Join("; ", kv.Value.Select(Function(p) p.Key & ": " & p.Value)) & ";"
            ' Only an attribute holding exactly that one class name is replaced; class="q other"
            ' is not.
            html = Regex.Replace(html, "class\s*=\s*([""'])" & Regex.Escape(kv.Key) & "\1", "style=""" & style & """", RegexOptions.IgnoreCase)
        Next
        Return html
    End Function

    Private Shared Function ClassMap(replacements As Object) As IEnumerable(Of KeyValuePair(Of String, List(Of KeyValuePair(Of String, String))))
        ' The argument must be an enumeration of class name / property-value list pairs; any other
        ' type throws InvalidCastException here.
        Return DirectCast(replacements, IEnumerable(Of KeyValuePair(Of String, List(Of KeyValuePair(Of String, String)))))
    End Function
End Class
