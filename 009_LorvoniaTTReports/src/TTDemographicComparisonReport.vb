' Builds an HTML report that compares how each group of the selected demographics answered every
' question in a session. It also builds a matching export data model, and it can split each group
' into sub-columns by a second "slice by" demographic. DisplayReport drives a run: after its guard
' checks it records labels and options, then writes the responders table, which also creates one
' export entry per displayed column. It then writes, for each question, a heading, a response
' table and optionally a chart image with a color legend. The response tables and the legend walk
' the demographic, group and slice loops in the same order as the responders table, so a running
' column index finds the matching export entry and its GUID key. State shared between the steps
' lives in fields (_htmlString, _exportData, _currentQuestionData and _chartData), and separate
' public methods save the finished HTML with its images and scroll a browser between question
' anchors.
#Region "Namespaces"

Imports System.IO
Imports Turning.TTSessionLibrary
Imports TTChart
Imports TTChartEngine
Imports TTUI
Imports Lorvonia.Repository
Imports Turning.TTJavaLibrary

#End Region

''' <summary>
''' Report options are set through the public properties below, normally by the panel that
''' GetOptions creates, before the base class renders the report through the overrides here.
''' </summary>
Public Class TTDemographicComparisonReport
	Inherits TTBaseSessionReport
	''' <summary>
	''' Chooses whether table cells, totals and export entries carry raw counts or proportions of
	''' the group's responses; highLow has the same underlying value as COUNT, so it compares equal
	''' to COUNT in every Select Case and If below.
	''' </summary>
	Public Enum ResponseDisplayType
		COUNT
		PERCENT
		highLow = COUNT
	End Enum

	''' <summary>
	''' Used as an index into the browser document's Links collection and wrapped by the two scroll
	''' methods; because it starts at 0, the first ScrollToNextQuestion call lands on link 1, not
	''' link 0.
	''' </summary>
	Private _currentQuestion As Integer = 0 ' number of next question to be highlighted
	Private _displayCharts As Boolean = False
	Private _displayTotals As Boolean = False

	Private _responseDisplay As ResponseDisplayType = ResponseDisplayType.COUNT
	''' <summary>
	''' Every demographic of the session; here it is only read by DisplayReport, which stops the
	''' report when the list exists but is empty.
	''' </summary>
	Private _demographics As List(Of TTDemographic)
	''' <summary>
	''' When set, each selected group's column is split into one sub-column per group of this
	''' demographic; when Nothing, every table, legend and chart uses one column per selected group.
	''' </summary>
	Private _sliceByDemo As TTDemographic

	''' <summary>
	''' Column order in every table follows this list's order, with each demographic contributing
	''' GroupCount columns, multiplied by the slice demographic's GroupCount when slicing.
	''' </summary>
	Private _selectedDemographics As New List(Of TTDemographic)

	''' <summary>
	''' Threshold for numeric and short answer questions: with fewer distinct answers than this in
	''' the whole session, GenerateResultsFor is called with False, otherwise with True;
	''' ShowTopResults keeps ten answers, so 11 is the first count above that kept set.
	''' </summary>
	Const NUM_RESPONSES_DISPLAYED As Integer = 11

	''' <summary>
	''' Reused for every chart: SetupChartData overwrites its data, size, format and colors per
	''' question, and AddLegend reads its Colors, so the legend is only right after SetupChartData
	''' has run for the same question.
	''' </summary>
	Private _chartData As New TTChartData()
	Private _chartGenerator As New TTChartGenerator()

	''' <summary>
	''' Created by InitializeExportData and filled step by step during DisplayReport.
	''' </summary>
	Private _exportData As TTDemographicComparisonExportData = Nothing
	''' <summary>
	''' One entry per displayed column, in the left-to-right order AddRespondersTable writes them;
	''' the response tables look entries up by a running column index, so they must walk
	''' demographics, groups and slices in exactly that order.
	''' </summary>
	Private _flattenedDemographicOptionsData As List(Of DemographicOptionData)
	''' <summary>
	''' The export entry of the question currently being written; AddQuestion and the response table
	''' methods all write into it.
	''' </summary>
	Private _currentQuestionData As QuestionData

	Public Property SelectedDemographics() As List(Of TTDemographic)
		Get
			Return _selectedDemographics
		End Get
		Set
			_selectedDemographics = Value
		End Set
	End Property

	Public Property Demographics() As List(Of TTDemographic)
		Get
			Return _demographics
		End Get
		Set
			_demographics = Value
		End Set
	End Property

	Public Property SliceByDemographic() As TTDemographic
		Get
			Return _sliceByDemo
		End Get
		Set
			_sliceByDemo = Value
		End Set
	End Property

	Public Property ReportResponseDisplayType() As ResponseDisplayType
		Get
			Return _responseDisplay
		End Get
		Set
			_responseDisplay = Value
		End Set
	End Property

	Public Property DisplayCharts() As Boolean
		Get
			Return _displayCharts
		End Get
		Set
			_displayCharts = Value
		End Set
	End Property

	''' <summary>
	''' When True, a totals row follows each response table and the last answer row does not get
	''' bottomThick, because the totals row carries the thick bottom border instead.
	''' </summary>
	Public Property DisplayTotals() As Boolean
		Get
			Return _displayTotals
		End Get
		Set(ByVal value As Boolean)
			_displayTotals = value
		End Set
	End Property


	''' <summary>
	''' Title and type come from localized resources and the report type enum.
	''' </summary>
	Public Sub New()
		_reportTitle = My.Resources.Localization.demographicComparison
		_reportType = ReportTypes.DEMOGRAPHIC_COMPARISON
	End Sub

	''' <summary>
	''' Appends this report's style rules after the base class's; the classes defined here
	''' (borderless-column, highlight-odd, sub-header, totals, rightThick, bottomThick, legend,
	''' noBordersTable) are the ones the table writers below combine per cell. Every append uses ?.
	''' so nothing is written when _htmlString is Nothing.
	''' </summary>
	Protected Overrides Sub AddCSS()
		MyBase.AddCSS()
		_htmlString?.AppendLine("body {")
		_htmlString?.AppendLine("	font-family: ""Lucida Sans Unicode"", ""Lucida Grande"", Sans-Serif;")
		_htmlString?.AppendLine("	background-color: #FFFFFF;")
		_htmlString?.AppendLine("	font-weight: normal;")
		_htmlString?.AppendLine("}")
		_htmlString?.AppendLine("#title {")
		_htmlString?.AppendLine("	font-weight: bold;")
		_htmlString?.AppendLine("	text-align: left;")
		_htmlString?.AppendLine("}")
		_htmlString?.AppendLine("table.report-table {")
		_htmlString?.AppendLine("	font-family: ""Lucida Sans Unicode"", ""Lucida Grande"", Sans-Serif;")
		_htmlString?.AppendLine("	font-size: 12px;")
		_htmlString?.AppendLine("	float: left;")
		_htmlString?.AppendLine("	margin: 20px;")
		_htmlString?.AppendLine("	margin-left: 10px;")
		_htmlString?.AppendLine("	text-align: left;")
		_htmlString?.AppendLine("	border-collapse: collapse;")
		_htmlString?.AppendLine("}")
		_htmlString?.AppendLine("table.report-table tr {")
		_htmlString?.AppendLine("	page-break-inside: avoid;")
		_htmlString?.AppendLine("}")
		_htmlString?.AppendLine("table.report-table th {")
		_htmlString?.AppendLine("	font-size: 13px;")
		_htmlString?.AppendLine("	font-weight: normal;")
		_htmlString?.AppendLine("	padding: 8px;")
		_htmlString?.AppendLine("	background-color: #B2B2B2;") '#262B39 as this blue color uses 20% shading formula.
		_htmlString?.AppendLine("	border: 2px #404040 solid;")
		_htmlString?.AppendLine("	border-bottom: 1px #404040 solid;")
		_htmlString?.AppendLine("	font-weight: bold;")
		_htmlString?.AppendLine("	text-align: center;")
		_htmlString?.AppendLine("}")
		' The first column of each table holds answer labels or row titles; it has no fill and
		' only a thick right border separating it from the data cells.
		_htmlString?.AppendLine("table.report-table th.borderless-column {")
		_htmlString?.AppendLine("	text-align: right;")
		_htmlString?.AppendLine("	padding-left: 5px;")
		_htmlString?.AppendLine("	padding-right: 14px;")
		_htmlString?.AppendLine("	border: 1px Transparent solid;")
		_htmlString?.AppendLine("	border-right: 2px #404040 solid;")
		_htmlString?.AppendLine("	background-color: transparent;")
		_htmlString?.AppendLine("}")
		_htmlString?.AppendLine("table.report-table td {")
		_htmlString?.AppendLine("	text-align: right;")
		_htmlString?.AppendLine("	font-size: 11px;")
		_htmlString?.AppendLine("	padding: 8px;")
		_htmlString?.AppendLine("	padding-top: 6px;")
		_htmlString?.AppendLine("	padding-bottom: 6px;")
		_htmlString?.AppendLine("	background-color: #F2F5FC;")
		_htmlString?.AppendLine("	border: 1px #9B9B9B solid;")
		_htmlString?.AppendLine("}")
		_htmlString?.AppendLine("table.report-table td.borderless-column {")
		_htmlString?.AppendLine("	text-align: right;")
		_htmlString?.AppendLine("	padding-left: 5px;")
		_htmlString?.AppendLine("	padding-right: 14px;")
		_htmlString?.AppendLine("	border: 1px Transparent solid;")
		_htmlString?.AppendLine("	border-right: 2px #404040 solid;")
		_htmlString?.AppendLine("	background-color: transparent;")
		_htmlString?.AppendLine("}")
		' Applied to rows with an even zero-based index, i.e. the first, third, fifth row, giving
		' them a white fill against the default light fill of td.
		_htmlString?.AppendLine("table.report-table td.highlight-odd {")
		_htmlString?.AppendLine("	background-color: #FFFFFF;")
		_htmlString?.AppendLine("}")
		_htmlString?.AppendLine("table.report-table td.sub-header {")
		_htmlString?.AppendLine("	text-align: center;")
		_htmlString?.AppendLine("	padding: 8px;")
		_htmlString?.AppendLine("	background-color: #D7D7D7;")
		_htmlString?.AppendLine("	border: 1px #404040 solid;")
		_htmlString?.AppendLine("}")
		_htmlString?.AppendLine("div.section-header {")
		_htmlString?.AppendLine("	font-weight: bold;")
		_htmlString?.AppendLine("	text-align: left;")
		_htmlString?.AppendLine("	line-height: 22px;")
		_htmlString?.AppendLine("	padding-bottom: 20px;")
		_htmlString?.AppendLine("}")
		_htmlString?.AppendLine("table.noBordersTable {")
		_htmlString?.AppendLine("	float: left;")
		_htmlString?.AppendLine("	border-collapse: collapse;")
		_htmlString?.AppendLine("	border-spacing: 0px;")
		_htmlString?.AppendLine("	margin-top: 0px;")
		_htmlString?.AppendLine("	font-size: 12px;")
		_htmlString?.AppendLine("}")
		_htmlString?.AppendLine("table.noBordersTable td {")
		_htmlString?.AppendLine("	text-align: left;")
		_htmlString?.AppendLine("	vertical-align: top;")
		_htmlString?.AppendLine("	padding-left: 12px;")
		_htmlString?.AppendLine("	padding-top: 6px;")
		_htmlString?.AppendLine("	padding-bottom: 6px;")
		_htmlString?.AppendLine("	line-height: 18px;")
		_htmlString?.AppendLine("	word-wrap: break-word;")
		_htmlString?.AppendLine("}")
		' totals styles the cells of the totals row; rightThick closes each group block on the
		' right and bottomThick closes the table's last row.
		_htmlString?.AppendLine("table.report-table td.totals {")
		_htmlString?.AppendLine("	font-weight: bold;")
		_htmlString?.AppendLine("	color: #333333;")
		_htmlString?.AppendLine("	padding: 8px;")
		_htmlString?.AppendLine("	background-color: #D7D7D7;")
		_htmlString?.AppendLine("}")
		_htmlString?.AppendLine("table.report-table td.rightThick {")
		_htmlString?.AppendLine("	border-right: 2px #404040 solid;")
		_htmlString?.AppendLine("}")
		_htmlString?.AppendLine("table.report-table td.bottomThick {")
		_htmlString?.AppendLine("	border-bottom: 2px #404040 solid;")
		_htmlString?.AppendLine("}")
		' Legend swatches are divs filled with a chart color inside cells that have no padding, so
		' the swatch spans the whole cell width.
		_htmlString?.AppendLine("table.report-table div.legend {")
		_htmlString?.AppendLine("border: 1px #000000 solid;")
		_htmlString?.AppendLine("margin-left: 0px;")
		_htmlString?.AppendLine("margin-right: 0px;")
		_htmlString?.AppendLine("}")
		_htmlString?.AppendLine("table.report-table td.legend {")
		_htmlString?.AppendLine("	text-align: center;")
		_htmlString?.AppendLine("	padding: 0px;")
		_htmlString?.AppendLine("}")
	End Sub

	'-----------------------------------------------
	' Method: SetupChartData
	' Sets up the ChartData object
	'-----------------------------------------------
	Protected Sub SetupChartData(ByVal data As List(Of List(Of TTResults)))
		' setup graph
		' Since stacked bar chart we need to show everything
		' total size of the data
		_chartData.DataSet = data

		' Set scale settings
		_chartData.DesiredSize = New Size(690, 300)

		' Chart width grows with the number of bars: every group, or group and slice pair when
		' sliced, gets 117 pixels (100 plus 17), with 625 as the floor. Example sliced: a slice
		' demographic of 2 groups and selected groups totalling 3 gives (200 + 34) * 3 = 702, so
		' the size is 702 by 200.
		If _sliceByDemo IsNot Nothing Then
			Dim width As Integer
			Dim demoCount As Integer = 0

			' demoCount is the total of GroupCount across all selected demographics, i.e. the
			' number of unsliced columns.
			For Each demographic In _selectedDemographics
				demoCount += demographic.GroupCount
			Next

			width = ((100 * _sliceByDemo.GroupCount) + (17 * _sliceByDemo.GroupCount)) * demoCount

			If width < 625 Then
				_chartData.DesiredSize = New Size(625, 200)
			Else
				_chartData.DesiredSize = New Size(width, 200)
			End If
		Else
			Dim width As Integer
			Dim demoCount As Integer = 0

			For Each demographic In _selectedDemographics
				demoCount += demographic.GroupCount
			Next

			' Unsliced example: 4 groups give 4 * 100 + 4 * 17 = 468, which is below the floor, so
			' the size becomes 625 by 200.
			width = (demoCount * 100) + (17 * demoCount)

			If width < 625 Then
				_chartData.DesiredSize = New Size(625, 200)
			Else
				_chartData.DesiredSize = New Size(width, 200)
			End If
		End If

		' The chart's value labels follow the same count or percent choice as the tables.
		If _responseDisplay = ResponseDisplayType.PERCENT Then
			_chartData.DataValueFormat = ITTChartSettings.DataValueFormat.PERCENT
		Else
			_chartData.DataValueFormat = ITTChartSettings.DataValueFormat.COUNT
		End If

		_chartData.ThreeDimensional = True
		_chartData.UsingScale = True

		' One color per result set: data.Count row lists times the entry count of the first list,
		' built from six lightened base colors; sliced with 3 groups and 2 slices that is 3 * 2 =
		' 6 colors. data(0) exists whenever this runs, because AddChartBitmap returns early when
		' data is empty.
		_chartData.Colors = TTChartData.GenerateColors(New Color() {TTChartData.LightenColor(Color.Blue, 20), TTChartData.LightenColor(Color.Red, 20), TTChartData.LightenColor(Color.Green, 20), TTChartData.LightenColor(Color.Purple, 20), TTChartData.LightenColor(Color.Cyan, 20), TTChartData.LightenColor(Color.Orange, 20)}, (data.Count * data(0).Count))

	End Sub

	''' <summary>
	''' The guards run in this order and each ends the report with a message written both to the
	''' HTML and to the export's emptyDataMessage: no active participants, then a session
	''' demographic list that exists but is empty, then no selected demographics. Otherwise it fills
	''' labels and options and writes the responders table, which has to come first because it
	''' builds the column entries the response tables index into. Last, it writes one block per
	''' question, numbered from 1.
	''' </summary>
	Protected Overrides Sub DisplayReport()
		If _session.ActiveParticipantsCount < 1 Then
			_htmlString?.AppendLine("<div>" & My.Resources.Localization.noResponsesInVersion.ToString & "</div>")
			_exportData.emptyDataMessage = My.Resources.Localization.noResponsesInVersion
			Exit Sub
		End If
		' A Nothing _demographics list skips this check; only an existing, empty list stops the
		' report here.
		If Not _demographics Is Nothing AndAlso _demographics.Count < 1 Then
			_htmlString?.AppendLine("<div>" & My.Resources.Localization.noDemographicsInSession.ToString & "</div>")
			_exportData.emptyDataMessage = My.Resources.Localization.noDemographicsInSession
			Exit Sub
		End If
		If SelectedDemographics.Count < 1 Then
			_htmlString?.AppendLine("<div>" & My.Resources.Localization.noDemographicsSelected.ToString & "</div>")
			_exportData.emptyDataMessage = My.Resources.Localization.noDemographicsSelected
			Exit Sub
		End If

		SetExportDataLabels()
		SetExportDataReportOptions()

		AddRespondersTable()

		' The questions list is only created when there is at least one question; with none, the
		' loop below does not run, so nothing tries to add to it.
		If _session.QuestionCount > 0 Then
			_exportData.questions = New List(Of QuestionData)
		End If

		For i As Integer = 0 To _session.QuestionCount - 1
			AddQuestionContent(_session.Question(i), i + 1)
		Next
	End Sub

	''' <summary>
	''' Keys under which localized captions go into the export; the last three use the same
	''' FieldColon formatting as the key table headings in AddResponseTable_ShortAndNumeric.
	''' </summary>
	Private Sub SetExportDataLabels()
		_exportData.labels.Add("responders", My.Resources.Localization.responders)
		_exportData.labels.Add("correctAnswerIndicator", My.Resources.Localization.correctAnswerIndicator)
		_exportData.labels.Add("totals", My.Resources.Localization.totals)

		_exportData.labels.Add("keywords", DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.keywords))
		_exportData.labels.Add("acceptableValue", DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.acceptableValue))
		_exportData.labels.Add("range", DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.range))
	End Sub

	Private Sub SetExportDataReportOptions()
		_exportData.options = New DemographicComparisonOptionsData
		' COUNT, and highLow through its shared value, map to the export's count setting; every
		' other value maps to percent.
		_exportData.options.responseDisplay = If(_responseDisplay = ResponseDisplayType.COUNT, DemographicComparisonOptionsData.ResponseDisplayType.count, DemographicComparisonOptionsData.ResponseDisplayType.percent)
		_exportData.options.charts = _displayCharts
		_exportData.options.totals = _displayTotals

		' Exports that include charts switch the Excel file type to XLSM; otherwise the file type
		' already set on the base class is kept.
		If _exportData.options.charts Then
			_excelExportFileType = ExcelExportFileTypes.XLSM
		End If
	End Sub

	''' <summary>
	''' Returns False when the save dialog is cancelled. When the reports temp directory holds
	''' files, they are copied into a folder beside the chosen file named after it plus _files, and
	''' every occurrence of the temp directory's absolute URI in the html is replaced with that
	''' folder's path relative to the file. Example: saving as report.html rewrites the references
	''' to report_files/. Any exception shows an export error dialog and returns False.
	''' </summary>
	Public Overrides Function ExportAsHtml(ByVal html As String) As Boolean
		Dim fileName = HtmlExportSaveDialog(_session.BaseSession.Name)
		Dim tStart = Now

		If String.IsNullOrEmpty(fileName) Then Return False

		Try
			Dim newImagePath As String = Path.GetDirectoryName(fileName) & "\" & Path.GetFileNameWithoutExtension(fileName) & "_files\"
			Dim oldImagePath As String = "./" & Path.GetFileNameWithoutExtension(fileName) & "_files/"
			Dim imageDir As DirectoryInfo = Nothing
			Dim tempDir = New DirectoryInfo(Repository.Repository.ReportsTempDirectory)

			'If there are images in the temp directory, create the corresponding directory and copy
			' them there.
			If tempDir.Exists AndAlso tempDir.GetFiles.Length > 0 Then
				' The html is searched for this Uri's AbsoluteUri text, so image sources must use
				' that exact form to be rewritten.
				Dim oldImgUri As Uri = New Uri(Repository.Repository.ReportsTempDirectory)
				Dim newImgUri As Uri = New Uri(Path.GetDirectoryName(fileName) & "\")

				Dim urlFrom As Uri = New Uri(newImagePath)
				' MakeRelativeUri from the chosen file's folder to the images folder yields just
				' the folder name plus a trailing slash, since the images folder sits directly
				' inside it.
				Dim relativePath = newImgUri.MakeRelativeUri(urlFrom)

				html = html.Replace(oldImgUri.AbsoluteUri, relativePath.ToString)
				' imageDir is always Nothing at this point, so the folder is created;
				' Directory.CreateDirectory returns the existing folder when it is already there.
				If IsNothing(imageDir) Then imageDir = Directory.CreateDirectory(newImagePath)

				'Move to folder
				For Each deleteFile As FileInfo In tempDir.GetFiles
					' CopyTo with overwrite True replaces images left by an earlier export to the
					' same name; the temp files themselves stay in place.
					deleteFile.CopyTo(Path.Combine(imageDir.FullName, deleteFile.Name), True)
				Next
			End If

			If ExportHtmlFile(fileName, html) Then
				' The report type is mapped to the analytics enum by its name; the elapsed
				' milliseconds count from after the dialog closed, covering image copying and file
				' writing.
				Analytics.AddReport(CType([Enum].Parse(GetType(Analytics.ReportType), ReportType.ToString), Analytics.ReportType), Analytics.OutputType.HTML, (Now - tStart).TotalMilliseconds, _session.ParticipantCount, _session.QuestionCount)
				Return True
			End If

			Return False
		Catch ex As Exception
			TTMsgBox.ShowForm(My.Resources.Localization.ExportError, MsgBoxStyle.OkOnly, "", Nothing, "OK")
			Return False
		End Try
	End Function

	''' <summary>
	''' Creates the question's export entry and stores it in _currentQuestionData before anything
	''' else, because AddQuestion, the response tables and their helpers all write into that field.
	''' The outer div keeps the heading together with its table when printing; the inner div holds
	''' the table and, when charts are on, the legend and image.
	''' </summary>
	Protected Sub AddQuestionContent(ByVal question As ITTQuestion, ByVal questionNumber As Integer)
		_currentQuestionData = New QuestionData
		_exportData.questions.Add(_currentQuestionData)

		_htmlString?.Append("<div style='float: left; width: 100%; padding-bottom: 26px; page-break-inside: avoid;'>") 'header should always appear with at least one body row

		AddQuestion(questionNumber, question)
		_htmlString?.Append("<div style='float: left; position: relative; width: 100%;'>")
		' Overload resolution picks the ITTQuestion version here, which then dispatches by
		' question type.
		AddResponseTable(question)

		If _displayCharts Then
			AddChartBitmap(question)
		End If
		_htmlString?.Append("</div>")
		_htmlString?.Append("</div>")
	End Sub

	''' <summary>
	''' Essay, matching and M2M questions match neither case and get no table. DirectCast selects
	''' the multiple-choice overload at compile time and throws if a question reports one of those
	''' types without implementing ITTMultiChoiceQuestion.
	''' </summary>
	Protected Sub AddResponseTable(ByVal question As ITTQuestion)
		Select Case question.TPQuestionType
			Case TTQuestionType.MultiChoice, TTQuestionType.MultiChoiceMulti, TTQuestionType.PriorityRanking
				AddResponseTable(DirectCast(question, ITTMultiChoiceQuestion))
				Exit Sub

			Case TTQuestionType.Numeric, TTQuestionType.ShortAnswer
				AddResponseTable_ShortAndNumeric(question)
				Exit Sub

		End Select
	End Sub

	''' <summary>
	''' First writes a small key table (keywords for short answer, acceptable value and range for
	''' numeric) and records the same values in the export, then a response table whose rows are the
	''' session's leading answers rather than fixed choices. numericQuestion and shortAnswerQuestion
	''' stay Nothing except for the matching type, and the correctness checks below only read the
	''' one that matches that type.
	''' </summary>
	Protected Sub AddResponseTable_ShortAndNumeric(question As ITTQuestion)
		Dim numericQuestion As NumericResponseQuestion = Nothing
		Dim shortAnswerQuestion As ShortAnswerQuestion = Nothing

		Select Case question.TPQuestionType
			Case TTQuestionType.ShortAnswer
				shortAnswerQuestion = CType(question.Base, ShortAnswerQuestion)

				_htmlString?.AppendLine("<div style=""float: left; width: 100%; padding-bottom: 16px; padding-top: 16px;"">")
				_htmlString?.AppendLine("<table class=""noBordersTable"" style=""width: 400px;"">")
				_htmlString?.AppendLine("<tr>")
				_htmlString?.AppendLine("<td><div style=""width: 60px;""></div></td>")
				_htmlString?.AppendLine("<td><div style=""width: 160px""><b>" & DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.keywords) & "</b></div></td>")
				_htmlString?.Append("<td><div style=""width:180px"">")

				' Each keyword is followed by a semicolon, so two keywords appear as "a;b;"; the
				' export list is only created when there is at least one keyword.
				If shortAnswerQuestion.KeywordCount > 0 Then
					For intKeywordCounter As Integer = 0 To shortAnswerQuestion.KeywordCount - 1
						_htmlString?.Append(HTMLEncode(shortAnswerQuestion.Keywords(intKeywordCounter)) & ";")
					Next
					_currentQuestionData.keywords = New List(Of String)
					_currentQuestionData.keywords.AddRange(shortAnswerQuestion.Keywords)
				Else
					_htmlString?.Append(HTMLEncode("-"))
				End If

				_htmlString?.AppendLine("</div></td>")
				_htmlString?.AppendLine("</tr>")
				_htmlString?.AppendLine("</table></div>")

			Case TTQuestionType.Numeric
				numericQuestion = CType(question.Base, NumericResponseQuestion)

				_htmlString?.AppendLine("<div style=""float: left; width: 100%; padding-bottom: 16px; padding-top: 16px;"">")
				_htmlString?.AppendLine("<table class=""noBordersTable"" style=""width: 400px;"">")
				_htmlString?.AppendLine("<tr>")
				_htmlString?.AppendLine("<td><div style=""width: 60px;""></div></td>")
				_htmlString?.AppendLine("<td><div style=""font-weight: bold; width: 160px;"">" & DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.acceptableValue) & "</div></td>")

				' The export's numericResponseValues object is created by whichever of acceptable
				' value or range is present first, and the range branch reuses it if it already
				' exists.
				If HasAcceptableValue(numericQuestion) Then
					_htmlString?.AppendLine("<td><div style=""width: 180px;"">" & HTMLEncode(numericQuestion.AcceptableValue) & "</div></td>")
					_currentQuestionData.numericResponseValues = New NumericResponseValuesData
					_currentQuestionData.numericResponseValues.acceptableValue = numericQuestion.AcceptableValue

				Else
					_htmlString?.AppendLine("<td><div style=""width: 180px;"">" & HTMLEncode("-") & "</div></td>")
				End If

				_htmlString?.AppendLine("</tr>")
				_htmlString?.AppendLine("<tr>")
				_htmlString?.AppendLine("<td><div style=""width: 60px;""></div></td>")
				_htmlString?.AppendLine("<td><div style=""font-weight: bold; width: 160px"">" & DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.range) & "</div></td>")

				If HasRange(numericQuestion) Then
					_htmlString?.AppendLine("<td><div style=""width: 180px;"">" & DisplayString(My.Resources.Localization.formattedRange, HTMLEncode(numericQuestion.MinimumValue), HTMLEncode(numericQuestion.MaximumValue)) & "</div></td>")
					If IsNothing(_currentQuestionData.numericResponseValues) Then
						_currentQuestionData.numericResponseValues = New NumericResponseValuesData
					End If
					_currentQuestionData.numericResponseValues.minValue = numericQuestion.MinimumValue
					_currentQuestionData.numericResponseValues.maxValue = numericQuestion.MaximumValue

				Else
					_htmlString?.AppendLine("<td><div style='width: 180px;'>" & HTMLEncode("-") & "</div></td>")
				End If

				_htmlString?.AppendLine("</tr>")
				_htmlString?.AppendLine("</table></div>")
		End Select

		_htmlString?.AppendLine("<div style=""float: left; width: 100%; padding-bottom: 26px"">")
		_htmlString?.AppendLine("<table class=""report-table"">")
		_htmlString?.AppendLine("<tbody>")

		' results covers every answer in the session; topResults keeps the ten leading ones, and
		' each column is regenerated against that same answer list so its counts line up row by
		' row with the other columns.
		Dim results As TTResults = question.GetResults()
		Dim topResults As TTResults = results.ShowTopResults(10, False)
		Dim index As Integer = 0

		' Keyed by column GUID; each column's list receives one entry per answer row, in row
		' order.
		_currentQuestionData.demographicResults = New Dictionary(Of String, List(Of ResponseCountsData))

		If _sliceByDemo IsNot Nothing Then

			'sliced by demographics
			AddSlicedTableHeading()

			'add rows of results
			Dim data As New List(Of List(Of TTResults))
			' totalsData mirrors data, with one running sum per column, starting at zero and
			' filled while the rows are written.
			Dim totalsData As New List(Of List(Of Double))

			Dim result As New TTResults()
			Dim demoOn As Integer = 0

			For Each demographic In _selectedDemographics
				For j As Integer = 0 To demographic.GroupCount - 1
					data.Add(New List(Of TTResults))
					totalsData.Add(New List(Of Double))

					For k As Integer = 0 To _sliceByDemo.GroupCount - 1
						' The cell for row group j and slice group k is computed from the merge of
						' those two groups.
						Dim demoGroup = TTDemographic.MergeExclusive(demographic.GetGroup(demographic.GroupName(j)), _sliceByDemo.GetGroup(_sliceByDemo.GroupName(k)))

						' The threshold is tested against the number of answers in the whole
						' session, not the ten kept answers.
						If results.GetAnswers().Length < NUM_RESPONSES_DISPLAYED Then
							result = question.GetResults(demoGroup).GenerateResultsFor(topResults.GetAnswers(), False)
						Else
							result = question.GetResults(demoGroup).GenerateResultsFor(topResults.GetAnswers(), True)
						End If

						' j + demoOn turns a group index within one demographic into a position
						' across all selected demographics; with demographics of 2 and 3 groups,
						' the second demographic's groups land at positions 2, 3 and 4.
						data(j + demoOn).Add(result)
						totalsData(j + demoOn).Add(0)

					Next
				Next

				demoOn += demographic.GroupCount
			Next

			' Row labels come from the last result built above; every column was generated against
			' the same top answers, so any column's answer list would give the same labels.
			Dim result_answers As String() = result.GetAnswers()

			For i As Integer = 0 To result_answers.Length - 1

				'see if the answer is concidered correct
				Dim correct As Boolean = False
				Dim classValue As String = ""
				Dim styleValue As String = ""

				Select Case question.TPQuestionType
					Case TTQuestionType.Numeric
						If numericQuestion.IsGraded Then
							' A graded numeric answer counts as correct when it equals the
							' acceptable value or falls within the range; ungraded questions mark
							' nothing correct.
							If IsAcceptableValue(numericQuestion, result_answers(i)) OrElse IsInRange(numericQuestion, result_answers(i)) Then
								correct = True
							Else
								correct = False
							End If
						Else
							correct = False
						End If

					Case TTQuestionType.ShortAnswer
						If shortAnswerQuestion.IsGraded Then
							If IsKeyword(shortAnswerQuestion, result_answers(i)) Then
								correct = True
							Else
								correct = False
							End If
						Else
							correct = False
						End If
				End Select

				' classValue goes on the label div and on each count div in the row, so a correct
				' answer's whole row gets the correctAnswer style.
				If correct Then classValue &= " class=""correctAnswer"""

				_htmlString?.AppendLine("<tr>")

				_htmlString?.AppendLine("<td class=""borderless-column"">")
				_htmlString?.Append("<div" & classValue & " style=""width: 120px;"">")

				_htmlString?.Append(HTMLEncode(result_answers(i)))
				If correct Then _htmlString?.Append(" " & TTBaseReport._correctAnswerIndicator)
				_htmlString?.AppendLine("</div>")
				_htmlString?.AppendLine("</td>")

				' Both counters restart on every row, because each row walks the same columns from
				' the left; index then selects the column's export entry.
				demoOn = 0
				index = 0

				For Each demographic In _selectedDemographics
					For j As Integer = 0 To demographic.GroupCount - 1
						For k As Integer = 0 To _sliceByDemo.GroupCount - 1
							Dim classes As String = ""
							styleValue = ""

							' The last slice sub-column of each group gets a thick right border,
							' which visually closes that group's block.
							If k = (_sliceByDemo.GroupCount - 1) Then
								If classes <> "" Then classes &= " "
								classes &= "rightThick"
							End If

							' The last answer row gets the thick bottom border only when no totals
							' row will follow.
							If i = result_answers.Length - 1 AndAlso Not _displayTotals Then
								If classes <> "" Then classes &= " "
								classes &= "bottomThick"
							End If

							' Zero-based even rows (the first, third, ... row) get the white
							' highlight, giving alternating row fills.
							If i Mod 2 = 0 Then
								If classes <> "" Then classes &= " "
								classes &= "highlight-odd"
							End If

							If classes <> "" Then classes = " class=""" & classes & """"

							styleValue = " style=""width: 100px;"""

							_htmlString?.Append("<td" & classes & "><div" & classValue & styleValue & ">")

							Dim counts As Double() = data(j + demoOn)(k).GetCounts()
							Dim responseProportion As Double = 0

							' Running column totals are accumulated here while the rows are
							' written; AddSlicedTableTotals reads them afterwards.
							totalsData(j + demoOn)(k) += counts(i)

							Select Case _responseDisplay
								Case ResponseDisplayType.COUNT
									_htmlString?.Append(counts(i))
								Case ResponseDisplayType.PERCENT
									' The percentage denominator is the response count of the
									' whole row group j, not of the merged group and slice cell.
									' Example: 4 counts against 20 responses gives 0.2, written as
									' 20.00 through XPercent; a denominator of 0 leaves 0.
									Dim denom As Double = demographic.GetGroupResults(j, question).Responses

									If denom <> 0 Then
										responseProportion = counts(i) / denom
									End If

									_htmlString?.Append(DisplayString(My.Resources.Localization.XPercent, Math.Round(responseProportion * 100, 2).ToString("f2")))
								Case Else
							End Select
							_htmlString?.AppendLine("</div></td>")

							' The entry at index belongs to this column because AddRespondersTable
							' added the entries in this same demographic, group and slice order.
							Dim demorep = _flattenedDemographicOptionsData(index)

							Dim demoReport As List(Of ResponseCountsData)

							' The first row creates the column's list; every later row appends to
							' it.
							If Not _currentQuestionData.demographicResults.ContainsKey(demorep.guid) Then
								demoReport = New List(Of ResponseCountsData)
								_currentQuestionData.demographicResults.Add(demorep.guid, demoReport)
							Else
								demoReport = _currentQuestionData.demographicResults.Item(demorep.guid)
							End If

							Dim responseCountsData As New ResponseCountsData
							responseCountsData.text = result_answers(i)
							' The boolean correctness found above becomes a Positive or Negative
							' value type for the export.
							responseCountsData.correctValue = TTBaseReportExportData.getCorrectValue(If(correct, TTValueType.Positive, TTValueType.Negative))

							' The export stores only the field for the current display mode: count
							' for COUNT, percentage (a 0 to 1 proportion) for PERCENT.
							Select Case _responseDisplay
								Case ResponseDisplayType.COUNT
									responseCountsData.count = counts(i)
								Case ResponseDisplayType.PERCENT
									responseCountsData.percentage = responseProportion
							End Select

							demoReport.Add(responseCountsData)

							index += 1
						Next
					Next

					demoOn += demographic.GroupCount
				Next

				_htmlString?.AppendLine("</tr>")
			Next

			If DisplayTotals Then
				AddSlicedTableTotals(question, data, totalsData)
			End If

		Else
			' Without slicing, each group of each selected demographic is one column.
			AddNotSlicedTableHeading()

			'show the four separate demographic groups separatly.
			'not sliced by demographics
			Dim data As New List(Of TTResults)
			Dim totalsData As New List(Of Double)

			Dim result As New TTResults()

			For Each demographic In _selectedDemographics
				For i As Integer = 0 To demographic.GroupCount - 1

					' Uses the same threshold and top answer list as the sliced branch, so the
					' rows match whichever mode is used.
					If results.GetAnswers().Length < NUM_RESPONSES_DISPLAYED Then
						result = demographic.GetGroupResults(i, question).GenerateResultsFor(topResults.GetAnswers(), False)
					Else
						result = demographic.GetGroupResults(i, question).GenerateResultsFor(topResults.GetAnswers(), True)
					End If

					data.Add(result)
					totalsData.Add(0)
				Next
			Next

			' As in the sliced branch, the labels come from the last generated column result.
			Dim result_answers As String() = result.GetAnswers()

			For i As Integer = 0 To result_answers.Length - 1
				_htmlString?.AppendLine("<tr>")

				'see if the answer is concidered correct
				Dim correct As Boolean = False

				Select Case question.TPQuestionType
					Case TTQuestionType.Numeric
						If numericQuestion.IsGraded Then
							If IsAcceptableValue(numericQuestion, result_answers(i)) OrElse IsInRange(numericQuestion, result_answers(i)) Then
								correct = True
							Else
								correct = False
							End If
						Else
							correct = False
						End If

					Case TTQuestionType.ShortAnswer
						If shortAnswerQuestion.IsGraded Then
							If IsKeyword(shortAnswerQuestion, result_answers(i)) Then
								correct = True
							Else
								correct = False
							End If
						Else
							correct = False
						End If
				End Select

				Dim classValue As String = ""
				Dim styleValue As String = ""

				If correct Then classValue &= " class=""correctAnswer"""

				_htmlString?.AppendLine("<td class=""borderless-column"">")
				_htmlString?.Append("<div" & classValue & " style=""width: 120px;"">")

				_htmlString?.Append(HTMLEncode(result_answers(i)))
				If correct Then _htmlString?.Append(" " & TTBaseReport._correctAnswerIndicator)
				_htmlString?.AppendLine("</div>")
				_htmlString?.AppendLine("</td>")

				' demoGroup is the column offset of the current demographic; with demographics of
				' 2 and 3 groups it is 0 and then 2.
				Dim demoGroup As Integer = 0
				index = 0

				For Each demographic In _selectedDemographics
					For j As Integer = 0 To demographic.GroupCount - 1
						' Every unsliced column is a group of its own, so every cell gets the
						' thick right border.
						Dim classes As String = "rightThick"

						If i = result_answers.Length - 1 AndAlso Not _displayTotals Then
							If classes <> "" Then classes &= " "
							classes &= "bottomThick"
						End If

						If i Mod 2 = 0 Then
							If classes <> "" Then classes &= " "
							classes &= "highlight-odd"
						End If

						If classes <> "" Then classes = " class=""" & classes & """"

						styleValue = " style=""width: 100px;"""

						_htmlString?.Append("<td" & classes & "><div" & classValue & styleValue & ">")

						Dim counts As Double() = data(j + demoGroup).GetCounts()
						Dim responseProportion As Double = 0

						totalsData(j + demoGroup) += counts(i)

						Select Case _responseDisplay
							Case ResponseDisplayType.COUNT
								_htmlString?.Append(counts(i))
							Case ResponseDisplayType.PERCENT
								' The denominator is the column group's full response count from
								' GetGroupResults, looked up again for each cell.
								Dim denom As Double = demographic.GetGroupResults(j, question).Responses

								If denom <> 0 Then
									responseProportion = counts(i) / denom
								End If

								_htmlString?.Append(DisplayString(My.Resources.Localization.XPercent, Math.Round(responseProportion * 100, 2).ToString("F2")))
							Case Else
						End Select
						_htmlString?.AppendLine("</div></td>")

						Dim demorep = _flattenedDemographicOptionsData(index)

						Dim demoReport As List(Of ResponseCountsData)

						If Not _currentQuestionData.demographicResults.ContainsKey(demorep.guid) Then
							demoReport = New List(Of ResponseCountsData)
							_currentQuestionData.demographicResults.Add(demorep.guid, demoReport)
						Else
							demoReport = _currentQuestionData.demographicResults.Item(demorep.guid)
						End If

						Dim responseCountsData As New ResponseCountsData
						responseCountsData.text = result_answers(i)
						responseCountsData.correctValue = TTBaseReportExportData.getCorrectValue(If(correct, TTValueType.Positive, TTValueType.Negative))

						Select Case _responseDisplay
							Case ResponseDisplayType.COUNT
								responseCountsData.count = counts(i)
							Case ResponseDisplayType.PERCENT
								responseCountsData.percentage = responseProportion
						End Select

						demoReport.Add(responseCountsData)

						index += 1
					Next

					demoGroup += demographic.GroupCount
				Next
			Next

			' The totals row uses the sums built up in totalsData during the loop above.
			If DisplayTotals Then
				AddNotSlicedTableTotals(question, data, totalsData)
			End If
		End If

		_htmlString?.AppendLine("</tbody></table></div>")
	End Sub

	''' <summary>
	''' Rows are the question's fixed answers in Answers order, and counts(i) of each column's
	''' results is read as the count for answer i; unlike the numeric and short answer path, no
	''' top-answer regeneration takes place.
	''' </summary>
	Protected Sub AddResponseTable(question As ITTMultiChoiceQuestion)
		_htmlString?.AppendLine("<div style=""float: left; width: 100%; padding-bottom: 26px"">")
		_htmlString?.AppendLine("<table class=""report-table"">")
		_htmlString?.AppendLine("<tbody>")

		Dim index As Integer = 0
		Dim demoRep As DemographicOptionData

		_currentQuestionData.demographicResults = New Dictionary(Of String, List(Of ResponseCountsData))

		If _sliceByDemo IsNot Nothing Then
			Dim data As New List(Of List(Of TTResults))
			Dim totalsData As New List(Of List(Of Double))

			AddSlicedTableHeading()

			'add rows of results
			Dim demoOn As Integer = 0

			For Each demographic In _selectedDemographics
				For i As Integer = 0 To demographic.GroupCount - 1
					data.Add(New List(Of TTResults))
					totalsData.Add(New List(Of Double))

					For j As Integer = 0 To _sliceByDemo.GroupCount - 1
						Dim demoGroup = TTDemographic.MergeExclusive(demographic.GetGroup(demographic.GroupName(i)), _sliceByDemo.GetGroup(_sliceByDemo.GroupName(j)))

						' Each sliced cell holds the raw results of the merged group for this
						' question.
						data(i + demoOn).Add(question.GetResults(demoGroup))
						totalsData(i + demoOn).Add(0)
					Next
				Next
				demoOn += demographic.GroupCount
			Next

			Dim ans As TTAnswer = Nothing

			For i As Integer = 0 To question.AnswerCount - 1
				ans = question.Answers(i)

				Dim classValue As String = ""
				Dim styleValue As String = ""

				' Correctness comes from the answer's own IsCorrect flag, and the style is applied
				' to every cell of the row.
				If ans.IsCorrect Then classValue &= " class=""correctAnswer"""

				_htmlString?.AppendLine("<tr>")

				_htmlString?.AppendLine("<td class=""borderless-column"">")
				_htmlString?.Append("<div" & classValue & " style=""width: 120px;"">")

				' The correct answer label uses the questionText template with the indicator as
				' its third part; other answers use the incorrectAnswerText template.
				Dim bullet = question.GetBullet(ans)

				If ans.IsCorrect Then
					_htmlString?.Append(DisplayString(My.Resources.Localization.questionText, HTMLEncode(bullet), HTMLEncode(ans.Text), " " & TTBaseReport._correctAnswerIndicator))
				Else
					_htmlString?.Append(DisplayString(My.Resources.Localization.incorrectAnswerText, HTMLEncode(bullet), HTMLEncode(ans.Text)))
				End If
				_htmlString?.AppendLine("</div>")
				_htmlString?.AppendLine("</td>")

				demoOn = 0
				index = 0

				For Each demographic In _selectedDemographics
					For j As Integer = 0 To demographic.GroupCount - 1
						For k As Integer = 0 To _sliceByDemo.GroupCount - 1
							Dim classes As String = ""
							styleValue = ""

							If k = _sliceByDemo.GroupCount - 1 Then
								If classes <> "" Then classes &= " "
								classes &= "rightThick"
							End If

							' Same border and highlight rules as in the numeric path, keyed on the
							' answer index i and AnswerCount.
							If i = question.AnswerCount - 1 AndAlso Not _displayTotals Then
								If classes <> "" Then classes &= " "
								classes &= "bottomThick"
							End If

							If i Mod 2 = 0 Then
								If classes <> "" Then classes &= " "
								classes &= "highlight-odd"
							End If

							If classes <> "" Then classes = " class=""" & classes & """"

							styleValue = " style=""width: 100px;"""

							_htmlString?.Append("<td" & classes & "><div" & classValue & styleValue & ">")

							Dim counts As Double() = data(j + demoOn)(k).GetCounts()
							Dim responseProportion As Double = 0

							totalsData(j + demoOn)(k) += counts(i)

							Select Case _responseDisplay
								Case ResponseDisplayType.COUNT
									_htmlString?.Append(counts(i))
								Case ResponseDisplayType.PERCENT
									' The percentage again divides by the row group's full
									' response count; a zero count leaves the proportion at 0.
									Dim denom As Double = demographic.GetGroupResults(j, question).Responses

									If denom <> 0 Then
										responseProportion = counts(i) / denom
									End If

									_htmlString?.Append(DisplayString(My.Resources.Localization.XPercent, Math.Round(responseProportion * 100, 2).ToString("f2")))
								Case Else
							End Select
							_htmlString?.AppendLine("</div></td>")

							demoRep = _flattenedDemographicOptionsData(index)

							Dim demoReport As List(Of ResponseCountsData)

							If Not _currentQuestionData.demographicResults.ContainsKey(demoRep.guid) Then
								demoReport = New List(Of ResponseCountsData)
								_currentQuestionData.demographicResults.Add(demoRep.guid, demoReport)
							Else
								demoReport = _currentQuestionData.demographicResults.Item(demoRep.guid)
							End If

							Dim responseCountsData As New ResponseCountsData
							' The export bullet gets the localized bullet punctuation appended,
							' and correctValue comes from the answer's ValueType instead of a true
							' or false flag.
							responseCountsData.bullet = bullet & My.Resources.Localization.bulletPunctuation
							responseCountsData.text = ans.Text
							responseCountsData.correctValue = TTBaseReportExportData.getCorrectValue(ans.ValueType)
							Select Case _responseDisplay
								Case ResponseDisplayType.COUNT
									responseCountsData.count = counts(i)
								Case ResponseDisplayType.PERCENT
									responseCountsData.percentage = responseProportion
							End Select

							demoReport.Add(responseCountsData)

							index += 1
						Next
					Next

					demoOn += demographic.GroupCount
				Next

				_htmlString?.AppendLine("</tr>")
			Next

			If DisplayTotals Then
				AddSlicedTableTotals(question, data, totalsData)
			End If

		Else

			'not sliced by demographics
			Dim data As New List(Of TTResults)
			Dim totalsData As New List(Of Double)

			'show the four separate demographic groups separatly.
			AddNotSlicedTableHeading()

			For Each demographic In _selectedDemographics
				For i As Integer = 0 To demographic.GroupCount - 1
					' Without slicing, each column uses the group's own results for the question
					' directly.
					data.Add(demographic.GetGroupResults(i, question))
					totalsData.Add(0)
				Next
			Next

			Dim ans As TTAnswer = Nothing

			For i As Integer = 0 To question.AnswerCount - 1
				ans = question.Answers(i)

				Dim classValue As String = ""
				Dim styleValue As String = ""

				If ans.IsCorrect Then classValue &= " class=""correctAnswer"""

				_htmlString?.AppendLine("<tr>")

				_htmlString?.AppendLine("<td class=""borderless-column"">")
				_htmlString?.Append("<div" & classValue & " style=""width: 120px;"">")

				Dim bullet = question.GetBullet(ans)

				If ans.IsCorrect Then
					_htmlString?.Append(DisplayString(My.Resources.Localization.questionText, HTMLEncode(bullet), HTMLEncode(ans.Text), " " & TTBaseReport._correctAnswerIndicator))
				Else
					_htmlString?.Append(DisplayString(My.Resources.Localization.incorrectAnswerText, HTMLEncode(bullet), HTMLEncode(ans.Text)))
				End If
				_htmlString?.AppendLine("</div>")
				_htmlString?.AppendLine("</td>")

				Dim demoGroup As Integer = 0
				index = 0

				For Each demographic In _selectedDemographics
					For j As Integer = 0 To demographic.GroupCount - 1
						Dim classes As String = "rightThick"

						' The last answer row carries bottomThick only when no totals row follows.
						If i = question.AnswerCount - 1 AndAlso Not _displayTotals Then
							If classes <> "" Then classes &= " "
							classes &= "bottomThick"
						End If

						If i Mod 2 = 0 Then
							If classes <> "" Then classes &= " "
							classes &= "highlight-odd"
						End If

						If classes <> "" Then classes = " class=""" & classes & """"

						styleValue = " style=""width: 100px;"""

						_htmlString?.Append("<td" & classes & "><div" & classValue & styleValue & ">")

						Dim counts As Double() = data(j + demoGroup).GetCounts()
						Dim responseProportion As Double = 0

						' Column sums are built up row by row for the optional totals row.
						totalsData(j + demoGroup) += counts(i)

						Select Case _responseDisplay
							Case ResponseDisplayType.COUNT
								_htmlString?.Append(counts(i))
							Case ResponseDisplayType.PERCENT
								Dim denom As Double = demographic.GetGroupResults(j, question).Responses

								If denom <> 0 Then
									responseProportion = counts(i) / denom
								End If

								_htmlString?.Append(DisplayString(My.Resources.Localization.XPercent, Math.Round(responseProportion * 100, 2).ToString("F2")))
							Case Else
						End Select
						_htmlString?.AppendLine("</div></td>")

						' The export entry for this column is found by the same running index the
						' responders table used to add it.
						demoRep = _flattenedDemographicOptionsData(index)

						Dim demoReport As List(Of ResponseCountsData)

						If Not _currentQuestionData.demographicResults.ContainsKey(demoRep.guid) Then
							demoReport = New List(Of ResponseCountsData)
							_currentQuestionData.demographicResults.Add(demoRep.guid, demoReport)
						Else
							demoReport = _currentQuestionData.demographicResults.Item(demoRep.guid)
						End If

						Dim responseCountsData As New ResponseCountsData
						responseCountsData.bullet = bullet & My.Resources.Localization.bulletPunctuation
						responseCountsData.text = ans.Text
						responseCountsData.correctValue = TTBaseReportExportData.getCorrectValue(ans.ValueType)
						Select Case _responseDisplay
							Case ResponseDisplayType.COUNT
								responseCountsData.count = counts(i)
							Case ResponseDisplayType.PERCENT
								responseCountsData.percentage = responseProportion
						End Select

						demoReport.Add(responseCountsData)

						index += 1
					Next

					demoGroup += demographic.GroupCount
				Next
			Next

			If DisplayTotals Then
				AddNotSlicedTableTotals(question, data, totalsData)
			End If
		End If

		_htmlString?.AppendLine("</tbody></table></div>")
	End Sub

	''' <summary>
	''' Writes the totals row from the sums built up while the answer rows were written; every cell
	''' gets bottomThick and totals, and the last slice of each group also gets rightThick. In
	''' percent mode the sum is divided by the row group's whole response count, the same
	''' denominator as the cells above, so cells of 10.00 and 25.00 in one column total 35.00.
	''' </summary>
	Private Sub AddSlicedTableTotals(question As ITTQuestion, resultData As List(Of List(Of TTResults)), totalsData As List(Of List(Of Double)))
		_htmlString?.AppendLine("<tr>")
		_htmlString?.AppendLine("<td class=""borderless-column"">")
		_htmlString?.AppendLine("<div style=""font-weight: bold; width: 120px;"">" & My.Resources.Localization.totals & "</div></td>")
		Dim demoGroup As Integer = 0
		For Each demographic In _selectedDemographics
			For j As Integer = 0 To demographic.GroupCount - 1
				For k As Integer = 0 To _sliceByDemo.GroupCount - 1

					Dim classVal As String = "bottomThick"
					If k = _sliceByDemo.GroupCount - 1 Then
						classVal &= " rightThick"
					End If
					classVal &= " totals"
					classVal = " class=""" & classVal & """"

					Dim rData = resultData(j + demoGroup)(k)
					Select Case ReportResponseDisplayType

						Case ReportResponseDisplayType.COUNT
							_htmlString?.AppendLine("<td" & classVal & ">" & totalsData(j + demoGroup)(k).ToString & "</td>")
						Case ReportResponseDisplayType.PERCENT
							Dim rPercent As Double = 0

							' A group with zero responses shows 0 instead of dividing.
							If demographic.GetGroupResults(j, question).Responses <> 0 Then
								rPercent = totalsData(j + demoGroup)(k) / demographic.GetGroupResults(j, question).Responses
							End If
							_htmlString?.AppendLine("<td" & classVal & ">" & DisplayString(My.Resources.Localization.XPercent, Math.Round(rPercent * 100, 2).ToString("F2")) & "</td>")
					End Select
				Next

			Next
			demoGroup += demographic.GroupCount
		Next

		_htmlString?.AppendLine("</tr>")
	End Sub

	''' <summary>
	''' Writes the unsliced totals row; every cell gets bottomThick, rightThick and totals. In
	''' percent mode the denominator is the Responses of the results object built for that column,
	''' rather than the fresh GetGroupResults call the cells use.
	''' </summary>
	Private Sub AddNotSlicedTableTotals(question As ITTQuestion, resultData As List(Of TTResults), totalsData As List(Of Double))

		Dim demoGroup As Integer = 0
		_htmlString?.AppendLine("<tr>")
		_htmlString?.AppendLine("<td class=""borderless-column"">")
		_htmlString?.AppendLine("<div style=""font-weight: bold; width: 120px;"">" & My.Resources.Localization.totals & "</div></td>")

		For Each demographic In _selectedDemographics
			For j As Integer = 0 To demographic.GroupCount - 1

				Dim classVal As String = " class = ""bottomThick rightThick totals"""

				Dim rData = resultData(j + demoGroup)
				Select Case ReportResponseDisplayType

					Case ReportResponseDisplayType.COUNT
						_htmlString?.AppendLine("<td" & classVal & ">" & totalsData(j + demoGroup) & "</td>")
					Case ReportResponseDisplayType.PERCENT
						Dim rPercent As Double = 0

						If rData.Responses <> 0 Then
							rPercent = totalsData(j + demoGroup) / rData.Responses
						End If
						_htmlString?.AppendLine("<td" & classVal & ">" & DisplayString(My.Resources.Localization.XPercent, Math.Round(rPercent * 100, 2).ToString("F2")) & "</td>")
				End Select


			Next
			demoGroup += demographic.GroupCount
		Next

		_htmlString?.AppendLine("</tr>")
	End Sub

	'-----------------------------------------------
	' Method: AddLegend
	' Adds the legend which indicates which
	' color represents the rest of the participants excluded
	' from any group
	'-----------------------------------------------
	Protected Sub AddLegend()
		' Writes a one-row table with the same headings as the response tables and one color
		' swatch per column, in column order, so each swatch sits under the column whose bars
		' share its color. Colors are taken at index Mod Colors.Length, so a shorter palette
		' repeats instead of running past its end.
		_htmlString?.AppendLine("<div style=""float: left; width: 100%; padding-bottom: 26px"">")
		_htmlString?.AppendLine("<table class=""report-table"">")
		_htmlString?.AppendLine("<tbody>")

		Dim index As Integer

		If _sliceByDemo IsNot Nothing Then
			AddSlicedTableHeading()

			_htmlString?.AppendLine("<tr>")
			_htmlString?.AppendLine("<td class='borderless-column'>")
			_htmlString?.AppendLine("<div style='font-weight: bold; width: 120px;'>" & My.Resources.Localization.chartLegend & "</div>")
			_htmlString?.AppendLine("</td>")

			index = 0

			For Each demographic In _selectedDemographics
				For i As Integer = 0 To demographic.GroupCount - 1
					For j As Integer = 0 To _sliceByDemo.GroupCount - 1
						If j = _sliceByDemo.GroupCount - 1 Then
							_htmlString?.AppendLine("<td class='legend highlight-odd bottomThick rightThick'>")
						Else
							_htmlString?.AppendLine("<td class='legend highlight-odd bottomThick'>")
						End If

						' For an opaque color, Hex of ToArgb gives eight hex digits, and removing
						' the first two drops the alpha byte, leaving the six-digit form the CSS
						' background color needs.
						_htmlString?.AppendLine("<div class='legend' style='width: 100px; background-color: #" & Hex(_chartData.Colors(index Mod _chartData.Colors.Length).ToArgb()).ToString().Remove(0, 2) & ";'>&nbsp;</div>")
						_htmlString?.AppendLine("</td>")

						index += 1
					Next
				Next
			Next

			_htmlString?.AppendLine("</tr>")
		Else
			AddNotSlicedTableHeading()

			_htmlString?.AppendLine("<tr>")
			_htmlString?.AppendLine("<td class='borderless-column'>")
			_htmlString?.AppendLine("<div style='font-weight: bold; width: 120px;'>" & My.Resources.Localization.chartLegend & "</div>")
			_htmlString?.AppendLine("</td>")

			'showing the four separate demographic groups
			index = 0

			For Each demographic In _selectedDemographics
				For i As Integer = 0 To demographic.GroupCount - 1
					' Each unsliced swatch cell closes its own group block, so every cell gets
					' rightThick.
					_htmlString?.AppendLine("<td class='legend highlight-odd bottomThick rightThick'>")
					_htmlString?.AppendLine("<div class='legend' style='width: 100px; background-color: #" & Hex(_chartData.Colors(index Mod _chartData.Colors.Length).ToArgb()).ToString().Remove(0, 2) & ";'>&nbsp;</div>")
					_htmlString?.AppendLine("</td>")

					index += 1
				Next
			Next

			_htmlString?.AppendLine("</tr>")
		End If
		_htmlString?.AppendLine("</tbody></table></div>")
	End Sub

	'-----------------------------------------------
	' Method: AddChart
	' Adds the chart object to the report
	'-----------------------------------------------
	Protected Sub AddChartBitmap(ByVal question As ITTQuestion)
		' Essay, matching and both M2M types get no chart. Other types outside the two cases below
		' leave data empty, which the emptiness check further down treats as nothing to chart.
		If question.TPQuestionType = TTQuestionType.M2M _
			OrElse question.TPQuestionType = TTQuestionType.M2MOld _
			OrElse question.TPQuestionType = TTQuestionType.Essay _
			OrElse question.TPQuestionType = TTQuestionType.Matching Then
			Exit Sub
		End If

		' get responses for each question for every
		' demographic the user has selected
		' also need to exclude those who didn't answer the question
		' create the demographic group if it doesn't exist
		Dim data As New List(Of List(Of TTResults))

		' data holds one inner list per group: one entry per slice group when sliced, a single
		' entry otherwise. SetupChartData sizes the colors from this shape.
		Select Case question.TPQuestionType
			Case TTQuestionType.MultiChoice, TTQuestionType.MultiChoiceMulti, TTQuestionType.PriorityRanking

				If _sliceByDemo IsNot Nothing Then
					Dim demoOn As Integer = 0
					For Each demographic In _selectedDemographics
						For j As Integer = 0 To demographic.GroupCount - 1

							' create a list of responses data for this demographic
							data.Add(New List(Of TTResults))
							For k As Integer = 0 To _sliceByDemo.GroupCount - 1

								' create a combined demographic from the selected demographic and the 
								' sliced by demographic and then request the results
								Dim demoGroup = TTDemographic.MergeExclusive(demographic.GetGroup(demographic.GroupName(j)), _sliceByDemo.GetGroup(_sliceByDemo.GroupName(k)))

								' Same merged group per cell as the table, so chart bars match the
								' table's sliced columns.
								data(j + demoOn).Add(question.GetResults(demoGroup))
							Next
						Next

						demoOn += demographic.GroupCount
					Next
				Else
					Dim demoOn As Integer = 0
					For Each demographic In _selectedDemographics
						For j As Integer = 0 To demographic.GroupCount - 1

							' create a list of responses data for this demographic
							data.Add(New List(Of TTResults))

							' show the actual groups defined by the user
							data(j + demoOn).Add(demographic.GetGroupResults(j, question))
						Next
						demoOn += demographic.GroupCount
					Next
				End If

			Case TTQuestionType.Numeric, TTQuestionType.ShortAnswer
				Dim results As TTResults = question.GetResults()
				Dim topResults As TTResults = results.ShowTopResults(10, False)

				If _sliceByDemo IsNot Nothing Then
					'--- Note that we already have the results for everyone who answered the question
					'--- But because we also show the votes for the top responses, 
					'--- We need to re-get the results for each demo group just those top responses

					'Sliced by demographics, the Participant groups are related by an AND relationship.
					'We 'slice' the First Participant group by the second, meaning that the remaining Participants 
					'must be linked with the Slice By demographics.
					'For eg: a participants who is in group 'Male' from  demoGroup#1
					'and group 'Grad Student' from demoGroup#2
					'would only display 'Male' 'Grad Student' if we are slicing by the demoGroup#1
					'If we are slicing by demoGroup#2, the participant would display as 'Grad Student' 'Male'

					' show the effect of the additional demographic
					' create a list of responses data for this demographic
					Dim result As New TTResults()
					Dim demoOn As Integer = 0
					For Each demographic In _selectedDemographics

						For j As Integer = 0 To demographic.GroupCount - 1
							data.Add(New List(Of TTResults))
							For k As Integer = 0 To _sliceByDemo.GroupCount - 1

								' create a combined demographic from the selected demographic and the 
								' sliced by demographic and then request the results
								Dim demoGroup = TTDemographic.MergeExclusive(demographic.GetGroup(demographic.GroupName(j)), _sliceByDemo.GetGroup(_sliceByDemo.GroupName(k)))

								' The same threshold and top answer list as the table are used, so
								' the chart shows exactly the table's rows.
								If results.GetAnswers().Length < NUM_RESPONSES_DISPLAYED Then
									result = question.GetResults(demoGroup).GenerateResultsFor(topResults.GetAnswers(), False)
								Else
									result = question.GetResults(demoGroup).GenerateResultsFor(topResults.GetAnswers(), True)
								End If

								data(j + demoOn).Add(result)
							Next
						Next
						demoOn += demographic.GroupCount
					Next
				Else
					' show the actual groups defined by the user
					Dim result As New TTResults()
					Dim demoOn As Integer = 0
					For Each demographic In _selectedDemographics
						For j As Integer = 0 To demographic.GroupCount - 1
							data.Add(New List(Of TTResults))
							If results.GetAnswers().Length < NUM_RESPONSES_DISPLAYED Then
								result = demographic.GetGroupResults(j, question).GenerateResultsFor(topResults.GetAnswers(), False)
							Else
								result = demographic.GetGroupResults(j, question).GenerateResultsFor(topResults.GetAnswers(), True)
							End If
							data(j + demoOn).Add(result)
						Next
						demoOn += demographic.GroupCount
					Next
				End If
		End Select

		'Do not print chart if empty.
		Dim allResultsEmpty As Boolean = True

		' Multiple-choice types count as empty only when every answer count in every result is
		' zero; the others only when every result list has no entries. The Exit For checks at each
		' level stop all three loops at the first non-empty result.
		For Each resultList In data
			For Each result In resultList
				If question.TPQuestionType = TTQuestionType.MultiChoice Or question.TPQuestionType = TTQuestionType.MultiChoiceMulti Or question.TPQuestionType = TTQuestionType.PriorityRanking Then
					For Each res In result.Results
						If res.Count > 0 Then
							allResultsEmpty = False
						End If
						If Not allResultsEmpty Then
							Exit For
						End If
					Next
				Else
					If result.Results.Count > 0 Then
						allResultsEmpty = False
					End If
				End If
				If Not allResultsEmpty Then
					Exit For
				End If
			Next
			If Not allResultsEmpty Then
				Exit For
			End If
		Next

		If allResultsEmpty Then
			Exit Sub
		End If

		SetupChartData(data)

		' The image is shifted so the chart lines up under the table: margin-left is 150 minus
		' ChartOffSet.X, read after GenerateImage has run; an offset of 40 gives a 110px margin.
		Dim left As Integer = 150
		Dim right As Integer = 40

		Dim byteImage = _chartGenerator.GenerateImage(_chartData)
		right = _chartData.ChartOffSet.X
		' The path returned by SaveChart is used as the image source unchanged.
		Dim imagePath As String = SaveChart(byteImage, question)

		' The legend is written before the image, and it reads the colors SetupChartData just set.
		AddLegend()
		_htmlString?.Append("<div style='float: left; position: relative; padding-left: 0; margin-left: " & left - right & "px;'>")
		_htmlString?.Append("<img src=""" & imagePath & """>")
		_htmlString?.Append("</div>")
	End Sub

	''' <summary>
	''' The named anchor is what ScrollToNextQuestion and ScrollToPreviousQuestion reach through
	''' Document.Links. The type label in parentheses depends on the question type; for MultiChoice,
	''' TrueFalse is checked before GroupAssignment, and any type not listed gets no label. The
	''' export gets the same text without the number through the questionTextWithoutBullet template,
	''' with the number moved into the bullet.
	''' </summary>
	Protected Sub AddQuestion(ByVal questionNumber As Integer, ByVal question As ITTQuestion)
		_htmlString?.Append("<div class='questionDiv' style='float: left; width: 100%;'>")
		_htmlString?.Append("<a name='" & question.Key & "' href=''></a>") ' So links can use this as a target to navigate clicks to this question.

		Dim text_type As String

		Select Case question.TPQuestionType
			Case TTQuestionType.Essay
				text_type = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.Essay)
			Case TTQuestionType.ShortAnswer
				text_type = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.ShortAnswer)
			Case TTQuestionType.MultiChoiceMulti
				text_type = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.MultiChoiceMultiResponse)
			Case TTQuestionType.MultiChoice
				Dim q = CType(question.Base, MultiChoiceQuestion)
				If q.TrueFalse Then
					text_type = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.TrueFalse)
				ElseIf q.GroupAssignment Then
					text_type = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.DemographicAssignment)
				Else
					text_type = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.MultiChoice)
				End If
			Case TTQuestionType.Numeric
				text_type = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.Numeric)
			Case TTQuestionType.Matching
				text_type = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.Matching)
			Case TTQuestionType.M2M
				text_type = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.M2M)
			Case TTQuestionType.M2MOld
				text_type = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.M2M)
			Case TTQuestionType.PriorityRanking
				text_type = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.PriorityRanking)
			Case TTQuestionType.UNKNOWN
				text_type = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.Unknown)
			Case Else
				text_type = String.Empty
		End Select

		_htmlString?.Append(DisplayString(My.Resources.Localization.questionText, CStr(questionNumber), HTMLEncode(question.Text), text_type))
		_htmlString?.Append("</div>")

		' The export fields are filled after the HTML, from the same text_type label.
		_currentQuestionData.questionType = TTBaseReportExportData.getQuestionType(question)
		_currentQuestionData.questionText = New BulletedLabel
		_currentQuestionData.questionText.bullet = questionNumber & My.Resources.Localization.bulletPunctuation
		_currentQuestionData.questionText.text = DisplayString(My.Resources.Localization.questionTextWithoutBullet, question.Text, text_type)
	End Sub

	''' <summary>
	''' Writes two header rows: the first has one header per selected group spanning all its slice
	''' sub-columns, the second has the slice group names under each of them, with rightThick on the
	''' last slice so the group blocks line up with the body rows.
	''' </summary>
	Private Sub AddSlicedTableHeading()
		_htmlString?.AppendLine("<tr>")
		_htmlString?.AppendLine("<th class=""borderless-column"">")
		_htmlString?.AppendLine("<div style=""width: 120px;""></div>")
		_htmlString?.AppendLine("</th>")

		For Each demographic In _selectedDemographics
			For i As Integer = 0 To demographic.GroupCount - 1

				' Header width equals the sub-column widths plus the gaps between them; with 3
				' slice groups that is 300 + 34 = 334 pixels.
				Dim width As Integer = ((100 * (_sliceByDemo.GroupCount)) + (17 * (_sliceByDemo.GroupCount - 1)))

				_htmlString?.AppendLine("<th colspan='" & _sliceByDemo.GroupCount & "'><div style='width: " & width & "px;'>" & HTMLEncode(demographic.GroupName(i)) & "</div></th>")
			Next
		Next

		_htmlString?.AppendLine("</tr>")

		_htmlString?.AppendLine("<tr>")
		_htmlString?.AppendLine("<td class=""borderless-column"">")
		_htmlString?.AppendLine("<div style=""width: 120px;""></div></td>")

		For Each demographic In _selectedDemographics
			For i As Integer = 0 To demographic.GroupCount - 1
				For j As Integer = 0 To _sliceByDemo.GroupCount - 1
					' The class attribute is opened here and its closing quote is added after any
					' extra class.
					Dim classes = " class=""sub-header"
					If j = _sliceByDemo.GroupCount - 1 Then
						classes &= " rightThick"
					End If

					classes &= """"

					_htmlString?.AppendLine("<td" & classes & "><div style='width: 100px;'>" & HTMLEncode(_sliceByDemo.GroupName(j)) & "</div></td>")
				Next
			Next
		Next
		_htmlString?.AppendLine("</tr>")
	End Sub

	''' <summary>
	''' One header row with a 100 pixel wide header per group across all selected demographics,
	''' after an empty label column.
	''' </summary>
	Private Sub AddNotSlicedTableHeading()
		_htmlString?.AppendLine("<tr>")
		_htmlString?.AppendLine("<th class=""borderless-column"">")
		_htmlString?.AppendLine("<div style=""width: 120px;""></div>")
		_htmlString?.AppendLine("</th>")

		For Each demographic In _selectedDemographics
			For j As Integer = 0 To demographic.GroupCount - 1
				_htmlString?.AppendLine("<th><div style='width: 100px;'>" & HTMLEncode(demographic.GroupName(j)) & "</div></th>")
			Next
		Next

		_htmlString?.AppendLine("</tr>")
	End Sub

	''' <summary>
	''' Has to run before any response table: it rebuilds _exportData.demographicOptions and
	''' _flattenedDemographicOptionsData from scratch. When sliced, the export gets one parent per
	''' group with its slices as children, while the flat list holds only the children; when
	''' unsliced, each group is both a top-level option and a flat entry. Every column gets a fresh
	''' GUID, so keys are unique within a run but differ between runs.
	''' </summary>
	Private Sub AddRespondersTable()
		_htmlString?.AppendLine("<div style=""float: left; width: 100%; padding-bottom: 26px"">")
		_htmlString?.AppendLine("<table class=""report-table"">")
		_htmlString?.AppendLine("<tbody>")

		_exportData.demographicOptions = New List(Of DemographicOptionData)
		_flattenedDemographicOptionsData = New List(Of DemographicOptionData)
		Dim parentData As DemographicOptionData
		Dim childData As DemographicOptionData

		If _sliceByDemo IsNot Nothing _
			AndAlso _selectedDemographics IsNot Nothing Then
			AddSlicedTableHeading()
			_htmlString?.AppendLine("<tr><td class=""borderless-column"">")
			_htmlString?.AppendLine("<div style=""width: 120px;"">" & My.Resources.Localization.responders & "</div>")
			_htmlString?.AppendLine("</td>")

			For Each demographic In _selectedDemographics
				For j As Integer = 0 To demographic.GroupCount - 1
					parentData = New DemographicOptionData
					parentData.name = demographic.GroupName(j)
					parentData.slices = New List(Of DemographicOptionData)
					_exportData.demographicOptions.Add(parentData)
					For k As Integer = 0 To _sliceByDemo.GroupCount - 1
						' The responder count is the size of the row group merged with the slice
						' group and then with the session's active participants.
						Dim demo = TTDemographic.MergeExclusive(TTDemographic.MergeExclusive(demographic.GetGroup(demographic.GroupName(j)), _sliceByDemo.GetGroup(_sliceByDemo.GroupName(k))), _session.ActiveParticipants)
						Dim classVal As String = " class=""bottomThick highlight-odd"
						If k = _sliceByDemo.GroupCount - 1 Then
							classVal &= " rightThick"
						End If
						classVal &= """"
						_htmlString?.AppendLine("<td" & classVal & "><div style=""width: 100px;"">" & demo.Count & "</div></td>")

						childData = New DemographicOptionData
						childData.name = _sliceByDemo.GroupName(k)
						' The GUID only has to be unique; the response tables use it as their
						' demographicResults key for this column.
						childData.guid = TTSessionLibrary.PublicMethods.ShowGUID(Guid.NewGuid)
						childData.responderCount = demo.Count
						parentData.slices.Add(childData)

						_flattenedDemographicOptionsData.Add(childData)
					Next
				Next
			Next
		ElseIf _selectedDemographics IsNot Nothing Then
			' Unsliced, each group's count comes from merging the group with the active
			' participants.
			AddNotSlicedTableHeading()
			_htmlString?.AppendLine("<tr><td class=""borderless-column"">")
			_htmlString?.AppendLine("<div style=""width: 120px;"">" & My.Resources.Localization.responders & "</div>")
			_htmlString?.AppendLine("</td>")

			For Each demographic In _selectedDemographics
				For j As Integer = 0 To demographic.GroupCount - 1
					Dim demo = TTDemographic.MergeExclusive(demographic.GetGroup(demographic.GroupName(j)), _session.ActiveParticipants)
					_htmlString?.AppendLine("<td class=""bottomThick rightThick highlight-odd""><div style=""width: 100px;"">" & demo.Count & "</div></td>")

					childData = New DemographicOptionData
					childData.name = demographic.GroupName(j)
					childData.guid = TTSessionLibrary.PublicMethods.ShowGUID(Guid.NewGuid)
					childData.responderCount = demo.Count
					_exportData.demographicOptions.Add(childData)

					_flattenedDemographicOptionsData.Add(childData)
				Next
			Next
		End If

		' Closes the single responders row opened in whichever branch ran, together with its table
		' and wrapper div.
		_htmlString?.AppendLine("</tr></tbody></table></div>")
	End Sub

	''' <summary>
	''' DisplayReport writes to _exportData even in its early exits, so this has to have been called
	''' before DisplayReport; the same instance is returned to the caller and filled during
	''' rendering.
	''' </summary>
	Protected Overrides Function InitializeExportData() As TTBaseReportExportData
		_exportData = New TTDemographicComparisonExportData
		Return _exportData
	End Function

	''' <summary>
	''' The options panel gets this report, the browser and the session, and is named
	''' pnlReportOptions.
	''' </summary>
	Public Overrides Function GetOptions(browser As WebBrowser) As BaseReportOptions
		Dim ctl As BaseReportOptions = New DemographicComparisonReportOptions(Me, browser, _session)

		ctl.Name = "pnlReportOptions"

		Return ctl
	End Function

	''' <summary>
	''' Advances to the next anchor and wraps around; with 3 links, a position of 2 moves to 0.
	''' Nothing happens when the document has no links.
	''' </summary>
	Public Sub ScrollToNextQuestion(browser As WebBrowser)
		If browser.Document.Links.Count > 0 Then
			_currentQuestion = (_currentQuestion + 1) Mod browser.Document.Links.Count
			browser.Document.Links(_currentQuestion).ScrollIntoView(True)
		End If
	End Sub

	''' <summary>
	''' Steps back and wraps to the last link below 0; with 3 links, position 0 moves to 2. Nothing
	''' happens when the document has no links.
	''' </summary>
	Public Sub ScrollToPreviousQuestion(browser As WebBrowser)
		If browser.Document.Links.Count > 0 Then
			_currentQuestion -= 1
			If _currentQuestion < 0 Then
				_currentQuestion = browser.Document.Links.Count - 1
			End If

			browser.Document.Links(_currentQuestion).ScrollIntoView(True)
		End If
	End Sub

End Class
