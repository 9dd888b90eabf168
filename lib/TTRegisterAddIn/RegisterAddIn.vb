' Registration of the program's PowerPoint add-in. PowerPoint is a host program that is not here
' and there is no registry: the add-in keys PowerPoint would read (Addins\<name> LoadBehavior,
' the start screen option, the disabled items) are kept as "key=value" lines in a state file.
Imports System.IO

Public Class RegisterAddIn
    Private Const ADDIN As String = "Addins\PPTAddIn"
    Private Const WEB_ADDIN As String = "Addins\PPTWebAddIn"
    Private Const LOAD As String = ".LoadBehavior"
    Private Const LOAD_AT_STARTUP As String = "3"
    Private Const UNLOADED As String = "0"
    Private Const START_SCREEN As String = "Options\DisableBootToOfficeStart"
    Private Const DISABLED_ITEMS As String = "Resiliency\DisabledItems"

    ''' <summary>The state file (PowerPoint's add-in keys).</summary>
    Public Shared Property StateFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "TTRegisterAddIn", "PowerPoint.txt")

    Private Shared Function Read() As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        If File.Exists(StateFile) Then
            For Each line In File.ReadAllLines(StateFile)
                Dim i = line.IndexOf("="c)
                If i > 0 Then d(line.Substring(0, i)) = line.Substring(i + 1)
            Next
        End If
        Return d
    End Function

    Private Shared Sub Write(d As Dictionary(Of String, String))
        Directory.CreateDirectory(Path.GetDirectoryName(StateFile))
        File.WriteAllLines(StateFile, d.Select(Function(kv) kv.Key & "=" & kv.Value).ToArray())
    End Sub

    Private Shared Sub SetValue(key As String, value As String)
        Dim d = Read()
        If value Is Nothing Then d.Remove(key) Else d(key) = value
        Write(d)
    End Sub

    Private Shared Function GetValue(key As String) As String
        Dim v As String = Nothing
        Read().TryGetValue(key, v)
        Return v
    End Function

    ''' <summary>The path of a running PowerPoint, else of one installed under Program Files; "" when none.</summary>
    Public Shared Function FindPowerPointProcessPath() As String
        For Each p In Process.GetProcessesByName("POWERPNT")
            Try
                Return p.MainModule.FileName
            Catch ex As Exception
            End Try
        Next
        For Each root In {Environment.SpecialFolder.ProgramFiles, Environment.SpecialFolder.ProgramFilesX86}
            Dim dir = Path.Combine(Environment.GetFolderPath(root), "Microsoft Office")
            If Directory.Exists(dir) Then
                Dim found = Directory.GetFiles(dir, "POWERPNT.EXE", SearchOption.AllDirectories)
                If found.Length > 0 Then Return found(0)
            End If
        Next
        Return ""
    End Function

    ''' <summary>The last launch path when that file still exists, else the one found now.</summary>
    Public Shared Function GetPPTPath(lastPath As String) As String
        If Not String.IsNullOrEmpty(lastPath) AndAlso File.Exists(lastPath) Then Return lastPath
        Return FindPowerPointProcessPath()
    End Function

    Public Shared Function IsPPTInstalled(lastPath As String) As Boolean
        Return GetPPTPath(lastPath) <> ""
    End Function

    ''' <summary>Registers the add-in (the folder of this program) to load when PowerPoint starts.</summary>
    Public Shared Sub RegisterTP()
        Dim d = Read()
        d(ADDIN & ".Manifest") = AppDomain.CurrentDomain.BaseDirectory
        d(ADDIN & LOAD) = LOAD_AT_STARTUP
        Write(d)
    End Sub

    Public Shared Sub EnableLoadBehavior()
        SetValue(ADDIN & LOAD, LOAD_AT_STARTUP)
    End Sub

    Public Shared Sub DisableLoadBehavior()
        SetValue(ADDIN & LOAD, UNLOADED)
    End Sub

    ''' <summary>Keeps the web add-in from loading beside this one; its setting is kept for the restore.</summary>
    Public Shared Sub BlockTurningPointWeb()
        SaveAndSet(WEB_ADDIN & LOAD, UNLOADED)
    End Sub

    Public Shared Sub RestoreTurningPointWeb()
        Restore(WEB_ADDIN & LOAD)
    End Sub

    ' Sets a key, keeping its first value (once) for Restore.
    Private Shared Sub SaveAndSet(key As String, value As String)
        Dim d = Read()
        If Not d.ContainsKey(key & ".Saved") Then d(key & ".Saved") = If(d.ContainsKey(key), d(key), "")
        d(key) = value
        Write(d)
    End Sub

    Private Shared Sub Restore(key As String)
        Dim d = Read()
        Dim saved As String = Nothing
        If Not d.TryGetValue(key & ".Saved", saved) Then Return
        If saved = "" Then d.Remove(key) Else d(key) = saved
        d.Remove(key & ".Saved")
        Write(d)
    End Sub

    ''' <summary>Takes the add-in off PowerPoint's list of disabled items.</summary>
    Public Shared Sub ClearDisabledState()
        Dim items = If(GetValue(DISABLED_ITEMS), "").Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
        Dim rest = items.Where(Function(s) Not s.Equals(ADDIN, StringComparison.OrdinalIgnoreCase)).ToArray()
        SetValue(DISABLED_ITEMS, If(rest.Length = 0, Nothing, String.Join(";", rest)))
    End Sub

    ''' <summary>Unloads every other add-in set to load at start-up; returns their keys for the restore.</summary>
    Public Shared Function DisablePreviousAddins() As List(Of String)
        Dim d = Read()
        Dim others = d.Keys.Where(Function(k) k.StartsWith("Addins\", StringComparison.OrdinalIgnoreCase) AndAlso k.EndsWith(LOAD) AndAlso
                                      d(k) = LOAD_AT_STARTUP AndAlso k <> ADDIN & LOAD AndAlso k <> WEB_ADDIN & LOAD).ToList()
        For Each k In others
            d(k) = UNLOADED
        Next
        Write(d)
        Return others
    End Function

    Public Shared Sub RestorePreviousAddins(addins As List(Of String))
        Dim d = Read()
        For Each k In addins
            d(k) = LOAD_AT_STARTUP
        Next
        Write(d)
    End Sub

    Public Shared Sub DisableStartScreen()
        SaveAndSet(START_SCREEN, "1")
    End Sub

    Public Shared Sub RestoreStartScreen()
        Restore(START_SCREEN)
    End Sub
End Class
