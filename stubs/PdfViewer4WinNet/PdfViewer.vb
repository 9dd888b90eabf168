' Stand-in for the PdfViewer4WinNet PDF viewer control (not to be had): a plain viewer of the real
' file. Its pages are rendered to images by poppler's pdftoppm (Debian package poppler-utils) and
' shown one at a time, with a toolbar (previous, next, print) and a page list as navigation panel;
' named destinations are read with pdfinfo -dests. It prints the page images through a
' PrintDocument; where no printer is installed it shows them in a print preview instead.
Imports System.Drawing.Printing
Imports System.IO

Namespace PdfViewer4WinNet

    Public Enum ShowToolbarMode
        ShowToolbar = 0 : Visible = 0
        HideToolbar = 1
    End Enum

    Public Enum PageLayoutMode
        SinglePage = 0 : SinglePageLayout = 0
    End Enum

    Public Class PdfViewer
        Inherits UserControl

        Private ReadOnly _pages As New List(Of Image)
        Private _file As String
        Private _currentPage As Integer = 1
        Private _zoom As Single = -1
        Private _toolbarMode As ShowToolbarMode = ShowToolbarMode.ShowToolbar
        Private ReadOnly _toolbar As New ToolStrip() With {.Dock = DockStyle.Top}
        Private ReadOnly _pageLabel As New ToolStripLabel()
        Private ReadOnly _navigation As New ListBox() With {.Dock = DockStyle.Left, .Width = 80}
        Private ReadOnly _view As New Panel() With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Private ReadOnly _picture As New PictureBox() With {.SizeMode = PictureBoxSizeMode.StretchImage}

        Public Property LicenseKey As String
        Public Property OpenPassword As String = ""
        Public Property CanPrint As Boolean = True
        Public Property PageLayoutMode As PageLayoutMode = PageLayoutMode.SinglePage

        Public Sub New()
            _view.Controls.Add(_picture)
            _toolbar.Items.Add("<", Nothing, Sub() SetCurrentPage(_currentPage - 1))
            _toolbar.Items.Add(_pageLabel)
            _toolbar.Items.Add(">", Nothing, Sub() SetCurrentPage(_currentPage + 1))
            _toolbar.Items.Add("Print", Nothing, Sub() PrintWithDialog())
            Controls.AddRange(New Control() {_view, _navigation, _toolbar})
            AddHandler _navigation.SelectedIndexChanged, Sub() If _navigation.SelectedIndex >= 0 Then SetCurrentPage(_navigation.SelectedIndex + 1)
            AddHandler _view.Resize, Sub() ShowPage()
        End Sub

        Public Property ShowToolbarMode As ShowToolbarMode
            Get
                Return _toolbarMode
            End Get
            Set(value As ShowToolbarMode)
                _toolbarMode = value
                _toolbar.Visible = value = ShowToolbarMode.ShowToolbar
            End Set
        End Property

        Public Sub SetShowToolbar(show As Boolean)
            ShowToolbarMode = If(show, ShowToolbarMode.ShowToolbar, ShowToolbarMode.HideToolbar)
        End Sub

        Public Property ShowNavigationPanel As Boolean
            Get
                Return _navigation.Visible
            End Get
            Set(value As Boolean)
                _navigation.Visible = value
            End Set
        End Property

        ''' <summary>Percent of the page's size; -1 fits the page to the width of the view.</summary>
        Public Property ZoomPercentage As Single
            Get
                Return _zoom
            End Get
            Set(value As Single)
                _zoom = value
                ShowPage()
            End Set
        End Property

        Public Sub SetZoom(percent As Single)
            ZoomPercentage = percent
        End Sub

        Public ReadOnly Property CurrentPage As Integer
            Get
                Return _currentPage
            End Get
        End Property

        Public Sub SetCurrentPage(page As Integer)
            If page < 1 OrElse page > _pages.Count Then Return
            _currentPage = page
            ShowPage()
        End Sub

        Public Function LoadFile(path As String) As Boolean
            Using stream As FileStream = File.OpenRead(path)
                Return LoadStream(stream)
            End Using
        End Function

        ''' <summary>False when the stream holds no PDF that pdftoppm can render.</summary>
        Public Function LoadStream(stream As Stream) As Boolean
            Dim folder As String = Path.Combine(Path.GetTempPath(), "pdfviewer-" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(folder)
            _file = Path.Combine(folder, "document.pdf")
            Using output As FileStream = File.Create(_file)
                stream.CopyTo(output)
            End Using
            _pages.Clear()
            _navigation.Items.Clear()
            Dim args As String = "-r 96 -png " & If(String.IsNullOrEmpty(OpenPassword), "", "-upw """ & OpenPassword & """ ") & """" & _file & """ """ & Path.Combine(folder, "page") & """"
            If Run("pdftoppm", args) Is Nothing Then Return False
            For Each png As String In Directory.GetFiles(folder, "page*.png").OrderBy(Function(f) f.Length).ThenBy(Function(f) f)
                Using img As Image = Image.FromFile(png)
                    _pages.Add(New Bitmap(img))
                End Using
                _navigation.Items.Add(_pages.Count)
            Next
            _currentPage = 1
            ShowPage()
            Return _pages.Count > 0
        End Function

        ''' <summary>Goes to the page of the document's named destination; an unknown name changes nothing.</summary>
        Public Sub SetNamedDest(name As String)
            Dim dests As String = Run("pdfinfo", "-dests """ & _file & """")
            If dests Is Nothing Then Return
            For Each line As String In dests.Split(ControlChars.Lf)
                Dim fields() As String = line.Trim.Split(" "c)
                If line.TrimEnd.EndsWith("""" & name & """") AndAlso IsNumeric(fields(0)) Then SetCurrentPage(CInt(fields(0)))
            Next
        End Sub

        Private Shared Function Run(tool As String, args As String) As String
            Try
                Dim info As New ProcessStartInfo(tool, args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .CreateNoWindow = True}
                Using p As Process = Process.Start(info)
                    Dim text As String = p.StandardOutput.ReadToEnd()
                    p.WaitForExit()
                    Return If(p.ExitCode = 0, text, Nothing)
                End Using
            Catch ex As ComponentModel.Win32Exception
                Return Nothing
            End Try
        End Function

        Private Sub ShowPage()
            _pageLabel.Text = If(_pages.Count = 0, "", _currentPage & " / " & _pages.Count)
            If _pages.Count = 0 Then
                _picture.Image = Nothing
                Return
            End If
            Dim page As Image = _pages(_currentPage - 1)
            Dim scale As Single = If(_zoom > 0, _zoom / 100, Math.Max(1, _view.ClientSize.Width - 20) / CSng(page.Width))
            _picture.Image = page
            _picture.Size = New Size(CInt(page.Width * scale), CInt(page.Height * scale))
            If _navigation.SelectedIndex <> _currentPage - 1 Then _navigation.SelectedIndex = _currentPage - 1
        End Sub

        Public Sub Print()
            PrintPages(1, _pages.Count)
        End Sub

        Public Sub PrintWithDialog()
            Using document As PrintDocument = CreateDocument(1, _pages.Count), dialog As New PrintDialog() With {.Document = document, .AllowSomePages = True}
                dialog.PrinterSettings.FromPage = 1
                dialog.PrinterSettings.ToPage = _pages.Count
                If PrinterSettings.InstalledPrinters.Count = 0 Then
                    Preview(document)
                ElseIf dialog.ShowDialog(Me) = DialogResult.OK Then
                    document.Print()
                End If
            End Using
        End Sub

        Public Sub PrintPages(fromPage As Integer, toPage As Integer)
            If Not CanPrint OrElse _pages.Count = 0 Then Return
            Using document As PrintDocument = CreateDocument(Math.Max(1, fromPage), Math.Min(_pages.Count, toPage))
                If PrinterSettings.InstalledPrinters.Count = 0 Then Preview(document) Else document.Print()
            End Using
        End Sub

        Private Sub Preview(document As PrintDocument)
            Using preview As New PrintPreviewDialog() With {.Document = document}
                preview.ShowDialog(Me)
            End Using
        End Sub

        ''' <summary>Prints pages fromPage to toPage (1-based), each scaled to fit the printable area.</summary>
        Private Function CreateDocument(fromPage As Integer, toPage As Integer) As PrintDocument
            Dim document As New PrintDocument() With {.DocumentName = Path.GetFileName(_file)}
            Dim page As Integer = fromPage
            AddHandler document.BeginPrint, Sub() page = If(document.PrinterSettings.PrintRange = PrintRange.SomePages, document.PrinterSettings.FromPage, fromPage)
            AddHandler document.PrintPage,
                Sub(sender, e)
                    Dim last As Integer = If(document.PrinterSettings.PrintRange = PrintRange.SomePages, document.PrinterSettings.ToPage, toPage)
                    Dim img As Image = _pages(page - 1)
                    Dim scale As Single = Math.Min(e.MarginBounds.Width / CSng(img.Width), e.MarginBounds.Height / CSng(img.Height))
                    e.Graphics.DrawImage(img, e.MarginBounds.X, e.MarginBounds.Y, img.Width * scale, img.Height * scale)
                    page += 1
                    e.HasMorePages = page <= last
                End Sub
            Return document
        End Function
    End Class
End Namespace
