Namespace My.Resources
    ''' <summary>The images of Resources.resx (PNG bytes; blank placeholders).</summary>
    Friend Class Resources
        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Friend Shared ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("TTParticipantEditor.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Private Shared Function Image(name As String) As Global.System.Drawing.Bitmap
            Return New Global.System.Drawing.Bitmap(New Global.System.IO.MemoryStream(CType(ResourceManager.GetObject(name), Byte())))
        End Function
        Friend Shared ReadOnly Property Caution_icon32 As Global.System.Drawing.Bitmap
            Get
                Return Image("Caution_icon32")
            End Get
        End Property
        Friend Shared ReadOnly Property Column As Global.System.Drawing.Bitmap
            Get
                Return Image("Column")
            End Get
        End Property
        Friend Shared ReadOnly Property Demographics As Global.System.Drawing.Bitmap
            Get
                Return Image("Demographics")
            End Get
        End Property
        Friend Shared ReadOnly Property Edit As Global.System.Drawing.Bitmap
            Get
                Return Image("Edit")
            End Get
        End Property
        Friend Shared ReadOnly Property Participant As Global.System.Drawing.Bitmap
            Get
                Return Image("Participant")
            End Get
        End Property
        Friend Shared ReadOnly Property Print As Global.System.Drawing.Bitmap
            Get
                Return Image("Print")
            End Get
        End Property
        Friend Shared ReadOnly Property Save As Global.System.Drawing.Bitmap
            Get
                Return Image("Save")
            End Get
        End Property
    End Class
End Namespace
