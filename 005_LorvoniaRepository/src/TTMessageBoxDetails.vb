''' <summary>
''' Describes a message box: its title, message, alignment, optional suppress text, size, and an
''' ordered list of buttons, each tied to an MsgBoxResult. The constructor turns a MsgBoxStyle into
''' starting buttons, and SetButton and SetButtonText then change them by result value. Result
''' starts as Cancel and DefaultAction as Ok unless a Yes/No style sets it.
''' </summary>
Public Class TTMessageBoxDetails

    ''' <summary>
    ''' Buttons are added in the order shown; the Yes/No styles default to Yes, and any unlisted
    ''' style falls back to a single Ok. Title is always overwritten here, so omitting it yields
    ''' Nothing, not "LorvoniaPoint".
    ''' </summary>
    Public Sub New(ByVal style As MsgBoxStyle, ByVal prompt As String, Optional title As String = Nothing)
        Select Case style
            Case MsgBoxStyle.OkOnly
                SetButton(MsgBoxResult.Ok)
            Case MsgBoxStyle.OkCancel
                SetButton(MsgBoxResult.Ok)
                SetButton(MsgBoxResult.Cancel)
            Case MsgBoxStyle.YesNo
                SetButton(MsgBoxResult.Yes)
                SetButton(MsgBoxResult.No)
                DefaultAction = MsgBoxResult.Yes
            Case MsgBoxStyle.YesNoCancel
                SetButton(MsgBoxResult.Yes)
                SetButton(MsgBoxResult.No)
                SetButton(MsgBoxResult.Cancel)
                DefaultAction = MsgBoxResult.Yes
            Case Else
                SetButton(MsgBoxResult.Ok)
        End Select
        Me.Title = title
        Me.Message = prompt
    End Sub

    Public Title As String = "LorvoniaPoint"
    Public Message As String = Nothing
    Public MessageAlign As ContentAlignment = ContentAlignment.TopLeft
    Public SuppressMessage As String = Nothing
    Public ActionButtons As List(Of ButtonAction) = New List(Of ButtonAction)
    Public Width As Integer? = Nothing
    Public Height As Integer? = Nothing
    Public DefaultAction As MsgBoxResult = MsgBoxResult.Ok
    ''' <summary>
    ''' Stays Cancel until something else assigns it.
    ''' </summary>
    Public Result As MsgBoxResult = MsgBoxResult.Cancel
    Public SuppressState As Boolean = False
    ''' <summary>
    ''' Keeps each result to a single button: if one exists, only its text changes and its position
    ''' stays the same; otherwise a new button is added at the end.
    ''' </summary>
    Public Sub SetButton(ByVal result As MsgBoxResult, Optional ByVal text As String = Nothing)
        For Each button In ActionButtons
            If button.Action = result Then
                button.Text = text
                Exit Sub
            End If
        Next
        ActionButtons.Add(New ButtonAction(result, text))
    End Sub
    ''' <summary>
    ''' Does nothing when no button has that result, unlike SetButton, which would add one.
    ''' </summary>
    Public Sub SetButtonText(ByVal result As MsgBoxResult, ByVal text As String)
        For Each button In ActionButtons
            If button.Action = result Then
                button.Text = text
                Exit Sub
            End If
        Next
    End Sub
End Class

''' <summary>
''' Links a button's caption to the result it produces; a text of Nothing is allowed.
''' </summary>
Public Class ButtonAction
    Public Text As String
    Public Action As MsgBoxResult
    Public Sub New(ByVal myAction As MsgBoxResult, ByVal myText As String)
        Action = myAction
        Text = myText
    End Sub
End Class
