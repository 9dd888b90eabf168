<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProgressMonitor
    Inherits TPForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProgressMonitor))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlToolbar = New TorleVia.TPPanel()
        Me.btnMessages = New TorleVia.TPButtonAndText()
        Me.btnOverall = New TorleVia.TPButtonAndText()
        Me.btnIndividual = New TorleVia.TPButtonAndText()
        Me.pnlIndividual = New TorleVia.TPPanel()
        Me.TtPnlIndivGrid = New TTUI.TTPanel()
        Me.dgvIndividual = New System.Windows.Forms.DataGridView()
        Me.pnlIndv_bottombar = New TTUI.TTPanel()
        Me.lblNoResponse = New System.Windows.Forms.Label()
        Me.lblNoValue = New System.Windows.Forms.Label()
        Me.lblIncorrect = New System.Windows.Forms.Label()
        Me.lblCorrect = New System.Windows.Forms.Label()
        Me.lblDash = New System.Windows.Forms.Label()
        Me.lblCircleSlash = New System.Windows.Forms.Label()
        Me.lblX = New System.Windows.Forms.Label()
        Me.lblCheckmark = New System.Windows.Forms.Label()
        Me.pnlFeedback = New TorleVia.TPPanel()
        Me.TpPanel3 = New TorleVia.TPPanel()
        Me.txtFeedback = New System.Windows.Forms.RichTextBox()
        Me.pnlFeedback_bottombar = New TorleVia.TPPanel()
        Me.btnClearHistory = New System.Windows.Forms.Button()
        Me.lblFeedbackLog = New System.Windows.Forms.Label()
        Me.pnlOverall = New TorleVia.TPPanel()
        Me.dgvOverall = New System.Windows.Forms.DataGridView()
        Me.colVersion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAvgAns = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAvgScore = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlOverall_BottomBar = New TorleVia.TPPanel()
        Me.lblAvgScore = New System.Windows.Forms.Label()
        Me.lblAvgAnswered = New System.Windows.Forms.Label()
        Me.lblEntireTest = New System.Windows.Forms.Label()
        Me.pnlToolbar.SuspendLayout()
        Me.pnlIndividual.SuspendLayout()
        Me.TtPnlIndivGrid.SuspendLayout()
        CType(Me.dgvIndividual, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlIndv_bottombar.SuspendLayout()
        Me.pnlFeedback.SuspendLayout()
        Me.TpPanel3.SuspendLayout()
        Me.pnlFeedback_bottombar.SuspendLayout()
        Me.pnlOverall.SuspendLayout()
        CType(Me.dgvOverall, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOverall_BottomBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlToolbar
        '
        Me.pnlToolbar.BackColor = System.Drawing.Color.FromArgb(CType(CType(159, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(159, Byte), Integer))
        Me.pnlToolbar.Controls.Add(Me.btnMessages)
        Me.pnlToolbar.Controls.Add(Me.btnOverall)
        Me.pnlToolbar.Controls.Add(Me.btnIndividual)
        Me.pnlToolbar.DarkGradientColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        resources.ApplyResources(Me.pnlToolbar, "pnlToolbar")
        Me.pnlToolbar.DrawPill = False
        Me.pnlToolbar.FillArea = False
        Me.pnlToolbar.LightGradientColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.pnlToolbar.Name = "pnlToolbar"
        Me.pnlToolbar.PillFillColor = System.Drawing.Color.White
        Me.pnlToolbar.PillHeight = 8
        Me.pnlToolbar.PillInset_Top = 0
        Me.pnlToolbar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pnlToolbar.UseManualColorBounds = True
        '
        'btnMessages
        '
        resources.ApplyResources(Me.btnMessages, "btnMessages")
        Me.btnMessages.BackColor = System.Drawing.Color.Transparent
        Me.btnMessages.ButtonImage = My.Resources.Resources.noAvailableMessages_32
        Me.btnMessages.DisplayArrow = False
        Me.btnMessages.DynamicallyResize = False
        Me.btnMessages.Name = "btnMessages"
        Me.btnMessages.ShowBorder = False
        Me.btnMessages.TextColor = System.Drawing.Color.Black
        Me.btnMessages.Toggled = False
        '
        'btnOverall
        '
        resources.ApplyResources(Me.btnOverall, "btnOverall")
        Me.btnOverall.BackColor = System.Drawing.Color.Transparent
        Me.btnOverall.ButtonImage = My.Resources.Resources.groupProgress_32
        Me.btnOverall.DisplayArrow = False
        Me.btnOverall.DynamicallyResize = False
        Me.btnOverall.Name = "btnOverall"
        Me.btnOverall.ShowBorder = False
        Me.btnOverall.TextColor = System.Drawing.Color.Black
        Me.btnOverall.Toggled = False
        '
        'btnIndividual
        '
        resources.ApplyResources(Me.btnIndividual, "btnIndividual")
        Me.btnIndividual.BackColor = System.Drawing.Color.Transparent
        Me.btnIndividual.ButtonImage = My.Resources.Resources.Participant
        Me.btnIndividual.DisplayArrow = False
        Me.btnIndividual.DynamicallyResize = False
        Me.btnIndividual.Name = "btnIndividual"
        Me.btnIndividual.ShowBorder = False
        Me.btnIndividual.TextColor = System.Drawing.Color.Black
        Me.btnIndividual.Toggled = False
        '
        'pnlIndividual
        '
        Me.pnlIndividual.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.pnlIndividual.Controls.Add(Me.TtPnlIndivGrid)
        Me.pnlIndividual.Controls.Add(Me.pnlIndv_bottombar)
        Me.pnlIndividual.CornerRadius = 30
        Me.pnlIndividual.DarkGradientColor = System.Drawing.Color.White
        Me.pnlIndividual.DrawGlossGradient = False
        Me.pnlIndividual.DrawPill = False
        Me.pnlIndividual.FillArea = True
        Me.pnlIndividual.FillRectangle = True
        Me.pnlIndividual.FillSolidPill = True
        Me.pnlIndividual.LightGradientColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pnlIndividual, "pnlIndividual")
        Me.pnlIndividual.Name = "pnlIndividual"
        Me.pnlIndividual.PillFillColor = System.Drawing.Color.White
        Me.pnlIndividual.PillHeight = 131
        Me.pnlIndividual.PillInset_Top = 70
        Me.pnlIndividual.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TtPnlIndivGrid
        '
        Me.TtPnlIndivGrid.BorderColor = System.Drawing.Color.Gray
        Me.TtPnlIndivGrid.Controls.Add(Me.dgvIndividual)
        resources.ApplyResources(Me.TtPnlIndivGrid, "TtPnlIndivGrid")
        Me.TtPnlIndivGrid.DrawCustomBorder = False
        Me.TtPnlIndivGrid.DrawPill = True
        Me.TtPnlIndivGrid.FillArea = False
        Me.TtPnlIndivGrid.Name = "TtPnlIndivGrid"
        Me.TtPnlIndivGrid.PillFillColor = System.Drawing.Color.White
        Me.TtPnlIndivGrid.PillHeight = 8
        Me.TtPnlIndivGrid.PillText = Nothing
        Me.TtPnlIndivGrid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgvIndividual
        '
        Me.dgvIndividual.AllowUserToAddRows = False
        Me.dgvIndividual.AllowUserToDeleteRows = False
        Me.dgvIndividual.AllowUserToResizeRows = False
        Me.dgvIndividual.BackgroundColor = System.Drawing.Color.White
        Me.dgvIndividual.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.dgvIndividual, "dgvIndividual")
        Me.dgvIndividual.Name = "dgvIndividual"
        Me.dgvIndividual.ReadOnly = True
        Me.dgvIndividual.RowHeadersVisible = False
        Me.dgvIndividual.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'pnlIndv_bottombar
        '
        Me.pnlIndv_bottombar.BorderColor = System.Drawing.Color.Gray
        Me.pnlIndv_bottombar.Controls.Add(Me.lblNoResponse)
        Me.pnlIndv_bottombar.Controls.Add(Me.lblNoValue)
        Me.pnlIndv_bottombar.Controls.Add(Me.lblIncorrect)
        Me.pnlIndv_bottombar.Controls.Add(Me.lblCorrect)
        Me.pnlIndv_bottombar.Controls.Add(Me.lblDash)
        Me.pnlIndv_bottombar.Controls.Add(Me.lblCircleSlash)
        Me.pnlIndv_bottombar.Controls.Add(Me.lblX)
        Me.pnlIndv_bottombar.Controls.Add(Me.lblCheckmark)
        resources.ApplyResources(Me.pnlIndv_bottombar, "pnlIndv_bottombar")
        Me.pnlIndv_bottombar.DrawCustomBorder = False
        Me.pnlIndv_bottombar.DrawPill = True
        Me.pnlIndv_bottombar.FillArea = False
        Me.pnlIndv_bottombar.Name = "pnlIndv_bottombar"
        Me.pnlIndv_bottombar.PillFillColor = System.Drawing.Color.White
        Me.pnlIndv_bottombar.PillHeight = 8
        Me.pnlIndv_bottombar.PillText = Nothing
        Me.pnlIndv_bottombar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNoResponse
        '
        resources.ApplyResources(Me.lblNoResponse, "lblNoResponse")
        Me.lblNoResponse.BackColor = System.Drawing.Color.Transparent
        Me.lblNoResponse.ForeColor = System.Drawing.Color.Black
        Me.lblNoResponse.Name = "lblNoResponse"
        '
        'lblNoValue
        '
        resources.ApplyResources(Me.lblNoValue, "lblNoValue")
        Me.lblNoValue.BackColor = System.Drawing.Color.Transparent
        Me.lblNoValue.ForeColor = System.Drawing.Color.Black
        Me.lblNoValue.Name = "lblNoValue"
        '
        'lblIncorrect
        '
        resources.ApplyResources(Me.lblIncorrect, "lblIncorrect")
        Me.lblIncorrect.BackColor = System.Drawing.Color.Transparent
        Me.lblIncorrect.ForeColor = System.Drawing.Color.Black
        Me.lblIncorrect.Name = "lblIncorrect"
        '
        'lblCorrect
        '
        resources.ApplyResources(Me.lblCorrect, "lblCorrect")
        Me.lblCorrect.BackColor = System.Drawing.Color.Transparent
        Me.lblCorrect.ForeColor = System.Drawing.Color.Black
        Me.lblCorrect.Name = "lblCorrect"
        '
        'lblDash
        '
        resources.ApplyResources(Me.lblDash, "lblDash")
        Me.lblDash.BackColor = System.Drawing.Color.Transparent
        Me.lblDash.ForeColor = System.Drawing.Color.Black
        Me.lblDash.Name = "lblDash"
        '
        'lblCircleSlash
        '
        resources.ApplyResources(Me.lblCircleSlash, "lblCircleSlash")
        Me.lblCircleSlash.BackColor = System.Drawing.Color.Transparent
        Me.lblCircleSlash.ForeColor = System.Drawing.Color.Black
        Me.lblCircleSlash.Name = "lblCircleSlash"
        '
        'lblX
        '
        resources.ApplyResources(Me.lblX, "lblX")
        Me.lblX.BackColor = System.Drawing.Color.Transparent
        Me.lblX.ForeColor = System.Drawing.Color.Black
        Me.lblX.Name = "lblX"
        '
        'lblCheckmark
        '
        resources.ApplyResources(Me.lblCheckmark, "lblCheckmark")
        Me.lblCheckmark.BackColor = System.Drawing.Color.Transparent
        Me.lblCheckmark.ForeColor = System.Drawing.Color.Black
        Me.lblCheckmark.Name = "lblCheckmark"
        '
        'pnlFeedback
        '
        resources.ApplyResources(Me.pnlFeedback, "pnlFeedback")
        Me.pnlFeedback.BackColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.pnlFeedback.Controls.Add(Me.TpPanel3)
        Me.pnlFeedback.Controls.Add(Me.pnlFeedback_bottombar)
        Me.pnlFeedback.Controls.Add(Me.lblFeedbackLog)
        Me.pnlFeedback.CornerRadius = 30
        Me.pnlFeedback.DarkGradientColor = System.Drawing.Color.White
        Me.pnlFeedback.DrawDarkGradient = True
        Me.pnlFeedback.DrawGlossGradient = False
        Me.pnlFeedback.DrawPill = False
        Me.pnlFeedback.FillArea = True
        Me.pnlFeedback.FillRectangle = True
        Me.pnlFeedback.FillSolidPill = True
        Me.pnlFeedback.LightGradientColor = System.Drawing.Color.White
        Me.pnlFeedback.Name = "pnlFeedback"
        Me.pnlFeedback.PillFillColor = System.Drawing.Color.White
        Me.pnlFeedback.PillHeight = 248
        Me.pnlFeedback.PillInset_Top = 0
        Me.pnlFeedback.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TpPanel3
        '
        Me.TpPanel3.Controls.Add(Me.txtFeedback)
        Me.TpPanel3.DarkGradientColor = System.Drawing.Color.White
        resources.ApplyResources(Me.TpPanel3, "TpPanel3")
        Me.TpPanel3.DrawPill = True
        Me.TpPanel3.FillArea = False
        Me.TpPanel3.LightGradientColor = System.Drawing.Color.White
        Me.TpPanel3.Name = "TpPanel3"
        Me.TpPanel3.PillFillColor = System.Drawing.Color.White
        Me.TpPanel3.PillHeight = 8
        Me.TpPanel3.PillInset_Top = 0
        Me.TpPanel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFeedback
        '
        Me.txtFeedback.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtFeedback, "txtFeedback")
        Me.txtFeedback.Name = "txtFeedback"
        Me.txtFeedback.ReadOnly = True
        '
        'pnlFeedback_bottombar
        '
        Me.pnlFeedback_bottombar.BackColor = System.Drawing.Color.FromArgb(CType(CType(159, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(159, Byte), Integer))
        Me.pnlFeedback_bottombar.Controls.Add(Me.btnClearHistory)
        Me.pnlFeedback_bottombar.DarkGradientColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(181, Byte), Integer))
        resources.ApplyResources(Me.pnlFeedback_bottombar, "pnlFeedback_bottombar")
        Me.pnlFeedback_bottombar.DrawGlossGradient = False
        Me.pnlFeedback_bottombar.DrawPill = False
        Me.pnlFeedback_bottombar.FillArea = False
        Me.pnlFeedback_bottombar.LightGradientColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.pnlFeedback_bottombar.Name = "pnlFeedback_bottombar"
        Me.pnlFeedback_bottombar.PillFillColor = System.Drawing.Color.Empty
        Me.pnlFeedback_bottombar.PillHeight = 135
        Me.pnlFeedback_bottombar.PillInset_Top = 0
        Me.pnlFeedback_bottombar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pnlFeedback_bottombar.UseManualColorBounds = True
        '
        'btnClearHistory
        '
        resources.ApplyResources(Me.btnClearHistory, "btnClearHistory")
        Me.btnClearHistory.Name = "btnClearHistory"
        Me.btnClearHistory.UseVisualStyleBackColor = True
        '
        'lblFeedbackLog
        '
        resources.ApplyResources(Me.lblFeedbackLog, "lblFeedbackLog")
        Me.lblFeedbackLog.BackColor = System.Drawing.Color.White
        Me.lblFeedbackLog.Name = "lblFeedbackLog"
        '
        'pnlOverall
        '
        resources.ApplyResources(Me.pnlOverall, "pnlOverall")
        Me.pnlOverall.BackColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.pnlOverall.Controls.Add(Me.dgvOverall)
        Me.pnlOverall.Controls.Add(Me.pnlOverall_BottomBar)
        Me.pnlOverall.CornerRadius = 30
        Me.pnlOverall.DarkGradientColor = System.Drawing.Color.White
        Me.pnlOverall.DrawDarkGradient = True
        Me.pnlOverall.DrawGlossGradient = False
        Me.pnlOverall.DrawPill = False
        Me.pnlOverall.FillArea = True
        Me.pnlOverall.FillRectangle = True
        Me.pnlOverall.FillSolidPill = True
        Me.pnlOverall.LightGradientColor = System.Drawing.Color.White
        Me.pnlOverall.Name = "pnlOverall"
        Me.pnlOverall.PillFillColor = System.Drawing.Color.White
        Me.pnlOverall.PillHeight = 245
        Me.pnlOverall.PillInset_Top = 0
        Me.pnlOverall.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgvOverall
        '
        Me.dgvOverall.AllowUserToAddRows = False
        Me.dgvOverall.AllowUserToDeleteRows = False
        Me.dgvOverall.AllowUserToResizeRows = False
        Me.dgvOverall.BackgroundColor = System.Drawing.Color.White
        Me.dgvOverall.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOverall.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colVersion, Me.colAvgAns, Me.colAvgScore})
        resources.ApplyResources(Me.dgvOverall, "dgvOverall")
        Me.dgvOverall.Name = "dgvOverall"
        Me.dgvOverall.ReadOnly = True
        Me.dgvOverall.RowHeadersVisible = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvOverall.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvOverall.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colVersion
        '
        resources.ApplyResources(Me.colVersion, "colVersion")
        Me.colVersion.Name = "colVersion"
        Me.colVersion.ReadOnly = True
        Me.colVersion.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colAvgAns
        '
        resources.ApplyResources(Me.colAvgAns, "colAvgAns")
        Me.colAvgAns.Name = "colAvgAns"
        Me.colAvgAns.ReadOnly = True
        Me.colAvgAns.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colAvgScore
        '
        resources.ApplyResources(Me.colAvgScore, "colAvgScore")
        Me.colAvgScore.Name = "colAvgScore"
        Me.colAvgScore.ReadOnly = True
        Me.colAvgScore.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'pnlOverall_BottomBar
        '
        Me.pnlOverall_BottomBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(159, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(159, Byte), Integer))
        Me.pnlOverall_BottomBar.Controls.Add(Me.lblAvgScore)
        Me.pnlOverall_BottomBar.Controls.Add(Me.lblAvgAnswered)
        Me.pnlOverall_BottomBar.Controls.Add(Me.lblEntireTest)
        Me.pnlOverall_BottomBar.DarkGradientColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(181, Byte), Integer))
        resources.ApplyResources(Me.pnlOverall_BottomBar, "pnlOverall_BottomBar")
        Me.pnlOverall_BottomBar.DrawGlossGradient = False
        Me.pnlOverall_BottomBar.DrawPill = False
        Me.pnlOverall_BottomBar.FillArea = False
        Me.pnlOverall_BottomBar.LightGradientColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.pnlOverall_BottomBar.Name = "pnlOverall_BottomBar"
        Me.pnlOverall_BottomBar.PillFillColor = System.Drawing.Color.White
        Me.pnlOverall_BottomBar.PillHeight = 135
        Me.pnlOverall_BottomBar.PillInset_Top = 0
        Me.pnlOverall_BottomBar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pnlOverall_BottomBar.UseManualColorBounds = True
        '
        'lblAvgScore
        '
        resources.ApplyResources(Me.lblAvgScore, "lblAvgScore")
        Me.lblAvgScore.BackColor = System.Drawing.Color.Transparent
        Me.lblAvgScore.Name = "lblAvgScore"
        '
        'lblAvgAnswered
        '
        resources.ApplyResources(Me.lblAvgAnswered, "lblAvgAnswered")
        Me.lblAvgAnswered.BackColor = System.Drawing.Color.Transparent
        Me.lblAvgAnswered.Name = "lblAvgAnswered"
        '
        'lblEntireTest
        '
        resources.ApplyResources(Me.lblEntireTest, "lblEntireTest")
        Me.lblEntireTest.BackColor = System.Drawing.Color.Transparent
        Me.lblEntireTest.Name = "lblEntireTest"
        '
        'frmProgressMonitor
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.Controls.Add(Me.pnlToolbar)
        Me.Controls.Add(Me.pnlIndividual)
        Me.Controls.Add(Me.pnlFeedback)
        Me.Controls.Add(Me.pnlOverall)
        Me.DrawGlossGradient = False
        Me.InvertDrawGradientFill = True
        Me.Name = "frmProgressMonitor"
        Me.pnlToolbar.ResumeLayout(False)
        Me.pnlIndividual.ResumeLayout(False)
        Me.TtPnlIndivGrid.ResumeLayout(False)
        CType(Me.dgvIndividual, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlIndv_bottombar.ResumeLayout(False)
        Me.pnlFeedback.ResumeLayout(False)
        Me.pnlFeedback.PerformLayout()
        Me.TpPanel3.ResumeLayout(False)
        Me.pnlFeedback_bottombar.ResumeLayout(False)
        Me.pnlOverall.ResumeLayout(False)
        CType(Me.dgvOverall, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOverall_BottomBar.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlOverall As TorleVia.TPPanel
    Friend WithEvents pnlFeedback As TorleVia.TPPanel
    Friend WithEvents lblFeedbackLog As System.Windows.Forms.Label
    Friend WithEvents TpPanel3 As TorleVia.TPPanel
    Friend WithEvents txtFeedback As System.Windows.Forms.RichTextBox
    Friend WithEvents pnlFeedback_bottombar As TorleVia.TPPanel
    Friend WithEvents btnClearHistory As System.Windows.Forms.Button
    Friend WithEvents pnlToolbar As TorleVia.TPPanel
    Friend WithEvents btnMessages As TorleVia.TPButtonAndText
    Friend WithEvents btnOverall As TorleVia.TPButtonAndText
    Friend WithEvents btnIndividual As TorleVia.TPButtonAndText
    Friend WithEvents pnlIndividual As TorleVia.TPPanel
    Friend WithEvents TtPnlIndivGrid As TTUI.TTPanel
    Friend WithEvents dgvIndividual As System.Windows.Forms.DataGridView
    Friend WithEvents pnlIndv_bottombar As TTUI.TTPanel
    Friend WithEvents lblNoResponse As System.Windows.Forms.Label
    Friend WithEvents lblNoValue As System.Windows.Forms.Label
    Friend WithEvents lblIncorrect As System.Windows.Forms.Label
    Friend WithEvents lblCorrect As System.Windows.Forms.Label
    Friend WithEvents lblDash As System.Windows.Forms.Label
    Friend WithEvents lblCircleSlash As System.Windows.Forms.Label
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents lblCheckmark As System.Windows.Forms.Label
    Friend WithEvents dgvOverall As System.Windows.Forms.DataGridView
    Friend WithEvents pnlOverall_BottomBar As TorleVia.TPPanel
    Friend WithEvents lblAvgScore As System.Windows.Forms.Label
    Friend WithEvents lblAvgAnswered As System.Windows.Forms.Label
    Friend WithEvents lblEntireTest As System.Windows.Forms.Label
    Friend WithEvents colVersion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAvgAns As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAvgScore As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
