Namespace Types
    ''' <summary>
    ''' A name: text that is neither empty nor blank.
    ''' </summary>
    Public Class Name
        Public ReadOnly Property Value As String
        Sub New(ByVal inp As Object)
            Value = Convert.ToString(inp)
            If String.IsNullOrWhiteSpace(Value) Then Throw New FormatException("Kein Name angegeben")
        End Sub
        Public Overrides Function ToString() As String
            Return Value
        End Function
    End Class
End Namespace
