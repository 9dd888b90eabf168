' A modal dialog that adds a numbered version to a question session, built either from checked
' existing questions or from a count of new questions of a chosen type. One shared instance is
' reused across Display calls; Display fills the question list and clears the code box, the change
' handlers enable OK, and btnOK_Click validates the code and builds the version. The checked
' question keys are saved on every close and restored the next time Display is called with the
' same session.
Namespace ValraRo
Public Class frmVersionAdd
    Inherits TTUI.TTForm

#Region "Properties"
#Region "Private"
    ''' <summary>
    ''' Single instance shared by Display and CloseForm; it is rebuilt only when it is Nothing or
    ''' disposed, so values typed into it persist between Display calls.
    ''' </summary>
    Private Shared oForm As frmVersionAdd
    Private QuestionList As Turning.TTSessionLibrary.TTSession
    ''' <summary>
    ''' Keys of checked questions, filled on close; Nothing means every question starts checked in
    ''' Display.
    ''' </summary>
    Private oSelected As List(Of Integer) = Nothing
    ''' <summary>
    ''' True whenever the code box holds non-blank text; CheckAddStatus reads it to enable OK.
    ''' </summary>
    Private _ValidVersion As Boolean = False
#End Region
#End Region

#Region "Private Methods"
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Dim i As Integer

        For i = 0 To lstvQuestions.Items.Count - 1
            lstvQuestions.Items(i).Checked = True
        Next
    End Sub

    Private Sub btnDeselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeselectAll.Click
        Dim i As Integer
        For i = 0 To lstvQuestions.Items.Count - 1
            lstvQuestions.Items(i).Checked = False
        Next
    End Sub

    Private Sub optExistingQuestions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optExistingQuestions.CheckedChanged
        pnlExisting.Visible = optExistingQuestions.Checked

        ' Sizes the form to the visible panel plus a 60-pixel margin, so the unchosen panel is cut
        ' off.
        If (pnlExisting.Visible) Then Height = pnlExisting.Bottom + 60

        CheckAddStatus()
    End Sub

    Private Sub optNewQuestions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNewQuestions.CheckedChanged
        pnlNewQuestions.Visible = optNewQuestions.Checked

        If (pnlNewQuestions.Visible) Then
            ' Both panels share the same spot, and only the checked option's panel is visible.
            pnlNewQuestions.Location = pnlExisting.Location
            Height = pnlNewQuestions.Bottom + 60
        End If

        CheckAddStatus()
    End Sub

    '! -------------------------------------------------------------------------------------------------
    '! <signature>
    '! 	<function scope="private">
    '! 		<name overload="New">New()</name>
    '! 		<date>31 Jul 2007</date>
    '! 		<action type="modify">Created the order</action>
    '! 	</function>
    '! 	
    '! 	<returns>
    '! 		<paramType></paramType>
    '! 		<paramDesc></paramDesc>
    '! 	</returns>
    '! </signature>
    '! -------------------------------------------------------------------------------------------------
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Neither panel shows until an option is picked, and the form is trimmed to the option
        ' buttons.
        pnlNewQuestions.Visible = False
        pnlExisting.Visible = False

        Height = pnlExisting.Top + 60
        ' Add any initialization after the InitializeComponent() call.
        For i As Integer = 0 To 7
            ' Fills the type list with display names for blade type values 0 through 7, in numeric
            ' order.
            cboDefaultType.Items.Add(QuestionBladeTypeConverter.GetDisplayName(i))
        Next

        cboDefaultType.SelectedItem = QuestionBladeTypeConverter.GetDisplayName(QuestionBladeType.MultipleChoice)
    End Sub

    '! -------------------------------------------------------------------------------------------------
    '! <signature>
    '! 	<function scope="private">
    '! 		<name>btnCancel_Click</name>
    '! 		<date>03 Aug 2007</date>
    '! 		<action type="modify">Created the order</action>
    '! 	</function>
    '! 	
    '! 	<params>
    '! 		<param name="sender"></param>
    '! 		<ptype></ptype>
    '! 		<pdesc></pdesc>
    '! 		<param name="e"></param>
    '! 		<ptype></ptype>
    '! 		<pdesc></pdesc>
    '! 	</params>
    '! </signature>
    '! -------------------------------------------------------------------------------------------------
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    '! -------------------------------------------------------------------------------------------------
    '! <signature>
    '! 	<function scope="private">
    '! 		<name>VersionExists</name>
    '! 		<date>31 Jul 2007</date>
    '! 		<action type="modify">Created the order</action>
    '! 	</function>
    '! 	
    '! 	<params>
    '! 		<param name="iVersion"></param>
    '! 		<ptype></ptype>
    '! 		<pdesc></pdesc>
    '! 	</params>
    '! 	
    '! 	<returns>
    '! 		<paramType></paramType>
    '! 		<paramDesc></paramDesc>
    '! 	</returns>
    '! </signature>
    '! -------------------------------------------------------------------------------------------------
    Private Function VersionExists(ByVal iVersion As Integer) As Turning.TTSessionLibrary.TTVersion
        ' Linear search that returns the first version whose code equals iVersion numerically, or
        ' Nothing if none matches.
        For Each oVersion As Turning.TTSessionLibrary.TTVersion In QuestionList.Versions
            ' Compares as integers, so stored codes "7" and "007" both match 7.
            If CInt(oVersion.Code) = iVersion Then
                Return oVersion
            End If
        Next
        Return Nothing
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim idealState As Boolean

        'the version code is now numerical for only the question list but alpha extended for polls
        Dim iCode As Integer
        ' Non-numeric input only refocuses the box and shows no message.
        If Not Integer.TryParse(Trim(txtCode.Text), iCode) Then
            txtCode.Focus()
            Return
        End If
        ' Stores the parsed number as text, so " 007 " is saved as "7".
        Dim sCode As String = iCode
        ' Input such as "000" parses to 0 and is rejected here.
        If iCode = 0 Then
            TTUI.TTMsgBox.ShowForm("The version number cannot contain only zeros.", , "TurningPoint")
            Return
        End If
        ' Integer arguments are required, so the text is converted first and the duplicate check
        ' is numeric.
        If VersionExists(sCode) IsNot Nothing Then
            TTUI.TTMsgBox.ShowForm("The version cannot be added because a version already exists with version number " & VersionExists(Trim(txtCode.Text)).Code, , "Version Exists")
            Return
        End If

        idealState = False
        ' The warning appears only when the first version is added and only if the user has not
        ' suppressed it. The checkbox state is saved whether the user cancels or continues.
        If QuestionList.VersionCount = 0 AndAlso Not Common.g_oSettings.HideVersionWarningMessage Then
            If TTUI.TTMsgBox.ShowFormWithSuppression(idealState, "Versions affect self-paced testing only.  Adding versions will convert the current question list to a Master List.  A Master List is not a separate, testable version.", MsgBoxStyle.OkCancel, "Version Warning") = System.Windows.Forms.DialogResult.Cancel Then
                Common.g_oSettings.HideVersionWarningMessage = idealState
                Return
            Else
                Common.g_oSettings.HideVersionWarningMessage = idealState
            End If
        End If
        ' OK is set before the version is built, so Display returns OK once the handler closes the
        ' form.
        DialogResult = DialogResult.OK
        Dim iIndex As Integer
        ' The version is added to the session before any questions are attached to it.
        Dim oVersion As Turning.TTSessionLibrary.TTVersion = QuestionList.AddVersion(sCode)
        If optExistingQuestions.Checked Then
            oSelected = New List(Of Integer)
            ' Checked indices map straight to session questions by position, because Display adds
            ' the list items in the order of the session's Questions.
            For iIndex = 0 To lstvQuestions.CheckedIndices.Count - 1
                oVersion.AddQuestion(QuestionList.Question(lstvQuestions.CheckedIndices(iIndex)))
                oSelected.Add(QuestionList.Question(lstvQuestions.CheckedIndices(iIndex)).Key)
            Next
        Else
            ' Creates txtNumber.Value new questions of the chosen type, each added to the session
            ' and then to the new version.
            For iNew As Integer = 0 To txtNumber.Value - 1
                Dim oQuestion As Turning.TTSessionLibrary.TTQuestion = QuestionBlade.AddQuestionBasedonBladeType(QuestionList, QuestionBladeTypeConverter.GetEnum(cboDefaultType.SelectedItem), Nothing)
                oVersion.AddQuestion(oQuestion)
            Next
        End If

        '--att 13252
        If optExistingQuestions.Checked Then oVersion.Randomize(chkRandomizeQuestions.Checked, chkRandomizeAnswers.Checked)

        QuestionList.MakeDirty()
        'handling question list size limit msg here 
        If oVersion.QuestionCount > 250 OrElse oVersion.QuestionCount(Turning.TTSessionLibrary.eQuestionType.Mdv) > 50 Then
            TTUI.TTMsgBox.ShowForm(My.Resources.QuestionListSizeMessage, , "TurningPoint")
        End If
        Close()
    End Sub

    ''' <summary>
    ''' OK needs both a non-blank code and one of the two options checked.
    ''' </summary>
    Private Sub CheckAddStatus()
        If _ValidVersion Then
            If optExistingQuestions.Checked OrElse optNewQuestions.Checked Then
                btnOK.Enabled = True
            Else
                btnOK.Enabled = False
            End If
        Else
            btnOK.Enabled = False
        End If
    End Sub

    Private Sub txtCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCode.TextChanged
        ' Only blankness is checked here; whether the code is numeric, non-zero and unique is
        ' checked in btnOK_Click.
        If Trim(txtCode.Text) = "" Then
            _ValidVersion = False
        Else
            _ValidVersion = True
        End If
        CheckAddStatus()
    End Sub
#End Region

#Region "Overriden Methods"
    '! -------------------------------------------------------------------------------------------------
    '! <signature>
    '! 	<function scope="public">
    '! 		<name>Display</name>
    '! 		<date>31 Jul 2007</date>
    '! 		<action type="modify">Modified the method to initialize the signature block.</action>
    '! 		<action type="modify">Added the necessary code for regions if necessary.</action>
    '! 		<remarks>
    '! 		</remarks>
    '! 	</function>
    '! 	
    '! 	<params>
    '! 		<param name="oQuestionList"></param>
    '! 		<ptype></ptype>
    '! 		<pdesc></pdesc>
    '! 	</params>
    '! 	
    '! 	<returns>
    '! 		<paramType></paramType>
    '! 		<paramDesc></paramDesc>
    '! 	</returns>
    '! </signature>
    '! -------------------------------------------------------------------------------------------------
    Public Shared Overloads Function Display(ByVal oQuestionList As Turning.TTSessionLibrary.TTSession) As System.Windows.Forms.DialogResult
        ' The question count and default type are seeded only when a new instance is created, so
        ' later calls keep the user's last choices.
        If (oForm Is Nothing OrElse oForm.IsDisposed) Then
            oForm = New frmVersionAdd()
            oForm.txtNumber.Text = oQuestionList.QuestionCount
            oForm.cboDefaultType.SelectedItem = Turning.TTSessionLibrary.TTQuestionListTemplate.GetDisplayName(oQuestionList.Template.QuestionType)
        End If
        ' The comparison uses the previous session, so it must run before QuestionList is
        ' reassigned below; a different session discards the saved checks.
        If oQuestionList IsNot oForm.QuestionList Then
            oForm.oSelected = Nothing
        End If
        oForm.lstvQuestions.Items.Clear()
        oForm.lstvQuestions.Columns.Clear()
        oForm.lstvQuestions.Columns.Add("Text")
        ' The single column spans the list's full width.
        oForm.lstvQuestions.Columns(0).Width = oForm.lstvQuestions.ClientSize.Width
        Dim i As Integer = 1

        For Each q As Turning.TTSessionLibrary.TTQuestion In oQuestionList.Questions
            Dim sDisplay As String = Common.ReplaceSpecialChars(q.Text)
            ' Questions with no text show their empty-question placeholder, and the tooltip keeps
            ' the raw text.
            If sDisplay = "" Then sDisplay = q.EmptyQuestionText
            ' Items are numbered from 1, for example "1. ", "2. ".
            Dim oItem As ListViewItem = oForm.lstvQuestions.Items.Add(i & ". " & sDisplay)
            oItem.ToolTipText = q.Text
            If oForm.oSelected Is Nothing Then
                oItem.Checked = True
            Else
                oItem.Checked = oForm.oSelected.Contains(q.Key)
            End If
            i += 1
        Next
        ' Clearing the code fires txtCode_TextChanged, which marks the version invalid and so
        ' disables OK until a code is typed.
        oForm.txtCode.Text = ""
        oForm.QuestionList = oQuestionList
        oForm.CheckAddStatus()
        Return oForm.ShowDialog()
    End Function

    ''' <summary>
    ''' Disposes the shared instance, so the next Display builds a new one with default values.
    ''' </summary>
    Public Shared Sub CloseForm()
        If oForm IsNot Nothing Then
            oForm.Dispose()
            oForm = Nothing
        End If
    End Sub

    Private Sub frmVersionAdd_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Select the existing questions
        oSelected = New List(Of Integer)
        For i As Integer = 0 To lstvQuestions.CheckedIndices.Count - 1
            oSelected.Add(QuestionList.Question(lstvQuestions.CheckedIndices(i)).Key)
        Next
    End Sub

#End Region

End Class
End Namespace
