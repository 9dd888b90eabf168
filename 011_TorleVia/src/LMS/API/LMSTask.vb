Namespace LMS.API

    ''' <summary>A job an LMS can do for the self-paced window; one shared instance a kind.</summary>
    Public Class LMSTask
        Public Enum Type
            ImportParticipantList
            ExportGrades
            ImportTests
            ExportTests
        End Enum

        Public Shared ReadOnly ImportParticipantList As New LMSTask(Type.ImportParticipantList)
        Public Shared ReadOnly ExportGrades As New LMSTask(Type.ExportGrades)
        Public Shared ReadOnly ImportTests As New LMSTask(Type.ImportTests)
        Public Shared ReadOnly ExportTests As New LMSTask(Type.ExportTests)

        Public ReadOnly Property TaskType As Type

        Private Sub New(ByVal eType As Type)
            TaskType = eType
        End Sub
    End Class

    ''' <summary>State shared by the LMS window: the settings it remembers sign-ins in.</summary>
    Friend Module LMSCommon
        Public m_oSettings As ITTTKSettings
        Public m_ofrmLMS As frmNewLMS

        Public Sub Initialization()
            m_oSettings = g_oSettings
        End Sub
    End Module

End Namespace

Namespace Util

    ''' <summary>Runs Work on a background thread and raises WorkCompleted on the starting thread.</summary>
    Public MustInherit Class Worker
        Public Event WorkCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Private WithEvents oBackground As New System.ComponentModel.BackgroundWorker

        Protected MustOverride Sub Work()

        Public Sub Start()
            oBackground.RunWorkerAsync()
        End Sub

        Private Sub oBackground_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles oBackground.DoWork
            Work()
        End Sub

        Private Sub oBackground_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles oBackground.RunWorkerCompleted
            RaiseEvent WorkCompleted(Me, e)
        End Sub
    End Class

End Namespace
