' A name paired with a list of string values that starts empty.
Namespace Common.Files


    Public Class Command

        Property Name As String
        Property Values As New List(Of String)

    End Class

End Namespace
