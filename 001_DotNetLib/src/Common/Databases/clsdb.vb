Namespace Common.Databases


    Public Class clsdb

        Public Kennzeichen As String
        Public Kreis As String

        ''' <summary>
        ''' The first argument goes to Kennzeichen, the second to Kreis.
        ''' </summary>
        Public Sub New(entry1 As String, entry2 As String)
            Kennzeichen = entry1
            Kreis = entry2
        End Sub

    End Class

End Namespace
