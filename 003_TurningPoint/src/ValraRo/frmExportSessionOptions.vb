' Lets the user pick an export style with radio buttons and passes a chosen session forward.
' Pressing Next hides this dialog and, for the normal option, opens frmExportSession with
' SelectedSession. If that dialog is cancelled, this one is shown again so the user can choose
' again.
Imports Lorvonia.Repository

Namespace ValraRo
Public Class frmExportSessionOptions

    Private m_SelectedSession As TTSessionInfo
    Public Property SelectedSession() As TTSessionInfo
        Get
            Return Me.m_SelectedSession
        End Get
        Set(ByVal value As TTSessionInfo)
            Me.m_SelectedSession = value
        End Set
    End Property

    '****************************************
    'exportType_CheckedChanged
    'Enables the Next button when changing radio buttons.  
    '****************************************
    Private Sub exportType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnNormal.CheckedChanged, rbtnCSV.CheckedChanged, rbtnLMS.CheckedChanged
        ' Checking or unchecking any of the three options enables Next, and nothing here disables
        ' it again.
        Me.btnNext.Enabled = True
    End Sub

    '****************************************
    'btnCancel_Click
    'Cancels the form
    '****************************************
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    '****************************************
    'btnNext_Click
    'Determines the type of session to export based on the radio button
    'selection. 
    '****************************************
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Hiding this dialog instead of closing it keeps it available, so it can be shown again if
        ' the export dialog is cancelled.
        Me.Visible = False
        If Me.rbtnNormal.Checked Then
            Using frmSessionExport As New frmExportSession
            ' When no session was set, the export dialog's SelectedSession is left untouched.
            If Not IsNothing(Me.m_SelectedSession) Then
                frmSessionExport.SelectedSession = Me.m_SelectedSession
            End If
            If frmSessionExport.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Me.Visible = True
            End If
            End Using
        ElseIf Me.rbtnCSV.Checked Then

        ElseIf Me.rbtnLMS.Checked Then

        End If
    End Sub
End Class
End Namespace
