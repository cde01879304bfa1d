Imports DotNetLib.Common.Util
Imports DotNetLib.Common.Util.Parsing

''' <summary>
''' A few of DotNetLib's parsers on input of their own: a term, an rpf line and a script line.
''' </summary>
Module Program
    Sub Main()
        Dim term = DotNetLib.Math.Term.Split("2*3 + 4")
        Console.WriteLine("Term " & term.ToString() & " = " & term.Value())

        Dim rpf As New FunctionComponent
        rpf.Execute("IO.Write('Hallo',42);")
        Dim item = rpf.Functions(0)
        Console.WriteLine("rpf " & item.Class & "." & item.Name & ": " &
                          String.Join(", ", item.Arguments.Select(Function(a) a.Value & " (" & a.Type.ToString() & ")")))

        Dim script As New ScriptHost With {.Script = "Call Move 10 20"}
        Console.WriteLine("Script Move: " & script.GetFunctionArgsCount("Move") & " Argumente, " &
                          script.GetFunctionArgs("Move", 0) & " und " & script.GetFunctionArgs("Move", 1))
    End Sub
End Module
