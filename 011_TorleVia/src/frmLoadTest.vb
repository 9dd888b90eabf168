''' <summary>
''' The Tools menu's load test: the communication panel, whose buttons play logins, test sends and
''' answers of many simulated keypads into the response handlers.
''' </summary>
Public Class frmLoadTest
    Inherits frmCommPanel
End Class
