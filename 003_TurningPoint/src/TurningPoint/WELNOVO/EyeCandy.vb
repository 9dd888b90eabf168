' Defines an attached ImageSource property, Image, defaulting to Nothing, that any element can
' carry; GetImage and SetImage are its accessor pair.
Imports System.Windows
Imports System.Windows.Media

Namespace TurningPoint.WELNOVO
Public Class EyeCandy
    Public Shared ReadOnly ImageProperty As _
                                           DependencyProperty =
    DependencyProperty.RegisterAttached(
    "Image",
    GetType(ImageSource),
    GetType(EyeCandy),
    New FrameworkPropertyMetadata(
    Nothing
    )
    )

    Public Shared Function GetImage(obj As DependencyObject) As ImageSource
        ' TryCast returns Nothing instead of throwing for a non-image value.
        Return TryCast(obj.GetValue(ImageProperty), ImageSource)
    End Function

    Public Shared Sub SetImage(obj As DependencyObject,
    value As ImageSource)
        obj.SetValue(ImageProperty, value)
    End Sub
End Class
End Namespace
