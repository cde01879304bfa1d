Namespace Types
    ''' <summary>
    ''' An absolute URL; a relative or malformed one throws UriFormatException.
    ''' </summary>
    Public Class URL
        Public ReadOnly Property Value As Uri
        Sub New(ByVal inp As Object)
            Value = New Uri(Convert.ToString(inp), UriKind.Absolute)
        End Sub
        Public Overrides Function ToString() As String
            Return Value.ToString()
        End Function
    End Class
End Namespace
