' Turns message keys into user-facing text in the current UI language. LoadLanguage fills the
' shared DISPLAYTEXT table from an XML resource embedded in the assembly. Each DisplayString
' overload then reads that table and swaps numbered placeholders for the caller's values.
' LoadLanguage must run first; until then every lookup yields an empty string.
Namespace SelfExtractor
Module Language

#Region " Language Tables "
    ''' <summary>
    ''' Maps each element's key attribute to its inner text, and is rebuilt by each LoadLanguage
    ''' call.
    ''' </summary>
    Private DISPLAYTEXT As New Hashtable
#End Region

    ''' <summary>
    ''' Clearing first lets this run again without Add failing on old keys, but a key repeated
    ''' within one XML file still makes Add throw.
    ''' </summary>
    Sub LoadLanguage()
        ' Clear Hashtables
        DISPLAYTEXT.Clear()

        ' Execute Language Load
        Dim p_xmlDOC As New Xml.XmlDocument
        Dim p_Assembly As System.Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()
        Dim p_Input As System.IO.Stream = Nothing
        ' Only the neutral language counts, so de-AT and de-CH both load German, and languages
        ' without a file fall back to English.
        Select Case Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName
            Case "de"
                p_Input = p_Assembly.GetManifestResourceStream("SelfExtractor.lang_de.xml")
            Case "en"
                p_Input = p_Assembly.GetManifestResourceStream("SelfExtractor.lang_en.xml")
            Case "es"
                p_Input = p_Assembly.GetManifestResourceStream("SelfExtractor.lang_es.xml")
            Case "fr"
                p_Input = p_Assembly.GetManifestResourceStream("SelfExtractor.lang_fr.xml")
            Case "it"
                p_Input = p_Assembly.GetManifestResourceStream("SelfExtractor.lang_it.xml")
            Case "cs"
                p_Input = p_Assembly.GetManifestResourceStream("SelfExtractor.lang_cs.xml")
            Case "da"
                p_Input = p_Assembly.GetManifestResourceStream("SelfExtractor.lang_da.xml")
            Case "nl"
                p_Input = p_Assembly.GetManifestResourceStream("SelfExtractor.lang_nl.xml")
            Case "sv"
                p_Input = p_Assembly.GetManifestResourceStream("SelfExtractor.lang_sv.xml")
            Case "ar"
                p_Input = p_Assembly.GetManifestResourceStream("SelfExtractor.lang_ar.xml")
            Case "ja"
                p_Input = p_Assembly.GetManifestResourceStream("SelfExtractor.lang_ja.xml")
            Case "zh"
                p_Input = p_Assembly.GetManifestResourceStream("SelfExtractor.lang_zh.xml")
            Case "ru"
                p_Input = p_Assembly.GetManifestResourceStream("SelfExtractor.lang_ru.xml")
            Case Else
                p_Input = p_Assembly.GetManifestResourceStream("SelfExtractor.lang_en.xml")
        End Select
        ' GetManifestResourceStream returns Nothing for an unknown resource name, which leaves the
        ' table empty instead of raising.
        If p_Input IsNot Nothing Then
            ' The Finally closes the stream even when Load throws on malformed XML, and that
            ' exception still reaches the caller.
            Try
                p_xmlDOC.Load(p_Input)
            Finally
                p_Input.Close()
            End Try
            For Each langText As Xml.XmlElement In p_xmlDOC.DocumentElement
                DISPLAYTEXT.Add(langText.GetAttribute("key"), langText.InnerText)
            Next
        End If
    End Sub

    Public Function DisplayString(ByVal Message As String)
        ' The Hashtable indexer returns Nothing for a missing key, so unknown keys give an empty
        ' string.
        If DISPLAYTEXT(Message) IsNot Nothing Then
            Return DISPLAYTEXT(Message)
        Else
            Return ""
        End If
    End Function

    Public Function DisplayString(ByVal Message As String, ByVal Param1 As String) As String
        If DISPLAYTEXT(Message) IsNot Nothing Then
            Return DISPLAYTEXT(Message).Replace("{1}", Param1)
        Else
            Return ""
        End If
    End Function

    Public Function DisplayString(ByVal Message As String, ByVal Param1 As String, ByVal Param2 As String) As String
        If DISPLAYTEXT(Message) IsNot Nothing Then
            ' For example, the text "Copying {1} of {2}" with "3" and "10" becomes "Copying 3 of
            ' 10".
            Return DISPLAYTEXT(Message).Replace("{1}", Param1).Replace("{2}", Param2)
        Else
            Return ""
        End If
    End Function

    Public Function DisplayString(ByVal Message As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String) As String
        If DISPLAYTEXT(Message) IsNot Nothing Then
            Return DISPLAYTEXT(Message).Replace("{1}", Param1).Replace("{2}", Param2).Replace("{3}", Param3)
        Else
            Return ""
        End If
    End Function

End Module
End Namespace
