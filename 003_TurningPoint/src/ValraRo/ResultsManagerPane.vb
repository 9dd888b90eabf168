' Partial user control, marked as designer generated, that declares the pane's child controls and
' the course, session metadata, participant and grade-entry fields it holds. Dispose releases the
' designer's component container before handing off to the base UserControl.
Imports Turning
Imports Lorvonia.TTReports
Imports Turning.TTSessionLibrary
Imports Lorvonia.Repository

Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ResultsManagerPane
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the component container throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone and only the base cleanup runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach event handlers to these controls, and reassigning a
    ''' field moves those handlers to the new control.
    ''' </summary>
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
    Friend WithEvents chkAttendancePossible As System.Windows.Forms.CheckBox
    Friend WithEvents chkPerformancePossible As System.Windows.Forms.CheckBox
    Friend WithEvents pnlRemoveParticipant As System.Windows.Forms.Panel
    Friend WithEvents btnRemoveParticipant As System.Windows.Forms.Button
    Friend WithEvents lblSessionAttendanceThreshholdPercent As System.Windows.Forms.Label
    Friend WithEvents lblAttendanceThreshholdPercent As System.Windows.Forms.Label
    Friend WithEvents pnlManualSessionButtons As System.Windows.Forms.Panel
    Friend WithEvents btnEditManual As System.Windows.Forms.Button
    Friend WithEvents btnDeleteManual As System.Windows.Forms.Button
    Friend WithEvents pnlMakePermanent As System.Windows.Forms.Panel
    Friend WithEvents btnMakePermanent As System.Windows.Forms.Button

    ''' <summary>
    ''' Holds a frmResultsManager reference. Nothing here assigns it, so it stays Nothing until set
    ''' elsewhere.
    ''' </summary>
    Private oRM As frmResultsManager

#Region "Shared Variables"
    ''' <summary>
    ''' Dim at class level makes these Private instance fields. Despite the region name they are not
    ''' Shared, so each pane instance keeps its own course, metadata, participants and grade entry.
    ''' </summary>
    Dim _Course As TTCourse
    Dim _Meta As TTSessionMetaData
    Dim _Participant As TTParticipant
    ''' <summary>
    ''' A second TTParticipant slot, kept apart from _Participant so both values can be held at
    ''' once.
    ''' </summary>
    Dim _Unassigned As TTParticipant
    Dim _GradeEntry As TTGradeEntry
#End Region

End Class
End Namespace
