Imports System.Text.RegularExpressions

''' <summary>
''' Parsed form of a tool description: the header fields plus the list of commands.
''' </summary>
Public Class InfoFile
    Public Property Author As String
    Public Property Version As String
    Public Property Name As String
    Friend Property Commands As New List(Of Command)
    Public Shared Property OnError As Action(Of String)

    ''' <summary>
    ''' Header fields are positional. After them comes one commands{...} block of command{...}
    ''' blocks, whose fields are name, description, helptext, usage and arguments.
    ''' </summary>
    Public Shared Function FromString(ByVal s As String) As InfoFile
        Try
            Dim FinalObject As New InfoFile
            ' Line feeds, tabs and spaces are all removed first, so no parsed value can keep a
            ' space.
            Dim removedBreaks As String = s.Replace(vbLf, "")
            removedBreaks = removedBreaks.Replace(vbTab, "")
            removedBreaks = removedBreaks.Replace(" ", "")
            ' Each %...% span is dropped on its own, from one % to the next.
            removedBreaks = Regex.Replace(removedBreaks, "%[^%]*%", "")
            ' The first three ';' parts must be author, name and version in that order. Fewer
            ' parts throw: OnError gets the message and the result is empty.
            Dim infos() As String = removedBreaks.Split(";")
            Dim authors As String = infos(0)
            If authors.StartsWith("author:") Then
                authors = authors.Remove(0, "author:".Length).Replace("'", "")
                FinalObject.Author = authors
            End If
            Dim names As String = infos(1)
            If names.StartsWith("name:") Then
                names = names.Remove(0, "name:".Length).Replace("'", "")
                FinalObject.Name = names
            End If
            Dim versionText As String = infos(2)
            If versionText.StartsWith("version:") Then
                versionText = versionText.Remove(0, "version:".Length).Replace("'", "")
                FinalObject.Version = versionText
            End If
            ' Example: "author:'a';name:'b';version:'c';commands{...}" loses its first three parts
            ' and their three ';', which leaves "commands{...}".
            Dim commandsText As String = removedBreaks.Remove(0, infos(0).Length + infos(1).Length + infos(2).Length + 3)
            Dim cmmdNames() As String = commandsText.Split("{")
            If cmmdNames(0) = "commands" Then
                Dim commandsWithoutType As String = commandsText.Remove(0, "commands".Length).Remove(0, 1)
                commandsWithoutType = commandsWithoutType.Remove(commandsWithoutType.Length - 1, 1)
                ' Each command block ends in '}', so a line feed after it splits the blocks. The
                ' piece after the final '}' is empty and fails the "command" check.
                commandsWithoutType = commandsWithoutType.Replace("}", "}" & vbLf)
                Dim arrCommands() As String = commandsWithoutType.Split(vbLf)
                For Each cmmd In arrCommands
                    Dim tmp() As String = cmmd.Split("{")
                    If tmp(0) = "command" Then
                        Dim cmmdText As String = cmmd
                        cmmdText = cmmdText.Remove(0, "command".Length)
                        cmmdText = cmmdText.Remove(0, 1)
                        cmmdText = cmmdText.Remove(cmmdText.Length - 1, 1)
                        ' Each field value loses one character at each end for its quotes:
                        ' name:'echo' gives echo.
                        Dim arrCmmdSplit() As String = cmmdText.Split(";")
                        Dim cmmdObj As New Command
                        For Each tmpCmmd In arrCmmdSplit
                            If tmpCmmd.StartsWith("name:") Then
                                Dim cmmdName As String = tmpCmmd
                                cmmdName = cmmdName.Remove(0, "name:".Length)
                                cmmdName = cmmdName.Remove(0, 1)
                                cmmdName = cmmdName.Remove(cmmdName.Length - 1, 1)
                                cmmdObj.Name = cmmdName
                            End If
                            If tmpCmmd.StartsWith("description:") Then
                                Dim DescriptionName As String = tmpCmmd
                                DescriptionName = DescriptionName.Remove(0, "description:".Length)
                                DescriptionName = DescriptionName.Remove(0, 1)
                                DescriptionName = DescriptionName.Remove(DescriptionName.Length - 1, 1)
                                cmmdObj.Description = DescriptionName
                            End If
                            If tmpCmmd.StartsWith("helptext:") Then
                                Dim HelpTextText As String = tmpCmmd
                                HelpTextText = HelpTextText.Remove(0, "helptext:".Length)
                                HelpTextText = HelpTextText.Remove(0, 1)
                                HelpTextText = HelpTextText.Remove(HelpTextText.Length - 1, 1)
                                cmmdObj.HelpText = HelpTextText
                            End If
                            If tmpCmmd.StartsWith("usage:") Then
                                Dim usageText As String = tmpCmmd
                                usageText = usageText.Remove(0, "usage:".Length)
                                usageText = usageText.Remove(0, 1)
                                usageText = usageText.Remove(usageText.Length - 1, 1)
                                cmmdObj.Usage = usageText
                            End If
                            If tmpCmmd.StartsWith("arguments:") Then
                                Dim argText As String = tmpCmmd
                                argText = argText.Remove(0, "arguments:".Length)
                                ' null means no arguments. Otherwise the list loses one character
                                ' at each end, then each comma-separated item loses its quotes.
                                If argText = "null" Then
                                    Continue For
                                End If
                                argText = argText.Remove(0, 1)
                                argText = argText.Remove(argText.Length - 1, 1)
                                Dim argSplit() As String = argText.Split(",")
                                For Each _arg As String In argSplit
                                    _arg = _arg.Remove(0, 1)
                                    _arg = _arg.Remove(_arg.Length - 1, 1)
                                    cmmdObj.Arguments.Add(_arg)
                                Next
                            End If
                        Next
                        FinalObject.Commands.Add(cmmdObj)
                    End If
                Next
            End If
            Return FinalObject
        Catch ex As Exception
            OnError?.Invoke(ex.Message)
            Return New InfoFile
        End Try
    End Function

End Class
