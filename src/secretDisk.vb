''' <summary>
''' Keeps the hidden disk, a folder under the user's application data that subst.exe shows as a
''' drive letter, and the PBKDF2 string that stands for its password. The open, list and close calls
''' all run subst through secretDisk_subst. A letter counts as open only when subst's listing maps
''' it to this very folder. Every path here is built from SD_Folder and SD_Partition, so changing
''' either moves the disk for all calls.
''' </summary>
Module secretDisk
    Public SD_Folder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\hiddis"
    Public SD_Partition As String = "disk"

    Public Sub secretDisk_initialization()
        If Not Directory.Exists(SD_Folder & "\" & SD_Partition) Then
            Directory.CreateDirectory(SD_Folder & "\" & SD_Partition)
            ' The attributes are set only when the folder is created; a folder that already exists
            ' keeps whatever attributes it has.
            File.SetAttributes(SD_Folder & "\" & SD_Partition, FileAttributes.Hidden Or FileAttributes.System)
        End If
    End Sub

    ''' <summary>
    ''' What Desktop.ini keeps in place of a password: "PBKDF2:salt:key" (SHA-256, Base64), with a new salt unless one is given.
    ''' </summary>
    Public Function secretDisk_passwordHash(password As String, Optional salt As String = Nothing) As String
        Using pbkdf2 As Security.Cryptography.Rfc2898DeriveBytes = If(salt Is Nothing,
                New Security.Cryptography.Rfc2898DeriveBytes(password, 16, 100000, Security.Cryptography.HashAlgorithmName.SHA256),
                New Security.Cryptography.Rfc2898DeriveBytes(password, Convert.FromBase64String(salt), 100000, Security.Cryptography.HashAlgorithmName.SHA256))
            ' Salt is either 16 new random bytes or the decoded given ones, so a second call with
            ' the saved salt rebuilds the same string.
            Return "PBKDF2:" & Convert.ToBase64String(pbkdf2.Salt) & ":" & Convert.ToBase64String(pbkdf2.GetBytes(32))
        End Using
    End Function

    ''' <summary>
    ''' Whether the password is the saved one; one that an earlier version saved in clear is compared as it is.
    ''' </summary>
    Public Function secretDisk_passwordMatches(password As String, saved As String) As Boolean
        If Not saved.StartsWith("PBKDF2:") Then Return password = saved
        ' Base64 has no colon, so part 1 of the split is the salt alone, and the whole string, key
        ' and salt, is compared.
        Return secretDisk_passwordHash(password, saved.Split(":"c)(1)) = saved
    End Function

    Public Sub secretDisk_superWarning()
        MsgBox(getTranslation("131"), MsgBoxStyle.Exclamation, JupiterSettings.softwareTitle)
    End Sub

    Private Function secretDisk_subst(arguments As String) As String
        Dim substStart As New ProcessStartInfo("subst.exe", arguments) With {.UseShellExecute = False, .CreateNoWindow = True, .RedirectStandardOutput = True}
        Using substProcess As Process = Process.Start(substStart)
            ' Reading to the end before WaitForExit keeps a full output pipe from stalling both
            ' processes.
            Dim output As String = substProcess.StandardOutput.ReadToEnd()
            substProcess.WaitForExit()
            Return output
        End Using
    End Function

    Public Function secretDisk_openDisk(letter As String) As Boolean
        secretDisk_subst(letter & ": """ & SD_Folder & "\" & SD_Partition & """")
        ' Success is read from subst's listing, not from its output or exit code.
        Return secretDisk_getOpenDisks().Contains(letter)
    End Function

    Public Function secretDisk_getOpenDisks() As String
        Dim openDisks As String = ""
        For Each line As String In secretDisk_subst("").Split(vbLf)
            ' Trim drops any CR left by the split at LF. Mappings for P and T give "PT".
            If line.Trim().EndsWith(":\: => " & SD_Folder & "\" & SD_Partition, StringComparison.OrdinalIgnoreCase) Then openDisks &= Left(line.Trim(), 1)
        Next
        Return openDisks
    End Function

    Public Sub secretDisk_closeDisk(letter As String)
        secretDisk_subst(letter & ": /D")
    End Sub
End Module
