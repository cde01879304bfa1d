' An integer 2D point with component-wise operators and drawing helpers that share pixel (10,200)
' as the plotted origin.
Imports System.Drawing

Namespace Types
    Public Class Vector2D
        Property X As Integer
        Property Y As Integer
        Sub New(ByVal xy As Integer)
            X = xy
            Y = xy
        End Sub
        ''' <summary>
        ''' The parameters are untyped, so values are converted to Integer on assignment.
        ''' </summary>
        Sub New(ByVal x, ByVal y)
            Me.X = x
            Me.Y = y
        End Sub
        ''' <summary>
        ''' Expects "X;Y", so "3;4" gives (3,4); input without a semicolon fails when indexing part
        ''' 1.
        ''' </summary>
        Sub New(ByVal s As String)
            Me.X = s.Split(";")(0)
            Me.Y = s.Split(";")(1)
        End Sub
        Public Shared Operator +(ByVal Vector1 As Vector2D, ByVal Vector2 As Vector2D) As Vector2D
            Return New Vector2D(Vector1.X + Vector2.X, Vector1.Y + Vector2.Y)
        End Operator
        Public Shared Operator -(ByVal Vector1 As Vector2D, ByVal Vector2 As Vector2D) As Vector2D
            Return New Vector2D(Vector1.X - Vector2.X, Vector1.Y - Vector2.Y)
        End Operator
        Public Shared Operator *(ByVal Vector1 As Vector2D, ByVal Vector2 As Vector2D) As Vector2D
            Return New Vector2D(Vector1.X * Vector2.X, Vector1.Y * Vector2.Y)
        End Operator
        ''' <summary>
        ''' Each quotient is a Double rounded back to Integer, half to even: 7/2 = 3.5 becomes 4,
        ''' while 5/2 = 2.5 becomes 2.
        ''' </summary>
        Public Shared Operator /(ByVal Vector1 As Vector2D, ByVal Vector2 As Vector2D) As Vector2D
            Return New Vector2D(Vector1.X / Vector2.X, Vector1.Y / Vector2.Y)
        End Operator
        Sub DrawVector2D(ByVal gr As Graphics)
            gr.DrawLine(Pens.Black, New Point(10, 10), New Point(10, 200))
            gr.DrawLine(Pens.Black, New Point(10, 200), New Point(200, 200))
        End Sub
        Sub DrawPoint(ByVal v As Vector2D, ByVal gr As Graphics)
            ' Flips Y because screen Y grows downward, so (5,20) plots at pixel (15,180).
            gr.DrawRectangle(Pens.Black, New Rectangle(New Point(v.X + 10, 200 - v.Y), New Size(1, 1)))
        End Sub
    End Class
End Namespace
