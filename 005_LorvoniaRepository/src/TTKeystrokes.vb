Imports System.ComponentModel

''' <summary>
''' The program's keyboard shortcuts. A shortcut is stored as text, modifiers first in the
''' order Ctrl, Shift, Alt: "Ctrl+Alt+F5", "Ctrl+7" (a digit stands for D0..D9).
''' </summary>
Public Class TTKeystrokes

    Public Class TPKeyShortCuts
        Public Property Key As Keys
        Public Property CTRL As Boolean
        Public Property ALT As Boolean
        Public Property SHIFT As Boolean

        Public Sub New(key As Keys, ctrl As Boolean, alt As Boolean, shift As Boolean)
            Me.Key = key
            Me.CTRL = ctrl
            Me.ALT = alt
            Me.SHIFT = shift
        End Sub

        ''' <summary>Reads the stored text; an empty or unknown key gives Keys.None.</summary>
        Public Sub New(shortcut As String)
            For Each part In If(shortcut, "").Split("+"c)
                Select Case part.Trim.ToUpperInvariant
                    Case "" : Continue For
                    Case "CTRL" : CTRL = True
                    Case "SHIFT" : SHIFT = True
                    Case "ALT" : ALT = True
                    Case Else
                        Dim k As Keys
                        If part.Trim.Length = 1 AndAlso Char.IsDigit(part.Trim()(0)) Then
                            Key = Keys.D0 + CInt(part.Trim)
                        ElseIf [Enum].TryParse(part.Trim, True, k) Then
                            Key = k
                        End If
                End Select
            Next
        End Sub

        Public Function SameShortcutAs(other As TPKeyShortCuts) As Boolean
            Return other IsNot Nothing AndAlso Key = other.Key AndAlso CTRL = other.CTRL AndAlso ALT = other.ALT AndAlso SHIFT = other.SHIFT
        End Function
    End Class

    ''' <summary>The form whose thread handles shortcut events.</summary>
    Public Shared Property SyncObject As ISynchronizeInvoke

    Private Shared ReadOnly _instance As New TTKeystrokes

    Public Shared ReadOnly Property Keystrokes As TTKeystrokes
        Get
            Return _instance
        End Get
    End Property
End Class
