Namespace Types
    ''' <summary>
    ''' A version number such as "1.2.3".
    ''' </summary>
    Public Class Version
        ''' <summary>
        ''' Parsing goes through System.Version.Parse on the input's text form, so a single
        ''' component such as "1" throws ArgumentException, as ConvertTests expects.
        ''' </summary>
        Public ReadOnly Property Value As Global.System.Version
        Sub New(ByVal inp As Object)
            Value = Global.System.Version.Parse(Convert.ToString(inp))
        End Sub
        Public Overrides Function ToString() As String
            Return Value.ToString()
        End Function
    End Class
End Namespace
