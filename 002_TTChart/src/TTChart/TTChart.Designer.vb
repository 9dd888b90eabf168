Namespace TTChart
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TTChart
    Inherits System.Windows.Forms.UserControl

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmsRightClick = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SetAsCorrectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlChartDisplay = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblNoData = New TTUI.TTLabel()
        Me.cmsRightClick.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmsRightClick
        '
        Me.cmsRightClick.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmsRightClick.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetAsCorrectToolStripMenuItem})
        Me.cmsRightClick.Name = "cmsRightClick"
        Me.cmsRightClick.Size = New System.Drawing.Size(177, 30)
        '
        'SetAsCorrectToolStripMenuItem
        '
        Me.SetAsCorrectToolStripMenuItem.Name = "SetAsCorrectToolStripMenuItem"
        Me.SetAsCorrectToolStripMenuItem.Size = New System.Drawing.Size(176, 26)
        Me.SetAsCorrectToolStripMenuItem.Text = "Set as Correct"
        '
        'pnlChartDisplay
        '
        Me.pnlChartDisplay.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlChartDisplay.BackColor = System.Drawing.Color.Transparent
        Me.pnlChartDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlChartDisplay.Location = New System.Drawing.Point(0, 0)
        Me.pnlChartDisplay.Name = "pnlChartDisplay"
        Me.pnlChartDisplay.Size = New System.Drawing.Size(832, 643)
        Me.pnlChartDisplay.TabIndex = 2
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Gray
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 1.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 1.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddColumns
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(832, 643)
        Me.TableLayoutPanel1.TabIndex = 4
        Me.TableLayoutPanel1.Visible = False
        '
        'lblNoData
        '
        Me.lblNoData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNoData.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoData.ForeColor = System.Drawing.Color.White
        Me.lblNoData.Location = New System.Drawing.Point(0, 0)
        Me.lblNoData.Name = "lblNoData"
        Me.lblNoData.Size = New System.Drawing.Size(832, 643)
        Me.lblNoData.TabIndex = 5
        Me.lblNoData.Text = "No Data is Available"
        Me.lblNoData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNoData.Visible = False
        '
        'TTChart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.lblNoData)
        Me.Controls.Add(Me.pnlChartDisplay)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.Name = "TTChart"
        Me.Size = New System.Drawing.Size(832, 643)
        Me.cmsRightClick.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmsRightClick As ContextMenuStrip
    Friend WithEvents SetAsCorrectToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents pnlChartDisplay As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblNoData As TTUI.TTLabel
End Class
End Namespace
