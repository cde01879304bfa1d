Imports System.IO
Imports DotNetLib.Common.Util
Imports DotNetLib.Common.Util.Parsing
Imports ArgType = DotNetLib.Common.Util.Parsing.FunctionComponent.ArgumentType

''' <summary>
''' Each FunctionComponent instance keeps what it parses, so Functions, Source and Errors grow
''' across calls on the same object.
''' </summary>
Public Class FunctionComponentTests
    <Fact> Sub ExecuteParsesALineAndRaisesOnExecuting()
        Dim fc As New FunctionComponent
        Dim raised As FunctionComponent.FunctionItem = Nothing
        ' The handler keeps the item passed to OnExecuting, so the test can check that it is the
        ' same object stored in Functions.
        AddHandler fc.OnExecuting, Sub(e) raised = e
        fc.Execute("IO.Write('a',1);")
        Dim item = fc.Functions.Single
        Assert.Same(item, raised)
        Assert.Equal("IO", item.Class)
        Assert.Equal("Write", item.Name)
        ' Quotes are stripped from string arguments. The number stays the text "1", while its Type
        ' says Integer.
        Assert.Equal({"a", "1"}, item.Arguments.Select(Function(a) a.Value))
        Assert.Equal(New ArgType() {ArgType.String, ArgType.Integer}, item.Arguments.Select(Function(a) a.Type).ToArray)
        ' Source holds each executed line followed by vbNewLine.
        Assert.Equal("IO.Write('a',1);" & vbNewLine, fc.Source)
    End Sub

    <Fact> Sub ArgumentsGetTheirTypes()
        Dim fc As New FunctionComponent
        ' Type detection on these arguments: a URL, a mail address, true and a bare word give
        ' URLString, MailString, Boolean and String. With no dotted prefix before the name, Class
        ' stays Nothing.
        fc.Execute("Send('http://example.org/x','a@b.de',true,plain);")
        Dim item = fc.Functions.Single
        Assert.Null(item.Class)
        Assert.Equal(New ArgType() {ArgType.URLString, ArgType.MailString, ArgType.Boolean, ArgType.String}, item.Arguments.Select(Function(a) a.Type).ToArray)
        Assert.Equal({"http://example.org/x", "a@b.de", "true", "plain"}, item.Arguments.Select(Function(a) a.Value))
    End Sub

    <Fact> Sub ALineWithoutCommaIsOneArgument()
        Dim fc As New FunctionComponent
        ' With "a.b.c", only the first two segments become Class and Name. Empty parentheses still
        ' give one argument, whose value is the empty string.
        fc.Execute("a.b.c();")
        Dim item = fc.Functions.Single
        Assert.Equal("a", item.Class)
        Assert.Equal("b", item.Name)
        Assert.Equal("", item.Arguments.Single.Value)
    End Sub

    <Fact> Sub ExecuteFileAndExecuteSourceParseEveryLine()
        Dim file = Path.GetTempFileName
        IO.File.WriteAllLines(file, {"A(1);", "B(2);"})
        Dim fc As New FunctionComponent
        fc.ExecuteFile(file)
        ' The box separates its lines with a bare line feed, and both lines must still be parsed.
        Using box As New RichTextBox With {.Text = "C(3);" & vbLf & "D(4);"}
            fc.ExecuteSource(box)
        End Using
        IO.File.Delete(file)
        ' Functions keeps all four calls in the order they ran, across the file and the box.
        Assert.Equal({"A", "B", "C", "D"}, fc.Functions.Select(Function(f) f.Name))
    End Sub

    <Fact> Sub ArgumentErrorCountsAndRecords()
        Dim fc As New FunctionComponent
        fc.Execute("F(1,2);")
        ' ArgumentError returns True when the count matches and records nothing. With 2 arguments
        ' given and 3 expected, it returns False and adds one message that quotes the function
        ' name.
        Assert.True(fc.ArgumentError(fc.Functions(0).Arguments, 2, "F"))
        Assert.Empty(fc.Errors)
        Assert.False(fc.ArgumentError(fc.Functions(0).Arguments, 3, "F"))
        Assert.Contains("'F'", fc.Errors.Single)
    End Sub

    <Fact> Sub ReplaceFillsPlaceholders()
        Dim fc As New FunctionComponent
        ' %nl% becomes Environment.NewLine and %tab% becomes a tab character.
        Assert.Equal("a" & Environment.NewLine & "b" & vbTab & "c", fc.Replace("a%nl%b%tab%c"))
        ' %Documents% expands to the Personal special folder path.
        Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "/x", fc.Replace("%Documents%/x"))
    End Sub
End Class

Public Class StringExtensionTests
    <Fact> Sub MiddleTakesFirstStartToLastEnd()
        ' Middle takes the text between the first start marker and the last end marker, so in
        ' "f((x));" the inner pair of parentheses is kept.
        Assert.Equal("'a',1", "IO.Write('a',1);".Middle("(", ")"))
        Assert.Equal("(x)", "f((x));".Middle("(", ")"))
        ' With no start marker, or with the end marker before the start marker, the result is the
        ' empty string and no exception is raised.
        Assert.Equal("", "nothing".Middle("(", ")"))
        Assert.Equal("", ")(".Middle("(", ")"))
    End Sub

    <Fact> Sub UrlsAndMailsAreChecked()
        ' An ftp URL passes, while a file URL and a URL without a scheme fail.
        Assert.True("ftp://host/file".IsValidUrl)
        Assert.False("file:///etc/passwd".IsValidUrl)
        Assert.False("www.example.org".IsValidUrl)
        ' A dot in the local part is allowed. A domain with no dot, or a space in the local part,
        ' fails.
        Assert.True("a.b@c.de".isValidMail)
        Assert.False("a@b".isValidMail)
        Assert.False("a b@c.de".isValidMail)
    End Sub
End Class

Public Class MCITests
    <Fact> Sub FileAndFolderCommands()
        ' A new GUID in the folder name keeps each run away from any existing folder.
        Dim dir = Path.Combine(Path.GetTempPath, "mci" & Guid.NewGuid.ToString("N"))
        Dim file = Path.Combine(dir, "a.txt")
        ' The reply to CREATE Folder is the text "False", and the folder still exists afterwards.
        Assert.Equal("False", MCI.SendString("CREATE Folder " & dir))
        Assert.True(Directory.Exists(dir))
        MCI.SendString("CREATE FILE " & file & " SET eins")
        Assert.Equal("eins", IO.File.ReadAllText(file))
        MCI.SendString("CREATE FILE " & file)
        ' After OPEN FILE with SET, the file holds only the new text, not the old text plus the
        ' new.
        MCI.SendString("OPEN FILE " & file & " SET zwei")
        Assert.Equal("zwei", IO.File.ReadAllText(file))
        ' GET FILES lists full paths, each followed by a newline. WITH applies a search pattern;
        ' here it matches nothing and gives the empty string.
        Assert.Equal(file & Environment.NewLine, MCI.SendString("GET FILES " & dir))
        Assert.Equal("", MCI.SendString("GET FILES " & dir & " WITH *.xml"))
        IO.File.Delete(file)
        MCI.SendString("DELETE Folder " & dir)
        Assert.False(Directory.Exists(dir))
    End Sub

    <Fact> Sub WrongWordCountsAndMissingFilesFail()
        ' Too few words give the invalid-string message, and an unknown object after GET gives
        ' "False". OPEN on a missing file throws FileNotFoundException instead of replying.
        Assert.Equal("MCI-String is invalid", MCI.SendString("GET FILES"))
        Assert.Equal("False", MCI.SendString("GET SOME thing"))
        Assert.Throws(Of FileNotFoundException)(Function() MCI.SendString("OPEN FILE " & Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString) & " SET a"))
    End Sub
End Class

Public Class ScriptHostTests
    <Fact> Sub PropertyAndFunctionQueries()
        ' The arguments of "Call Move 10 20" are split on spaces and indexed from zero, so index 1
        ' is "20" and index 2 is Nothing.
        Dim host As New ScriptHost With {.Script = "Call Move 10 20"}
        Assert.Equal("20", host.GetFunctionArgs("Move", 1))
        Assert.Null(host.GetFunctionArgs("Move", 2))
        Assert.Equal(2, host.GetFunctionArgsCount("Move"))
        Assert.True(host.ContainsFunction("Move"))
        Assert.True(host.GetFunctionAsBoolean("Move"))
        ' GetFunction returns the raw text after the name. For an absent function, both it and
        ' GetFunctionArgsCount give Nothing.
        Assert.Equal("10 20", host.GetFunction("Move"))
        Assert.Null(host.GetFunction("Jump"))
        Assert.Null(host.GetFunctionArgsCount("Jump"))
        host.Script = "Call Move(10,20)"
        ' With parentheses, GetFunction returns only the text inside them.
        Assert.Equal("10,20", host.GetFunction("Move"))
        host.Script = "Width=20"
        Assert.Equal("20", host.GetProperty("Width"))
        Assert.Null(host.GetProperty("Height"))
        Assert.True(host.ContainsProperty("Width"))
    End Sub

    <Fact> Sub TheCallerKeywordCanChange()
        ' functioncallerKeyword replaces "Call" as the word that starts a call, and the keyword
        ' itself is never reported as a function.
        Dim host As New ScriptHost With {.Script = "Run Move 5", .functioncallerKeyword = "Run"}
        Assert.Equal("5", host.GetFunctionArgs("Move", 0))
        Assert.False(host.ContainsFunction("Call"))
    End Sub
End Class
