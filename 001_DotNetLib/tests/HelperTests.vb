Imports DotNetLib.Controls
Imports DotNetLib.Controls.Dragable

Public Class ModHelpersTests
    <Fact> Sub StrConcatTurnsUnescapedLineFeedsIntoBreaks()
        ' A backslash-n sequence in a part becomes a line feed. One preceded by another backslash
        ' stays as written.
        Assert.Equal("a" & vbLf & "b", StrConcat("a\nb"))
        Assert.Equal("a\\nb", StrConcat("a\\nb"))
        ' Nothing is rendered as "NULL", and other values by their text.
        Assert.Equal("x NULL 1", StrConcat("x ", Nothing, " ", 1))
        ' The expected "C:\new" shows that "\x" itself is dropped and the next part keeps its
        ' backslash-n unconverted.
        Assert.Equal("path: C:\new", StrConcat("path: \x", "C:\new"))
        ' The regex matches the escape only where no backslash precedes it.
        Assert.True(CreateUnescapeRegex("\\n").IsMatch("a\nb"))
        Assert.False(CreateUnescapeRegex("\\n").IsMatch("a\\nb"))
    End Sub

    <Fact> Sub DBGWritesTheConcatenatedLine()
        Dim old = Console.Out
        Dim sw As New IO.StringWriter
        Console.SetOut(sw)
        Try
            DBG("a\n", 1)
        Finally
            Console.SetOut(old)
        End Try
        ' DBG writes the concatenated text, with "\n" already turned into a line feed, then the
        ' platform line end.
        Assert.Equal("a" & vbLf & "1" & Environment.NewLine, sw.ToString)
    End Sub

    <Fact> Sub StrJoinAssignSaveIsBetween()
        ' The default separator is a space. A Nothing element becomes an empty part between
        ' separators.
        Assert.Equal("seek id to 500", StrJoin({"seek", "id", "to", 500}))
        Assert.Equal("", StrJoin({}))
        Assert.Equal("a,,b", StrJoin({"a", Nothing, "b"}, ","))
        Dim v = 1
        ' AssignSave returns False when the new value equals the current one, and True after
        ' changing it.
        Assert.False(AssignSave(v, 1))
        Assert.True(AssignSave(v, 2))
        Assert.Equal(2, v)
        Assert.True(modHelpers.IsBetween(1, 3, 3))
        Assert.False(modHelpers.IsBetween(10, 5, 1))
        Assert.True(modHelpers.IsBetween(10, 5, 1, True))
        Assert.False(modHelpers.IsBetween(10, 11, 1, True))
    End Sub
End Class

Public Class DragableTests
    <Fact> Sub ColorGeneratorStepsAndBounces()
        Dim gen = ColorGenerator.Create()
        ' The expected colours pin the exact sequence from a freshly created generator.
        Assert.Equal(Color.FromArgb(129, 126, 130).ToArgb, gen.NextColor.ToArgb)
        Assert.Equal(Color.FromArgb(135, 129, 138).ToArgb, gen.NextBrush.Color.ToArgb)
        ' Two calls in a row return the same brush object.
        Assert.Same(gen.NextBrush, gen.NextBrush)
        ' Called with an argument, StepSize sets the step. Called without one, it returns the
        ' current step.
        gen.StepSize(200)
        Assert.Equal(200, gen.StepSize)
        Assert.Equal(Color.FromArgb(227, 175, 253).ToArgb, gen.NextColor.ToArgb)
        Assert.Equal(Color.FromArgb(147, 215, 153).ToArgb, gen.NextColor.ToArgb)
    End Sub

    <Fact> Sub AddAbleJoinsAndLeavesLists()
        Dim list As New ArrayList
        Dim gen = ColorGenerator.Create()
        ' AddTo and InsertTo return an object whose Instance is the generator, so calls can be
        ' chained.
        Assert.Same(gen, gen.AddTo(list).InsertTo(0, list).Instance)
        Assert.Equal(2, list.Count)
        ' Removing more often than the item was added does not throw, and the list ends up empty.
        gen.RemoveFrom(list).RemoveFrom(list).RemoveFrom(list)
        Assert.Empty(list)
        Assert.True(modGoodies.IsBetween(1, 3, 3))
        Assert.False(modGoodies.IsBetween(1, 4, 3))
    End Sub
End Class
