' Holds a control's saved size, location and anchoring as public fields.
Option Strict On

Public Class TPControlInfo
    Public ControlSize As Size
    Public ControlLoc As Point
    Public ControlAnchor As AnchorStyles
End Class
