' Implements the public operations and helper types of a participant list editor control built
' around a data grid: creating, displaying, validating, saving and closing a list. Validation
' state lives in each grid cell's Tag as a DevIDCellState. HasDuplicateIDsColumn,
' HasInvalidVoteWeight and HasInvalidInitialPoints write those flags, and
' AbleToSaveParticipantList reads them to decide whether SaveParticipantList or Close may go
' ahead. This file only reads the device ID flags, so HasDuplicateIDsColumn must already have run
' over the current grid contents for a save check to see duplicates or too many IDs. The fields
' _bDirty, _ParticipantListName, _ParticipantListPath and _Course are shared with the rest of the
' class, and the load, create and save paths update them.
Imports System.IO
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary
Imports TTUI

Partial Public Class TTParticipantEditor
    Inherits UserControl

    ''' <summary>
    ''' Per-cell validation flags stored in a grid cell's Tag. The constructor takes them in the
    ''' order duplicate, too many IDs, voting weight, initial points, blank. The checks below
    ''' usually replace the whole object, which clears any flags they don't set.
    ''' </summary>
    Private Class DevIDCellState
        Private _DuplicateDeviceID As Boolean
        Private _TooManyIDs As Boolean
        Private _InvalidVotingWeight As Boolean
        Private _InvalidInitialPoints As Boolean
        Private _BlankDeviceID As Boolean

        Public Sub New(bDuplicateDeviceID As Boolean,
                       bTooManyIDs As Boolean,
                       bInvalidVotingWeight As Boolean,
                       bInvalidInitialPoints As Boolean,
                       bBlankDeviceID As Boolean)
            _DuplicateDeviceID = bDuplicateDeviceID
            _TooManyIDs = bTooManyIDs
            _InvalidVotingWeight = bInvalidVotingWeight
            _InvalidInitialPoints = bInvalidInitialPoints
            _BlankDeviceID = bBlankDeviceID
        End Sub

        Public Property BlankDeviceID As Boolean
            Get
                Return _BlankDeviceID
            End Get
            Set(value As Boolean)
                _BlankDeviceID = value
            End Set
        End Property

        Public Property DuplicateDeviceID As Boolean
            Get
                Return _DuplicateDeviceID
            End Get
            Set(value As Boolean)
                _DuplicateDeviceID = value
            End Set
        End Property

        Public Property TooManyIDs As Boolean
            Get
                Return _TooManyIDs
            End Get
            Set(value As Boolean)
                _TooManyIDs = value
            End Set
        End Property

        Public Property InvalidVotingWeight As Boolean
            Get
                Return _InvalidVotingWeight
            End Get
            Set(value As Boolean)
                _InvalidVotingWeight = value
            End Set
        End Property

        Public Property InvalidInitialPoints As Boolean
            Get
                Return _InvalidInitialPoints
            End Get
            Set(value As Boolean)
                _InvalidInitialPoints = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Describes one grid column: its header text, whether it is a team column, its list of allowed
    ''' choices, and its read-only, hidden and group settings. A new instance starts with an empty
    ''' header, an empty choice list and every flag False.
    ''' </summary>
    Public Class ColumnInfo
        Private _HeaderName As String
        Private _IsTeam As Boolean
        Private _Choices As List(Of String)

        Private _isReadOnly As Boolean
        Private _isHidden As Boolean
        Private _isGroup As Boolean

        Public Property isGroup As Boolean
            Get
                Return _isGroup
            End Get
            Set(value As Boolean)
                _isGroup = value
            End Set
        End Property

        Public Property isReadOnly As Boolean
            Get
                Return _isReadOnly
            End Get
            Set(value As Boolean)
                _isReadOnly = value
            End Set
        End Property

        Public Property isHidden As Boolean
            Get
                Return _isHidden
            End Get
            Set(value As Boolean)
                _isHidden = value
            End Set
        End Property


        Public Property HeaderName() As String
            Get
                Return _HeaderName
            End Get
            Set(value As String)
                _HeaderName = value
            End Set
        End Property

        Public Property IsTeam() As Boolean
            Get
                Return _IsTeam
            End Get
            Set(value As Boolean)
                _IsTeam = value
            End Set
        End Property

        Public Property Choices() As List(Of String)
            Get
                Return _Choices
            End Get
            Set(value As List(Of String))
                _Choices = value
            End Set
        End Property

        Public Sub New()
            _Choices = New List(Of String)
            _HeaderName = String.Empty
            _isGroup = False
            _IsTeam = False
            _isReadOnly = False
            _isHidden = False
            _Choices.Clear()
        End Sub
    End Class

    ''' <summary>
    ''' Results of AbleToSaveParticipantList. Only Success allows a save. Each other value names the
    ''' first problem the check found.
    ''' </summary>
    Public Enum SaveParticipantListResult
        Success = 0
        TooManyIds = 1
        DuplicateDeviceId = 2
        InvalidVotingWeight = 3
        InvalidInitialPoints = 4
        NoDeviceIdColumn = 5
    End Enum

    ''' <summary>
    ''' Signature for the parameterless events the editor raises. SaveMe is raised from Close so
    ''' that the host can perform the actual save.
    ''' </summary>
    Public Delegate Sub CloseMeEventHandler()

    Public Delegate Sub SaveMeEventHandler()

    ''' <summary>
    ''' File extensions that IsValidDrag accepts for a dropped file.
    ''' </summary>
    Private Const EXTENSION_CSV As String = ".csv"
    Private Const EXTENSION_TEXTFILE As String = ".txt"

    ''' <summary>
    ''' Checks to see if the participant list is able to be saved based on the current data in the table.
    ''' </summary>
    Public Function AbleToSaveParticipantList() As SaveParticipantListResult
        Dim Counter As Integer

        ' Each index stays -1 when no column with that name exists. Any check whose column is
        ' missing is skipped, except the deviceid check, whose absence fails the list.
        Dim iIDColumnIndex As Integer = -1
        Dim iWeightColumnIndex As Integer = -1
        Dim iPointsColumnIndex As Integer = -1

        Dim CellState As DevIDCellState

        ' The function name acts as the result variable. Each later check runs only while it still
        ' holds Success, so the first failure found is the one returned.
        AbleToSaveParticipantList = SaveParticipantListResult.Success

        ' If the user is still editing a cell, make sure it is committed to the table.
        If TtDataGridView1.IsCurrentCellInEditMode Then
            ' Commits a value the user is still typing so that it is part of the checks below.
            TtDataGridView1.EndEdit()
        End If

        ' Get the column indexes with the relevant information in them
        For Counter = 0 To TtDataGridView1.ColumnCount - 1
            If TtDataGridView1.Columns(Counter).Name = "deviceid" Then
                iIDColumnIndex = Counter
            ElseIf TtDataGridView1.Columns(Counter).Name = "votingweight" Then
                iWeightColumnIndex = Counter
            ElseIf TtDataGridView1.Columns(Counter).Name = "initialpoints" Then
                iPointsColumnIndex = Counter
            End If
        Next Counter

        ' Check for duplicate IDs. This checks for duplicates, and we basically enforce that there are no duplicates by not
        ' letting them save (conditions where duplicate isn't restricted are in the HasDuplicateIDsColumn method, which
        ' needs to be updated before these conditions will be recognized.
        If iIDColumnIndex <> -1 Then
            ' Check for too many IDs.
            For Counter = 0 To TtDataGridView1.RowCount - 1
                ' Reads the flags that HasDuplicateIDsColumn left on each device ID cell. A cell
                ' with no Tag counts as valid. Within a row, too many IDs is reported ahead of a
                ' duplicate, and the first flagged row ends the scan. Blank ID flags are not
                ' checked here.
                CellState = CType(TtDataGridView1.Item(iIDColumnIndex, Counter).Tag, DevIDCellState)
                If CellState IsNot Nothing Then
                    If CellState.TooManyIDs Then
                        AbleToSaveParticipantList = SaveParticipantListResult.TooManyIds
                        Exit For
                    End If
                    If CellState.DuplicateDeviceID Then
                        AbleToSaveParticipantList = SaveParticipantListResult.DuplicateDeviceId
                        Exit For
                    End If
                End If
            Next Counter
            If AbleToSaveParticipantList = SaveParticipantListResult.Success Then
                If iWeightColumnIndex <> -1 Then
                    For Counter = 0 To TtDataGridView1.RowCount - 1
                        ' HasInvalidVoteWeight also rewrites each checked cell's Tag, so this loop
                        ' refreshes the weight flags up to the first invalid row.
                        If HasInvalidVoteWeight(iWeightColumnIndex, Counter) Then
                            AbleToSaveParticipantList = SaveParticipantListResult.InvalidVotingWeight
                            Exit For
                        End If
                    Next Counter
                End If
            End If

            If AbleToSaveParticipantList = SaveParticipantListResult.Success Then
                If iPointsColumnIndex <> -1 Then
                    For Counter = 0 To TtDataGridView1.RowCount - 1
                        ' This check runs only if the ID and weight checks passed. Like the weight
                        ' loop, it rewrites the Tags of the cells it visits.
                        If HasInvalidInitialPoints(iPointsColumnIndex, Counter) Then
                            AbleToSaveParticipantList = SaveParticipantListResult.InvalidInitialPoints
                            Exit For
                        End If
                    Next Counter
                End If
            End If

        Else
            ' No user id column - automatically invalid list.
            AbleToSaveParticipantList = SaveParticipantListResult.NoDeviceIdColumn
        End If
    End Function
    ''' <summary>
    ''' Saves the participant list to a file based on the current contents of the grid
    ''' </summary>
    ''' <param name="sPath">Save path. If string is empty, the a dialog box will appear chossing the save path.</param>
    ''' <param name="saveAsTemplate">Saves the PList as a template (.tptx)</param>
    Public Function SaveParticipantList(Optional sPath As String = "", Optional saveAsTemplate As Boolean = False) As TTParticipantList

        ' pl stays Nothing when validation fails, so callers get Nothing back when nothing could
        ' be built or saved.
        Dim pl As TTParticipantList = Nothing
        Dim pf As New frmCreatePassword
        Dim PListPassword As String

        Select Case AbleToSaveParticipantList()
            Case SaveParticipantListResult.Success
                ' The list object is built from the grid before any dialog is shown. It is
                ' returned even when the user cancels the password or file dialog.
                pl = FillPListFromGrid()
                Dim sfd As SaveFileDialog
                If pl IsNot Nothing Then
                    ' With a path supplied, the list is written straight to that path after the
                    ' password prompt. In this branch the stored name, creation date and path are
                    ' not updated.
                    If sPath <> String.Empty Then
                        ' Cancelling the password prompt aborts the save, leaves the editor dirty
                        ' and returns the built list without writing a file.
                        If pf.ShowDialog(Me) = DialogResult.Cancel Then
                            _bDirty = True
                            pf.Dispose()
                            Return pl
                        Else
                            PListPassword = pf.Password
                            TurningFileIO.SaveParticipantListFileWithPassword(pl, sPath, PListPassword, saveAsTemplate)
                            _bDirty = False
                        End If
                    Else
                        If pf.ShowDialog(Me) = DialogResult.Cancel Then
                            _bDirty = True
                            pf.Dispose()
                            Return pl
                        Else
                            PListPassword = pf.Password
                            sfd = New SaveFileDialog
                            ' The filter limits the dialog to .tptx for templates and to .tplx for
                            ' ordinary lists.
                            If saveAsTemplate Then
                                sfd.Filter = My.Resources.Localization.PListTemplate & " (*.tptx)|*.tptx"
                            Else
                                sfd.Filter = My.Resources.Localization.ParticipantList & " (*.tplx)|*.tplx"
                            End If

                            sfd.FileName = _ParticipantListName

                            'If user cancels out of save as dialog, no need to close the participant editor
                            Dim dlgSaveResult As System.Windows.Forms.DialogResult = sfd.ShowDialog()
                            If dlgSaveResult <> Windows.Forms.DialogResult.Cancel Then
                                TurningFileIO.SaveParticipantListFileWithPassword(pl, sfd.FileName, PListPassword, saveAsTemplate)
                                ' Only a non-template save through the dialog adopts the new name,
                                ' creation date and file path and clears the dirty flag. A
                                ' template save leaves the editor tied to its current list.
                                If saveAsTemplate = False Then
                                    _ParticipantListName = pl.Name
                                    _ParticipantListCreationDate = pl.CreationDate
                                    _ParticipantListPath = sfd.FileName
                                    _bDirty = False
                                End If
                            End If
                            sfd.Dispose()
                        End If
                    End If
                End If
            Case Else
                ' For any failed validation result this path shows one generic message, unlike
                ' Close, which reports duplicates separately.
                TTMsgBox.ShowForm(My.Resources.Localization.UnabledToSavePList, MsgBoxStyle.OkOnly, "", Nothing, "OK")
        End Select

        ' Early returns dispose pf themselves, so pf is disposed exactly once on every path.
        pf.Dispose()
        Return pl

    End Function
    ''' <summary>
    ''' Creates a participant list (resets grid)
    ''' </summary>
    Public Function CreateParticipantList() As Boolean
        ' Detaches any course and resets the grid to the default columns. The name comes from
        ' frmCreateParticipantList, which must already have been filled in.
        _Course = Nothing
        ToggleLockedControls(False)
        RestoreGrid()
        AddDefaultColumns()
        ' DateTime.MinValue marks a list that has not been saved yet.
        _ParticipantListCreationDate = DateTime.MinValue
        _ParticipantListName = frmCreateParticipantList.ParticipantListName
        lblPListName.Text = frmCreateParticipantList.ParticipantListName
        lblPListName2.Text = frmCreateParticipantList.ParticipantListName
        ' A new list starts dirty, unlocked and flagged as a new course, so closing it prompts for
        ' a save.
        _bDirty = True
        _bIsNewCourse = True
        _bIsLocked = False
        Return True
    End Function
    ''' <summary>
    ''' Converts the current contents of the grid into a Participant List object.
    ''' </summary>
    Public Function GetParticipantList(Optional bMarkClean As Boolean = False) As TTParticipantList
        ' Get participant list from grid
        GetParticipantList = FillPListFromGrid()
        ' Callers pass True once they have persisted the returned list themselves, so the editor
        ' no longer counts as having unsaved changes.
        If bMarkClean = True Then
            _bDirty = False
        End If
    End Function

    ''' <summary>
    ''' Displays the given PList in the Editor. Try set the Repository.g_oCurrentlyEditingCourse before calling this
    ''' function
    ''' </summary>
    ''' <param name="oPList">ParticipantList</param>
    Public Function DisplayPList(ByRef oPList As TTParticipantList, oCourse As TTCourse) As Boolean
        ' The course is recorded before the grid is rebuilt. The dirty flag is left unchanged
        ' here.
        _Course = oCourse

        ' A Nothing list still clears the grid and both name labels, which leaves an empty editor.
        If oPList Is Nothing Then
            RestoreGrid()
            lblPListName.Text = String.Empty
            lblPListName2.Text = String.Empty
        Else
            RestoreGrid()
            FillGridFromPList(oPList)
            lblPListName.Text = oPList.Name
            lblPListName2.Text = oPList.Name
        End If
        Return True
    End Function
    ''' <summary>
    ''' Sets dataGrid as read only
    ''' </summary>
    Public Function MakeReadOnly() As Boolean
        TtDataGridView1.ReadOnly = True
        TtDataGridView1.AllowUserToOrderColumns = False
        Return True
    End Function
    ''' <summary>
    ''' Will open the specified template and display it in the grid. PListName if used to change the default template name
    ''' (useful when creating a participant list from a template)
    ''' </summary>
    ''' <param name="sFilename">The template file to open</param>
    ''' <param name="sPListName">Will set the PList name to this when displaying it in the editor</param>
    Public Function OpenAndDisplayTemplate(sFilename As String, Optional sPListName As String = "") As Boolean
        Dim oPList As TTParticipantList = Nothing

        ' Load from file
        If sFilename.ToUpper().EndsWith(".TPTX") Then
            Try
                Dim bCancelled As Boolean = False
                oPList = Common.LoadParticipantList(sFilename, bCancelled)
                ' A Nothing result counts as corrupt only when the user did not cancel. A
                ' cancelled load leaves oPList Nothing and makes the method return False.
                If oPList Is Nothing AndAlso Not bCancelled Then Throw New Exception("Corrupt Template")
            Catch se As Exception
                ' Make a blank PList
                oPList = New TTParticipantList()
                oPList.AddHeader(NameOf(TTSortedParticipant.firstname))
                oPList.AddHeader(NameOf(TTSortedParticipant.lastname))
                oPList.AddHeader(NameOf(TTSortedParticipant.userid))
                AddDefaultColumns()
                Lorvonia.Repository.Repository.DisplayCorruptedFileMessage(sFilename)
            End Try
        Else
            TTMsgBox.ShowForm(My.Resources.Localization.InvalidFile, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Return False
        End If

        ' Display
        If oPList IsNot Nothing Then
            RestoreGrid()
            ' An empty sPListName keeps the name already held by the editor. Otherwise the editor
            ' and both labels take the new name.
            If sPListName <> String.Empty Then
                _ParticipantListName = sPListName
                lblPListName.Text = _ParticipantListName
                lblPListName2.Text = _ParticipantListName
            End If
            ' A template opens as a new, unsaved list, so it gets a fresh creation date and is
            ' marked dirty.
            _ParticipantListCreationDate = Now()
            _bDirty = True
            FillGridFromPList(oPList)
            If sPListName <> String.Empty Then
                ' When a name is given, the list is renamed after the grid is filled and detached
                ' from any course, so saving it creates a new course rather than changing the
                ' template's.
                oPList.Name = sPListName
                _bIsNewCourse = True
                _Course = Nothing
                _bDirty = True
            End If
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Checks to see if this given columns (or rows if given) contain duplicate ids Marks any duplicate cells
    ''' </summary>
    ''' <param name="iColumnIndex">Column we want a dup count for</param>
    ''' <param name="bCheckForBlankID">Blanks are considered duplicates</param>
    Public Function HasDuplicateIDsColumn(iColumnIndex As Integer, Optional bCheckForBlankID As Boolean = False) As Boolean
        ' The grid can switch this check off. While it is off, the method reports no duplicates
        ' and leaves every Tag unchanged.
        If TtDataGridView1.SuppressHasDuplicateIDsColumnCheck Then
            Return False
        Else
            ' Dict contains id and row index
            Dim Dict As New SortedList(Of String, Integer)
            Dim Parts() As String = Nothing
            Dim sPart As String = Nothing
            Dim r As Integer = Nothing
            Dim t As Integer = Nothing
            Dim AnyDupes As Boolean = False


            If iColumnIndex <> -1 Then
                For r = 0 To TtDataGridView1.Rows.Count - 1
                    Dim blnDup As Boolean = False
                    Dim tooManyIDs As Boolean = False
                    Dim hasBlank As Boolean = False

                    ' A cell holds one ID or several separated by semicolons. An empty cell
                    ' becomes one empty part. A single value is trimmed, but split parts are not.
                    If TtDataGridView1.Rows(r).Cells(iColumnIndex).Value Is Nothing Then
                        ReDim Parts(0)
                        Parts(0) = String.Empty

                    ElseIf TtDataGridView1.Rows(r).Cells(iColumnIndex).Value.ToString().Contains(";") Then
                        Parts = Split(TtDataGridView1.Rows(r).Cells(iColumnIndex).Value.ToString(), ";")
                    Else
                        ReDim Parts(0)
                        Parts(0) = Trim(TtDataGridView1.Rows(r).Cells(iColumnIndex).Value.ToString())
                    End If
                    ' More than ten IDs in one cell is flagged. For example,
                    ' "1;2;3;4;5;6;7;8;9;10;11" splits into 11 parts and sets TooManyIDs.
                    If Parts.Length > 10 Then
                        tooManyIDs = True
                    End If
                    For t = 0 To Parts.Length - 1
                        ' IDs are normalized with PublicMethods.LTrimZeros before lookup, so
                        ' duplicates are matched on the normalized form.
                        sPart = PublicMethods.LTrimZeros(Parts(t))
                        'we check our (trimmed) array to see if the item exist; if so, mark the cell; else add to array
                        If sPart = String.Empty Then
                            'blank ID entry
                            If Not Dict.ContainsKey("BLANK-" & r) Then
                                Dict.Add("BLANK-" & r, r)
                            End If

                            ' Blank IDs are always recorded, but they count toward the result only
                            ' when bCheckForBlankID is set.
                            If bCheckForBlankID Then
                                hasBlank = True
                                AnyDupes = True
                            End If
                        ElseIf Dict.ContainsKey(sPart) Then
                            'this row has at least a duplicate
                            AnyDupes = True
                            blnDup = True
                            If Not Dict.ContainsKey("DUP-" & sPart & "-" & r) Then
                                '#DO NOT CHANGE! id dup should maintain "DUP-idvalue-rowindex#"
                                Dict.Add("DUP-" & sPart & "-" & r, r)
                            End If

                            ' The row that first used the ID is marked as a duplicate too. Its
                            ' existing state object is kept so that its other flags survive. If
                            ' row 2 holds "7" and row 5 also holds "7", both rows end up flagged.
                            Dim oState As DevIDCellState = TtDataGridView1.Rows(Dict(sPart)).Cells(iColumnIndex).Tag
                            If oState IsNot Nothing Then
                                oState.DuplicateDeviceID = True
                                TtDataGridView1.Rows(Dict(sPart)).Cells(iColumnIndex).Tag = oState
                            Else
                                TtDataGridView1.Rows(Dict(sPart)).Cells(iColumnIndex).Tag = New DevIDCellState(True, False, False, False, False)
                            End If

                        Else
                            Dict.Add(sPart, r)
                        End If
                    Next

                    ' The current row's Tag is replaced, in priority order: duplicate and/or too
                    ' many IDs first, then blank, otherwise a clean state. Because earlier rows
                    ' are already final, the retroactive marks above are not overwritten later.
                    If blnDup AndAlso tooManyIDs Then
                        TtDataGridView1.Rows(r).Cells(iColumnIndex).Tag = New DevIDCellState(True, True, False, False, False)
                    ElseIf blnDup Then
                        TtDataGridView1.Rows(r).Cells(iColumnIndex).Tag = New DevIDCellState(True, False, False, False, False)
                    ElseIf tooManyIDs Then
                        TtDataGridView1.Rows(r).Cells(iColumnIndex).Tag = New DevIDCellState(False, True, False, False, False)
                    ElseIf hasBlank Then
                        'blank!
                        TtDataGridView1.Rows(r).Cells(iColumnIndex).Tag = New DevIDCellState(False, False, False, False, True)
                    Else
                        TtDataGridView1.Rows(r).Cells(iColumnIndex).Tag = New DevIDCellState(False, False, False, False, False)
                    End If

                Next
                ' Repaints the column so that cell formatting can show the new flags.
                TtDataGridView1.InvalidateColumn(iColumnIndex)
            End If
            Return AnyDupes
        End If
    End Function

    Public Function HasInvalidVoteWeight(ByVal iColumnIndex As Integer, ByVal iRowIndex As Integer) As Boolean
        Dim bCellContainsInvalidVoteWeight As Boolean = False

        ' An empty cell counts as a valid weight and gets a clean Tag.
        If TtDataGridView1(iColumnIndex, iRowIndex).Value Is Nothing Then
            bCellContainsInvalidVoteWeight = False
        Else

            Dim sVoteWeight As String = Trim(TtDataGridView1(iColumnIndex, iRowIndex).Value)
            ' A valid weight must be a whole number from 1 to 100000000. Any "-" or "." rejects
            ' it, so "2.5" and "-3" fail, and "0" fails the range check.
            If IsNumeric(sVoteWeight) Then
                If sVoteWeight.Contains("-") OrElse sVoteWeight.Contains(".") Then
                    bCellContainsInvalidVoteWeight = True
                Else
                    Dim dVoteWeight As Double = CDbl(sVoteWeight)
                    If dVoteWeight >= 1 AndAlso dVoteWeight <= 100000000 Then
                        bCellContainsInvalidVoteWeight = False
                    Else
                        bCellContainsInvalidVoteWeight = True
                    End If
                End If
            Else
                bCellContainsInvalidVoteWeight = True
            End If
        End If

        If bCellContainsInvalidVoteWeight = True Then
            ' The Tag is replaced either way, so a corrected cell loses its earlier invalid flag.
            TtDataGridView1(iColumnIndex, iRowIndex).Tag = New DevIDCellState(False, False, True, False, False)
        Else
            TtDataGridView1(iColumnIndex, iRowIndex).Tag = New DevIDCellState(False, False, False, False, False)
        End If

        Return bCellContainsInvalidVoteWeight

    End Function

    Public Function HasInvalidInitialPoints(ByVal iColumnIndex As Integer, ByVal iRowIndex As Integer) As Boolean

        Dim bCellContainsInvalidInitialPoints As Boolean = False
        If TtDataGridView1(iColumnIndex, iRowIndex).Value Is Nothing Then
            bCellContainsInvalidInitialPoints = False
        Else
            Dim sInitialPoints As String = Trim(TtDataGridView1(iColumnIndex, iRowIndex).Value)
            ' Initial points may be negative or fractional, within -100000000 to 100000000
            ' inclusive. For example, "-5.5" passes, and "abc" or a blank string fails the numeric
            ' test.
            If IsNumeric(sInitialPoints) Then
                Dim dInitialPoints As Double = CDbl(sInitialPoints)
                If dInitialPoints >= -100000000 AndAlso dInitialPoints <= 100000000 Then
                    bCellContainsInvalidInitialPoints = False
                Else
                    bCellContainsInvalidInitialPoints = True
                End If
            Else
                bCellContainsInvalidInitialPoints = True
            End If
        End If

        If bCellContainsInvalidInitialPoints = True Then
            ' As with the weight check, the Tag is replaced either way, so a corrected cell loses
            ' its earlier invalid flag.
            TtDataGridView1(iColumnIndex, iRowIndex).Tag = New DevIDCellState(False, False, False, True, False)
        Else
            TtDataGridView1(iColumnIndex, iRowIndex).Tag = New DevIDCellState(False, False, False, False, False)
        End If

        Return bCellContainsInvalidInitialPoints

    End Function

    ''' <summary>
    ''' Checks if a datagirdview drag and drop event is valid for this according to our restrictions.
    ''' </summary>
    Public Function IsValidDrag(args As DragEventArgs) As Boolean
        ' A drop is accepted only when it carries exactly one file whose extension is .csv or
        ' .txt.
        If Not args.Data.GetDataPresent(DataFormats.FileDrop) Then
            Return False
        Else

            Dim filenames() As String = CType(args.Data.GetData(DataFormats.FileDrop), String())

            If filenames.Length > 1 Then
                Return False
            Else
                Dim fileInfo As FileInfo = My.Computer.FileSystem.GetFileInfo(filenames(0))
                If fileInfo.Extension <> EXTENSION_CSV AndAlso fileInfo.Extension <> EXTENSION_TEXTFILE Then
                    Return False
                Else
                    Return True
                End If
            End If

        End If
    End Function
    ''' <summary>
    ''' Prompts to save if there are unsaved changes. Returns true if the editor may close.
    ''' </summary>
    Public Function Close() As Boolean
        ' The prompt is shown on every call, whether or not there are unsaved changes. Answering
        ' No returns True, so the editor closes without saving.
        If TTMsgBox.ShowForm(My.Resources.Localization.SaveChangesClosePrompt, MsgBoxStyle.YesNo, My.Resources.Localization.UnsavedChanges, Nothing, "OK") = DialogResult.Yes Then
            Select Case AbleToSaveParticipantList()
                Case SaveParticipantListResult.Success
                    ' The editor does not save here. It raises SaveMe and leaves the save to the
                    ' handler.
                    RaiseEvent SaveMe()
                    Return True
                ' Duplicate IDs get their own message. Every other failure shares one message, and
                ' the editor stays open.
                Case SaveParticipantListResult.DuplicateDeviceId
                    TTMsgBox.ShowForm(My.Resources.Localization.DuplicateDeviceIDs, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                    Return False
                Case Else
                    TTMsgBox.ShowForm(My.Resources.Localization.InvalidFieldsInPList, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                    Return False
            End Select
        End If
        Return True
    End Function
    ''' <summary>
    ''' Closes the find window if open
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CloseFind()
        ' The find window may never have been created or may already be closed, so both cases are
        ' skipped.
        If Not (IsNothing(ofrmFind)) AndAlso Not (ofrmFind.IsDisposed) Then
            ofrmFind.Close()
        End If
    End Sub

    Private Sub TTParticipantEditor_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Registers this editor in a shared field so that code elsewhere can reach it, then
        ' applies the UI style.
        Common.g_oParticipantEditor = Me
        ShowUIDisplay()
    End Sub

    Public Sub ShowUIDisplay()
        ' Exactly one panel of each header pair and footer pair is visible, chosen by which UI
        ' style is active.
        pnlHeader.Visible = Not TTUI.TTStyle.IsNewUI
        pnlHeader2.Visible = TTUI.TTStyle.IsNewUI
        pnlFooter.Visible = Not TTUI.TTStyle.IsNewUI
        pnlFooter2.Visible = TTUI.TTStyle.IsNewUI
        ' The activelicense column is hidden under the new UI style and shown otherwise, if it
        ' exists.
        If TtDataGridView1.Columns.Contains(NameOf(TTParticipant.activelicense)) Then
            TtDataGridView1.Columns(NameOf(TTParticipant.activelicense)).Visible = Not TTUI.TTStyle.IsNewUI
        End If
    End Sub

    Private Sub Panel1_Move(sender As Object, e As EventArgs) Handles Panel1.Move
        ' Keeps the second name label ending five scaled pixels left of Panel1. With Panel1.Left =
        ' 400, label Left = 100 and a scale of 2, the width is 400 - 100 - 10 = 290.
        lblPListName2.Width = Panel1.Left - lblPListName2.Left - 5 * Me.AutoScaleFactor.Width
    End Sub
End Class
