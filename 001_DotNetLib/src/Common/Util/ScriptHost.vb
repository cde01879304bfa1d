' Reads one-line script text held in Script by plain string matching. Properties are written as
' "Name=value", and calls as the caller keyword, a space and the function name, with arguments
' either in parentheses or separated by spaces. Script must be assigned before any lookup.
Namespace Common.Util
Public Class ScriptHost
  Public Script As String

    Public Property functioncallerKeyword As String

    Public Sub New()
        ' A fresh instance always has the keyword unset, and VB's = treats Nothing as "", so the
        ' keyword becomes "Call".
        If functioncallerKeyword = "" Then
            functioncallerKeyword = "Call"
        End If
    End Sub
    Public Function GetProperty(_property As String) As String
        If Script.StartsWith(_property) Then
            Return Script.Replace(_property + "=", "")
        Else
            Return Nothing
        End If
    End Function

    Public Function GetFunction(funcname As String) As String
        Dim withoutCaller As String
        withoutCaller = Script.Replace(functioncallerKeyword + " ", "")

        If withoutCaller.StartsWith(funcname) Then

            Dim remainder As String
            remainder = withoutCaller.Replace(funcname + " ", "")

            ' For "Call Move(3)" and "Move", stripping the keyword gives "Move(3)", then removing
            ' the name and parentheses gives "3".
            Return remainder.Replace(funcname, "").Replace("(", "").Replace(")", "")
        Else
            Return Nothing
        End If
    End Function

    Public Function GetFunctionAsBoolean(funkname As String) As Boolean
        Dim withoutCaller As String

        withoutCaller = Script.Replace(functioncallerKeyword + " ", "")

        If withoutCaller.StartsWith(funkname) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function GetFunctionArgs(funkname As String, argnumber As Integer) As String
        If Script.StartsWith(functioncallerKeyword + " " + funkname) Then

            Dim Parts As String()
            Parts = Script.Split(" "c)
            Try
                ' Index 0 is the keyword and index 1 the name, so argument 0 is Parts(2); for
                ' "Call Move 3 4", argument 1 gives "4", and an out-of-range index returns
                ' Nothing.
                Return Parts(argnumber + 2)
            Catch
            End Try
        End If

        Return Nothing
    End Function


    Public Function GetFunctionArgsCount(funkname As String) As Object
        If Script.StartsWith(functioncallerKeyword + " " + funkname) Then

            Dim Parts As String()
            Parts = Script.Split(" "c)
            Try
                Return Parts.Length - 2
            Catch
            End Try
        End If

        Return Nothing
    End Function

    Public Function ContainsProperty(propertys As String) As Boolean
        Return Script.StartsWith(propertys)
    End Function

    Public Function ContainsFunction(funktion As String) As Boolean
        Return Script.Contains(functioncallerKeyword + " " + funktion)
    End Function

End Class

End Namespace
