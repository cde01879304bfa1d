' Turns a text description into an InfoFile holding an author, a name, a version and a list of
' commands with their fields. FromString first strips line feeds, tabs, spaces and %...% spans. It
' then reads the header from the first three ';' parts and walks the remaining
' commands{command{...}...} block by cutting fixed prefixes and enclosing characters. Any
' exception goes to the shared OnError callback and yields an empty InfoFile.
Imports System.Text.RegularExpressions

Public Class InfoFile
    Public Property Author As String
    Public Property Version As String
    Public Property Name As String
    ''' <summary>
    ''' Starts as an empty list, so a result without a commands block still iterates without error.
    ''' </summary>
    Friend Property Commands As New List(Of Command)
    ''' <summary>
    ''' Shared across all calls; when it is Nothing, failures are swallowed without any message.
    ''' </summary>
    Public Shared Property OnError As Action(Of String)

    Public Shared Function FromString(ByVal s As String) As InfoFile
        Try
            Dim FinalObject As New InfoFile
            Dim removedBreaks As String = s.Replace(vbLf, "")
            removedBreaks = removedBreaks.Replace(vbTab, "")
            ' Spaces are removed everywhere, including inside quoted values, so 'echo a text' is
            ' read as echoatext.
            removedBreaks = removedBreaks.Replace(" ", "")
            ' Each %...% span is dropped on its own, from one % to the next.
            removedBreaks = Regex.Replace(removedBreaks, "%[^%]*%", "")
            ' The first three ';' parts must be author, name and version in that order. Fewer
            ' parts throw: OnError gets the message and the result is empty.
            Dim infos() As String = removedBreaks.Split(";")
            Dim authorText As String = infos(0)
            ' A part without the expected prefix leaves the property Nothing but is still counted
            ' when the header is cut off below. Every quote in the value is dropped, not just the
            ' outer ones.
            If authorText.StartsWith("author:") Then
                authorText = authorText.Remove(0, "author:".Length).Replace("'", "")
                FinalObject.Author = authorText
            End If
            Dim nameText As String = infos(1)
            If nameText.StartsWith("name:") Then
                nameText = nameText.Remove(0, "name:".Length).Replace("'", "")
                FinalObject.Name = nameText
            End If
            Dim versionText As String = infos(2)
            If versionText.StartsWith("version:") Then
                versionText = versionText.Remove(0, "version:".Length).Replace("'", "")
                FinalObject.Version = versionText
            End If
            ' Example: "author:'a';name:'b';version:'c';commands{...}" loses its first three parts
            ' and their three ';', which leaves "commands{...}".
            Dim commandsText As String = removedBreaks.Remove(0, infos(0).Length + infos(1).Length + infos(2).Length + 3)
            Dim commandsParts() As String = commandsText.Split("{")
            ' Only the text before the first '{' is compared, so anything other than exactly
            ' "commands" there means no commands are read.
            If commandsParts(0) = "commands" Then
                Dim commandsWithoutType As String = commandsText.Remove(0, "commands".Length).Remove(0, 1)
                ' Drops the final character, the block's closing '}' in well-formed input, without
                ' checking it.
                commandsWithoutType = commandsWithoutType.Remove(commandsWithoutType.Length - 1, 1)
                ' Example: "command{a}command{b}" splits into "command{a}", "command{b}" and a
                ' trailing empty part, which fails the check below and is skipped.
                commandsWithoutType = commandsWithoutType.Replace("}", "}" & vbLf)
                Dim commandBlocks() As String = commandsWithoutType.Split(vbLf)
                For Each commandBlock In commandBlocks
                    Dim blockParts() As String = commandBlock.Split("{")
                    If blockParts(0) = "command" Then
                        Dim commandText As String = commandBlock
                        commandText = commandText.Remove(0, "command".Length)
                        commandText = commandText.Remove(0, 1)
                        commandText = commandText.Remove(commandText.Length - 1, 1)
                        Dim fields() As String = commandText.Split(";")
                        Dim command As New Command
                        ' Each field is tested against every prefix. A repeated name, description,
                        ' helptext or usage overwrites the earlier one, while repeated arguments
                        ' append.
                        For Each field In fields
                            If field.StartsWith("name:") Then
                                Dim commandName As String = field
                                commandName = commandName.Remove(0, "name:".Length)
                                ' After the prefix, the first and last characters (the quotes) are
                                ' cut. An empty value such as name: makes Remove throw, which
                                ' fails the whole parse, not just this command.
                                commandName = commandName.Remove(0, 1)
                                commandName = commandName.Remove(commandName.Length - 1, 1)
                                command.Name = commandName
                            End If
                            If field.StartsWith("description:") Then
                                Dim descriptionText As String = field
                                descriptionText = descriptionText.Remove(0, "description:".Length)
                                descriptionText = descriptionText.Remove(0, 1)
                                descriptionText = descriptionText.Remove(descriptionText.Length - 1, 1)
                                command.Description = descriptionText
                            End If
                            If field.StartsWith("helptext:") Then
                                Dim helpText As String = field
                                helpText = helpText.Remove(0, "helptext:".Length)
                                helpText = helpText.Remove(0, 1)
                                helpText = helpText.Remove(helpText.Length - 1, 1)
                                command.HelpText = helpText
                            End If
                            If field.StartsWith("usage:") Then
                                Dim usageText As String = field
                                usageText = usageText.Remove(0, "usage:".Length)
                                usageText = usageText.Remove(0, 1)
                                usageText = usageText.Remove(usageText.Length - 1, 1)
                                command.Usage = usageText
                            End If
                            If field.StartsWith("arguments:") Then
                                Dim argText As String = field
                                argText = argText.Remove(0, "arguments:".Length)
                                ' The bare word null leaves the argument list empty.
                                If argText = "null" Then
                                    Continue For
                                End If
                                argText = argText.Remove(0, 1)
                                argText = argText.Remove(argText.Length - 1, 1)
                                ' Example: arguments:['-a','-b'] becomes '-a','-b' and then -a and
                                ' -b. An empty list [] leaves one empty piece whose Remove throws
                                ' and fails the whole parse.
                                Dim argSplit() As String = argText.Split(",")
                                For Each arg As String In argSplit
                                    arg = arg.Remove(0, 1)
                                    arg = arg.Remove(arg.Length - 1, 1)
                                    command.Arguments.Add(arg)
                                Next
                            End If
                        Next
                        ' A block is added even if none of its fields matched.
                        FinalObject.Commands.Add(command)
                    End If
                Next
            End If
            Return FinalObject
        Catch ex As Exception
            OnError?.Invoke(ex.Message)
            ' A fresh object with Nothing for author, name and version and no commands.
            Return New InfoFile
        End Try
    End Function

End Class
