Imports DotNetLib.Types

Public Class VectorTests
    <Fact> Sub Vector2DArithmeticAndParsing()
        ' The string form is "X;Y", and a single number sets both coordinates.
        Dim a As New Vector2D("3;4")
        Dim b As New Vector2D(2)
        ' Operators work per component. (3,4)/(2,2) gives (2,2), and 2.5 is stored as 2, so the
        ' coordinates come out as whole numbers.
        Assert.Equal({5, 6}, {(a + b).X, (a + b).Y})
        Assert.Equal({1, 2}, {(a - b).X, (a - b).Y})
        Assert.Equal({6, 8}, {(a * b).X, (a * b).Y})
        Assert.Equal({2, 2}, {(a / b).X, (a / b).Y})
        Assert.Equal(2, New Vector2D(2.5, 0).X)
        Assert.Throws(Of IndexOutOfRangeException)(Function() New Vector2D("3"))
    End Sub

    <Fact> Sub Vector3DArithmeticAndAddingA2D()
        Dim a As New Vector3D(1, 2, 3)
        ' Trace: (1,2,3)+(1,1,1) is (2,3,4). The product (2,2,2)*(1,1,0) = (2,2,0) is taken first,
        ' and subtracting it gives (0,1,4).
        Dim sum = a + New Vector3D(1) - New Vector3D(2) * New Vector3D(1, 1, 0)
        Assert.Equal({0, 1, 4}, {sum.X, sum.Y, sum.Z})
        ' Adding a Vector2D shifts X and Y and leaves Z unchanged.
        Dim moved = a + New Vector2D(10, 20)
        Assert.Equal({11, 22, 3}, {moved.X, moved.Y, moved.Z})
        Assert.Throws(Of OverflowException)(Function() a / New Vector3D(0))
    End Sub

    <Fact> Sub PlotsPointsOnAGraphics()
        ' The probes check exact pixels on a white 220×220 bitmap, so any change of scale or
        ' offset in the drawing methods changes them.
        Using bmp As New Bitmap(220, 220), g = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            Dim origin As New Vector2D(0)
            origin.DrawVector2D(g)
            origin.DrawPoint(New Vector2D(5, 20), g)
            Call New Vector3D(0).DrawPoint(g, New Vector3D(30, 0, 10))
            Assert.Equal(Color.Black.ToArgb, bmp.GetPixel(10, 100).ToArgb)
            Assert.Equal(Color.Black.ToArgb, bmp.GetPixel(15, 180).ToArgb)
            Assert.Equal(Color.Black.ToArgb, bmp.GetPixel(40, 186).ToArgb)
            Assert.Equal(Color.White.ToArgb, bmp.GetPixel(40, 190).ToArgb)
        End Using
    End Sub
End Class
