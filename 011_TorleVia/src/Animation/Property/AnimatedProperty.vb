Imports System.Reflection

Namespace Animation.Property
''' <summary>
''' Abstract base class for all Animatable Properties.
''' This class simply manages the variables and methods common to all animatable Properties.
''' </summary>
Public MustInherit Class AnimatedProperty

#Region "Private Variables"
    ' Setting and Getting the Property reflectively, allows the Animator  to animate
    ' ANY animatable property without having to know anything about it's definition or implementation
    Private _targetObject As Object
    Private _propertyName As String
    Private _type As Type
    Private _setMethod As MethodInfo
    Private _getMethod As MethodInfo
#End Region
#Region "Constructors"
    Public Sub New()

    End Sub
    ''' <summary>
    ''' propertyName is assigned first because setting targetObject looks the property up by that
    ''' name.
    ''' </summary>
    Public Sub New(ByVal newTargetObject As Object, ByVal newPropertyName As String)
        propertyName = newPropertyName
        targetObject = newTargetObject
    End Sub
#End Region
#Region "Implementations"
    Public MustOverride Function getValue()
    Public MustOverride Sub setValue(ByVal newValue)
#End Region
#Region "Properties"
    Public Property targetObject() As Object
        Get
            Return _targetObject
        End Get
        Set(ByVal value As Object)
            ' The getter and setter are resolved once per target and reused on every frame.
            ' GetProperty returns Nothing for an unknown name, so the chained calls throw. A
            ' property without a public setter leaves setMethod as Nothing.
            _targetObject = value
            _type = _targetObject.GetType
            _setMethod = _type.GetProperty(propertyName).GetSetMethod
            _getMethod = _type.GetProperty(propertyName).GetGetMethod
        End Set
    End Property
    Protected ReadOnly Property setMethod() As MethodInfo
        Get
            Return _setMethod
        End Get
    End Property
    Protected ReadOnly Property getMethod() As MethodInfo
        Get
            Return _getMethod
        End Get
    End Property
    Public Property propertyName() As String
        Get
            Return _propertyName
        End Get
        Set(ByVal value As String)
            _propertyName = value
        End Set
    End Property
#End Region
End Class
End Namespace
