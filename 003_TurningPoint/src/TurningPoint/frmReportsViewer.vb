' Hosts the reports user control as a child form of the main shell and forwards lifecycle calls to
' it. InitializeForm must run first. It checks licensing, loads the available reports, applies the
' shared settings, then passes in the session before showing a report. Close requests raised by
' the control are re-raised as CloseMe. RequestClose and UpdateUI are handed straight to the
' control.
Imports Lorvonia.Repository
Imports Lorvonia.TTReports
Imports Turning.TTSessionLibrary
Imports TTUI

Namespace TurningPoint
Public Class frmReportsViewer : Implements iTTPhoenixChild
  Event CloseMe() Implements TTUI.iTTPhoenixChild.CloseMe
  Event ShowAltForm(ByVal newForm As System.Windows.Forms.Form) Implements iTTPhoenixChild.ShowAltForm
  Event ShowSubForm(form As System.Windows.Forms.Form) Implements iTTPhoenixChild.ShowSubForm
  Event StatusChange As iTTPhoenixChild.StatusChangeEventHandler Implements iTTPhoenixChild.StatusChange

  Public Sub New()
    InitializeComponent()
  End Sub

  Public Sub InitializeForm(ByVal oSession As Object, ByVal oSessionInfo As Object)
    TTLog.LogTrace()

    ' TryCast yields Nothing when the object passed in is not a TTSession. In that case the
    ' control receives Nothing instead of the call throwing a cast exception.
    ucTTReports.CheckLicensing(TryCast(oSession, TTSession))
    ucTTReports.LoadAvailableReports()

    Lorvonia.TTReports.TTReports.SetSettings(g_oSettings)
    ucTTReports.SetSession(TryCast(oSession, TTSession), TryCast(oSessionInfo, TTSessionInfo))
    ucTTReports.DisplayReport()
  End Sub

  Private Sub CloseReports() Handles ucTTReports.Close
    RaiseEvent CloseMe()
  End Sub

  Public Function RequestClose() As Boolean Implements iTTPhoenixChild.RequestClose
    Return ucTTReports.RequestClose()
  End Function

  Public Sub ShowingAgain() Implements iTTPhoenixChild.ShowingAgain
  End Sub

  Public Sub StateChange(stateChange As iTTPhoenixChild.eTTStateType) Implements iTTPhoenixChild.StateChange
  End Sub

#Region "Properties"
  Public Sub DisplayHelp() Implements iTTPhoenixChild.DisplayHelp
    TTUserControls.frmHelp.DisplayHelp(TTUserControls.frmHelp.eHelpType.PhenomenaReports)
  End Sub
  Public ReadOnly Property HasHelpLink() As Boolean Implements iTTPhoenixChild.HasHelpLink
    Get
      ' No help link is offered, so help is reached only through DisplayHelp.
      Return False
    End Get
  End Property
  Public ReadOnly Property HelpLink() As String Implements iTTPhoenixChild.HelpLink
    Get
      Return String.Empty
    End Get
  End Property
  Public ReadOnly Property HelpLinkText() As String Implements iTTPhoenixChild.HelpLinkText
    Get
      Return String.Empty
    End Get
  End Property

#End Region

  Public Sub UpdateUI()
    ucTTReports.UpdateUI()
  End Sub
End Class
End Namespace
