Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary

''' <summary>Grade upload to the course's gradebook (005's GradebookServer) without a dialog, and the
''' licence rule every grade upload keeps: only licensed participants' grades are sent.</summary>
Public NotInheritable Class TurningGradeUpload
    Private Sub New()
    End Sub

    ''' <summary>The licensed participants of the list. With notify, the unlicensed ones (left out of
    ''' the upload) are shown first.</summary>
    Public Shared Function EnforceLicensing(list As TTParticipantList, Optional notify As Boolean = True) As List(Of TTParticipant)
        Dim all = list.Participants.Cast(Of TTParticipant)().ToList()
        Dim unlicensed = all.Where(Function(p) Not p.IsLicensed).ToList()
        If notify AndAlso unlicensed.Count > 0 Then
            Using frm As New frmUnlicensedParticipantsNotification(unlicensed, Nothing, True)
                frm.ShowDialog()
            End Using
        End If
        Return all.Where(Function(p) p.IsLicensed).ToList()
    End Function

    ''' <summary>Sends the session's grades to its gradebook column (made on the first upload).</summary>
    Public Shared Sub SilentGradeUpload(course As TTCourse, session As TTSessionMetaData)
        Upload("Upload of " & session.Name,
               Function(task)
                   Dim id = GradebookServer.Instance.UploadGradeColumn(course, session, task, EnforceLicensing(course.MasterList, False), course.SessionColumnId(session))
                   course.SetSessionColumnId(session, id)
                   session.LastUpload = Now
                   Return True
               End Function)
    End Sub

    ''' <summary>Sends one of the course's total columns; its column id is kept under the column's name.</summary>
    Public Shared Sub SilentTotalUpload(course As TTCourse, column As GradebookServer.TotalColumnEnum)
        Dim key = [Enum].GetName(GetType(GradebookServer.TotalColumnEnum), column).ToLower
        Dim name = TotalName(column)
        Upload("Upload of " & name,
               Function(task)
                   course.LMSProperty(key) = GradebookServer.Instance.UploadTotalColumn(course.Info, column, name, task, EnforceLicensing(course.MasterList, False), CStr(course.LMSProperty(key)))
                   course.Info.TotalColumnRequiresUpload(column) = False
                   Return True
               End Function)
    End Sub

    ''' <summary>The course's three total columns.</summary>
    Friend Shared ReadOnly Totals As GradebookServer.TotalColumnEnum() = {GradebookServer.TotalColumnEnum.Performance, GradebookServer.TotalColumnEnum.Participation, GradebookServer.TotalColumnEnum.Overall}

    Friend Shared Function TotalName(column As GradebookServer.TotalColumnEnum) As String
        Return If(column = GradebookServer.TotalColumnEnum.Performance, "Total Performance",
                  If(column = GradebookServer.TotalColumnEnum.Participation, "Total Participation", "Total Points"))
    End Function

    ' A failed upload becomes a failed task in the task list.
    Private Shared Sub Upload(task As String, send As Func(Of String, Boolean))
        If Not GradebookServer.IsEnabled Then Return
        Try
            send(task)
            Repository.MakeDirty()
        Catch ex As Exception
            GradebookServer.Instance.CreateUploadFailedTask(task)
        End Try
    End Sub
End Class
