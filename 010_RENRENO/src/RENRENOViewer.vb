''' <summary>
''' Hosts a PDF viewer control and falls back to a web browser that shows raw HTML when no PDF can
''' be produced. Each load begins with ResetControl, which hides both views. A load then either
''' shows the viewer after reading a stream, or, for HTML, first converts it to a temporary PDF file
''' and, if that fails and the fallback is enabled, shows the HTML in the browser instead. Shared
''' flags decide where Print goes: viewer prints run at once, while browser prints are stored and
''' carried out by the next DocumentCompleted event. If the viewer can't be created, the viewer
''' properties return defaults and their setters do nothing.
''' </summary>
Public Class RENRENOViewer
    ''' <summary>
    ''' Stays Nothing when construction of the control fails, and every member that touches the
    ''' viewer checks for that first.
    ''' </summary>
    Private m_PDFViewerControl As PdfViewer4WinNet.PdfViewer = Nothing
    Private m_BackupBrowserEnabled As Boolean = False
    ''' <summary>
    ''' Set only by LoadInBackupBrowser and cleared by ResetControl, so it is true exactly while the
    ''' browser fallback is the visible view; Print uses it to choose its target.
    ''' </summary>
    Private m_UsingBackupBrowser As Boolean = False
    ' Add timeout control for PDF conversions
    Private m_ConversionTimeoutSeconds As Int32 = 60
    ''' <summary>
    ''' Pending print request for the browser, consumed and cleared by
    ''' backupWebBrowser_DocumentCompleted so each request prints at most once.
    ''' </summary>
    Private m_BackupPrintTask As PrintTask = Nothing

    Private Class PrintTask
        Public Property ShowPrintDialog As Boolean = True
    End Class

    Public Sub New()
        MyBase.New()

        Me.InitializeComponent()

        Me.InitializePDFViewer()
        ' The backup plan to search for more than 25 results
        ' (Any result page rquiew more than 25 pdf pages) threw out an empty dialog.
        ' Therefore, we should prevent the javascript execution which need backupWebBrowser
        ' to navigate "about:blank" first and load an empty webpage. The content here isn't important.
        Me.backupWebBrowser.Navigate("about:blank")
        ' Navigation is asynchronous, so Document can still be Nothing here; the null-conditional
        ' call then skips the write.
        Me.backupWebBrowser.Document?.Write(String.Empty)
    End Sub

    Public Sub InitializePDFViewer()

        'set up the PDF Viewer
        Try
            ' Any failure here leaves the field Nothing and skips the setup below, so the form
            ' simply has no viewer and CanDisplayPDF reports False.
            Me.m_PDFViewerControl = New PdfViewer4WinNet.PdfViewer()
        Catch ex As Exception
            ' error initializing the control 
            Me.m_PDFViewerControl = Nothing

            Return
        End Try

        ' Form pdf viewer control
        Me.m_PDFViewerControl.Location = New System.Drawing.Point(478, 420)
        Me.m_PDFViewerControl.Dock = System.Windows.Forms.DockStyle.Fill
        ' set to hidden until the stream is loaded
        Me.m_PDFViewerControl.Visible = False
        ' Set the license key of the viewer control
        Me.m_PDFViewerControl.LicenseKey = "YOUR-PDF-VIEWER-LICENSE-KEY"

        ' Basic options
        Me.m_PDFViewerControl.ShowToolbarMode = PdfViewer4WinNet.ShowToolbarMode.ShowToolbar
        Me.m_PDFViewerControl.ShowNavigationPanel = True

        Me.m_PDFViewerControl.BackColor = System.Drawing.Color.WhiteSmoke
        Me.m_PDFViewerControl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.m_PDFViewerControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_PDFViewerControl.Name = "m_PDFViewerControl"
        Me.m_PDFViewerControl.OpenPassword = ""
        Me.m_PDFViewerControl.ShowToolbarMode = PdfViewer4WinNet.ShowToolbarMode.ShowToolbar
        Me.m_PDFViewerControl.TabIndex = 1
        ' Written directly to the control; the ZoomPercentage property below would ignore this
        ' negative value.
        Me.m_PDFViewerControl.ZoomPercentage = -1.0F
        Me.Controls.Add(Me.m_PDFViewerControl)
    End Sub

    Public ReadOnly Property CanDisplayPDF As Boolean
        Get
            Return Not IsNothing(Me.m_PDFViewerControl)
        End Get
    End Property

    Public Property ShowToolbar As Boolean
        Get
            If IsNothing(Me.m_PDFViewerControl) Then
                Return False
            End If

            Return Me.m_PDFViewerControl.ShowToolbarMode = PdfViewer4WinNet.ShowToolbarMode.ShowToolbar
        End Get
        Set(value As Boolean)
            If Not IsNothing(Me.m_PDFViewerControl) Then
                If value Then
                    Me.m_PDFViewerControl.ShowToolbarMode = PdfViewer4WinNet.ShowToolbarMode.ShowToolbar
                Else
                    Me.m_PDFViewerControl.ShowToolbarMode = PdfViewer4WinNet.ShowToolbarMode.HideToolbar
                End If
            End If
        End Set
    End Property

    Public Property ShowBookmarkPane As Boolean
        Get
            If IsNothing(Me.m_PDFViewerControl) Then
                Return False
            End If

            Return Me.m_PDFViewerControl.ShowNavigationPanel
        End Get
        Set(value As Boolean)
            If Not IsNothing(Me.m_PDFViewerControl) Then
                Me.m_PDFViewerControl.ShowNavigationPanel = value
            End If
        End Set
    End Property

    Public Property CurrentPage As Int32
        Get
            If IsNothing(Me.m_PDFViewerControl) Then
                ' -1 is returned when there is no viewer.
                Return -1
            End If

            Return Me.m_PDFViewerControl.CurrentPage
        End Get
        Set(value As Int32)
            If Not IsNothing(Me.m_PDFViewerControl) Then
                Me.m_PDFViewerControl.SetCurrentPage(value)
            End If
        End Set
    End Property

    Public Property ZoomPercentage As Single
        Get
            If IsNothing(Me.m_PDFViewerControl) Then
                Return -1
            End If

            Return Me.m_PDFViewerControl.ZoomPercentage
        End Get
        Set(value As Single)
            If Not IsNothing(Me.m_PDFViewerControl) Then
                ' Negative values are ignored, so a caller cannot pass -1 through this setter.
                If value >= 0 Then
                    Me.m_PDFViewerControl.SetZoom(value)
                End If
            End If
        End Set
    End Property

    Public Property PageLayout As PdfViewer4WinNet.PageLayoutMode
        Get
            If IsNothing(Me.m_PDFViewerControl) Then
                Return PdfViewer4WinNet.PageLayoutMode.SinglePageLayout
            End If

            Return Me.m_PDFViewerControl.PageLayoutMode
        End Get
        Set(value As PdfViewer4WinNet.PageLayoutMode)
            If Not IsNothing(Me.m_PDFViewerControl) Then
                Me.m_PDFViewerControl.PageLayoutMode = value
            End If
        End Set
    End Property

    ' Add timeout control for PDF conversions
    Public Property ConversionTimeoutSeconds As Int32
        Get
            Return Me.m_ConversionTimeoutSeconds
        End Get
        Set(value As Int32)
            ' Not validated; zero or negative values are handed to the converter unchanged on the
            ' next conversion.
            Me.m_ConversionTimeoutSeconds = value
        End Set
    End Property

    Public Property BackupBrowserEnabled As Boolean
        Get
            Return Me.m_BackupBrowserEnabled
        End Get
        Set(value As Boolean)
            Me.m_BackupBrowserEnabled = value
        End Set
    End Property

    Public Function LoadPDF(pdfPath As String, Optional namedDestination As String = Nothing) As Boolean
        ' Add NamedDestination parameter
        Dim loadedFromPDF As Boolean = False

        ' Resetting before the empty-path check means a failed call still hides whatever was shown
        ' before.
        Me.ResetControl()

        If String.IsNullOrEmpty(pdfPath) Then
            Return False
        End If

        ' load the file
        Dim fileStream As System.IO.FileStream = Nothing
        Try
            ' A missing file, a bad path or denied access all throw here and end as False rather
            ' than reaching the caller.
            fileStream = System.IO.File.OpenRead(pdfPath)
            loadedFromPDF = Me.LoadPDF(fileStream, namedDestination)
        Catch ex As Exception
            ' file may have been removed
            loadedFromPDF = False
        Finally
            If Not IsNothing(fileStream) Then
                ' The stream is closed as soon as the stream overload returns, whether loading
                ' succeeded or not.
                fileStream.Close()
                fileStream.Dispose()
            End If
        End Try

        Return loadedFromPDF
    End Function

    Public Function LoadPDF(pdfStream As System.IO.Stream, Optional namedDestination As String = Nothing) As Boolean
        ' Add NamedDestination parameter
        Me.ResetControl()

        If IsNothing(Me.m_PDFViewerControl) Then
            ' A missing viewer is reported to the user before the null-stream check, so it takes
            ' priority.
            Common.DisplayPDFErrorMessage(Nothing)

            Return False
        End If

        If IsNothing(pdfStream) Then
            Return False
        End If

        Try
            ' load the stream into the pdf viewer
            If Not Me.m_PDFViewerControl.LoadStream(pdfStream) Then
                ' A False return or an exception leaves the viewer hidden, as ResetControl set it.
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

        ' The jump happens before the control is made visible, so the first visible page is
        ' already the destination when one is given.
        Me.GoToNamedDestination(namedDestination)

        Me.m_PDFViewerControl.Visible = True

        Return True
    End Function

    Public Function LoadPDFFromHTML(html As String, tempFilePath As String, Optional pdfConverter As RENRENOConverter = Nothing) As Boolean
        Me.ResetControl()

        ' Empty HTML returns False without trying the browser fallback.
        If String.IsNullOrEmpty(html) Then
            Return False
        End If

        If Me.CreatePDF(html, tempFilePath, pdfConverter) Then
            ' If conversion succeeds but the file then fails to load, the result is False and the
            ' browser fallback is not tried.
            Return Me.LoadPDF(tempFilePath)
        End If

        If Me.m_BackupBrowserEnabled Then
            Return Me.LoadInBackupBrowser(html)
        End If

        Return False
    End Function

    Private Function CreatePDF(html As String, tempFilePath As String, Optional pdfConverter As RENRENOConverter = Nothing) As Boolean
        If IsNothing(pdfConverter) Then
            ' A converter passed in by the caller has its timeout overwritten below with this
            ' viewer's setting.
            pdfConverter = New RENRENOConverter()
        End If

        ' Add timeout control for PDF conversions
        pdfConverter.ConversionTimeoutSeconds = Me.m_ConversionTimeoutSeconds

        Return pdfConverter.GeneratePDF(html, tempFilePath)
    End Function

    Private Sub ResetControl()
        If Not IsNothing(Me.m_PDFViewerControl) Then
            ' clean up the viewer and force a blank view
            Me.m_PDFViewerControl.Visible = False
        End If

        Me.backupWebBrowser.Visible = False
        Me.m_UsingBackupBrowser = False
    End Sub

    Private Function LoadInBackupBrowser(html As String) As Boolean
        ' The user is told the PDF conversion failed before the raw HTML is shown.
        TTUI.TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.CannotConvertToPDF, "PDF"), MsgBoxStyle.OkOnly, "TurningPoint", Nothing, "OK")
        If Not IsNothing(Me.m_PDFViewerControl) Then
            Me.m_PDFViewerControl.Visible = False
        End If

        Me.m_UsingBackupBrowser = True

        Me.backupWebBrowser.Visible = True
        ' Setting DocumentText starts loading and later raises DocumentCompleted; the method
        ' returns True without waiting for it.
        Me.backupWebBrowser.DocumentText = html

        Return True
    End Function

    Public Sub GoToNamedDestination(namedDestination As String)
        If IsNothing(Me.m_PDFViewerControl) Then
            Return
        End If

        ' Null or empty destinations leave the current page unchanged.
        If String.IsNullOrEmpty(namedDestination) Then
            Return
        End If

        ' Adding search navigation functionality to the pdfView controls.
        Me.m_PDFViewerControl.SetNamedDest(namedDestination)
    End Sub

    Public Sub Print(Optional showPrintDialog As Boolean = True)
        ' With no viewer, printing is possible only while the browser fallback is active.
        If IsNothing(Me.m_PDFViewerControl) AndAlso Not Me.m_UsingBackupBrowser Then
            Return
        End If

        If Not Me.m_UsingBackupBrowser Then
            If showPrintDialog Then
                Me.m_PDFViewerControl.PrintWithDialog()
            Else
                Me.m_PDFViewerControl.Print()
            End If
        Else
            ' The browser print is not started here; it runs when
            ' backupWebBrowser_DocumentCompleted next fires.
            Me.m_BackupPrintTask = New PrintTask()
            Me.m_BackupPrintTask.ShowPrintDialog = showPrintDialog
        End If
    End Sub

    Public Sub Print(startPage As UInt32, endPage As UInt32)
        If IsNothing(Me.m_PDFViewerControl) AndAlso Not Me.m_UsingBackupBrowser Then
            Return
        End If

        If Not Me.m_UsingBackupBrowser Then
            ' CInt throws an OverflowException for page numbers above Int32.MaxValue.
            Me.m_PDFViewerControl.PrintPages(CInt(startPage), CInt(endPage))
        Else
            ' The browser path ignores the page range and keeps the default ShowPrintDialog of
            ' True, so the whole page prints with a dialog.
            Me.m_BackupPrintTask = New PrintTask()
        End If
    End Sub

    Private Sub backupWebBrowser_DocumentCompleted(sender As System.Object, e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles backupWebBrowser.DocumentCompleted
        ' DocumentCompleted also fires for ordinary loads, such as the blank page navigated in the
        ' constructor; with no pending task nothing is printed.
        If IsNothing(Me.m_BackupPrintTask) Then
            Return
        End If

        If Me.m_BackupPrintTask.ShowPrintDialog Then
            Me.backupWebBrowser.ShowPrintDialog()
        Else
            Me.backupWebBrowser.Print()
        End If

        Me.m_BackupPrintTask = Nothing

    End Sub

End Class
