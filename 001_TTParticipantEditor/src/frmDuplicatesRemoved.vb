' Shows each key of the sorted list with its participants numbered from 1 and a blank line after
' each group, in a new topmost, centered dialog that is logged, shown modally, then disposed.
Imports Lorvonia.Repository.TTLog
Imports Turning.TTSessionLibrary

Public Class frmDuplicatesRemoved
  Private _scaleFactor As New SizeF(1, 1)

  Public Shared _delegateDisplay As DisplayDelegate = AddressOf Display
  Delegate Sub DisplayDelegate(ByVal data As SortedList(Of String, List(Of TTParticipant)))

  Public Shared Sub Display(ByVal data As SortedList(Of string, List(Of TTParticipant)))
    Dim f As frmDuplicatesRemoved = New frmDuplicatesRemoved()
    f.TopMost = True
    f.StartPosition = FormStartPosition.CenterScreen

    For Each key As string In data.Keys
      f.txtData.AppendText(key & ControlChars.NewLine)

      Dim c As Integer = 0
      For Each record As TTParticipant In data(key)
        c = c + 1
        f.txtData.AppendText(" " & c & ". " & record.DisplayName & ControlChars.NewLine)
      Next

      f.txtData.AppendText(ControlChars.NewLine)
    Next

    LogTrace(LogEventType.Trace)
    f.ShowDialog()
    f.Dispose()
  End Sub


  Private Sub New()
    InitializeComponent()
    ' If the text box reaches within 6 scaled units of the Close button's top, the form grows by
    ' that overlap; _scaleFactor holds whatever ScaleControl recorded during InitializeComponent.
    If txtData.Top + txtData.Height > btnClose.Top - 6 * _scaleFactor.Height Then
      Height += txtData.Top + txtData.Height - (btnClose.Top - 6 * _scaleFactor.Height)
    End If
  End Sub

  Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
    ' Kept so the constructor can scale its 6-unit gap by the same factor as the controls.
    _scaleFactor = factor
    MyBase.ScaleControl(factor, specified)
  End Sub


  Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
    ' Clipboard access needs a single-threaded apartment, so the copy runs on its own STA
    ' background thread.
    Dim copy As New Threading.Thread(AddressOf ClipboardCopy) With {.IsBackground = True}
    copy.SetApartmentState(Threading.ApartmentState.STA)
    copy.Start()
  End Sub

  Private Sub ClipboardCopy()
    Clipboard.SetText(txtData.Text)
  End Sub

  Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
    Me.Close()
  End Sub
End Class
