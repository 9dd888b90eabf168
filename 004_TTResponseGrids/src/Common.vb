''' <summary>
''' Module holding the shared grid settings object, fixed template strings, and helpers that fill
''' numbered placeholders in a message.
''' </summary>
Module Common

    Public oSettings As iTTGridSettings

    ''' <summary>
    ''' vbCrLf splits this template into two lines.
    ''' </summary>
    Public Const kNameTemplate As String = "Johnathon" & vbCrLf & "HasareallyLongname"
    Public Const kIdTemplate As String = "00000000"
    Public Const kNameIdTemplate As String = "Johnathon Longname" & vbCrLf & "GuestID_5000"

    '' Templates for Response Type Display grids
    Public Const RESPONSE_DISPLAY_NAME_TEMPLATE As String = "Johnathon, HasareallyLongname"

    ''' <summary>
    ''' Every "{1}" is replaced; numbering starts at 1, so "{0}" is left alone. Example: "Row {1}"
    ''' with "5" gives "Row 5".
    ''' </summary>
    Public Function DisplayString(ByVal Message As String, ByVal Param1 As String) As String
        Return Message.Replace("{1}", Param1)
    End Function
    Public Function DisplayString(ByVal Message As String, ByVal Param1 As String, ByVal Param2 As String) As String
        ' "{1}" is replaced first, so a "{2}" inside Param1 is then replaced by Param2 as well.
        Return Message.Replace("{1}", Param1).Replace("{2}", Param2)
    End Function
    Public Function DisplayString(ByVal Message As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String) As String
        Return Message.Replace("{1}", Param1).Replace("{2}", Param2).Replace("{3}", Param3)
    End Function

End Module
