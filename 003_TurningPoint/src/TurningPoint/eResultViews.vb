Namespace TurningPoint
''' <summary>
''' Selects which overview panel the course view fills and brings to front.
''' </summary>
Friend Enum eResultViews
    SessionOverview
    CourseOverview
End Enum
End Namespace
