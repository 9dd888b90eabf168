Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class Localization
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
            MyBase.New()
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TTResponseGrids.Localization", GetType(Localization).Assembly)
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
        '''  Looks up a localized string similar to Grid Cell Color.
        '''</summary>
        Friend Shared ReadOnly Property GridCellColor() As String
            Get
                Return ResourceManager.GetString("GridCellColor", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Grid Display Type:.
        '''</summary>
        Friend Shared ReadOnly Property GridDisplayType() As String
            Get
                Return ResourceManager.GetString("GridDisplayType", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Response Percentage, Response By Question, Response By Person.
        '''</summary>
        Friend Shared ReadOnly Property GridDisplayType1() As String
            Get
                Return ResourceManager.GetString("GridDisplayType1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Response Percentage.
        '''</summary>
        Friend Shared ReadOnly Property GridDisplayType2() As String
            Get
                Return ResourceManager.GetString("GridDisplayType2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Response By Question.
        '''</summary>
        Friend Shared ReadOnly Property GridDisplayType3() As String
            Get
                Return ResourceManager.GetString("GridDisplayType3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to See (0)=Response Percentage (1)=Response By Question (2)=Response By Person.
        '''</summary>
        Friend Shared ReadOnly Property GridDisplayTypeDesc() As String
            Get
                Return ResourceManager.GetString("GridDisplayTypeDesc", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Font size {1}.
        '''</summary>
        Friend Shared ReadOnly Property GridFontSize() As String
            Get
                Return ResourceManager.GetString("GridFontSize", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Font Size:.
        '''</summary>
        Friend Shared ReadOnly Property GridFontSize_Colon() As String
            Get
                Return ResourceManager.GetString("GridFontSize_Colon", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Grid Rotate.
        '''</summary>
        Friend Shared ReadOnly Property GridRotate() As String
            Get
                Return ResourceManager.GetString("GridRotate", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Non Response Percentage.
        '''</summary>
        Friend Shared ReadOnly Property NonresponseGrid() As String
            Get
                Return ResourceManager.GetString("NonresponseGrid", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No Answer.
        '''</summary>
        Friend Shared ReadOnly Property ResponseDisplayNonResponse() As String
            Get
                Return ResourceManager.GetString("ResponseDisplayNonResponse", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Participant.
        '''</summary>
        Friend Shared ReadOnly Property ResponseDisplayParticipantHeader() As String
            Get
                Return ResourceManager.GetString("ResponseDisplayParticipantHeader", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Responses.
        '''</summary>
        Friend Shared ReadOnly Property ResponseDisplayResponseHeader() As String
            Get
                Return ResourceManager.GetString("ResponseDisplayResponseHeader", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Response Percentage Grid.
        '''</summary>
        Friend Shared ReadOnly Property ResponseGrid() As String
            Get
                Return ResourceManager.GetString("ResponseGrid", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Response Percentage Table.
        '''</summary>
        Friend Shared ReadOnly Property ResponseTable() As String
            Get
                Return ResourceManager.GetString("ResponseTable", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
