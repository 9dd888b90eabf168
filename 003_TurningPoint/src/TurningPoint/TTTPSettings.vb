' Designer-side half of a partial WinForms user control for settings: it declares the control's
' child controls and its component container, and it disposes that container. The fields are
' declared WithEvents, so Handles clauses elsewhere in the class can bind to their events.
Imports System.ComponentModel
Imports System.Windows
Imports TTUI

Namespace TurningPoint
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class TTTPSettings
    Inherits System.Windows.Forms.UserControl
    Implements iTTSettingsControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base class dispose even if disposing the component container
        ' throws.
        Try
            ' When disposing is False, managed objects are left alone. The null check covers the
            ' case where no designer components were ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs on both paths, so the base UserControl always releases its own resources.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents fields rebind any Handles-declared event handlers automatically each time a new
    ''' instance is assigned.
    ''' </summary>
    Friend WithEvents btnApplyAll_CorrectPoints As TTUI.TTButton
    Friend WithEvents btnApplyAll_CountdownSound As TTUI.TTButton
    Friend WithEvents btnApplyAll_CountdownSeconds As TTUI.TTButton
    Friend WithEvents btnApplyAll_AutoOpen As TTUI.TTButton
    Friend WithEvents btnApplyAll_AutoAdvance As TTUI.TTButton
    Friend WithEvents btnApplyAll_BulletFormat As TTUI.TTButton
    Friend WithEvents btnApplyAll_FirstResponse As TTUI.TTButton
    Friend WithEvents btnApplyAll_ShowResults As TTUI.TTButton
    Friend WithEvents btnApplyAll_ChartValues As TTUI.TTButton
    Friend WithEvents btnApplyAll_ChartLabels As TTUI.TTButton
    Friend WithEvents btnApplyAll_IncorrectPoints As TTUI.TTButton
    Friend WithEvents chkRacingWinnerBoard As CheckBox
    Friend WithEvents lblOverallRaceSettings As Label
    Friend WithEvents txtThreshold As TTUI.TTNumericBox
    Friend WithEvents txtAnimatedImage As TextBox
    Friend WithEvents btnAnimatedImage As TTUI.TTButton
    Friend WithEvents btnApplyAll_AnimatedImage As TTUI.TTButton
    Friend WithEvents lblAnimatedImage As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkIncludeNonResponders As CheckBox
    Friend WithEvents btnApplyAll_AutoFormatCharts As TTUI.TTButton
    Friend WithEvents chkAutoFormatChart As CheckBox
    Friend WithEvents btnClearSound As TTUI.TTButton
    Friend WithEvents chkOpenConnectionInfoOnPresentationStart As CheckBox
    Friend WithEvents chkSelectAddinTab As CheckBox
    Friend WithEvents lblResponseWareRender As Label
    Friend WithEvents cboResponseRender As ComboBox
    Friend WithEvents lblSendNonPollingSlides As Label
    Friend WithEvents cboSendNonPollingSlides As ComboBox

End Class
End Namespace
