''' <summary>
''' Shared services: the update check and install, the language window, reporting of unhandled
''' errors, per-user settings, and a small INI reader and writer used for translations.ini and
''' Desktop.ini. sysInitialization hooks the error report and, for the protocol1 or protocol10
''' argument, runs that step and returns True. postInitialization stores the server's version answer
''' in updateAvailable, which whichUPDATEavailable returns. getTranslation and getLanguage read
''' translations.ini through readINI.
''' </summary>
Module sysCore
    Private updateAvailable As Integer = 0

    Private Function translationsFile() As String
        Return My.Application.Info.DirectoryPath & "\translations.ini"
    End Function

    Public Function adoptHTTPS_urlForWinXP(url As String) As String
        Dim webServer As String = Environment.GetEnvironmentVariable("HIDDIS_WEB_SERVER")
        ' A set HIDDIS_WEB_SERVER replaces scheme and host but keeps path and query. Its trailing
        ' slash is trimmed because PathAndQuery starts with one. The variable is read on each
        ' call.
        If Len(webServer) > 0 Then Return webServer.TrimEnd("/"c) & New Uri(url).PathAndQuery
        If Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version.Major = 5 Then
            Return url.Replace("https://", "http://")
        End If
        Return url
    End Function

    Public Function sysInitialization(form As Form) As Boolean
        ' Removing the handler first keeps a single subscription if this runs again.
        RemoveHandler Application.ThreadException, AddressOf unhandledErrorReport
        AddHandler Application.ThreadException, AddressOf unhandledErrorReport

        If My.Application.CommandLineArgs.Contains("protocol1") Then
            protocol1()
            Return True
        End If
        If My.Application.CommandLineArgs.Contains("protocol10") Then
            protocol10()
            Return True
        End If
        Return False
    End Function

    Public Sub postInitialization(form As Form)
        ' Reset first, so a failed check reads 0 even after an earlier success.
        updateAvailable = 0
        Try
            Dim versions() As String = New Net.WebClient().DownloadString(sysProtocolScriptOnTheWeb & "?scn=" & SCN & "&action=version").Trim().Split(";"c)
            If My.Application.Info.Version < New Version(versions(1)) Then
                updateAvailable = 3
            ElseIf My.Application.Info.Version < New Version(versions(0)) Then
                updateAvailable = 2
            Else
                updateAvailable = 1
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Function whichUPDATEavailable() As Integer
        Return updateAvailable
    End Function

    Private Sub protocol1() 'update
        ' The download happens before any file is touched, so a failed download changes nothing.
        Dim newProgram() As Byte = New Net.WebClient().DownloadData(sysProtocolScriptOnTheWeb & "?scn=" & SCN & "&action=download")
        Dim programFile As String = Application.ExecutablePath
        ' File.Move refuses an existing target, so an earlier .old is deleted first.
        If File.Exists(programFile & ".old") Then File.Delete(programFile & ".old")
        File.Move(programFile, programFile & ".old")
        File.WriteAllBytes(programFile, newProgram)

        JupiterSettings.systemExecutedDuringInstallation()
        MsgBox(getTranslation("132"), MsgBoxStyle.Information, JupiterSettings.softwareTitle)
    End Sub

    Private Sub protocol10() 'language choice
        Dim languageForm As New Form With {.Text = JupiterSettings.softwareTitle, .FormBorderStyle = FormBorderStyle.FixedDialog, .MaximizeBox = False, .MinimizeBox = False, .StartPosition = FormStartPosition.CenterScreen}
        For Each line As String In File.ReadAllLines(translationsFile())
            If Not line.Trim().StartsWith("[") Then Continue For
            ' Each [code] header becomes a button. code is declared anew in each pass, so each
            ' click saves its own language.
            Dim code As String = line.Trim().Trim("["c, "]"c)
            ' Reading Controls.Count before the Add stacks the buttons 40 pixels apart from y=20.
            ' With 3 buttons the form is 150 high and the last button ends at 130.
            Dim languageButton As New Button With {.Text = langNameConvertor(code), .Location = New Point(20, 20 + 40 * languageForm.Controls.Count), .Size = New Size(200, 30)}
            AddHandler languageButton.Click, Sub()
                                                 sSave("Language", code, "")
                                                 languageForm.Close()
                                             End Sub
            languageForm.Controls.Add(languageButton)
        Next
        languageForm.ClientSize = New Size(240, 30 + 40 * languageForm.Controls.Count)
        languageForm.ShowDialog()

        ' A new instance starts once the window closes, whether or not a language was chosen.
        Process.Start(Application.ExecutablePath)
    End Sub

    Private Sub unhandledErrorReport(sender As Object, e As Threading.ThreadExceptionEventArgs)
        Try
            Dim report As New Specialized.NameValueCollection From {
                {"scn", SCN},
                {"version", getApplicationVersion(True)},
                {"engine", unhandledErrorReportingEngineVersion},
                {"error", e.Exception.ToString()}}
            ' A failed post is swallowed so the message below still shows. Because this is the
            ' ThreadException handler, the program goes on afterwards.
            Call New Net.WebClient().UploadValues(unhandledErrorsReport_ScriptOnTheWeb, report)
        Catch ex As Exception
        End Try
        MsgBox(getTranslation("135"), MsgBoxStyle.Critical, JupiterSettings.softwareTitle)
    End Sub

    Public Function getApplicationVersion(full As Boolean) As String
        If full Then Return My.Application.Info.Version.ToString()
        Return My.Application.Info.Version.ToString(2)
    End Function

    Public Function sGet(name As String, section As String) As String
        If Len(section) = 0 Then section = "Settings"
        Return GetSetting(SCN, section, name, "")
    End Function

    Public Sub sSave(name As String, value As String, section As String)
        If Len(section) = 0 Then section = "Settings"
        SaveSetting(SCN, section, name, value)
    End Sub

    ''' <summary>
    ''' The line of the key in the section, or -1; sectionEnd: where a new key of the section goes, -1 when there is no such section.
    ''' </summary>
    Private Function findINI(lines As List(Of String), section As String, key As String, ByRef sectionEnd As Integer) As Integer
        ' A header sets inSection by a case-blind match of its trimmed name. Within the section,
        ' sectionEnd points after the header and then after each key line, so a new key lands
        ' after the last key and before trailing comments or blanks. With [system], main=old and
        ' KEEP=1 at indexes 3 to 5 and the key EML, sectionEnd ends at 6 and -1 is returned.
        Dim inSection As Boolean = False
        sectionEnd = -1
        For i As Integer = 0 To lines.Count - 1
            Dim line As String = lines(i).Trim()
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                inSection = String.Equals(Mid(line, 2, Len(line) - 2).Trim(), section, StringComparison.OrdinalIgnoreCase)
                If inSection Then sectionEnd = i + 1
            ElseIf inSection AndAlso line.Contains("=") Then
                ' The key is the text before the first '=', trimmed.
                If String.Equals(line.Split("="c)(0).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return i
                sectionEnd = i + 1
            End If
        Next
        Return -1
    End Function

    Public Function readINI(section As String, key As String, file As String, defaultValue As String) As String
        If Not IO.File.Exists(file) Then Return defaultValue
        Dim lines As New List(Of String)(IO.File.ReadAllLines(file))
        Dim found As Integer = findINI(lines, section, key, Nothing)
        If found = -1 Then Return defaultValue
        ' IndexOf is 0-based and Mid is 1-based, so +2 starts just after '='. In " main = old "
        ' the '=' is at 6, Mid from 8 gives " old ", which trims to old.
        Return Mid(lines(found), lines(found).IndexOf("=") + 2).Trim()
    End Function

    Public Sub writeINI(section As String, key As String, value As String, file As String)
        Dim lines As New List(Of String)
        If IO.File.Exists(file) Then lines.AddRange(IO.File.ReadAllLines(file))

        Dim sectionEnd As Integer
        Dim found As Integer = findINI(lines, section, key, sectionEnd)
        If found > -1 Then
            ' The whole line is rewritten with the key as given, so " main = old " becomes
            ' MAIN=new.
            lines(found) = key & "=" & value
        ElseIf sectionEnd > -1 Then
            lines.Insert(sectionEnd, key & "=" & value)
        Else
            ' With no such section, or no file at all, the header and the key go at the end.
            lines.Add("[" & section & "]")
            lines.Add(key & "=" & value)
        End If

        'opened, not created anew: Windows refuses to create a file over a hidden one, and the attributes stay
        Using stream As New FileStream(file, FileMode.OpenOrCreate), writer As New StreamWriter(stream)
            ' Opening keeps the old bytes, so without truncation a shorter text would leave the
            ' old tail behind.
            stream.SetLength(0)
            For Each line As String In lines
                writer.WriteLine(line)
            Next
        End Using
    End Sub

    Public Function getLanguage() As String
        Dim language As String = sGet("Language", "")
        If Len(language) > 0 Then Return language

        language = Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName
        ' A language counts only when translations.ini has a name entry for it.
        If Len(langNameConvertor(language)) > 0 Then Return language
        Return "en"
    End Function

    Public Function getTranslation(id As String) As String
        Dim text As String = readINI(getLanguage(), id, translationsFile(), "")
        ' Missing or empty text falls back to en, and then to "".
        If Len(text) = 0 Then text = readINI("en", id, translationsFile(), "")
        Return text
    End Function

    Public Function langNameConvertor(code As String) As String
        Return readINI(code, "name", translationsFile(), "")
    End Function

    Public Sub panelShow(panel As Panel, form As Form)
        panel.Location = form.ClientRectangle.Location
        panel.Show()
        panel.BringToFront()
    End Sub

    Public Sub panelHide(panel As Panel, form As Form)
        panel.Hide()
    End Sub
End Module
