Public Class webTests
    Inherits testKit

    Private releases As String = testEnvironment.webData & "/releases/hiddis/"

    <Fact>
    Public Sub updateNotice_followsTheServersAnswer()
        Dim current As String = getApplicationVersion(True)
        Directory.CreateDirectory(releases)
        File.WriteAllText(releases & current & ".exe", "")
        File.WriteAllText(releases & "99.0.0.0.exe", "")
        startForm()
        Assert.Equal(getTranslation("16"), form.LinkLabel6.Text)

        ' A minimum above the program's version gives 3.
        File.WriteAllText(releases & "minimum", "99.0.0.0")
        startForm()
        Assert.Equal(getTranslation("17"), form.LinkLabel6.Text)

        File.Delete(releases & "minimum")
        File.Delete(releases & "99.0.0.0.exe")
        startForm()
        ' With only the current release the check gives 1, and no notice shows.
        Assert.Equal("", form.LinkLabel6.Text)

        Directory.Delete(releases, True)
        startForm()
        Assert.Equal(0, whichUPDATEavailable())
        Assert.Equal("", form.LinkLabel6.Text)
    End Sub

    <Fact>
    Public Sub update_putsTheNewestReleaseInPlaceOfTheProgram()
        Directory.CreateDirectory(releases)
        File.WriteAllText(releases & "1.0.0.0.exe", "old release")
        File.WriteAllText(releases & "99.0.0.0.exe", "newest release")

        Using program As Process = startProgram("protocol1")
            Assert.True(clickWindow("OK"))
            ' The OK click dismisses the message that protocol1 shows after the swap.
            Assert.True(program.WaitForExit(30000))
        End Using
        Assert.Equal("newest release", File.ReadAllText(testEnvironment.root & "/app/hiddis.exe"))
        ' .old holds the bytes of the program that startProgram copied.
        Assert.Equal(File.ReadAllBytes(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "hiddis.exe")), File.ReadAllBytes(testEnvironment.root & "/app/hiddis.exe.old"))
    End Sub

    <Fact>
    Public Sub passwordRecovery_sendsANewPasswordThatOpensTheDisk()
        makeDisk("abcd", "me@example.org")
        startForm()
        Assert.Equal({getTranslation("141")}, answering(Sub() clickLink(form.LinkLabel7)))

        Dim newPassword As String = File.ReadAllText(testEnvironment.webData & "/outbox/me@example.org.txt")
        Assert.Matches("^\d{7}$", newPassword)
        Assert.DoesNotContain(newPassword, File.ReadAllText(diskIni))
        form.TextBox1.Text = newPassword
        form.Button4.PerformClick()
        Assert.True(form.panelDiskOperations.Visible)
    End Sub

    <Fact>
    Public Sub passwordRecovery_withoutOrWithARefusedAddressOrWithTheServerUnreachable_changesNothing()
        makeDisk("abcd", "")
        startForm()
        Assert.Equal({getTranslation("140")}, answering(Sub() clickLink(form.LinkLabel7)))

        writeINI("SYSTEM", "EML", "nobody", diskIni)
        Assert.Equal({"Invalid e-mail address"}, answering(Sub() clickLink(form.LinkLabel7)))

        Dim webServer As String = Environment.GetEnvironmentVariable("HIDDIS_WEB_SERVER")
        ' Port 1 on loopback refuses the connection, and since the address is read per request,
        ' the next click goes there.
        Environment.SetEnvironmentVariable("HIDDIS_WEB_SERVER", "http://127.0.0.1:1")
        Try
            ' Only the number of boxes is checked, not the error text.
            Assert.Single(answering(Sub() clickLink(form.LinkLabel7)))
        Finally
            Environment.SetEnvironmentVariable("HIDDIS_WEB_SERVER", webServer)
        End Try
        Assert.True(form.panelAskPassword.Visible)
        Assert.False(form.panelProcessing.Visible)
        Assert.Equal("abcd", readINI("SYSTEM", "MAIN", diskIni, ""))
        Assert.False(Directory.Exists(testEnvironment.webData & "/outbox"))
    End Sub

    <Fact>
    Public Sub unhandledError_isReportedAndTheProgramGoesOn()
        Directory.CreateDirectory(SD_Folder & "\" & SD_Partition)
        subst("Q: """ & SD_Folder & "\" & SD_Partition & """")
        startForm()
        Dim texts As List(Of String) = answering(Sub()
                                                     ' The click goes through xdotool, so the handler's
                                                     ' exception passes the message loop and reaches
                                                     ' Application.ThreadException instead of the test.
                                                     Assert.True(clickWindow("Open disks: Q"))
                                                     waitFor(Function() File.Exists(testEnvironment.webData & "/errors.log"))
                                                 End Sub)
        Dim report As String = File.ReadAllText(testEnvironment.webData & "/errors.log")
        Assert.Contains("scn=hiddis" & vbLf & "version=" & getApplicationVersion(True) & vbLf & "engine=4" & vbLf & "error=", report)
        Assert.Contains("LinkLabel4_LinkClicked", report)
        Assert.Equal({getTranslation("135")}, texts)
        Assert.True(form.Visible)
    End Sub
End Class
