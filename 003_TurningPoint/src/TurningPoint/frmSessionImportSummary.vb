' Dialog that lists import results in two columns. Call Clear to set the title and column headers
' and empty the list, then call AddItem once per row.
Namespace TurningPoint
Public Class frmSessionImportSummary
    Sub Clear(ByVal Title As String, ByVal sFirstColumn As String, ByVal sLastColumn As String)
        Me.Text = Title
        lstvSummary.Columns(0).Text = sFirstColumn
        lstvSummary.Columns(1).Text = sLastColumn
        lstvSummary.Items.Clear()
    End Sub
    Sub AddItem(ByVal Title As String, ByVal Description As String)
        lstvSummary.Items.Add(Title).SubItems.Add(Description)
    End Sub
    ''' <summary>
    ''' Hides instead of closing, so the same form instance can be cleared and shown again.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Hide()
    End Sub
End Class
End Namespace
