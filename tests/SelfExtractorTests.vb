Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Xunit

' SelfExtractor unpacks the files packed into it (TurningPoint.zip, made from its Package folder)
' into the folder it is given: silently from the command line, or from its window in the user's
' language; a damaged zip ends in its error message and the window stays open.
Public Class SelfExtractorTests
    Private Shared ReadOnly Exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SelfExtractor.exe")

    <Fact>
    Public Sub SilentStartExtractsThePackedFiles()
        Dim folder = NewFolder()
        ' Switches are matched whatever their case.
        Dim psi As New ProcessStartInfo("mono", $"""{Exe}"" /S ""/DIR={folder}""") With {.UseShellExecute = False}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p = Process.Start(psi)
            Assert.True(p.WaitForExit(60000))
            Assert.Equal(0, p.ExitCode)
        End Using
        AssertExtracted(folder)
    End Sub

    <Fact>
    Public Sub WindowExtractsToTheChosenFolder()
        Dim folder = NewFolder()
        Dim run = RunWindow(GetType(SelfExtractor.frmMain).Assembly, "en-US", folder)
        Assert.Equal({"The files were unzipped."}, run.Messages)
        Assert.False(run.StayedOpen)
        AssertExtracted(folder)
    End Sub

    <Fact>
    Public Sub WindowShowsTheTextsOfTheUsersLanguage()
        Dim asm = GetType(SelfExtractor.frmMain).Assembly
        Assert.Equal({"In Ordner entpacken:", "Entpacken", "Schließen"}, RunWindow(asm, "de-AT", Nothing).Texts)
        ' A language that has no file falls back to English.
        Assert.Equal({"Unzip to folder:", "Unzip", "Close"}, RunWindow(asm, "pl-PL", Nothing).Texts)
    End Sub

    <Fact>
    Public Sub DamagedZipShowsItsError()
        ' A copy of the program whose packed zip has the data of its first file spoilt.
        Dim copy = Path.Combine(Directory.CreateDirectory(NewFolder()).FullName, "SelfExtractor.exe")
        Dim bytes = File.ReadAllBytes(Exe)
        Dim at = 0
        Do Until bytes(at) = &H50 AndAlso bytes(at + 1) = &H4B AndAlso bytes(at + 2) = 3 AndAlso bytes(at + 3) = 4
            at += 1
        Loop
        Dim size = BitConverter.ToInt32(bytes, at + 18)
        Dim start = at + 30 + BitConverter.ToUInt16(bytes, at + 26) + BitConverter.ToUInt16(bytes, at + 28)
        Assert.True(size > 0)
        For i = start To start + size - 1
            bytes(i) = bytes(i) Xor &H55
        Next
        File.WriteAllBytes(copy, bytes)

        Dim run = RunWindow(Assembly.LoadFile(copy), "en-US", NewFolder())
        Assert.Equal({"The files could not be unzipped."}, run.Messages)
        Assert.True(run.StayedOpen)
    End Sub

    Private Class WindowRun
        Public Messages As New List(Of String)
        Public Texts As New List(Of String)
        Public StayedOpen As Boolean
    End Class

    ' Opens frmMain of the given build on the test's thread, as the other dialog tests do, in the
    ' given culture. With a folder, it types the folder and clicks Unzip, reads every message box
    ' and answers it with its first button, then closes the window if it stayed open; without one,
    ' it reads the texts and closes.
    Private Shared Function RunWindow(asm As Assembly, culture As String, folder As String) As WindowRun
        Dim run As New WindowRun
        Dim saved = Thread.CurrentThread.CurrentCulture
        Try
            Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(culture)
            Using f = CType(asm.CreateInstance("SelfExtractor.frmMain"), Form), timer As New Windows.Forms.Timer With {.Interval = 100}
                Dim find = Function(name As String) f.Controls.Find(name, True)(0)
                AddHandler f.Shown,
                    Sub()
                        run.Texts.AddRange({find("lblUnzipFolder").Text, find("btnExtract").Text, find("btnClose").Text})
                        If folder Is Nothing Then
                            f.Close()
                        Else
                            find("txtFolder").Text = folder
                            CType(find("btnExtract"), Button).PerformClick()
                            timer.Start()
                        End If
                    End Sub
                AddHandler timer.Tick,
                    Sub()
                        Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.Visible AndAlso o.GetType().Name = "MessageBoxForm")
                        If box IsNot Nothing Then
                            Dim field = Function(name As String) box.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                            run.Messages.Add(field("msgbox_text"))
                            CType(field("buttons"), Button())(0).PerformClick()
                        ElseIf run.Messages.Count > 0 AndAlso f.Visible Then
                            run.StayedOpen = True
                            f.Close()
                        End If
                    End Sub
                f.ShowDialog()
            End Using
        Finally
            Thread.CurrentThread.CurrentCulture = saved
        End Try
        Return run
    End Function

    Private Shared Function NewFolder() As String
        Return Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    End Function

    ' The extracted folder holds exactly the files of SelfExtractor's Package folder, byte for byte.
    Private Shared Sub AssertExtracted(folder As String)
        Dim top = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until Directory.Exists(Path.Combine(top.FullName, "003_TurningPoint"))
            top = top.Parent
        Loop
        Dim package = Path.Combine(top.FullName, "003_TurningPoint", "src", "SelfExtractor", "Package")
        Dim names = Function(dir As String) Directory.GetFiles(dir, "*", SearchOption.AllDirectories).Select(Function(n) n.Substring(dir.Length)).OrderBy(Function(n) n).ToArray()
        Assert.Equal(names(package), names(folder))
        For Each n In names(package)
            Assert.Equal(File.ReadAllBytes(package & n), File.ReadAllBytes(folder & n))
        Next
    End Sub
End Class
