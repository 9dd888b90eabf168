' Holds module-wide chart state and text helpers: m_oSettings starts as a BaseChartSettings until
' Initialize replaces it, and the DisplayString overloads fill numbered placeholders by plain text
' substitution.
Namespace TTChart

    Public Module Common

        Public m_bRightToLeft As Boolean = False
        Friend m_oSettings As ITTChartSettings = New BaseChartSettings
        Friend Function DisplayText(ByVal sKey As String, Optional ByVal Insert As String = "") As String
            Return sKey & Insert
        End Function

        Public Sub Initialize(ByVal oSettings As ITTChartSettings)
            ' Stores the given object as is, including Nothing.
            m_oSettings = oSettings
        End Sub

        Public Function DisplayString(ByVal message As String) As Object
            Return message
        End Function

        Public Function DisplayString(ByVal message As String, ByVal param1 As String) As String
            ' Replace swaps every occurrence, so "{1} of {2}" with "3" and "10" becomes "3 of 10";
            ' a parameter containing a later placeholder such as "{2}" is substituted again by the
            ' next step.
            message = message.Replace("{1}", param1)
            Return message
        End Function

        Public Function DisplayString(ByVal message As String, ByVal param1 As String, ByVal param2 As String) As String
            message = message.Replace("{1}", param1)
            message = message.Replace("{2}", param2)
            Return message
        End Function

        Public Function DisplayString(ByVal message As String, ByVal param1 As String, ByVal param2 As String, ByVal param3 As String) As String
            message = message.Replace("{1}", param1)
            message = message.Replace("{2}", param2)
            message = message.Replace("{3}", param3)
            Return message
        End Function

    End Module
End Namespace
