' Holds the list metadata and display state of the participant editor, and handles a TextBox cell
' editor for the grid. DisplayControls shows or hides the header and footer panels and changes how
' the grid docks. IsDirty and IsReadOnlySelected read the grid's current state. The editor's
' KeyPress and LostFocus handlers limit the voting weight and initial points columns to numbers,
' then release the editor when focus leaves.
Imports System.Windows
Imports System.Windows.Forms
Imports System.Threading
Imports System.ComponentModel
Imports TTParticipantEditor.My.Resources
Imports System.Type


Imports TurningControls.StandardButton.ImageState
Partial Public Class TTParticipantEditor
	Inherits System.Windows.Forms.UserControl

	'Used to clean the rows display
	Private WithEvents oCellEditor As TextBox

	Private oCleanRowList As New List(Of DataGridViewRow)

	Private m_SearchList As New ArrayList()
	Private m_ReplaceList As New ArrayList()

	Private _bDisplayControls As Boolean = True
	Private _bIsNewCourse As Boolean = False
	Private _bDirty As Boolean = False
	Private _bIsLocked As Boolean = False

	Private _ParticipantListName As String = String.Empty
	Private _ParticipantListPath As String = String.Empty


	<Category("Appearance"), Description("Display Controls")> _
	Public Property DisplayControls() As Boolean
		Get
			Return _bDisplayControls
		End Get
		Set(ByVal value As Boolean)
			' When the panels are shown, the grid keeps its designer bounds between them. When
			' they are hidden, the grid fills the whole control.
			If value Then
				pnlFooter.Visible = True
				pnlHeader.Visible = True
				Me.TtDataGridView1.Dock = DockStyle.None
			Else
				pnlFooter.Visible = False
				pnlHeader.Visible = False
				Me.TtDataGridView1.Dock = DockStyle.Fill
			End If
			_bDisplayControls = value
		End Set
	End Property


	Public Property DefaultNumParticipants() As Integer
		Get
			Return _DefaultNumParticipants
		End Get
		Set(ByVal value As Integer)
			_DefaultNumParticipants = value

		End Set
	End Property

	Public Property ParticipantListName() As String
		Get
			Return _ParticipantListName
		End Get
		Set(ByVal value As String)
			_ParticipantListName = value
		End Set
	End Property

	Public Property ParticipantListPath() As String
		Get
			Return _ParticipantListPath
		End Get
		Set(ByVal value As String)
			_ParticipantListPath = value
		End Set
	End Property

	Public Property ParticipantListCreationDate() As DateTime
		Get
			Return _ParticipantListCreationDate
		End Get
		Set(ByVal value As DateTime)
			_ParticipantListCreationDate = value
		End Set
	End Property

	Public ReadOnly Property IsNewCourse() As Boolean
		Get
			Return _bIsNewCourse
		End Get
	End Property

	''' <summary>
	''' Returns True at the first selected cell whose column Tag is a ColumnInfo marked read only.
	''' Columns without a Tag count as editable, and an empty selection gives False.
	''' </summary>
	Public ReadOnly Property IsReadOnlySelected() As Boolean
		Get
			For i = 0 To TtDataGridView1.SelectedCells.Count - 1
				Dim oInfo As ColumnInfo = TtDataGridView1.Columns(TtDataGridView1.SelectedCells(i).ColumnIndex).Tag
				If Not oInfo Is Nothing AndAlso oInfo.isReadOnly = True Then
					Return True
				End If
			Next


			Return False
		End Get
	End Property

	Public ReadOnly Property IsDirty() As Boolean
		Get
			If _bDirty Then
				Return True
			ElseIf Not oCellEditor Is Nothing AndAlso oCellEditor.Text <> TtDataGridView1.CurrentCell.Value Then
				Return True
			Else
				Return False
			End If
		End Get
	End Property

	Public Sub New()
		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' The shared g_oParticipantEditor then points at the most recently constructed editor.
		g_oParticipantEditor = Me 'ugly but there were two editors running around.

		'WAI 508 Compliance Why is it we always miss these things!
		TtDataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

		'Tooltip for the lock icon
		tips.SetToolTip(Me.lblWarning, Localization.LockWarningToolTip)
		tips.SetToolTip(Me.pbCaution, Localization.LockWarningToolTip)
		tips.SetToolTip(Me.lblWarning2, Localization.LockWarningToolTip)

		tips.SetToolTip(btnRows, btnRows.ButtonText)
		tips.SetToolTip(btnColumns, btnColumns.ButtonText)
		tips.SetToolTip(btnGroups, btnGroups.ButtonText)
		tips.SetToolTip(btnEdit, btnEdit.ButtonText)
		tips.SetToolTip(btnPrint, btnPrint.ButtonText)
		tips.SetToolTip(btnSave, btnSave.ButtonText)

		' The second button set reuses the first set's button texts, so both toolbars show the
		' same tooltips.
		tips.SetToolTip(btnRows2, btnRows.ButtonText)
		tips.SetToolTip(btnColumns2, btnColumns.ButtonText)
		tips.SetToolTip(btnGroups2, btnGroups.ButtonText)
		tips.SetToolTip(btnEdit2, btnEdit.ButtonText)
		tips.SetToolTip(btnPrint2, btnPrint.ButtonText)
	End Sub

	Private Sub oCellEditor_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles oCellEditor.KeyPress
		' Voting weight is recognised by either its column name or its header text. NumbersOnly
		' returning True rejects the key. Both numeric columns differ only in range and the final
		' flag, and keys in every other column pass without a check.
		If TtDataGridView1.Columns(TtDataGridView1.CurrentCell.ColumnIndex).Name = "votingweight" OrElse TtDataGridView1.CurrentCell.OwningColumn.HeaderText = "Voting Weight" Then
			e.Handled = TTUI.TTNumericBox.NumbersOnly(oCellEditor, e.KeyChar, 1.0, 100000000.0, False)
			If Not e.Handled Then
				' Only keys that were not rejected are passed on to the control's own OnKeyPress.
				MyBase.OnKeyPress(e)
			End If
		ElseIf TtDataGridView1.Columns(TtDataGridView1.CurrentCell.ColumnIndex).Name = "initialpoints" Then
			e.Handled = TTUI.TTNumericBox.NumbersOnly(oCellEditor, e.KeyChar, -1000000.0, 1000000.0, True)
			If Not e.Handled Then
				MyBase.OnKeyPress(e)
			End If
		End If

	End Sub

	Private Sub oCellEditor_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles oCellEditor.LostFocus

		' Numeric columns get their text normalised when the editor loses focus. For example,
		' "007.50" parses, CDbl gives 7.5, and the text becomes "7.5". Text that does not parse is
		' cleared to an empty string.
		If TtDataGridView1.Columns(TtDataGridView1.CurrentCell.ColumnIndex).Name = "initialpoints" OrElse TtDataGridView1.Columns(TtDataGridView1.CurrentCell.ColumnIndex).Name = "votingweight" OrElse TtDataGridView1.CurrentCell.OwningColumn.HeaderText = "Voting Weight" Then

			Try
				Dim clean As Double
				If Double.TryParse(oCellEditor.Text, clean) Then
					oCellEditor.Text = CDbl(oCellEditor.Text)
				Else
					oCellEditor.Text = ""
				End If


			Catch ex As Exception
				oCellEditor.Text = ""
			End Try
		Else
			MyBase.OnLostFocus(e)
		End If

		' Because oCellEditor is declared WithEvents, setting it to Nothing detaches these
		' handlers. IsDirty then stops comparing editor text until a new editor is assigned.
		oCellEditor = Nothing
	End Sub

End Class
