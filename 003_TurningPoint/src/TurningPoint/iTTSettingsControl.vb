' Declares one contract for settings controls that can reset themselves to default values.
Namespace TurningPoint

    Public Interface iTTSettingsControl
        Sub RestoreDefaults()
    End Interface

End Namespace
