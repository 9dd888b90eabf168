Namespace TurningPoint
    ' What the main window and iTTPhoenixChild ask of the standards form that the moved form lacks.
    Partial Public Class frmStandards
        ''' <summary>Set by the main window from its publication mode before the form is shown.</summary>
        Public Property PubMode As Boolean

        Public ReadOnly Property HasHelpLink As Boolean Implements TTUI.iTTPhoenixChild.HasHelpLink
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property HelpLink As String Implements TTUI.iTTPhoenixChild.HelpLink
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property HelpLinkText As String Implements TTUI.iTTPhoenixChild.HelpLinkText
            Get
                Return String.Empty
            End Get
        End Property
    End Class
End Namespace
