Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExtract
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
        Me.chkPPT = New System.Windows.Forms.CheckBox()
        Me.chkScreenshots = New System.Windows.Forms.CheckBox()
        Me.chkQuestionList = New System.Windows.Forms.CheckBox()
        Me.btnCancel = New TTUI.TTButton()
        Me.btnOK = New TTUI.TTButton()
        Me.lblExtractPath = New System.Windows.Forms.Label()
        Me.txtOutputDirectory = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New TTUI.TTButton()
        Me.ofdFolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
        '
        'chkPPT
        '
        Me.chkPPT.AutoSize = True
        Me.chkPPT.BackColor = System.Drawing.Color.Transparent
        Me.chkPPT.Enabled = False
        Me.chkPPT.ForeColor = System.Drawing.Color.Black
        Me.chkPPT.Location = New System.Drawing.Point(18, 14)
        Me.chkPPT.Name = "chkPPT"
        Me.chkPPT.Size = New System.Drawing.Size(195, 17)
        Me.chkPPT.TabIndex = 0
        Me.chkPPT.Text = "Extract PowerPoint Presentation(s)"
        Me.chkPPT.UseVisualStyleBackColor = False
        '
        'chkScreenshots
        '
        Me.chkScreenshots.AutoSize = True
        Me.chkScreenshots.BackColor = System.Drawing.Color.Transparent
        Me.chkScreenshots.Enabled = False
        Me.chkScreenshots.ForeColor = System.Drawing.Color.Black
        Me.chkScreenshots.Location = New System.Drawing.Point(18, 37)
        Me.chkScreenshots.Name = "chkScreenshots"
        Me.chkScreenshots.Size = New System.Drawing.Size(123, 17)
        Me.chkScreenshots.TabIndex = 1
        Me.chkScreenshots.Text = "Extract Screenshots"
        Me.chkScreenshots.UseVisualStyleBackColor = False
        '
        'chkQuestionList
        '
        Me.chkQuestionList.AutoSize = True
        Me.chkQuestionList.BackColor = System.Drawing.Color.Transparent
        Me.chkQuestionList.ForeColor = System.Drawing.Color.Black
        Me.chkQuestionList.Location = New System.Drawing.Point(18, 60)
        Me.chkQuestionList.Name = "chkQuestionList"
        Me.chkQuestionList.Size = New System.Drawing.Size(126, 17)
        Me.chkQuestionList.TabIndex = 2
        Me.chkQuestionList.Text = "Extract Question List"
        Me.chkQuestionList.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.AntiAlias = False
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = true
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.ButtonText = "Cancel"
        Me.btnCancel.CornerRadius = 7!
        Me.btnCancel.DefaultImageColor = TTUI.Common.DefaultImageColor.Blue
        Me.btnCancel.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnCancel.DrawBGColor = false
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnCancel.Highlight = true
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157,Byte),Integer), CType(CType(214,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(239, 155)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = false
        Me.btnCancel.ShowFocus = true
        Me.btnCancel.Size = New System.Drawing.Size(76, 22)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Toggleable = false
        Me.btnCancel.UseDarkStyle = false
        Me.btnCancel.UseTPStyle = true
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.AntiAlias = False
        Me.btnOK.AsHyperlink = False
        Me.btnOK.AutoAdjustImageColor = true
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.btnOK.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnOK.ButtonAlpha = 255
        Me.btnOK.ButtonText = "Save"
        Me.btnOK.CornerRadius = 7!
        Me.btnOK.DefaultImageColor = TTUI.Common.DefaultImageColor.Blue
        Me.btnOK.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnOK.DrawBGColor = false
        Me.btnOK.DropDownContextMenuStrip = Nothing
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnOK.Highlight = true
        Me.btnOK.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157,Byte),Integer), CType(CType(214,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.btnOK.Image = Nothing
        Me.btnOK.Location = New System.Drawing.Point(144, 155)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Selected = false
        Me.btnOK.ShowFocus = true
        Me.btnOK.Size = New System.Drawing.Size(76, 22)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Toggleable = false
        Me.btnOK.UseDarkStyle = false
        Me.btnOK.UseTPStyle = true
        '
        'lblExtractPath
        '
        Me.lblExtractPath.AutoSize = True
        Me.lblExtractPath.BackColor = System.Drawing.Color.Transparent
        Me.lblExtractPath.ForeColor = System.Drawing.Color.Black
        Me.lblExtractPath.Location = New System.Drawing.Point(15, 95)
        Me.lblExtractPath.Name = "lblExtractPath"
        Me.lblExtractPath.Size = New System.Drawing.Size(71, 13)
        Me.lblExtractPath.TabIndex = 11
        Me.lblExtractPath.Text = "Extract Path:"
        '
        'txtOutputDirectory
        '
        Me.txtOutputDirectory.Location = New System.Drawing.Point(17, 111)
        Me.txtOutputDirectory.Name = "txtOutputDirectory"
        Me.txtOutputDirectory.Size = New System.Drawing.Size(253, 21)
        Me.txtOutputDirectory.TabIndex = 12
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse.AntiAlias = False
        Me.btnBrowse.AsHyperlink = False
        Me.btnBrowse.AutoAdjustImageColor = true
        Me.btnBrowse.BackColor = System.Drawing.Color.FromArgb(CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.btnBrowse.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnBrowse.ButtonAlpha = 255
        Me.btnBrowse.ButtonText = "..."
        Me.btnBrowse.CornerRadius = 7!
        Me.btnBrowse.DefaultImageColor = TTUI.Common.DefaultImageColor.Blue
        Me.btnBrowse.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnBrowse.DrawBGColor = false
        Me.btnBrowse.DropDownContextMenuStrip = Nothing
        Me.btnBrowse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnBrowse.Highlight = true
        Me.btnBrowse.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157,Byte),Integer), CType(CType(214,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.btnBrowse.Image = Nothing
        Me.btnBrowse.Location = New System.Drawing.Point(280, 110)
        Me.btnBrowse.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Selected = false
        Me.btnBrowse.ShowFocus = true
        Me.btnBrowse.Size = New System.Drawing.Size(35, 21)
        Me.btnBrowse.TabIndex = 13
        Me.btnBrowse.Toggleable = false
        Me.btnBrowse.UseDarkStyle = false
        Me.btnBrowse.UseTPStyle = true
        '
        'frmExtract
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237,Byte),Integer), CType(CType(237,Byte),Integer), CType(CType(237,Byte),Integer))
        Me.ClientSize = New System.Drawing.Size(331, 189)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtOutputDirectory)
        Me.Controls.Add(Me.lblExtractPath)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkQuestionList)
        Me.Controls.Add(Me.chkScreenshots)
        Me.Controls.Add(Me.chkPPT)
        Me.DrawGlossGradient = false
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.InvertDrawGradientFill = true
        Me.Name = "frmExtract"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Extract"
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents chkPPT As System.Windows.Forms.CheckBox
    Friend WithEvents chkScreenshots As System.Windows.Forms.CheckBox
    Friend WithEvents chkQuestionList As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents btnOK As TTUI.TTButton
    Friend WithEvents lblExtractPath As System.Windows.Forms.Label
    Friend WithEvents txtOutputDirectory As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As TTUI.TTButton
    Friend WithEvents ofdFolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
End Class
End Namespace
