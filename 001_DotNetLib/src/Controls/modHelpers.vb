Imports System.Text.RegularExpressions

Namespace Controls
''' <summary>
''' Contains vital code experience for the whole behaviour in here
''' </summary>
Public Module modHelpers


#Region "Strings"

    ''' <summary>
    ''' Matches the two characters backslash-n only when they are unescaped: "a\nb" matches, "a\\nb"
    ''' does not.
    ''' </summary>
    Private _LineFeedRegex As Regex = CreateUnescapeRegex("\\n")
    ''' <summary> Returns a regex, which searches a * distinct* Pattern, which isn&#x27;t escaped using the Escape symbol * &quot;\&quot; *. </summary>
    ''' <param name="Pattern">The pattern.</param>
    Public Function CreateUnescapeRegex(ByVal Pattern As String) As Regex
        ' Achtung! Funktioniert NUR scheinbar!
        Return New Regex("(?<=(^|[^\\](\\\\)*))" & Pattern, RegexOptions.Compiled)
    End Function

    ''' <summary> Follows the style of VB.Net: even number of elements, escaped linefeeds are noted as such</summary>
    Public Function StrConcat(ParamArray [Args]() As Object) As String

        Dim Elements As String() = New String(Args.Length - 1) {}
        Dim Export As Boolean = True

        For i As Integer = 0 To Args.Length - 1
            If Args(i) Is Nothing Then
                ' Nothing becomes "NULL" and does not reset the "\x" flag, so the flag carries
                ' over to the next argument.
                Elements(i) = "NULL"
            ElseIf Export Then
                ' Unescaped "\n" sequences become a line feed.
                Elements(i) = _LineFeedRegex.Replace(Args(i).ToString(), vbLf)
            Else
                Elements(i) = Args(i).ToString()
                Export = True
            End If
            ' A trailing "\x" is dropped and the next argument is copied verbatim. Example:
            ' ("path: \x", "C:\new") gives "path: C:\new".
            If Elements(i).EndsWith("\x") Then
                Elements(i) = Elements(i).Substring(0, Elements(i).Length - 2)
                Export = False
            End If
        Next

        Return String.Concat(Elements)
    End Function

    ''' <summary> Console.Writeline Wrapper: escaped linefeeds are noted as such</summary>
    Public Sub DBG(ParamArray [Args]() As Object)

        Console.WriteLine(StrConcat(Args))
    End Sub

    Public Function StrJoin(ByVal Args As Object(), Optional ByVal Separator As String = " ") As String
        Dim Result As New System.Text.StringBuilder

        For Each Element In Args
            ' Nothing elements append as empty text.
            Result.Append(Element).Append(Separator)
        Next
        If Args.Length > 0 Then
            ' This drops the trailing separator. An empty array gives "". Example: {"seek", id,
            ' "to", 500} gives "seek <id> to 500".
            Result.Remove(Result.Length - Separator.Length, Separator.Length)
        End If
        Return Result.ToString
    End Function
#End Region

    ''' <summary> Sets Dest to Src, returns false if nothing changes, only then is assignment done </summary>
    Function AssignSave(Of T)(ByRef Dest As T, ByVal Src As T) As Boolean
        ' Object.Equals compares boxed values by value, and Nothing equals Nothing. On False, Dest
        ' is left untouched.
        If Equals(Dest, Src) Then Return False
        Dest = Src
        Return True
    End Function

    ''' <summary> Returns true if ToTest is IComparedon between Bord0 and 1 (Inkludiert) </summary>
    Public Function IsBetween(Of T As IComparable)(ByVal Bord0 As T, ByVal ToTest As T, Bord1 As T, Optional AutoSort As Boolean = False) As Boolean
        ' AutoSort accepts the bounds in either order: IsBetween(10, 5, 1, True) is True, and
        ' without AutoSort it is False.
        If AutoSort Then
            Dim lowerCompare As Integer = Bord0.CompareTo(ToTest)
            Dim upperCompare As Integer = ToTest.CompareTo(Bord1)
            ' A value equal to either bound counts as inside.
            If lowerCompare = 0 OrElse upperCompare = 0 Then Return True
            Return ((lowerCompare < 0) = (upperCompare < 0))
        End If
        Return Bord0.CompareTo(ToTest) <= 0 AndAlso ToTest.CompareTo(Bord1) <= 0

    End Function

End Module
End Namespace
