' Splits a session's participants into pages whose size is roughly 10000 divided by the question
' count, and lets the user pick a page from a drop-down. Populate must run first: it sets the page
' size and builds the pages, then either fills the drop-down and shows the control, or raises
' SelectedPageChanged with all participants and hides itself. Choosing a drop-down entry then
' swaps the current page, updates the range label and raises the event again.
Imports Turning.TTSessionLibrary

Public Class ReportPagingOptions

    Dim pages As List(Of List(Of TTParticipant))
    Dim _currentParticipants As List(Of TTParticipant)
    Dim _pageSize As Integer = 1
    Dim responsePageSize As Integer = 10000

    Public Delegate Sub SelectedPageChangedEventHandler(ByRef page As List(Of TTParticipant))
    Public Event SelectedPageChanged As SelectedPageChangedEventHandler

    Public ReadOnly Property CurrentParticipants() As List(Of TTParticipant)
        Get
            Return _currentParticipants
        End Get
    End Property
    Public Sub Populate(ByVal _session As ITTQuestionList, ByVal activeOnly As Boolean)
        If _session.QuestionCount > 0 Then
            ' Division gives a Double that is rounded on assignment, so 3 questions give 3333.
            _pageSize = responsePageSize / _session.QuestionCount
        Else
            _pageSize = responsePageSize
        End If
        ' Rounds down to a multiple of ten when at least ten, so 333 becomes 330; never below one.
        _pageSize = Math.Max(1, If(_pageSize >= 10, CInt(Math.Floor(_pageSize / 10) * 10), _pageSize))

        pages = New List(Of List(Of TTParticipant))
        Dim sortedParticipants As List(Of TTParticipant) = Nothing
        _currentParticipants = Nothing
        If activeOnly Then
            ' When every participant fits on one page, no paging is needed and the whole list
            ' becomes the current page.
            If (_session.ActiveParticipantsCount <= _pageSize) Then
                _currentParticipants = New List(Of TTParticipant)(_session.ActiveParticipants)
            Else
                sortedParticipants = New List(Of TTParticipant)(_session.ActiveParticipants)
            End If
        Else
            If (_session.ParticipantCount <= _pageSize) Then
                _currentParticipants = New List(Of TTParticipant)(_session.Participants)
            Else
                sortedParticipants = New List(Of TTParticipant)(_session.Participants)
            End If
        End If
        ' With 7000 participants and a page size of 3330, this builds pages of 3330, 3330 and 340.
        If sortedParticipants IsNot Nothing Then
            cboPage.Items.Clear()
            Dim index As Integer = 0
            Dim page As List(Of TTParticipant) = New List(Of TTParticipant)
            While sortedParticipants.Count > 0
                ' A page is stored only once full; the final partial page is added after the loop.
                If index = _pageSize Then
                    If page IsNot Nothing Then
                        pages.Add(page)
                    End If
                    page = New List(Of TTParticipant)
                    index = 0
                End If
                index += 1
                page.Add(sortedParticipants(0))
                sortedParticipants.RemoveAt(0)
            End While
            pages.Add(page)
            index = 1
            For Each page In pages
                ' Every page but the last is full, so advancing by the page size gives entries
                ' 1-3330, 3331-6660 and 6661-7000.
                cboPage.Items.Add(Common.DisplayString(My.Resources.Localization.XofY, index, index + page.Count - 1))
                index += _pageSize
            Next
            ' Clearing the items left no selection, so this raises the change handler, which
            ' publishes the first page.
            cboPage.SelectedIndex = 0
            Me.Visible = True
        Else
            RaiseEvent SelectedPageChanged(_currentParticipants)
            Me.Visible = False
        End If
    End Sub


    Private Sub cboPage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPage.SelectedIndexChanged
        _currentParticipants = pages.Item(cboPage.SelectedIndex)
        ' The total counts the full pages plus the last one, e.g. 2 × 3330 + 340 = 7000.
        lblPaging.Text = Common.DisplayString(My.Resources.Localization.ShowingXtoYofZparticipants, (_pageSize * cboPage.SelectedIndex) + 1, (_pageSize * cboPage.SelectedIndex) + pages(cboPage.SelectedIndex).Count, (_pageSize * (cboPage.Items.Count - 1)) + pages(pages.Count - 1).Count)
        RaiseEvent SelectedPageChanged(_currentParticipants)
    End Sub

    Private Sub ReportPagingOptions_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Keeps a 5-pixel margin on each side of the label.
        lblPaging.Left = 5
        lblPaging.Width = Me.ClientRectangle.Width - 10
    End Sub

End Class
