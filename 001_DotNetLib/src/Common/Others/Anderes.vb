Namespace Common.Others
''' <summary>
''' Kleine Helfer für Bilder.
''' </summary>
Public Module Anderes
    ''' <summary>
    ''' Wandelt ein Bitmap in ein Icon gleicher Größe um.
    ''' </summary>
    Public Function BitmapToIcon(ByVal bmp As Bitmap) As Icon
        Return Icon.FromHandle(bmp.GetHicon())
    End Function
End Module
End Namespace
