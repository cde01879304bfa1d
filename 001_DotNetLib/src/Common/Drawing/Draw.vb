Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Net
Imports System.IO


Namespace Common.Drawing


    Public Class Draw

        ''' <summary>
        ''' Erstellt ein Bild aus einer Pfangabe
        ''' </summary>
        ''' <param name="sURL">URL zum Bild</param>
        ''' <returns>Wenn es das Bild gibt, Instanz des Bildes, ansonsten NULL</returns>
        Public Shared Function ImageFromWeb(sURL As String) As Image
            ' Any failure, such as a bad address, a network error or non-image data, ends in the
            ' Catch and returns Nothing. The response is closed in every case.
            Dim webResponse As WebResponse = Nothing
            Try
                ' Open a connection
                Dim request As WebRequest = WebRequest.Create(sURL)

                ' You can also specify additional header values like 
                ' the user agent or the referer:
                request.Method = "GET"

                ' Request response:
                webResponse = request.GetResponse()

                ' Let the DoEvents method let other events to be processed
                Application.DoEvents()

                ' convert webstream to image; the image keeps its own copy of the data, since it
                ' may read its source stream again when it is drawn or saved.
                Dim imageData As New MemoryStream()
                webResponse.GetResponseStream().CopyTo(imageData)
                imageData.Position = 0
                ImageFromWeb = Image.FromStream(imageData)
            Catch ex As Exception
                ImageFromWeb = Nothing
            Finally
                If webResponse IsNot Nothing Then webResponse.Close()
            End Try
        End Function

        Function GetPixel(bitmap As Bitmap, x As Integer, y As Integer) As Color
            Return bitmap.GetPixel(x, y)

        End Function

        ''' <summary>
        ''' was is late bound and must expose a settable Region; the path runs clockwise along the
        ''' top edge first.
        ''' </summary>
        Public Shared Sub abrunden(ByVal was As Object, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal radius As Integer)
            Dim grPath As New System.Drawing.Drawing2D.GraphicsPath()
            grPath.AddLine(x + radius, y, x + width - radius, y)
            ' Each arc's box is radius by radius, so the bend itself is radius/2 deep: radius 20
            ' gives a 10-pixel curve.
            grPath.AddArc(x + width - radius, y, radius, radius, 270, 90)
            grPath.AddLine(x + width, y + radius, x + width, y + height - radius)
            grPath.AddArc(x + width - radius, y + height - radius, radius, radius, 0, 90)
            grPath.AddLine(x + width - radius, y + height, x + radius, y + height)
            grPath.AddArc(x, y + height - radius, radius, radius, 90, 90)
            grPath.AddLine(x, y + height - radius, x, y + radius)
            grPath.AddArc(x, y, radius, radius, 180, 90)
            grPath.CloseFigure()
            was.region = New Region(grPath)
            grPath.Dispose()
        End Sub

    End Class

End Namespace
