Imports System.Globalization

Namespace Types
    ''' <summary>
    ''' A time of day, given as a Date or as "hours:minutes[:seconds]" text such as "14:05".
    ''' </summary>
    Public Class Time
        Public ReadOnly Property Value As TimeSpan
        Sub New(ByVal inp As Object)
            If TypeOf inp Is Date Then
                Value = CDate(inp).TimeOfDay
            Else
                Value = Date.ParseExact(Convert.ToString(inp), {"H:mm", "H:mm:ss"}, CultureInfo.InvariantCulture, DateTimeStyles.None).TimeOfDay
            End If
        End Sub
        Public Overrides Function ToString() As String
            Return Value.ToString()
        End Function
    End Class
End Namespace
