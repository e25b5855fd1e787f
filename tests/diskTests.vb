Public Class diskTests
    Inherits testKit

    Private disk As String = SD_Folder & "\" & SD_Partition

    <Fact>
    Public Sub firstStart_makesTheDiskFolder()
        Assert.False(Directory.Exists(disk))
        startForm()
        Assert.True(Directory.Exists(disk))
    End Sub

    <Fact>
    Public Sub openDisk_warnsMapsTheLetterAndRemembersIt()
        startForm()
        ' One step moves the letter from X to Y.
        form.Button5.PerformClick()
        Assert.Equal({getTranslation("131")}, answering(Sub() form.Button1.PerformClick()))

        Assert.Equal("Y:\: => " & disk, subst("").Trim())
        Assert.Equal("Y", sGet("CurrentLetter", ""))
        ' waitFor returns after 60 seconds without failing, so the assert after it reports a
        ' timeout.
        waitFor(Function() Not form.Button1.Enabled)
        Assert.False(form.Button1.Enabled)
        Assert.Equal("Close disk Y", form.Button2.Text)
    End Sub

    <Fact>
    Public Sub openDisks_areShownWithoutOtherMappings_andAllClosed()
        Directory.CreateDirectory(disk)
        subst("P: """ & disk & """")
        subst("R: """ & testEnvironment.root & """")
        subst("T: """ & disk & """")
        startForm()
        Assert.Equal("Open disks: PT", form.LinkLabel4.Text)

        form.Button2.PerformClick()
        waitFor(Function() form.LinkLabel4.Text = "")
        Assert.Equal("", form.LinkLabel4.Text)
        Assert.True(form.Button1.Enabled)
        Assert.Equal("R:\: => " & testEnvironment.root, subst("").Trim())
    End Sub
End Class
