Friend Module DialogLayout
    ''' <summary>The library's dialogs: fixed border, centred on the owner, of the given client size.</summary>
    Friend Sub MakeDialog(f As Form, size As Size)
        f.FormBorderStyle = FormBorderStyle.FixedDialog
        f.MaximizeBox = False : f.MinimizeBox = False : f.ShowInTaskbar = False
        f.StartPosition = FormStartPosition.CenterParent
        f.ClientSize = size
    End Sub
End Module
