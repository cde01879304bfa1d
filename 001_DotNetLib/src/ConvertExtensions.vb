' Extension methods that turn any object into a Boolean or Char through Convert, or into one of
' the Types wrappers by passing the object to that wrapper's constructor. ToFile reads a file on
' disk into a Types.File, and Open later starts that file's stored Path.
Imports System.IO

Public Module ConvertExtensions


#Region "Convert"

    ''' <summary>
    ''' Convert.ToBoolean gives False for Nothing.
    ''' </summary>
    <Runtime.CompilerServices.Extension()> Public Function ToBoolean(inp As Object) As Boolean
        Return Convert.ToBoolean(inp)
    End Function

    <Runtime.CompilerServices.Extension()> Public Function ToChar(inp As Object) As Char
        Return Convert.ToChar(inp)
    End Function

    <Runtime.CompilerServices.Extension()> Public Function ToDate(inp As Object) As Types.Dates
        Return New Types.Dates(inp)
    End Function

    <Runtime.CompilerServices.Extension()> Public Function ToName(inp As Object) As Types.Name
        Return New Types.Name(inp)
    End Function

    <Runtime.CompilerServices.Extension()> Public Function ToTime(inp As Object) As Types.Time
        Return New Types.Time(inp)

    End Function

    <Runtime.CompilerServices.Extension()> Public Function ToURL(inp As Object) As Types.URL
        Return New Types.URL(inp)

    End Function

    <Runtime.CompilerServices.Extension()> Public Function ToVersion(inp As Object) As Types.Version
        Return New Types.Version(inp)

    End Function


    <Runtime.CompilerServices.Extension()> Public Function ToFile(filename As String) As Types.File
        Dim FInfo As FileInfo = New FileInfo(filename)
        Dim NewFile As New Types.File
        With NewFile
            .Name = System.IO.Path.GetFileNameWithoutExtension(filename)
            ' The whole file is read as lines, so a missing or unreadable path throws here.
            .Content = IO.File.ReadAllLines(filename)
            .Extension = System.IO.Path.GetExtension(filename)
            .Path = filename
            .Size = FInfo.Length


            ' The date is built as an unpadded "day.month.year" string for the Dates constructor,
            ' so 5 March 2021 becomes "5.3.2021".
            .CreationTime = New Types.Dates(FInfo.CreationTime.Day & "." & FInfo.CreationTime.Month & "." & FInfo.CreationTime.Year)

        End With

        Return NewFile

    End Function


#End Region


#Region "Open"

    ''' <summary>
    ''' With no return type declared, this returns True as an Object once Process.Start returns.
    ''' </summary>
    <Runtime.CompilerServices.Extension()> Public Function Open(file As Types.File)
        Process.Start(file.Path)
        Return True

    End Function

#End Region


End Module
