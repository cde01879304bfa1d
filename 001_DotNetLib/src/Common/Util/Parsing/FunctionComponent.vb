Namespace Common.Util.Parsing

    ''' <summary>
    ''' Interprets small *.rpf (readable programming file) parsing language
    ''' </summary>
    <System.ComponentModel.DefaultEvent("OnExecuting")>
    Public Class FunctionComponent

#Region "Variables"
        ''' <summary>
        ''' Alle geparsten Funktionen
        ''' </summary>
        Public Property Functions As New List(Of FunctionItem)

        ''' <summary>
        ''' Der Original-code
        ''' </summary>
        Public Property Source As String = ""

        ''' <summary>
        ''' Geworfene Fehler
        ''' </summary>
        Public Property Errors As New List(Of String)
#End Region

#Region "Events"
        ''' <summary>
        ''' Wird beim Einleseen ausgelöst
        ''' </summary>
        ''' <param name="e">Die eingelesene Funktion</param>
        Event OnExecuting(e As FunctionItem)
#End Region

#Region "Parse"
        ''' <summary>
        ''' Parsed ein zeile des rpf
        ''' </summary>
        ''' <param name="s">Die Zeile welche geparsed werden soll</param>
        Public Sub Execute(s As String)
            ' Only lines ending in ";" are parsed. Any other line, blank ones included, shows a
            ' message box and adds nothing. A Nothing line throws here.
            If s.EndsWith(";") AndAlso Not s = "" Then
                ' Source collects only accepted lines, each followed by a newline, and is never
                ' cleared here.
                Source = Source & s & vbNewLine 'Programm-source zufügen
                Dim function_item As New FunctionItem
                ' The name is everything before the first "(". "IO.Write('a',1);" gives "IO.Write"
                ' here, then Class "IO" and Name "Write".
                function_item.Name = s.Split("(")(0) 'Funktions-namen zufügen
                ' Only the first two dot-separated parts are kept, so "a.b.c(1);" gives Class "a"
                ' and Name "b". Without a dot, Class stays Nothing.
                If function_item.Name.Contains(".") Then
                    function_item.Class = function_item.Name.Split(".")(0)
                    function_item.Name = function_item.Name.Split(".")(1)
                End If
                Dim value As String = s.Middle("(", ")") 'Funktions-argumente filtern
                'Argumente mit Kommas trennen (falls vorhanden) und eingeben:
                If value.Contains(",") Then
                    ' Every comma splits, including commas inside quotes: "'a,b'" becomes the
                    ' arguments "'a" and "b'". Spaces are kept, so "1, 2" gives " 2".
                    Dim unsorted As String() = value.Split(",")
                    For Each item As String In unsorted
                        Dim arg As New Argument
                        arg.Value = item
                        ' Value must be set before ParseType, because ParseType can strip the
                        ' quotes from Value as a side effect.
                        arg.Type = ParseType(arg)
                        function_item.Arguments.Add(arg)
                    Next
                Else
                    ' Without a comma the whole value becomes one argument, so every parsed call
                    ' has at least one argument.
                    Dim arg As New Argument
                    arg.Value = value
                    arg.Type = ParseType(arg)
                    function_item.Arguments.Add(arg)
                End If
                ' The item is stored before the event fires, so handlers already find it in
                ' Functions.
                Functions.Add(function_item)
                RaiseEvent OnExecuting(function_item) 'Ereigniss auslösen
            Else
                System.Windows.Forms.MessageBox.Show("Cannot executing command, please check if you leave the ;")
            End If
        End Sub

        ''' <summary>
        ''' Prüft, ob die Argumente gültig sind:
        ''' </summary>
        ''' <param name="arguments">Die Argumente</param>
        ''' <param name="argumentcount">Die Argument-anzahl welche erwartet wird</param>
        ''' <param name="funcname">Der Funktions-name</param>
        ''' <returns>TRUE oder FALSE</returns>
        Public Function ArgumentError(arguments As List(Of Argument), argumentcount As Integer, funcname As String) As Boolean
            ' True means the count matches. Only a mismatch adds a message to Errors.
            If arguments.Count = argumentcount Then
                Return True
            Else
                Errors.Add("Es wurden in der Funktion '" & funcname & "' zu wenige oder zu viele Argumente angegeben!")
                Return False
            End If
        End Function

        ''' <summary>
        ''' Tauscht Platzhalter (%->Pfade) aus
        ''' </summary>
        ''' <param name="s">string in welchem ausgetauscht werden soll</param>
        Public Function Replace(ByVal s As String) As String
            ' Tokens match case-sensitively. "%ProgrammFiles%" never occurs inside
            ' "%ProgrammFiles86%", so the order of these two replacements does not matter.
            Return s.Replace("%Desktop%", Environment.GetFolderPath(Environment.SpecialFolder.Desktop)).Replace("%Documents%", Environment.GetFolderPath(Environment.SpecialFolder.Personal)).Replace("%ProgrammFiles%", Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)).Replace("%ProgrammFiles86%", Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86)).Replace("%nl%", Environment.NewLine).Replace("%tab%", vbTab)
        End Function
#End Region

#Region "Execute other Code"
        ''' <summary>
        ''' Parsed eine rpf-text Datei
        ''' </summary>
        ''' <param name="file">Die datei welche geparsed werden soll</param>
        Public Sub ExecuteFile(file As String)
            ' The whole file is read at once. A line without ";" opens a message box, and parsing
            ' then goes on with the next line.
            Dim values As String() = IO.File.ReadAllLines(file) 'Ausgelesene Dateielemente werden hier gespeichert
            For Each line In values
                Execute(line)
            Next
        End Sub

        ''' <summary>
        ''' Parsed ein in einer RichTextBox enthaltenden source-code
        ''' </summary>
        ''' <param name="source">Die quall-rich-text-box</param>
        Public Sub ExecuteSource(ByVal source As System.Windows.Forms.RichTextBox)
            Dim values As String() = source.Lines 'Zeilen enthaltendes array
            For Each line As String In values 'Jede zeile wird geparsed
                Execute(line)
            Next
        End Sub
#End Region

#Region "Types"
        ''' <summary>
        ''' Ein Function-Item kann Argumente nutzen
        ''' </summary>
        Public Class Argument
            ''' <summary>
            ''' Was steht im Argument drin
            ''' </summary>
            Public Property Value As String

            ''' <summary>
            ''' Der Typ vom Argument
            ''' </summary>
            Public Property Type As ArgumentType
        End Class

        ''' <summary>
        ''' Aufzählung der Argument-typen
        ''' </summary>
        Public Enum ArgumentType
            [String]
            [Integer]
            [Boolean]
            URLString
            MailString
        End Enum

        ''' <summary>
        ''' Ein Funktions Element (Kapselt eine Funktion inkl. Argumenten)
        ''' </summary>
        Public Class FunctionItem
            ''' <summary>
            ''' Die Type-klasse der Funktion
            ''' </summary>
            Public Property [Class] As String

            ''' <summary>
            ''' Der Namen der Funktion
            ''' </summary>
            Public Property Name As String

            ''' <summary>
            ''' Die funktions-argumente
            ''' </summary>
            Public Property Arguments As New List(Of Argument)
        End Class
#End Region

#Region "Functions"
        ''' <summary>
        ''' Wandelt aus dem übergebenen string den Typ heraus
        ''' </summary>
        ''' <param name="arg">Das Argument, dessen Wert geparsed werden soll</param>
        ''' <remarks>Unterstützt die Auswertung aller werten aus dem FunctionComponent.ArgumentType enum</remarks>
        Private Function ParseType(arg As Argument) As ArgumentType
            ' Integer and Boolean are tested before quotes, so only values failing both checks
            ' reach isstring and can lose their quotes.
            If arg.Value.IsInteger Then Return ArgumentType.Integer
            If arg.Value.IsBoolean Then Return ArgumentType.Boolean
            ' isstring also strips the quotes, so the URL and mail checks see the inner text.
            If isstring(arg) Then
                If arg.Value.IsValidUrl = True Then
                    Return ArgumentType.URLString
                ElseIf arg.Value.isValidMail = True Then
                    Return ArgumentType.MailString
                Else
                    Return ArgumentType.String
                End If
            End If
            ' Unquoted values that are neither integer nor boolean end here as String, with Value
            ' unchanged.
            Return ArgumentType.String
        End Function

        ''' <summary>
        ''' Prüft ob es ein string ist
        ''' </summary>
        ''' <param name="arg">Das Argument, dessen Wert geprüft werden soll</param>
        Private Function isstring(ByVal arg As Argument) As Boolean
            ' A value of a single "'" passes both tests. After the first Remove it is empty, the
            ' second Remove throws, and Catch swallows it. Value is left empty and True is
            ' returned.
            If arg.Value.StartsWith("'") AndAlso arg.Value.EndsWith("'") Then
                Try
                    arg.Value = arg.Value.Remove(0, 1) 'Erstes Gänsefüßchen entfernen
                    arg.Value = arg.Value.Remove(arg.Value.Length - 1, 1) 'Letztes Gänsefüßchen entfernen
                Catch : End Try
                Return True
            Else
                Return False
            End If
        End Function
#End Region

    End Class

End Namespace
