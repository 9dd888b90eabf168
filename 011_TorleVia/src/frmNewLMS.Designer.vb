<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewLMS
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewLMS))
        Me.pnlLogin = New System.Windows.Forms.Panel()
        Me.gbLogin = New TTUI.TTGroupBox()
        Me.lblIntegration = New System.Windows.Forms.Label()
        Me.lblServAdd = New System.Windows.Forms.Label()
        Me.txtServerName = New System.Windows.Forms.TextBox()
        Me.lblUName = New System.Windows.Forms.Label()
        Me.cboInstitution = New System.Windows.Forms.ComboBox()
        Me.txtUname = New System.Windows.Forms.TextBox()
        Me.lblPwd = New System.Windows.Forms.Label()
        Me.chkRemInfo = New System.Windows.Forms.CheckBox()
        Me.cboLMS = New System.Windows.Forms.ComboBox()
        Me.txtPwd = New System.Windows.Forms.TextBox()
        Me.lblInst = New System.Windows.Forms.Label()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlselectcourse = New System.Windows.Forms.Panel()
        Me.lblSelectCourse = New System.Windows.Forms.Label()
        Me.chkSelectDeselctAll = New System.Windows.Forms.CheckBox()
        Me.chkCourseImport = New System.Windows.Forms.CheckedListBox()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.pnlSelectAction = New System.Windows.Forms.Panel()
        Me.gbSelectAction = New TTUI.TTGroupBox()
        Me.rdoExportTest = New System.Windows.Forms.RadioButton()
        Me.rdoSelectAssessment = New System.Windows.Forms.RadioButton()
        Me.rdoExport = New System.Windows.Forms.RadioButton()
        Me.rdoImport = New System.Windows.Forms.RadioButton()
        Me.btnPerformAction = New System.Windows.Forms.Button()
        Me.pnlExport = New System.Windows.Forms.Panel()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.lvPreview = New System.Windows.Forms.ListView()
        Me.colLMSID = New System.Windows.Forms.ColumnHeader()
        Me.colLastName = New System.Windows.Forms.ColumnHeader()
        Me.colFirstName = New System.Windows.Forms.ColumnHeader()
        Me.colScore = New System.Windows.Forms.ColumnHeader()
        Me.gbSession = New TTUI.TTGroupBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.lblSession = New System.Windows.Forms.Label()
        Me.rdoOther = New System.Windows.Forms.RadioButton()
        Me.rdoCurrentSession = New System.Windows.Forms.RadioButton()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.pnlAcuityAssignment = New System.Windows.Forms.Panel()
        Me.btnAcuityImport = New System.Windows.Forms.Button()
        Me.lblSelectAssessmentDesc = New System.Windows.Forms.Label()
        Me.pnlBrireraAssignement = New System.Windows.Forms.Panel()
        Me.btnBrireraImport = New System.Windows.Forms.Button()
        Me.BrireraImportControl = New TorleVia.ucBrireraImport()
        Me.AcuityImportControl = New TorleVia.ucAcuityImport()
        Me.pnlLogin.SuspendLayout()
        Me.gbLogin.SuspendLayout()
        Me.pnlselectcourse.SuspendLayout()
        Me.pnlSelectAction.SuspendLayout()
        Me.gbSelectAction.SuspendLayout()
        Me.pnlExport.SuspendLayout()
        Me.gbSession.SuspendLayout()
        Me.pnlAcuityAssignment.SuspendLayout()
        Me.pnlBrireraAssignement.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlLogin
        '
        Me.pnlLogin.BackColor = System.Drawing.Color.Transparent
        Me.pnlLogin.Controls.Add(Me.gbLogin)
        Me.pnlLogin.Controls.Add(Me.btnConnect)
        resources.ApplyResources(Me.pnlLogin, "pnlLogin")
        Me.pnlLogin.Name = "pnlLogin"
        '
        'gbLogin
        '
        Me.gbLogin.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbLogin.BorderThickness = 1
        Me.gbLogin.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbLogin.Controls.Add(Me.lblIntegration)
        Me.gbLogin.Controls.Add(Me.lblServAdd)
        Me.gbLogin.Controls.Add(Me.txtServerName)
        Me.gbLogin.Controls.Add(Me.lblUName)
        Me.gbLogin.Controls.Add(Me.cboInstitution)
        Me.gbLogin.Controls.Add(Me.txtUname)
        Me.gbLogin.Controls.Add(Me.lblPwd)
        Me.gbLogin.Controls.Add(Me.chkRemInfo)
        Me.gbLogin.Controls.Add(Me.cboLMS)
        Me.gbLogin.Controls.Add(Me.txtPwd)
        Me.gbLogin.Controls.Add(Me.lblInst)
        Me.gbLogin.CornerRadius = 12
        Me.gbLogin.DrawGradientBox = False
        resources.ApplyResources(Me.gbLogin, "gbLogin")
        Me.gbLogin.GradientColor1 = System.Drawing.Color.Empty
        Me.gbLogin.GradientColor2 = System.Drawing.Color.Empty
        Me.gbLogin.Name = "gbLogin"
        Me.gbLogin.TabStop = False
        Me.gbLogin.TextBackColor = System.Drawing.Color.White
        Me.gbLogin.TitleInBorder = False
        '
        'lblIntegration
        '
        resources.ApplyResources(Me.lblIntegration, "lblIntegration")
        Me.lblIntegration.Name = "lblIntegration"
        '
        'lblServAdd
        '
        resources.ApplyResources(Me.lblServAdd, "lblServAdd")
        Me.lblServAdd.Name = "lblServAdd"
        '
        'txtServerName
        '
        resources.ApplyResources(Me.txtServerName, "txtServerName")
        Me.txtServerName.Name = "txtServerName"
        '
        'lblUName
        '
        resources.ApplyResources(Me.lblUName, "lblUName")
        Me.lblUName.Name = "lblUName"
        '
        'cboInstitution
        '
        Me.cboInstitution.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboInstitution, "cboInstitution")
        Me.cboInstitution.FormattingEnabled = True
        Me.cboInstitution.Name = "cboInstitution"
        '
        'txtUname
        '
        resources.ApplyResources(Me.txtUname, "txtUname")
        Me.txtUname.Name = "txtUname"
        '
        'lblPwd
        '
        resources.ApplyResources(Me.lblPwd, "lblPwd")
        Me.lblPwd.Name = "lblPwd"
        '
        'chkRemInfo
        '
        resources.ApplyResources(Me.chkRemInfo, "chkRemInfo")
        Me.chkRemInfo.Name = "chkRemInfo"
        Me.chkRemInfo.UseVisualStyleBackColor = True
        '
        'cboLMS
        '
        Me.cboLMS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLMS.FormattingEnabled = True
        resources.ApplyResources(Me.cboLMS, "cboLMS")
        Me.cboLMS.Name = "cboLMS"
        '
        'txtPwd
        '
        resources.ApplyResources(Me.txtPwd, "txtPwd")
        Me.txtPwd.Name = "txtPwd"
        '
        'lblInst
        '
        resources.ApplyResources(Me.lblInst, "lblInst")
        Me.lblInst.Name = "lblInst"
        '
        'btnConnect
        '
        resources.ApplyResources(Me.btnConnect, "btnConnect")
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'pnlselectcourse
        '
        Me.pnlselectcourse.BackColor = System.Drawing.Color.Transparent
        Me.pnlselectcourse.Controls.Add(Me.lblSelectCourse)
        Me.pnlselectcourse.Controls.Add(Me.chkSelectDeselctAll)
        Me.pnlselectcourse.Controls.Add(Me.chkCourseImport)
        Me.pnlselectcourse.Controls.Add(Me.btnImport)
        resources.ApplyResources(Me.pnlselectcourse, "pnlselectcourse")
        Me.pnlselectcourse.Name = "pnlselectcourse"
        '
        'lblSelectCourse
        '
        resources.ApplyResources(Me.lblSelectCourse, "lblSelectCourse")
        Me.lblSelectCourse.ForeColor = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.lblSelectCourse.Name = "lblSelectCourse"
        '
        'chkSelectDeselctAll
        '
        resources.ApplyResources(Me.chkSelectDeselctAll, "chkSelectDeselctAll")
        Me.chkSelectDeselctAll.Name = "chkSelectDeselctAll"
        Me.chkSelectDeselctAll.UseVisualStyleBackColor = True
        '
        'chkCourseImport
        '
        Me.chkCourseImport.CheckOnClick = True
        Me.chkCourseImport.FormattingEnabled = True
        resources.ApplyResources(Me.chkCourseImport, "chkCourseImport")
        Me.chkCourseImport.Name = "chkCourseImport"
        '
        'btnImport
        '
        resources.ApplyResources(Me.btnImport, "btnImport")
        Me.btnImport.Name = "btnImport"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'pnlSelectAction
        '
        Me.pnlSelectAction.BackColor = System.Drawing.Color.Transparent
        Me.pnlSelectAction.Controls.Add(Me.gbSelectAction)
        Me.pnlSelectAction.Controls.Add(Me.btnPerformAction)
        resources.ApplyResources(Me.pnlSelectAction, "pnlSelectAction")
        Me.pnlSelectAction.Name = "pnlSelectAction"
        '
        'gbSelectAction
        '
        resources.ApplyResources(Me.gbSelectAction, "gbSelectAction")
        Me.gbSelectAction.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbSelectAction.BorderThickness = 1
        Me.gbSelectAction.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbSelectAction.Controls.Add(Me.rdoExportTest)
        Me.gbSelectAction.Controls.Add(Me.rdoSelectAssessment)
        Me.gbSelectAction.Controls.Add(Me.rdoExport)
        Me.gbSelectAction.Controls.Add(Me.rdoImport)
        Me.gbSelectAction.CornerRadius = 12
        Me.gbSelectAction.DrawGradientBox = False
        Me.gbSelectAction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.gbSelectAction.GradientColor1 = System.Drawing.Color.Empty
        Me.gbSelectAction.GradientColor2 = System.Drawing.Color.Empty
        Me.gbSelectAction.Name = "gbSelectAction"
        Me.gbSelectAction.TabStop = False
        Me.gbSelectAction.TextBackColor = System.Drawing.Color.White
        Me.gbSelectAction.TitleInBorder = False
        '
        'rdoExportTest
        '
        resources.ApplyResources(Me.rdoExportTest, "rdoExportTest")
        Me.rdoExportTest.Name = "rdoExportTest"
        '
        'rdoSelectAssessment
        '
        resources.ApplyResources(Me.rdoSelectAssessment, "rdoSelectAssessment")
        Me.rdoSelectAssessment.Name = "rdoSelectAssessment"
        '
        'rdoExport
        '
        resources.ApplyResources(Me.rdoExport, "rdoExport")
        Me.rdoExport.Name = "rdoExport"
        '
        'rdoImport
        '
        Me.rdoImport.Checked = True
        resources.ApplyResources(Me.rdoImport, "rdoImport")
        Me.rdoImport.Name = "rdoImport"
        Me.rdoImport.TabStop = True
        '
        'btnPerformAction
        '
        resources.ApplyResources(Me.btnPerformAction, "btnPerformAction")
        Me.btnPerformAction.Name = "btnPerformAction"
        Me.btnPerformAction.UseVisualStyleBackColor = True
        '
        'pnlExport
        '
        Me.pnlExport.BackColor = System.Drawing.Color.Transparent
        Me.pnlExport.Controls.Add(Me.btnExport)
        Me.pnlExport.Controls.Add(Me.lvPreview)
        Me.pnlExport.Controls.Add(Me.gbSession)
        resources.ApplyResources(Me.pnlExport, "pnlExport")
        Me.pnlExport.Name = "pnlExport"
        '
        'btnExport
        '
        resources.ApplyResources(Me.btnExport, "btnExport")
        Me.btnExport.Name = "btnExport"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'lvPreview
        '
        resources.ApplyResources(Me.lvPreview, "lvPreview")
        Me.lvPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvPreview.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colLMSID, Me.colLastName, Me.colFirstName, Me.colScore})
        Me.lvPreview.FullRowSelect = True
        Me.lvPreview.HideSelection = False
        Me.lvPreview.Name = "lvPreview"
        Me.lvPreview.UseCompatibleStateImageBehavior = False
        Me.lvPreview.View = System.Windows.Forms.View.Details
        '
        'colLMSID
        '
        resources.ApplyResources(Me.colLMSID, "colLMSID")
        '
        'colLastName
        '
        resources.ApplyResources(Me.colLastName, "colLastName")
        '
        'colFirstName
        '
        resources.ApplyResources(Me.colFirstName, "colFirstName")
        '
        'colScore
        '
        resources.ApplyResources(Me.colScore, "colScore")
        '
        'gbSession
        '
        resources.ApplyResources(Me.gbSession, "gbSession")
        Me.gbSession.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbSession.BorderThickness = 1
        Me.gbSession.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbSession.Controls.Add(Me.btnBrowse)
        Me.gbSession.Controls.Add(Me.lblSession)
        Me.gbSession.Controls.Add(Me.rdoOther)
        Me.gbSession.Controls.Add(Me.rdoCurrentSession)
        Me.gbSession.CornerRadius = 12
        Me.gbSession.DrawGradientBox = False
        Me.gbSession.GradientColor1 = System.Drawing.Color.Empty
        Me.gbSession.GradientColor2 = System.Drawing.Color.Empty
        Me.gbSession.Name = "gbSession"
        Me.gbSession.TabStop = False
        Me.gbSession.TextBackColor = System.Drawing.Color.White
        Me.gbSession.TitleInBorder = False
        '
        'btnBrowse
        '
        resources.ApplyResources(Me.btnBrowse, "btnBrowse")
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'lblSession
        '
        resources.ApplyResources(Me.lblSession, "lblSession")
        Me.lblSession.AutoEllipsis = True
        Me.lblSession.Name = "lblSession"
        '
        'rdoOther
        '
        resources.ApplyResources(Me.rdoOther, "rdoOther")
        Me.rdoOther.Name = "rdoOther"
        Me.rdoOther.UseVisualStyleBackColor = True
        '
        'rdoCurrentSession
        '
        resources.ApplyResources(Me.rdoCurrentSession, "rdoCurrentSession")
        Me.rdoCurrentSession.Name = "rdoCurrentSession"
        Me.rdoCurrentSession.UseVisualStyleBackColor = True
        '
        'btnBack
        '
        resources.ApplyResources(Me.btnBack, "btnBack")
        Me.btnBack.Name = "btnBack"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'pnlAcuityAssignment
        '
        Me.pnlAcuityAssignment.Controls.Add(Me.btnAcuityImport)
        Me.pnlAcuityAssignment.Controls.Add(Me.AcuityImportControl)
        Me.pnlAcuityAssignment.Controls.Add(Me.lblSelectAssessmentDesc)
        resources.ApplyResources(Me.pnlAcuityAssignment, "pnlAcuityAssignment")
        Me.pnlAcuityAssignment.Name = "pnlAcuityAssignment"
        '
        'btnAcuityImport
        '
        resources.ApplyResources(Me.btnAcuityImport, "btnAcuityImport")
        Me.btnAcuityImport.Name = "btnAcuityImport"
        Me.btnAcuityImport.UseVisualStyleBackColor = True
        '
        'lblSelectAssessmentDesc
        '
        resources.ApplyResources(Me.lblSelectAssessmentDesc, "lblSelectAssessmentDesc")
        Me.lblSelectAssessmentDesc.Name = "lblSelectAssessmentDesc"
        '
        'pnlBrireraAssignement
        '
        Me.pnlBrireraAssignement.Controls.Add(Me.btnBrireraImport)
        Me.pnlBrireraAssignement.Controls.Add(Me.BrireraImportControl)
        resources.ApplyResources(Me.pnlBrireraAssignement, "pnlBrireraAssignement")
        Me.pnlBrireraAssignement.Name = "pnlBrireraAssignement"
        '
        'btnBrireraImport
        '
        resources.ApplyResources(Me.btnBrireraImport, "btnBrireraImport")
        Me.btnBrireraImport.Name = "btnBrireraImport"
        Me.btnBrireraImport.UseVisualStyleBackColor = True
        '
        'BrireraImportControl
        '
        resources.ApplyResources(Me.BrireraImportControl, "BrireraImportControl")
        Me.BrireraImportControl.Name = "BrireraImportControl"
        '
        'AcuityImportControl
        '
        resources.ApplyResources(Me.AcuityImportControl, "AcuityImportControl")
        Me.AcuityImportControl.Name = "AcuityImportControl"
        '
        'frmNewLMS
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlBrireraAssignement)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.pnlAcuityAssignment)
        Me.Controls.Add(Me.pnlExport)
        Me.Controls.Add(Me.pnlSelectAction)
        Me.Controls.Add(Me.pnlselectcourse)
        Me.Controls.Add(Me.pnlLogin)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewLMS"
        Me.ShowIcon = False
        Me.pnlLogin.ResumeLayout(False)
        Me.gbLogin.ResumeLayout(False)
        Me.gbLogin.PerformLayout()
        Me.pnlselectcourse.ResumeLayout(False)
        Me.pnlselectcourse.PerformLayout()
        Me.pnlSelectAction.ResumeLayout(False)
        Me.gbSelectAction.ResumeLayout(False)
        Me.pnlExport.ResumeLayout(False)
        Me.gbSession.ResumeLayout(False)
        Me.gbSession.PerformLayout()
        Me.pnlAcuityAssignment.ResumeLayout(False)
        Me.pnlBrireraAssignement.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlLogin As System.Windows.Forms.Panel
    Friend WithEvents lblIntegration As System.Windows.Forms.Label
    Friend WithEvents txtServerName As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents txtUname As System.Windows.Forms.TextBox
    Friend WithEvents chkRemInfo As System.Windows.Forms.CheckBox
    Friend WithEvents txtPwd As System.Windows.Forms.TextBox
    Friend WithEvents lblInst As System.Windows.Forms.Label
    Friend WithEvents cboLMS As System.Windows.Forms.ComboBox
    Friend WithEvents lblPwd As System.Windows.Forms.Label
    Friend WithEvents cboInstitution As System.Windows.Forms.ComboBox
    Friend WithEvents lblUName As System.Windows.Forms.Label
    Friend WithEvents lblServAdd As System.Windows.Forms.Label
    Friend WithEvents pnlselectcourse As System.Windows.Forms.Panel
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents lblSelectCourse As System.Windows.Forms.Label
    Friend WithEvents chkSelectDeselctAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkCourseImport As System.Windows.Forms.CheckedListBox
    Friend WithEvents pnlSelectAction As System.Windows.Forms.Panel
    Friend WithEvents gbSelectAction As TTUI.TTGroupBox
    Friend WithEvents rdoExport As System.Windows.Forms.RadioButton
    Friend WithEvents rdoImport As System.Windows.Forms.RadioButton
    Friend WithEvents btnPerformAction As System.Windows.Forms.Button
    Friend WithEvents pnlExport As System.Windows.Forms.Panel
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents lvPreview As System.Windows.Forms.ListView
    Friend WithEvents colLMSID As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLastName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFirstName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colScore As System.Windows.Forms.ColumnHeader
    Friend WithEvents gbSession As TTUI.TTGroupBox
    Friend WithEvents lblSession As System.Windows.Forms.Label
    Friend WithEvents rdoOther As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCurrentSession As System.Windows.Forms.RadioButton
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents pnlAcuityAssignment As System.Windows.Forms.Panel
    Friend WithEvents lblSelectAssessmentDesc As System.Windows.Forms.Label
    Friend WithEvents AcuityImportControl As TorleVia.ucAcuityImport
    Friend WithEvents rdoSelectAssessment As System.Windows.Forms.RadioButton
    Friend WithEvents btnAcuityImport As System.Windows.Forms.Button
    Friend WithEvents rdoExportTest As System.Windows.Forms.RadioButton
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents gbLogin As TTUI.TTGroupBox
    Friend WithEvents pnlBrireraAssignement As System.Windows.Forms.Panel
    Friend WithEvents btnBrireraImport As System.Windows.Forms.Button
    Friend WithEvents BrireraImportControl As TorleVia.ucBrireraImport
End Class
