' Shows a modal form for entering a new participant's first name, last name and user ID, with a
' read-only device ID label. The constructor enables each text box from the participant list's
' column headers, and the property setters fill only enabled boxes.
Imports Turning.TTSessionLibrary

Namespace TurningPoint
Public Class frmCreateParticipant
    Public Sub New(oPList As TTParticipantList)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        txtFirstName.Enabled = oPList.HeaderExists("firstname")
        txtLastName.Enabled = oPList.HeaderExists("lastname")
        txtUserID.Enabled = oPList.HeaderExists("userid")
    End Sub

    Public Property FirstName As String
        Get
            Return txtFirstName.Text
        End Get
        Set(value As String)
            ' A write to a disabled box is dropped, so the getter returns the box's existing text.
            If txtFirstName.Enabled Then
                txtFirstName.Text = value
            End If
        End Set
    End Property

    Public Property LastName As String
        Get
            Return txtLastName.Text
        End Get
        Set(value As String)
            If txtLastName.Enabled Then
                txtLastName.Text = value
            End If
        End Set
    End Property


    Public Property UserId As String
        Get
            Return txtUserID.Text
        End Get
        Set(value As String)
            If txtUserID.Enabled Then
                txtUserID.Text = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Email has no control behind it and only holds what the caller assigns.
    ''' </summary>
    Public Property Email As String = ""
    Public Property DeviceID As String
        Get
            Return lblDeviceID.Text
        End Get
        Set(value As String)
            ' The label is written whatever its enabled state, and the user cannot edit it.
            lblDeviceID.Text = value
        End Set
    End Property

    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click
        ' Setting DialogResult before Close lets a ShowDialog caller tell Create from Cancel
        ' before reading the properties.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
