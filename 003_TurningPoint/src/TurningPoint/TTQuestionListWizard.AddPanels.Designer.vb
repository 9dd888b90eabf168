Namespace TurningPoint
Partial Class TTQuestionListWizard
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents pnlAddWhileView As System.Windows.Forms.Panel
    Friend WithEvents dgvAddWhileView As System.Windows.Forms.DataGridView
    Friend WithEvents btnAddWhileViewSave As TTUI.TTButton
    Friend WithEvents btnAddWhileViewBack As TTUI.TTButton
    Friend WithEvents btnAddWhileViewCancel As TTUI.TTButton
    Friend WithEvents cmbAddViewFilter As System.Windows.Forms.ComboBox
    Friend WithEvents pnlAddRandom As System.Windows.Forms.Panel
    Friend WithEvents dgvAddRandom As System.Windows.Forms.DataGridView
    Friend WithEvents btnAddRandomSave As TTUI.TTButton
    Friend WithEvents btnAddRandomBack As TTUI.TTButton
    Friend WithEvents btnAddRandomCancel As TTUI.TTButton
    Friend WithEvents lblAddRandomAddAll As System.Windows.Forms.Label
    Friend WithEvents lblAddRandomRandom As System.Windows.Forms.Label
    Friend WithEvents btnAddRandomUnselectAll As TTUI.TTButton
    Friend WithEvents btnAddRandomSelectAll As TTUI.TTButton
    Friend WithEvents lblAddRandomTotalQuestionNumber As System.Windows.Forms.Label
    Friend WithEvents QuestionTypeRandom As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AvaliableRandom As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AddedRandom As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvRandomQuestionTypeNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlAddQuestionInformation As System.Windows.Forms.Panel
    Friend WithEvents btnQuestionInformationOtherStandards As TTUI.TTButton
    Friend WithEvents txtQuestionInformationOtherStandards As System.Windows.Forms.TextBox
    Friend WithEvents lblQuestionInformationOtherStandards As System.Windows.Forms.Label
    Friend WithEvents btnlQuestionInformationMiscellaneous As TTUI.TTButton
    Friend WithEvents txtlQuestionInformationMiscellaneous As System.Windows.Forms.TextBox
    Friend WithEvents lblQuestionInformationMiscellaneous As System.Windows.Forms.Label
    Friend WithEvents btnQuestionInformationKeywords As TTUI.TTButton
    Friend WithEvents txtQuestionInformationKeywords As System.Windows.Forms.TextBox
    Friend WithEvents lblQuestionInformationKeywords As System.Windows.Forms.Label
    Friend WithEvents btnQuestionInformationTopic As TTUI.TTButton
    Friend WithEvents txtQuestionInformationTopic As System.Windows.Forms.TextBox
    Friend WithEvents lblQuestionInformationTopic As System.Windows.Forms.Label
    Friend WithEvents btnQuestionInformationLocationStandard As TTUI.TTButton
    Friend WithEvents txtQuestionInformationLocationStandard As System.Windows.Forms.TextBox
    Friend WithEvents lblQuestionInformationLocationStandard As System.Windows.Forms.Label
    Friend WithEvents btnQuestionInformationStateStandard As TTUI.TTButton
    Friend WithEvents txtQuestionInformationStateStandard As System.Windows.Forms.TextBox
    Friend WithEvents lblQuestionInformationStateStandard As System.Windows.Forms.Label
    Friend WithEvents btnQuestionInformationNationalStandard As TTUI.TTButton
    Friend WithEvents txtQuestionInformationNationalStandard As System.Windows.Forms.TextBox
    Friend WithEvents lblQuestionInformationNationalStandard As System.Windows.Forms.Label
    Friend WithEvents btnQuestionInformationLearningObjetive As TTUI.TTButton
    Friend WithEvents txtQuestionInformationLearningObjetive As System.Windows.Forms.TextBox
    Friend WithEvents lblQuestionInformationLearningObjective As System.Windows.Forms.Label
    Friend WithEvents btnQuestionInformationReference As TTUI.TTButton
    Friend WithEvents txtQuestionInformationReference As System.Windows.Forms.TextBox
    Friend WithEvents lblQuestionInformationReference As System.Windows.Forms.Label
    Friend WithEvents btnQuestionInformationDifficulty As TTUI.TTButton
    Friend WithEvents lblQuestionInformationTitle As System.Windows.Forms.Label
End Class
End Namespace
