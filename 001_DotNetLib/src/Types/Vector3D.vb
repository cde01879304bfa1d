' An integer 3D point with component-wise operators, an addition that takes a Vector2D, and
' drawing helpers that project onto a 2D Graphics surface with pixel (10,200) as the origin.
Imports System.Drawing

Namespace Types
    Public Class Vector3D
        Property X As Integer
        Property Y As Integer
        Property Z As Integer

        Sub New(ByVal xyz As Integer)
            X = xyz
            Y = xyz
            Z = xyz
        End Sub
        ''' <summary>
        ''' The parameters are untyped, so values are converted to Integer on assignment.
        ''' </summary>
        Sub New(ByVal x, ByVal y, ByVal z)
            Me.X = x
            Me.Y = y
            Me.Z = z
        End Sub
        Public Shared Operator +(ByVal Vector1 As Vector3D, ByVal Vector2 As Vector3D) As Vector3D
            Return New Vector3D(Vector1.X + Vector2.X, Vector1.Y + Vector2.Y, Vector1.Z + Vector2.Z)
        End Operator
        Public Shared Operator -(ByVal Vector1 As Vector3D, ByVal Vector2 As Vector3D) As Vector3D
            Return New Vector3D(Vector1.X - Vector2.X, Vector1.Y - Vector2.Y, Vector1.Z - Vector2.Z)
        End Operator
        ''' <summary>
        ''' Multiplication works per component, not as a dot or cross product, so (1,2,3)*(2,2,2) =
        ''' (2,4,6).
        ''' </summary>
        Public Shared Operator *(ByVal Vector1 As Vector3D, ByVal Vector2 As Vector3D) As Vector3D
            Return New Vector3D(Vector1.X * Vector2.X, Vector1.Y * Vector2.Y, Vector1.Z * Vector2.Z)
        End Operator
        ''' <summary>
        ''' Each quotient is a Double rounded back to Integer, so 9/2 = 4.5 becomes 4.
        ''' </summary>
        Public Shared Operator /(ByVal Vector1 As Vector3D, ByVal Vector2 As Vector3D) As Vector3D
            Return New Vector3D(Vector1.X / Vector2.X, Vector1.Y / Vector2.Y, Vector1.Z / Vector2.Z)
        End Operator
        ''' <summary>
        ''' Only Vector3D + Vector2D is defined; the 2D vector shifts X and Y, and Z is kept.
        ''' </summary>
        Public Shared Operator +(ByVal Vector1 As Vector3D, ByVal Vector2 As Vector2D) As Vector3D
            Return New Vector3D(Vector1.X + Vector2.X, Vector1.Y + Vector2.Y, Vector1.Z)
        End Operator
        Sub DrawVector3D(ByVal gr As Graphics)
            gr.DrawLine(Pens.Black, New Point(10, 10), New Point(10, 200))
            gr.DrawLine(Pens.Black, New Point(10, 200), New Point(200, 200))
            ' The third line runs up and to the right from the origin as a depth axis.
            gr.DrawLine(Pens.Black, New Point(10, 200), New Point(45, 145))
        End Sub
        Sub DrawPoint(ByVal gr As Graphics, ByVal v As Vector3D)
            ' Uses only X and Z and ignores Y; Z is scaled by the square root of 2, so Z=10 gives
            ' 185.86, which rounds to row 186.
            gr.DrawRectangle(Pens.Black, New Rectangle(New Point(v.X + 10, 200 - System.Math.Sqrt(2) * v.Z), New Size(1, 1)))
        End Sub
    End Class
End Namespace
