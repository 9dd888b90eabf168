Friend Class RegisteryUtilities
    Implements IRegisteryUtilities
    Private Shared _instance As IRegisteryUtilities
    ''' <summary>
    ''' Built lazily on first access. Override replaces it; passing Nothing makes the next
    ''' access build a new default instance.
    ''' </summary>
    Public Shared ReadOnly Property Instance As IRegisteryUtilities
        Get
            If _instance Is Nothing Then
                _instance = New RegisteryUtilities
            End If
            Return _instance
        End Get
    End Property

    Friend Shared Sub Override(ByVal overrideObject As IRegisteryUtilities)
        _instance = overrideObject
    End Sub

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Returns Nothing on any failure, including a missing subLocation. A missing mainLocation
    ''' also returns Nothing; keys are opened read-only. An empty value name reads the key's default value.
    ''' </summary>
    Public Function GetStringValue(ByVal topLevel As Microsoft.Win32.RegistryKey, ByVal mainLocation As String, ByVal subLocation As String, Optional ByVal value As String = "") As String Implements IRegisteryUtilities.GetStringValue
        Dim retVal As String = Nothing
        Try
            Using key As Microsoft.Win32.RegistryKey = topLevel.OpenSubKey(mainLocation, False)
                If key Is Nothing Then
                    retVal = Nothing
                Else
                    Using subKey As Microsoft.Win32.RegistryKey = key.OpenSubKey(subLocation, False)
                        retVal = CStr(subKey.GetValue(value))
                    End Using
                End If
            End Using
        Catch ex As Exception
        End Try
        Return retVal
    End Function
End Class
