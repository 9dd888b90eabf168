' COM service-provider interface: QueryService finds a service by GUID and returns the requested
' interface pointer through ppvObject, with an HRESULT as its result.
Imports System.Runtime.InteropServices

Namespace TurningPoint
    <ComImport(), ComVisible(True), Guid("6d5140c1-7436-11ce-8034-00aa006009fa"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Friend Interface IServiceProvider
        <PreserveSig()>
        Function QueryService(<[In]()> ByRef guidService As Guid, <[In]()> ByRef riid As Guid, <Out()> ByRef ppvObject As IntPtr) As <MarshalAs(UnmanagedType.I4)> Integer
    End Interface
End Namespace
