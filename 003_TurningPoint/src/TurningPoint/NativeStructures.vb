Imports System.Runtime.InteropServices

Namespace TurningPoint
    Public Structure LOGPALETTE
        Public palVersion As UShort
        Public palNumEntries As UShort
        Public palPalEntry As IntPtr
    End Structure

    ''' <summary>
    ''' Without StructLayout, VB structures are laid out sequentially, so declaration order (bottom,
    ''' left, right, top) is the marshalled memory order.
    ''' </summary>
    Public Structure RECT
        <ComAliasName("Microsoft.VisualStudio.OLE.Interop.LONG")>
        Public bottom As Integer
        <ComAliasName("Microsoft.VisualStudio.OLE.Interop.LONG")>
        Public left As Integer
        <ComAliasName("Microsoft.VisualStudio.OLE.Interop.LONG")>
        Public right As Integer
        <ComAliasName("Microsoft.VisualStudio.OLE.Interop.LONG")>
        Public top As Integer
    End Structure

    Public Structure SIZEL
        Public cx As Integer
        Public cy As Integer
    End Structure
End Namespace
