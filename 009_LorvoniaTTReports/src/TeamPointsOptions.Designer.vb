<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TeamPointsOptions
    Inherits BaseReportOptions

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TeamPointsOptions))
        Me.lblPointSummary = New System.Windows.Forms.Label()
        Me.cboSummaryType = New System.Windows.Forms.ComboBox()
        Me.lblSort = New System.Windows.Forms.Label()
        Me.cboSortType = New System.Windows.Forms.ComboBox()
        Me.chkTopScores = New System.Windows.Forms.CheckBox()
        Me.chkNonResponders = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'lblPointSummary
        '
        resources.ApplyResources(Me.lblPointSummary, "lblPointSummary")
        Me.lblPointSummary.AutoEllipsis = True
        Me.lblPointSummary.Name = "lblPointSummary"
        '
        'cboSummaryType
        '
        resources.ApplyResources(Me.cboSummaryType, "cboSummaryType")
        Me.cboSummaryType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSummaryType.FormattingEnabled = True
        Me.cboSummaryType.Items.AddRange(New Object() {resources.GetString("cboSummaryType.Items"), resources.GetString("cboSummaryType.Items1"), resources.GetString("cboSummaryType.Items2")})
        Me.cboSummaryType.Name = "cboSummaryType"
        '
        'lblSort
        '
        resources.ApplyResources(Me.lblSort, "lblSort")
        Me.lblSort.AutoEllipsis = True
        Me.lblSort.Name = "lblSort"
        '
        'cboSortType
        '
        resources.ApplyResources(Me.cboSortType, "cboSortType")
        Me.cboSortType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSortType.FormattingEnabled = True
        Me.cboSortType.Items.AddRange(New Object() {resources.GetString("cboSortType.Items"), resources.GetString("cboSortType.Items1")})
        Me.cboSortType.Name = "cboSortType"
        '
        'chkTopScores
        '
        resources.ApplyResources(Me.chkTopScores, "chkTopScores")
        Me.chkTopScores.AutoEllipsis = True
        Me.chkTopScores.Name = "chkTopScores"
        Me.chkTopScores.UseVisualStyleBackColor = True
        '
        'chkNonResponders
        '
        resources.ApplyResources(Me.chkNonResponders, "chkNonResponders")
        Me.chkNonResponders.AutoEllipsis = True
        Me.chkNonResponders.Name = "chkNonResponders"
        Me.chkNonResponders.UseVisualStyleBackColor = True
        '
        'TeamPointsOptions
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.chkNonResponders)
        Me.Controls.Add(Me.chkTopScores)
        Me.Controls.Add(Me.cboSortType)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.cboSummaryType)
        Me.Controls.Add(Me.lblPointSummary)
        Me.Name = "TeamPointsOptions"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkNonResponders As System.Windows.Forms.CheckBox
    Friend WithEvents chkTopScores As System.Windows.Forms.CheckBox
    Friend WithEvents cboSortType As System.Windows.Forms.ComboBox
    Friend WithEvents lblSort As System.Windows.Forms.Label
    Friend WithEvents cboSummaryType As System.Windows.Forms.ComboBox
    Friend WithEvents lblPointSummary As System.Windows.Forms.Label

End Class
