Option Explicit On

Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Turning.TTResponseSources

Namespace TurningPoint

''' <summary>
''' Declares an assembly-internal class with no members, fields or behavior.
''' </summary>
Friend Class TCSettings_System

End Class

End Namespace
