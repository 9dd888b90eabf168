Imports System.Drawing
Imports System.Linq
Imports System.Windows.Forms
Imports TurningControls
Imports Xunit

' WinForms dialogs of different test classes must not run at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Tests of the TurningControls controls and two TTUserControls dialogs; the settings test finds
''' its fields through the label kept in each field's Tag.
''' </summary>
Public Class ControlsTests
    ''' <summary>Opens the dialog, lets the test act on it once it shows, and returns what ShowDialog returned.</summary>
    Private Shared Function RunDialog(f As Form, act As Action(Of Form)) As DialogResult
        ' The handler must be hooked before ShowDialog, which blocks until the form closes; act
        ' runs inside the modal loop once the form is on screen and has to close it, for example
        ' by clicking a button that sets DialogResult, or ShowDialog never returns.
        AddHandler f.Shown, Sub() act(f)
        Return f.ShowDialog()
    End Function

    Private Class TypedScoreBox
        Inherits ScoreBox
        ''' <summary>
        ''' OnKeyPress is protected, so this subclass exposes it to let the test confirm typed text
        ''' without a real keyboard; ChrW(Keys.Enter) is the carriage-return character 13.
        ''' </summary>
        Public Sub PressEnter()
            OnKeyPress(New KeyPressEventArgs(ChrW(Keys.Enter)))
        End Sub
    End Class

    <Fact>
    Public Sub ScoreBox_NoNumberIsNoValue_TypedEntryIsLimitedToBounds()
        Dim box As New TypedScoreBox With {.MinValue = 0, .MaxValue = 120, .DecimalPlaces = 0, .NullText = "70"}
        Dim changes As Integer = 0
        AddHandler box.ValueChanged, Sub() changes += 1
        ' A lone "-" is not a number, so Value stays empty and ValueChanged does not fire.
        box.Text = "-"
        Assert.False(box.Value.HasValue)
        Assert.Equal(0, changes)
        ' A typed 150.4 is taken as it stands, even above MaxValue 120; this is the first change.
        box.Text = "150.4"
        Assert.Equal(150.4, box.Value)
        ' Enter clamps 150.4 to 120 and rewrites the text with DecimalPlaces 0, the second change.
        box.PressEnter()
        Assert.Equal(120.0, box.Value)
        Assert.Equal("120", box.Text)
        Assert.Equal(2, changes)
        ' Text that is not a number, confirmed with Enter, is rejected: the box shows "120" again
        ' and no third change is counted.
        box.SelectAll()
        box.SelectedText = "abc"
        box.PressEnter()
        Assert.Equal("120", box.Text)
        Assert.Equal(2, changes)
    End Sub

    <Fact>
    Public Sub ToggleButton_ClickTogglesPressedAndRaisesTheEvent()
        Dim btn As New ToggleButton()
        Dim seen As New List(Of Boolean)
        AddHandler btn.PressedStateChanged, Sub(s, a) seen.Add(a.Pressed)
        btn.PerformClick()
        btn.PerformClick()
        ' Pressed is already False after the second click, so setting it again must not raise the
        ' event; seen keeps exactly two entries.
        btn.Pressed = False
        Assert.Equal({True, False}, seen.ToArray())
    End Sub

    <Fact>
    Public Sub StandardButton_DrawsItsStyle()
        Dim btn As New StandardButton With {.Size = New Size(80, 30), .ButtonStyle = TurningButtonStyle.Standard}
        Using host As New Form, bmp As New Bitmap(80, 30)
            host.Controls.Add(btn)
            ' The centre pixel (40, 15) of the 80 by 30 bitmap is compared by ARGB with the brand
            ' colour for each state.
            btn.DrawToBitmap(bmp, New Rectangle(0, 0, 80, 30))
            Assert.Equal(Branding.Primary.ToArgb(), bmp.GetPixel(40, 15).ToArgb())
            btn.Enabled = False
            btn.DrawToBitmap(bmp, New Rectangle(0, 0, 80, 30))
            Assert.Equal(Branding.LightGrey.ToArgb(), bmp.GetPixel(40, 15).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub UnsavedSession_ReturnsTheUsersChoice()
        Using f As New TTUserControls.frmUnsavedSession With {.Text = "Self-paced"}
            Dim result = RunDialog(f, Sub(frm) frm.Controls.OfType(Of StandardButton)().First(Function(b) b.Text = "Don't Save").PerformClick())
            Assert.Equal(DialogResult.No, result)
        End Using
    End Sub

    <Fact>
    Public Sub PollingTest_ListsResponsesAndCountsDevices()
        Using f As New TTUserControls.frmPollingTest
            Dim info As String = Nothing
            Dim result = RunDialog(f, Sub(frm)
                                          ' "1A2B3C" and "1a2b3c" differ only in case and are
                                          ' expected to count as one device, giving 2 devices for
                                          ' 3 responses.
                                          f.AddResponse("1A2B3C", "1")
                                          f.AddResponse("1a2b3c", "2")
                                          f.AddResponse("0F0F0F", "A")
                                          ' The label is read before the button click closes the
                                          ' dialog.
                                          info = frm.Controls.OfType(Of Label)().First().Text
                                          frm.Controls.OfType(Of StandardButton)().First().PerformClick()
                                      End Sub)
            Assert.Equal(DialogResult.OK, result)
            Assert.EndsWith("Devices heard: 2, responses: 3", info)
            Assert.Equal("0F0F0F", f.Controls.OfType(Of ListView)().First().Items(0).Text)
        End Using
    End Sub

    ''' <summary>The field of a settings row, found by the text of its label.</summary>
    Private Shared Function Field(Of T As Control)(root As Control, label As String) As T
        ' The search is depth-first in Controls order and returns the first control of type T
        ' whose Tag is a Label with exactly that text, or Nothing when none matches.
        For Each c As Control In root.Controls
            Dim lbl = TryCast(c.Tag, Label)
            If TypeOf c Is T AndAlso lbl IsNot Nothing AndAlso lbl.Text = label Then Return CType(c, T)
            Dim inner As T = Field(Of T)(c, label)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub QuestionSettings_ShowsTheQuestionAndHandsOnEdits()
        Dim session As New Turning.TTSessionLibrary.TTSession()
        Dim q As Turning.TTSessionLibrary.ShortAnswerQuestion = session.AddQuestion(Turning.TTSessionLibrary.TTQuestionType.ShortAnswer)
        q.SetKeywords({"Paris", "Lutetia"})
        Dim ucs As New TTUserControls.TTQuestionSettings()
        ' A setting that changed the question is followed by DataChanged with the question.
        Dim events As New List(Of String)
        AddHandler ucs.QuestionKeywords, Sub(v) events.Add(v)
        AddHandler ucs.DataChanged, Sub(oq) events.Add(If(oq Is q, "changed", "other"))
        ucs.SetQuestion(q, Nothing)
        Dim txt = Field(Of TextBox)(ucs, "Keywords (separated by ;)")
        ' Two keywords are expected to show joined by "; ".
        Assert.Equal("Paris; Lutetia", txt.Text)
        txt.Text = "Paris; Lutece"
        ' The text edit is committed only when focus is lost; it raises QuestionKeywords with the
        ' text and then DataChanged with this question.
        ucs.LoseFocus()
        Assert.Equal({"Paris; Lutece", "changed"}, events)
        ' A NumericUpDown change reaches the question's scoring at once, with no focus change
        ' needed.
        Field(Of NumericUpDown)(ucs, "Correct points").Value = 5
        Assert.Equal(5.0, q.ScoringInfo.Correct)
        Assert.Equal({"Paris; Lutece", "changed", "changed"}, events)
        Using host As New Form
            host.Controls.Add(ucs)
            host.Show()
            ' Visible reads True only while every parent is shown, so these checks come after the
            ' host form is shown.
            Assert.True(txt.Visible)
            Assert.False(Field(Of TextBox)(ucs, "Correct value").Visible)
        End Using
    End Sub
End Class
