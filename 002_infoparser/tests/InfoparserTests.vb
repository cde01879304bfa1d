Imports infoparser.Builder

' WinForms under Mono is shared by the whole process, so the tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class WindowTests
    <Fact> Sub TheSampleParsesToItsCommandsAndIsColoured()
        ' Form1 is shown so its controls get handles. The sample it puts into SyntaxRtb1 must
        ' parse to these values and be coloured by the patterns the form registers.
        Using form As New Form1
            form.Show()
            Dim editor = form.SyntaxRtb1
            Dim info = InfoFile.FromString(editor.Text)
            Assert.Equal({"JohnDoe", "Sample", "1.0"}, {info.Author, info.Name, info.Version})
            Assert.Equal({"echo", "exit"}, info.Commands.Select(Function(c) c.Name))
            Assert.Equal({"-n", "-e"}, info.Commands(0).Arguments)
            Assert.Equal("writestotheconsole", info.Commands(0).HelpText)
            Assert.Empty(info.Commands(1).Arguments)
            ' Each check selects a span and reads its font or colour: the header key is bold, a
            ' quoted command name is IndianRed, and a %…% span is LawnGreen and italic.
            editor.Select(editor.Text.IndexOf("author"), 6)
            Assert.True(editor.SelectionFont.Bold)
            editor.Select(editor.Text.IndexOf("'echo'"), 6)
            Assert.Equal(Color.IndianRed.ToArgb, editor.SelectionColor.ToArgb)
            editor.Select(editor.Text.IndexOf("%text%"), 6)
            Assert.Equal(Color.LawnGreen.ToArgb, editor.SelectionColor.ToArgb)
            Assert.True(editor.SelectionFont.Italic)
            Assert.Equal({"Undo", "Cut", "Copy", "Paste", "Select All"}, editor.ContextMenuStrip.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text))
        End Using
    End Sub

    <Fact> Sub VbVersionFillsTheEditorWithTextThatParsesBack()
        Using form As New Form1
            form.Show()
            ' Button2 writes generated text into the editor. Parsing that text back ties the
            ' generator's output to the parser's expectations.
            form.Button2.PerformClick()
            Dim info = InfoFile.FromString(form.SyntaxRtb1.Text)
            Assert.Equal({"JohnDoe", "Test", "0.0.1"}, {info.Author, info.Name, info.Version})
            Assert.Equal({"echo", "echo"}, info.Commands.Select(Function(c) c.Name))
            Assert.All(info.Commands, Sub(c) Assert.Equal({"-release"}, c.Arguments))
            Assert.Equal("echo<f>", info.Commands(0).Usage)
        End Using
    End Sub
End Class

Public Class EditorTests
    ''' <summary>
    ''' OnKeyPress is protected, so it is invoked by reflection. The call dispatches virtually, so
    ''' SyntaxRtb's override runs, but no text is inserted by the base control.
    ''' </summary>
    Private Shared Sub Press(box As Control, c As Char)
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {New KeyPressEventArgs(c)})
    End Sub

    <Fact> Sub ColoursAsTheTextChangesAndKeepsTheCaret()
        ' SyntaxColoring must be on, or ColorText returns at once and nothing is coloured.
        Using editor As New SyntaxRtb With {.SyntaxColoring = True}
            editor.AddPattern("name", Color.Blue, True, False, False)
            ' Setting Text raises OnTextChanged, which recolours the text; "name" at index 2
            ' becomes blue and bold.
            editor.Text = "x name"
            editor.Select(2, 4)
            Assert.Equal(Color.Blue.ToArgb, editor.SelectionColor.ToArgb)
            Assert.True(editor.SelectionFont.Bold)
            ' Inserting "y" gives "nyame x", which no longer matches. The first five characters
            ' revert to ForeColor in a regular font, and the caret sits after the "y" because
            ' ColorText restores the selection.
            editor.Text = "name x"
            editor.Select(1, 0)
            editor.SelectedText = "y"
            Assert.Equal(2, editor.SelectionStart)
            editor.Select(0, 5)
            Assert.Equal(editor.ForeColor.ToArgb, editor.SelectionColor.ToArgb)
            Assert.False(editor.SelectionFont.Bold)
        End Using
    End Sub

    <Fact> Sub ALongLineTypedIntoTheClearedEditorStaysAndParses()
        ' The text is one line long enough to wrap, typed key by key, so every keystroke recolours
        ' the whole text.
        Const line = "author:'Ann';name:'Calc';version:'2.1';commands{command{name:'add';description:'adds';usage:'add a b';helptext:'sum';arguments:['-x','-y'];}command{name:'neg';description:'negates';usage:'neg a';helptext:'minus';arguments:null;}}"
        Using form As New Form1
            form.Show()
            Dim editor = form.SyntaxRtb1
            editor.SelectAll()
            editor.SelectedText = ""
            For Each c In line
                If "})]".Contains(c) Then
                    ' Steps over the bracket that AutoCloseClips has put in.
                    editor.SelectionStart += 1
                Else
                    ' WM_CHAR, as a key typed on the keyboard sends it.
                    GetType(RichTextBox).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(editor, {Message.Create(editor.Handle, &H102, New IntPtr(AscW(c)), IntPtr.Zero)})
                End If
            Next
            ' The text must equal the line exactly, so no bracket may be doubled or lost while
            ' typing.
            Assert.Equal(line, editor.Text)
            Assert.Equal({"add", "neg"}, InfoFile.FromString(editor.Text).Commands.Select(Function(c) c.Name))
        End Using
    End Sub

    <Fact> Sub ClosesOpeningBracketsOnlyWhenAsked()
        ' Only AutoCloseClips is set. "(" gives "()" with the caret inside, and "{" then gives
        ' "({})" with the caret at 2, between the braces.
        Using editor As New SyntaxRtb With {.AutoCloseClips = True}
            Press(editor, "("c)
            Press(editor, "{"c)
            Assert.Equal("({})", editor.Text)
            Assert.Equal(2, editor.SelectionStart)
            editor.AutoCloseClips = False
            ' With the option off, nothing is inserted, because Press calls OnKeyPress directly
            ' and sends no character message.
            Press(editor, "["c)
            Assert.Equal("({})", editor.Text)
        End Using
    End Sub
End Class

Public Class InfoFileTests
    <Fact> Sub MalformedTextReachesOnError()
        Dim errors As New List(Of String)
        ' OnError is shared, so the Finally block resets it to keep other tests unaffected.
        InfoFile.OnError = Sub(m) errors.Add(m)
        Try
            ' A lone author field gives a single error and an empty command list, and even Author
            ' stays Nothing.
            Dim info = InfoFile.FromString("author: 'a';")
            Assert.Empty(info.Commands)
            Assert.Null(info.Author)
            Assert.Single(errors)
        Finally
            InfoFile.OnError = Nothing
        End Try
    End Sub

    <Fact> Sub PercentSpansAreDroppedEachOnItsOwn()
        ' Each %…% span is dropped on its own: 'minus %x% sign' becomes "minussign" once the
        ' spaces are removed too. Both commands survive, so a span never reaches into the next
        ' command.
        Dim info = InfoFile.FromString("author:'a';name:'b';version:'c';commands{command{name:'n';helptext:'%x%';}command{name:'o';helptext:'minus %x% sign';}}")
        Assert.Equal({"n", "o"}, info.Commands.Select(Function(c) c.Name))
        Assert.Equal("minussign", info.Commands(1).HelpText)
    End Sub

    <Fact> Sub ACommandMayBeNamedLikeTheTool()
        ' A tool name equal to a command name still yields exactly one command.
        Dim info = InfoFile.FromString("author:'a';name:'echo';version:'1';commands{command{name:'echo';}}")
        Assert.Equal({"echo", "echo"}, {info.Name, info.Commands.Single.Name})
    End Sub

    <Fact> Sub HeaderFieldsArePositional()
        ' The header fields are read by position as author, name, version. With the first two
        ' swapped, both stay Nothing and only version is read.
        Dim info = InfoFile.FromString("name:'x';author:'y';version:'1';commands{}")
        Assert.Null(info.Author)
        Assert.Null(info.Name)
        Assert.Equal("1", info.Version)
        Assert.Empty(info.Commands)
    End Sub

    <Fact> Sub ArgumentsNullOneOrSeveral()
        ' arguments:null gives an empty list, and a bracketed list gives one entry per quoted
        ' item.
        Dim info = InfoFile.FromString("author:'a';name:'b';version:'c';commands{command{name:'n';arguments:null;}command{name:'o';arguments:['x'];}command{name:'p';arguments:['x','y'];}}")
        Assert.Equal({"n", "o", "p"}, info.Commands.Select(Function(c) c.Name))
        Assert.Empty(info.Commands(0).Arguments)
        Assert.Equal({"x"}, info.Commands(1).Arguments)
        Assert.Equal({"x", "y"}, info.Commands(2).Arguments)
    End Sub

    <Fact> Sub CommandBuilderWritesNullOneOrSeveralArguments()
        Dim cmd As New CommandBuilder With {.Name = "n"}
        Assert.Contains("arguments: null;", cmd.ToString)
        cmd.Arguments.Add("x")
        ' With one argument, the quoted item sits right before the closing bracket line, with no
        ' comma. Replace turns AppendLine's CRLF into LF so the match holds.
        Assert.Contains("'x'" & vbLf & "        ];", cmd.ToString.Replace(vbCrLf, vbLf))
        cmd.Arguments.Add("y")
        Dim build As New Builder.Builder With {.Author = "a"}
        Assert.StartsWith("author: 'a';", build.ToString)
        ' An unset Name is written as ''.
        Assert.Contains("name: '';", build.ToString)
        build.Commands.Add(cmd)
        ' The builder's output, parsed back by InfoFile, yields the same arguments.
        Assert.Equal({"x", "y"}, InfoFile.FromString(build.ToString).Commands.Single.Arguments)
    End Sub
End Class
