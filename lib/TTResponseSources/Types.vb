''' <summary>What the response source reports through its ErrorMessage event.</summary>
Public Enum TTResponseSourceCodes
    GeneralError = 0
    LicenseChanged = 1
    UnknownReceiverFirmware = 2
    LicensingRejected = 3
    LicensingExpired = 4
    WirelessUpgradeMessage = 5
    PulseNotSelfPaced = 6
    PingAck = 7
End Enum

''' <summary>A form that is handed every plain key press while it is set as the polling object.</summary>
Public Interface iTTPollingObject
    Sub AddResponse(deviceID As String, response As String)
End Interface

Public Interface ITTResponseSourceSettings
    Enum GuestAccountType
        SignInToEnableResponseWare = 0
    End Enum
End Interface

Public Class Settings
    ''' <summary>What a programmable key of a presenter card does (in the order of the settings' lists).</summary>
    Public Enum TPPresentationCardProgOptions
        NONE = 0
        ShowHideChart = 1
        DarkScreen = 2
    End Enum
End Class

''' <summary>One receiver plugged in.</summary>
Public Class TPReceiverInfo
    Friend Receiver As DalveRix.HIDReceiver2012
    Public Property SerialNumber As String
    Public Property Type As String = "RF"
    Public Property IsFTDI As Boolean = False
    Public ReadOnly Property Version As String
        Get
            Return If(Receiver.Version, "")
        End Get
    End Property
    Public ReadOnly Property Channel As String
        Get
            Dim sChannel As String = If(Receiver.Channel, "").Trim()
            If IsNumeric(sChannel) Then Return CInt(sChannel).ToString()
            Return sChannel
        End Get
    End Property
End Class
