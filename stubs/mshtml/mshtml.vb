' Stand-in for the mshtml interop assembly (Microsoft.mshtml, from the Windows GAC), which is not
' served: the two interfaces its callers name, with the members they use.
Imports System.Runtime.InteropServices

Namespace mshtml
    ''' <summary>The COM enumerator of IUnknown objects (vtable order as in objidl.h).</summary>
    <ComImport(), Guid("00000100-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Public Interface IEnumUnknown
        <PreserveSig()> Function [Next](celt As UInteger, <Out(), MarshalAs(UnmanagedType.LPArray, ArraySubType:=UnmanagedType.IUnknown, SizeParamIndex:=0)> rgelt As Object(), ByRef pceltFetched As UInteger) As Integer
        <PreserveSig()> Function Skip(celt As UInteger) As Integer
        <PreserveSig()> Function Reset() As Integer
        <PreserveSig()> Function Clone(<Out()> ByRef ppenum As IEnumUnknown) As Integer
    End Interface

    ''' <summary>A script element of a page: its script text.</summary>
    Public Interface IHTMLScriptElement
        Property text As String
    End Interface
End Namespace
