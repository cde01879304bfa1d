Imports DotNetLib.Common.Util


Namespace Common.Security.User
''' <summary>
''' Logs a user in and out of a server given by URL. Login posts the escaped name and password,
''' parses the reply as a Boolean into LoggedIn and remembers the user in ck; Logout then sends that
''' user's name and clears LoggedIn.
''' </summary>
Public Class User

    Public Property Username As String
    Public Property Passwort As String
    Public Property LoggedIn As Boolean
    Public Property URL As String
    ''' <summary>
    ''' Set only by Login, so Logout must not run before a login.
    ''' </summary>
    Public Property ck As User

    Public Sub New(ByVal user As String, ByVal pass As String, ByVal url As String)
        Username = user
        Passwort = pass
        Me.URL = url
    End Sub
    Public Sub New()

    End Sub
    Public Sub New(ByVal user As String, ByVal pass As String)
        Username = user
        Passwort = pass
    End Sub
    ''' <summary>
    ''' Boolean.Parse throws unless the reply reads "True" or "False"; ck is then left unset.
    ''' </summary>
    Public Function Login(ByVal u As User) As Boolean
        ' The name and password travel in the POST body, not in the URL.
        LoggedIn = Boolean.Parse(Request.SendString(URL & "\login.php?action=login", "user=" + QueryValue(u.Username) + "&pass=" + QueryValue(u.Passwort)))
        ck = u
        Return LoggedIn
    End Function

    Public Sub Logout()
        If LoggedIn Then
            If Request.GetString(URL + "\login.php?action=logout&" + "user=" + QueryValue(ck.Username)) = 1 Then
                MsgBox("Ausgeloggt")
            End If
            LoggedIn = False
        End If
    End Sub

    ''' <summary>
    ''' Nothing becomes an empty field; escaping stops "&amp;" or "=" in a name from splitting the
    ''' fields.
    ''' </summary>
    Private Shared Function QueryValue(ByVal value As String) As String
        If value Is Nothing Then Return String.Empty
        Return Uri.EscapeDataString(value)
    End Function
End Class
End Namespace
