Namespace Controls
''' <summary>
''' Exception whose message is put together by StrConcat, so "\n" in a part becomes a line break.
''' Source names the sender. Use: Throw XException.Sender(Me)("Teil 1\n", wert, ...)
''' </summary>
Public Class XException
    Inherits Exception

    Public Sub New(sender As Object, message As String)
        MyBase.New(message)
        Source = TypeName(sender)
    End Sub

    Public Shared Function Sender(obj As Object) As Builder
        Return New Builder(obj)
    End Function

    ''' <summary>
    ''' A delegate cannot take a ParamArray, so the parts go through this default property.
    ''' </summary>
    Public Class Builder
        Private _Sender As Object
        Sub New(sender As Object)
            _Sender = sender
        End Sub
        Default Public ReadOnly Property Item(first As Object, ParamArray parts() As Object) As XException
            Get
                Return New XException(_Sender, StrConcat({first}.Concat(parts).ToArray))
            End Get
        End Property
    End Class
End Class
End Namespace
