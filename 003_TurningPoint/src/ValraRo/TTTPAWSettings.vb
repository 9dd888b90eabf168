' Declares the child controls of a settings user control that implements iTTSettingsControl, and
' cleans up its component container on disposal. The controls cover quick poll fonts, a response
' grid with its font size, four response color pickers, presentation window and question list
' toggles, a rotation interval, response and scoring checkboxes, bullet format, point value labels
' and three group boxes. Dispose frees the component container before handing off to the base
' control's cleanup.
Imports MivoRia
Imports TTUserControls
Imports TTUI

Namespace ValraRo

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Public Class TTTPAWSettings
        Inherits System.Windows.Forms.UserControl
        Implements iTTSettingsControl

        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer

        ''' <summary>
        ''' WithEvents lets methods subscribe to these controls' events through Handles clauses, and
        ''' Friend makes the controls reachable from anywhere in the same assembly.
        ''' </summary>
        Friend WithEvents cboQuickPollFontFamily As System.Windows.Forms.ComboBox
        Friend WithEvents lblQuickPollFont As System.Windows.Forms.Label
        Friend WithEvents cboQuickPollFontSize As System.Windows.Forms.ComboBox
        Friend WithEvents chkResponseGrid As System.Windows.Forms.CheckBox
        Friend WithEvents cboResponseGridFontSize As System.Windows.Forms.ComboBox
        Friend WithEvents Label1 As System.Windows.Forms.Label
        Friend WithEvents cpThirdResponse As TTUI.TTColorPicker
        Friend WithEvents cpSecondResponse As TTUI.TTColorPicker
        Friend WithEvents cpFirstResponse As TTUI.TTColorPicker
        Friend WithEvents cpStartingCell As TTUI.TTColorPicker
        Friend WithEvents Label2 As System.Windows.Forms.Label
        Friend WithEvents Label4 As System.Windows.Forms.Label
        Friend WithEvents Label5 As System.Windows.Forms.Label
        Friend WithEvents Label6 As System.Windows.Forms.Label
        Friend WithEvents chkShowQuestionList As System.Windows.Forms.CheckBox
        Friend WithEvents chkShowPresentationWindow As System.Windows.Forms.CheckBox
        Friend WithEvents cboRotationInterval As System.Windows.Forms.ComboBox
        Friend WithEvents lblSeconds As System.Windows.Forms.Label
        Friend WithEvents chkIncludeScreenshots As System.Windows.Forms.CheckBox
        Friend WithEvents chkQPMultipleResponses As System.Windows.Forms.CheckBox
        Friend WithEvents chkAllowDuplicates As System.Windows.Forms.CheckBox
        Friend WithEvents chkAllOrNothingScoring As System.Windows.Forms.CheckBox
        Friend WithEvents lblNumberOfResponse As System.Windows.Forms.Label
        Friend WithEvents cboNumberOfResponses As System.Windows.Forms.ComboBox
        Friend WithEvents cboBulletFormat As System.Windows.Forms.ComboBox
        Friend WithEvents lblBulletFormat As System.Windows.Forms.Label
        Friend WithEvents gbxPresentation As TTUI.TTGroupBox
        Friend WithEvents lblCorrectPointValue As System.Windows.Forms.Label
        Friend WithEvents lblIncorrectPointValues As System.Windows.Forms.Label
        Friend WithEvents gbxCompetitions As TTUI.TTGroupBox
        Friend WithEvents gbxCharts As TTUI.TTGroupBox
        Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

        'UserControl overrides dispose to clean up the component list.
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            ' The Finally block makes the base Dispose run even if disposing the component
            ' container throws, so the control's own resources are still released.
            Try
                ' The components container may be Nothing, so it is checked first; when disposing
                ' is False the call comes from a finalizer, and other managed objects must not be
                ' touched.
                If disposing AndAlso components IsNot Nothing Then
                    components.Dispose()
                End If
            Finally
                ' The same disposing flag is passed on so the base control follows the same
                ' managed or finalizer path.
                MyBase.Dispose(disposing)
            End Try
        End Sub

    End Class
End Namespace
