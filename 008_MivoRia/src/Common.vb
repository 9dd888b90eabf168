Imports System.IO

''' <summary>
''' Folders of the standards, the choices the picker remembers, and the message formatting used
''' across the part.
''' </summary>
Public Module Common

    ''' <summary>Downloaded (built-in) standards: one or more XML files per state, named by state code.</summary>
    Public ReadOnly Property g_StandardsPath As String
        Get
            Return Lorvonia.Repository.Repository.CustomStandardsDirectory & "Downloaded\"
        End Get
    End Property

    ''' <summary>The user's own standards lists (.tps).</summary>
    Public ReadOnly Property g_CustomStandardsPath As String
        Get
            Return Lorvonia.Repository.Repository.CustomStandardsDirectory
        End Get
    End Property

    Public g_DefaultStandardState As String = ""
    Public g_DefaultStandardTopic As String = ""
    Public g_DefaultStandardSubject As String = ""
    Public g_DefaultStandardGrade As String = ""

    ''' <summary>Replaces "{1}" in the message with param1.</summary>
    Public Function DisplayString(ByVal message As String, ByVal param1 As String) As String
        Return message.Replace("{1}", param1)
    End Function

End Module
