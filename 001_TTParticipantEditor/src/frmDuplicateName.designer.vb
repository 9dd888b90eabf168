<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDuplicateName
    Inherits TTUI.TTForm

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDuplicateName))
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblName = New TTUI.TTLabel()
        Me.btnCancel = New TTUI.TTButton()
        Me.btnOK = New TTUI.TTButton()
        Me.SuspendLayout()
        '
        'txtName
        '
        resources.ApplyResources(Me.txtName, "txtName")
        Me.txtName.Name = "txtName"
        '
        'lblName
        '
        resources.ApplyResources(Me.lblName, "lblName")
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.ForeColor = System.Drawing.Color.Black
        Me.lblName.Name = "lblName"
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.AntiAlias = False
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Blue
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.Highlight = True
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = False
        Me.btnCancel.ShowFocus = True
        Me.btnCancel.Toggleable = False
        Me.btnCancel.UseDarkStyle = True
        Me.btnCancel.UseTPStyle = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.AntiAlias = False
        Me.btnOK.AsHyperlink = False
        Me.btnOK.AutoAdjustImageColor = True
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnOK.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOK.ButtonAlpha = 255
        Me.btnOK.CornerRadius = 7
        Me.btnOK.DefaultImageColor = TTUI.Common.DefaultImageColor.Blue
        Me.btnOK.DrawBGColor = False
        Me.btnOK.DropDownContextMenuStrip = Nothing
        Me.btnOK.Highlight = True
        Me.btnOK.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnOK.Image = Nothing
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Selected = False
        Me.btnOK.ShowFocus = True
        Me.btnOK.Toggleable = False
        Me.btnOK.UseDarkStyle = True
        Me.btnOK.UseTPStyle = True
        '
        'frmDuplicateName
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.DrawGlossGradient = False
        Me.InvertDrawGradientFill = True
        Me.Name = "frmDuplicateName"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As TTUI.TTLabel
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnOK As TTUI.TTButton
End Class
