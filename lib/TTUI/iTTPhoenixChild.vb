''' <summary>
''' A form that the main window shows on one of its tabs. The main window asks it to close
''' (RequestClose), tells it when it is shown again or the program's state changes, and shows its
''' help link; the form asks to be closed (CloseMe), to show another form in its place
''' (ShowAltForm) or over it (ShowSubForm), and reports what it did (StatusChange).
''' </summary>
Public Interface iTTPhoenixChild

    ''' <summary>What happened: the data of the program changed or was saved, a list opened or saved...</summary>
    Enum eTTStateType
        eClean = 0
        eDirty = 1
        eDataChange = 2
        eModeChange = 3
        Open = 4
        Save = 5
    End Enum

    Event CloseMe()
    Event ShowAltForm(newForm As Form)
    Event ShowSubForm(newForm As Form)
    Event StatusChange(state As eTTStateType, text As String)

    ''' <summary>False keeps the form open (the user chose to stay).</summary>
    Function RequestClose() As Boolean
    Sub StateChange(stateChange As eTTStateType)
    Sub ShowingAgain()
    Sub DisplayHelp()
    ReadOnly Property HasHelpLink As Boolean
    ReadOnly Property HelpLink As String
    ReadOnly Property HelpLinkText As String
End Interface
