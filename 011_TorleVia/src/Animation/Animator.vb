Namespace Animation
''' <summary>
''' This class will handle all of the animation; using a reflection based design so that
''' it may animated any animatable property.  Most common use to animate progress of
''' TorleViaItems.
''' implemented using values (not percentages or fractions) so that it may be used with
''' east object types. I use sub-classing to indicate the type of data being change
''' i.e. TorleVia.animation.property.integer<f(x)> = 'f(x)=mx+b'
''' but these are included in other steps (not at this time)
''' </summary>
Public Class Animator

    ' ?Privates?
    Private animTimer As Timer
    Private animDuration = 250
    Private FREQUENCY = 20
    Private animProperty As [Property].AnimatedProperty
    Private animStartTime As Date
    Private animFrameRate As Long
    Private propStartValue As Long
    Private propDelta As Long
    Private propEndValue As Long
    ' Properties
    Private _reverseOnStop As Boolean
    Private isAnimating As Boolean = False

#Region "Events"
    Public Event animationFired(ByVal increment, ByVal totalValue)
    Public Event animationStopped()
#End Region

    Public Sub New(ByVal aProperty, ByVal startValue, ByVal endValue, ByVal _duration)
        animProperty = aProperty
        animDuration = _duration
        propStartValue = startValue
        propEndValue = endValue
        ' Delta is start minus end, so the current value is start minus delta times the elapsed
        ' fraction. With start 0, end 100 and 125 of 250 ms gone, delta is -100 and the value is
        ' 50.
        propDelta = propStartValue - propEndValue
    End Sub

    Public Property StartValue()
        Get
            Return propStartValue
        End Get
        Set(ByVal value)
            propStartValue = value
            propDelta = propStartValue - propEndValue
        End Set
    End Property

    Public Property StopValue()
        Get
            Return propEndValue
        End Get
        Set(ByVal value)
            propEndValue = value
            propDelta = propStartValue - propEndValue
        End Set
    End Property

    ''' <summary>
    ''' Ticks arrive on the UI thread every FREQUENCY milliseconds. A fresh start time makes each
    ''' run take the full duration again.
    ''' </summary>
    Public Sub startAnimation()
        If isAnimating Then Return
        isAnimating = True
        If animTimer IsNot Nothing Then animTimer.Stop() : RemoveHandler animTimer.Tick, AddressOf animate
        animTimer = New Timer()
        animTimer.Interval = FREQUENCY
        AddHandler animTimer.Tick, AddressOf animate
        animStartTime = Now : animTimer.Start()
    End Sub

    Public Sub pauseAnimation()
        isAnimating = False
    End Sub

    ReadOnly Property paused() As Boolean
        Get
            Return Not (isAnimating)
        End Get
    End Property

    Public Sub stopAnimation()
        If animTimer Is Nothing Then Return
        animTimer.Stop() : isAnimating = False
        animTimer = Nothing
        ' Swapping start and end here means the next startAnimation runs back toward the original
        ' start value.
        If ReverseOnStop Then
            Me.reverse()
        End If
        RaiseEvent animationStopped()
    End Sub

    ''' <summary>
    ''' Also true before the first start, because the timer only exists while running.
    ''' </summary>
    ReadOnly Property finished() As Boolean
        Get
            Return (animTimer Is Nothing)
        End Get
    End Property

    Property ReverseOnStop() As Boolean
        Get
            Return _reverseOnStop
        End Get
        Set(ByVal value As Boolean)
            _reverseOnStop = value
        End Set
    End Property

    Private Sub reverse()
        Dim a = propStartValue ' temp storage
        propStartValue = propEndValue : propEndValue = a
        propDelta = propStartValue - propEndValue
    End Sub

    Private Sub animate(ByVal sender As Object, ByVal e As EventArgs) 'handles timer triggers 
        ' A paused animation keeps its timer ticking but leaves the value untouched.
        If paused Then Return
        ' Progress is driven by wall-clock time, so late or skipped ticks do not stretch the run.
        ' The duration is in milliseconds.
        Dim timeElapsed = (Now - animStartTime).TotalMilliseconds
        Dim increment = (propDelta * (timeElapsed / animDuration))
        Dim newValue = (propStartValue - increment) - animProperty.getValue
        If timeElapsed < animDuration Then
            ' still animating
            setValue(propStartValue - increment)
            RaiseEvent animationFired(newValue, propStartValue - increment)
        Else
            ' animation completed
            setValue(propEndValue)
            stopAnimation()
        End If
    End Sub

    Private Sub setValue(ByVal newValue)
        animProperty.setValue(newValue)
    End Sub

End Class
End Namespace
