Imports System.IO
Imports System.Net
Imports DotNetLib.Common.Drawing
Imports DotNetLib.Common.Security.User
Imports DotNetLib.Common.Util
Imports DotNetLib.Controls

''' <summary>
''' A small HTTP server on 127.0.0.1 that answers every request with the handler given.
''' </summary>
Friend Class TestServer
    Implements IDisposable
    Public ReadOnly Url As String
    Private ReadOnly _Listener As New HttpListener

    ''' <summary>
    ''' Binding to port 0 lets the OS choose a free port, which is read and then released for the
    ''' HttpListener to take.
    ''' </summary>
    Shared Function FreePort() As Integer
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    Sub New(handler As Func(Of HttpListenerRequest, Byte()))
        Url = "http://127.0.0.1:" & FreePort() & "/"
        _Listener.Prefixes.Add(Url)
        _Listener.Start()
        ' The accept loop runs in the background. Each request is answered with the handler's
        ' bytes, and ContentLength64 is set before the body is written.
        Threading.Tasks.Task.Run(
            Sub()
                Try
                    Do
                        Dim context = _Listener.GetContext
                        Dim body = handler(context.Request)
                        context.Response.ContentLength64 = body.Length
                        context.Response.OutputStream.Write(body, 0, body.Length)
                        context.Response.Close()
                    Loop
                Catch ' Dispose closes the listener, which ends the loop here.
                End Try
            End Sub)
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        _Listener.Close()
    End Sub
End Class

Public Class RequestTests
    <Fact> Sub GetsLinesAndPostsStrings()
        Using server As New TestServer(
            Function(r)
                If r.HttpMethod = "POST" Then Return Text.Encoding.UTF8.GetBytes("got " & New StreamReader(r.InputStream).ReadToEnd & " as " & r.ContentType)
                Return Text.Encoding.UTF8.GetBytes("eins" & vbLf & "zwei" & vbCrLf & "drei")
            End Function)
            ' GetString returns the body unchanged, mixed line ends included.
            Assert.Equal("eins" & vbLf & "zwei" & vbCrLf & "drei", Request.GetString(server.Url & "text"))
            ' The lines split only on line feeds, so the carriage return of "zwei" + CR LF stays
            ' on that line.
            Assert.Equal({"eins", "zwei" & vbCr, "drei"}, Request.GetStringLines(server.Url & "text"))
            ' The server's echo shows that the body arrives intact with the form-urlencoded
            ' content type.
            Assert.Equal("got a=1&b=ä as application/x-www-form-urlencoded", Request.SendString(server.Url & "form", "a=1&b=ä"))
        End Using
        ' The port was free a moment ago and nothing listens on it, so the request fails with
        ' WebException.
        Assert.Throws(Of WebException)(Function() Request.GetString("http://127.0.0.1:" & TestServer.FreePort() & "/"))
    End Sub

    <Fact> Sub ImageFromWebLoadsAnImageOrGivesNothing()
        Dim png As New MemoryStream
        Using bmp As New Bitmap(7, 5)
            bmp.Save(png, Imaging.ImageFormat.Png)
        End Using
        Dim ports As New List(Of Integer)
        Using server As New TestServer(Function(r)
                                           ' Records the client port of each request, so the test
                                           ' can check that both requests share one connection.
                                           ports.Add(r.RemoteEndPoint.Port)
                                           Return If(r.Url.AbsolutePath = "/bild.png", png.ToArray, Text.Encoding.UTF8.GetBytes("kein Bild"))
                                       End Function)
            ' A body that is not an image yields Nothing rather than an exception.
            Assert.Null(Draw.ImageFromWeb(server.Url & "text"))
            Assert.Equal(New Size(7, 5), Draw.ImageFromWeb(server.Url & "bild.png").Size)
            ' Only a closed response hands its connection on to the next request.
            Assert.Equal(ports(0), ports(1))
        End Using
        ' Text that is no address also yields Nothing.
        Assert.Null(Draw.ImageFromWeb("kein url"))
    End Sub
End Class

Public Class UserTests
    <Fact> Sub LogsInAndOutThroughTheSignInStandIn()
        Dim port = TestServer.FreePort()
        ' The login site gets the port and a name:password pair on its command line.
        ' UseShellExecute must be False to redirect its output.
        Dim site = Process.Start(New ProcessStartInfo("mono", "LoginSite.exe " & port & " anna:geheim") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            ' Blocks until the site writes its first line, so login requests go out only after
            ' that.
            site.StandardOutput.ReadLine()
            Dim url = "http://127.0.0.1:" & port & "/site"
            Dim wrong As New User("anna", "falsch", url)
            ' With a wrong password, Login returns False and LoggedIn stays False.
            Assert.False(wrong.Login(wrong))
            Assert.False(wrong.LoggedIn)
            Dim anna As New User("anna", "geheim", url)
            Assert.True(anna.Login(anna))
            ' After a successful login, ck refers to this same User object.
            Assert.Same(anna, anna.ck)

            ' Logout's box is closed by a timer that ticks inside its modal loop.
            Dim boxes As New List(Of String)
            Dim closer As New Timer With {.Interval = 300}
            AddHandler closer.Tick, Sub()
                                        ' Each tick records and closes every open form.
                                        ' Assert.Single then shows that Logout opened exactly one
                                        ' box.
                                        For Each box As Form In Application.OpenForms.Cast(Of Form).ToList
                                            boxes.Add(box.Text)
                                            box.Close()
                                        Next
                                    End Sub
            closer.Start()
            anna.Logout()
            closer.Stop()
            Assert.Single(boxes)
            Assert.False(anna.LoggedIn)
            ' Asks the site directly after Logout and expects "0" in reply.
            Assert.Equal("0", Request.GetString(url & "/login.php?action=logout&user=anna"))
        Finally
            site.Kill()
        End Try
    End Sub

    <Fact> Sub LoginPostsNameAndPasswordOutsideTheUrl()
        Dim seen As String = Nothing
        Using server As New TestServer(Function(r)
                                           seen = r.HttpMethod & " " & r.RawUrl & " " & New StreamReader(r.InputStream).ReadToEnd
                                           Return Text.Encoding.UTF8.GetBytes("True")
                                       End Function)
            Dim anna As New User("anna", "geheim", server.Url & "site")
            Assert.True(anna.Login(anna))
        End Using
        ' The name and password must arrive in the POST body. The URL carries only the action.
        Assert.Equal("POST /site/login.php?action=login user=anna&pass=geheim", seen)
    End Sub
End Class

Public Class PlayerTests
    Private Shared Function WriteWav(milliseconds As Integer) As String
        ' The name contains a space, so the path must be quoted in the MCI command, as the error
        ' message check shows.
        Dim file = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString("N") & " test.wav")
        ' 8000 one-byte mono samples per second make 8 bytes per millisecond, so 1500 ms gives
        ' 12000 data bytes.
        Dim data = 8 * milliseconds
        Using w As New BinaryWriter(IO.File.Create(file))
            ' The RIFF size field counts the 36 header bytes that follow it plus the data.
            w.Write(Text.Encoding.ASCII.GetBytes("RIFF")) : w.Write(36 + data) : w.Write(Text.Encoding.ASCII.GetBytes("WAVEfmt "))
            ' The fmt chunk declares 16 bytes of PCM format: one channel, 8000 samples per second,
            ' 8000 bytes per second, block align 1, 8 bits.
            w.Write(16) : w.Write(CShort(1)) : w.Write(CShort(1)) : w.Write(8000) : w.Write(8000) : w.Write(CShort(1)) : w.Write(CShort(8))
            w.Write(Text.Encoding.ASCII.GetBytes("data")) : w.Write(data) : w.Write(New Byte(data - 1) {})
        End Using
        Return file
    End Function

    <Fact> Sub OpensPlaysPausesSeeksAndStops()
        Dim wav = WriteWav(1500)
        Using p As New Player
            Dim changed As New List(Of String)
            AddHandler p.PropertyChanged, Sub(s, e) changed.Add(e.PropertyName)
            p.Current = wav
            ' Length is reported in milliseconds and matches the 1500 ms written.
            Assert.Equal(1500, p.Length)
            p.VolumeSet(500)
            Assert.Equal(500, p.VolumeGet)
            p.LeftVolume = 200
            ' 350 equals (200 + 500) / 2, the left channel set to 200 and the overall volume of
            ' 500.
            Assert.Equal(350, p.VolumeGet)
            ' Playback starts at 1000 ms, so the remaining 500 ms end within the 1300 ms wait.
            ' Position then reads the end, 1500.
            p.Position = 1000
            p.IsPlaying = True
            Dim watch = Stopwatch.StartNew
            While watch.ElapsedMilliseconds < 1300
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
            Assert.Equal(1500, p.Position)
            ' The first three change notifications arrive in the order Position, IsPlaying,
            ' Position.
            Assert.Equal({"Position", "IsPlaying", "Position"}, changed.Take(3))
            p.Position = 100
            Threading.Thread.Sleep(200)
            p.Resume()
            Dim reached As New Text.StringBuilder(16)
            ' Queries MCI directly through the player's alias, bypassing the Position property.
            Player.mciSendString("status " & p._ID & " position", reached, 16, IntPtr.Zero)
            Assert.InRange(CInt(reached.ToString), 300, 1500)
            p.Pause()
            p.Resume()
            p.IsPlaying = False
            p.Current = Nothing
            Assert.Null(p.Current)
        End Using
        IO.File.Delete(wav)
    End Sub

    <Fact> Sub AMissingFileThrowsWithTheCommand()
        Dim wav = WriteWav(100)
        Using p As New Player
            ' Opening a missing file throws XException and leaves Current at Nothing. The same
            ' player can still open a valid file afterwards.
            Dim ex = Assert.Throws(Of XException)(Sub() p.Current = "/keine/datei.wav")
            Assert.Null(p.Current)
            p.Current = wav
            Assert.Equal(100, p.Length)
            ' The message starts with the failing open command, including the quoted path and the
            ' player's alias. Source is the sender's type name.
            Assert.StartsWith("Fehler mit folgendem Command:" & vbLf & "'open ""/keine/datei.wav"" alias " & p._ID, ex.Message)
            Assert.Contains("Fehler 275: Cannot find the specified file.", ex.Message)
            Assert.Equal("Player", ex.Source)
            ' A .wav name is refused, while an upper-case .MP3 is accepted.
            Assert.False(Player.CanPlay("x.wav"))
            Assert.True(Player.CanPlay("X.MP3"))
        End Using
        IO.File.Delete(wav)
    End Sub
End Class
