Option Strict On
Option Explicit On

Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary

Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ResultsManagerPane
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    Friend WithEvents chkBenchmark As System.Windows.Forms.CheckBox
    Friend WithEvents chkParticipationPerSession As System.Windows.Forms.CheckBox
    Friend WithEvents chkParticipation As System.Windows.Forms.CheckBox
    Friend WithEvents chkPerformancePerSession As System.Windows.Forms.CheckBox
    Friend WithEvents chkPerformance As System.Windows.Forms.CheckBox
    Friend WithEvents lblViewOptions As System.Windows.Forms.Label
    Friend WithEvents lblParticipation As System.Windows.Forms.Label
    Friend WithEvents lblThreshold As System.Windows.Forms.Label
    Friend WithEvents txtThreshold As TTUI.TTNumericBox
    Friend WithEvents lblBenchmark As System.Windows.Forms.Label
    Friend WithEvents txtBenchmark As TTUI.TTNumericBox
    Friend WithEvents pnlViewOptions As TTUI.TTExpandingPanel
    Friend WithEvents pnlParticipation As TTUI.TTExpandingPanel
    Friend WithEvents pnlBenchmark As TTUI.TTExpandingPanel
    Friend WithEvents pnlCourse As System.Windows.Forms.Panel
    Friend WithEvents btnShowAll As System.Windows.Forms.Button
    Friend WithEvents pnlSession As System.Windows.Forms.Panel
    Friend WithEvents pnlSessionParticipation As TTUI.TTExpandingPanel
    Friend WithEvents txtSessionThreshold As TTUI.TTNumericBox
    Friend WithEvents lblSessionThreshold As System.Windows.Forms.Label
    Friend WithEvents txtSessionParticipation As TTUI.TTNumericBox
    Friend WithEvents lblSessionParticipation As System.Windows.Forms.Label
    Friend WithEvents pnlSessionPerformance As TTUI.TTExpandingPanel
    Friend WithEvents txtMaxPoints As TTUI.TTNumericBox
    Friend WithEvents lblMaxPoints As System.Windows.Forms.Label
    Friend WithEvents chkExcluded As System.Windows.Forms.CheckBox
    Friend WithEvents pnlParticipant As System.Windows.Forms.Panel
    Friend WithEvents pnlPartOverview As TTUI.TTExpandingPanel
    Friend WithEvents lblTotalPercentageLabel As System.Windows.Forms.Label
    Friend WithEvents lblPerformancePointsLabel As System.Windows.Forms.Label
    Friend WithEvents lblParticipationPointsLabel As System.Windows.Forms.Label
    Friend WithEvents lblSessionCountLabel As System.Windows.Forms.Label
    Friend WithEvents pnlParticipantDevices As TTUI.TTExpandingPanel
    Friend WithEvents pnlPartInfo As TTUI.TTExpandingPanel
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents lblUserID As System.Windows.Forms.Label
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Friend WithEvents lstGroups As System.Windows.Forms.ListBox
    Friend WithEvents pnlGroups As TTUI.TTExpandingPanel
    Friend WithEvents btnRemoveDevice As System.Windows.Forms.Button
    Friend WithEvents btnAddDevice As System.Windows.Forms.Button
    Friend WithEvents lstDevices As System.Windows.Forms.ListBox
    Friend WithEvents chkPerformanceIndex As System.Windows.Forms.CheckBox
    Friend WithEvents chkPossible As System.Windows.Forms.CheckBox
    Friend WithEvents btnPerformanceScale As System.Windows.Forms.Button
    Friend WithEvents txtParticipationPoints As TTUI.TTNumericBox
    Friend WithEvents pnlAssignDevice As TTUI.TTExpandingPanel
    Friend WithEvents btnAssignParticipant As TTUI.TTButton
    Friend WithEvents lblDeviceID As System.Windows.Forms.Label
    Friend WithEvents btnCreateParticipant As TTUI.TTButton
    Friend WithEvents cboAssignableParticipants As System.Windows.Forms.ComboBox
    Friend WithEvents pnlGradeEntry As System.Windows.Forms.Panel
    Friend WithEvents pnlGEPartInfo As TTUI.TTExpandingPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtGEFirstName As System.Windows.Forms.TextBox
    Friend WithEvents txtGELastName As System.Windows.Forms.TextBox
    Friend WithEvents txtGEUserID As System.Windows.Forms.TextBox
    Friend WithEvents pnlGEOverview As TTUI.TTExpandingPanel
    Friend WithEvents lblPercentage As System.Windows.Forms.Label
    Friend WithEvents lblGradeQuestion As System.Windows.Forms.Label
    Friend WithEvents pnlGESession As TTUI.TTExpandingPanel
    Friend WithEvents btnRemoveEntry As TTUI.TTButton
    Friend WithEvents lblSessionDevice As System.Windows.Forms.Label
    Friend WithEvents pnlGESessionUnassigned As TTUI.TTExpandingPanel
    Friend WithEvents cboAssignableParticipants2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUnassignedDevice As System.Windows.Forms.Label
    Friend WithEvents btnAssignEntry As TTUI.TTButton
    Friend WithEvents lblNoInformation As System.Windows.Forms.Label
    Friend WithEvents pnlNoEntry As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pnlNoDevice As TTUI.TTExpandingPanel
    Friend WithEvents lblNoDevice As System.Windows.Forms.Label
    Friend WithEvents pnlExclude As System.Windows.Forms.Panel
    Friend WithEvents pnlUnremove As System.Windows.Forms.Panel
    Friend WithEvents btnUnremove As System.Windows.Forms.Button
    Friend WithEvents chkParticipationPossible As System.Windows.Forms.CheckBox
    Friend WithEvents chkPerformancePossible As System.Windows.Forms.CheckBox
    Friend WithEvents pnlRemoveParticipant As System.Windows.Forms.Panel
    Friend WithEvents btnRemoveParticipant As System.Windows.Forms.Button
    Friend WithEvents lblSessionParticipationThreshholdPercent As System.Windows.Forms.Label
    Friend WithEvents lblParticipationThreshholdPercent As System.Windows.Forms.Label
    Friend WithEvents pnlManualSessionButtons As System.Windows.Forms.Panel
    Friend WithEvents btnEditManual As System.Windows.Forms.Button
    Friend WithEvents btnDeleteManual As System.Windows.Forms.Button
    Friend WithEvents pnlMakePermanent As System.Windows.Forms.Panel
    Friend WithEvents btnMakePermanent As System.Windows.Forms.Button
    Friend WithEvents pnlSubmittedInfo As TTUI.TTExpandingPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDeviceFirstName As System.Windows.Forms.TextBox
    Friend WithEvents txtDeviceLastName As System.Windows.Forms.TextBox
    Friend WithEvents txtDeviceUserId As System.Windows.Forms.TextBox
    Friend WithEvents btnDeleteRemoved As System.Windows.Forms.Button
    Friend WithEvents lblPercentageValue As System.Windows.Forms.Label
    Friend WithEvents lblGradeQuestionValue As System.Windows.Forms.Label
    Friend WithEvents lblSessionCount As TTUI.TTSplitLabel
    Friend WithEvents lblTotalPercentage As System.Windows.Forms.Label
    Friend WithEvents lblTotalPoints As TTUI.TTSplitLabel
    Friend WithEvents lblPerformancePoints As TTUI.TTSplitLabel
    Friend WithEvents lblParticipationPoints As TTUI.TTSplitLabel
    Friend WithEvents lblTotalPointsLabel As System.Windows.Forms.Label
    Friend WithEvents btnCombine As System.Windows.Forms.Button
    Friend WithEvents lblUnlicensedParticipant As TurningControls.AlertPanel
    Friend WithEvents lblUnlicensed As TurningControls.AlertPanel

    Private _ResultsManager As frmResultsManager
    Private _Course As TTCourse
    Private _Meta As TTSessionMetaData
    Private _Participant As TTParticipant
    Private _Unassigned As TTParticipant
    Private _GradeEntry As TTGradeEntry

End Class
End Namespace
