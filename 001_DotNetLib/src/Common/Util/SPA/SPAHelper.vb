Namespace Common.Util.SPA
    Public Module SPAHelper
        ''' <summary>
        ''' The attribute of type T on the class, or Nothing.
        ''' </summary>
        Public Function GetAttribute(Of T As Attribute)(type As Type) As T
            Return DirectCast(Attribute.GetCustomAttribute(type, GetType(T)), T)
        End Function
    End Module
End Namespace
