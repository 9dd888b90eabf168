Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaskStatus
    Inherits System.Windows.Forms.Form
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
    'NOTE: The following procedure is required by the Windows Form Designer.
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTaskStatus))
        Me.pnlTasks = New System.Windows.Forms.Panel()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.lblCommError = New System.Windows.Forms.Label()
        Me.lnkClearAll = New System.Windows.Forms.LinkLabel()
        Me.btnClose = New TTUI.TTButton()
        Me.btnInprogress = New System.Windows.Forms.CheckBox()
        Me.pnlTop = New System.Windows.Forms.TableLayoutPanel()
        Me.btnPartialSuccess = New System.Windows.Forms.CheckBox()
        Me.btnFailed = New System.Windows.Forms.CheckBox()
        Me.btnSucceeded = New System.Windows.Forms.CheckBox()
        Me.tmrUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.pnlBottom.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTasks
        '
        resources.ApplyResources(Me.pnlTasks, "pnlTasks")
        Me.pnlTasks.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlTasks.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTasks.Name = "pnlTasks"
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.lblCommError)
        Me.pnlBottom.Controls.Add(Me.lnkClearAll)
        Me.pnlBottom.Controls.Add(Me.btnClose)
        resources.ApplyResources(Me.pnlBottom, "pnlBottom")
        Me.pnlBottom.Name = "pnlBottom"
        '
        'lblCommError
        '
        resources.ApplyResources(Me.lblCommError, "lblCommError")
        Me.lblCommError.ForeColor = System.Drawing.Color.Red
        Me.lblCommError.Name = "lblCommError"
        '
        'lnkClearAll
        '
        resources.ApplyResources(Me.lnkClearAll, "lnkClearAll")
        Me.lnkClearAll.Name = "lnkClearAll"
        Me.lnkClearAll.TabStop = True
        '
        'btnClose
        '
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.AntiAlias = False
        Me.btnClose.AsHyperlink = False
        Me.btnClose.AutoAdjustImageColor = True
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.btnClose.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnClose.ButtonAlpha = 255
        Me.btnClose.CornerRadius = 7
        Me.btnClose.DefaultImageColor = TTUI.Common.DefaultImageColor.Dark
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.DrawBGColor = False
        Me.btnClose.DropDownContextMenuStrip = Nothing
        Me.btnClose.Highlight = True
        Me.btnClose.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnClose.Image = Nothing
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Selected = False
        Me.btnClose.ShowFocus = True
        Me.btnClose.Toggleable = False
        Me.btnClose.UseDarkStyle = True
        Me.btnClose.UseTPStyle = True
        '
        'btnInprogress
        '
        resources.ApplyResources(Me.btnInprogress, "btnInprogress")
        Me.btnInprogress.Checked = True
        Me.btnInprogress.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnInprogress.Image = My.Resources.Resources.taskstatus_arrow_32
        Me.btnInprogress.Name = "btnInprogress"
        Me.btnInprogress.UseVisualStyleBackColor = True
        '
        'pnlTop
        '
        resources.ApplyResources(Me.pnlTop, "pnlTop")
        Me.pnlTop.Controls.Add(Me.btnPartialSuccess, 3, 0)
        Me.pnlTop.Controls.Add(Me.btnFailed, 2, 0)
        Me.pnlTop.Controls.Add(Me.btnSucceeded, 1, 0)
        Me.pnlTop.Controls.Add(Me.btnInprogress, 0, 0)
        Me.pnlTop.Name = "pnlTop"
        '
        'btnPartialSuccess
        '
        resources.ApplyResources(Me.btnPartialSuccess, "btnPartialSuccess")
        Me.btnPartialSuccess.Image = My.Resources.Resources.taskstatus_caution_32
        Me.btnPartialSuccess.Name = "btnPartialSuccess"
        Me.btnPartialSuccess.UseVisualStyleBackColor = True
        '
        'btnFailed
        '
        resources.ApplyResources(Me.btnFailed, "btnFailed")
        Me.btnFailed.Image = My.Resources.Resources.taskstatus_circle_32
        Me.btnFailed.Name = "btnFailed"
        Me.btnFailed.UseVisualStyleBackColor = True
        '
        'btnSucceeded
        '
        resources.ApplyResources(Me.btnSucceeded, "btnSucceeded")
        Me.btnSucceeded.Image = My.Resources.Resources.taskstatus_check_32
        Me.btnSucceeded.Name = "btnSucceeded"
        Me.btnSucceeded.UseVisualStyleBackColor = True
        '
        'tmrUpdate
        '
        Me.tmrUpdate.Enabled = True
        '
        'frmTaskStatus
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.pnlTasks)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlBottom)
        Me.Name = "frmTaskStatus"
        Me.ShowIcon = False
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClose As TTUI.TTButton
    Friend WithEvents pnlTasks As System.Windows.Forms.Panel
    Friend WithEvents btnInprogress As System.Windows.Forms.CheckBox
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnPartialSuccess As System.Windows.Forms.CheckBox
    Friend WithEvents btnFailed As System.Windows.Forms.CheckBox
    Friend WithEvents btnSucceeded As System.Windows.Forms.CheckBox
    Friend WithEvents tmrUpdate As System.Windows.Forms.Timer
    Friend WithEvents lnkClearAll As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCommError As System.Windows.Forms.Label
End Class
End Namespace
