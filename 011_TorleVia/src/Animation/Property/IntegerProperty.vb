' Integer-typed animated property that reads and writes its value through the target's reflected
' accessors.
Namespace Animation.Property
''' <summary>
''' Implementation for an Integer Property
''' </summary>
Public Class IntegerProperty
    Inherits AnimatedProperty

#Region "Constructors"
    ''' <summary>
    ''' Assign propertyName before targetObject, because the base targetObject setter looks up the
    ''' accessors by that name.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
#Region "Property Manipulaton Methods"
    Public Overrides Sub setValue(ByVal newValue)
        Dim convertedValue As Integer = newValue
        Dim args() As Object = {convertedValue}
        setMethod.Invoke(targetObject, args)
    End Sub
    Public Overrides Function getValue()
        Return getMethod.Invoke(targetObject, Nothing)
    End Function
#End Region
End Class
End Namespace
