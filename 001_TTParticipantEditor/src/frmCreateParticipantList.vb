' A modal chooser for how a new participant list is made: manual editor, LMS download,
' scheme-based file import, participant list file import, or web. ShowCreateParticipantListOptions
' builds the form from a bitmask of allowed methods and a default scheme id, shows it, and turns
' the checked radio button into one enum value, or None when not confirmed. Further results pass
' through shared state: the typed name in ParticipantListName and the combo's scheme in
' SelectedScheme, both outliving the dialog instance. ImportParticipantListNormal works apart from
' the dialog: it opens a list file, parses it by extension, strips duplicate device registrations
' and creates a course.
Imports TTUI.Common
Imports System.IO
Imports Lorvonia.Repository.Repository
Imports Lorvonia.Repository
Imports Turning.TTCore.TTImport
Imports Turning.TTSessionLibrary
Imports TTUI
Imports System.Xml

Public Class frmCreateParticipantList
    Inherits TTUI.TTForm

    ''' <summary>
    ''' Each name has an alias with the same bit, so the two are interchangeable; OFFLINE is 1 Or 4
    ''' Or 8 = 13 and WITHOUT_WEB adds 2 for 15, while ALL = 255 also sets bits no panel reads.
    ''' </summary>
    <Flags()> _
    Public Enum CreateParticipantListMethods As Integer
        None = 0
        Editor = 1 : Create = 1
        LMSDownload = 2 : LmsApi2 = 2
        FileImport = 4 : ImportScheme = 4
        PListImport = 8 : ImportTTP = 8
        Web = 16 : LmsApi1 = 16
        ALL = 255
        OFFLINE = Editor Or FileImport Or PListImport   'Hide LMS
        WITHOUT_WEB = Editor Or FileImport Or PListImport Or LMSDownload 'Hide WEB
    End Enum

    ''' <summary>
    ''' Written by the combo's SelectedIndexChanged handler and not cleared by
    ''' ShowCreateParticipantListOptions, so it can still hold a scheme chosen in an earlier dialog.
    ''' </summary>
    Private Shared _selectedScheme As TTImportScheme = Nothing

#Region "Public static methods"

    Public Shared Function ShowCreateParticipantListOptions(ByVal options As frmCreateParticipantList.CreateParticipantListMethods, ByVal defaultSchemeId As String) As frmCreateParticipantList.CreateParticipantListMethods
        Dim frmCreate As New frmCreateParticipantList
        ' Cleared before showing so a cancelled or non-editor choice does not hand back a name
        ' from a previous run; only btnOK_Click on the editor path sets it again.
        _ParticipantListName = ""
        frmCreate.defaultSchemeId = defaultSchemeId
        frmCreate.options = options
        frmCreate.ShowDialog()
        If Not IsNothing(ParticipantListName) Then
            RemoveControlChars(ParticipantListName)
            _ParticipantListName = ParticipantListName
        End If

        ' Only a result other than Cancel is mapped; the checks then follow the order below, but
        ' CheckOption keeps at most one button checked so the order rarely matters.
        If frmCreate.DialogResult <> Windows.Forms.DialogResult.Cancel Then
            If frmCreate.rdoCreateNew.Checked Then
                Return frmCreateParticipantList.CreateParticipantListMethods.Editor
            ElseIf frmCreate.rdoLMS.Checked Then
                Return frmCreateParticipantList.CreateParticipantListMethods.LMSDownload
            ElseIf frmCreate.rdoScheme.Checked Then
                Return frmCreateParticipantList.CreateParticipantListMethods.FileImport
            ElseIf frmCreate.rdoPListImport.Checked Then
                Return frmCreateParticipantList.CreateParticipantListMethods.PListImport
            ElseIf frmCreate.rdoWeb.Checked Then
                Return frmCreateParticipantList.CreateParticipantListMethods.Web
            Else
                Return frmCreateParticipantList.CreateParticipantListMethods.None
            End If
        Else
            Return frmCreateParticipantList.CreateParticipantListMethods.None
        End If
    End Function

    Private Shared _ParticipantListName As String
    Public Shared Property ParticipantListName() As String
        Get
            Return _ParticipantListName
        End Get
        Set(ByVal value As String)
            _ParticipantListName = value
        End Set
    End Property

    Public Shared ReadOnly Property SelectedScheme As TTImportScheme
        Get
            Return _selectedScheme
        End Get
    End Property

#End Region

#Region "Public variables"

    Protected defaultSchemeId As String = Nothing
    ''' <summary>
    ''' Defaults to every method; defaultSchemeId left as Nothing matches no scheme, so
    ''' GetImportSchemes falls back to the first one.
    ''' </summary>
    Protected options As CreateParticipantListMethods = CreateParticipantListMethods.ALL

#End Region

#Region "Public sub and functions"

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        ' Under the new UI style the window title is replaced with the localized add-course text.
        If TTStyle.IsNewUI Then
            Me.Text = My.Resources.Localization.AddCourse
        End If
    End Sub

    ''' <summary>
    ''' Makes the five buttons act as one exclusive group whatever container each sits in; passing a
    ''' button that is none of them unchecks all five.
    ''' </summary>
    Public Sub CheckOption(ByVal rdoButton As RadioButton)
        rdoWeb.Checked = rdoWeb Is rdoButton
        rdoLMS.Checked = rdoLMS Is rdoButton
        rdoCreateNew.Checked = rdoCreateNew Is rdoButton
        rdoScheme.Checked = rdoScheme Is rdoButton
        rdoPListImport.Checked = rdoPListImport Is rdoButton
    End Sub

#End Region

#Region "Private methods"



#Region "Private subs"

    Private Sub frmCreateParticipantList_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Each panel is shown only when its bit is set, e.g. OFFLINE (13) hides pnlTurningWeb and
        ' pnlLMS.
        pnlTurningWeb.Visible = (options And CreateParticipantListMethods.Web) <> 0
        pnlLMS.Visible = (options And CreateParticipantListMethods.LMSDownload) <> 0
        pnlManual.Visible = (options And CreateParticipantListMethods.Editor) <> 0
        pnlImport.Visible = (options And CreateParticipantListMethods.FileImport) <> 0
        pnlPListFile.Visible = (options And CreateParticipantListMethods.PListImport) <> 0

        ' The short date and time separators "/" and ":" are swapped for "-" because the editor
        ' path later rejects names with invalid file name characters.
        txtName.Text = DisplayString(My.Resources.Localization.DefaultPListName, Now.ToShortDateString.Replace("/", "-") & " " & Now.ToShortTimeString.Replace(":", "-"))
        txtName.SelectAll()
        ' Schemes load before the default button is picked because loading may disable rdoScheme.
        GetImportSchemes()
        ' Priority is Web, then LMS, then Editor, each only if allowed (and enabled for the first
        ' two); if none applies nothing is checked and btnOK_Click does nothing.
        If (options And CreateParticipantListMethods.Web) <> 0 AndAlso rdoWeb.Enabled Then
            rdoWeb.Checked = True
        ElseIf (options And CreateParticipantListMethods.LMSDownload) <> 0 AndAlso rdoLMS.Enabled Then
            rdoLMS.Checked = True
        ElseIf (options And CreateParticipantListMethods.Editor) <> 0 Then
            rdoCreateNew.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Setting SelectedItem or SelectedIndex raises SelectedIndexChanged, which copies the scheme
    ''' into the shared _selectedScheme; with duplicate matching ids the last match stays selected.
    ''' </summary>
    Private Sub GetImportSchemes()
        Dim schemes As New TTSchemeList
        schemes.LoadSchemes(TTSchemeList.eSchemeLoadType.ParticipantListScheme)

        cboImportScheme.Items.Clear()
        For Each scheme As TTImportScheme In schemes.ImportSchemes
            cboImportScheme.Items.Add(scheme)
            If scheme.Id = defaultSchemeId Then
                cboImportScheme.SelectedItem = scheme
            End If
        Next

        ' Falls back to the first scheme when none matches defaultSchemeId; an empty list disables
        ' the scheme option instead.
        If cboImportScheme.Items.Count > 0 Then
            If IsNothing(cboImportScheme.SelectedItem) Then cboImportScheme.SelectedIndex = 0
        Else
            'maybe the field sets are not allowed to be defined, so there is no import scheme
            rdoScheme.Enabled = False
        End If
    End Sub

#End Region

#Region "Button Events"

    ''' <summary>
    ''' Only the editor path validates: blank name, invalid file name characters and an existing
    ''' course name each show a message and leave DialogResult unset, so the dialog stays open;
    ''' setting DialogResult closes it.
    ''' </summary>
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        If rdoCreateNew.Checked Then
            If Trim(txtName.Text) = String.Empty Then
                TTMsgBox.ShowForm(My.Resources.Localization.NameIsRequired, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            ElseIf FilenameHasInvalidChars(txtName.Text) Then
                TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.NameInvalid, GetInvalidCharacters(txtName.Text, IO.Path.GetInvalidFileNameChars)), MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Else
                ' Stored before the existence check, so a rejected name remains in the shared
                ' field until the next attempt or the next dialog.
                _ParticipantListName = Trim(txtName.Text)
                If CourseNameExists(_ParticipantListName, Nothing) Then
                    TTMsgBox.ShowForm(My.Resources.Localization.PListNameExists, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                Else
                    DialogResult = Windows.Forms.DialogResult.OK
                End If
            End If
        ElseIf rdoLMS.Checked Then
            DialogResult = Windows.Forms.DialogResult.OK
        ElseIf rdoScheme.Checked Then
            DialogResult = Windows.Forms.DialogResult.OK
        ElseIf rdoPListImport.Checked Then
            DialogResult = Windows.Forms.DialogResult.OK
        ElseIf rdoWeb.Checked Then
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub cboImportScheme_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboImportScheme.SelectedIndexChanged
        ' CType yields Nothing when no item is selected, which clears SelectedScheme.
        _selectedScheme = CType(cboImportScheme.SelectedItem, TTImportScheme)
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

#End Region

    ''' <summary>
    ''' Every button raises CheckedChanged both when checked and unchecked; acting only on the newly
    ''' checked one keeps the work to one pass, enabling the scheme combo and name box only for
    ''' their own options.
    ''' </summary>
    Private Sub Any_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdoCreateNew.CheckedChanged, rdoLMS.CheckedChanged, rdoScheme.CheckedChanged, rdoPListImport.CheckedChanged, rdoWeb.CheckedChanged
        If DirectCast(sender, RadioButton).Checked Then
            CheckOption(DirectCast(sender, RadioButton))
            cboImportScheme.Enabled = rdoScheme.Checked
            txtName.Enabled = rdoCreateNew.Checked
        End If
    End Sub

#End Region

#Region "Public Functions"

    ''' <summary>
    ''' Returns Nothing when the file dialog is cancelled or the file cannot be loaded.
    ''' </summary>
    Public Shared Function ImportParticipantListNormal() As TTCourse
        Dim openFile As New OpenFileDialog
        Dim retVal As TTCourse = Nothing
        openFile.Filter = My.Resources.Localization.ParticipantListFile & "|" & "*.tplx" & ";" & "*.tpl"
        If openFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim importedList As New TTParticipantList
            Dim pListText As String = ""
            Dim xDoc As XmlDocument
            Dim sr As StreamReader = Nothing
            Dim isCorruptedFile As Boolean = False
            Try
                sr = New StreamReader(openFile.FileName)
                ' Read for the .tpl branch; a read failure shows a message but continues with
                ' empty text, which then fails LoadXml and ends in the catch below.
                pListText &= sr.ReadToEnd()
            Catch ex As Exception
                TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.FailedReadX, openFile.FileName), MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Finally
                If Not IsNothing(sr) Then
                    sr.Close()
                End If
            End Try
            Try
                ' The .tptx branch is reached only if a name outside the filter is entered, since
                ' the filter lists just .tplx and .tpl.
                If openFile.FileName.EndsWith(".tplx", StringComparison.CurrentCultureIgnoreCase) Then
                    importedList = TurningFileIO.LoadParticipantListFile(openFile.FileName, isCorruptedFile)
                ElseIf openFile.FileName.EndsWith(".tpl", StringComparison.CurrentCultureIgnoreCase) Then
                    Dim importTPZ As New TTImportTPZ
                    xDoc = New XmlDocument
                    ' With no resolver the XML parser does not fetch external resources the
                    ' document refers to.
                    xDoc.XmlResolver = Nothing
                    xDoc.LoadXml(pListText)
                    importedList = importTPZ.LoadParticipantList(xDoc)
                    If Not importedList Is Nothing Then
                        ' A .tpl list takes its name from the file name without extension.
                        importedList.Name = IO.Path.GetFileNameWithoutExtension(openFile.FileName)
                    End If
                ElseIf openFile.FileName.EndsWith(".tptx", StringComparison.CurrentCultureIgnoreCase) Then
                    importedList = TurningFileIO.LoadParticipantListFile(openFile.FileName, isCorruptedFile)
                End If
            Catch ex As Exception
                ' Any load or parse exception is treated as no list.
                importedList = Nothing
            End Try
            If Not importedList Is Nothing Then
                ' The duplicates dialog is shown only when at least one registration was removed.
                Dim removedDuplicates As SortedList(Of String, List(Of TTParticipant)) = importedList.RemoveDuplicateDeviceRegistrations()
                If removedDuplicates.Count > 0 Then
                    frmDuplicatesRemoved._delegateDisplay.Invoke(removedDuplicates)
                End If

                retVal = CreateCourse(importedList, False) 'This will save this course
            ElseIf Not isCorruptedFile Then
                DisplayCorruptedFileMessage(openFile.FileName)
            End If
        End If
        Return retVal
    End Function

#End Region
End Class
