Imports System.IO

Namespace Common.Util

    ''' <summary>
    ''' Macht http anfragen
    ''' </summary>
    Public Class Request

#Region "String Requester"
        ''' <summary>
        ''' Empfängt Daten von einer Server als tring
        ''' </summary>
        ''' <param name="url">Die Url zum SerrveR</param>
        ''' <returns>Das ergebniss als string</returns>
        Public Shared Function GetString(url As String) As String
            Dim req As Net.WebRequest = Net.HttpWebRequest.Create(url)
            req.Credentials = Net.CredentialCache.DefaultCredentials
            ' GetResponse throws WebException on a failed request or an error status.
            Dim response As Net.WebResponse = req.GetResponse
            Dim dataStream As Stream = response.GetResponseStream
            ' StreamReader uses its default UTF-8 decoding and ignores any charset sent by the
            ' server.
            Dim reader As New StreamReader(dataStream)

            Dim responseFromServer As String = reader.ReadToEnd()

            reader.Close()
            response.Close()

            Return responseFromServer
        End Function

        ''' <summary>
        ''' Empfängt daten als String array in zeilensumbrüchen
        ''' </summary>
        ''' <param name="url">Die url an welche herangetreten werden soll</param>
        Public Shared Function GetStringLines(url As String) As String()
            ' The text is split only on LF, so CRLF text keeps a trailing CR: "a" & vbCrLf & "b"
            ' gives "a" & vbCr and "b".
            Return GetString(url).Split(vbLf)
        End Function
#End Region

#Region "String Sender"
        ''' <summary>
        ''' Sendet einen String über Post and das Bsp. Formular
        ''' </summary>
        ''' <param name="url">Die Form url</param>
        ''' <param name="value">Der gesendetet string.</param>
        ''' <returns>Die Antwort des Servers</returns>
        Public Shared Function SendString(url As String, value As String) As String
            Dim req As Net.WebRequest = Net.HttpWebRequest.Create(url)
            req.Method = "POST"
            ' The value is sent without any URL encoding. Callers must pass already encoded
            ' "key=value&key2=value2" text.
            Dim content As Byte() = Text.Encoding.UTF8.GetBytes(value)

            req.ContentType = "application/x-www-form-urlencoded"
            ' ContentLength is the byte count, not the character count ("ä" is two bytes). It must
            ' be set before GetRequestStream.
            req.ContentLength = content.Length
            Dim datastream As Stream = req.GetRequestStream()
            datastream.Write(content, 0, content.Length)
            ' The request stream must be closed before GetResponse.
            datastream.Close()

            Dim response As Net.WebResponse = req.GetResponse()
            datastream = response.GetResponseStream()
            Dim reader As New StreamReader(datastream)
            Dim responses As String = reader.ReadToEnd

            reader.Close()
            datastream.Close()
            response.Close()
            Return responses
        End Function
#End Region

    End Class

End Namespace
