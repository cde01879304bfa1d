''' <summary>
''' Holds one command's name, description, usage, help text and argument strings.
''' </summary>
Class Command
    Public Property Name As String
    Public Property Description As String
    Public Property Usage As String
    Public Property HelpText As String
    Public Property Arguments As New List(Of String)
End Class
