Namespace Common.Files.MimetypeHelper
    ''' <summary>
    ''' One entry of the file-type catalogue: icon, description, extension and content type.
    ''' </summary>
    Public Class mimetype

        Public ReadOnly Property MimeIcon As System.Drawing.Icon
        Public ReadOnly Property MimeTypeString As String
        Public ReadOnly Property Extension As String
        Public ReadOnly Property ContentType As String

        Public Sub New(ByVal icon As System.Drawing.Icon, ByVal description As String, ByVal extension As String, ByVal contentType As String)
            MimeIcon = icon
            MimeTypeString = description
            Me.Extension = extension
            Me.ContentType = contentType
        End Sub

    End Class
End Namespace
