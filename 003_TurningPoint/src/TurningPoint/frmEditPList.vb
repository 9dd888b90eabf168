' Lets the user rename the course held by the TTCourseInfo passed to the constructor. Load shows
' the course's current name, and Save validates the trimmed text before anything is written. A
' changed name is made unique, then assigned, saved to file and refreshed, and the state is marked
' dirty. An unchanged name just closes with OK, and Cancel closes with no change.
Imports Lorvonia.Repository
Imports System.IO

Namespace TurningPoint
Public Class frmEditPList
    Sub New(courseInfo As TTCourseInfo)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _courseInfo = courseInfo
    End Sub

    Private _courseInfo As TTCourseInfo = Nothing

    Private Sub frmEditPList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtName.Text = _courseInfo.OpenCourse.Name
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim name As String = Trim(txtName.Text)

        ' Text is trimmed first, so whitespace-only input is also rejected; leaving without
        ' setting DialogResult keeps the dialog open for correction.
        If String.IsNullOrEmpty(name) Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.NameRequired,
                                             MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Exit Sub
        End If

        ' The message lists the characters of name that appear in Path.GetInvalidFileNameChars.
        If FilenameHasInvalidChars(name) Then
            TTUI.TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.PList_CharactersNotPermitted,
                     GetInvalidCharacters(name, System.IO.Path.GetInvalidFileNameChars())),
                     MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Exit Sub
        End If

        ' The uniqueness step may return a name other than the one typed, and that returned name
        ' is what is stored and saved.
        If name <> _courseInfo.OpenCourse.Name Then
            name = Lorvonia.Repository.GetUniqueCourseName(name, Nothing)

            _courseInfo.OpenCourse.Name = name
            _courseInfo.OpenCourse.SaveFile()
            _courseInfo.OpenCourse.UpdateInfo()
            MakeDirty()
        End If

        Me.DialogResult = DialogResult.OK
    End Sub
End Class
End Namespace
