Imports System.Globalization
Imports System.Xml

Friend Module XMLMethods
    ''' <summary>
    ''' Slash and colon are escaped so they stay literal whatever the culture's date separators
    ''' are. Month, day and hour are not zero padded, and fractional seconds are dropped.
    ''' </summary>
    Private Const TT_DATE_FORMAT As String = "M\/d\/yyyy h\:mm\:ss tt"

    ''' <summary>
    ''' For user documents and .tpzs the saved location of the IDs need to be empty strings.
    ''' Now that we use GUIDs it has been decided to keep empty strings in place of GUIDsw which are empty
    ''' for backwards compatibility when converting from V5 -> V8
    ''' </summary>
    ''' <param name="rawGuid">The GUID as it exists in memory. If the GUID is empty the serialized text will be ""</param>
    ''' <returns></returns>
    ''' <remarks>The serialized format is "A1B2C3D4E4F44A4A8B5E183CB04F9746" which does not parse as a GUID directly.
    ''' It must be in the format "a1b2c3d4-e4f4-4a4a-8b5e-183cb04f9746"</remarks>
    Friend Function ShowGUID(rawGuid As Guid) As String
        ' An empty GUID is stored as an empty string to stay compatible with older files.
        If rawGuid = Guid.Empty Then Return ""
        ' Removes the hyphens from the default format and uppercases it, giving 32 uppercase
        ' hex digits.
        Return rawGuid.ToString.Replace("-", "").ToUpper
    End Function

    ''' <summary>
    ''' Skips only Whitespace nodes. It stops at significant whitespace, comments, or the end of
    ''' input.
    ''' </summary>
    Public Sub EatWhiteSpace(myXmlReader As XmlReader)
        While myXmlReader.NodeType = XmlNodeType.Whitespace
            myXmlReader.Read()
        End While
    End Sub

    ''' <summary>
    ''' Always moves the reader forward at least one node or throws, so a read loop calling it
    ''' cannot stall on an unexpected node.
    ''' </summary>
    Public Sub DestroyUnknownNode(myXmlReader As XmlReader)
        If myXmlReader.NodeType = XmlNodeType.Element Then
            'Oopsy, found one we do not understand, read it to oblivion
            myXmlReader.ReadOuterXml()
            Exit Sub
        End If

        If myXmlReader.NodeType = XmlNodeType.Whitespace Then
            'Doobersmash, found whitespace in a place we do not accept it
            myXmlReader.Read()
            Exit Sub
        End If

        If myXmlReader.NodeType = XmlNodeType.Attribute Then
            'An unknown Attribute
            myXmlReader.Read()
            Exit Sub
        End If

        If myXmlReader.NodeType = XmlNodeType.EndElement Then
            'odd
            myXmlReader.Read()
            Exit Sub
        End If

        ' None is the state at the end of input, and there is nothing left to skip.
        If myXmlReader.NodeType = XmlNodeType.None Then
            'EOF is none
            Throw New Exception("XML Parsing Error")
        End If


        ' Any other node, such as text, a comment or CDATA, is skipped one node at a time.
        myXmlReader.Read()
    End Sub

    ''' <summary>
    ''' On failure this skips the node and returns "0", not an empty string.
    ''' </summary>
    Public Function ReadXMLString(myXmlReader As XmlReader) As String
        Try
            Return myXmlReader.ReadElementContentAsString
        Catch ex As Exception
            DestroyUnknownNode(myXmlReader)
            Return CStr(0)
        End Try
    End Function

    ''' <summary>
    ''' Unparsable content gives 0, which callers cannot tell apart from a stored 0.
    ''' </summary>
    Public Function ReadXMLInteger(myXmlReader As XmlReader) As Integer
        Try
            Return myXmlReader.ReadElementContentAsInt
        Catch ex As Exception
            DestroyUnknownNode(myXmlReader)
            Return 0
        End Try
    End Function

    Public Function ReadXMLDouble(myXmlReader As XmlReader) As Double
        Try
            Return myXmlReader.ReadElementContentAsDouble
        Catch ex As Exception
            DestroyUnknownNode(myXmlReader)
            Return 0.0
        End Try
    End Function

    Public Function ReadXMLBoolean(myXmlReader As XmlReader) As Boolean
        Try
            ' CBool accepts "True" in any case and numeric text. This matters because
            ' ConditionalNode writes "True", which XML schema boolean parsing rejects.
            Return CBool(myXmlReader.ReadElementContentAsString)
        Catch ex As Exception
            DestroyUnknownNode(myXmlReader)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Parses with CDate in the current culture, not TT_DATE_FORMAT. ReadXMLString does not
    ''' throw, so any failure here, including its "0" fallback, comes from CDate and yields the
    ''' local Now.
    ''' </summary>
    Public Function ReadXMLDate(myXmlReader As XmlReader) As Date
        Try
            Return CDate(ReadXMLString(myXmlReader))
        Catch ex As Exception
            Return Now
        End Try
    End Function

    Public Sub WriteAttribute(myXmlWriter As XmlWriter, name As String, value As String)
        myXmlWriter.WriteAttributeString(name, value)
    End Sub

    ''' <summary>
    ''' Null and empty both produce an empty element, so readers get an empty string back, not a
    ''' missing node.
    ''' </summary>
    Public Sub SimpleNode(ByRef myXmlWriter As XmlWriter, name As String, value As String)
        If value Is Nothing OrElse value = String.Empty Then
            myXmlWriter.WriteStartElement(name)
            myXmlWriter.WriteEndElement()
        Else
            myXmlWriter.WriteElementString(name, value)
        End If
    End Sub

    ''' <summary>
    ''' Null or empty writes nothing at all, so readers must treat a missing element as empty.
    ''' </summary>
    Public Sub ConditionalNode(ByRef myXmlWriter As XmlWriter, name As String, value As String)
        If value Is Nothing Then Exit Sub
        If value = String.Empty Then Exit Sub
        SimpleNode(myXmlWriter, name, value)
    End Sub

    ''' <summary>
    ''' Only True is written. A missing element must therefore be read as False.
    ''' </summary>
    Public Sub ConditionalNode(ByRef myXmlWriter As XmlWriter, name As String, value As Boolean)
        If value = True Then
            SimpleNode(myXmlWriter, name, CStr(True))
        End If
    End Sub

    ''' <summary>
    ''' The one true way of serializing dates to XML
    ''' </summary>
    ''' <param name="dateValue">UTC date we want to serialize</param>
    ''' <returns>Formatted date string M/d/yyyy h:mm:ss tt</returns>
    Public Function WriteXMLDate(dateValue As Date) As String
        ' The format holds no time zone, so the caller must pass UTC; Kind is not checked.
        ' InvariantCulture fixes the AM/PM designators.
        Return dateValue.ToString(TT_DATE_FORMAT, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' The ONLY way of reading dates we have serialized to XML
    ''' </summary>
    ''' <param name="dateString">text from TT$ XML</param>
    ''' <remarks>This method will throw exceptions for invalid input</remarks>
    ''' <returns></returns>
    Public Function ReadXMLDate(dateString As String) As Date
        ' The result's Kind is Unspecified. Any text not matching TT_DATE_FORMAT throws
        ' FormatException.
        Return Date.ParseExact(dateString, TT_DATE_FORMAT, CultureInfo.InvariantCulture)
    End Function
End Module
