Imports DotNetLib.Common.Util

Public Class QueuTests
    <Fact> Sub RunsEntriesInOrderWithTheirPauses()
        Dim q As New Queu
        Dim seen As New List(Of String)
        AddHandler q.OnRun, Sub(e) seen.Add(e)
        ' Entries run in the order they were added, and each carries its own pause in
        ' milliseconds.
        q.Add("a", 100)
        q.Add("b", 100)
        q.Add("c", 0)
        ' Remove takes the entry out by its value, so "c" never reaches OnRun.
        q.Remove("c")
        Dim watch = Stopwatch.StartNew
        q.Run()
        Assert.Equal({"a", "b"}, seen)
        ' Two 100 ms pauses make the run last at least about 190 ms, which leaves slack for the
        ' timer.
        Assert.True(watch.ElapsedMilliseconds >= 190)
        ' Run leaves the entries in place, so adding "a" again throws ArgumentException.
        Assert.Throws(Of ArgumentException)(Sub() q.Add("a", 0))
        q.Clear()
        ' After Clear, Run raises nothing, so seen still holds only its two earlier values.
        q.Run()
        Assert.Equal(2, seen.Count)
    End Sub

    <Fact> Sub GenericQueuRunsItsEntries()
        ' The generic queue keeps insertion order rather than sorting, so 3 is raised before 1.
        Dim q As New Queu(Of Integer)
        Dim seen As New List(Of Integer)
        AddHandler q.OnRun, Sub(e) seen.Add(e)
        q.Add(3, 0)
        q.Add(1, 0)
        q.Run()
        Assert.Equal({3, 1}, seen)
    End Sub
End Class

Public Class SessionsTests
    <Fact> Sub NamedValuesRemoveClearCast()
        Dim s As New Sessions
        s("n") = "5"
        s("x") = 1
        ' Cast converts the stored string "5" to 5, while the indexer returns the stored string
        ' unchanged.
        Assert.Equal(5, s.Cast(Of Integer)("n"))
        Assert.Equal("5", s("n"))
        s.Remove("n")
        ' Removing an absent key does not throw, and a missing key reads as Nothing.
        s.Remove("absent")
        Assert.Null(s("n"))
        s("x") = "abc"
        ' "abc" cannot become an Integer, so Cast throws InvalidCastException.
        Assert.Throws(Of InvalidCastException)(Function() s.Cast(Of Integer)("x"))
        s.Clear()
        Assert.Null(s("x"))
    End Sub
End Class

Public Class JammingGeneratorTests
    <Fact> Sub FramesHaveNoiseAndAMovingBand()
        Dim gen As New JammingGenerator With {.CurrentJammingPosition = 0, .CurrentJammingHeight = 4}
        Dim frame = gen.NextFrame(New Size(20, 10))
        Assert.Same(frame, gen.LastFrame)
        Assert.Equal(New Size(20, 10), frame.Size)
        ' One frame moves the band from 0 to 4.5. Row 8 then lies inside the band, whose pixels
        ' take only the red values 30 and 45, and pixel (0,0) outside it is brighter.
        Assert.Equal(4.5, gen.CurrentJammingPosition)
        Dim shades = Enumerable.Range(0, 20).Select(Function(x) frame.GetPixel(x, 8).R).Distinct.ToList
        Assert.All(shades, Sub(r) Assert.Contains(r, New Byte() {30, 45}))
        Assert.True(frame.GetPixel(0, 0).R > 45)
        ' Starting at 15 on a frame 10 pixels high, the band passes the bottom edge and restarts
        ' at minus its height.
        gen.CurrentJammingPosition = 15
        gen.NextFrame(New Size(20, 10))
        Assert.True(gen.CurrentJammingPosition <= 0)
        Assert.Equal(-gen.CurrentJammingHeight, gen.CurrentJammingPosition)
    End Sub
End Class
