' Stand-in for Keyoti RapidSpell (see README, Stand-ins): only the members the program calls.
' The boxes are plain TextBox/RichTextBox controls and the checker keeps its settings without
' checking, underlining or suggesting anything.
Namespace Keyoti.RapidSpell

    Public Enum LanguageType
        English
    End Enum

    Public Enum SuggestionsMethodType
        HashingSuggestions
        PhoneticSuggestions
    End Enum

    Public Enum UnderlineStyle
        Dotted
        Wavy
    End Enum

    ' A text component the checker can watch.
    Public Interface IAYTTextBox
    End Interface

    ' Lets the checker watch a TX Text Control editor.
    Public Class TXTextControlAdapter
        Implements IAYTTextBox

        Public ReadOnly TextControl As Global.TXTextControl.TextControl

        Public Sub New(ByVal textControl As Global.TXTextControl.TextControl)
            Me.TextControl = textControl
        End Sub
    End Class

    Public Class AYTTextBox
        Inherits System.Windows.Forms.TextBox
        Implements IAYTTextBox

        Public Property ContextMenuDefault As Object
        Public Property ContextMenuStripDefault As ContextMenuStrip
        Public Property GetFocusOnContextMenu As Boolean
        Public Property ShowCutCopyPasteContextMenu As Boolean
        Public Property ShowCutCopyPasteContextMenuStrip As Boolean
        Public Property UnderlineYOffset As Integer
    End Class

    Public Class AYTRichTextBox
        Inherits System.Windows.Forms.RichTextBox
        Implements IAYTTextBox

        Public Property ContextMenuDefault As Object
        Public Property ContextMenuStripDefault As ContextMenuStrip
        Public Property ShowCutCopyPasteContextMenu As Boolean
        Public Property ShowCutCopyPasteContextMenuStrip As Boolean
        Public Property UnderlineYOffset As Integer
        Public Property UseUndoCompatibleTextAccess As Boolean
    End Class

    ' The as-you-type checker: holds the boxes and settings it is given.
    Public Class RapidSpellAsYouType
        Inherits System.ComponentModel.Component

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        Public Property AddMenuText As String
        Public Property AllowAnyCase As Boolean
        Public Property AllowMixedCase As Boolean
        Public Property CheckAsYouType As Boolean = True
        Public Property CheckCompoundWords As Boolean
        Public Property ConsiderationRange As Integer
        Public Property ContextMenuStripEnabled As Boolean
        Public Property DictFilePath As String
        Public Property FindCapitalizedSuggestions As Boolean
        Public Property GUILanguage As LanguageType
        Public Property IgnoreAllMenuText As String
        Public Property IgnoreCapitalizedWords As Boolean
        Public Property IgnoreURLsAndEmailAddresses As Boolean
        Public Property IgnoreWordsWithDigits As Boolean
        Public Property IgnoreXML As Boolean
        Public Property IncludeUserDictionaryInSuggestions As Boolean
        Public Property LanguageParser As LanguageType
        Public Property LookIntoHyphenatedText As Boolean
        Public Property SeparateHyphenWords As Boolean
        Public Property ShowAddMenuOption As Boolean
        Public Property ShowSuggestionsContextMenu As Boolean
        Public Property ShowSuggestionsWhenTextIsSelected As Boolean
        Public Property SuggestionsMethod As SuggestionsMethodType
        Public Property SuggestSplitWords As Boolean
        Public Property TextComponent As IAYTTextBox
        Public Property TextComponents As IAYTTextBox()
        Public Property UnderlineColor As Color
        Public Property UnderlineStyle As UnderlineStyle
        Public Property UpdateAllTextBoxes As Boolean
        Public Property UserDictionaryFile As String
        Public Property V2Parser As Boolean

        ' Checks the whole text at once; nothing is marked by this stand-in.
        Public Sub ForceCheckAll()
        End Sub
    End Class

End Namespace
