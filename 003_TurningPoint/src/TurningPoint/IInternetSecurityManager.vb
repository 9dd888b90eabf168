' Declares the URL security manager COM interface so managed code can call or implement it through
' a raw IUnknown vtable. Every method carries PreserveSig, so a failure comes back as a returned
' HRESULT Integer rather than a thrown exception, and callers compare it with the HResults
' constants.
Imports System.Runtime.InteropServices

Namespace TurningPoint
    ''' <summary>
    ''' The runtime dispatches by slot, so these methods must stay in this declaration order to
    ''' match the native vtable; the Guid is the interface ID used by QueryInterface.
    ''' </summary>
    <ComImport(), ComVisible(True), Guid("79EAC9EE-BAF9-11CE-8C82-00AA004BA90B"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Public Interface IInternetSecurityManager
        <PreserveSig()>
        Function SetSiteSecurity(<[In]()> pSite As IntPtr) As <MarshalAs(UnmanagedType.I4)> Integer

        <PreserveSig()>
        Function GetSiteSecurity(<Out()> pSite As IntPtr) As <MarshalAs(UnmanagedType.I4)> Integer

        ''' <summary>
        ''' The URL crosses as a null-terminated UTF-16 string, and the zone number comes back
        ''' through pdwZone.
        ''' </summary>
        <PreserveSig()>
        Function MapUrlToZone(<[In](), MarshalAs(UnmanagedType.LPWStr)> pwszUrl As String, <Out()> ByRef pdwZone As UInteger, <[In]()> dwFlags As UInteger) As <MarshalAs(UnmanagedType.I4)> Integer

        ''' <summary>
        ''' pcbSecurityID is in and out: it carries the buffer size in and the size written back.
        ''' </summary>
        <PreserveSig()>
        Function GetSecurityID(<[In](), MarshalAs(UnmanagedType.LPWStr)> pwszUrl As String, <Out()> pbSecurityId As IntPtr, <[In](), Out()> ByRef pcbSecurityID As UInteger, <[In]()> ByRef dwReserved As UInteger) As <MarshalAs(UnmanagedType.I4)> Integer

        <PreserveSig()>
        Function ProcessUrlAction(<[In](), MarshalAs(UnmanagedType.LPWStr)> pwszUrl As String, dwAction As UInteger, pPolicy As IntPtr, cbPolicy As UInteger, pContext As IntPtr, cbContext As UInteger, dwFlags As UInteger, dwReserved As UInteger) As <MarshalAs(UnmanagedType.I4)> Integer

        <PreserveSig()>
        Function QueryCustomPolicy(<[In](), MarshalAs(UnmanagedType.LPWStr)> pwszUrl As String, ByRef guidKey As Guid, <Out()> ByRef ppPolicy As IntPtr, <Out()> ByRef pcbPolicy As UInteger, pContext As IntPtr, cbContext As UInteger, dwReserved As UInteger) As <MarshalAs(UnmanagedType.I4)> Integer

        <PreserveSig()>
        Function SetZoneMapping(dwZone As UInteger, <[In](), MarshalAs(UnmanagedType.LPWStr)> lpszPattern As String, dwFlags As UInteger) As <MarshalAs(UnmanagedType.I4)> Integer

        <PreserveSig()>
        Function GetZoneMapping(dwZone As UInteger, <Out()> ppenumString As System.Runtime.InteropServices.ComTypes.IEnumString, dwFlags As UInteger) As <MarshalAs(UnmanagedType.I4)> Integer
    End Interface
End Namespace
