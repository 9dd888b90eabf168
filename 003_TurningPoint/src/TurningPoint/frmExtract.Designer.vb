Namespace TurningPoint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExtract))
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
        resources.ApplyResources(Me.chkPPT, "chkPPT")
        Me.chkPPT.BackColor = System.Drawing.Color.Transparent
        Me.chkPPT.ForeColor = System.Drawing.Color.Black
        Me.chkPPT.Name = "chkPPT"
        Me.chkPPT.UseVisualStyleBackColor = False
        '
        'chkScreenshots
        '
        resources.ApplyResources(Me.chkScreenshots, "chkScreenshots")
        Me.chkScreenshots.BackColor = System.Drawing.Color.Transparent
        Me.chkScreenshots.ForeColor = System.Drawing.Color.Black
        Me.chkScreenshots.Name = "chkScreenshots"
        Me.chkScreenshots.UseVisualStyleBackColor = False
        '
        'chkQuestionList
        '
        resources.ApplyResources(Me.chkQuestionList, "chkQuestionList")
        Me.chkQuestionList.BackColor = System.Drawing.Color.Transparent
        Me.chkQuestionList.ForeColor = System.Drawing.Color.Black
        Me.chkQuestionList.Name = "chkQuestionList"
        Me.chkQuestionList.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.AntiAlias = False
        Me.btnCancel.AsHyperlink = False
        Me.btnCancel.AutoAdjustImageColor = True
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancel.ButtonAlpha = 255
        Me.btnCancel.CornerRadius = 7
        Me.btnCancel.DefaultImageColor = Global.TTUI.Common.DefaultImageColor.Light
        Me.btnCancel.DrawBGColor = False
        Me.btnCancel.DropDownContextMenuStrip = Nothing
        Me.btnCancel.Highlight = True
        Me.btnCancel.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCancel.Image = Nothing
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Selected = False
        Me.btnCancel.ShowFocus = True
        Me.btnCancel.Toggleable = False
        Me.btnCancel.UseDarkStyle = False
        Me.btnCancel.UseTPStyle = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.AntiAlias = False
        Me.btnOK.AsHyperlink = False
        Me.btnOK.AutoAdjustImageColor = True
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnOK.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOK.ButtonAlpha = 255
        Me.btnOK.CornerRadius = 7
        Me.btnOK.DefaultImageColor = Global.TTUI.Common.DefaultImageColor.Light
        Me.btnOK.DrawBGColor = False
        Me.btnOK.DropDownContextMenuStrip = Nothing
        Me.btnOK.Highlight = True
        Me.btnOK.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnOK.Image = Nothing
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Selected = False
        Me.btnOK.ShowFocus = True
        Me.btnOK.Toggleable = False
        Me.btnOK.UseDarkStyle = False
        Me.btnOK.UseTPStyle = True
        '
        'lblExtractPath
        '
        resources.ApplyResources(Me.lblExtractPath, "lblExtractPath")
        Me.lblExtractPath.BackColor = System.Drawing.Color.Transparent
        Me.lblExtractPath.ForeColor = System.Drawing.Color.Black
        Me.lblExtractPath.Name = "lblExtractPath"
        '
        'txtOutputDirectory
        '
        resources.ApplyResources(Me.txtOutputDirectory, "txtOutputDirectory")
        Me.txtOutputDirectory.Name = "txtOutputDirectory"
        '
        'btnBrowse
        '
        resources.ApplyResources(Me.btnBrowse, "btnBrowse")
        Me.btnBrowse.AntiAlias = False
        Me.btnBrowse.AsHyperlink = False
        Me.btnBrowse.AutoAdjustImageColor = True
        Me.btnBrowse.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnBrowse.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnBrowse.ButtonAlpha = 255
        Me.btnBrowse.CornerRadius = 7
        Me.btnBrowse.DefaultImageColor = Global.TTUI.Common.DefaultImageColor.Light
        Me.btnBrowse.DrawBGColor = False
        Me.btnBrowse.DropDownContextMenuStrip = Nothing
        Me.btnBrowse.Highlight = True
        Me.btnBrowse.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnBrowse.Image = Nothing
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Selected = False
        Me.btnBrowse.ShowFocus = True
        Me.btnBrowse.Toggleable = False
        Me.btnBrowse.UseDarkStyle = False
        Me.btnBrowse.UseTPStyle = True
        '
        'frmExtract
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtOutputDirectory)
        Me.Controls.Add(Me.lblExtractPath)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkQuestionList)
        Me.Controls.Add(Me.chkScreenshots)
        Me.Controls.Add(Me.chkPPT)
        Me.DrawGlossGradient = False
        Me.InvertDrawGradientFill = True
        Me.Name = "frmExtract"
        Me.ResumeLayout(False)
        Me.PerformLayout()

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
