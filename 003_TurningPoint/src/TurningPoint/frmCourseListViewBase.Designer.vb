Namespace TurningPoint
Partial Class frmCourseListViewBase
    Inherits System.Windows.Forms.Form

    Friend WithEvents dlgOpenSession As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlgOpenPList As System.Windows.Forms.OpenFileDialog


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCourseListViewBase))
        Me.dlgOpenSession = New System.Windows.Forms.OpenFileDialog()
        Me.dlgOpenPList = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'dlgOpenSession
        '
        resources.ApplyResources(Me.dlgOpenSession, "dlgOpenSession")
        Me.dlgOpenSession.Multiselect = True
        '
        'dlgOpenPList
        '
        resources.ApplyResources(Me.dlgOpenPList, "dlgOpenPList")
        '
        'frmCourseListViewBase
        '
        resources.ApplyResources(Me, "$this")
        Me.Name = "frmCourseListViewBase"
        Me.ResumeLayout(False)


    End Sub
End Class
End Namespace
