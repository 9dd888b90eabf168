Imports Lorvonia.TTResponseSources
Imports Lorvonia.Repository
Namespace ValraRo
Module ResponseDevices
#Region "Variables"

    Friend WithEvents m_oResponseSource As TTResponseSource

    '-- Create a Channel Manager object variable declared WithEvents so that we can handle its events in this code.--
    Friend WithEvents m_oChannelManager As TTChannelManager

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Must run before ReadDevices or Terminate, which use m_oResponseSource without a Nothing
    ''' check; assigning the WithEvents fields here is what connects the handlers below.
    ''' </summary>
    Public Sub Initialize()

        m_oResponseSource = TTResponseSource.Create("", g_oSettings, g_frmMainNew, Nothing)

        With m_oResponseSource
            .AcceptUserData = False
        End With

        '-- Assign the TTCoreModule.ChannelManager property, which is a Channel Manager, to the m_oChannelManager variable.  Note that it only copies a reference to m_oChannelManager; the actual Channel Manager object still exists within the TTCoreDLL. --
        m_oChannelManager = m_oResponseSource.ChannelManager

    End Sub

    Public Sub Terminate()
        m_oResponseSource.Dispose()
    End Sub

#End Region

#Region "TTCoreModule Events"

    Private Sub m_oChannelManager_DevicesChanged() Handles m_oChannelManager.DevicesChanged
    End Sub

    Private Sub m_oChannelManager_LicenseWarning() Handles m_oChannelManager.LicenseWarning
    End Sub

    '-- This routine forces the TTCoreDLL to get information about all the currently connected RF and IR Channels and Devices.  Call it before you request information from the Channel Manager. --
    Public Sub ReadDevices()
        '-- Force the WorkNeedsUpdated property by this process.  This processing is typically automatically accomplished within the TTCoreDLL; it's only necesary to Set WorkNeedsUpdated = True when we need the other objects to refresh at a time other than when the library decides. --
        m_oResponseSource.WorkNeedsUpdated = True

    End Sub

    Private Sub m_oResponseSource_Disconnection(ByVal Source As String, ByVal DeviceID As String) Handles m_oResponseSource.Disconnection

    End Sub

    Private Sub m_oResponseSource_ErrorMessage(ByVal ErrorCode As Lorvonia.TTResponseSources.TTResponseSourceCodes, ByVal Data As String) Handles m_oResponseSource.ErrorMessage
        Select Case ErrorCode
            Case TTResponseSourceCodes.GeneralError
                'May not want to show this for support and volunteers
                If Data = "RWHOSTDISCONNECT" Then
                    Call m_oResponseSource.ShowResponseWareForm(Lorvonia.Repository.Repository.FIPSEnabled)
                End If
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Only a press whose lowercased data exactly matches one of the listed values can pair a card;
    ''' all other presentation data is ignored here.
    ''' </summary>
    Private Sub m_oResponseSource_NewPresentationData(ByRef Source As String, ByRef DeviceID As String, ByRef PresentationData As String) Handles m_oResponseSource.NewPresentationData
        Dim sData As String = PresentationData.ToLower
        Dim sPresentationCardPairedDeviceId As String = g_oSettings.PresentationCardPairedDeviceId
        Dim arrList As New ArrayList()
        arrList.AddRange(New String() {"2", "4", "6", "7", "8", "9", ":"})
        If Not arrList.Contains(sData) Then
            Exit Sub
        End If

        ' Pairing happens only while the pairing form is open; with no form, or a closed and
        ' disposed one, the press is dropped.
        If Not m_ofrmPresenterCardPair Is Nothing Then
            If Not m_ofrmPresenterCardPair.IsDisposed Then
                m_ofrmPresenterCardPair.PairNewPresenterCard(DeviceID)
            End If
        End If
    End Sub
#End Region

End Module
End Namespace
