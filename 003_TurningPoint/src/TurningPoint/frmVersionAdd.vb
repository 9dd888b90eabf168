' Shows a modal dialog that adds a new version to a TTSession, filled either from checked existing
' questions or from new questions built from a template type. The shared Display method reuses one
' form instance, fills the list view in session order, checks items from the keys saved at the
' last close, and shows the dialog. The OK handler checks the answer limit and version code, may
' show warnings, then adds the version and its questions, optionally randomizes, and marks the
' session dirty. CheckAddStatus enables OK only when a code is typed and one source option is
' chosen.
Imports System.Text.RegularExpressions
Imports Turning.TTSessionLibrary
Imports TTUI

Namespace TurningPoint
Public Class frmVersionAdd

    ''' <summary>
    ''' Session the form was last shown for; Display compares it by reference to decide whether the
    ''' saved selection still applies.
    ''' </summary>
    Private _questionList As TTSession
    Private _validVersion As Boolean = False
    ''' <summary>
    ''' One shared instance, reused by every Display call until it is disposed or CloseForm clears
    ''' it.
    ''' </summary>
    Private Shared _form As frmVersionAdd
    ''' <summary>
    ''' Keys of the questions checked when the form last closed; Nothing means every question starts
    ''' checked.
    ''' </summary>
    Private selected As List(Of Integer) = Nothing
    ''' <summary>
    ''' Stays (1,1) until the framework scales the form; used to scale the fixed pixel margins when
    ''' resizing.
    ''' </summary>
    Private _scaleFactor As SizeF = New SizeF(1, 1)

    Protected Overrides Sub ScaleControl(ByVal factor As SizeF, _
                                       ByVal specified As BoundsSpecified)
        _scaleFactor = factor
        MyBase.ScaleControl(factor, specified)
    End Sub

    Public Shared Function Display(ByRef questionList As TTSession) As DialogResult

        ' The question count and default type are set only when a new instance is built, so later
        ' calls keep what the user last entered.
        If (_form Is Nothing OrElse _form.IsDisposed) Then
            _form = New frmVersionAdd()
            _form.txtNumber.Text = questionList.QuestionCount
            _form.cboDefaultType.SelectedItem = TTQuestionListTemplate.GetDisplayName(questionList.Template.QuestionType)
        End If

        ' A different session makes the saved keys meaningless, so they are dropped and every item
        ' gets checked.
        If (questionList IsNot _form._questionList)
            _form.selected = Nothing
        End If

        _form.lstvQuestions.Items.Clear()
        _form.lstvQuestions.Columns.Clear()
        _form.lstvQuestions.Columns.Add(My.Resources.Localization.Text)

        _form.lstvQuestions.Columns(0).Width = _form.lstvQuestions.ClientSize.Width
        Dim item As ListViewItem
        Dim i As Integer = 1
        Dim title As String

        For Each question As TTQuestion In questionList.Questions
            title = ReplaceSpecialChars(question.Text)
            'If the question title is in fact empty, display the corresponding empty question text instead.
            If title = "" Then
                title = question.EmptyQuestionText
            End If
            ' Numbering starts at 1, so the third question shows as "3. " followed by its title.
            item = _form.lstvQuestions.Items.Add(CStr(i) + ". " + title)
            item.ToolTipText = question.Text

            If _form.selected Is Nothing Then
                item.Checked = True
            Else
                ' Matching by key rather than position restores the earlier choice for the same
                ' session.
                item.Checked = _form.selected.Contains(question.Key)
            End If
            i = i + 1
        Next question
        ' Clearing the code raises TextChanged, which marks the version invalid and disables OK
        ' until a new code is typed.
        _form.txtCode.Text = ""
        _form._questionList = questionList
        _form.CheckAddStatus()
        Return _form.ShowDialog()

    End Function

    Public Shared Sub CloseForm()

        If _form IsNot Nothing Then
            _form.Dispose()
            _form = Nothing
        End If

    End Sub

    Private Sub btnSelectAll_Click(sender As System.Object, e As System.EventArgs) Handles btnSelectAll.Click
        For i As Integer = 0 To lstvQuestions.Items.Count - 1
            lstvQuestions.Items(i).Checked = True
        Next i
    End Sub

    Private Sub btnDeselectAll_Click(sender As System.Object, e As System.EventArgs) Handles btnDeselectAll.Click
        For i As Integer = 0 To lstvQuestions.Items.Count - 1
            lstvQuestions.Items(i).Checked = False
        Next i
    End Sub

    Private Sub optExistingQuestions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optExistingQuestions.CheckedChanged
        pnlExisting.Visible = optExistingQuestions.Checked
        ' Fits the form to the shown panel plus a scaled margin; with a height factor of 1.5 the
        ' margin is 112.5 pixels before CInt rounds.
        If pnlExisting.Visible Then Me.Height = CInt(pnlExisting.Bottom + (75 * _scaleFactor.Height))
        CheckAddStatus()
    End Sub

    Private Sub optNewQuestions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNewQuestions.CheckedChanged
        pnlNewQuestions.Visible = optNewQuestions.Checked
        If pnlNewQuestions.Visible Then
            ' Moves the new-questions panel to where the existing panel sits, so both options use
            ' the same area.
            pnlNewQuestions.Location = pnlExisting.Location
            Me.Height = CInt(pnlNewQuestions.Bottom + (75 * _scaleFactor.Height))
        End If
        CheckAddStatus()
    End Sub

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.pnlNewQuestions.Visible = False
        Me.pnlExisting.Visible = False
        ' Starts collapsed above the panels until an option is chosen.
        Me.Height = CInt(pnlExisting.Top + (60 * _scaleFactor.Height))

        ' Offers the first eight QuestionBladeType values, 0 through 7, as default types.
        For i As Integer = 0 To 7
            Me.cboDefaultType.Items.Add(QuestionBladeTypeConverter.GetDisplayName(CType(i, QuestionBladeType)))
        Next
        Me.cboDefaultType.SelectedItem = QuestionBladeTypeConverter.GetDisplayName(QuestionBladeType.MULTIPLE_CHOICE)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Compares codes as integers, so a stored code such as "007" matches 7; returns Nothing if no
    ''' version matches.
    ''' </summary>
    Private Function VersionExists(ByVal versionCode As Integer) As TTVersion
        For Each v As TTVersion In _questionList.Versions
            If CInt(v.Code) = versionCode Then
                Return v
            End If
        Next v
        Return Nothing
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' A checked limit with a blank count leaves the dialog open and moves focus to that box.
        If chkLimitAnswer.Checked AndAlso Trim(txtLimitAnswers.Text) = "" Then
            txtLimitAnswers.Focus()
            Return
        End If
        ' Any answer other than Yes to the limit confirmation cancels the add.
        If chkLimitAnswer.Checked AndAlso TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.LimitMCAnswers, txtLimitAnswers.Text), MsgBoxStyle.YesNo, My.Resources.Localization.VersionCaption, Nothing, "OK") <> DialogResult.Yes Then
            Return
        End If
        Dim versionCode As Integer
        If Not Integer.TryParse(Trim(txtCode.Text), versionCode) Then
            txtCode.Focus()
            Return
        End If

        'Version can not be only zeros
        If versionCode = 0 Then
            TTMsgBox.ShowForm(My.Resources.Localization.Version_OnlyZerosWarning, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Return
        End If

        If VersionExists(versionCode) IsNot Nothing Then
            TTMsgBox.ShowForm(My.Resources.Localization.VersionExistsWarning + VersionExists(CInt(Trim(txtCode.Text))).Code, MsgBoxStyle.OkOnly, My.Resources.Localization.VersionExists, Nothing, "OK")
            Return
        Else
            Dim suppressed As Boolean = False
            ' The warning appears only when the first version is added and the setting does not
            ' hide it; the suppression choice is saved on both OK and Cancel.
            If _questionList.VersionCount = 0 AndAlso Not g_oSettings.HideVersionWarningMessage Then
                If TTMsgBox.ShowFormWithSuppression(suppressed, My.Resources.Localization.VersioningWarningMessage, MsgBoxStyle.OkCancel, My.Resources.Localization.VersionWarning, Nothing, My.Resources.Localization.AddVersion) = Windows.Forms.DialogResult.Cancel Then
                    g_oSettings.HideVersionWarningMessage = suppressed
                    Return
                Else
                    g_oSettings.HideVersionWarningMessage = suppressed
                End If
            End If
        End If

        ' The result is set before the work below; the form closes once the version is built.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Dim newVersion As TTVersion = _questionList.AddVersion(versionCode.ToString())
        If optExistingQuestions.Checked Then
            selected = New List(Of Integer)
            ' Checked indices match Question indexes because the list was filled in session order.
            For i AS Integer = 0 To lstvQuestions.CheckedIndices.Count - 1
                If chkLimitAnswer.Checked Then
                    newVersion.AddQuestionLimited(_questionList.Question(lstvQuestions.CheckedIndices(i)), CInt(txtLimitAnswers.Text), _questionList)
                Else
                    newVersion.AddQuestion(_questionList.Question(lstvQuestions.CheckedIndices(i)))
                End If
                selected.Add(_questionList.Question(lstvQuestions.CheckedIndices(i)).Key)
            Next i
        Else
            ' Builds as many new questions as the numeric box says, each from the chosen default
            ' type.
            For i AS Integer = 0 To txtNumber.Value - 1
                Dim newQ As TTQuestion = _questionList.AddQuestionFromTemplate(QuestionBladeTypeConverter.GetTTExternalQuestionType(QuestionBladeTypeConverter.GetEnum(CStr(Me.cboDefaultType.SelectedItem))))

                If chkLimitAnswer.Checked Then
                    newVersion.AddQuestionLimited(newQ, CInt(txtLimitAnswers.Text), _questionList)
                Else
                    newVersion.AddQuestion(newQ)
                End If
            Next i
        End If

        ' Randomizing applies only to versions built from existing questions.
        If optExistingQuestions.Checked Then
            newVersion.Randomize(chkRandomizeQuestions.Checked, chkRandomizeAnswers.Checked)
        End If
        _questionList.MakeDirty()

        'Show the large list warning message if we have more than 250 questions or more than 50 questions with media.
        If newVersion.QuestionCount > 250 OrElse newVersion.QuestionCount(TTQuestionType.WebBrowser) > 50 Then
            TTMsgBox.ShowForm(My.Resources.Localization.QuestionListSizeMessage, MsgBoxStyle.OkOnly, "", Nothing, "OK")
        End If

        Me.Close()
    End Sub

    Private Sub CheckAddStatus()

        ' Disabled until both a nonblank code and a source option exist.
        If _validVersion AndAlso (Me.optExistingQuestions.Checked OrElse Me.optNewQuestions.Checked) Then
            Me.btnOK.Enabled = True
        Else
            Me.btnOK.Enabled = False
        End If

    End Sub

    Private Sub txtCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCode.TextChanged

        If Trim(txtCode.Text) = "" Then
            _validVersion = False
        Else
            _validVersion = True
        End If

        CheckAddStatus()

    End Sub

    Private Sub frmVersionAdd_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, Cancel included, so the next Display for this session restores
        ' these checks.
        selected = New List(Of Integer)
        For i AS Integer = 0 To lstvQuestions.CheckedIndices.Count - 1
            selected.Add(_questionList.Question(lstvQuestions.CheckedIndices(i)).Key)
        Next
    End Sub

    Private Sub txtLimitAnswers_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtLimitAnswers.TextChanged
        'Don't cause recursive calls - when we change the text, it throws another changed event.  This would cause a stack overflow (very bad).  So ignore it when txtLimitAnswers is blank.
        If txtLimitAnswers.Text = String.Empty Then
            Exit Sub
        End If

        'In case someone tries pasting a value way out of range here.  Textbox is override protected so only value needed is the text.
        Dim number As New Regex("[^\d]")
        Dim limit As Integer
        ' Digit strings too long for Integer fail to parse and count as the maximum, which also
        ' clamps to 9.
        If Not Integer.TryParse(number.Replace(txtLimitAnswers.Text, "0"), limit) Then limit = Integer.MaxValue
        If limit < 2 Then
            ' Keeps the limit between 2 and 9; the event raised by this assignment sees an
            ' in-range value and changes nothing.
            txtLimitAnswers.Text = 2
        ElseIf limit > 9
            txtLimitAnswers.Text = 9
        End If
    End Sub

    Private Sub txtLimitAnswers_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtLimitAnswers.KeyPress
        ' Code 8 is Backspace and 48 to 57 are the digits 0 to 9; every other key is swallowed.
        If Asc(e.KeyChar) <> 8 Then
            If (Asc(e.KeyChar) < 48) Or (Asc(e.KeyChar) > 57) Then
                e.Handled = True
            End If
        End If
    End Sub

End Class
End Namespace
