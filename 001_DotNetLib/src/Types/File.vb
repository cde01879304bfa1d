Namespace Types
    ''' <summary>
    ''' A file as ToFile reads it: name without extension, lines, extension with its dot, path,
    ''' size in bytes and creation date.
    ''' </summary>
    Public Class File
        Property Name As String
        Property Content As String()
        Property Extension As String
        Property Path As String
        Property Size As Long
        Property CreationTime As Dates
    End Class
End Namespace
