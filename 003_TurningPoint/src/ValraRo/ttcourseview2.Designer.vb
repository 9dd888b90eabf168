Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TTCourseView
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.trvCourseView = New System.Windows.Forms.TreeView()
        Me.imgsTreeViewImages = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'trvCourseView
        '
        Me.trvCourseView.AllowDrop = True
        Me.trvCourseView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvCourseView.FullRowSelect = True
        Me.trvCourseView.Location = New System.Drawing.Point(0, 0)
        Me.trvCourseView.Name = "trvCourseView"
        Me.trvCourseView.ShowLines = False
        Me.trvCourseView.Size = New System.Drawing.Size(150, 150)
        Me.trvCourseView.StateImageList = Me.imgsTreeViewImages
        Me.trvCourseView.TabIndex = 0
        '
        'imgsTreeViewImages
        '
        Me.imgsTreeViewImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imgsTreeViewImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgsTreeViewImages.TransparentColor = System.Drawing.Color.Transparent
        Me.imgsTreeViewImages.Images.Add(My.Resources.Resources.Collapsed)
        Me.imgsTreeViewImages.Images.Add(My.Resources.Resources.Expanded)
        '
        'TTCourseView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.trvCourseView)
        Me.Name = "TTCourseView2"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents trvCourseView As System.Windows.Forms.TreeView
    Friend WithEvents imgsTreeViewImages As System.Windows.Forms.ImageList

End Class
End Namespace
