Imports System.Security.Principal
Imports System.IO

Public Class sediStartForm
    ''' <summary>
    ''' Drive letter chosen for opening the disk; it starts as "X", is replaced on load by the saved
    ''' "CurrentLetter" setting when that is not empty, and is saved again each time the open button
    ''' is pressed.
    ''' </summary>
    Dim currentLetter As String = "X"
    ''' <summary>
    ''' Drive letters the picker cycles through, C to Z (24 letters), so A and B can never be
    ''' chosen.
    ''' </summary>
    Dim letters As String = "CDEFGHIJKLMNOPQRSTUVWXYZ"

    Private Sub sediStartForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' When sysInitialization returns True the form closes without any of the setup below.
        If sysInitialization(Me) Then
            Me.Close()
        Else
            postInitialization(Me)

            Dim OSType As String
            If Environment.Is64BitProcess = True Then
                OSType = "64bit"
            Else
                OSType = "32bit"
            End If

            ' The window uses the icon embedded in the running executable, and the title shows
            ' whether the process is 32-bit or 64-bit.
            Icon = Icon.ExtractAssociatedIcon(Application.ExecutablePath)
            Me.Text = JupiterSettings.softwareTitle & " " & getApplicationVersion(True) & " / " & OSType

            secretDisk_initialization()

            ' Label1 holds the letter shown in the picker, and Button1_Click reads it back from
            ' there, so Label1 and Button1's caption must stay in step.
            currentLetter = sGet("CurrentLetter", "")
            If Len(currentLetter) = 0 Then currentLetter = "X"
            Label1.Text = currentLetter
            Button1.Text = getTranslation("112") & " " & currentLetter

            ' All four panels start hidden; exactly one is shown again at the end of this method,
            ' depending on whether a password is stored.
            panelHide(panelAskPassword, Me)
            panelHide(panelDiskOperations, Me)
            panelHide(panelSetPassword, Me)
            panelHide(panelProcessing, Me)


            ' Sets the initial enabled state of the open and close buttons before the timer first
            ' fires.
            whichDisksAreOpenHelper()

            changeLanguageLink.Text = langNameConvertor(getLanguage())

            '''TRANSLATION
            Label2.Text = getTranslation("110")
            Label3.Text = getTranslation("125")
            Label4.Text = getTranslation("126")
            Label5.Text = getTranslation("127")
            Label6.Text = getTranslation("128")
            Label7.Text = getTranslation("138")
            Label8.Text = getTranslation("133")

            Button2.Text = getTranslation("113")
            Button3.Text = getTranslation("111")
            Button4.Text = getTranslation("116")
            Button7.Text = getTranslation("137")
            Button8.Text = getTranslation("137")

            LinkLabel1.Text = getTranslation("114")
            LinkLabel2.Text = getTranslation("115")
            LinkLabel3.Text = getTranslation("117")
            LinkLabel5.Text = getTranslation("136")
            LinkLabel7.Text = getTranslation("139")
            LinkLabel6.Text = ""

            ' whichUPDATEavailable is called once per check; a result of 2 or 3 picks which
            ' message the update link shows, and any other result leaves the link empty.
            If whichUPDATEavailable() = 2 Then LinkLabel6.Text = getTranslation("16")
            If whichUPDATEavailable() = 3 Then LinkLabel6.Text = getTranslation("17")



            ' A non-empty MAIN value in the hidden Desktop.ini inside the disk folder means a
            ' password was set, so the user must pass authorization before reaching the disk
            ' operations.
            Dim savedPassword As String = readINI("SYSTEM", "MAIN", SD_Folder & "\" & SD_Partition & "\Desktop.ini", "")
            If Len(savedPassword) > 0 Then
                panelShow(panelAskPassword, Me)
                ' The form is shown explicitly so the password box can take focus while still
                ' inside Load.
                Me.Show()
                TextBox1.Focus()
            End If

            If Len(savedPassword) = 0 Then
                panelShow(panelDiskOperations, Me)
            End If

        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click 'open
        panelHide(panelDiskOperations, Me)
        panelShow(panelProcessing, Me)

        secretDisk_superWarning()

        ' The letter is saved before opening, so the next start offers the same letter again.
        currentLetter = Label1.Text
        sSave("CurrentLetter", currentLetter, "")

        secretDisk_openDisk(currentLetter)

        panelHide(panelProcessing, Me)
        panelShow(panelDiskOperations, Me)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click 'close
        panelHide(panelDiskOperations, Me)
        panelShow(panelProcessing, Me)

        ' The result is treated as one character per open drive letter; an empty string skips the
        ' loop and closes nothing.
        Dim openDisks As String = secretDisk_getOpenDisks()

        For i As Integer = 1 To Len(openDisks)
            secretDisk_closeDisk(Mid(openDisks, i, 1))
        Next

        panelHide(panelProcessing, Me)
        panelShow(panelDiskOperations, Me)
    End Sub

    Private Function getFreeLetter(letter As String, moveRight As Boolean) As String
        ' IndexOf is zero-based and Mid is one-based, hence the +1. For "X", IndexOf gives 21,
        ' position is 22, and moving right returns Mid(letters, 23, 1) = "Y".
        Dim position As Integer = letters.IndexOf(letter) + 1

        If moveRight = True Then
            ' The picker wraps around: moving right from "Z" (position 24) gives "C", and moving
            ' left from "C" (position 1) gives "Z". A letter not found in the list gives position
            ' 0, so moving right returns "C".
            If position = Len(letters) Then
                Return Mid(letters, 1, 1)
            Else
                Return Mid(letters, position + 1, 1)
            End If
        Else
            If position = 1 Then
                Return Mid(letters, Len(letters), 1)
            Else
                Return Mid(letters, position - 1, 1)
            End If
        End If

    End Function


    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' The new password needs at least 4 characters and must match the confirmation box; on
        ' either failure nothing is written.
        If Len(TextBox2.Text) < 4 Then
            MsgBox(getTranslation("119"), MsgBoxStyle.Exclamation, JupiterSettings.softwareTitle)
            Exit Sub
        End If

        If TextBox2.Text <> TextBox3.Text Then
            MsgBox(getTranslation("120"), MsgBoxStyle.Exclamation, JupiterSettings.softwareTitle)
            Exit Sub
        End If

        ' Only the value returned by secretDisk_passwordHash is stored under MAIN. The recovery
        ' e-mail is stored lowercased under EML.
        writeINI("SYSTEM", "MAIN", secretDisk_passwordHash(TextBox2.Text), SD_Folder & "\" & SD_Partition & "\Desktop.ini")
        writeINI("SYSTEM", "EML", LCase(TextBox4.Text), SD_Folder & "\" & SD_Partition & "\Desktop.ini")
        ' The Hidden and System attributes are set again after every write to the settings file.
        SetAttr(SD_Folder & "\" & SD_Partition & "\Desktop.ini", FileAttribute.Hidden Or FileAttribute.System)

        panelHide(panelSetPassword, Me)
        panelShow(panelDiskOperations, Me)
    End Sub


    ''' <summary>
    ''' Shared by Button4 and the Enter key in TextBox1. When no password is stored it goes straight
    ''' to the disk operations. A wrong password shows a message and then End terminates the whole
    ''' process, so each failed attempt costs a restart.
    ''' </summary>
    Private Sub authorization()
        Dim savedPassword As String = readINI("SYSTEM", "MAIN", SD_Folder & "\" & SD_Partition & "\Desktop.ini", "")
        If Len(savedPassword) = 0 Then
            panelShow(panelDiskOperations, Me)
        Else
            If Not secretDisk_passwordMatches(TextBox1.Text, savedPassword) Then
                MsgBox(getTranslation("118"), MsgBoxStyle.Critical, JupiterSettings.softwareTitle)
                End 'EXIT APP
            Else
                panelHide(panelAskPassword, Me)
                panelShow(panelDiskOperations, Me)
            End If
        End If
    End Sub
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        authorization()
    End Sub

    ''' <summary>
    ''' Clearing both MAIN and EML means the next start skips the password prompt, and password
    ''' recovery reports that no e-mail is stored.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked 'del pass
        ''TRANSLATION
        Dim userResponce1 As MsgBoxResult = MsgBox(getTranslation("129"), MsgBoxStyle.Information + MsgBoxStyle.YesNo, JupiterSettings.softwareTitle)
        If userResponce1 = MsgBoxResult.No Then Exit Sub

        writeINI("SYSTEM", "MAIN", "", SD_Folder & "\" & SD_Partition & "\Desktop.ini")
        writeINI("SYSTEM", "EML", "", SD_Folder & "\" & SD_Partition & "\Desktop.ini")
        SetAttr(SD_Folder & "\" & SD_Partition & "\Desktop.ini", FileAttribute.Hidden Or FileAttribute.System)
        MsgBox(getTranslation("130"), MsgBoxStyle.Information, JupiterSettings.softwareTitle)
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        panelHide(panelDiskOperations, Me)
        panelShow(panelSetPassword, Me)
    End Sub

    ''' <summary>
    ''' Three separate Yes/No prompts must all be answered Yes before the disk folder is deleted.
    ''' </summary>
    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked 'RESET
        Dim userResponce1 As MsgBoxResult = MsgBox(getTranslation("121"), MsgBoxStyle.Information + MsgBoxStyle.YesNo, JupiterSettings.softwareTitle)
        If userResponce1 = MsgBoxResult.No Then Exit Sub

        Dim userResponce2 As MsgBoxResult = MsgBox(getTranslation("122"), MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, JupiterSettings.softwareTitle)
        If userResponce2 = MsgBoxResult.No Then Exit Sub

        Dim userResponce3 As MsgBoxResult = MsgBox(getTranslation("123"), MsgBoxStyle.Critical + MsgBoxStyle.YesNo, JupiterSettings.softwareTitle)
        If userResponce3 = MsgBoxResult.No Then Exit Sub

        Try 'DELETE DISK
            ' The delete is recursive and removes the whole disk folder, including Desktop.ini.
            ' The application ends only when the delete succeeds; on failure it shows a message
            ' and keeps running.
            Directory.Delete(SD_Folder & "\" & SD_Partition, True)
        Catch ex As Exception
            MsgBox(getTranslation("124"), MsgBoxStyle.Critical, JupiterSettings.softwareTitle)
            Exit Sub
        End Try
        End
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click '<-
        Dim freeLetterLeft As String = getFreeLetter(Label1.Text, False)
        Label1.Text = freeLetterLeft
        Button1.Text = getTranslation("112") & " " & freeLetterLeft
    End Sub
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click '->
        Dim freeLetterRight As String = getFreeLetter(Label1.Text, True)
        Label1.Text = freeLetterRight
        Button1.Text = getTranslation("112") & " " & freeLetterRight
    End Sub

    Private Sub whichDisksAreOpen_Tick(sender As Object, e As EventArgs) Handles whichDisksAreOpen.Tick
        whichDisksAreOpenHelper()
    End Sub

    ''' <summary>
    ''' Runs on load and on every timer tick. Exactly one of the open and close buttons is enabled:
    ''' opening is blocked while any disk is open. The close button and link then list the open
    ''' letters.
    ''' </summary>
    Private Sub whichDisksAreOpenHelper()
        Dim openDisks As String = secretDisk_getOpenDisks()
        If Len(openDisks) = 0 Then
            LinkLabel4.Text = ""
            Button2.Enabled = False
            Button1.Enabled = True
        Else
            LinkLabel4.Text = getTranslation("104") & " " & openDisks
            Button2.Enabled = True
            Button1.Enabled = False

            Button2.Text = getTranslation("113") & " " & openDisks
        End If
    End Sub

    Private Sub LinkLabel4_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        ' A black link colour is used as the marker that the link is inactive, so clicks are
        ' ignored.
        If LinkLabel4.LinkColor = Drawing.Color.Black Then
            Exit Sub
        End If
        Dim openDisks As String = secretDisk_getOpenDisks()

        For i As Integer = 1 To Len(openDisks)
            ' Starting a path such as "X:\" through the shell opens that drive's root in a file
            ' window, one window per open letter.
            System.Diagnostics.Process.Start(Mid(openDisks, i, 1) & ":\")
        Next
    End Sub

    Private Sub LinkLabel5_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        '''TRANSLATION
        MsgBox(getTranslation("134"), MsgBoxStyle.Information, JupiterSettings.softwareTitle)

    End Sub

    ''' <summary>
    ''' End stops the process at once, without closing forms in the usual way.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click 'cancel
        End
    End Sub

    Private Sub TextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            authorization()
        End If
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        panelHide(panelSetPassword, Me)
        panelShow(panelDiskOperations, Me)
    End Sub

    Private Sub LinkLabel6_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked 'UPDATE APP
        ' A second copy of this executable is started with the argument "protocol1", while this
        ' instance keeps running.
        Dim updateStart As New ProcessStartInfo(Application.ExecutablePath, "protocol1")
        System.Diagnostics.Process.Start(updateStart)
    End Sub

    Private Sub LinkLabel7_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel7.LinkClicked 'password recovery
        '''TRANSLATION
        Dim eml As String = readINI("SYSTEM", "EML", SD_Folder & "\" & SD_Partition & "\Desktop.ini", "")
        ' Recovery needs the e-mail saved with the password; without it the user only sees a
        ' warning.
        If Len(eml) = 0 Then
            MsgBox(getTranslation("140"), MsgBoxStyle.Exclamation, JupiterSettings.softwareTitle)
            Exit Sub
        End If

        Dim randomGenerator As New System.Security.Cryptography.RNGCryptoServiceProvider
        Dim rndBytes(3) As Byte
        randomGenerator.GetBytes(rndBytes)
        ' Four random bytes form an unsigned integer; taking it modulo 8999999 and adding 1000000
        ' gives a seven-digit code from 1000000 to 9999998. For example, a raw value of 9000000
        ' gives 9000000 Mod 8999999 = 1, so the code is "1000001".
        Dim newPass As String = CStr(1000000UI + (BitConverter.ToUInt32(rndBytes, 0) Mod 8999999UI))

        panelHide(panelAskPassword, Me)
        panelShow(panelProcessing, Me)

        ' Roughly 10 seconds pass here (1001 sleeps of 10 ms), and DoEvents keeps the processing
        ' panel painted and responsive during the wait.
        For i As Integer = 0 To 1000 '10 séc
            Threading.Thread.Sleep(10)
            Application.DoEvents()
        Next i

        Dim result As String
        Using webClient As New System.Net.WebClient
            Try
                ' The e-mail and the new code are escaped before being sent as query parameters. A
                ' WebException's message becomes the result, so it is shown to the user below.
                result = webClient.DownloadString(sysCore.adoptHTTPS_urlForWinXP("https://www.recovery-service.example/scripts/hiddis-pass-recovery.pl?email=" & Uri.EscapeDataString(eml) & "&np=" & Uri.EscapeDataString(newPass)))
            Catch ex As Net.WebException
                result = ex.Message
            End Try
        End Using

        panelHide(panelProcessing, Me)
        panelShow(panelAskPassword, Me)

        ' The stored hash is replaced with the new code only when the response contains "[OK]";
        ' any other response leaves the old password in place.
        If result.IndexOf("[OK]") > -1 Then
            writeINI("SYSTEM", "MAIN", secretDisk_passwordHash(newPass), SD_Folder & "\" & SD_Partition & "\Desktop.ini")
            MsgBox(getTranslation("141"), MsgBoxStyle.Information, JupiterSettings.softwareTitle)
        Else
            MsgBox(result, MsgBoxStyle.Exclamation, JupiterSettings.softwareTitle)
        End If
    End Sub

    Private Sub changeLanguageLink_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles changeLanguageLink.LinkClicked 'change language
        ' A new instance is started with "protocol10" to choose the language, and then this
        ' instance ends.
        Dim languageChoiceStart As New ProcessStartInfo(Application.ExecutablePath, "protocol10")
        System.Diagnostics.Process.Start(languageChoiceStart)

        End 'EXIT APP
    End Sub

End Class
