''' <summary>
''' A colour swatch: a click opens a list of the program's colours (only the first eight when
''' UseLimitedColors; otherwise also "More colors..." for any colour). ColorIndex is the colour's
''' place in the list (-1 for one chosen outside it). ColorChanged is raised when the user picks.
''' </summary>
Public Class TTColorPicker
    Inherits UserControl

    ''' <summary>The program's colours, by index.</summary>
    Public Shared ReadOnly Palette As Color() = {
        Color.FromArgb(43, 91, 127), Color.FromArgb(241, 171, 59), Color.FromArgb(111, 165, 67), Color.FromArgb(194, 50, 49),
        Color.FromArgb(128, 100, 162), Color.FromArgb(75, 172, 198), Color.FromArgb(247, 150, 70), Color.FromArgb(127, 127, 127),
        Color.Black, Color.White, Color.Red, Color.Yellow, Color.Lime, Color.Cyan, Color.Blue, Color.Magenta}

    ''' <summary>
    ''' Raised only by Pick, so only menu choices raise it; setting Color or ColorIndex in code does
    ''' not.
    ''' </summary>
    Public Event ColorChanged()
    Private _color As Color = Palette(0)
    Private _index As Integer = 0

    Public Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw, True)
        Size = New Size(40, 20)
        BorderStyle = BorderStyle.FixedSingle
    End Sub

    Public Property UseLimitedColors As Boolean

    Public Property Color As Color
        Get
            Return _color
        End Get
        Set(value As Color)
            _color = value
            ' The index is matched by ARGB value, so Color.Red and FromArgb(255, 0, 0) both find
            ' it; a colour absent from Palette gives -1.
            _index = Array.FindIndex(Palette, Function(c) c.ToArgb() = value.ToArgb())
            Invalidate()
        End Set
    End Property

    Public Property ColorIndex As Integer
        Get
            Return _index
        End Get
        Set(value As Integer)
            _index = value
            ' An out-of-range index is still stored, but the colour stays as it was.
            If value >= 0 AndAlso value < Palette.Length Then _color = Palette(value)
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' When disabled, the swatch shows a lightened colour; the 2-pixel inset keeps the border
        ' visible.
        Using b As New SolidBrush(If(Enabled, _color, ControlPaint.Light(_color)))
            e.Graphics.FillRectangle(b, Rectangle.Inflate(ClientRectangle, -2, -2))
        End Using
    End Sub

    Protected Overrides Sub OnClick(e As EventArgs)
        MyBase.OnClick(e)
        Dim menu As New ContextMenuStrip()
        Dim count As Integer = If(UseLimitedColors, 8, Palette.Length)
        For i As Integer = 0 To count - 1
            ' Copies i so each item's lambda captures its own index rather than the loop variable.
            Dim idx As Integer = i
            Dim swatch As New Bitmap(16, 16)
            Using g As Graphics = Graphics.FromImage(swatch)
                g.Clear(Palette(i)) : g.DrawRectangle(Pens.Gray, 0, 0, 15, 15)
            End Using
            ' The entry matching _index is checked; -1 leaves every entry unchecked.
            menu.Items.Add(New ToolStripMenuItem("", swatch, Sub() Pick(idx, Palette(idx))) With {.Checked = (i = _index)})
        Next
        If Not UseLimitedColors Then
            menu.Items.Add(New ToolStripMenuItem("More colors...", Nothing, Sub()
                                                                              Using dlg As New ColorDialog() With {.Color = _color, .FullOpen = True}
                                                                                  ' A dialog pick is stored with index -1 even if it
                                                                                  ' equals a palette colour.
                                                                                  If dlg.ShowDialog(Me) = DialogResult.OK Then Pick(-1, dlg.Color)
                                                                              End Using
                                                                          End Sub))
        End If
        ' The menu opens directly below the swatch, aligned to its left edge.
        menu.Show(Me, New Point(0, Height))
    End Sub

    ''' <summary>Takes the user's pick and tells the owner.</summary>
    Private Sub Pick(index As Integer, c As Color)
        ' Setting the fields directly keeps the given index, so the Color setter's lookup does not
        ' run and overwrite it.
        _index = index : _color = c
        Invalidate()
        RaiseEvent ColorChanged()
    End Sub
End Class
