Imports System.Runtime.InteropServices

Namespace TurningPoint
    Public Structure LOGPALETTE
        Public palVersion As UShort
        Public palNumEntries As UShort
        Public palPalEntry As IntPtr
    End Structure

    ''' <summary>
    ''' Without StructLayout, VB structures are laid out sequentially, so declaration order (left,
    ''' top, right, bottom) is the marshalled memory order, that of the native RECT.
    ''' </summary>
    Public Structure RECT
        <ComAliasName("Microsoft.VisualStudio.OLE.Interop.LONG")>
        Public left As Integer
        <ComAliasName("Microsoft.VisualStudio.OLE.Interop.LONG")>
        Public top As Integer
        <ComAliasName("Microsoft.VisualStudio.OLE.Interop.LONG")>
        Public right As Integer
        <ComAliasName("Microsoft.VisualStudio.OLE.Interop.LONG")>
        Public bottom As Integer
    End Structure

    Public Structure SIZEL
        Public cx As Integer
        Public cy As Integer
    End Structure
End Namespace
