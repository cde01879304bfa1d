Imports System.IO

Public Class ConvertExtensionsTests
    <Fact> Sub ConvertsToEachType()
        Assert.True("true".ToBoolean)
        ' 65 is the character code of "A".
        Assert.Equal("A"c, 65.ToChar)
        Assert.Equal(New Date(2021, 3, 5), "5.3.2021".ToDate.Value)
        ' The time part is dropped, and the text form is d.M.yyyy without leading zeros.
        Assert.Equal("5.3.2021", New Date(2021, 3, 5, 10, 0, 0).ToDate.ToString)
        Assert.Equal("Anna", "Anna".ToName.ToString)
        Assert.Equal(New TimeSpan(14, 5, 0), "14:05".ToTime.Value)
        Assert.Equal("http://example.org/a", "http://example.org/a".ToURL.ToString)
        Assert.Equal(New Version(1, 2, 3), "1.2.3".ToVersion.Value)
    End Sub

    <Fact> Sub ValuesOfTheWrongKindThrow()
        Assert.Throws(Of FormatException)(Function() "yes".ToBoolean)
        ' The ISO form does not match the d.M.yyyy pattern.
        Assert.Throws(Of FormatException)(Function() "2021-03-05".ToDate)
        Assert.Throws(Of FormatException)(Function() " ".ToName)
        ' 25 is no valid hour for the H:mm patterns.
        Assert.Throws(Of FormatException)(Function() "25:00".ToTime)
        Assert.Throws(Of UriFormatException)(Function() "relative/path".ToURL)
        Assert.Throws(Of ArgumentException)(Function() "1".ToVersion)
    End Sub

    <Fact> Sub ToFileReadsAFileAndOpenStartsIt()
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString("N"))).FullName
        Dim script = Path.Combine(dir, "s.sh")
        Dim marker = Path.Combine(dir, "opened")
        ' The script creates a marker file. Its later appearance proves that Open actually ran the
        ' file, and chmod makes it executable first.
        IO.File.WriteAllText(script, "#!/bin/sh" & vbLf & "touch " & marker & vbLf)
        Process.Start("chmod", "+x " & script).WaitForExit()
        Dim f = script.ToFile
        Assert.Equal("s", f.Name)
        Assert.Equal(".sh", f.Extension)
        Assert.Equal({"#!/bin/sh", "touch " & marker}, f.Content)
        Assert.Equal(New FileInfo(script).Length, f.Size)
        ' Only the date of creation is compared, which is today because the file was just written.
        Assert.Equal(Date.Today, f.CreationTime.Value)
        Assert.True(f.Open)
        Dim watch = Stopwatch.StartNew
        ' Open returns before the script finishes, so the test polls for the marker for up to five
        ' seconds.
        While Not IO.File.Exists(marker) AndAlso watch.ElapsedMilliseconds < 5000
            Threading.Thread.Sleep(50)
        End While
        Assert.True(IO.File.Exists(marker))
        Directory.Delete(dir, True)
    End Sub
End Class

Public Class MethodsTests
    <Fact> Sub ListsAndReadsEmbeddedResources()
        Assert.Contains("DotNetLib.FileTypes.resources", DotNetLib.Methods.GetEmebeddedNames)
        Assert.NotEqual("", DotNetLib.Methods.GetEmbeddedResource("DotNetLib.FileTypes.resources"))
        ' The generic overload with String returns the same text as the plain overload.
        Assert.Equal(DotNetLib.Methods.GetEmbeddedResource("DotNetLib.FileTypes.resources"), DotNetLib.Methods.GetEmbeddedResource(Of String)("DotNetLib.FileTypes.resources"))
        ' Names match case-sensitively. The lower-case name gives "" from the plain overload,
        ' while the generic overload gives Nothing for an unknown name.
        Assert.Equal("", DotNetLib.Methods.GetEmbeddedResource("dotnetlib.filetypes.resources"))
        Assert.Null(DotNetLib.Methods.GetEmbeddedResource(Of String)("missing"))
    End Sub
End Class
