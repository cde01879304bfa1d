''' <summary>
''' A test form for InfoFile. One button parses the text of SyntaxRtb1 and shows each command name.
''' The other fills SyntaxRtb1 with the string form of a Builder.Builder. Loading the form registers
''' highlight patterns for the format's keywords.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Shows one message box per parsed command name. A parse failure shows its error through
    ''' InfoFile.OnError and yields no commands.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' OnError is shared, so this handler stays in place for every later FromString call, not
        ' just this one.
        InfoFile.OnError = Sub(ByVal obj As String)
                               MsgBox(obj)
                           End Sub
        ' FromString does not throw here: on failure it returns an empty InfoFile, so the loop
        ' runs zero times.
        For Each command As Command In InfoFile.FromString(SyntaxRtb1.Text).Commands
            MsgBox(command.Name)
        Next
    End Sub

    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        SyntaxRtb1.AddContextMenu()
        SyntaxRtb1.AddPattern("author", Color.Black, True, False, False)
        SyntaxRtb1.AddPattern("name", Color.Black, True, False, False)
        SyntaxRtb1.AddPattern("version", Color.Black, True, False, False)
        SyntaxRtb1.AddPattern("description", Color.Black, True, False, False)
        SyntaxRtb1.AddPattern("usage", Color.Black, True, False, False)
        SyntaxRtb1.AddPattern("helptext", Color.Black, True, False, False)
        SyntaxRtb1.AddPattern("arguments", Color.Black, True, False, False)
        ' Only the block keywords "commands" and "command" pass True as the last flag.
        SyntaxRtb1.AddPattern("commands", Color.Black, True, False, True)
        SyntaxRtb1.AddPattern("command", Color.Black, True, False, True)
        SyntaxRtb1.AddPattern("'.+'", Color.IndianRed, True, False, False)
        ' These %...% spans are the ones FromString strips before parsing, so they carry no data.
        SyntaxRtb1.AddPattern("%.+%", Color.LawnGreen, False, True, False)
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim build As New Builder.Builder
        build.Author = "John Doe"
        build.Name = "Test"
        build.Version = "0.0.1"
        Dim command As New Builder.CommandBuilder
        command.Name = "echo"
        command.Description = "echo a text"
        command.HelpText = "ll"
        command.Usage = "echo <f>"
        command.Arguments.Add("-format")

        build.Commands.Add(command)
        command.Arguments.RemoveAt(0)
        command.Arguments.Add("-release")
        build.Commands.Add(command)
        ' Overwrites everything in SyntaxRtb1 with the built text.
        SyntaxRtb1.Text = build.ToString
    End Sub
End Class
