' Maps file extensions to mimetype entries, each holding an icon, a description, an extension and
' a MIME string, and caches the list in a text file in the working directory. The constructor
' reads that file when it exists; otherwise it builds the list through GetMimetypes, which scans
' the Windows registry and falls back to a hard-coded list grouped by category, and then writes
' the file. Each cached line holds the Base64 icon, the type string and the extension, separated
' by semicolons, so StoreMimeList and RestoreMimeList must agree on that field order. Lookups scan
' the in-memory list, and folders and links get fixed entries that are not in it.
Imports DotNetLib.Common.Others.Anderes
Imports Microsoft.Win32
Imports System.IO

Namespace Common.Files.MimetypeHelper
    Public Class MimetypePool


        ''' <summary>
        ''' A relative name, so it is resolved against the process's current directory, not the
        ''' assembly's folder; a different working directory finds or creates a different cache.
        ''' </summary>
        Private Const MIME_RESSOURCE_FILE = "MIME.TYPES"

        ''' <summary>
        ''' Filled once by the constructor and read by every lookup; MimeTypes returns this same
        ''' list, so callers that change it also change what GetTypeByExtension finds.
        ''' </summary>
        Private types As List(Of mimetype)

        ''' <summary>
        ''' The file is written only when it does not exist yet. An existing file is never
        ''' overwritten here; it is read back instead.
        ''' </summary>
        Public Sub New()
            ' Only the file's existence is checked, so an empty or unreadable file still takes the
            ' restore path, and any failure there yields the built-in list without rewriting the
            ' file.
            If Not IsMimeListStored() Then
                types = GetMimetypes()
                StoreMimeList()
            Else
                types = RestoreMimeList()
            End If
        End Sub

        Private Function IsMimeListStored() As Boolean
            If File.Exists(MIME_RESSOURCE_FILE) Then
                Return True
            Else
                Return False
            End If
        End Function

        Private Sub StoreMimeList()
            Dim FormatedList As New System.Text.StringBuilder

            For Each mt As mimetype In types
                ' The field order is icon, type string, extension, and RestoreMimeList reads them
                ' back by index 0, 1 and 2; a semicolon inside a value would shift the fields on
                ' reading.
                FormatedList.AppendLine(IconToBase64String(mt.MimeIcon) & ";" & mt.MimeTypeString & ";" & mt.Extension)
            Next

            ' WriteAllText creates the file or replaces its contents, but the constructor reaches
            ' this only when the file is absent.
            File.WriteAllText(MIME_RESSOURCE_FILE, FormatedList.ToString)
        End Sub

        Private Function RestoreMimeList() As List(Of mimetype)
            Try
                Dim temp As New List(Of mimetype)
                ' Any exception in this block, such as a missing field, bad Base64 or an
                ' unreadable icon, discards the whole file and returns the built-in list.
                Dim lines As String() = File.ReadAllLines(MIME_RESSOURCE_FILE)
                For Each line As String In lines
                    ' For example, a line "abc;x" splits into two parts, so parts(2) throws and
                    ' triggers the fallback.
                    Dim parts As String() = line.Split(";"c)
                    temp.Add(New mimetype(IconFromBase64String(parts(0)), parts(1), parts(2), "text/plain"))
                Next
                Return temp
            Catch ex As Exception
                Return GetDefaultListOnError()
            End Try
        End Function

        Private Function GetDefaultListOnError() As List(Of mimetype)
            Dim tm As New List(Of mimetype)

            ' The call order fixes the list order; because GetTypeByExtension searches backwards,
            ' a later entry wins when an extension appears twice, so ".htm" and ".html" stay
            ' distinct but a repeated extension would resolve to the last one added.
            Text(tm)
            Video(tm)
            Application(tm)
            Audio(tm)
            Image(tm)
            Others(tm)

            Return tm
        End Function

        Private Sub Text(ByRef m As List(Of mimetype))
            'Text
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.php), "Hypertext Preprocessor", ".php", "text/php"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.py), "Python Script file", ".py", "text/x-script.phyton"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.sql), "Standard Query Language", ".sql", "text/sql"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.xml1), "Extensible Markup Language Document", ".xml", "text/xml"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.txt), "Textdocument", ".txt", "text/plain"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.cs), "C-Sharp Quellcodedatei", ".cs", "text/x-csharp"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.pl), "Perl Script", ".pl", "text/x-script.perl"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.cpp), "C Plus Plus", ".cpp", "text/x-c"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.html), "HyperText Markup Language", ".html", "text/html"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.htm), "HyperText Markup Language", ".htm", "text/html"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.css), "Cascading Style Sheet", ".css", "text/css"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.ini), "Konfigurationsdatei", ".ini", "text/x-ini"))
        End Sub

        Private Sub Application(ByRef m As List(Of mimetype))
            'Application
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.pdf), "Portable Document Format", ".pdf", "application/pdf"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.rtf), "Rich Text File", ".rtf", "application/rtf"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes._class), "Java Class Source", ".class", "application/octet-stream"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.tex), "Latex Source", ".tex", "application/x-tex"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.swf), "Shockwave Flash", ".swf", "application/x-shockwave-flash"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.zip1), "Compressed archive", ".zip", "application/zip"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes._7z), "Compressed archive", ".7z", "application/x-7z-compressed"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.rar), "Compressed archive", ".rar", "application/x-rar-compressed"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.tar), "Compressed archive", ".tar", "application/x-tar"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.js), "JavaScript code", ".js", "application/x-javascript"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.jar), "Java Archive File", ".jar", "application/java-archive"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.iso), "ISO 9660-Dateisystem", ".iso", "application/x-cd-image"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.chm), "Compiled HTML Help", ".chm", "application/x-chm"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.epub), "International Digital eBook", ".epub", "application/epub+zip"))
            m.Add(New mimetype(My.Resources.FileTypes.undefined, "XML User Interface Language", ".xul", "application/vnd.mozilla.xul+xml"))

        End Sub

        Private Sub Image(ByRef m As List(Of mimetype))
            'Bild
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.png), "Portable Network Graphic", ".png", "image/png"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.jpg1), "JPG image", ".jpg", "image/jpeg"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.gif), "Graphics Interchange Format Image File", ".gif", "image/gif"))
        End Sub

        Private Sub Audio(ByRef m As List(Of mimetype))
            'Audio
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.wma), "Windows Media Audio", ".wma", "audio/x-ms-wma"))
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.mp3), "MP3 Audio File", ".mp3", "audio/mp3"))
        End Sub

        Private Sub Video(ByRef m As List(Of mimetype))
            'Video
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.wmv), "Windows Media Video", ".wmv", "video/x-ms-wmv"))
        End Sub

        Private Sub Others(ByRef m As List(Of mimetype))
            'Weitere
            m.Add(New mimetype(BitmapToIcon(My.Resources.FileTypes.ttf), "True Type Font", ".ttf", "font/ttf"))
        End Sub

        Private Function GetMimetypes() As List(Of mimetype)
            Dim tm As New List(Of mimetype)

            Try

                ' Lists every top-level key name under HKEY_CLASSES_ROOT; names beginning with a
                ' dot are file-extension keys.
                Dim subKeys As String() = Registry.ClassesRoot.GetSubKeyNames()

                For i = 0 To subKeys.Length - 1

                    Dim Extension As String = subKeys(i)

                    If Extension.StartsWith(".") Then
                        ' The extension key's default value names a class key, and
                        ' HasAssociatedIcon checks whether that class key has a DefaultIcon
                        ' subkey.
                        If HasAssociatedIcon(GetExtensionDefaultValue(Extension)) Then
                            Return GetDefaultListOnError()
                        End If
                    End If

                Next

                Return tm

            Catch ex As Exception

                ' Registry errors, such as denied access, lead to the built-in list rather than an
                ' exception out of the constructor.
                Return GetDefaultListOnError()

            End Try
        End Function

        Private Function GetExtensionDefaultValue(ByVal Extension As String) As String
            Dim ExtensionKey As RegistryKey = Registry.ClassesRoot.OpenSubKey(Extension)
            ' GetValue("") reads the key's unnamed default value; DirectCast throws if that value
            ' is not a string, and the exception reaches the Catch in GetMimetypes.
            Dim ExtensionDefaultValue As String = DirectCast(ExtensionKey.GetValue(""), String)
            ExtensionKey.Close()

            If ExtensionDefaultValue Is Nothing OrElse ExtensionDefaultValue = String.Empty Then
                ' "n" is a marker that HasAssociatedIcon treats as "no class"; a real class key
                ' named "n" would look the same.
                Return "n"
            End If

            Return ExtensionDefaultValue
        End Function

        Private Function HasAssociatedIcon(ByVal ExtensionDefaultValue As String) As Boolean
            Try
                If ExtensionDefaultValue = "n" Then
                    Return False
                End If

                Dim ClassKey As RegistryKey = Registry.ClassesRoot.OpenSubKey(ExtensionDefaultValue)
                If Not ClassKey Is Nothing Then
                    ' Registry key names are case-insensitive, so "defaulticon" also finds a key
                    ' stored as "DefaultIcon".
                    Dim IconKey As RegistryKey = ClassKey.OpenSubKey("defaulticon")
                    ' The child handle is opened before the parent is closed, and both are closed
                    ' on every path that opened them.
                    ClassKey.Close()
                    If IconKey Is Nothing Then
                        Return False
                    End If
                    IconKey.Close()
                    Return True
                Else
                    Return False
                End If

            Catch ex As Exception
                ' Any registry error counts as "no icon" rather than stopping the scan in
                ' GetMimetypes.
                Return False
            End Try
        End Function

        Private Function GetExtensionDisplayDescription(ByVal ExtensionDefaultValue As String) As String
            If ExtensionDefaultValue = "n" Then
                Return "n"
            End If

            Dim Description As String = DirectCast(Registry.ClassesRoot.OpenSubKey(ExtensionDefaultValue).GetValue(""), String)

            If Description Is Nothing OrElse Description = String.Empty Then
                Return "keine Beschreibung"
            End If

            Return Description
        End Function

        Public Function IconFromBase64String(ByVal base64 As String) As System.Drawing.Icon
            Dim stream As New MemoryStream(System.Convert.FromBase64String(base64))
            ' The Size argument asks for the 32 by 32 image from the icon data; when no image has
            ' exactly that size, Icon picks the closest one.
            IconFromBase64String = New System.Drawing.Icon(stream, New System.Drawing.Size(32, 32))
            stream.Close()
        End Function

        Public Function IconToBase64String(ByVal image As System.Drawing.Icon) As String
            Dim stream As New MemoryStream
            ' Icon.Save writes ICO data, the same format IconFromBase64String reads back, so a
            ' stored icon survives a round trip through the cache file.
            image.Save(stream)
            IconToBase64String = System.Convert.ToBase64String(stream.ToArray)
            stream.Close()
        End Function

        Public Function GetTypeByExtension(ByVal Extension As String) As mimetype
            ' Lowercasing makes ".PNG" match ".png", but the leading dot is required: "png"
            ' matches no entry and returns the unknown placeholder.
            Extension = Extension.ToLower

            ' The search runs backwards, so among entries with the same extension the last one
            ' added is returned.
            For i = types.Count - 1 To 0 Step -1
                If types(i).Extension = Extension Then Return types(i)
            Next

            ' A new placeholder is built on each call and is not added to the list, so repeated
            ' unknown lookups return separate objects.
            Return New mimetype(My.Resources.FileTypes.undefined, "unbekannte Datei", ".???", "???/???")
        End Function

        Public Function GetFolder() As mimetype
            ' The extension field holds a label rather than a dotted extension, so this entry can
            ' never collide with a list entry in GetTypeByExtension.
            Return New mimetype(My.Resources.FileTypes.Folder, "Ordner", "keine", "text/plain")
        End Function

        Public Function GetLink() As mimetype
            Return New mimetype(My.Resources.FileTypes.Link, "Link", "Verknüpfung", "text/plain")
        End Function

        Public ReadOnly Property MimeTypes As List(Of mimetype)
            Get
                ' Returns the internal list itself rather than a copy.
                Return types
            End Get
        End Property
    End Class

End Namespace
