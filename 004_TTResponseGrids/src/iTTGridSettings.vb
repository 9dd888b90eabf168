' Contract for the settings store used by the response grids and the response display. It holds
' two parallel sets of grid options, AW-prefixed and plain TP. It also holds display font, sort
' and type choices, and saves and restores a form's position.
Imports Turning.TTSessionLibrary
Public Interface iTTGridSettings

    Enum eCellText
        [NOTHING]
        NAME
        DEVICE_ID
        BOTH
        PARTICIPANT_INDEX
        PERCENT
        ''' <summary>
        ''' These aliases share values with the members above, such as Number and PARTICIPANT_INDEX
        ''' both 4, so they compare equal; inserting a member earlier shifts both.
        ''' </summary>
        None = [NOTHING] : Number = PARTICIPANT_INDEX : DeviceID = DEVICE_ID : DeviceIdAndName = BOTH : Percentage = PERCENT
    End Enum


    Property AWResponseGrid As Boolean
    Property TPAWResponseGridType As TTQuestion.TTResponseGrid
    Property TPAWRotationTime As Integer
    Property TPAWFontSize As Integer
    ''' <summary>
    ''' Four cell colours per grid group, mirrored by TPCellColor1 to 4.
    ''' </summary>
    Property TPAWCellColor1 As System.Drawing.Color
    Property TPAWCellColor2 As System.Drawing.Color
    Property TPAWCellColor3 As System.Drawing.Color
    Property TPAWCellColor4 As System.Drawing.Color
    Property TPAWCellText As eCellText

    Property TPResponseGrid As Boolean
    Property TPResponseGridType As TTQuestion.TTResponseGrid
    Property TPRotationTime As Integer
    Property TPFontSize As Integer
    Property TPCellColor1 As System.Drawing.Color
    Property TPCellColor2 As System.Drawing.Color
    Property TPCellColor3 As System.Drawing.Color
    Property TPCellColor4 As System.Drawing.Color
    Property TPCellText As eCellText

    Property ResponseDisplayFontSize As Integer
    Property ResponseDisplaySortType As frmResponseDisplay.SortType
    Property ResponseDisplayResponseDisplayType As frmResponseDisplay.ResponseDisplayType

    ''' <summary>
    ''' Each method receives the form itself to store or apply its location.
    ''' </summary>
    Sub SaveFormLocation(oForm As System.Windows.Forms.Form)
    Sub LoadFormLocation(oForm As System.Windows.Forms.Form)
End Interface
