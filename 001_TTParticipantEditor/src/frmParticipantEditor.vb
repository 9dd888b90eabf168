' Hosts a participant-list editor control in a form that runs either as a dialog or docked inside
' a host. One of the three Show or Create methods must be called first, because each stores the
' handler that the editor's save and close events later call with the edited list and the editor's
' IsNewCourse flag. How the form closes depends on Dock: when not filled, it closes through
' DialogResult and FormClosing; when filled, it raises CloseMe for the host.
Imports Turning.TTSessionLibrary

Public Class frmParticipantEditor
    Implements TTUI.iTTPhoenixChild

    ''' <summary>
    ''' Set by ShowParticipantList and cleared by CreateParticipantList; the template method leaves
    ''' it unchanged, and the save and close events read the list from the editor instead.
    ''' </summary>
    Private _pList As TTParticipantList
    Private _bindingManager As CurrencyManager
    Private _handler As HandleParticipantList
    ''' <summary>
    ''' The save and close events both pass the editor's IsNewCourse value as the first argument.
    ''' </summary>
    Public Delegate Sub HandleParticipantList(ByVal Cancel As Boolean, ByVal oPList As TTParticipantList)

    Private Sub frmParticipantEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Public Function ShowParticipantList(ByVal oParticipantList As TTParticipantList, ByVal oCourse As Lorvonia.Repository.TTCourse, ByVal Handler As HandleParticipantList) As Boolean
        _pList = oParticipantList
        _handler = Handler
        Return Me.oTTParticipantEditor.DisplayPList(_pList, oCourse)
    End Function

    Public Function ShowParticiapntListTemplate(sFilename As String, sPListName As String, ByVal Handler As HandleParticipantList) As Boolean

        _handler = Handler
        Return Me.oTTParticipantEditor.OpenAndDisplayTemplate(sFilename, sPListName)
    End Function

    Public Function CreateParticipantList(ByVal Handler As HandleParticipantList) As Boolean
        _pList = Nothing
        _handler = Handler
        Return Me.oTTParticipantEditor.CreateParticipantList()
    End Function

    Public Event CloseMe() Implements TTUI.iTTPhoenixChild.CloseMe

    ''' <summary>
    ''' Closes the find view first. A clean editor allows closing; a dirty one allows it only if the
    ''' editor's own Close returns True.
    ''' </summary>
    Public Function RequestClose() As Boolean Implements TTUI.iTTPhoenixChild.RequestClose
        Me.oTTParticipantEditor.CloseFind()
        If Me.oTTParticipantEditor.IsDirty Then
            If Me.oTTParticipantEditor.Close Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If
    End Function

    Public Event ShowAltForm(frmToShow As Form) Implements TTUI.iTTPhoenixChild.ShowAltForm
    Public Event ShowSubForm(frmToShow As Form) Implements TTUI.iTTPhoenixChild.ShowSubForm

    Public Sub StateChange(StateChange As TTUI.iTTPhoenixChild.eTTStateType) Implements TTUI.iTTPhoenixChild.StateChange

    End Sub

    Public Event StatusChange(state As TTUI.iTTPhoenixChild.eTTStateType, text As String) Implements TTUI.iTTPhoenixChild.StatusChange

    ''' <summary>
    ''' When there are changes, the list is fetched with True and passed to the handler while a
    ''' progress form is shown, and the progress is stopped afterwards.
    ''' </summary>
    Private Sub oTTParticipantEditor_CloseMe() Handles oTTParticipantEditor.CloseMe
        If Me.oTTParticipantEditor.IsDirty Then
            'show progress while the sessions are updated
            Dim oProgress As TTUI.frmProgress
            Dim iProgressId As Integer
            oProgress = TTUI.frmProgress.GetForm
            iProgressId = oProgress.StartProgress(My.Resources.Localization.UpdatingSessions, True, False, False)

            Dim oPList As TTParticipantList
            oPList = oTTParticipantEditor.GetParticipantList(True)
            _handler.Invoke(oTTParticipantEditor.IsNewCourse, oPList)
            oProgress.StopProgress(iProgressId)

        End If
        ' Setting DialogResult to OK closes a dialog, and FormClosing then sends it to
        ' RequestClose; a filled, embedded form relies on the host reacting to CloseMe.
        If Me.Dock <> DockStyle.Fill Then
            Me.DialogResult = DialogResult.OK
        Else
            RaiseEvent CloseMe()
        End If
    End Sub

    ''' <summary>
    ''' Fetches the list before checking for changes, so GetParticipantList(False) runs even when
    ''' nothing is saved; the form stays open.
    ''' </summary>
    Private Sub oTTParticipantEditor_SaveMe() Handles oTTParticipantEditor.SaveMe

        Dim oPList As TTParticipantList
        oPList = oTTParticipantEditor.GetParticipantList(False)

        If Me.oTTParticipantEditor.IsDirty Then
            _handler.Invoke(oTTParticipantEditor.IsNewCourse, oPList)
        End If

    End Sub

    Public Sub UpdateUI()
        Me.oTTParticipantEditor.ShowUIDisplay()
    End Sub


    Public Sub ShowingAgain() Implements TTUI.iTTPhoenixChild.ShowingAgain

    End Sub

    ''' <summary>
    ''' Only acts on the non-filled, dialog form. On Cancel, unsaved changes prompt to discard, and
    ''' No keeps the form open; any other result defers to RequestClose.
    ''' </summary>
    Private Sub frmParticipantEditor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Me.Dock <> DockStyle.Fill Then
            If Me.DialogResult = DialogResult.Cancel Then
                If Me.oTTParticipantEditor.IsDirty Then
                    If TTUI.TTMsgBox.ShowForm(My.Resources.Localization.DiscardChangesPrompt, MsgBoxStyle.YesNo, My.Resources.Localization.UnsavedChanges, Nothing, "OK") = DialogResult.No Then
                        e.Cancel = True
                    End If
                End If
            Else
                If Me.RequestClose = False Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Public Sub DisplayHelp() Implements TTUI.iTTPhoenixChild.DisplayHelp
        TTUserControls.frmHelp.DisplayHelp(TTUserControls.frmHelp.eHelpType.ParticipantListEditor)
    End Sub

    ''' <summary>
    ''' False, so HelpLink and HelpLinkText return empty strings.
    ''' </summary>
    Public ReadOnly Property HasHelpLink() As Boolean Implements TTUI.iTTPhoenixChild.HasHelpLink
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property HelpLink() As String Implements TTUI.iTTPhoenixChild.HelpLink
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property HelpLinkText() As String Implements TTUI.iTTPhoenixChild.HelpLinkText
        Get
            Return String.Empty
        End Get
    End Property
End Class
