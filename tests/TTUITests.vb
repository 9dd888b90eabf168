Imports System.Windows.Forms
Imports Xunit
Imports TTUI

' Each dialog is opened for real (under Xvfb) and driven by a timer that acts as the user.
<Collection("ui")>
Public Class TTUITests

    ''' <summary>Runs show; once a dialog is up, act does to it what the user would.</summary>
    Private Shared Function Drive(Of T)(act As Action(Of Form), show As Func(Of T)) As T
        ' A Windows Forms timer ticks on the UI thread. ShowDialog keeps pumping messages while
        ' the dialog is open, so the tick runs inside the dialog's modal loop, and the 50 ms
        ' polling just waits for the form to appear.
        Dim timer As New Timer() With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   ' The newest visible modal form is taken, so a dialog opened
                                   ' over another one is the one driven; until show has put a
                                   ' dialog up, the tick returns and tries again.
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Visible AndAlso x.Modal)
                                   If f Is Nothing Then Return
                                   ' Stopping the timer before act means the user's actions run
                                   ' once, even if act takes longer than the interval.
                                   timer.Stop()
                                   act(f)
                               End Sub
        timer.Start()
        Try
            Return show()
        Finally
            ' Disposing in Finally keeps a stray timer from firing into a later test when show
            ' throws or returns before any dialog appeared.
            timer.Dispose()
        End Try
    End Function

    Private Shared Function Find(Of C As Control)(f As Form, name As String) As C
        ' The search covers nested containers too; a missing name fails the test with an index
        ' error instead of returning Nothing.
        Return DirectCast(f.Controls.Find(name, True)(0), C)
    End Function

    <Fact>
    Public Sub MsgBoxReturnsTheButtonPressed()
        Dim text As String = Nothing
        Dim r = Drive(Sub(f)
                          text = Find(Of Button)(f, "btn1").Text & "/" & Find(Of Button)(f, "btn2").Text
                          ' Pressing the second button of a Yes/No box must yield No.
                          Find(Of Button)(f, "btn2").PerformClick()
                      End Sub, Function() TTMsgBox.ShowForm("Save changes?", MsgBoxStyle.YesNo, "Title", Nothing, "OK"))
        Assert.Equal(DialogResult.No, r)
        Assert.Equal("Yes/No", text)
        ' The accept text names the OK button; closing an OK/Cancel box is Cancel.
        r = Drive(Sub(f)
                      text = Find(Of Button)(f, "btn1").Text
                      ' Closing without pressing a button stands for the user dismissing the box.
                      f.Close()
                  End Sub, Function() TTMsgBox.ShowForm("Delete?", MsgBoxStyle.OkCancel, "", Nothing, "Delete"))
        Assert.Equal(DialogResult.Cancel, r)
        Assert.Equal("Delete", text)
    End Sub

    <Fact>
    Public Sub SuppressionBoxReportsItsState()
        Dim suppress As Boolean = False
        Dim r = Drive(Sub(f)
                          ' suppress is passed by reference, so the checkbox state comes back
                          ' through that variable once OK is pressed.
                          Find(Of CheckBox)(f, "chkSuppress").Checked = True
                          Find(Of Button)(f, "btn1").PerformClick()
                      End Sub, Function() TTMsgBox.ShowFormWithSuppression(suppress, "Warning", MsgBoxStyle.OkCancel))
        Assert.Equal(DialogResult.OK, r)
        Assert.True(suppress)
    End Sub

    <Fact>
    Public Sub InputBoxReturnsTheTextTyped()
        Dim r = Drive(Sub(f)
                          ' The slash is an invalid file-name character and is dropped, leaving
                          ' "abcdefg"; the cap of 5 then keeps "abcde".
                          Find(Of TextBox)(f, "txtInput").Text = "a/bcdefg"
                          Find(Of Button)(f, "btn1").PerformClick()
                      End Sub, Function() TTInputBox.ShowForm("New Folder", "Name:", "", False, Nothing, IO.Path.GetInvalidFileNameChars, "Save", Nothing, 5))
        ' The length cap holds and invalid characters are left out.
        Assert.Equal("abcde", r)
        r = Drive(Sub(f)
                      Find(Of TextBox)(f, "txtInput").Text = "typed"
                      ' Cancel returns an empty string even though text was typed over the default
                      ' "start".
                      Find(Of Button)(f, "btn2").PerformClick()
                  End Sub, Function() TTInputBox.ShowForm("T", "P", "start"))
        Assert.Equal("", r)
    End Sub

    <Fact>
    Public Sub PromptReturnsItsButtonsAndClosingIsTheCancelButton()
        ' The third button maps to the Button3 result, whatever its caption.
        Assert.Equal(TTPrompt.ePromptResults.Button3, Drive(Sub(f) Find(Of Button)(f, "btn3").PerformClick(), Function() TTPrompt.ShowForm("Remove?", "T", "Device only", "Cancel", "Yes")))
        Assert.Equal(TTPrompt.ePromptResults.Cancel, Drive(Sub(f) f.Close(), Function() TTPrompt.ShowForm("Remove?", "T", "Device only", "Cancel", "Yes")))
    End Sub

    <Fact>
    Public Sub ExceptionFormShowsTheErrorAndItsCause()
        Dim details As String = Nothing, message As String = Nothing
        Dim ex As Exception
        Try
            ' The exception is thrown and caught so it carries a real stack trace, with an
            ' IOException as its inner cause.
            Throw New InvalidOperationException("outer", New IO.IOException("disk gone"))
        Catch e As Exception
            ex = e
        End Try
        Drive(Sub(f)
                  message = Find(Of Label)(f, "lblMessage").Text
                  details = Find(Of TextBox)(f, "txtDetails").Text
                  Find(Of Button)(f, "btn1").PerformClick()
              End Sub, Function()
                           TTExceptionForm.DisplayError(ex, "Could not save", "Error")
                           ' Drive needs a function result, so this 0 is returned and ignored.
                           Return 0
                       End Function)
        Assert.Equal("Could not save", message)
        Assert.Contains("outer", details)
        Assert.Contains("Caused by", details)
        Assert.Contains("disk gone", details)
        ' Asked for one level, the text leaves the cause out.
        Assert.DoesNotContain("disk gone", TTExceptionForm.RecursiveExceptionText(ex, 1))
    End Sub

    <Fact>
    Public Sub ProgressStaysUntilEveryTaskStops()
        Dim p As frmProgress = frmProgress.GetForm()
        ' GetForm hands out one shared instance, so the same form tracks every task.
        Assert.Same(p, frmProgress.GetForm())
        Dim a As Integer = p.StartProgress("Loading", False, False, False)
        Dim b As Integer = p.StartProgress("Saving", False, False, False)
        ' Each StartProgress returns its own id, which is used later to stop just that task.
        Assert.NotEqual(a, b)
        Assert.True(p.Visible)
        p.UpdateCompletion(42)
        Assert.Equal(42, DirectCast(p.Controls("pbProgress"), ProgressBar).Value)
        ' Stopping the newer task leaves the form up and shows the text of the task still running.
        p.StopProgress(b)
        Assert.True(p.Visible)
        Assert.Equal("Loading", p.Controls("lblText").Text)
        ' HideProgress and RestoreProgress hide and reshow the form without ending any task.
        frmProgress.HideProgress()
        Assert.False(p.Visible)
        frmProgress.RestoreProgress()
        Assert.True(p.Visible)
        ' The form goes away only when the last running task stops.
        p.StopProgress(a)
        Assert.False(p.Visible)
    End Sub

    <Fact>
    Public Sub EulaAndPdfPromptReturnTheChoice()
        Assert.Equal(DialogResult.OK, Drive(Sub(f) Find(Of Button)(f, "btnAccept").PerformClick(), Function() New frmEULA().ShowDialog()))
        Assert.Equal(DialogResult.Cancel, Drive(Sub(f) Find(Of Button)(f, "btnDecline").PerformClick(), Function() New frmEULA().ShowDialog()))
        Assert.Equal(DialogResult.OK, Drive(Sub(f) Find(Of Button)(f, "btnOk").PerformClick(), Function() New frmPDFErrorPrompt().ShowDialog()))
    End Sub

    <Fact>
    Public Sub NumericBoxKeepsItsBounds()
        Dim box As New TTNumericBox() With {.Minimum = 1, .Maximum = 100, .AllowDecimal = False}
        box.Text = "10"
        ' The caret sits at the end of "10", so each character tested is appended to it.
        box.SelectionStart = 2
        ' NumbersOnly returns True when the key is to be refused. "0" makes 100, which is within
        ' bounds, so it passes.
        Assert.False(TTNumericBox.NumbersOnly(box, "0"c, 1, 100, False))      ' 100
        Assert.True(TTNumericBox.NumbersOnly(box, "1"c, 1, 100, False))       ' 101
        Assert.True(TTNumericBox.NumbersOnly(box, "-"c, 1, 100, False))       ' no negatives
        Assert.True(TTNumericBox.NumbersOnly(box, "."c, 1, 100, False))       ' no decimals
        Assert.True(TTNumericBox.NumbersOnly(box, "x"c, 1, 100, False))
        box.SelectionStart = 0
        ' With the caret at the start, a minimum below zero and decimals allowed, a leading minus
        ' is accepted.
        Assert.False(TTNumericBox.NumbersOnly(box, "-"c, -1000000, 1000000, True))
        ' Left out of range, the entry goes to the nearest bound; blank goes as BlankAction says.
        box.Text = "250" : box.ValidateEntry()
        Assert.Equal(100.0, box.Value)
        box.Text = "0" : box.ValidateEntry()
        Assert.Equal("1", box.Text)
        box.BlankAction = TTNumericBox.RevertType.ToMinimum
        box.Text = "" : box.ValidateEntry()
        Assert.Equal("1", box.Text)
        ' Leading zeros are dropped when the entry is validated.
        box.Text = "007" : box.ValidateEntry()
        Assert.Equal("7", box.Text)
    End Sub

    <Fact>
    Public Sub GridMovesRowsWithinItsBounds()
        ' With AllowUserToAddRows off there is no trailing new row, so the three rows have indexes
        ' 0 to 2.
        Dim g As New TTDataGridView() With {.AllowUserToAddRows = False}
        g.Columns.Add("c", "c")
        For Each v In {"a", "b", "c"}
            g.Rows.Add(v)
        Next
        ' Moving row "a" from index 0 to 1 swaps it with "b".
        g.MoveRow(g.Rows(0), 1)
        Assert.Equal("b,a,c", String.Join(",", g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(0).Value)))
        ' Target index 5 is past the last index, 2, so the move is refused and the order stays
        ' b,a,c.
        g.MoveRow(g.Rows(2), 5)
        Assert.Equal("b,a,c", String.Join(",", g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(0).Value)))
    End Sub

    <Fact>
    Public Sub ExpandingPanelFoldsToItsTitle()
        Dim p As New TTExpandingPanel() With {.ExpandedHeight = 200, .Title = "Attendance"}
        Dim changes As Integer = 0
        AddHandler p.ExpandedChanged, Sub() changes += 1
        ' The panel starts expanded, so setting ExpandedHeight sets its height at once.
        Assert.Equal(200, p.Height)
        p.Expanded = False
        Assert.Equal(p.TitleHeight, p.Height)
        p.Expanded = True
        Assert.Equal(200, p.Height)
        ' Two toggles raise exactly two ExpandedChanged events.
        Assert.Equal(2, changes)
    End Sub
End Class

''' <summary>
''' Sharing the ui collection makes xUnit run these classes one after another, since they share open
''' forms and TTStyle's shared setting.
''' </summary>
<Collection("ui")>
Public Class TTStyleTests
    <Fact>
    Public Sub NewUISwitchesTheFormsLook()
        Dim f As New TTForm() With {.BackColor = Drawing.Color.DarkRed, .ClientSize = New Drawing.Size(40, 40)}
        Dim shot = Function()
                       Dim bmp As New Drawing.Bitmap(f.Width, f.Height)
                       f.DrawToBitmap(bmp, New Drawing.Rectangle(0, 0, f.Width, f.Height))
                       ' The center pixel of the 40 by 40 client area is read, away from any
                       ' border.
                       Return bmp.GetPixel(f.Width \ 2, f.Height \ 2).ToArgb()
                   End Function
        Try
            ' With the old look the dark red back color shows; with the new UI the same spot draws
            ' white.
            TTStyle.IsNewUI = False
            Assert.NotEqual(Drawing.Color.White.ToArgb(), shot())
            TTStyle.IsNewUI = True
            Assert.Equal(Drawing.Color.White.ToArgb(), shot())
        Finally
            ' IsNewUI is shared, so it is reset even when an assertion fails, keeping later tests
            ' on the old look.
            TTStyle.IsNewUI = False
            f.Dispose()
        End Try
    End Sub
End Class

''' <summary>
''' This class is outside the ui collection; its test draws to a bitmap rather than showing a form.
''' </summary>
Public Class TTChartTests
    <Fact>
    Public Sub ChartDrawsEachAnswerByItsShareAndValue()
        Dim q As New Turning.TTSessionLibrary.MultiChoiceQuestion()
        q.AddAnswer("Right", Turning.TTSessionLibrary.TTValueType.Correct)
        q.AddAnswer("Wrong", Turning.TTSessionLibrary.TTValueType.Incorrect)
        ' Responders 1A and 2B answer "1", the right answer, and 3C answers "2".
        q.AddResponse("1A", "1", Now) : q.AddResponse("2B", "1", Now) : q.AddResponse("3C", "2", Now)
        Dim chart As New TTUI.TTChart() With {.ChartType = TTUI.TTChart.TPAWChartType.Bar}
        Assert.True(chart.CanGraphData(q.TPQuestionType))
        Assert.False(chart.CanGraphData(Turning.TTSessionLibrary.TTQuestionType.Essay))
        Dim bmp = chart.GetChartBitmap(q, 300, 120)
        Dim right = 0, wrong = 0
        For x = 0 To bmp.Width - 1
            For y = 0 To bmp.Height - 1
                Dim c = bmp.GetPixel(x, y).ToArgb()
                ' Pixels are counted by exact color, so each bar's filled area stands for its
                ' length.
                If c = chart.CorrectColor.ToArgb() Then right += 1
                If c = chart.IncorrectColor.ToArgb() Then wrong += 1
            Next
        Next
        ' Two of three responders chose the right answer: its bar is twice as long.
        Assert.InRange(right / CDbl(wrong), 1.9, 2.1)
    End Sub
End Class
