Namespace TurningPoint
''' <summary>What the two results manager windows share.</summary>
Friend Module ResultManagerCommon
    ''' <summary>Drawn at the right of a name cell that carries an error text.</summary>
    Friend ReadOnly m_ErrOverlay As Image = My.Resources.error_overlay
End Module
End Namespace
