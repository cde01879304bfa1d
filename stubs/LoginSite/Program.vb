' Stand-in for the sign-in site that DotNetLib's Common.Security.User.User talks to. It is not the
' real service: a small HTTP server on 127.0.0.1 that answers login.php under any path.
'   LoginSite.exe PORT user:password [user:password ...]
'   login.php?action=login, POST body user=U&pass=P -> "True" when P is U's password, else "False"
'   login.php?action=logout&user=U         -> "1" when U was logged in (and logs U out), else "0"
Imports System.Net

Module Program
    Sub Main(args As String())
        Dim accounts As New Dictionary(Of String, String)
        For Each account In args.Skip(1)
            Dim parts = account.Split({":"c}, 2)
            accounts(parts(0)) = parts(1)
        Next
        Dim loggedIn As New HashSet(Of String)
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("LoginSite listening on 127.0.0.1:" & args(0))
        Do
            Dim context = listener.GetContext()
            Dim query As New Specialized.NameValueCollection(context.Request.QueryString)
            If context.Request.HasEntityBody Then query.Add(Web.HttpUtility.ParseQueryString(New IO.StreamReader(context.Request.InputStream).ReadToEnd))
            Dim user = If(query("user"), "")
            Dim answer As String = "0"
            If Not context.Request.Url.AbsolutePath.EndsWith("login.php") Then
                context.Response.StatusCode = 404
                answer = ""
            ElseIf query("action") = "login" Then
                Dim ok = accounts.ContainsKey(user) AndAlso accounts(user) = query("pass")
                If ok Then loggedIn.Add(user)
                answer = ok.ToString()
            ElseIf query("action") = "logout" AndAlso loggedIn.Remove(user) Then
                answer = "1"
            End If
            Dim body = Text.Encoding.UTF8.GetBytes(answer)
            context.Response.OutputStream.Write(body, 0, body.Length)
            context.Response.Close()
        Loop
    End Sub
End Module
