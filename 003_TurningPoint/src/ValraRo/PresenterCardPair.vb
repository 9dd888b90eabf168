Namespace ValraRo
''' <summary>
''' Dialog that shows the receiver channels and the detected PresenterCard ID, and saves or clears
''' the paired ID in Common.g_oSettings.
''' </summary>
Public Class PresenterCardPair

    ''' <summary>
    ''' Holds the ID that Save would store: the stored pairing at first, then the latest detected
    ''' device.
    ''' </summary>
    Public sCurrentDeviceId As String = ""

    ''' <summary>
    ''' PresenterCard Pair dialog. 
    ''' MUST be ShowDialog'd immediately after initialization of ResponseDevices
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Dim sDeviceId As String = Common.g_oSettings.PresentationCardPairedDeviceId
        sCurrentDeviceId = sDeviceId
        If String.IsNullOrEmpty(sDeviceId) Then
            'empty string
            sDeviceId = kEmptyDeviceID
        End If

        GetChannels()
        lblPresCardPairDeviceId.Text = sDeviceId

        'disable the Pair button if current DeviceId is blank
        If String.IsNullOrEmpty(sCurrentDeviceId) OrElse sCurrentDeviceId = kEmptyDeviceID Then
            ' Clear stores kEmptyDeviceID itself, so a cleared pairing reads back as "[None]" and
            ' must count as unpaired here, not only the empty string. Save stays disabled until
            ' PairNewPresenterCard supplies an ID.
            btnPresPair.Enabled = False
        End If

        ' Published only while the dialog is open; FormClosing sets it back to Nothing.
        Common.m_ofrmPresenterCardPair = Me

    End Sub

    ''' <summary>
    ''' Updates the Channel(s) for the current DeviceId.
    ''' This form should be updated in real-time
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetChannels()

        Dim sCurrentChannel As String = ""
        If Not ResponseDevices.m_oResponseSource Is Nothing AndAlso ResponseDevices.m_oResponseSource.ChannelManager.RFReceivers.Count > 0 Then
            ' Two receivers on channels 41 and 47 give "41, 47" once the trailing separator is
            ' cut. With no source or no receivers the label shows "[None]".
            For Each oRx As Turning.TTResponseSources.TPReceiverInfo In ResponseDevices.m_oResponseSource.ChannelManager.RFReceivers
                'add new Channel
                sCurrentChannel &= oRx.Channel & ", "
            Next
            'remove trailing ", "
            sCurrentChannel = sCurrentChannel.Substring(0, sCurrentChannel.Length - 2)
        End If
        If sCurrentChannel Is String.Empty Then
            sCurrentChannel = kEmptyChannels
        End If
        lblPresCardPairCurChanValue.Text = sCurrentChannel
    End Sub

    ''' <summary>
    ''' Called whenever a new PresenterCard is detected.
    ''' We want to display it to the user in order to let them pair with it.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PairNewPresenterCard(ByRef sNewDeviceId As String)
        ' An empty ID is ignored, so the last detected device stays shown and Save keeps its
        ' state.
        If Not String.IsNullOrEmpty(sNewDeviceId) Then
            'set the new DeviceId in our form
            lblPresCardPairDeviceId.Text = sNewDeviceId

            'update internally, so the user can click Pair at their convenience
            sCurrentDeviceId = sNewDeviceId

            'enable the user to pair now!
            btnPresPair.Enabled = True
        End If
    End Sub

#Region "Form Controls"

    ''' <summary>
    ''' Closing without saving drops any newly detected device.
    ''' </summary>
    Private Sub btnPresPairCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPresPairCancel.Click
        'close the dialog
        Close()
    End Sub

    ''' <summary>
    ''' This saves right away and closes, so no Save click is needed to unpair.
    ''' </summary>
    Private Sub btnClearPairedDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearPairedDevice.Click
        'set the current device to empty
        lblPresCardPairDeviceId.Text = kEmptyDeviceID

        'save the current given DeviceId (as empty)
        SaveChanges(kEmptyDeviceID)

        'close the dialog
        Close()
    End Sub

    Private Sub btnPresPair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPresPair.Click
        'save the current given DeviceId
        SaveChanges(sCurrentDeviceId)

        'close the dialog
        Close()
    End Sub

#End Region


#Region "Private"

    Private Const kEmptyDeviceID As String = "[None]"
    Private Const kEmptyChannels As String = "[None]"

    ''' <summary>
    ''' Save the pairing, or saves an empty pairing in case the user decided to remove their pairing.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveChanges(ByRef sDeviceId As String)
        Common.g_oSettings.PresentationCardPairedDeviceId = sDeviceId
    End Sub

    Private Sub PresenterCardPair_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Common.m_ofrmPresenterCardPair = Nothing
    End Sub

#End Region

End Class
End Namespace
