' Wraps the Windows high-resolution performance counter: Win32 declares the kernel32 entry points,
' and HPCounter caches the tick rate once and exposes the current tick count and elapsed seconds.
' Timing an interval means differencing two Counter or TotalSeconds readings.
Option Explicit On
Option Strict On

Imports System.Runtime.InteropServices
Public NotInheritable Class Win32
    <DllImport("kernel32.dll", EntryPoint:="QueryPerformanceCounter", SetLastError:=True, CharSet:=CharSet.Auto)> Public Shared Function QueryPerformanceCounter(ByRef Counter As Long) As Integer
    End Function
    <DllImport("kernel32.dll", EntryPoint:="QueryPerformanceFrequency", SetLastError:=True, CharSet:=CharSet.Auto)> Public Shared Function QueryPerformanceFrequency(ByRef counter As Long) As Integer
    End Function

    Private Sub New()
    End Sub
End Class

Public NotInheritable Class HPCounter
    Shared m_Frequency As Long

    Shared Sub New()
        ' Runs once, before any shared member is first used, so m_Frequency is set before
        ' TotalSeconds divides by it.
        Call Win32.QueryPerformanceFrequency(m_Frequency)
    End Sub

    Private Sub New()

    End Sub

    Public Shared ReadOnly Property Counter() As Long
        Get
            Dim Count As Long = 0

            Call Win32.QueryPerformanceCounter(Count)

            Return Count
        End Get
    End Property

    Public Shared ReadOnly Property Frequency() As Long
        Get
            Return m_Frequency
        End Get
    End Property

    Public Shared ReadOnly Property TotalSeconds() As Double
        Get
            ' VB's / yields a Double, so 3,000,000 ticks at 10,000,000 Hz gives 0.3 seconds.
            Return Counter / m_Frequency
        End Get
    End Property
End Class
