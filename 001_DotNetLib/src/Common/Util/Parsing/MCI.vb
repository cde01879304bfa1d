' Interprets a space-separated command of three or five words and carries out file and folder
' actions through System.IO, Process.Start and My.Computer.FileSystem. The word count picks the
' command group, the first words pick the action and the third word is the path. Only the GET
' FILES forms return data. Every other command of the right length returns "False", whether or not
' it was recognised, and other lengths return an error text.
Namespace Common.Util.Parsing

    ''' <summary>
    ''' Interpretiert einfache dot-net möglichkeiten
    ''' </summary>
    Public Module MCI

#Region "Commands"
        ''' <summary>
        ''' Interpretiert einen einfachen MCI-String
        ''' </summary>
        ''' <param name="input">Der interpretierbare String</param>
        Public Function SendString(input As String) As String
            ' Splitting on single spaces means a path containing a space adds words, so "OPEN FILE
            ' C:\My File.txt" has four words and is rejected as invalid.
            Dim values As String() = input.Split(" ")
            Select Case values.Length
                Case 3 'Open/get/create file/folder
                    If values(0) = "OPEN" AndAlso values(1) = "FILE" Then
                        Process.Start(values(2))
                    Else
                        If values(0) = "GET" AndAlso values(1) = "FILES" Then
                            Dim builder As New Text.StringBuilder
                            For Each item As String In IO.Directory.GetFiles(values(2))
                                builder.AppendLine(item)
                            Next
                            Return builder.ToString
                        Else
                            If values(0) = "CREATE" AndAlso values(1) = "FILE" Then
                                IO.File.Create(values(2)).Close()
                            Else
                                ' Keywords are compared case-sensitively, so the folder commands
                                ' need "Folder" written exactly this way, while the file commands
                                ' need "FILE".
                                If values(0) = "CREATE" AndAlso values(1) = "Folder" Then
                                    IO.Directory.CreateDirectory(values(2))
                                Else
                                    If values(0) = "DELETE" AndAlso values(1) = "Folder" Then
                                        IO.Directory.Delete(values(2))
                                    End If
                                End If
                            End If
                        End If
                    End If

                Case 5 'Open/Set File, get files 
                    If values(0) = "OPEN" AndAlso values(1) = "FILE" AndAlso values(3) = "SET" Then
                        ' Reading first makes OPEN ... SET throw when the file does not exist,
                        ' while the CREATE form below writes without that check. In both forms the
                        ' file is overwritten with values(4), which can only be one word.
                        My.Computer.FileSystem.ReadAllText(values(2))
                        My.Computer.FileSystem.WriteAllText(values(2), values(4), False)
                    Else
                        If values(0) = "CREATE" AndAlso values(1) = "FILE" AndAlso values(3) = "SET" Then
                            My.Computer.FileSystem.WriteAllText(values(2), values(4), False)
                        Else
                            If values(0) = "GET" AndAlso values(1) = "FILES" AndAlso values(3) = "WITH" Then
                                Dim builder As New Text.StringBuilder
                                For Each item As String In IO.Directory.GetFiles(values(2), values(4))
                                    builder.AppendLine(item)
                                Next
                                Return builder.ToString
                            End If
                        End If
                    End If

                Case Else : Return "MCI-String is invalid"
            End Select
            Return "False"
        End Function
#End Region

    End Module

End Namespace
