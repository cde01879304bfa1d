Imports System.Text.RegularExpressions

Public Module StringExtensions

    ''' <summary>
    ''' The text between the first start and the last [end]: "IO.Write('a',1);" with "(" and ")"
    ''' gives "'a',1". Either one missing gives "".
    ''' </summary>
    <Runtime.CompilerServices.Extension()> Public Function Middle(s As String, start As String, [end] As String) As String
        Dim first As Integer = s.IndexOf(start)
        Dim last As Integer = s.LastIndexOf([end])
        If first < 0 OrElse last < first + start.Length Then Return ""
        Return s.Substring(first + start.Length, last - first - start.Length)
    End Function

    <Runtime.CompilerServices.Extension()> Public Function IsInteger(s As String) As Boolean
        Return Integer.TryParse(s, Nothing)
    End Function

    <Runtime.CompilerServices.Extension()> Public Function IsBoolean(s As String) As Boolean
        Return Boolean.TryParse(s, Nothing)
    End Function

    ''' <summary>
    ''' An absolute http, https or ftp address.
    ''' </summary>
    <Runtime.CompilerServices.Extension()> Public Function IsValidUrl(s As String) As Boolean
        Dim u As Uri = Nothing
        Return Uri.TryCreate(s, UriKind.Absolute, u) AndAlso (u.Scheme = Uri.UriSchemeHttp OrElse u.Scheme = Uri.UriSchemeHttps OrElse u.Scheme = Uri.UriSchemeFtp)
    End Function

    ''' <summary>
    ''' name@domain.tld
    ''' </summary>
    <Runtime.CompilerServices.Extension()> Public Function isValidMail(s As String) As Boolean
        Return Regex.IsMatch(s, "^[^@\s]+@[^@\s]+\.[^@\s.]+$")
    End Function

End Module
