Imports System.Drawing.Drawing2D

''' <summary>The company colours and text formats shared by the controls and the program's own drawing.</summary>
Public Class Branding
    Public Shared UseNewUI As Boolean = True
    Public Shared DefaultToOldUI As Boolean = False

    Public Shared ReadOnly Primary As Color = Color.FromArgb(0, 117, 176)
    Public Shared ReadOnly MediumPrimary As Color = Color.FromArgb(102, 172, 208)
    Public Shared ReadOnly LightPrimary As Color = Color.FromArgb(204, 227, 239)
    Public Shared ReadOnly SecondaryRed As Color = Color.FromArgb(206, 32, 41)
    Public Shared ReadOnly DeepGrey As Color = Color.FromArgb(64, 64, 64)
    Public Shared ReadOnly LightGrey As Color = Color.FromArgb(230, 230, 230)
    Public Shared ReadOnly OffWhite As Color = Color.FromArgb(248, 248, 248)
    Public Shared ReadOnly AlertAlertBackground As Color = Color.FromArgb(250, 218, 218)
    Public Shared ReadOnly AlertCautionBackground As Color = Color.FromArgb(255, 243, 205)

    ''' <summary>Centred, one line, ellipsis at the end.</summary>
    Public Shared ReadOnly ImageButtonStringFormat As StringFormat = MakeFormat(StringAlignment.Center)
    ''' <summary>As ImageButtonStringFormat, but the text sits at the bottom.</summary>
    Public Shared ReadOnly ImageButtonStringBottomFormat As StringFormat = MakeFormat(StringAlignment.Far)

    Private Shared Function MakeFormat(lineAlignment As StringAlignment) As StringFormat
        Dim sf As New StringFormat(StringFormatFlags.NoWrap)
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = lineAlignment
        sf.Trimming = StringTrimming.EllipsisCharacter
        Return sf
    End Function
End Class
