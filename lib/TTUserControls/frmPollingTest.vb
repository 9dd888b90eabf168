Imports TurningControls

''' <summary>
''' Receiver test: while it is open the response source hands it every response it receives; each
''' is listed with its device and time, and the count of devices heard is shown. Close returns OK.
''' </summary>
Public Class frmPollingTest
    Inherits TTUI.TTForm
    Implements Turning.TTResponseSources.iTTPollingObject

    Friend WithEvents lblInfo As New Label
    Friend WithEvents lvResponses As New ListView
    Friend WithEvents btnClose As New StandardButton
    Private ReadOnly _devices As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

    Public Sub New()
        Text = "Polling Test"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(420, 340)
        lblInfo.SetBounds(12, 12, 396, 34)
        lvResponses.SetBounds(12, 50, 396, 236)
        lvResponses.View = View.Details : lvResponses.FullRowSelect = True
        lvResponses.Columns.Add("Device ID", 140) : lvResponses.Columns.Add("Response", 140) : lvResponses.Columns.Add("Time", 100)
        btnClose.SetBounds(308, 298, 100, 30)
        btnClose.Text = "Close" : btnClose.DialogResult = DialogResult.OK
        Controls.AddRange({lblInfo, lvResponses, btnClose})
        AcceptButton = btnClose : CancelButton = btnClose
        ShowCount()
    End Sub

    ''' <summary>Lists a response from a device; callable from the receiver's thread.</summary>
    Public Sub AddResponse(deviceID As String, response As String) Implements Turning.TTResponseSources.iTTPollingObject.AddResponse
        If InvokeRequired Then BeginInvoke(New Action(Of String, String)(AddressOf AddResponse), deviceID, response) : Return
        Dim item As ListViewItem = lvResponses.Items.Insert(0, deviceID)
        item.SubItems.Add(response)
        item.SubItems.Add(Now.ToLongTimeString())
        _devices.Add(deviceID)
        ShowCount()
    End Sub

    Private Sub ShowCount()
        lblInfo.Text = "Press a key on each response device to test it. Devices heard: " & _devices.Count & ", responses: " & lvResponses.Items.Count
    End Sub
End Class
