''' <summary>
''' Drives the start window in-process with PerformClick and clickLink, and in a separate program
''' where the run ends the process. It covers the disk panel and its texts, the password prompt,
''' setting and removing a password, the letter choice, reset and the INI rules. makeDisk writes
''' passwords in clear, so the prompt goes through the clear-text branch of
''' secretDisk_passwordMatches, while passwords set in the window are hashed.
''' </summary>
Public Class windowTests
    Inherits testKit

    <Fact>
    Public Sub start_showsTheDiskPanelInTheUsersLanguage()
        startForm()
        Assert.Matches("^Hidden Disk \d+\.\d+\.\d+\.\d+ / (32|64)bit$", form.Text)
        Assert.True(form.panelDiskOperations.Visible)
        Assert.False(form.panelAskPassword.Visible)
        ' X is the letter a new user starts on.
        Assert.Equal("X", form.Label1.Text)
        Assert.Equal("Open disk X", form.Button1.Text)
        ' The link shows the name of the current language, here the name from en.
        Assert.Equal("English", form.changeLanguageLink.Text)
        Assert.Equal("Set a new password", form.LinkLabel2.Text)
    End Sub

    <Fact>
    Public Sub passwordAtStart_theRightOneOpensTheDiskPanel()
        makeDisk("abcd", "")
        startForm()
        Assert.True(form.panelAskPassword.Visible)
        Assert.False(form.panelDiskOperations.Visible)

        form.TextBox1.Text = "abcd"
        form.Button4.PerformClick()
        Assert.True(form.panelDiskOperations.Visible)
        Assert.False(form.panelAskPassword.Visible)
    End Sub

    <Fact>
    Public Sub setPassword_refusesShortAndDifferentOnes_thenSavesAndSavesAgain()
        startForm()
        clickLink(form.LinkLabel2)
        Assert.True(form.panelSetPassword.Visible)

        Dim texts As List(Of String) = answering(Sub()
                                                     form.TextBox2.Text = "abc"
                                                     form.TextBox3.Text = "abc"
                                                     form.Button3.PerformClick()
                                                     form.TextBox2.Text = "abcd"
                                                     form.TextBox3.Text = "abce"
                                                     form.Button3.PerformClick()
                                                 End Sub)
        Assert.Equal({getTranslation("119"), getTranslation("120")}, texts)
        ' Both refusals leave Desktop.ini without a password.
        Assert.Equal("", readINI("SYSTEM", "MAIN", diskIni, ""))

        form.TextBox3.Text = "abcd"
        form.TextBox4.Text = "Me@Example.ORG"
        ' TextBox2 still holds abcd, so the pair now agrees.
        form.Button3.PerformClick()
        Assert.DoesNotContain("abcd", File.ReadAllText(diskIni))
        ' The address is kept in lower case.
        Assert.Equal("me@example.org", readINI("SYSTEM", "EML", diskIni, ""))
        Assert.True(form.panelDiskOperations.Visible)

        clickLink(form.LinkLabel2)
        form.TextBox2.Text = "wxyz"
        form.TextBox3.Text = "wxyz"
        form.Button3.PerformClick()
        Assert.DoesNotContain("wxyz", File.ReadAllText(diskIni))

        ' A new form asks for the password, and only the hashed wxyz passes.
        startForm()
        Assert.True(form.panelAskPassword.Visible)
        form.TextBox1.Text = "wxyz"
        form.Button4.PerformClick()
        Assert.True(form.panelDiskOperations.Visible)
    End Sub

    <Fact>
    Public Sub removePassword_onlyAfterAYes()
        makeDisk("abcd", "me@example.org")
        startForm()
        answering(Sub() clickLink(form.LinkLabel1), MsgBoxResult.No)
        ' No keeps both keys.
        Assert.Equal("abcd", readINI("SYSTEM", "MAIN", diskIni, ""))

        Dim texts As List(Of String) = answering(Sub() clickLink(form.LinkLabel1), MsgBoxResult.Yes)
        Assert.Equal({getTranslation("129"), getTranslation("130")}, texts)
        ' The default none is not returned: the keys stay, with empty values.
        Assert.Equal("", readINI("SYSTEM", "MAIN", diskIni, "none"))
        Assert.Equal("", readINI("SYSTEM", "EML", diskIni, "none"))

        startForm()
        Assert.True(form.panelDiskOperations.Visible)
    End Sub

    <Fact>
    Public Sub letterChoice_wrapsRoundAtBothEnds()
        startForm()
        form.Button5.PerformClick()
        form.Button5.PerformClick()
        form.Button5.PerformClick()
        ' Three steps from X give C, so the letters run from C to Z and skip A and B. One step
        ' back from C wraps to Z.
        Assert.Equal("C", form.Label1.Text)
        Assert.Equal("Open disk C", form.Button1.Text)
        form.Button6.PerformClick()
        Assert.Equal("Z", form.Label1.Text)
    End Sub

    <Fact>
    Public Sub reset_aNoAtAnyQuestionKeepsTheDisk()
        makeDisk("abcd", "")
        startForm()
        ' The reset asks three questions in turn, and No at the third stops it.
        Dim texts As List(Of String) = answering(Sub() clickLink(form.LinkLabel3), MsgBoxResult.Yes, MsgBoxResult.Yes, MsgBoxResult.No)
        Assert.Equal({getTranslation("121"), getTranslation("122"), getTranslation("123")}, texts)
        ' No at the first question ends the reset after one box.
        Assert.Single(answering(Sub() clickLink(form.LinkLabel3), MsgBoxResult.No))
        Assert.Equal("abcd", readINI("SYSTEM", "MAIN", diskIni, ""))
    End Sub

    <Fact>
    Public Sub reset_threeYesDeleteTheDiskAndEndTheProgram()
        ' This runs in a separate program because three Yes answers end it.
        Dim disk As String = makeProgramDisk()
        File.WriteAllText(disk & "/secret.txt", "secret")

        Using program As Process = startProgram("")
            Assert.True(clickWindow("Forgot the password? Reset the disk"))
            Assert.True(clickWindow("Yes"))
            Assert.True(clickWindow("Yes"))
            Assert.True(clickWindow("Yes"))
            Assert.True(program.WaitForExit(30000))
        End Using
        ' The folder is deleted together with its files.
        Assert.False(Directory.Exists(disk))
    End Sub

    <Fact>
    Public Sub specifications_showsText134()
        startForm()
        Assert.Equal({getTranslation("134")}, answering(Sub() clickLink(form.LinkLabel5)))
    End Sub

    <Fact>
    Public Sub ini_readAndWrittenAsWindowsDoes()
        Dim ini As String = testEnvironment.root & "/rules.ini"
        ' The lower-case header, the spaced key and the comment line test case-blind and trimmed
        ' matching.
        File.WriteAllText(ini, "; note" & vbLf & "[Other]" & vbLf & "MAIN=other" & vbLf & "[system]" & vbLf & " main = old " & vbLf & "KEEP=1" & vbLf)
        Assert.Equal("old", readINI("SYSTEM", "Main", ini, "none"))
        Assert.Equal("none", readINI("SYSTEM", "EML", ini, "none"))
        Assert.Equal("none", readINI("SYSTEM", "MAIN", ini & ".missing", "none"))

        writeINI("SYSTEM", "MAIN", "new", ini)
        writeINI("SYSTEM", "EML", "a@b.c", ini)
        writeINI("Third", "K", "v", ini)
        ' MAIN is rewritten in place, EML goes after KEEP=1, the last key of its section, and
        ' Third is appended. The MAIN under [Other] is untouched.
        Assert.Equal({"; note", "[Other]", "MAIN=other", "[system]", "MAIN=new", "KEEP=1", "EML=a@b.c", "[Third]", "K=v"}, File.ReadAllLines(ini))
    End Sub
End Class
