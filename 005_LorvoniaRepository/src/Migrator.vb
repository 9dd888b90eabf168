''' <summary>
''' Migrates repository data between different versions
''' </summary>
Public MustInherit Class Migrator
    Public [Version] As System.Version
    Public RepositoryDirectory As String
    Public DocumentsDirectory As String
    Public ApplicationDirectory As String
    Public SettingsPath As String
    ''' <summary>
    ''' Each list holds localized section names: the Handle methods add a section to
    ''' MigratedSections when its copy or load finishes and to PartialSections when a copy throws
    ''' part way.
    ''' </summary>
    Public MigratedSections As New List(Of String)
    Public FailedSections As New List(Of String)
    Public PartialSections As New List(Of String)

    Friend MustOverride Sub HandleSessions(newRepository As Migrator, result As MigrationResult)
    Friend MustOverride Sub HandleRepository(newRepository As Migrator, result As MigrationResult)

    Public ReadOnly Property IsFirstRun As Boolean
        Get
            ' True until the repository data directory has been created, so a later run reports
            ' False.
            Return Not FileUtilities.Instance.DirectoryExists(Repository.RepositoryDataDirectory)
        End Get
    End Property

    ''' <summary>
    ''' Settings are handled first, then content, standards and schemes, then the subclass's
    ''' repository and session steps, then EndMigration. It returns True whatever happens, so
    ''' outcomes must be read from the section lists. The MigrationResult passed along carries no
    ''' data.
    ''' </summary>
    Public Function CopyTo(newRepository As Migrator) As Boolean
        Repository._initializationText = My.Resources.Localization.CopyingRepositoryData
        Dim results As New MigrationResult

        HandleSettings(newRepository, results)
        HandleContent(newRepository, results)
        HandleStandards(newRepository, results)
        HandleSchemes(newRepository, results)
        HandleRepository(newRepository, results)
        HandleSessions(newRepository, results)

        EndMigration()

        Return True
    End Function

    Protected Sub New()
        MyBase.New()
    End Sub

    Friend Class MigrationResult
    End Class

    ''' <summary>
    ''' Content is copied without checking that the folder exists. On an exception the error data is
    ''' logged and the section is marked partial, since some files may already have been copied.
    ''' </summary>
    Friend Overridable Sub HandleContent(newRepository As Migrator, result As MigrationResult)

        Try
            FileUtilities.Instance.CopyDirectory(IO.Path.Combine(DocumentsDirectory, "Content"), IO.Path.Combine(newRepository.DocumentsDirectory, "Content"), False)
            MigratedSections.Add(My.Resources.Localization.SectionContent)
        Catch ex As Exception
            TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, "Failed to copy some files.", Common.JoinDictionary(ex.Data, vbCrLf))
            PartialSections.Add(My.Resources.Localization.SectionContent)
        End Try

    End Sub

    Friend Overridable Sub HandleStandards(newRepository As Migrator, result As MigrationResult)
        Try
            Dim originalDirectory As String = IO.Path.Combine(DocumentsDirectory, "Standards")

            ' Copies only when the folder exists and has at least one file at its top level;
            ' otherwise the section is added to no list at all.
            If FileUtilities.Instance.DirectoryExists(originalDirectory) AndAlso FileUtilities.Instance.DirectoryGetFiles(originalDirectory, "*.*").Length > 0 Then
                FileUtilities.Instance.CopyDirectory(originalDirectory, IO.Path.Combine(newRepository.DocumentsDirectory, "Standards"), False)
                MigratedSections.Add(My.Resources.Localization.SectionStandards)
            End If
        Catch ex As Exception
            TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, "Failed to copy some files.", Common.JoinDictionary(ex.Data, vbCrLf))
            PartialSections.Add(My.Resources.Localization.SectionStandards)
        End Try

    End Sub

    Friend Overridable Sub HandleSchemes(newRepository As Migrator, result As MigrationResult)
        Try
            Dim originalDirectory As String = IO.Path.Combine(DocumentsDirectory, "Schemes")

            If FileUtilities.Instance.DirectoryExists(originalDirectory) AndAlso FileUtilities.Instance.DirectoryGetFiles(originalDirectory, "*.*").Length > 0 Then
                FileUtilities.Instance.CopyDirectory(originalDirectory, IO.Path.Combine(newRepository.DocumentsDirectory, "Schemes"), False)
                MigratedSections.Add(My.Resources.Localization.SectionSchemes)
            End If
        Catch ex As Exception
            TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, "Failed to copy some files.", Common.JoinDictionary(ex.Data, vbCrLf))
            PartialSections.Add(My.Resources.Localization.SectionSchemes)
        End Try
    End Sub

    Friend Overridable Sub HandleSettings(newRepository As Migrator, result As MigrationResult)
        ' Settings are loaded into Repository.Settings from this migrator's path rather than
        ' copied to the new one. There is no Try here, so an exception escapes CopyTo and skips
        ' every later step.
        If FileUtilities.Instance.FileExists(SettingsPath) Then
            Repository.Settings.LoadSettings(SettingsPath)
            MigratedSections.Add(My.Resources.Localization.SectionSettings)
        End If
    End Sub

    ''' <summary>
    ''' Runs once, after all sections have been handled.
    ''' </summary>
    Friend Overridable Sub EndMigration()
        ' Does nothing yet, but migrators that inherit from this will override this
    End Sub

End Class
