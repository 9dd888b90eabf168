Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class Accessibility
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TurningPoint.Accessibility", GetType(Accessibility).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Anywhere Preferences Dialog.
        '''</summary>
        Friend Shared ReadOnly Property AnywherePreferences() As String
            Get
                Return ResourceManager.GetString("AnywherePreferences", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Change Offline Password.
        '''</summary>
        Friend Shared ReadOnly Property ChangeOfflinePassword() As String
            Get
                Return ResourceManager.GetString("ChangeOfflinePassword", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Connections Preferences Dialog.
        '''</summary>
        Friend Shared ReadOnly Property ConnectionsPreferences() As String
            Get
                Return ResourceManager.GetString("ConnectionsPreferences", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to View More Menu Options {0}.
        '''</summary>
        Friend Shared ReadOnly Property OverflowMenu() As String
            Get
                Return ResourceManager.GetString("OverflowMenu", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to PowerPoint Preferences Dialog.
        '''</summary>
        Friend Shared ReadOnly Property PowerPointPreferences() As String
            Get
                Return ResourceManager.GetString("PowerPointPreferences", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Reports Dialog.
        '''</summary>
        Friend Shared ReadOnly Property Reports() As String
            Get
                Return ResourceManager.GetString("Reports", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Self-Paced Preferences Dialog.
        '''</summary>
        Friend Shared ReadOnly Property SelfPacedPreferences() As String
            Get
                Return ResourceManager.GetString("SelfPacedPreferences", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Software Preferences Dialog.
        '''</summary>
        Friend Shared ReadOnly Property SoftwarePreferences() As String
            Get
                Return ResourceManager.GetString("SoftwarePreferences", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Upload Files.
        '''</summary>
        Friend Shared ReadOnly Property Upload() As String
            Get
                Return ResourceManager.GetString("Upload", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
