Namespace My.Resources
    ''' <summary>The strings of Localization.resx.</summary>
    Friend Class Localization
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        Friend Shared Property Culture As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("MivoRia.Localization", GetType(Localization).Assembly)
                Return resourceMan
            End Get
        End Property
        Friend Shared ReadOnly Property AddCategory As String
            Get
                Return ResourceManager.GetString("AddCategory", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property AddStandard As String
            Get
                Return ResourceManager.GetString("AddStandard", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property CategoryColon As String
            Get
                Return ResourceManager.GetString("CategoryColon", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property CategoryMustBeSelected As String
            Get
                Return ResourceManager.GetString("CategoryMustBeSelected", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property Delete As String
            Get
                Return ResourceManager.GetString("Delete", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property DeleteCategory As String
            Get
                Return ResourceManager.GetString("DeleteCategory", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property DeleteCategoryPrompt As String
            Get
                Return ResourceManager.GetString("DeleteCategoryPrompt", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property DeleteListPrompt As String
            Get
                Return ResourceManager.GetString("DeleteListPrompt", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property DeletePrompt As String
            Get
                Return ResourceManager.GetString("DeletePrompt", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property DeleteStandards As String
            Get
                Return ResourceManager.GetString("DeleteStandards", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property EditCategory As String
            Get
                Return ResourceManager.GetString("EditCategory", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property EditStandard As String
            Get
                Return ResourceManager.GetString("EditStandard", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property EnterNewTextCategory As String
            Get
                Return ResourceManager.GetString("EnterNewTextCategory", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property EnterNewTextStandard As String
            Get
                Return ResourceManager.GetString("EnterNewTextStandard", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property EnterStandardListName As String
            Get
                Return ResourceManager.GetString("EnterStandardListName", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property EnterTextCategory As String
            Get
                Return ResourceManager.GetString("EnterTextCategory", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property EnterTextStandard As String
            Get
                Return ResourceManager.GetString("EnterTextStandard", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property ExportStandards As String
            Get
                Return ResourceManager.GetString("ExportStandards", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property FilenameBlank As String
            Get
                Return ResourceManager.GetString("FilenameBlank", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property FilenameExists As String
            Get
                Return ResourceManager.GetString("FilenameExists", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property FilenameInvalidCharacters As String
            Get
                Return ResourceManager.GetString("FilenameInvalidCharacters", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property FilenameTooLong As String
            Get
                Return ResourceManager.GetString("FilenameTooLong", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property ImportStandard As String
            Get
                Return ResourceManager.GetString("ImportStandard", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property InternetConnectionLost As String
            Get
                Return ResourceManager.GetString("InternetConnectionLost", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property InvalidStandard As String
            Get
                Return ResourceManager.GetString("InvalidStandard", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property MustOneListDelete As String
            Get
                Return ResourceManager.GetString("MustOneListDelete", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property MustSelectCategory As String
            Get
                Return ResourceManager.GetString("MustSelectCategory", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property NameExists As String
            Get
                Return ResourceManager.GetString("NameExists", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property NewStandardsList As String
            Get
                Return ResourceManager.GetString("NewStandardsList", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property RetrievingStandardsInfo As String
            Get
                Return ResourceManager.GetString("RetrievingStandardsInfo", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property Save As String
            Get
                Return ResourceManager.GetString("Save", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property StandardColon As String
            Get
                Return ResourceManager.GetString("StandardColon", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property StandardModified As String
            Get
                Return ResourceManager.GetString("StandardModified", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property Standards As String
            Get
                Return ResourceManager.GetString("Standards", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property StandardsLists As String
            Get
                Return ResourceManager.GetString("StandardsLists", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property StandardsSelection As String
            Get
                Return ResourceManager.GetString("StandardsSelection", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property StandardsSuccess As String
            Get
                Return ResourceManager.GetString("StandardsSuccess", Culture)
            End Get
        End Property
    End Class
End Namespace
