Imports DalveRix

''' <summary>
''' The receivers plugged in and their channels. UpdateDevices opens the receivers found, drops
''' those gone and raises DevicesChanged when the list changed. No receiver here carries a licence.
''' </summary>
Public Class TTChannelManager
    Public Shared Property IROnly As Boolean = False
    Public Event DevicesChanged()

    Private ReadOnly _rf As New List(Of TPReceiverInfo)
    Private ReadOnly _ir As New List(Of TPReceiverInfo)
    Private ReadOnly _channels As New SortedList(Of Integer, Integer)
    Private ReadOnly _lock As New Object
    Private _licensedReceiver As String = ""
    Private _license As Byte() = {}
    Friend Source As TTResponseSource

    Public Property ForceChannelChange As Boolean = False

    Public ReadOnly Property RFReceivers As List(Of TPReceiverInfo)
        Get
            Return _rf
        End Get
    End Property

    ''' <summary>Infrared receivers are serial devices; none is read here, so the list stays empty.</summary>
    Public ReadOnly Property IRReceivers As List(Of TPReceiverInfo)
        Get
            Return _ir
        End Get
    End Property

    ''' <summary>Receivers that keep sessions of their own; these receivers keep none.</summary>
    Public ReadOnly Property RCAWCount As Integer
        Get
            Return _rf.Where(Function(r) r.Type = "RCAW").Count()
        End Get
    End Property

    ''' <summary>The channel of the receiver at index (a number, as the settings page's channel
    ''' boxes hold them); setting it retunes that receiver.</summary>
    Public Property Channel(ByVal index As Integer) As Integer
        Get
            If index < _rf.Count Then Return CInt(Val(_rf(index).Channel))
            Return Channels(index)
        End Get
        Set(value As Integer)
            _channels(index) = value
            If index < _rf.Count Then _rf(index).Receiver.SetChannel(value.ToString())
        End Set
    End Property

    ''' <summary>The channel chosen for the receiver slot at index (0 when none was chosen).</summary>
    Public Function Channels(ByVal index As Integer) As Integer
        If _channels.ContainsKey(index) Then Return _channels(index)
        If index < _rf.Count Then Return CInt(Val(_rf(index).Channel))
        Return 0
    End Function

    Public ReadOnly Property LicensedReceiver As String
        Get
            Return _licensedReceiver
        End Get
    End Property

    ''' <summary>The licence block the receiver carries (ReceiverUserAccount reads it); empty without one.</summary>
    Public ReadOnly Property ReceiverLicense As Byte()
        Get
            Return _license
        End Get
    End Property

    Public ReadOnly Property HasReceiverLicense As Boolean
        Get
            Return _licensedReceiver <> "" AndAlso _license.Length > 0
        End Get
    End Property

    Public Function GetOfflineLicenseReceiverCount() As Integer
        Return _rf.Where(Function(r) r.SerialNumber = _licensedReceiver AndAlso HasReceiverLicense).Count()
    End Function

    ''' <summary>A receiver licence is granted only by the licence server, which refuses it.</summary>
    Public Sub UpgradeLicense(ByVal data As String)
        If Source IsNot Nothing Then Source.ReportError(TTResponseSourceCodes.LicensingRejected, data)
    End Sub

    Public Sub DowngradeLicense(ByVal serialNumber As String)
        If serialNumber = _licensedReceiver Then
            _licensedReceiver = ""
            _license = {}
        End If
    End Sub

    ''' <summary>Drops receivers that are gone and opens new ones; DevicesChanged follows a change.</summary>
    Public Sub UpdateDevices()
        Dim bChanged As Boolean = False
        SyncLock _lock
            For i As Integer = _rf.Count - 1 To 0 Step -1
                If Not _rf(i).Receiver.Connected OrElse IROnly Then
                    _rf(i).Receiver.Dispose()
                    _rf.RemoveAt(i)
                    bChanged = True
                End If
            Next
            If Not IROnly Then
                For Each oDevice As HIDDevice In HIDDevice.Find()
                    If _rf.Any(Function(r) r.SerialNumber = oDevice.SerialNumber) Then
                        oDevice.Close()
                        Continue For
                    End If
                    Dim oInfo As New TPReceiverInfo With {.SerialNumber = oDevice.SerialNumber, .Receiver = New HIDReceiver2012(oDevice)}
                    _rf.Add(oInfo)
                    If Source IsNot Nothing Then Source.Attach(oInfo.Receiver)
                    Dim iSlot As Integer = _rf.Count - 1
                    If ForceChannelChange AndAlso _channels.ContainsKey(iSlot) Then oInfo.Receiver.SetChannel(_channels(iSlot).ToString())
                    bChanged = True
                Next
            End If
        End SyncLock
        If bChanged Then
            If Source IsNot Nothing Then
                Source.Raise(Sub() RaiseEvent DevicesChanged())
            Else
                RaiseEvent DevicesChanged()
            End If
        End If
    End Sub

    Friend Sub Close()
        SyncLock _lock
            For Each oInfo As TPReceiverInfo In _rf
                oInfo.Receiver.Dispose()
            Next
            _rf.Clear()
        End SyncLock
    End Sub
End Class
