' Stand-in for TX Text Control (see README, Stand-ins): only the members the program calls.
Namespace TXTextControl

    Public Enum StreamType
        InternalFormat = 1
        RichTextFormat = 4
        MSWord = 16
    End Enum

    Public Enum ViewMode
        Normal = 0
        PageView = 2
    End Enum

    Public Enum ImageSaveMode
        Auto = 0
    End Enum

    Public Enum ImageInsertionMode
        AsCharacter = 1
    End Enum

    Public Class PageMargins
        Public Property Left As Integer = 100
        Public Property Right As Integer = 100
        Public Property Top As Integer = 100
        Public Property Bottom As Integer = 100
    End Class

    Public Class PageSize
        Public Property Width As Integer = 850
        Public Property Height As Integer = 1100
    End Class

    Public Class LoadSettings
        Public Property ImageSearchPath As String
        Public ReadOnly Property PageMargins As New PageMargins
        Public Property PageSize As New PageSize
        Public Property LoadedFile As String
    End Class

    Public Class Image
        Public Property FileName As String
        Public Property SaveMode As ImageSaveMode
    End Class

    Public Class ImageEventArgs
        Inherits EventArgs
        Public ReadOnly Image As Image
        Public Sub New(ByVal image As Image)
            Me.Image = image
        End Sub
    End Class

    Public Delegate Sub ImageEventHandler(ByVal sender As Object, ByVal e As ImageEventArgs)

    Public Class ImageCollection
        Public Function Add(ByVal image As Image, ByVal location As Point, ByVal mode As ImageInsertionMode) As Boolean
        End Function
    End Class

    Public Class Selection
        Public Property Text As String
    End Class

    Public Class ButtonBar
        Inherits Control
    End Class

    Public Class RulerBar
        Inherits Control
    End Class

    Public Class StatusBar
        Inherits Control
    End Class

    Public Class TextControl
        Inherits RichTextBox

        Public Event ImageCreated As ImageEventHandler
        Public Event ImageMoved As ImageEventHandler
        Public Event ImageDeleted As ImageEventHandler
        Public Event Changed As EventHandler

        Public Property ViewMode As ViewMode
        Public Property ControlChars As Boolean
        Public Property PageMargins As New PageMargins
        Public Property PageSize As New PageSize
        Public Property ButtonBar As ButtonBar
        Public Property RulerBar As RulerBar
        Public Property StatusBar As StatusBar
        Public ReadOnly Property Images As New ImageCollection
        Public ReadOnly Property Selection As New Selection

        Public Shadows Property ZoomFactor As Integer

        Public ReadOnly Property Pages As Integer
            Get
            End Get
        End Property

        Public Overloads Sub Load(ByVal path As String, ByVal type As StreamType)
        End Sub
        Public Overloads Sub Load(ByVal path As String, ByVal type As StreamType, ByVal settings As LoadSettings)
        End Sub
        Public Sub Save(ByVal path As String, ByVal type As StreamType)
        End Sub
        Public Sub Print(ByVal doc As System.Drawing.Printing.PrintDocument)
        End Sub
        Public Overloads Sub Find()
        End Sub
        Public Sub Replace()
        End Sub
        Public Sub FontDialog()
        End Sub
        Public Sub ParagraphFormatDialog()
        End Sub
    End Class

End Namespace
