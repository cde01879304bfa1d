' Two queues, one keyed by string and one by any type, pair each entry with a delay in
' milliseconds. Run raises OnRun for an entry and then blocks the calling thread for that entry's
' delay before moving on, in the dictionary's enumeration order.
Namespace Common.Util

    ''' <summary>
    ''' Arbeitet eine Warteschlange ab
    ''' </summary>
    Public Class Queu

#Region "Variables"
        Private _entries As New Dictionary(Of String, Integer)
#End Region

#Region "Events"
        Event OnRun(entry As String)
#End Region

#Region "Functions-Entries"
        Public Sub Add(s As String, time As Integer)
            ' Dictionary.Add throws on a duplicate key, so each entry can be queued only once.
            _entries.Add(s, time)
        End Sub

        Public Sub Remove(s As String)
            _entries.Remove(s)
        End Sub

        Public Sub Clear()
            _entries.Clear()
        End Sub
#End Region

#Region "Run"
        Public Sub Run()
            ' If an OnRun handler adds or removes entries, the dictionary changes during
            ' enumeration and the loop throws.
            For Each entry As KeyValuePair(Of String, Integer) In _entries
                RaiseEvent OnRun(entry.Key)
                Threading.Thread.Sleep(entry.Value)
            Next
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' Arbeitet eine Warteschlange einer beliebigen klasse ab
    ''' </summary>
    Public Class Queu(Of T)

#Region "Variables"
        Private _entries As New Dictionary(Of T, Integer)
#End Region

#Region "Events"
        Event OnRun(entry As T)
#End Region

#Region "Functions-Entries"
        Public Sub Add(s As T, time As Integer)
            _entries.Add(s, time)
        End Sub

        Public Sub Remove(s As T)
            _entries.Remove(s)
        End Sub

        Public Sub Clear()
            _entries.Clear()
        End Sub
#End Region

#Region "Run"
        Public Sub Run()
            For Each entry As KeyValuePair(Of T, Integer) In _entries
                RaiseEvent OnRun(entry.Key)
                Threading.Thread.Sleep(entry.Value)
            Next
        End Sub
#End Region

    End Class

End Namespace
