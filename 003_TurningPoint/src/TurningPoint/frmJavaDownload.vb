' Form that prompts for a Java install and opens the download page in the browser on request. It
' also holds registry helpers that read a string value through the 32-bit or 64-bit registry view.
' Display shows the form modally and disposes it afterwards. GetRegKey32 and the three-argument
' GetRegKey64 only choose a WOW64 flag and pass it to the four-argument overload. That overload
' opens the key, reads the value into a buffer and closes the handle.
Imports System.Text

Namespace TurningPoint
Public Class frmJavaDownload
    Const JAVA_DOWNLOAD_URL As String = "http://java.com/en/download/index.jsp"

    Public Shared Sub Display()
        Using form As New frmJavaDownload
            form.ShowDialog()
        End Using
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        DialogResult = DialogResult.OK

        Me.Close()
    End Sub

    Private Sub lnkJava_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkJava.LinkClicked
        ' Starting a process with a URL hands it to the shell, which opens the default browser.
        System.Diagnostics.Process.Start(JAVA_DOWNLOAD_URL)
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Holds the predefined hive handles that RegOpenKeyEx accepts as its first argument.
    ''' </summary>
    Public NotInheritable Class RegHive
        Public Shared HKEY_LOCAL_MACHINE As New UIntPtr(&H80000002UI)
        Public Shared HKEY_CURRENT_USER As New UIntPtr(&H80000001UI)

        Private Sub New()

        End Sub
    End Class

    Public Enum RegSAM As Integer
        QueryValue = &H1
        SetValue = &H2
        CreateSubKey = &H4
        EnumerateSubKeys = &H8
        Notify = &H10
        CreateLink = &H20
        WOW64_32Key = &H200
        WOW64_64Key = &H100
        ''' <summary>
        ''' Both view flags together, 0x300.
        ''' </summary>
        WOW64_Res = WOW64_32Key Or WOW64_64Key
        Read = &H20019
        Write = &H20006
        Execute = &H20019
        AllAccess = &HF003F
    End Enum

    Public NotInheritable Class RegistryWOW6432
        <System.Runtime.InteropServices.DllImport("Advapi32.dll")>
        Private Shared Function RegOpenKeyEx(ByVal hKey As UIntPtr, ByVal lpSubKey As String, ByVal ulOptions As UInt32, ByVal samDesired As Integer, ByRef phkResult As IntPtr) As UInt32
        End Function

        <System.Runtime.InteropServices.DllImport("Advapi32.dll")>
        Private Shared Function RegCloseKey(ByVal hKey As IntPtr) As UInt32
        End Function

        <System.Runtime.InteropServices.DllImport("advapi32.dll")>
        Public Shared Function RegQueryValueEx(ByVal hKey As IntPtr, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As UInt32, ByVal lpData As System.Text.StringBuilder, ByRef lpcbData As UInt32) As Integer
        End Function


        Public Shared Function GetRegKey64(ByVal inHive As UIntPtr, ByVal inKeyName As String, ByVal inPropertyName As String) As String
            Return GetRegKey64(inHive, inKeyName, RegSAM.WOW64_64Key, inPropertyName)
        End Function

        Public Shared Function GetRegKey32(ByVal inHive As UIntPtr, ByVal inKeyName As String, ByVal inPropertyName As String) As String
            Return GetRegKey64(inHive, inKeyName, RegSAM.WOW64_32Key, inPropertyName)
        End Function

        Public Shared Function GetRegKey64(ByVal inHive As UIntPtr, ByVal inKeyName As String, ByVal in32or64key As RegSAM, ByVal inPropertyName As String) As String
            Dim hkResult As IntPtr = IntPtr.Zero

            Try
                ' The access mask merges query rights with the view flag, e.g. QueryValue 0x1 Or
                ' WOW64_64Key 0x100 gives 0x101.
                Dim hkGetValueResult As UInt32 = RegOpenKeyEx(inHive, inKeyName, 0UI, CInt(RegSAM.QueryValue) Or CInt(in32or64key), hkResult)


                ' A nonzero status means the key did not open; hkResult is still zero, so the
                ' Finally block closes nothing.
                If hkGetValueResult <> 0 Then
                    Return Nothing
                End If

                Dim regValueType As UInt32 = 0
                ' This size is in bytes and is passed by reference, so the call can update it.
                Dim regValueSize As UInt32 = 1024UI
                Dim data As New StringBuilder(1024)

                ' The query's status is discarded; the method returns whatever text the builder
                ' holds after the call.
                RegQueryValueEx(hkResult, inPropertyName, 0, regValueType, data, regValueSize)
                Return data.ToString()


            Finally
                ' Runs on both return paths, releasing the handle that RegOpenKeyEx opened.
                If hkResult <> IntPtr.Zero Then
                    RegCloseKey(hkResult)
                End If
            End Try
        End Function


        ''' <summary>
        ''' A private constructor blocks instances, since every member is Shared.
        ''' </summary>
        Private Sub New()

        End Sub
    End Class
End Class
End Namespace
