Namespace Common.Databases


    ''' <summary>
    ''' Pairs a Kennzeichen with a Kreis, and both fields stay publicly writable after construction.
    ''' </summary>
    Public Class clsdb

        Public Kennzeichen As String
        Public Kreis As String

        ''' <summary>
        ''' Copies both arguments as given, with no check for null or empty values.
        ''' </summary>
        Public Sub New(kennzeichen As String, kreis As String)
            Me.Kennzeichen = kennzeichen
            Me.Kreis = kreis
        End Sub

    End Class

End Namespace
