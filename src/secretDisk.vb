Module secretDisk
    Public SD_Folder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\hiddis"
    Public SD_Partition As String = "disk"

    Public Sub secretDisk_initialization()
        If Not Directory.Exists(SD_Folder & "\" & SD_Partition) Then
            Directory.CreateDirectory(SD_Folder & "\" & SD_Partition)
            File.SetAttributes(SD_Folder & "\" & SD_Partition, FileAttributes.Hidden Or FileAttributes.System)
        End If
    End Sub

    Public Sub secretDisk_superWarning()
        MsgBox(getTranslation("131"), MsgBoxStyle.Exclamation, JupiterSettings.softwareTitle)
    End Sub

    Private Function secretDisk_subst(arguments As String) As String
        Dim substStart As New ProcessStartInfo("subst.exe", arguments) With {.UseShellExecute = False, .CreateNoWindow = True, .RedirectStandardOutput = True}
        Using substProcess As Process = Process.Start(substStart)
            Dim output As String = substProcess.StandardOutput.ReadToEnd()
            substProcess.WaitForExit()
            Return output
        End Using
    End Function

    Public Function secretDisk_openDisk(letter As String) As Boolean
        secretDisk_subst(letter & ": """ & SD_Folder & "\" & SD_Partition & """")
        Return secretDisk_getOpenDisks().Contains(letter)
    End Function

    Public Function secretDisk_getOpenDisks() As String
        Dim openDisks As String = ""
        For Each line As String In secretDisk_subst("").Split(vbLf)
            If line.Trim().EndsWith(":\: => " & SD_Folder & "\" & SD_Partition, StringComparison.OrdinalIgnoreCase) Then openDisks &= Left(line.Trim(), 1)
        Next
        Return openDisks
    End Function

    Public Sub secretDisk_closeDisk(letter As String)
        secretDisk_subst(letter & ": /D")
    End Sub
End Module
