' Declares managed COM views of the standard OLE embedding interfaces (client site, container and
' object) and the Win32 structures and flag sets their methods pass. Each interface is bound to
' its native interface ID and derives from IUnknown, so the runtime calls members by vtable slot,
' and the declaration order must match the native interface exactly. Every method carries
' PreserveSig, so it returns the raw HRESULT instead of throwing, and callers must check the
' result themselves (0 means S_OK).
Imports System.Runtime.InteropServices
Imports ComTypes = System.Runtime.InteropServices.ComTypes

Namespace TurningPoint

    ''' <summary>
    ''' URL action policy values as used by the URL security zone API. The low two bits hold the
    ''' basic allow, query or disallow choice, and some actions read settings from the higher bits
    ''' instead.
    ''' </summary>
    Public Enum URLPOLICY As UInteger
        ALLOW = &H0
        QUERY = &H1
        DISALLOW = &H3
        ACTIVEX_CHECK_LIST = &H10000
        ''' <summary>
        ''' Several names share one value: ALLOW, CREDENTIALS_SILENT_LOGON_OK,
        ''' AUTHENTICATE_CLEARTEXT_OK and JAVA_PROHIBIT are all 0, and several more are &amp;H10000.
        ''' Converting a number back to a name can therefore return any of them, so compare values
        ''' rather than names.
        ''' </summary>
        CREDENTIALS_SILENT_LOGON_OK = &H0
        CREDENTIALS_MUST_PROMPT_USER = &H10000
        CREDENTIALS_CONDITIONAL_PROMPT = &H20000
        CREDENTIALS_ANONYMOUS_ONLY = &H30000
        AUTHENTICATE_CLEARTEXT_OK = &H0
        AUTHENTICATE_CHALLENGE_RESPONSE = &H10000
        AUTHENTICATE_MUTUAL_ONLY = &H30000
        JAVA_PROHIBIT = &H0
        JAVA_HIGH = &H10000
        JAVA_MEDIUM = &H20000
        JAVA_LOW = &H30000
        JAVA_CUSTOM = &H800000
        CHANNEL_SOFTDIST_PROHIBIT = &H10000
        CHANNEL_SOFTDIST_PRECACHE = &H20000
        CHANNEL_SOFTDIST_AUTOINSTALL = &H30000
        ''' <summary>
        ''' The notify, log and dialog flags are separate bits that are OR-ed onto a basic policy.
        ''' For example, DISALLOW Or NOTIFY_ON_DISALLOW gives &amp;H3 Or &amp;H20 = &amp;H23.
        ''' </summary>
        NOTIFY_ON_ALLOW = &H10
        NOTIFY_ON_DISALLOW = &H20
        LOG_ON_ALLOW = &H40
        LOG_ON_DISALLOW = &H80
        DONTCHECKDLGBOX = &H100
    End Enum

    ''' <summary>
    ''' Interface ID of IOleClientSite. An implementing class is handed to an embedded object and
    ''' answers its callbacks, so returning 0 from a method reports success to the object.
    ''' </summary>
    <ComImport(), ComVisible(True), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), Guid("00000118-0000-0000-C000-000000000046")>
    Public Interface iOLEClientSite
        <PreserveSig()>
        Function SaveObject() As Integer
        <PreserveSig()>
        Function GetMoniker(<[In]()> ByVal dwAssign As UInteger, <[In]()> ByVal dwWhichMoniker As UInteger, <Out(), MarshalAs(UnmanagedType.Interface)> ByRef ppmk As ComTypes.IMoniker) As Integer
        <PreserveSig()>
        Function GetContainer(<Out(), MarshalAs(UnmanagedType.Interface)> ByRef ppContainer As iOLEContainer) As Integer
        <PreserveSig()>
        Function ShowObject() As Integer
        <PreserveSig()>
        Function OnShowWindow(<[In]()> ByVal fShow As Integer) As Integer
        <PreserveSig()>
        Function RequestNewObjectLayout() As Integer
    End Interface

    ''' <summary>
    ''' Interface ID of IOleContainer. The member order is the native vtable order.
    ''' </summary>
    <ComImport(), ComVisible(True), Guid("0000011B-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Public Interface iOLEContainer
        <PreserveSig()>
        Function ParseDisplayName(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal pbc As Object, <[In](), MarshalAs(UnmanagedType.BStr)> ByVal pszDisplayName As String, <Out(), MarshalAs(UnmanagedType.LPArray)> ByVal pchEaten As Integer(), <Out(), MarshalAs(UnmanagedType.LPArray)> ByVal ppmkOut As Object()) As <MarshalAs(UnmanagedType.I4)> Integer
        <PreserveSig()>
        Function EnumObjects(<[In](), MarshalAs(UnmanagedType.U4)> ByVal grfFlags As tagOLECONTF, <Out()> ByVal ppenum As mshtml.IEnumUnknown) As <MarshalAs(UnmanagedType.I4)> Integer
        <PreserveSig()>
        Function LockContainer(<[In](), MarshalAs(UnmanagedType.Bool)> ByVal fLock As Boolean) As <MarshalAs(UnmanagedType.I4)> Integer
    End Interface

    ''' <summary>
    ''' Interface ID of IOleObject. The runtime calls members by slot position, so inserting,
    ''' removing or reordering a member shifts every later call to the wrong native method.
    ''' </summary>
    <ComImport(), ComVisible(True), ComConversionLoss(), Guid("00000112-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Public Interface iOLEObject
        <PreserveSig()>
        Function SetClientSite(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal pClientSite As iOLEClientSite) As Integer
        <PreserveSig()>
        Function GetClientSite(<Out(), MarshalAs(UnmanagedType.Interface)> ByRef pClientSite As iOLEClientSite) As Integer
        <PreserveSig()>
        Function SetHostNames(<[In](), MarshalAs(UnmanagedType.LPWStr)> ByVal szContainerApp As String, <[In](), MarshalAs(UnmanagedType.LPWStr)> ByVal szContainerObj As String) As Integer
        <PreserveSig()>
        Function Close(<[In]()> ByVal dwSaveOption As UInteger) As Integer
        <PreserveSig()>
        Function SetMoniker(<[In]()> ByVal dwWhichMoniker As UInteger, <[In](), MarshalAs(UnmanagedType.Interface)> ByVal ppmk As ComTypes.IMoniker) As Integer
        <PreserveSig()>
        Function GetMoniker(<[In]()> ByVal dwAssign As UInteger, <[In]()> ByVal dwWhichMoniker As UInteger, <Out(), MarshalAs(UnmanagedType.Interface)> ByVal ppmk As ComTypes.IMoniker) As Integer
        <PreserveSig()>
        Function InitFromData(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal pDataObject As ComTypes.IDataObject) As Integer
        <PreserveSig()>
        Function GetClipboardData(<[In]()> ByVal dwReserved As UInteger, <Out(), MarshalAs(UnmanagedType.Interface)> ByVal pbDataObject As ComTypes.IDataObject) As Integer
        ''' <summary>
        ''' Because lpmsg and lprcPosRect are passed ByRef, they marshal as pointers to the native
        ''' MSG and RECT layouts, so those structures must keep their field order.
        ''' </summary>
        <PreserveSig()>
        Function DoVerb(<[In]()> ByVal iVerb As Integer, <[In](), MarshalAs(UnmanagedType.Struct)> ByRef lpmsg As tagMSG, <[In](), MarshalAs(UnmanagedType.Interface)> ByVal pActiveSite As iOLEClientSite, <[In]()> ByVal lindex As Integer, <[In]()> ByVal hWndParent As IntPtr, <[In](), MarshalAs(UnmanagedType.Struct)> ByRef lprcPosRect As tagRECT) As Integer
        <PreserveSig()>
        Function EnumVerbs(<Out(), MarshalAs(UnmanagedType.Interface)> ByVal ppEnumOleVerb As Object) As Integer
        <PreserveSig()>
        Function Update() As Integer
        <PreserveSig()>
        Function IsUpToDate() As Integer
        ''' <summary>
        ''' The object writes its class ID into the caller's Guid through the ByRef parameter.
        ''' </summary>
        <PreserveSig()>
        Function GetUserClassID(<Out()> ByRef pClsid As Guid) As Integer
        <PreserveSig()>
        Function GetUserType(<[In]()> ByVal dwFormOfType As UInteger, <[In]()> ByVal pszUserType As IntPtr) As Integer
        <PreserveSig()>
        Function SetExtent(<[In]()> ByVal dwDrawAspect As UInteger, <[In](), MarshalAs(UnmanagedType.LPArray)> ByVal pSizel As SIZEL()) As Integer
        <PreserveSig()>
        Function GetExtent(<[In]()> ByVal dwDrawAspect As UInteger, <Out(), MarshalAs(UnmanagedType.LPArray)> ByVal pSizel As SIZEL()) As Integer
        <PreserveSig()>
        Function Advise(<[In](), MarshalAs(UnmanagedType.Interface)> ByVal pAdvSink As ComTypes.IAdviseSink, <Out()> ByRef pdwConnection As UInteger) As Integer
        <PreserveSig()>
        Function Unadvise(<[In]()> ByVal dwConnection As UInteger) As Integer
        <PreserveSig()>
        Function EnumAdvise(<MarshalAs(UnmanagedType.Interface)> ByVal ppenumAdvise As ComTypes.IEnumSTATDATA) As Integer
        <PreserveSig()>
        Function GetMiscStatus(<[In]()> ByVal dwAspect As UInteger, <Out()> ByRef pdwStatus As UInteger) As Integer
        <PreserveSig()>
        Function SetColorScheme(<[In](), MarshalAs(UnmanagedType.LPArray)> ByVal pLogPal As LOGPALETTE) As Integer
    End Interface

    ''' <summary>
    ''' Mirrors the Win32 MSG structure, with its POINT split into pt_x and pt_y. VB structures
    ''' default to sequential layout, so field order defines the native layout passed to DoVerb.
    ''' </summary>
    <ComVisible(True)>
    Public Structure tagMSG
        Public hwnd As IntPtr
        <MarshalAs(UnmanagedType.I4)>
        Public message As Integer
        Public wParam As IntPtr
        Public lParam As IntPtr
        <MarshalAs(UnmanagedType.I4)>
        Public time As Integer
        <MarshalAs(UnmanagedType.I4)>
        Public pt_x As Integer
        <MarshalAs(UnmanagedType.I4)>
        Public pt_y As Integer
    End Structure

    ''' <summary>
    ''' Bit flags that can be combined. For example, OLECONTF_EMBEDDINGS Or OLECONTF_LINKS = 3 asks
    ''' for both kinds of objects.
    ''' </summary>
    Public Enum tagOLECONTF
        OLECONTF_EMBEDDINGS = 1
        OLECONTF_LINKS = 2
        OLECONTF_OTHERS = 4
        OLECONTF_ONLYUSER = 8
        OLECONTF_ONLYIFRUNNING = 16
    End Enum

    ''' <summary>
    ''' Mirrors the Win32 RECT structure. Right and bottom are edge coordinates, not sizes: left 10
    ''' and right 110 describe a width of 100.
    ''' </summary>
    <ComVisible(True)>
    Public Structure tagRECT
        <MarshalAs(UnmanagedType.I4)>
        Public left As Integer
        <MarshalAs(UnmanagedType.I4)>
        Public top As Integer
        <MarshalAs(UnmanagedType.I4)>
        Public right As Integer
        <MarshalAs(UnmanagedType.I4)>
        Public bottom As Integer
    End Structure

End Namespace
