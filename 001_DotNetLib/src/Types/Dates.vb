Imports System.Globalization

Namespace Types
    ''' <summary>
    ''' A date, given as a Date or as "day.month.year" text such as "5.3.2021".
    ''' </summary>
    Public Class Dates
        Public ReadOnly Property Value As Date
        ''' <summary>
        ''' Text that is no date throws FormatException.
        ''' </summary>
        Sub New(ByVal inp As Object)
            If TypeOf inp Is Date Then
                Value = CDate(inp).Date
            Else
                Value = Date.ParseExact(Convert.ToString(inp), "d.M.yyyy", CultureInfo.InvariantCulture)
            End If
        End Sub
        Public Overrides Function ToString() As String
            Return Value.ToString("d.M.yyyy", CultureInfo.InvariantCulture)
        End Function
    End Class
End Namespace
