Imports System.Reflection

''' <summary>
''' Once for all tests: the web stand-in on a free local port (HIDDIS_WEB_SERVER), the subst stand-in on
''' the PATH with its own SUBST_HOME, and the disk in a folder of its own; the user's settings come back at the end.
''' </summary>
Public Class testEnvironment
    Implements IDisposable
    Public Shared root As String = Path.Combine(Path.GetTempPath(), "hiddis-tests-" & Process.GetCurrentProcess().Id)
    Public Shared webData As String = root & "/web"
    Private savedLanguage, savedLetter As String

    Public Sub New()
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As String = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Dim server As New Threading.Thread(Sub() web.webServer.Main({port, webData})) With {.IsBackground = True}
        server.Start()
        testKit.waitFor(Function()
                            Try
                                Using client As New Net.Sockets.TcpClient("127.0.0.1", port)
                                    Return True
                                End Using
                            Catch ex As Exception
                                Return False
                            End Try
                        End Function)

        Environment.SetEnvironmentVariable("HIDDIS_WEB_SERVER", "http://127.0.0.1:" & port)
        Environment.SetEnvironmentVariable("SUBST_HOME", root & "/subst")
        Environment.SetEnvironmentVariable("PATH", AppDomain.CurrentDomain.BaseDirectory & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        SD_Folder = root & "/appdata/hiddis"
        savedLanguage = sGet("Language", "")
        savedLetter = sGet("CurrentLetter", "")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        sSave("Language", savedLanguage, "")
        sSave("CurrentLetter", savedLetter, "")
        Directory.Delete(root, True)
    End Sub
End Class

<CollectionDefinition("hiddis")>
Public Class hiddisCollection
    Implements ICollectionFixture(Of testEnvironment)
End Class

''' <summary>
''' Each test starts from a new user: no disk, no mapping, no server data, English, no letter saved.
''' </summary>
<Collection("hiddis")>
Public MustInherit Class testKit
    Implements IDisposable
    Protected form As sediStartForm
    Protected diskIni As String = SD_Folder & "\" & SD_Partition & "\Desktop.ini"

    Public Sub New()
        For Each folder As String In {"subst", "appdata", "web", "app", "home"}
            If Directory.Exists(testEnvironment.root & "/" & folder) Then Directory.Delete(testEnvironment.root & "/" & folder, True)
        Next
        Directory.CreateDirectory(testEnvironment.webData)
        sSave("Language", "en", "")
        sSave("CurrentLetter", "", "")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If form IsNot Nothing Then form.Dispose()
        Application.DoEvents()
    End Sub

    Protected Sub startForm()
        If form IsNot Nothing Then form.Dispose()
        form = New sediStartForm
        form.Show()
    End Sub

    Protected Sub makeDisk(password As String, email As String)
        Directory.CreateDirectory(SD_Folder & "\" & SD_Partition)
        writeINI("SYSTEM", "MAIN", password, diskIni)
        writeINI("SYSTEM", "EML", email, diskIni)
    End Sub

    Public Shared Sub waitFor(condition As Func(Of Boolean))
        Dim clock As Stopwatch = Stopwatch.StartNew()
        While Not condition() AndAlso clock.Elapsed.TotalSeconds < 60
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' Runs the action and answers each message box that it shows, in order (OK past the given answers);
    ''' gives back the texts shown. The box is Mono's, its text in its field msgbox_text.
    ''' </summary>
    Protected Function answering(action As Action, ParamArray answers() As MsgBoxResult) As List(Of String)
        Dim texts As New List(Of String)
        Dim answerer As New Timer With {.Interval = 100}
        AddHandler answerer.Tick, Sub()
                                      For Each box As Form In Application.OpenForms.OfType(Of Form)().Where(Function(open) open.GetType().Name = "MessageBoxForm" AndAlso open.Tag Is Nothing).ToList()
                                          box.Tag = "answered"
                                          texts.Add(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                                          box.DialogResult = If(texts.Count <= answers.Length, answers(texts.Count - 1), MsgBoxResult.Ok)
                                      Next
                                  End Sub
        answerer.Start()
        Try
            action()
        Finally
            answerer.Dispose()
        End Try
        Return texts
    End Function

    Protected Sub clickLink(link As LinkLabel)
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub

    Protected Function subst(arguments As String) As String
        Using substProcess As Process = Process.Start(New ProcessStartInfo("subst.exe", arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Return substProcess.StandardOutput.ReadToEnd()
        End Using
    End Function

    ''' <summary>
    ''' Starts a copy of the program in a folder of its own, as its user would, with a home of its own.
    ''' </summary>
    Protected Function startProgram(arguments As String) As Process
        Dim app As String = testEnvironment.root & "/app"
        Directory.CreateDirectory(app)
        For Each programFile As String In {"hiddis.exe", "translations.ini"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, programFile), Path.Combine(app, programFile))
        Next
        Dim start As New ProcessStartInfo("mono", """" & app & "/hiddis.exe"" " & arguments) With {.UseShellExecute = False}
        start.EnvironmentVariables("HOME") = testEnvironment.root & "/home"
        start.EnvironmentVariables("XDG_CONFIG_HOME") = testEnvironment.root & "/home/.config"
        start.EnvironmentVariables("LANG") = "C"
        Return Process.Start(start)
    End Function

    ''' <summary>
    ''' The disk of a program started by startProgram, with a password.
    ''' </summary>
    Protected Function makeProgramDisk() As String
        Dim disk As String = testEnvironment.root & "/home/.config/hiddis/disk"
        Directory.CreateDirectory(disk)
        File.WriteAllText(disk & "/Desktop.ini", "[SYSTEM]" & vbLf & "MAIN=abcd" & vbLf)
        Return disk
    End Function

    ''' <summary>
    ''' Clicks the control of that text on the display (Mono makes an X window of each control, named by its
    ''' text), as a user would; False when none shows within a minute.
    ''' </summary>
    Protected Function clickWindow(name As String) As Boolean
        Dim clock As Stopwatch = Stopwatch.StartNew()
        While clock.Elapsed.TotalSeconds < 60
            For Each window As String In xdotool("search --onlyvisible --name .").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
                If xdotool("getwindowname " & window).Trim() = name Then
                    Threading.Thread.Sleep(500)
                    xdotool("mousemove --window " & window & " 5 5 click 1")
                    Threading.Thread.Sleep(500)
                    Return True
                End If
            Next
            Threading.Thread.Sleep(200)
        End While
        Return False
    End Function

    Private Function xdotool(arguments As String) As String
        Using tool As Process = Process.Start(New ProcessStartInfo("xdotool", arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8})
            Return tool.StandardOutput.ReadToEnd()
        End Using
    End Function
End Class
