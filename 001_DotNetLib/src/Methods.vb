' Reads text resources embedded in the running assembly, returning the contents as a string or
' converted to a requested type. Each reader checks the name against the manifest list first, so
' an unknown name yields an empty string or Nothing.
Imports System, System.IO, System.Text, System.Reflection, Microsoft.JScript.Vsa, System.CodeDom.Compiler

Public Class Methods
    Public Shared Function GetEmebeddedNames() As String()
        Return Reflection.Assembly.GetExecutingAssembly.GetManifestResourceNames
    End Function
    Public Shared Function GetEmbeddedResource(ByVal name As String) As String
        ' Matching is exact and case-sensitive, since Contains uses the default string comparer.
        If GetEmebeddedNames().Contains(name) Then
            Dim stream As Stream = Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(name)
            Using tr As StreamReader = New StreamReader(stream)
                stream.Position = 0
                Return tr.ReadToEnd
            End Using
        Else
            Return ""
        End If
    End Function
    Public Shared Function GetEmbeddedResource(Of returns)(ByVal name As String) As returns
        Dim v As Object = Nothing
        If GetEmebeddedNames().Contains(name) Then
            Dim stream As Stream = Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(name)
            Using tr As StreamReader = New StreamReader(stream)
                stream.Position = 0
                v = tr.ReadToEnd
            End Using

        End If
        ' For a missing name v stays Nothing, so a value type such as Integer comes back as 0.
        Return v
    End Function  
End Class
