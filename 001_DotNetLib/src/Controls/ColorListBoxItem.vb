' Holds a text, a color and an optional image as settable properties; each shorter constructor
' chains to the full one, defaulting the color to black and the image to Nothing.
Imports System.Drawing
Namespace Controls
Public Class ColorListBoxItem
    ''' <summary>
    ''' The parameterless form uses the placeholder text "New item".
    ''' </summary>
    Public Sub New()
        MyClass.New("New item", Color.Black, Nothing)
    End Sub
    Public Sub New(ByVal text As String)
        MyClass.New(text, Color.Black, Nothing)
    End Sub
    Public Sub New(ByVal text As String, ByVal color As Color)
        MyClass.New(text, color, Nothing)
    End Sub
    ''' <summary>
    ''' All constructors end here, so any new initialization belongs in this one.
    ''' </summary>
    Public Sub New(ByVal [text] As String, ByVal color As Color, _
      ByVal img As Image)
        MyClass.[Text] = [text]
        MyClass.Color = color
        MyClass.Image = img
    End Sub
    Private _Text As String
    Public Property [Text]() As String
        Get
            Return _Text
        End Get
        Set(ByVal Value As String)
            _Text = Value
        End Set
    End Property

    Private _Color As Color
    Public Property Color() As Color
        Get
            Return _Color
        End Get
        Set(ByVal Value As Color)
            _Color = Value
        End Set
    End Property

    Private _Image As Image
    Public Property Image() As Image
        Get
            Return _Image
        End Get
        Set(ByVal Value As Image)
            _Image = Value
        End Set
    End Property
End Class
End Namespace
