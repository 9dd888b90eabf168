''' <summary>
''' Holds fixed help addresses as public constants: a video tutorials page, a user guide, and a
''' context-specific guide page.
''' </summary>
Public Module OnlineHelp
    Public Const ONLINE_TUTORIALS_LINK As String =
        "https://www.vendor.example/product/product-desktop/video-tutorials/"

    Public Const ONLINE_USER_GUIDE_LINK As String =
        "http://help.vendor.example/Product8/PC"

    Public Const ONLINE_POWERPOINT_CONTEXT_LINK As String =
        "http://help.vendor.example/Product8/PC/#TP8/Polling/PPP/PPP.htm"
End Module
