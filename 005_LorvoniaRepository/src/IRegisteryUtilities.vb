' Declares a lookup that reads one string value from a registry location.
Imports Microsoft.Win32

Friend Interface IRegisteryUtilities
    Function GetStringValue(topLevel As RegistryKey, mainLocation As String, subLocation As String, Optional value As String = "") As String
End Interface
