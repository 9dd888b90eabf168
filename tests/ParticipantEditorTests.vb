Imports System.IO
Imports System.Windows.Forms
Imports Lorvonia.Repository
Imports Turning.TTCore.TTImport
Imports Turning.TTSessionLibrary
Imports Xunit
Imports Editor = TTParticipantEditor.TTParticipantEditor
Imports TTParticipantEditor
Imports Loc = TTParticipantEditor.My.Resources.Localization
Imports PE = TTParticipantEditor.Common

' The participant editor and its dialogs, opened for real under Xvfb; a timer acts as the user on
' each modal window in turn (message boxes, name dialogs, password and file dialogs).
<Collection("ui")>
Public Class ParticipantEditorTests
    Implements IDisposable

    ''' <summary>
    ''' Exercises the participant editor end to end: each test builds a list through the editor's
    ''' real menus and dialogs, then checks the grid, the saved or exported files, or the
    ''' repository. The fields give every test its own temporary folder, a host form holding the
    ''' editor, and a list of unexpected UI-thread exceptions. Drive is the shared mechanism: it
    ''' runs a call that opens modal windows and hands each window, as it appears, to the next
    ''' scripted act. The helpers Click, Answer, FileDialog, Password and SyncCourses build those
    ''' acts, and NewList is the usual starting point. The LMS tests first rebuild the repository as
    ''' a signed-in account.
    ''' </summary>
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "pe-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _host As New Form With {.Width = 900, .Height = 600, .ShowInTaskbar = False}
    ''' <summary>
    ''' Docked to fill the host, so the grid has a real size; ClickHeader depends on header cells
    ''' being on screen.
    ''' </summary>
    Private ReadOnly _ed As New Editor With {.Dock = DockStyle.Fill}
    ''' <summary>
    ''' Filled by OnFault during a test and checked only in Dispose, so a stray UI exception fails
    ''' the test that caused it.
    ''' </summary>
    Private ReadOnly _faults As New List(Of Exception)

    Public Sub New()
        ' Mono's grid now and then paints a cell of a column it has just dropped ("Invalid
        ' ColumnIndex"); left unhandled, that ends the modal loop and the test hangs.
        AddHandler Application.ThreadException, AddressOf OnFault
        Directory.CreateDirectory(_dir)
        ' The repository is pointed into this test's folder before it is initialized, so courses,
        ' schemes and settings never leak between tests.
        Repository.SetPaths(Path.Combine(_dir, "Documents"), Path.Combine(_dir, "Data"))
        Repository.Initialize(Nothing, Nothing, New GuestUserAccount)
        _host.Controls.Add(_ed)
        _host.Show()
    End Sub

    Private Sub OnFault(sender As Object, e As Threading.ThreadExceptionEventArgs)
        ' Only the grid paint fault described above is ignored; any other UI-thread exception is
        ' kept and fails the test in Dispose.
        If Not e.Exception.StackTrace.Contains("DataGridView.OnPaint") Then _faults.Add(e.Exception)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The handler is removed first, so a fault raised while the host is torn down is not added
        ' to a list that is about to be checked.
        RemoveHandler Application.ThreadException, AddressOf OnFault
        _host.Dispose()
        Repository.Terminate()
        ' Asserting after teardown means the repository is already terminated even when this
        ' assertion throws.
        Assert.Empty(_faults)
    End Sub

    ''' <summary>Runs show; each modal window that comes up gets the next act, in order.</summary>
    Friend Shared Function Drive(Of T)(show As Func(Of T), ParamArray acts As Action(Of Form)()) As T
        ' done holds every window already handed an act, and i is the index of the next act; both
        ' live only for this one call.
        Dim done As New List(Of Form), i = 0
        ' A Windows Forms timer ticks on the UI thread, so its handler runs inside whatever modal
        ' loop show has entered.
        Dim timer As New Timer() With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' OpenForms lists windows in the order they opened, so
                                   ' LastOrDefault picks the newest; the Modal test leaves out the
                                   ' host form and any non-modal window such as frmFind.
                                   Dim f = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Visible AndAlso x.Modal AndAlso Not done.Contains(x))
                                   ' Windows that appear after the acts run out are left alone,
                                   ' and a tick with no new modal window does nothing.
                                   If f Is Nothing OrElse i >= acts.Length Then Return
                                   ' The form is marked and i advanced before the act runs, so a
                                   ' tick that fires while the act is inside a nested message loop
                                   ' moves on to the next window and act instead of repeating this
                                   ' one.
                                   done.Add(f)
                                   i += 1
                                   acts(i - 1)(f)
                               End Sub
        ' The timer starts before show, because show blocks in the first modal window until an act
        ' closes it.
        timer.Start()
        Try
            Return show()
        Finally
            ' Disposed in Finally so a failing show cannot leave the timer running into the next
            ' test.
            timer.Dispose()
        End Try
    End Function

    Friend Shared Sub Drive(show As Action, ParamArray acts As Action(Of Form)())
        ' Wraps the action in a function returning a dummy 0, so that windows opened by a Sub are
        ' driven by the same code.
        Drive(Function()
                  show()
                  Return 0
              End Function, acts)
    End Sub

    Friend Shared Function Find(Of C As Control)(f As Control, name As String) As C
        ' Searches nested containers too; a name that does not exist throws on the (0) index, so a
        ' renamed control fails the test there.
        Return DirectCast(f.Controls.Find(name, True)(0), C)
    End Function

    ''' <summary>Clicks once the act has returned, so that a window the click opens is driven too.</summary>
    Friend Shared Sub Click(f As Form, name As String)
        Dim b = Find(Of Button)(f, name)
        f.BeginInvoke(New Action(AddressOf b.PerformClick))
    End Sub

    ''' <summary>A message box: remembers its text and presses its first (OK/Yes) or second (No/Cancel) button.</summary>
    Private Shared Function Answer(seen As List(Of String), Optional second As Boolean = False) As Action(Of Form)
        Return Sub(f)
                   ' The label texts and the window title are joined into one string, and tests
                   ' only check it with Contains, so either part can match.
                   seen.Add(String.Join(" ", f.Controls.Find("lblMessage", True).Select(Function(c) c.Text)) & f.Text)
                   ' Each message box is expected to name its buttons btn1 and btn2.
                   Click(f, If(second, "btn2", "btn1"))
               End Sub
    End Function

    ''' <summary>The platform's file dialog: types the path and presses Save or Open.</summary>
    Friend Shared Function FileDialog(path As String) As Action(Of Form)
        Return Sub(f)
                   ' The dialog's only editable combo box is taken to be the file name box, so the
                   ' full path is typed there directly.
                   f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   ' The mnemonic "&" is removed before comparing, so the button is found whether
                   ' its caption is "&Save" or "Save".
                   Dim ok = f.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Save" OrElse b.Text.Replace("&", "") = "Open")
                   ' Posted rather than clicked at once, for the same reason as Click: a window
                   ' the press opens must appear only after this act has returned.
                   f.BeginInvoke(New Action(AddressOf ok.PerformClick))
               End Sub
    End Function

    Private Shared Function Password(pw As String) As Action(Of Form)
        Return Sub(f)
                   ' Both boxes get the same text, so the dialog's confirmation check passes and
                   ' OK is accepted.
                   Find(Of TextBox)(f, "txtInput").Text = pw
                   Find(Of TextBox)(f, "txtConfirm").Text = pw
                   Click(f, "btn1")
               End Sub
    End Function

    Private ReadOnly Property Grid As DataGridView
        Get
            ' Exposes the editor's grid so tests can read and write cells directly, without going
            ' through the editor's menus.
            Return _ed.TtDataGridView1
        End Get
    End Property

    Private Function Col(name As String) As Integer
        ' Columns are looked up by their Name, not their header text; a missing name gives
        ' Nothing, and reading Index from it throws.
        Return Grid.Columns(name).Index
    End Function

    ''' <summary>A new list named in the create dialog, with rows of device IDs and names.</summary>
    Private Sub NewList(ParamArray rows As String())
        ' The create dialog must report that the user chose to build the list in the editor;
        ' otherwise the rest of the setup would run on the wrong state.
        Assert.Equal(frmCreateParticipantList.CreateParticipantListMethods.Editor,
                     Drive(Function() frmCreateParticipantList.ShowCreateParticipantListOptions(frmCreateParticipantList.CreateParticipantListMethods.ALL, Nothing),
                           Sub(f)
                               Find(Of RadioButton)(f, "rdoCreateNew").Checked = True
                               Find(Of TextBox)(f, "txtName").Text = "Period 1"
                               Click(f, "btnOK")
                           End Sub))
        ' Builds the grid for the named list; it must run after the dialog, since the tests expect
        ' the list to carry the name typed there.
        _ed.CreateParticipantList()
        ' AddRow is skipped for an empty list; after it, the new rows are assumed to be rows 0 to
        ' n-1.
        If rows.Length > 0 Then _ed.AddRow(rows.Length)
        For r = 0 To rows.Length - 1
            ' Each row is "device ID,last name", split on the comma, so a last name that contains
            ' a comma cannot be given this way.
            Dim v = rows(r).Split(","c)
            Grid(Col("deviceid"), r).Value = v(0)
            Grid(Col("lastname"), r).Value = v(1)
        Next
    End Sub

    <Fact>
    Public Sub CreateDialogStartsAnEmptyListUnderTheChosenName()
        NewList()
        ' A new list starts with exactly these four columns, in this order.
        Assert.Equal({"deviceid", "lastname", "firstname", "userid"}, Grid.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.Name).ToArray)
        Assert.Equal("Period 1", _ed.ParticipantListName)
        ' A list that has only been created counts as dirty, so it is unsaved until written.
        Assert.True(_ed.IsDirty)
    End Sub

    <Fact>
    Public Sub CreateDialogRefusesAnEmptyName()
        ' create keeps the create dialog, so the second act, which handles the message box above
        ' it, can cancel the dialog underneath.
        Dim seen As New List(Of String), create As Form = Nothing
        Dim r = Drive(Function() frmCreateParticipantList.ShowCreateParticipantListOptions(frmCreateParticipantList.CreateParticipantListMethods.ALL, Nothing),
                      Sub(f)
                          create = f
                          Find(Of RadioButton)(f, "rdoCreateNew").Checked = True
                          ' Whitespace only: the name is expected to be trimmed before the empty
                          ' check.
                          Find(Of TextBox)(f, "txtName").Text = "   "
                          Click(f, "btnOK")
                      End Sub, Sub(f)
                                   Answer(seen)(f)
                                   Click(create, "btnCancel")
                               End Sub)
        ' Cancelling after the refusal makes the dialog return None rather than a creation method.
        Assert.Equal(frmCreateParticipantList.CreateParticipantListMethods.None, r)
        Assert.Contains(Loc.NameIsRequired, seen(0))
    End Sub

    <Fact>
    Public Sub RowsColumnsAndGroups()
        NewList("A1,Cole", "B2,Abel", "C3,Baker")
        ' Remove the second row.
        Grid.CurrentCell = Grid(Col("lastname"), 1)
        _ed.mnuRemoveRow.PerformClick()
        Assert.Equal({"Cole", "Baker"}, Enumerable.Range(0, 2).Select(Function(r) CStr(Grid(Col("lastname"), r).Value)).ToArray)
        ' A custom column, then removed again after the warning.
        Drive(Sub() _ed.mnuAddColumn.PerformClick(), Sub(f)
                                                         Find(Of RadioButton)(f, "rdoCustom").Checked = True
                                                         Find(Of TextBox)(f, "txtName").Text = "Section"
                                                         Click(f, "btnOK")
                                                     End Sub)
        Dim section = Grid.Columns.Cast(Of DataGridViewColumn).Single(Function(c) c.HeaderText = "Section")
        Grid.CurrentCell = Grid(section.Index, 0)
        Dim seen As New List(Of String)
        ' Removing a column raises a warning, and pressing its first button confirms the removal.
        Drive(Sub() _ed.mnuRemoveColumn.PerformClick(), Answer(seen))
        Assert.DoesNotContain(Grid.Columns.Cast(Of DataGridViewColumn), Function(c) c.HeaderText = "Section")
        ' A team group with two options.
        Drive(Sub() _ed.mnuAddGroup.PerformClick(), Sub(f)
                                                        Find(Of TextBox)(f, "txtGroupName").Text = "House"
                                                        For Each o In {"Red", "Blue"}
                                                            Find(Of TextBox)(f, "txtGroupOptions").Text = o
                                                            ' Clicked directly, not through Click, because
                                                            ' adding an option opens no window; each option is
                                                            ' typed and added in turn.
                                                            Find(Of Button)(f, "btnAdd").PerformClick()
                                                        Next
                                                        ' Checking competition turns the group into a team,
                                                        ' which shows up in the header built by
                                                        ' DisplayString with the team descriptor.
                                                        Find(Of CheckBox)(f, "cbxCompetition").Checked = True
                                                        Click(f, "btnOK")
                                                    End Sub)
        Dim group = Grid.Columns.OfType(Of DataGridViewComboBoxColumn).Single()
        Assert.Equal(PE.DisplayString(Loc.TeamDescriptor, "House"), group.HeaderText)
        ' Blank items are dropped before comparing, so only the two options given have to match,
        ' in the order they were added.
        Assert.Equal({"Red", "Blue"}, group.Items.Cast(Of Object).Select(Function(o) o.ToString).Where(Function(o) o <> "").ToArray)
    End Sub

    <Fact>
    Public Sub DuplicateDeviceIdIsMarkedAndRefusesToSave()
        ' "AB12" and "00AB12" are expected to count as the same device, so leading zeros do not
        ' make an ID distinct.
        NewList("AB12,Cole", "00AB12,Abel")
        ' ValidateGrid marks the cells through their Tag; the second row is the one flagged as the
        ' duplicate.
        PE.ValidateGrid()
        Assert.True(Grid(Col("deviceid"), 1).Tag.DuplicateDeviceID)
        Assert.Equal(Editor.SaveParticipantListResult.DuplicateDeviceId, _ed.AbleToSaveParticipantList())
        Dim seen As New List(Of String)
        ' A refused save shows one message box, returns Nothing, and writes no file.
        Assert.Null(Drive(Function() _ed.SaveParticipantList(Path.Combine(_dir, "x.tplx")), Answer(seen)))
        Assert.False(File.Exists(Path.Combine(_dir, "x.tplx")))
    End Sub

    <Fact>
    Public Sub VotingWeightAndInitialPointsMustBeNumbers()
        NewList("A1,Cole")
        ' Custom columns get the typed name as their Name, which is what lets Col find them below.
        For Each name In {"votingweight", "initialpoints"}
            Drive(Sub() _ed.mnuAddColumn.PerformClick(), Sub(f)
                                                             Find(Of RadioButton)(f, "rdoCustom").Checked = True
                                                             Find(Of TextBox)(f, "txtName").Text = name
                                                             Click(f, "btnOK")
                                                         End Sub)
        Next
        Grid(Col("votingweight"), 0).Value = "heavy"
        Assert.True(_ed.HasInvalidVoteWeight(Col("votingweight"), 0))
        ' Each invalid value is fixed before the next check, showing that the voting weight and
        ' the initial points are checked separately and that the weight is reported first.
        Assert.Equal(Editor.SaveParticipantListResult.InvalidVotingWeight, _ed.AbleToSaveParticipantList())
        Grid(Col("votingweight"), 0).Value = "2"
        Grid(Col("initialpoints"), 0).Value = "ten"
        Assert.Equal(Editor.SaveParticipantListResult.InvalidInitialPoints, _ed.AbleToSaveParticipantList())
        Grid(Col("initialpoints"), 0).Value = "10"
        Assert.Equal(Editor.SaveParticipantListResult.Success, _ed.AbleToSaveParticipantList())
    End Sub

    <Fact>
    Public Sub ImportDelimitedFileFillsTheGrid()
        NewList()
        Dim csv = Path.Combine(_dir, "roster.csv")
        ' The quoted field holds a comma, so the importer must honour the qualifier; the leading
        ' zero of "0A1B2C" should be trimmed to "A1B2C".
        File.WriteAllText(csv, "Device ID,Last Name,First Name" & vbCrLf & "0A1B2C,""Smith, Jr"",Ann" & vbCrLf & "0D4E5F,Jones,Bo" & vbCrLf)
        Dim seen As New List(Of String)
        ' Acts run in order: the file dialog, then the import options window with headers on, then
        ' the message box that follows the import.
        Drive(Sub() _ed.mnuImportCSV.PerformClick(), FileDialog(csv), Sub(f)
                                                                          Find(Of CheckBox)(f, "cbxContainsHeaders").Checked = True
                                                                          Click(f, "btnImport")
                                                                      End Sub, Answer(seen))
        Dim list = _ed.GetParticipantList()
        ' With the header line skipped, the two data lines give two participants.
        Assert.Equal(2, list.Count)
        Assert.Equal("A1B2C Smith, Jr|D4E5F Jones", String.Join("|", list.Participants.Cast(Of TTParticipant).Select(Function(p) p.AssignedDeviceID & " " & p.LastName)))
    End Sub

    ''' <summary>A participant-list scheme "SIS": device ID (leading zeros trimmed); "last, first"; a Period column.</summary>
    Friend Shared Sub WriteScheme()
        ' The scheme goes into the repository's schemes folder, so the repository must already be
        ' initialized; the constructor takes care of that.
        Directory.CreateDirectory(Repository.SchemesDirectory)
        File.WriteAllText(Path.Combine(Repository.SchemesDirectory, "sis.tpex"),
            "<Schemes><ImportScheme Id=""sis"" Name=""SIS"" Extension=""txt"" Delimiter="";"" Qualifier="""" NumHeaderLines=""1"">" &
            "<Column Type=""0"" Value=""0"" TrimLocation=""2"" TrimString=""0"" /><Column Type=""0"" Value=""7"" /><Column Type=""1"" Value=""Period"" /></ImportScheme></Schemes>")
    End Sub

    <Fact>
    Public Sub SchemeImportCreatesACourse()
        WriteScheme()
        Dim schemes As New TTSchemeList
        schemes.LoadSchemes(TTSchemeList.eSchemeLoadType.ParticipantListScheme)
        Dim target = Path.Combine(_dir, "sis.txt")
        ' Lines end in LF only; "00AB12" should come out as "AB12", and "Smith, Ann" should split
        ' into last and first name.
        IO.File.WriteAllText(target, "id;name;period" & vbLf & "00AB12;Smith, Ann;3" & vbLf)
        ' ImportCourse shows a file dialog, which the single act fills in with the prepared file.
        Dim course = Drive(Function() New SchemeImport(schemes.ImportSchemes.Single).ImportCourse(), FileDialog(target))
        Dim p = course.MasterList.Participants(0)
        ' The third field lands under the custom header "Period", read back by its header name.
        Assert.Equal({"AB12", "Smith", "Ann", "3"}, {p.AssignedDeviceID, p.LastName, p.FirstName, p.Header("Period")})
    End Sub

    ''' <summary>A scheme import whose file holds a voting weight that is not a number fails, and no course is made.</summary>
    <Fact>
    Public Sub SchemeImportWithABadVotingWeightMakesNoCourse()
        Directory.CreateDirectory(Repository.SchemesDirectory)
        File.WriteAllText(Path.Combine(Repository.SchemesDirectory, "vw.tpex"),
            "<Schemes><ImportScheme Id=""vw"" Name=""VW"" Extension=""txt"" Delimiter="";"" Qualifier="""" NumHeaderLines=""1"">" &
            "<Column Type=""0"" Value=""0"" /><Column Type=""0"" Value=""3"" /><Column Type=""0"" Value=""5"" /></ImportScheme></Schemes>")
        Dim schemes As New TTSchemeList
        schemes.LoadSchemes(TTSchemeList.eSchemeLoadType.ParticipantListScheme)
        Dim target = Path.Combine(_dir, "vw.txt")
        ' The second row's weight "heavy" is not a number, while the first row is valid.
        File.WriteAllText(target, "id;name;weight" & vbLf & "A1;Cole;2" & vbLf & "B2;Abel;heavy" & vbLf)
        Dim seen As New List(Of String)
        Assert.Null(Drive(Function() New SchemeImport(schemes.ImportSchemes.Single).ImportCourse(), FileDialog(target), Answer(seen)))
        ' Assert.Single also proves that exactly one message box came up, the import-failed one.
        Assert.Contains(Loc.ImportFailed, Assert.Single(seen))
        Assert.DoesNotContain(Repository.Courses, Function(c) c.Name = "vw")
    End Sub

    <Fact>
    Public Sub TemplateExportAndImportKeepTheColumns()
        NewList("A1,Cole")
        Drive(Sub() _ed.mnuAddGroup.PerformClick(), Sub(f)
                                                        Find(Of TextBox)(f, "txtGroupName").Text = "House"
                                                        Find(Of TextBox)(f, "txtGroupOptions").Text = "Red"
                                                        ' Both clicks are posted and so run in order after
                                                        ' this act returns: the option is added first, then
                                                        ' OK is pressed.
                                                        Click(f, "btnAdd")
                                                        Click(f, "btnOK")
                                                    End Sub)
        Dim target = Path.Combine(_dir, "layout.tptx")
        ' Exporting a template asks for a password first, then for the target file; the acts
        ' follow that order.
        Drive(Sub() _ed.mnuExportTemplate.PerformClick(), Password("t"), FileDialog(target))
        Assert.True(IO.File.Exists(target))
        ' Starts a fresh list, so that the columns checked below can only have come from the
        ' template.
        _ed.CreateParticipantList()
        ' Answers the repository's password prompt in code through the ByRef argument, so no
        ' dialog opens and none needs driving.
        Dim prompt As Repository.DisplayPasswordPromptEventHandler = Sub(ByRef pw As String, first As Boolean, name As String) pw = "t"
        AddHandler Repository.DisplayPasswordPrompt, prompt
        Try
            Assert.True(_ed.OpenAndDisplayTemplate(target))
        Finally
            RemoveHandler Repository.DisplayPasswordPrompt, prompt
        End Try
        ' A template keeps the columns but no participants.
        Assert.Equal(0, _ed.GetParticipantList().Count)
        Assert.Contains(Grid.Columns.Cast(Of DataGridViewColumn), Function(c) c.HeaderText = "House")
    End Sub

    <Fact>
    Public Sub ExportCsvAndHtml()
        NewList("A1,Cole", "B2,Abel")
        Dim csv = Path.Combine(_dir, "out.csv"), html = Path.Combine(_dir, "out.html")
        Drive(Sub() _ed.mnuExportCSV.PerformClick(), FileDialog(csv))
        Drive(Sub() _ed.mnuExportHTML.PerformClick(), FileDialog(html))
        Dim lines = File.ReadAllLines(csv)
        Assert.StartsWith(Loc.DeviceIds, lines(0))
        Assert.Contains("A1,Cole", lines(1))
        Assert.Contains("<title>Period 1</title>", File.ReadAllText(html))
        Assert.Contains("Abel", File.ReadAllText(html))
    End Sub

    <Fact>
    Public Sub PasswordProtectedListOpensOnlyWithItsPassword()
        NewList("A1,Cole")
        Dim target = Path.Combine(_dir, "p1.tplx")
        ' Saving with a password opens the password dialog; the list is written encrypted with
        ' "s3cret".
        Drive(Function() _ed.SaveParticipantList(target), Password("s3cret"))
        Dim answer = "s3cret"
        Dim prompt As Repository.DisplayPasswordPromptEventHandler = Sub(ByRef pw As String, first As Boolean, name As String)
                                                                          ' Only the first prompt gets the answer; any later
                                                                          ' prompt gets Nothing, so a rejected password is not
                                                                          ' offered again and the load ends.
                                                                          pw = If(first, answer, Nothing)
                                                                      End Sub
        AddHandler Repository.DisplayPasswordPrompt, prompt
        Try
            Dim cancelled As Boolean
            Assert.Equal("Cole", PE.LoadParticipantList(target, cancelled).Participants(0).LastName)
            answer = "wrong"
            ' With the wrong password the load returns Nothing rather than a list.
            Assert.Null(PE.LoadParticipantList(target, cancelled))
        Finally
            RemoveHandler Repository.DisplayPasswordPrompt, prompt
        End Try
    End Sub

    ''' <summary>Replace swaps only the matched text of a cell, in the pass from the selected row and in
    ''' the wrap-around pass; Replace All swaps it in every cell.</summary>
    <Fact>
    Public Sub FindAndReplaceAll()
        NewList("A1,Smithson", "B2,Smith", "C3,Cole Jr", "D4,Cole Sr")
        Grid.ClearSelection()
        ' The search starts from the last row, "Cole Sr", so reaching "Cole Jr" in row 2 needs the
        ' wrap past the end.
        Grid(Col("lastname"), 3).Selected = True
        ' frmFind is not modal and is shown with the host as owner, so it is driven directly
        ' without Drive.
        Dim f As New frmFind(Grid, New ArrayList, New ArrayList)
        f.Show(_host)
        Find(Of Button)(f, "btnTabReplace").PerformClick()
        ' Lower-case "cole" still matches "Cole", so the search ignores case.
        Find(Of ComboBox)(f, "cboFind").Text = "cole"
        Find(Of ComboBox)(f, "cboReplace").Text = "Kohl"
        Find(Of Button)(f, "btnReplace").PerformClick()
        Find(Of Button)(f, "btnReplace").PerformClick()
        Find(Of ComboBox)(f, "cboFind").Text = "smith"
        Find(Of ComboBox)(f, "cboReplace").Text = "Jones"
        ' Replace All changes only the matched part: "Smithson" becomes "Jonesson", not "Jones".
        Find(Of Button)(f, "btnReplaceAll").PerformClick()
        f.Close()
        Assert.Equal({"Jonesson", "Jones", "Kohl Jr", "Kohl Sr"}, Enumerable.Range(0, 4).Select(Function(r) Grid(Col("lastname"), r).Value).ToArray)
    End Sub

    ''' <summary>Find Next from a cell of the first row finds a match in the first column of the next row.</summary>
    <Fact>
    Public Sub FindNextReachesTheFirstColumnOfALaterRow()
        NewList("A1,Cole", "B2,Abel")
        Grid.ClearSelection()
        Grid(Col("lastname"), 0).Selected = True
        Dim f As New frmFind(Grid, New ArrayList, New ArrayList)
        f.Show(_host)
        ' "b2" matches the device ID "B2" in the first column of row 1, reached from the last-name
        ' cell of row 0.
        Find(Of ComboBox)(f, "cboFind").Text = "b2"
        Find(Of Button)(f, "btnFindNext").PerformClick()
        f.Close()
        Assert.True(Grid(Col("deviceid"), 1).Selected)
    End Sub

    ' The preview (it needs an installed printer: CI makes a PDF printer the default) holds the
    ' list over two pages; its document, printed, holds the header on each page and every row.
    <Fact>
    Public Sub PrintPreviewHoldsTheListOverPages()
        ' Fails early with a clear message when no printer is installed, instead of failing later
        ' inside the print dialog.
        Assert.NotEqual(0, Drawing.Printing.PrinterSettings.InstalledPrinters.Count)
        ' Sixty rows, "A1,Name1" to "A60,Name60", are enough to fill two printed pages.
        NewList(Enumerable.Range(1, 60).Select(Function(i) "A" & i & ",Name" & i).ToArray)
        ' printed is taken before anything is printed and is later used to find the file this
        ' print produced.
        Dim pages As Integer, list As Form = Nothing, printed = Date.UtcNow
        Drive(Sub() _ed.btnPrint.PerformClick(), Sub(f)
                                                     list = f
                                                     Click(f, "btnPreview")
                                                 End Sub, Sub(f)
                                                              ' The preview dialog's document is printed twice:
                                                              ' first through a preview controller, only to count
                                                              ' pages, then through a standard controller to the
                                                              ' default printer.
                                                              Dim doc = DirectCast(f, PrintPreviewDialog).Document
                                                              Dim preview As New Drawing.Printing.PreviewPrintController
                                                              doc.PrintController = preview
                                                              doc.Print()
                                                              pages = preview.GetPreviewPageInfo().Length
                                                              doc.PrintController = New Drawing.Printing.StandardPrintController
                                                              doc.Print()
                                                              f.Close()
                                                              ' The print-list window is still modal underneath,
                                                              ' so it is closed by a posted call after the preview
                                                              ' has closed.
                                                              list.BeginInvoke(New Action(AddressOf list.Close))
                                                          End Sub)
        Assert.Equal(2, pages)
        Dim text = StandardsPdfTests.PdfText(StandardsPdfTests.NewPrintedFile(printed))
        ' The extracted text should hold one form feed per page, which ties the printed file to
        ' the page count of the preview.
        Assert.Equal(pages, text.Count(Function(c) c = ChrW(12)))
        ' Each page repeats the title line with its page number, and the rows run in order from
        ' Name1 on page 1 to Name60 on page 2.
        Assert.Matches("Period 1, Printed .*\(1\)[\s\S]*Name1\b[\s\S]*Period 1, Printed .*\(2\)[\s\S]*Name60\b", text)
    End Sub

    ''' <summary>A column with no header of its own (a SESSIONS column, a group column without its
    ''' column info) writes nothing into the header of the column before it.</summary>
    <Fact>
    Public Sub ColumnWithoutHeaderLeavesThePreviousHeadersValues()
        NewList("A1,Cole")
        Grid(Col("userid"), 0).Value = "u1"
        ' Built by hand with no column info, so the editor has no header name for it.
        Dim group As New DataGridViewComboBoxColumn With {.Name = "GRPHOUSE", .HeaderText = "House"}
        group.Items.Add("Red")
        ' Placed right after lastname, so a wrong write would land in the last name.
        Grid.Columns.Insert(Col("lastname") + 1, group)
        ' Added last, right after userid, so a wrong write would overwrite userid with "2 of 3".
        Grid.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "SESSIONS", .HeaderText = "Sessions"})
        Grid(group.Index, 0).Value = "Red"
        Grid(Col("SESSIONS"), 0).Value = "2 of 3"
        Dim p = _ed.GetParticipantList().Participants(0)
        Assert.Equal({"A1", "Cole", "u1"}, {p.AssignedDeviceID, p.LastName, p.Header("userid")})
    End Sub

    <Fact>
    Public Sub DuplicateListTakesTheNewName()
        NewList("A1,Cole")
        ' The list is read once before duplicating; the True argument is passed as it stands.
        _ed.GetParticipantList(True)
        Drive(Sub() _ed.mnuDuplicateList.PerformClick(), Sub(f)
                                                             Find(Of TextBox)(f, "txtName").Text = "Period 2"
                                                             Click(f, "btnOK")
                                                         End Sub)
        Assert.Equal("Period 2", _ed.ParticipantListName)
        ' The duplicate is treated as a new course, while the rows are kept.
        Assert.True(_ed.IsNewCourse)
        Assert.Equal("Cole", _ed.GetParticipantList().Participants(0).LastName)
    End Sub

    ''' <summary>A course's roster, opened again from the course file as the Manager tab opens it,
    ''' keeps its device ID column and saves; a repeated device ID is still refused.</summary>
    <Fact>
    Public Sub ReopenedCourseRosterSavesWithItsDevices()
        NewList("A1,Cole", "B2,Abel")
        ' The course is saved, then the repository is restarted, so the roster below is read back
        ' from disk rather than from memory.
        Dim id = Repository.CreateCourse(_ed.GetParticipantList(True), False).CourseID
        Repository.Terminate()
        Repository.Initialize(Nothing, Nothing, New GuestUserAccount)
        Dim course = Repository.FindCourse(id).OpenCourse
        ' Shows the reopened master list together with its course, as the Manager tab does, before
        ' any save check.
        _ed.DisplayPList(course.MasterList, course)
        Assert.Equal(Editor.SaveParticipantListResult.Success, _ed.AbleToSaveParticipantList())
        Assert.Equal({"A1", "B2"}, _ed.GetParticipantList().Participants.Select(Function(p) p.AssignedDeviceID).ToArray)
        ' Setting row 1 to row 0's ID must be caught again after the reload.
        Grid(Col("deviceid"), 1).Value = "A1"
        PE.ValidateGrid()
        Assert.Equal(Editor.SaveParticipantListResult.DuplicateDeviceId, _ed.AbleToSaveParticipantList())
    End Sub

    ''' <summary>Add Course with a damaged .tplx: no course, and the user is told that the file is damaged.</summary>
    <Fact>
    Public Sub DamagedParticipantListFileIsReported()
        Dim broken = Path.Combine(_dir, "broken.tplx")
        File.WriteAllText(broken, "no participant list")
        Dim said As New List(Of String)
        ' Messages go through the repository's event into the list, so no message box opens and
        ' only the file dialog needs driving.
        Dim shown As Repository.DisplayMessageEventHandler = Sub(m As String, s As MsgBoxStyle, t As String, ByRef r As MsgBoxResult) said.Add(m)
        AddHandler Repository.DisplayMessage, shown
        Try
            Assert.Null(Drive(Function() frmCreateParticipantList.ImportParticipantListNormal(), FileDialog(broken)))
        Finally
            RemoveHandler Repository.DisplayMessage, shown
        End Try
        ' Exactly one message is raised, and it names the damaged file's path.
        Assert.Contains(broken, Assert.Single(said))
    End Sub

#Region "Sorting, and the LMS and sync dialogs against the server stand-in"
    ''' <summary>A left click on a column header, as the platform delivers it (down, up, click).</summary>
    Private Sub ClickHeader(column As String)
        ' Row -1 is the header row, so this gives the header cell's rectangle on screen.
        Dim r = Grid.GetCellDisplayRectangle(Col(column), -1, False)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)
        For Each name In {"OnMouseDown", "OnMouseUp", "OnMouseClick"}
            ' The protected mouse handlers are called by reflection in down, up, click order, as
            ' the platform delivers a real click.
            GetType(DataGridView).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {GetType(MouseEventArgs)}, Nothing).Invoke(Grid, {e})
        Next
    End Sub

    ' The column menu's Sort (right click on a header) is not tested: Mono's grid raises
    ' CellMouseDown for data cells only, so the editor never selects the clicked column there.
    <Fact>
    Public Sub HeaderClickSortsTheRowsByThatColumn()
        NewList("A1,Cole", "B2,Abel", "C3,Baker")
        Dim names = Function() Enumerable.Range(0, 3).Select(Function(i) CStr(Grid(Col("lastname"), i).Value)).ToArray
        ClickHeader("lastname")
        ' The first click sorts ascending; the second, on the same column, reverses to descending.
        Assert.Equal({"Abel", "Baker", "Cole"}, names())
        ClickHeader("lastname")
        Assert.Equal({"Cole", "Baker", "Abel"}, names())
    End Sub

    ''' <summary>
    ''' An LMS on the stand-in with a course of two students per name, then the sign-in as the
    ''' program does it and the repository of that account (files in dir).
    ''' </summary>
    Friend Shared Function SignInWithLms(dir As String, linked As Boolean, authorized As Boolean, ParamArray courses As String()) As Global.Server.Lms
        Dim stub = StandIn.Server
        ' The LMS name is built from courses(0), so at least one course is required; authorized
        ' sets whether its sign-in is still valid.
        Dim lms As New Global.Server.Lms With {.id = Guid.NewGuid.ToString, .name = "LMS " & courses(0), .type = "CANVAS", .authorized = authorized}
        For Each name In courses
            lms.courses.Add(New Global.Server.LmsCourse With {.id = Guid.NewGuid.ToString, .name = name, .sectionCode = "01", .students = New List(Of Global.Server.Person) From {
                New Global.Server.Person With {.firstName = "Ann", .lastName = "Lee " & name, .lmsUserId = "s1"}, New Global.Server.Person With {.firstName = "Bo", .lastName = "Ng " & name, .lmsUserId = "s2"}}})
        Next
        Dim config = Path.Combine(dir, "TurningPointCloud.config")
        Dim bootstrap As New TTConfig.ConfigData With {.regionIdentifier = "127.0.0.1", .gatewayUrl = stub.BaseUrl & "/api"}
        ' The bootstrap config is written as encrypted JSON and points the gateway at
        ' StandIn.Server.
        File.WriteAllBytes(config, TTConfig.configEncryption.Encrypt(Text.Encoding.UTF8.GetBytes(Newtonsoft.Json.JsonConvert.SerializeObject(bootstrap))))
        TTConfig.LoadConfig(config)
        TTConfig.UpdateConfig()
        ' Loaded, updated, then loaded again, so that the values UpdateConfig leaves behind are
        ' the ones in effect.
        TTConfig.LoadConfig(config)
        Dim cookies = SignIn(stub)
        TurningAccountLib.TurningAccount.Initialize(stub.BaseUrl & "/api/account-api", stub.BaseUrl & "/account", "client", Path.Combine(dir, "users.json"))
        ' Locked because the server object reads this data while serving requests.
        SyncLock stub.Data
            stub.Data.lmses.Add(lms)
        End SyncLock
        Assert.Equal(TurningAccountLib.TurningAccount.AuthenticationResult.Succeeded, TurningAccountLib.TurningAccount.LoginWithCookie(cookies))
        SyncLock stub.Data
            ' The link can only be set after login, since TurningId is known only then.
            If linked Then lms.linkedUserId = TurningAccountLib.TurningAccount.TurningId
        End SyncLock
        ' The guest repository from the constructor is shut down, then rebuilt for the signed-in
        ' account.
        Repository.Terminate()
        Dim settings As New TurningPoint.TCSettings
        ' The signed-in repository starts the gradebook's status worker, which runs until sign-out.
        StartOutsideTestContext(Sub() Repository.Initialize(settings, Nothing, New TurningUserAccount))
        ' Automatic course sync is turned off after initialization, so only the dialogs under test
        ' sync courses.
        settings.AutoSyncCourses = False
        Return lms
    End Function

    ''' <summary>The sync dialog: notes the courses it lists, filters them, checks all it shows, then OK (or Cancel). Other windows are left alone.</summary>
    Private Shared Function SyncCourses(listed As List(Of String), filter As String, ok As Boolean) As Action(Of Form)
        Return Sub(f)
                   ' A window of any other type still uses up this act, since Drive has already
                   ' marked it; that is why tests pass this act twice when a sign-in window may
                   ' come first.
                   If Not TypeOf f Is frmSyncCourses Then Return
                   ' The names are noted before filtering, so listed holds every course offered,
                   ' not only those the filter leaves.
                   listed.AddRange(Find(Of CheckedListBox)(f, "lstCourses").Items.Cast(Of RosterServer.UnmanagedCourse).Select(Function(c) c.name))
                   Find(Of TextBox)(f, "txtSearch").Text = filter
                   Find(Of Button)(f, "btnSelectAll").PerformClick()
                   ' Clearing the filter shows the other courses again, still unchecked, so OK
                   ' syncs only the ones checked under the filter.
                   Find(Of TextBox)(f, "txtSearch").Text = ""
                   Click(f, If(ok, "btnOK", "btnCancel"))
               End Sub
    End Function

    Private Shared Function CourseNames() As String()
        Return Repository.Courses.Select(Function(c) c.Name).ToArray
    End Function

    ''' <summary>
    ''' As the new-course dialog's LMS choice opens it with no LMS linked: one button per LMS; the
    ''' LMS sign-in links it (the sign-in window closes by itself on the account's cookie), then
    ''' the chosen course comes down with its students.
    ''' </summary>
    <Fact>
    Public Sub LtiLinkSignsInToTheLmsAndSyncsTheChosenCourse()
        Dim tag = Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim lms = SignInWithLms(_dir, False, False, "Biology " & tag, "Chemistry " & tag)
        Dim listed As New List(Of String)
        Dim result = Drive(Function() frmLTILink.Display(),
                           Sub(f)
                               ' The LMS button is found by its caption, which equals the LMS
                               ' name, inside the dialog's table layout.
                               Dim b = f.Controls.Find("TableLayoutPanel1", True)(0).Controls.OfType(Of Button).Single(Function(x) x.Text = lms.name)
                               f.BeginInvoke(New Action(AddressOf b.PerformClick))
                           End Sub, SyncCourses(listed, "bio " & tag, True), SyncCourses(listed, "bio " & tag, True))
        Assert.Equal(MsgBoxResult.Ok, result)
        Assert.Equal(TurningAccountLib.TurningAccount.TurningId, lms.linkedUserId)
        Assert.Contains("Chemistry " & tag, listed)
        ' Chemistry was offered but left unchecked, so no course of that name may exist.
        Assert.DoesNotContain(CourseNames(), Function(n) n.StartsWith("Chemistry " & tag))
        Dim course = Repository.Courses.Single(Function(c) c.Name.StartsWith("Biology " & tag))
        Assert.Equal({"Lee Biology " & tag, "Ng Biology " & tag}, course.OpenCourse.MasterList.Participants.Cast(Of TTParticipant).Select(Function(p) p.LastName).OrderBy(Function(n) n).ToArray)
    End Sub

    ''' <summary>With an LMS linked: a filter narrows the list, Select All checks what it shows, only those are synced.</summary>
    <Fact>
    Public Sub SyncDialogSyncsOnlyTheCoursesChecked()
        Dim tag = Guid.NewGuid.ToString("N").Substring(0, 6)
        SignInWithLms(_dir, True, True, "Algebra " & tag, "Geometry " & tag)
        Dim listed As New List(Of String)
        ' The filter "geo" leaves only Geometry visible, so only Geometry is checked and synced.
        Assert.Equal(DialogResult.OK, Drive(Function() frmSyncCourses.TrySyncCourses(False), SyncCourses(listed, "geo " & tag, True)))
        Assert.Contains("Algebra " & tag, listed)
        Assert.Contains(CourseNames(), Function(n) n.StartsWith("Geometry " & tag))
        Assert.DoesNotContain(CourseNames(), Function(n) n.StartsWith("Algebra " & tag))
    End Sub

    ''' <summary>The status poll fails (the server is out of reach): the progress stops before the error is shown.</summary>
    <Fact>
    Public Sub FailedSyncStatusStopsTheProgress()
        SignInWithLms(_dir, True, True, "Music " & Guid.NewGuid.ToString("N").Substring(0, 6))
        ' The server's private URL is reached by reflection so it can be broken halfway through
        ' the sync.
        Dim url = GetType(RosterServer).GetField("_url", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Dim steps As New List(Of String), seen As New List(Of String)
        Dim started As Repository.StartProgressEventHandler = Sub(m As String, d As Boolean, k As Boolean, ByRef l As Integer)
                                                                  steps.Add("start")
                                                                  ' The URL is broken only once the progress starts,
                                                                  ' so the course list loads first and the status poll
                                                                  ' after it goes to a port with nothing listening.
                                                                  url.SetValue(RosterServer.Instance, "http://127.0.0.1:1")
                                                              End Sub
        Dim stopped As Repository.StopProgressEventHandler = Sub(l As Integer) steps.Add("stop")
        AddHandler Repository.StartProgress, started
        AddHandler Repository.StopProgress, stopped
        Try
            Assert.Equal(DialogResult.Cancel, Drive(Function() frmSyncCourses.TrySyncCourses(False), Sub(f)
                                                                                                           steps.Add("message")
                                                                                                           Answer(seen)(f)
                                                                                                       End Sub))
        Finally
            RemoveHandler Repository.StartProgress, started
            RemoveHandler Repository.StopProgress, stopped
        End Try
        ' The order matters: the progress must be stopped before the error message box is shown.
        Assert.Equal({"start", "stop", "message"}, steps)
        Assert.Contains(Loc.ErrorLoadingCourses, seen(0))
    End Sub

    ''' <summary>
    ''' The LMS sign-in has lapsed: the sync asks, the sign-in window goes to the LMS through the
    ''' account server and closes on its success page, and the sync then lists the LMS's courses.
    ''' </summary>
    <Fact>
    Public Sub LapsedLmsSignInIsAskedAgainBeforeTheSync()
        Dim tag = Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim lms = SignInWithLms(_dir, True, False, "Physics " & tag)
        Dim seen As New List(Of String), listed As New List(Of String)
        ' Acts in order: the prompt to sign in again, then two sync acts, one of which may be used
        ' up by the sign-in window; the dialog itself is cancelled.
        Assert.Equal(DialogResult.Cancel, Drive(Function() frmSyncCourses.TrySyncCourses(False), Answer(seen), SyncCourses(listed, "", False), SyncCourses(listed, "", False)))
        Assert.Contains(Loc.Authenticate, seen(0))
        ' The sign-in marks the LMS authorized again before its courses are listed.
        Assert.True(lms.authorized)
        Assert.Contains("Physics " & tag, listed)
    End Sub
#End Region
End Class
