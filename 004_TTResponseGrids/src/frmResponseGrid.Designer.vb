Imports TTUI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmResponseGrid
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmResponseGrid))
        Me.tmrRotate = New System.Windows.Forms.Timer(Me.components)
        Me.pnlControls = New GridPanel()
        Me.lblRotate = New System.Windows.Forms.Label()
        Me.btnBack = New GridButton()
        Me.btnForward = New GridButton()
        Me.lblFontSize = New System.Windows.Forms.Label()
        Me.btnSmaller = New GridButton()
        Me.btnLarger = New GridButton()
        Me.pnlControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrRotate
        '
        Me.tmrRotate.Enabled = True
        '
        'pnlControls
        '
        resources.ApplyResources(Me.pnlControls, "pnlControls")
        Me.pnlControls.BackColor = System.Drawing.Color.Black
        Me.pnlControls.Controls.Add(Me.lblRotate)
        Me.pnlControls.Controls.Add(Me.btnBack)
        Me.pnlControls.Controls.Add(Me.btnForward)
        Me.pnlControls.Controls.Add(Me.lblFontSize)
        Me.pnlControls.Controls.Add(Me.btnSmaller)
        Me.pnlControls.Controls.Add(Me.btnLarger)
        Me.pnlControls.Name = "pnlControls"
        Me.pnlControls.TransparentColor = System.Drawing.Color.Black
        '
        'lblRotate
        '
        resources.ApplyResources(Me.lblRotate, "lblRotate")
        Me.lblRotate.ForeColor = System.Drawing.Color.White
        Me.lblRotate.Name = "lblRotate"
        '
        'btnBack
        '
        resources.ApplyResources(Me.btnBack, "btnBack")
        Me.btnBack.BackColor = System.Drawing.Color.LightGray
        Me.btnBack.ButtonImage = GridButton.ImageType.LeftArrow
        Me.btnBack.ForeColor = System.Drawing.Color.Black
        Me.btnBack.Name = "btnBack"
        Me.btnBack.TabStop = False
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'btnForward
        '
        resources.ApplyResources(Me.btnForward, "btnForward")
        Me.btnForward.BackColor = System.Drawing.Color.LightGray
        Me.btnForward.ButtonImage = GridButton.ImageType.RightArrow
        Me.btnForward.ForeColor = System.Drawing.Color.Black
        Me.btnForward.Name = "btnForward"
        Me.btnForward.TabStop = False
        Me.btnForward.UseVisualStyleBackColor = False
        '
        'lblFontSize
        '
        resources.ApplyResources(Me.lblFontSize, "lblFontSize")
        Me.lblFontSize.ForeColor = System.Drawing.Color.White
        Me.lblFontSize.Name = "lblFontSize"
        '
        'btnSmaller
        '
        resources.ApplyResources(Me.btnSmaller, "btnSmaller")
        Me.btnSmaller.BackColor = System.Drawing.Color.LightGray
        Me.btnSmaller.ButtonImage = GridButton.ImageType.None
        Me.btnSmaller.Name = "btnSmaller"
        Me.btnSmaller.TabStop = False
        Me.btnSmaller.UseVisualStyleBackColor = False
        '
        'btnLarger
        '
        resources.ApplyResources(Me.btnLarger, "btnLarger")
        Me.btnLarger.BackColor = System.Drawing.Color.LightGray
        Me.btnLarger.ButtonImage = GridButton.ImageType.None
        Me.btnLarger.Name = "btnLarger"
        Me.btnLarger.TabStop = False
        Me.btnLarger.UseVisualStyleBackColor = False
        '
        'frmResponseGrid
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.pnlControls)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmResponseGrid"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.pnlControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tmrRotate As System.Windows.Forms.Timer
    Friend WithEvents pnlControls As GridPanel
    Friend WithEvents btnLarger As GridButton
    Friend WithEvents btnSmaller As GridButton
    Friend WithEvents btnForward As GridButton
    Friend WithEvents btnBack As GridButton
    Friend WithEvents lblFontSize As System.Windows.Forms.Label
    Friend WithEvents lblRotate As System.Windows.Forms.Label

End Class
