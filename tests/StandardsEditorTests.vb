Imports System.IO
Imports System.Windows.Forms
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary
Imports Xunit

' Part 008's standards panel: standards attached to and removed from a question, and a custom
' standards list saved as a .tps file and loaded again. Each dialog gets the next answer in turn.
<Collection("ui")>
Public Class StandardsEditorTests

    ''' <summary>
    ''' Gives each modal dialog that show opens the next queued answer. A 50 ms WinForms timer ticks
    ''' on the UI thread, which the dialog's modal loop keeps pumping, so it can act while show is
    ''' still blocked. The final assertion fails the test if an expected dialog never came up.
    ''' </summary>
    Private Shared Sub Answer(answers As Queue(Of Action(Of Form)), show As Action)
        Dim timer As New Timer() With {.Interval = 50}
        Dim last As Form = Nothing
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Visible AndAlso x.Modal)
                                   ' last stops a dialog that stays open over several ticks from
                                   ' taking a second answer. Once the queue is spent, later
                                   ' dialogs are left alone.
                                   If f Is Nothing OrElse f Is last OrElse answers.Count = 0 Then Return
                                   last = f
                                   answers.Dequeue()(f)
                               End Sub
        timer.Start()
        Try
            show()
        Finally
            ' Disposed in Finally so that, even when show throws, the timer cannot answer a later
            ' test's dialogs.
            timer.Dispose()
        End Try
        Assert.Empty(answers)
    End Sub

    ''' <summary>
    ''' Find with True searches nested controls. A dialog lacking txtInput or btn1 throws at the
    ''' index.
    ''' </summary>
    Private Shared Function Typed(text As String) As Action(Of Form)
        Return Sub(f)
                   f.Controls.Find("txtInput", True)(0).Text = text
                   DirectCast(f.Controls.Find("btn1", True)(0), Button).PerformClick()
               End Sub
    End Function

    Private Shared Function Panel() As MivoRia.MivoRia
        ' Each call makes a new root under a fresh GUID, so one test's files are not written into
        ' another test's folders.
        Dim root = Path.Combine(Path.GetTempPath(), "stdedit-" & Guid.NewGuid().ToString("N"))
        Repository.SetPaths(Path.Combine(root, "Documents"), Path.Combine(root, "Data"))
        Directory.CreateDirectory(MivoRia.g_StandardsPath)
        ' g_StandardsPath is joined to the name with no separator, so it ends in one. The one
        ' linkable standard sits inside an outer topic. The first test reaches it three node
        ' levels down and expects its state_num, " - " and its text.
        File.WriteAllText(MivoRia.g_StandardsPath & "TXmath.xml",
            "<standards><title>Texas Standards</title><subject code=""MA"">Mathematics</subject><year>2012</year><standard><grade code=""5"">Grade 5</grade>" &
            "<topic><![CDATA[Number and Operations]]><topic state_num=""5.3A"" linkable=""Y"" id=""3f2504e0-4f89-11d3-9a0c-0305e82c3301""><![CDATA[Estimate solutions.]]></topic></topic></standard></standards>")
        ' These defaults are shared fields. Emptying them keeps an earlier test's choice from
        ' being preselected.
        MivoRia.g_DefaultStandardState = "" : MivoRia.g_DefaultStandardTopic = "" : MivoRia.g_DefaultStandardSubject = "" : MivoRia.g_DefaultStandardGrade = ""
        Dim form As New Form()
        Dim ctl As New MivoRia.MivoRia() With {.Dock = DockStyle.Fill}
        form.Controls.Add(ctl)
        ' Shown so the control gets a handle before the tests click it. Each test disposes it
        ' through ParentForm.
        form.Show()
        Return ctl
    End Function

    <Fact>
    Public Sub StandardsAreAttachedToAndRemovedFromAQuestion()
        Dim ctl = Panel()
        Try
            Dim session As New TTSession()
            Dim question = session.AddQuestion(TTQuestionType.MultipleChoice)
            ctl.QuestionSelected(question)
            Assert.Equal("TX - Texas", ctl.cboState.Items(0))
            ctl.cboState.SelectedIndex = 0
            ' btnAddToStandardList acts on the node selected here.
            ctl.treStandards.SelectedNode = ctl.treStandards.Nodes(0).Nodes(0).Nodes(0)
            ctl.btnAddToStandardList.PerformClick()

            Dim standard = question.Standards.Single()
            Assert.Equal("5.3A - Estimate solutions.", standard.Text)
            ' The ID is compared in the form ShowGUID gives for the id attribute, not as the
            ' attribute's raw text.
            Assert.Equal(PublicMethods.ShowGUID(New Guid("3f2504e0-4f89-11d3-9a0c-0305e82c3301")), standard.ID)
            Assert.True(session.IsDirty)

            ' Removal acts on the selected row and takes the row and the question's standard away
            ' together.
            ctl.lstvStandards.Items(0).Selected = True
            ctl.btnRemoveFromStandardList.PerformClick()
            Assert.Empty(question.Standards)
            Assert.Equal(0, ctl.lstvStandards.Items.Count)
        Finally
            ctl.ParentForm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub RemovingOneCustomStandardKeepsTheOthers()
        Dim ctl = Panel()
        Try
            Dim question = New TTSession().AddQuestion(TTQuestionType.MultipleChoice)
            ' Both standards share one ID, so only their row and text tell them apart. Removing
            ' the first row must leave the second.
            question.Standards.Add(New TTStandard(Guid.Empty.ToString("N"), "Add fractions.", ""))
            question.Standards.Add(New TTStandard(Guid.Empty.ToString("N"), "Compare fractions.", ""))
            ctl.QuestionSelected(question)
            ctl.lstvStandards.Items(0).Selected = True
            ctl.btnRemoveFromStandardList.PerformClick()
            Assert.Equal("Compare fractions.", question.Standards.Single().Text)
        Finally
            ctl.ParentForm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub EditsToAListWithALongNameAreSavedToItsOwnFile()
        Dim ctl = Panel()
        Try
            ctl.tabStandardType.SelectedIndex = 1
            ' The name is 98 characters long; the check at the end still expects the edits in a
            ' single file.
            Answer(New Queue(Of Action(Of Form))({Typed(New String("u"c, 98))}), Sub() ctl.btnNewFile.PerformClick())
            Answer(New Queue(Of Action(Of Form))({Typed("Fractions")}), Sub() ctl.btnAddCategory.PerformClick())
            ' Drive is used instead of Answer because it clicks btn1 on every modal dialog the
            ' save brings up, however many there are.
            StandardsPdfTests.Drive(Sub(f) DirectCast(f.Controls.Find("btn1", True)(0), Button).PerformClick(), Sub() ctl.btnSaveAndClose.PerformClick())
        Finally
            ctl.ParentForm.Dispose()
        End Try
        ' Checked after the form is gone. Single fails unless the folder holds exactly one file.
        Assert.Contains("Fractions", File.ReadAllText(Directory.GetFiles(MivoRia.g_CustomStandardsPath).Single()))
    End Sub

    <Fact>
    Public Sub ACustomStandardsListIsSavedAndLoadedBack()
        Dim ctl = Panel()
        Try
            ctl.tabStandardType.SelectedIndex = 1
            Answer(New Queue(Of Action(Of Form))({Typed("Unit 3")}), Sub() ctl.btnNewFile.PerformClick())
            Answer(New Queue(Of Action(Of Form))({Typed("Fractions")}), Sub() ctl.btnAddCategory.PerformClick())
            ' Selecting the new category makes btnAddStandard put the standard under it.
            ctl.treStandards.SelectedNode = ctl.treStandards.Nodes(0).Nodes(0)
            Answer(New Queue(Of Action(Of Form))({Typed("Add unlike fractions.")}), Sub() ctl.btnAddStandard.PerformClick())
            Answer(New Queue(Of Action(Of Form))({Sub(f) DirectCast(f.Controls.Find("btn1", True)(0), Button).PerformClick()}), Sub() ctl.btnSaveAndClose.PerformClick())
        Finally
            ctl.ParentForm.Dispose()
        End Try

        Assert.True(File.Exists(MivoRia.g_CustomStandardsPath & "Unit 3.tps"))
        ' A second control, made after the first is disposed, has to read the list back from the
        ' saved file.
        Dim again As New MivoRia.MivoRia()
        Dim form As New Form()
        form.Controls.Add(again)
        form.Show()
        Try
            again.tabStandardType.SelectedIndex = 1
            ' A leading slash or backslash on the item is trimmed before comparing.
            Assert.Equal("Unit 3.tps", again.cboFiles.SelectedItem.ToString.TrimStart("\"c, "/"c))
            Dim root = again.treStandards.Nodes(0)
            Assert.Equal("Unit 3", root.Text)
            Assert.Equal("Fractions", root.Nodes(0).Text)
            Assert.Equal("Add unlike fractions.", root.Nodes(0).Nodes(0).Text)
            ' The leaf's Tag marks it as a standard rather than a category.
            Assert.Equal("standard", root.Nodes(0).Nodes(0).Tag)
        Finally
            form.Dispose()
        End Try
    End Sub
End Class
