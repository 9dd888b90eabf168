' Form for pairing a presenter card. It shows the stored paired device id and the current RF
' receiver channels, and accepts a new id through PairNewPresenterCard. Pair writes that id to
' g_oSettings, and Clear stores Nothing. While the form is open it is published in
' Common.m_ofrmPresenterCardPair so other code can push ids to it, and closing the form removes
' that reference.
Namespace TurningPoint
Public Class PresenterCardPair

    Public sCurrentDeviceId As String = ""

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        Dim sDeviceid As String = g_oSettings.PresentationCardPairedDeviceId
        ' sCurrentDeviceId keeps the raw stored id, which may be empty, while sDeviceid is swapped
        ' for the placeholder text for display only.
        sCurrentDeviceId = sDeviceid
        If String.IsNullOrEmpty(sDeviceid) Then
            sDeviceid = My.Resources.Localization.BracketedNone
        End If

        GetChannels()

        lblPresCardPairDeviceId.Text = sDeviceid
        ' Pair stays disabled when no id is stored. PairNewPresenterCard turns it back on once a
        ' non-empty id arrives.
        If String.IsNullOrEmpty(sCurrentDeviceId) Then
            btnPresPair.Enabled = False
        End If

        Common.m_ofrmPresenterCardPair = Me

    End Sub

    Public Sub GetChannels()

        Dim sChannels As String = ""
        Dim oReceiver As Turning.TTResponseSources.TPReceiverInfo

        If (ResponseDevices.m_oResponseSource IsNot Nothing AndAlso ResponseDevices.m_oResponseSource.ChannelManager.RFReceivers.Count > 0) Then
            For i As Integer = 0 To ResponseDevices.m_oResponseSource.ChannelManager.RFReceivers.Count - 1
                oReceiver = ResponseDevices.m_oResponseSource.ChannelManager.RFReceivers.Item(i)
                sChannels = sChannels & oReceiver.Channel & ", "
            Next
            ' This trims the trailing ", ". For example, channels 41 and 43 build "41, 43, ",
            ' which becomes "41, 43". It runs only when at least one receiver was appended.
            sChannels = sChannels.Substring(0, sChannels.Length - 2)
        End If

        If (sChannels Is String.Empty) Then sChannels = My.Resources.Localization.BracketedNone
        lblPresCardPairCurChanValue.Text = (sChannels)

    End Sub

    Public Sub PairNewPresenterCard(ByRef sNewDeviceId As String)

        ' Null or empty ids are ignored, so the label, stored id and button state stay unchanged.
        If Not String.IsNullOrEmpty(sNewDeviceId) Then
            lblPresCardPairDeviceId.Text = sNewDeviceId
            sCurrentDeviceId = sNewDeviceId
            btnPresPair.Enabled = True
        End If
    End Sub

    Private Sub btnPresPairCancel_Click(sender As Object, e As EventArgs) Handles btnPresPairCancel.Click
        Me.Close()
    End Sub

    Private Sub btnClearPairedDevice_Click(sender As Object, e As EventArgs) Handles btnClearPairedDevice.Click
        lblPresCardPairDeviceId.Text = My.Resources.Localization.BracketedNone
        ' Passing Nothing clears the paired id in the settings.
        SaveChanges(Nothing)
        Me.Close()
    End Sub

    Private Sub btnPresPair_Click(sender As Object, e As EventArgs) Handles btnPresPair.Click
        SaveChanges(sCurrentDeviceId)
        Me.Close()
    End Sub

    Private Sub SaveChanges(ByRef sDeviceId As String)
        g_oSettings.PresentationCardPairedDeviceId = sDeviceId
    End Sub

    Private Sub PresenterCardPair_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Clearing the shared reference stops later id pushes from reaching this closed form.
        Common.m_ofrmPresenterCardPair = Nothing
    End Sub
End Class
End Namespace
