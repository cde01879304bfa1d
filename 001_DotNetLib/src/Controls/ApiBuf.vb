Imports System.Text

Namespace Controls
''' <summary>
''' Shared return buffer for the MCI calls: ToApi hands the emptied buffer to the API, Result reads
''' what it wrote.
''' </summary>
Public Class ApiBuf
    Public Shared ReadOnly Property Singleton As New ApiBuf
    Private _Buffer As New StringBuilder(256)

    Public ReadOnly Property ToApi As StringBuilder
        Get
            _Buffer.Length = 0
            Return _Buffer
        End Get
    End Property

    Public ReadOnly Property Length As Integer
        Get
            Return _Buffer.Capacity
        End Get
    End Property

    Public ReadOnly Property Result As String
        Get
            Return _Buffer.ToString
        End Get
    End Property
End Class
End Namespace
