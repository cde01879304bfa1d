Imports System.IO
Imports System.Reflection
Imports DotNetLib.Common.Drawing
Imports DotNetLib.Controls
Imports DotNetLib.Controls.Dragable

Public Class ControlsTests
    ''' <summary>
    ''' Reads a private instance field by reflection, so the test can inspect the ticker's internal
    ''' text and scroll position.
    ''' </summary>
    Private Shared Function Field(obj As Object, name As String) As Object
        Return obj.GetType.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(obj)
    End Function

    ''' <summary>
    ''' Invokes Control's protected On... handler directly, so mouse input is simulated without a
    ''' real pointer.
    ''' </summary>
    Private Shared Sub Raise(ctl As Control, method As String, e As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {e})
    End Sub

    ''' <summary>
    ''' Pumps the WinForms message loop for the given time so that UI-thread timers can tick. The
    ''' Sleep keeps the loop from spinning the CPU.
    ''' </summary>
    Private Shared Sub Pump(milliseconds As Integer)
        Dim watch = Stopwatch.StartNew
        While watch.ElapsedMilliseconds < milliseconds
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    <Fact> Sub AbrundenCutsTheCornersAndGetPixelReads()
        Using panel As New Panel With {.Size = New Size(100, 60)}
            ' Radius 20 on a 100 by 60 panel. The corner pixels (1,1) and (98,58) fall outside the
            ' region, while the top-edge middle (50,1) and the centre stay inside.
            Draw.abrunden(panel, 0, 0, 100, 60, 20)
            Assert.False(panel.Region.IsVisible(1, 1))
            Assert.False(panel.Region.IsVisible(98, 58))
            Assert.True(panel.Region.IsVisible(50, 1))
            Assert.True(panel.Region.IsVisible(50, 30))
        End Using
        Using bmp As New Bitmap(3, 3)
            bmp.SetPixel(2, 1, Color.Red)
            Assert.Equal(Color.Red.ToArgb, New Draw().GetPixel(bmp, 2, 1).ToArgb)
        End Using
    End Sub

    <Fact> Sub NewstickerScrollsTheTextOfAFileAndOfSend()
        Dim xml = Path.GetTempFileName
        File.WriteAllText(xml, "<news><item>Erste</item><item>Zweite</item></news>")
        Using form As New Form, ticker As New Newsticker
            form.Controls.Add(ticker)
            form.Show()
            ticker.InitAndLoadNews(xml)
            ' Each item gets two leading spaces, so "Erste" and "Zweite" give "  Erste  Zweite".
            Assert.Equal("  Erste  Zweite", Field(ticker, "msg"))
            Assert.True(Field(ticker, "Length") > 0)
            Dim start As Single = Field(ticker, "x")
            ' After 400 ms of pumping, the ticker's timer has moved x left of its starting value.
            Pump(400)
            Assert.True(Field(ticker, "x") < start)
            ' Send replaces the scrolling text rather than appending to it.
            ticker.Send("Eilmeldung")
            Assert.Equal("Eilmeldung", Field(ticker, "msg"))
        End Using
        File.Delete(xml)
    End Sub

    <Fact> Sub InTextboxLabelsShowTheirHintOnlyWhileEmpty()
        Using form As New Form, box As New TextBox, other As New TextBox, picture As New TextBox
            form.Controls.AddRange({box, other, picture})
            form.Show()
            ' Focus moves to another box first, so box is unfocused when its hint is attached.
            other.Focus()
            Dim hint As New InTextboxLabel(box, "Suche...")
            Dim label = box.Controls.OfType(Of Label).Single
            Assert.Equal("Suche...", label.Text)
            Assert.True(label.Visible)
            box.Text = "x"
            Assert.False(label.Visible)
            other.Text = "da"
            ' A hint attached to a box that already has text starts hidden.
            Dim shown As New InTextboxLabel(other, "schon da")
            Assert.False(other.Controls.OfType(Of Label).Single.Visible)
            box.Text = ""
            Assert.True(label.Visible)

            Using img As New Bitmap(8, 8)
                Graphics.FromImage(img).Clear(Color.Red)
                Dim graphic As New InTextboxGraphicLabel(picture, img)
                Dim imageLabel = picture.Controls.OfType(Of Label).Single
                ' The label is enlarged to 20 by 20 so that the sampled pixel (2,2) falls on the
                ' red image.
                imageLabel.Size = New Size(20, 20)
                Using shot As New Bitmap(20, 20)
                    imageLabel.DrawToBitmap(shot, New Rectangle(0, 0, 20, 20))
                    Assert.Equal(Color.Red.ToArgb, shot.GetPixel(2, 2).ToArgb)
                    picture.Text = "x"
                    Assert.False(imageLabel.Visible)
                End Using
            End Using
        End Using
    End Sub

    <Fact> Sub LoggerAddsLinesAndSelectsTheLast()
        Using list As New ListBox
            Dim log As New Logger With {.Source = list}
            log.Log("eins")
            log.Log("zwei")
            Assert.Equal(2, list.Items.Count)
            Assert.Equal(1, list.SelectedIndex)
            log.AutomateScroll = False
            log.Log("drei")
            Assert.Equal(1, list.SelectedIndex)
            log.Clear()
            Assert.Equal(0, list.Items.Count)
        End Using
    End Sub

    Private Class Box
        Inherits DrawObject
        ''' <summary>
        ''' Counts Draw calls so the test can tell that the panel painted each object.
        ''' </summary>
        Public Painted As Integer
        Sub New(owner As DrawPanel, rect As Rectangle)
            _Owner = owner
            _LogicalDrawRect = rect
            ' AddTo appends to the panel's list, so the later box is drawn last and counts as
            ' topmost.
            AddTo(owner.DragObjects)
        End Sub
        Protected Overrides Sub Draw(G As Graphics)
            Painted += 1
            G.FillRectangle(Brushes.Red, DrawRange())
        End Sub
    End Class

    <Fact> Sub DrawPanelPaintsAndDragsTheTopmostObject()
        Using form As New Form, panel As New DrawPanel With {.Size = New Size(200, 200)}
            form.Controls.Add(panel)
            form.Show()
            Dim a As New Box(panel, New Rectangle(0, 0, 50, 50))
            Dim b As New Box(panel, New Rectangle(20, 20, 50, 50))
            Using shot As New Bitmap(200, 200)
                panel.DrawToBitmap(shot, New Rectangle(0, 0, 200, 200))
                ' (60,60) lies only inside b, so red there shows that b was painted.
                Assert.Equal(Color.Red.ToArgb, shot.GetPixel(60, 60).ToArgb)
            End Using
            Assert.True(a.Painted > 0 AndAlso b.Painted > 0)

            ' A press at (30,30) hits both boxes, and b wins as the last one in the list, with
            ' grab offset (30-20, 30-20) = (10,10). Moving to (60,70) then puts b at (50,60) while
            ' a stays put.
            Raise(panel, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 30, 30, 0))
            Raise(panel, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 60, 70, 0))
            Assert.Equal(New Point(50, 60), b.DrawRange.Location)
            Assert.Equal(New Point(0, 0), a.DrawRange.Location)
            ' With no button held, the move is ignored and b keeps its place.
            Raise(panel, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 90, 90, 0))
            Assert.Equal(New Point(50, 60), b.DrawRange.Location)

            ' A press at (5,5) hits only a, and afterwards a is last in DragObjects. The grab
            ' offset is (5,5), so a move to (15,5) puts a at (10,0).
            Raise(panel, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            Assert.Same(a, panel.DragObjects.Last)
            Raise(panel, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 15, 5, 0))
            Assert.Equal(New Point(10, 0), a.DrawRange.Location)
        End Using
    End Sub
End Class
