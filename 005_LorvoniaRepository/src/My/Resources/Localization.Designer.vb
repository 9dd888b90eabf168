Namespace My.Resources
    ''' <summary>The strings of Localization.resx.</summary>
    Friend Class Localization
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        Friend Shared Property Culture As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("Lorvonia.Repository.Localization", GetType(Localization).Assembly)
                Return resourceMan
            End Get
        End Property
        Friend Shared ReadOnly Property CopyingRepositoryData As String
            Get
                Return ResourceManager.GetString("CopyingRepositoryData", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property LMSGradeUploadFailureWarning As String
            Get
                Return ResourceManager.GetString("LMSGradeUploadFailureWarning", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property SectionContent As String
            Get
                Return ResourceManager.GetString("SectionContent", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property SectionSchemes As String
            Get
                Return ResourceManager.GetString("SectionSchemes", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property SectionSettings As String
            Get
                Return ResourceManager.GetString("SectionSettings", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property SectionStandards As String
            Get
                Return ResourceManager.GetString("SectionStandards", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property CorruptedFile As String
            Get
                Return ResourceManager.GetString("CorruptedFile", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property CorruptedSession As String
            Get
                Return ResourceManager.GetString("CorruptedSession", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property DecryptionFailed As String
            Get
                Return ResourceManager.GetString("DecryptionFailed", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property UserNotAllowed As String
            Get
                Return ResourceManager.GetString("UserNotAllowed", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property NotSupportedInAuthorOnlyMode As String
            Get
                Return ResourceManager.GetString("NotSupportedInAuthorOnlyMode", Culture)
            End Get
        End Property
    End Class
End Namespace
