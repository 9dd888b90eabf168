' Keeps a shared, sorted set of device IDs with their participants and mirrors it in one list
' window. AddInvalid stores a new ID and shows the window. Whenever there is no window, or the
' last one was closed, it first builds a fresh one and replays every stored entry into it.
' RemoveInvalid drops an ID from both the set and the list. Clear closes the window and empties
' the set.
Imports Turning.TTSessionLibrary

Public Class frmInvalidDevice

    Private Shared oForm As frmInvalidDevice
    Private Shared oInvalid As New SortedList(Of String, TTParticipant)

    Public Shared Sub AddInvalid(ByVal DeviceID As String, ByVal oPart As TTParticipant)
        If oForm Is Nothing OrElse oForm.IsDisposed Then
            oForm = New frmInvalidDevice
            Dim i As Integer
            For i = 0 To oInvalid.Keys.Count - 1
                oForm.AddItem(oInvalid.Keys(i), oInvalid.Item(oInvalid.Keys(i)))
            Next
        End If
        oForm.Show()
        ' A repeated ID still shows the window but adds no second row.
        If oInvalid.ContainsKey(DeviceID) Then
            Return
        End If

        oForm.AddItem(DeviceID, oPart)
        oInvalid.Add(DeviceID, oPart)

    End Sub
    Private Sub AddItem(ByVal DeviceID As String, ByVal oPart As TTParticipant)
        Dim oItem As ListViewItem = lstvUsers.Items.Add(DeviceID)
        If oPart IsNot Nothing Then
            ' Trim drops the joining space when a name part is empty, e.g. "Ann" and "" give
            ' "Ann".
            oItem.SubItems.Add(Trim(oPart.FirstName & " " & oPart.LastName))
        Else
            oItem.SubItems.Add("")
        End If
    End Sub

    Public Shared Sub RemoveInvalid(ByVal DeviceID As String)
        If Not oInvalid.ContainsKey(DeviceID) Then Return
        oInvalid.Remove(DeviceID)
        For i As Integer = 0 To oForm.lstvUsers.Items.Count - 1
            If oForm.lstvUsers.Items(i).SubItems(0).Text = DeviceID Then
                oForm.lstvUsers.Items.RemoveAt(i)
                Return
            End If
        Next
    End Sub

    Public Shared Sub Clear()
        If oForm IsNot Nothing AndAlso Not oForm.IsDisposed Then
            oForm.Close()
        End If
        oInvalid.Clear()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
