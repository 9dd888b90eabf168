' HRESULT status codes as signed Integers, for comparing with what the PreserveSig COM methods
' return.
Namespace TurningPoint
    Public Module HResults
        Public Const NOERROR As Integer = 0
        Public Const S_OK As Integer = 0
        Public Const S_FALSE As Integer = 1
        Public Const E_ As Integer = 0
        Public Const E_NOTIMPL As Integer = -2147467263
        Public Const E_NOINTERFACE As Integer = -2147467262
    End Module
End Namespace
