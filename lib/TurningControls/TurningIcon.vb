''' <summary>The company icon set. The artwork is not part of this tree: every icon is a blank placeholder of its size.</summary>
Public Class TurningIcon
    Public Enum TurningIconEnum
        None = 0
        Accounting
        Add
        AddFolder
        AddItem
        Alert
        AreaChart
        ArrowLeft
        arrow_left = ArrowLeft
        LeftArrow = ArrowLeft
        ArrowRight
        arrow_right = ArrowRight
        RightArrow = ArrowRight
        Back
        Back_Arrow = Back
        Blank
        ButtonRightArrow
        Cancel
        Chart
        Close
        ColapseArrow
        Columns
        Edit
        Excel_Reports
        ExpandMenu
        Export
        FileEdit
        FolderAdd
        FormActions
        List
        LoginUpdate
        More
        NavigateLeft
        NavigateRight
        NextArrow
        no_not_ok_small
        OK
        Options
        Patient
        PatientSetup
        PPTfile
        Previous
        Print
        Printer = Print
        ReorderCategories
        Report
        Save
        Screenshot
        Trend_Down
        Trend_Up
        turning_arrow_large_left
        turning_arrow_large_right
        turning_logo_quit
        Unknown
        Update
        Upload
        Versions
        Warning
        Yes
        yes_small
    End Enum

    Private Const BaseSize As Integer = 16

    ''' <summary>The icon at the given scale (1 = 16 px, large icons twice, small ones three quarters); Nothing for None.</summary>
    Public Shared Function getIcon(icon As TurningIconEnum, scale As Single) As Bitmap
        If icon = TurningIconEnum.None Then Return Nothing
        Dim name As String = icon.ToString()
        Dim size As Single = BaseSize
        If name.Contains("large") Then size *= 2 Else If name.EndsWith("_small") Then size *= 0.75F
        Dim px As Integer = Math.Max(1, CInt(Math.Round(size * If(scale > 0, scale, 1))))
        Return New Bitmap(px, px, Imaging.PixelFormat.Format32bppArgb)
    End Function
End Class
