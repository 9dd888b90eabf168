' Abstract base for the HTML question and narrative editors. It holds the question, narrative and
' session being edited, and declares events that subclasses fire through the public Raise methods,
' since only the declaring class can raise them. Subclasses implement loading, saving and closing.
' This class supplies shared helpers: MakeEditFriendly and MakeSaveFriendly swap inline
' line-height styles with class names from one shared table, ConvertImagePathsToRelative shortens
' absolute image paths, and StripHTML reduces markup to plain text.
Imports Turning.TTSessionLibrary
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.Threading
Imports System.Text.RegularExpressions
Imports System.IO

Namespace TurningPoint
Public MustInherit Class WebEditor
    Inherits System.Windows.Forms.UserControl

#Region "member vars"
    Protected _isSessionEditor As Boolean = False
    Protected scaleFactor As SizeF = New SizeF(1.0F, 1.0F)
    Protected _question As ITTQuestion
    Protected _narrative As TTNarrative
    ''' <summary>
    ''' The session whose working directory supplies image paths when no question is set.
    ''' </summary>
    Protected questionList As TTSession
#End Region

#Region "public API"

    Public MustOverride Sub SetNarrative(narrative As TTNarrative, questionList As TTSession)
    Public MustOverride Function SaveNarrativeChanges() As TTNarrative

    Friend MustOverride Function ConvertEquationsToImages(html As String, obj As Object) As String

    Public MustOverride Sub SetQuestion(question As ITTQuestion)
    Public MustOverride Sub SaveQuestionChanges()
    Public MustOverride Sub UpdateBulletStyle()

    Public MustOverride Sub Close()

#End Region

#Region "derivedClass methods and variables"

    'Events
    Public Event AnswersChanged()
    Public Event QuestionTextChanged()
    Public Event ContentLoaded()
    Public Event CloseMe()

    'CefSharp doesn't fire events on the main thread. WPF doesn't call events in a safe/thread way either
    Public RaiseQuestionTextChangedDelegate As Object = New RaiseQuestionTextChangedDelegateType(AddressOf RaiseQuestionTextChanged)
    Public Delegate Sub RaiseQuestionTextChangedDelegateType()

    Public Sub RaiseAnswersChanged()
        RaiseEvent AnswersChanged()
    End Sub

    Public Sub RaiseQuestionTextChanged()
        RaiseEvent QuestionTextChanged()
    End Sub

    Public Sub RaiseContentLoaded()
        RaiseEvent ContentLoaded()
    End Sub

    Public Sub RaiseCloseMe()
        RaiseEvent CloseMe()
    End Sub

    Public Sub SetScaleFactor(newScale As SizeF)
        scaleFactor = newScale
    End Sub

    Public Property IsSessionEditor() As Boolean
        Get
            Return _isSessionEditor
        End Get
        Set
            _isSessionEditor = Value
        End Set
    End Property
    Protected Const IMAGES_DIRECTORY_NAME As String = "images"

    ''' <summary>
    ''' Replaces styles with their matching classes
    ''' </summary>
    Friend Shared Function MakeEditFriendly(html As String) As String
        Return HTMLUtilities.ReplaceStylesWithClasses(html, ClassReplacements)
    End Function

    ''' <summary>
    ''' Replaces class tags with their actual styles
    ''' </summary>
    Friend Function MakeSaveFriendly(html As String) As String
        Return HTMLUtilities.ReplaceClassesWithStyles(html, ClassReplacements)
    End Function

    ''' <summary>
    ''' Uses the working directory of the edited question's session, or of questionList when no
    ''' question is set, so one of them must be non-null. The trailing separator in "images\" makes
    ''' the Uri a folder, so every form below ends in a separator.
    ''' </summary>
    Friend Function ConvertImagePathsToRelative(html As String) As String
        'change the image path back to an organized state
        ' from this file:///C%3A/Users/<user>/Documents/My%20Turning%20Sessions/My%20new%20Course.turning/images/Penguins.jpg
        ' to this images/Penguins.jpg
        Dim imageDirectory As Uri
        If _question IsNot Nothing Then
            imageDirectory = New Uri(Path.Combine(_question.Parent.BaseSession.WorkingDirectory, "images\"))
        Else
            imageDirectory = New Uri(Path.Combine(questionList.WorkingDirectory, "images\"))
        End If

        html = html.Replace(imageDirectory.AbsolutePath.Replace("/", "\"), "images/")
        html = html.Replace(imageDirectory.LocalPath, "images/")
        html = html.Replace("file:///" & imageDirectory.LocalPath.Replace("\", "/"), "images/")
        html = html.Replace(imageDirectory.AbsoluteUri, "images/")

        Return html
    End Function

    ''' <summary>
    ''' Maps a class name such as ttLH_15 to the style pairs it stands for, here line-height 1.5. It
    ''' is built on first read and shared by every editor.
    ''' </summary>
    Private Shared _classReplacements As SortedList(Of String, List(Of KeyValuePair(Of String, String)))
    Private Shared ReadOnly Property ClassReplacements As Object
        Get
            If _classReplacements Is Nothing Then
                _classReplacements = New SortedList(Of String, List(Of KeyValuePair(Of String, String)))
                Dim replacements As List(Of KeyValuePair(Of String, String))
                replacements = New List(Of KeyValuePair(Of String, String))
                replacements.Add(New KeyValuePair(Of String, String)("line-height", "1.5"))
                _classReplacements.Add("ttLH_15", New List(Of KeyValuePair(Of String, String))(replacements))

                replacements = New List(Of KeyValuePair(Of String, String))
                replacements.Add(New KeyValuePair(Of String, String)("line-height", "2"))
                _classReplacements.Add("ttLH_2", New List(Of KeyValuePair(Of String, String))(replacements))

                replacements = New List(Of KeyValuePair(Of String, String))
                replacements.Add(New KeyValuePair(Of String, String)("line-height", "2.5"))
                _classReplacements.Add("ttLH_25", New List(Of KeyValuePair(Of String, String))(replacements))
            End If
            Return _classReplacements
        End Get
    End Property

    ''' <summary>
    ''' Images become [EQUATION] or [IMAGE] markers, and the rest of each img tag becomes a dummy
    ''' &lt;a tag that the regex below removes. For example, &lt;img src='x.png'&gt; becomes
    ''' [IMAGE]&lt;a src='x.png'&gt; and then [IMAGE]. Equation images are matched first.
    ''' </summary>
    Friend Shared Function StripHTML(data As String) As String
        data = Replace(data, "<img alt='equation'", "[EQUATION]<a", , , CompareMethod.Text)
        data = Replace(data, "<img alt=equation", "[EQUATION]<a", , , CompareMethod.Text)
        data = Replace(data, "<img ", "[IMAGE]<a", , , CompareMethod.Text)

        ' Line breaks become CRLF in the same way, leaving the rest of the br tag to be stripped.
        data = Replace(data, "<br", vbCrLf & "<a", , , CompareMethod.Text)

        If data Is Nothing Then
            Return ""
        End If

        ' Removes every tag that contains no nested angle bracket.
        data = Regex.Replace(data, "<[^<>]+>", "")
        ' Entities are decoded after tags are stripped, so a decoded "<" is kept as text. &amp; is
        ' decoded after &lt; and &gt;, so "&amp;lt;" ends as "&lt;".
        data = Replace(data, "&lt;", "<")
        data = Replace(data, "&gt;", ">")
        data = Replace(data, "&apos;", "'")
        data = Replace(data, "&quot;", """")
        data = Replace(data, "&nbsp;", " ")
        data = Replace(data, "&amp;", "&")
        ' Trim drops only leading and trailing spaces, including those decoded from &nbsp;.
        Return Trim(data)
    End Function

#End Region
End Class
End Namespace
