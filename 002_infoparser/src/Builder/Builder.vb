' Turns a named, versioned description and its commands into text made of key: 'value'; lines and
' nested brace blocks. Builder writes author, name and version, then opens a commands block,
' appends each CommandBuilder's own ToString output in list order, and closes it. CommandBuilder
' writes its four text fields and an arguments entry that is either null or a bracketed,
' comma-separated list of quoted strings.
Namespace Builder
Public Class Builder
    Public Property Name As String
    Public Property Author As String
    Public Property Version As String
    Public Property Commands As New List(Of CommandBuilder)

    Public Overrides Function ToString() As String
        Dim sb As New System.Text.StringBuilder

        sb.AppendLine("author: '" + Author + "';")
        sb.AppendLine("name: '" + Name + "';")
        sb.AppendLine("version: '" + Version + "';")
        sb.AppendLine("")
        sb.AppendLine("commands {")
        For Each c As CommandBuilder In Commands
            sb.AppendLine(c.ToString())
        Next
        sb.AppendLine("}")


        Return sb.ToString()
    End Function
End Class
Public Class CommandBuilder
    Public Property Name As String
    Public Property Description As String
    Public Property Usage As String
    Public Property HelpText As String
    Public Property Arguments As New List(Of String)

    Public Overrides Function ToString() As String
        Dim sb As New System.Text.StringBuilder
        sb.AppendLine("")
        sb.AppendLine("    command {")
        sb.AppendLine("        name: '" + Name + "';")
        sb.AppendLine("        description: '" + Description + "';")
        sb.AppendLine("        usage: '" + Usage + "';")
        sb.AppendLine("        helptext: '" + HelpText + "';")
        ' An empty argument list is written as null, not as an empty bracket pair.
        If Arguments.Count = 0 Then
            sb.AppendLine("        arguments: null;")
        Else
            sb.AppendLine("        arguments: [")
            Dim args As String = ""
            For i As Integer = 0 To Arguments.Count - 1
                ' Every argument but the last is followed by a comma.
                If i < Arguments.Count - 1 Then
                    args += "             '" + Arguments(i) + "'," + vbLf
                Else
                    args += "             '" + Arguments(i) + "'" + vbLf
                End If
            Next
            ' Every entry ends with vbLf, so the last one is dropped to let AppendLine end the
            ' line; with arguments a and b the text stops after 'b' instead of adding a blank
            ' line. The Count check above keeps args non-empty here.
            args = args.Remove(args.Length - 1, 1)
            sb.AppendLine(args)
            sb.AppendLine("        ];")
        End If
        sb.AppendLine("    }")
        Return sb.ToString()
    End Function
End Class
End Namespace
