' Converts a bound value to a WPF Visibility by parsing its text as a Boolean: true shows, false
' collapses; ConvertBack returns the value unchanged.
Imports System.Windows
Imports System.Windows.Data

Namespace TurningPoint.WELNOVO
Public Class BooleantoHiddenVisibility
    Implements IValueConverter

    Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.Convert
        ' Kept when parsing throws, e.g. for Nothing or "1".
        Dim returnValue As Visibility = Visibility.Visible
        Try
            ' Parse ignores case and surrounding spaces, so " false " collapses.
            If Boolean.Parse(value.ToString()) = True Then
                returnValue = Visibility.Visible
            Else
                returnValue = Visibility.Collapsed
            End If
        Catch ex As Exception

        End Try
        Return returnValue
    End Function

    Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack
        Return value
    End Function
End Class
End Namespace
