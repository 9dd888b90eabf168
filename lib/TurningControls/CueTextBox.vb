''' <summary>Draws a grey hint in an empty text box that does not have the focus.</summary>
Friend Module CuePainter
    Friend Const WM_PAINT As Integer = &HF

    Friend Sub PaintCue(tb As TextBox, cue As String)
        If tb.TextLength > 0 OrElse tb.Focused OrElse String.IsNullOrEmpty(cue) OrElse Not tb.IsHandleCreated Then Return
        Using g As Graphics = tb.CreateGraphics()
            Dim flags As TextFormatFlags = TextFormatFlags.Left Or TextFormatFlags.EndEllipsis Or TextFormatFlags.TextBoxControl
            If tb.TextAlign = HorizontalAlignment.Right Then flags = flags Or TextFormatFlags.Right
            If tb.TextAlign = HorizontalAlignment.Center Then flags = flags Or TextFormatFlags.HorizontalCenter
            TextRenderer.DrawText(g, cue, tb.Font, New Rectangle(1, 1, tb.ClientSize.Width - 2, tb.ClientSize.Height - 2), SystemColors.GrayText, tb.BackColor, flags)
        End Using
    End Sub
End Module

''' <summary>A text box that shows its Cue (a hint such as "Search") while it is empty and not focused.</summary>
Public Class CueTextBox
    Inherits TextBox

    Private _cue As String = ""

    Public Property Cue As String
        Get
            Return _cue
        End Get
        Set(value As String)
            _cue = If(value, "") : Invalidate()
        End Set
    End Property

    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)
        If m.Msg = CuePainter.WM_PAINT Then CuePainter.PaintCue(Me, _cue)
    End Sub

    Protected Overrides Sub OnGotFocus(e As EventArgs)
        MyBase.OnGotFocus(e) : Invalidate()
    End Sub

    Protected Overrides Sub OnLostFocus(e As EventArgs)
        MyBase.OnLostFocus(e) : Invalidate()
    End Sub
End Class
