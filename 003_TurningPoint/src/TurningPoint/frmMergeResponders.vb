' Shows a dialog that lets the user choose which participants to merge within each group. Populate
' draws each group's first participant as a label, with the rest as checkboxes below it, and keeps
' two lists that pair by index. MergeList reads the checked boxes back into groups, each headed by
' the participant that is kept. The Merge button stays enabled only while some box is checked, and
' both buttons set DialogResult before closing.
Imports System.Windows.Forms
Imports Turning.TTSessionLibrary

Namespace TurningPoint
Public Class frmMergeResponders

    ''' <summary>
    ''' Holds the kept participant of each group at the same index as that group's checkbox list in
    ''' _mergeParticipants, and Populate fills both lists together.
    ''' </summary>
    Private _mainParticipants As New List(Of TTParticipant)
    Private _mergeParticipants As New List(Of List(Of CheckBox))
    ''' <summary>
    ''' Marks the bottom of the last control added to pnlMain, and the next control is placed just
    ''' below it.
    ''' </summary>
    Private _runningTop As Integer = 0

    Public Sub New(Data As List(Of List(Of TTParticipant)))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Populate(Data)

    End Sub


    ''' <summary>
    ''' Clears and rebuilds everything, so it can be called again; index 0 of each group is read, so
    ''' every group needs at least one participant.
    ''' </summary>
    Public Sub Populate(Data As List(Of List(Of TTParticipant)))
        _runningTop = 0
        Me.pnlMain.Controls.Clear()
        _mainParticipants.Clear()
        _mergeParticipants.Clear()

        SuspendLayout()
        For Each participantList In Data
            AddLabel(Common.DisplayString(My.Resources.Localization.MergeParticipantInfo, participantList(0).DisplayName, participantList(0).AssignedDeviceID, participantList(0).ResponseCount))
            Dim checkList As New List(Of CheckBox)
            _mainParticipants.Add(participantList(0))
            _mergeParticipants.Add(checkList)
            ' Turns the entries after the first into checkboxes tagged with their participant,
            ' which lets MergeList recover them.
            For i = 1 To participantList.Count - 1
                Dim chk As CheckBox = AddCheckbox(Common.DisplayString(My.Resources.Localization.MergeDeviceInfo, participantList(i).AssignedDeviceID, participantList(i).ResponseCount))
                chk.Tag = participantList(i)
                checkList.Add(chk)
            Next

        Next
        ResumeLayout()
    End Sub


    Public ReadOnly Property MergeList As List(Of List(Of TTParticipant))
        Get
            ' A group is added only once one of its boxes is checked. For example, [A, B, C] with
            ' only C checked yields [A, C], and with none checked it yields nothing.
            Dim Result As New List(Of List(Of TTParticipant))
            For i = 0 To _mainParticipants.Count - 1
                Dim keepParticipant As TTParticipant = _mainParticipants(i)
                Dim mergeIntoList As List(Of TTParticipant) = Nothing
                For Each chk In _mergeParticipants(i)
                    If chk.Checked Then
                        If mergeIntoList Is Nothing Then
                            mergeIntoList = New List(Of TTParticipant)
                            mergeIntoList.Add(keepParticipant)
                            Result.Add(mergeIntoList)
                        End If
                        mergeIntoList.Add(chk.Tag)
                    End If
                Next
            Next
            Return Result
        End Get
    End Property

    ''' <summary>
    ''' Stops at the first checked box found in any group.
    ''' </summary>
    Private Sub chkMergeCheckedChanged(sender As Object, e As System.EventArgs)
        For Each checkList In _mergeParticipants
            For Each chk In checkList
                If chk.Checked Then
                    btnMerge.Enabled = True
                    Exit Sub
                End If
            Next
        Next
        btnMerge.Enabled = False
    End Sub


    Private Function AddLabel(caption As String) As Label
        Dim lbl As New Label
        lbl.Left = 10
        lbl.AutoSize = True
        lbl.Top = _runningTop + 5
        lbl.Text = caption
        pnlMain.Controls.Add(lbl)
        _runningTop = lbl.Bottom

        Return lbl
    End Function

    Private Function AddCheckbox(caption As String) As CheckBox
        Dim lbl As New CheckBox
        lbl.Left = 40
        lbl.AutoSize = True
        lbl.Top = _runningTop + 2
        lbl.Text = caption
        ' Boxes start checked, so by default every extra entry is merged.
        lbl.Checked = True
        pnlMain.Controls.Add(lbl)
        _runningTop = lbl.Bottom

        AddHandler lbl.CheckedChanged, AddressOf chkMergeCheckedChanged

        Return lbl
    End Function

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnMerge_Click(sender As Object, e As EventArgs) Handles btnMerge.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace
