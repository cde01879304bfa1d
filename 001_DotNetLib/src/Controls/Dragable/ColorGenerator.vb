' Produces a cycling sequence of RGB colors: each call moves the red, green and blue amounts by
' their own increment and reverses a component's direction when it would leave 0 to 255. The
' setters return the instance so calls can be chained, and NextBrush recolors one shared brush
' with each new color.
Imports System.Drawing
Namespace Controls.Dragable
Public Class ColorGenerator
    Inherits CreateAble(Of ColorGenerator)

    ''' <summary>
    ''' Per-channel state: the current amount, the scale applied to the step size, and AddFactor,
    ''' whose sign (1 or -1) gives the direction.
    ''' </summary>
    Private Class CompInf 'Component infos
        Public AddFactor As Integer = 1
        Protected _GrayCompension As Double
        Public Function GrayCompension(ByVal Value As Double) As CompInf
            If GrayCompension() = Value Then Return Me
            _GrayCompension = Value
            Return Me
        End Function
        Public Function GrayCompension() As Double
            Return _GrayCompension
        End Function

        Protected _Amount As Double
        Public Function Amount(ByVal Value As Double) As CompInf
            If Amount() = Value Then Return Me
            _Amount = Value
            Return Me
        End Function
        Public Function Amount() As Double
            Return _Amount
        End Function
    End Class

    ''' <summary>
    ''' Red, green and blue all start at 123 but move by 0.4, 0.2 and 0.5 of the step size, so they
    ''' drift apart over time.
    ''' </summary>
    Private _CompInfos As CompInf() = New CompInf() _
                  {New CompInf().Amount(123).GrayCompension(0.4), New CompInf().Amount(123).GrayCompension(0.2), New CompInf().Amount(123).GrayCompension(0.5)}
    Protected _StepSize As Integer = 15
    Public Function StepSize(ByVal Value As Integer) As ColorGenerator
        If StepSize() = Value Then Return Me
        _StepSize = Value
        Return Me
    End Function
    Public Function StepSize() As Integer
        Return _StepSize
    End Function
    Private Sub NextColorComponent(ByVal ColComp As CompInf)
        With ColComp
            ' With the default step 15, red moves by 6 per call: 123+6*22 reaches 255, the next
            ' step would give 261, so the factor flips and red becomes 249.
            Dim myAddValue As Double = _StepSize * .GrayCompension * .AddFactor
            If Not IsBetween(0.0, .Amount + myAddValue, 255.0) Then
                .AddFactor *= -1
                myAddValue = _StepSize * .GrayCompension * .AddFactor
            End If
            .Amount(.Amount + myAddValue)
        End With
    End Sub
    Public Function NextColor() As Color
        NextColorComponent(_CompInfos(0))
        NextColorComponent(_CompInfos(1))
        NextColorComponent(_CompInfos(2))
        ' Convert.ToInt32 rounds to nearest with ties to even, so blue's 130.5 after one call
        ' becomes 130.
        Return Color.FromArgb( _
           Convert.ToInt32(_CompInfos(0).Amount), _
           Convert.ToInt32(_CompInfos(1).Amount), _
           Convert.ToInt32(_CompInfos(2).Amount))
    End Function

    Protected _NextBrush As New SolidBrush(Color.Beige)
    Public Function NextBrush() As SolidBrush
        ' The same brush object is returned each time, so a caller holding an earlier result sees
        ' its color change.
        _NextBrush.Color = NextColor()
        Return _NextBrush
    End Function
End Class 'ColorGenerator
End Namespace ' DotNetLib.Controls.Dragable
