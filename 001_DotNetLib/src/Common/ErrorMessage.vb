' Application exception that carries only a caller-supplied message.
Namespace Common
Class ErrorMessage
    Inherits System.ApplicationException
    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub
End Class
End Namespace
