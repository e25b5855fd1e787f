' Stand-in for the web servers that hiddis talks to: its update protocol, its unhandled-error reports
' and its password recovery by e-mail. Started as: web.exe PORT DATA_FOLDER; it answers on
' http://127.0.0.1:PORT/ from DATA_FOLDER:
'   releases/SCN/<version>.exe   the releases of a program, releases/SCN/minimum the lowest supported version
'   errors.log                   the error reports, appended
'   outbox/<e-mail>.txt          the "sent" recovery mails, holding the new password
Public Module webServer
    Public Sub Main(arguments() As String)
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & arguments(0) & "/")
        listener.Start()
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                answer(context, arguments(1))
            Catch ex As Exception
                context.Response.StatusCode = 500
            End Try
            context.Response.Close()
        Loop
    End Sub

    Private Sub answer(context As HttpListenerContext, data As String)
        Dim query As Specialized.NameValueCollection = context.Request.QueryString
        Dim body() As Byte
        Select Case context.Request.Url.AbsolutePath
            Case "/core-system/jupiter.pl"
                Dim releases As String = Path.Combine(data, "releases", query("scn"))
                If Not Directory.Exists(releases) Then
                    context.Response.StatusCode = 404
                    Return
                End If
                Dim versions As List(Of Version) = Directory.GetFiles(releases, "*.exe").Select(Function(release) New Version(Path.GetFileNameWithoutExtension(release))).OrderBy(Function(version) version).ToList()
                If query("action") = "download" Then
                    body = File.ReadAllBytes(Path.Combine(releases, versions.Last().ToString() & ".exe"))
                Else
                    Dim minimum As String = versions.First().ToString()
                    If File.Exists(Path.Combine(releases, "minimum")) Then minimum = File.ReadAllText(Path.Combine(releases, "minimum")).Trim()
                    body = Encoding.UTF8.GetBytes(versions.Last().ToString() & ";" & minimum)
                End If

            Case "/core-system/jupiter-unhandled-errors.pl"
                Dim report As Specialized.NameValueCollection = System.Web.HttpUtility.ParseQueryString(New StreamReader(context.Request.InputStream).ReadToEnd())
                File.AppendAllText(Path.Combine(data, "errors.log"), String.Join("", report.AllKeys.Select(Function(field) field & "=" & report(field) & vbLf)) & vbLf)
                body = Encoding.UTF8.GetBytes("[OK]")

            Case "/scripts/hiddis-pass-recovery.pl"
                If RegularExpressions.Regex.IsMatch(query("email"), "^[^@\s/\\]+@[^@\s/\\]+\.[^@\s/\\]+$") Then
                    Directory.CreateDirectory(Path.Combine(data, "outbox"))
                    File.WriteAllText(Path.Combine(data, "outbox", query("email") & ".txt"), query("np"))
                    body = Encoding.UTF8.GetBytes("[OK]")
                Else
                    body = Encoding.UTF8.GetBytes("Invalid e-mail address")
                End If

            Case Else
                context.Response.StatusCode = 404
                Return
        End Select
        context.Response.OutputStream.Write(body, 0, body.Length)
    End Sub
End Module
