' Keeps named values in a case-sensitive, string-keyed dictionary; reading a missing name through
' Item yields Nothing instead of throwing, while setting a name adds or overwrites it.
Imports System.Collections.Generic

Namespace Common.Util
Public Class Sessions
    Private ReadOnly _sessions As Dictionary(Of String, Object)

    Public Sub New()
        _sessions = New Dictionary(Of String, Object)()
    End Sub

    Public Function Cast(Of T)(name As String) As Object
        ' Returns Object, so callers still cast; T only selects the runtime conversion.
        Return CTypeDynamic(getSession(name), GetType(T))
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Function getSession(name As String) As Object
        If Not _sessions.ContainsKey(name) Then Return Nothing
        Return _sessions(name)
    End Function

    Default Public Property Item(name As String) As Object
        Get
            Return getSession(name)
        End Get
        Set(value As Object)
            _sessions(name) = value
        End Set
    End Property

    Public Sub Remove(name As String)
        _sessions.Remove(name)
    End Sub

    Public Sub Clear()
        _sessions.Clear()
    End Sub

End Class

End Namespace
