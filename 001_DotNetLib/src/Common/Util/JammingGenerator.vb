' Produces animated static-noise frames: each NextFrame call paints a fresh random field of dark
' gray 2x2 speckles, then overlays a faint white horizontal band whose position and height persist
' between calls. The band moves down 4.5 pixels per frame. Once it has passed the bottom, it gets
' a new random height and restarts above the top. The returned bitmap is also kept as LastFrame.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Namespace Common.Util
Public Class JammingGenerator

    Private _Random As Random
    Private _LastFrame As Bitmap

    Public ReadOnly Property LastFrame() As Bitmap
        Get
            Return _LastFrame
        End Get
    End Property

    Private _CurrentJammingY As Double
    Public Property CurrentJammingPosition As Double
        Set(ByVal value As Double)
            _CurrentJammingY = value
        End Set
        Get
            Return _CurrentJammingY
        End Get
    End Property


    Private _CurrentJammingHeight As Byte
    Public Property CurrentJammingHeight As Byte
        Set(ByVal value As Byte)
            _CurrentJammingHeight = value
        End Set
        Get
            Return _CurrentJammingHeight
        End Get
    End Property

    Public Function NextFrame(ByVal Size As Size) As Bitmap

        Dim bmp As New Bitmap(Size.Width, Size.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)

        g.CompositingQuality = CompositingQuality.HighSpeed
        g.SmoothingMode = SmoothingMode.HighSpeed

        For x As Integer = 0 To Size.Width - 1 Step 2
            For y As Integer = 0 To Size.Height - 1 Step 2
                ' Each 2x2 cell is randomly one of two dark grays, 30 or 45, which gives the noise
                ' its texture.
                Dim dif As Integer = If(_Random.Next(0, 2) = 0, 30, 45)

                Using speckle As New SolidBrush(Color.FromArgb(255, dif, dif, dif))
                    g.FillRectangle(speckle, New Rectangle(New Point(x, y), New Size(2, 2)))
                End Using
            Next
        Next

        If _Random.Next(0, 10) = 1 Then
            For i = 0 To _Random.Next(0, 15)
                Dim NewBallPosition As New Point(_Random.Next(0, Size.Width), _Random.Next(0, Size.Height))
                Dim NewBallSize As New Size(_Random.Next(1, 20), _Random.Next(1, 20))
            Next
        End If


        Using band As New SolidBrush(Color.FromArgb(20, Color.White))
            g.FillRectangle(band, New Rectangle(0, CInt(Me._CurrentJammingY), Size.Width, Me._CurrentJammingHeight))
        End Using
        g.Dispose()
        Me._CurrentJammingY += 4.5
        ' Reset happens only when Y exceeds frame height plus band height; for example, height 100
        ' on a 480-pixel frame resets once Y passes 580.
        If Me._CurrentJammingY - Me._CurrentJammingHeight > Size.Height Then
            ' Next(0, 255) yields 0 to 254, which always fits the Byte height.
            Me._CurrentJammingHeight = _Random.Next(0, 255)
            Me._CurrentJammingY = -Me._CurrentJammingHeight
        End If

        _LastFrame = bmp
        Return bmp

    End Function

    Public Sub New()
        _Random = New Random()
        ' The band starts with its bottom edge at Y=0, so it scrolls in from the top.
        _CurrentJammingHeight = _Random.Next(0, 255)
        _CurrentJammingY = -_CurrentJammingHeight
    End Sub

End Class
End Namespace
