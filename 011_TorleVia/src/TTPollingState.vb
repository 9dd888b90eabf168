''' <summary>
''' Polling phases: AcceptingLogins (0), PollingOpen (1), PollingClosed (2); zero-valued
''' AcceptingLogins is the default.
''' </summary>
Public Enum TTPollingState
    AcceptingLogins
    PollingOpen
    PollingClosed
End Enum
