' A query tied to a file name, run through Execute, which returns a Boolean.
Namespace Common.FilesSQL.Common
    Public Interface IQuery
        Property Filename As String
        Function Execute() As Boolean
    End Interface
End Namespace
