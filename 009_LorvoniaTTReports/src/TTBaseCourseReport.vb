' Base class for reports built from a TTCourse rather than a session. initiateReport raises the
' start event and writes the header. It then writes either the derived class's DisplayReport
' output or a "course not loaded" message, adds the footer, and hands back the finished HTML.
' Course reports do not support HTML export.
Imports System.Text
Imports Lorvonia.Repository
Public MustInherit Class TTBaseCourseReport
	Inherits TTBaseReport

	Protected _course As TTCourse

	Property Course() As TTCourse
		Get
			Return _course
		End Get
		Set(value As TTCourse)
			_course = value
		End Set
	End Property


	Public Overrides Sub initiateReport(ByRef html As String, Optional displayTitle As Boolean = True, Optional exportOnly As Boolean = False)
		Try
			RaiseReportStartedEvent()
			AddHeader(displayTitle)

			If IsNothing(_course) Then
				_htmlString?.Append(My.Resources.Localization.courseNotLoaded)
			Else
				DisplayReport()
			End If

			AddFooter()
			' The HTML is handed back through the ByRef parameter. A fresh builder is then created
			' so the next run starts empty.
			html = _htmlString?.ToString
			_htmlString = New StringBuilder
		Catch ex As Exception
			_htmlString = New StringBuilder
			html = ""
			TTUI.TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.InsufficientMemory, My.Application.Info.ProductName), MsgBoxStyle.OkOnly, "", Nothing, "OK")
		End Try
	End Sub


	Public Overrides Function ExportAsHtml(html As String) As Boolean
		Return False
	End Function
End Class
