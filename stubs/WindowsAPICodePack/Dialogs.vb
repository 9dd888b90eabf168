' Stand-in for the Windows API Code Pack dialogs (Microsoft.WindowsAPICodePack.Dialogs), which are
' not served: the common save dialog on the WinForms SaveFileDialog.
Namespace Microsoft.WindowsAPICodePack.Dialogs
    Public Enum CommonFileDialogResult
        None = 0 : Ok = 1 : Cancel = 2
    End Enum

    Public Class CommonFileDialogFilter
        Public Sub New(displayName As String, extensionList As String)
            Me.DisplayName = displayName : Me.Extensions = extensionList
        End Sub
        Public ReadOnly Property DisplayName As String
        ''' <summary>Extensions as the caller gives them: "*.rtf", "rtf" or several split by ; or ,.</summary>
        Public ReadOnly Property Extensions As String
        Friend Function Pattern() As String
            Return String.Join(";", Extensions.Split({";"c, ","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) If(x.Trim.StartsWith("*"), x.Trim, "*." & x.Trim.TrimStart("."c))))
        End Function
    End Class

    Public Class CommonSaveFileDialog
        Implements IDisposable
        Public Property DefaultFileName As String
        Public Property FileName As String
        Public Property InitialDirectory As String
        Public Property Title As String
        Public ReadOnly Property Filters As New List(Of CommonFileDialogFilter)

        ''' <summary>Shows the save dialog; Ok with FileName set to the chosen file.</summary>
        Public Function ShowDialog() As CommonFileDialogResult
            Using dlg As New System.Windows.Forms.SaveFileDialog
                dlg.Title = Title
                dlg.InitialDirectory = InitialDirectory
                dlg.FileName = DefaultFileName
                dlg.Filter = String.Join("|", Filters.Select(Function(f) f.DisplayName & " (" & f.Pattern & ")|" & f.Pattern))
                If dlg.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return CommonFileDialogResult.Cancel
                FileName = dlg.FileName
                Return CommonFileDialogResult.Ok
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
