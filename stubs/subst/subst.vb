' Stand-in for Windows' subst.exe, which hiddis runs to show its disk folder as a drive letter.
' Here a letter is not a drive: each mapping is a file named by its letter, holding the folder's path
' as given, in SUBST_HOME (else ~/.subst).
'   subst X: PATH   maps X to the folder
'   subst X: /D     removes the mapping of X
'   subst           lists the mappings as "X:\: => PATH"
Module subst
    Function Main(arguments() As String) As Integer
        Dim home As String = Environment.GetEnvironmentVariable("SUBST_HOME")
        If Len(home) = 0 Then home = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".subst")
        Directory.CreateDirectory(home)

        If arguments.Length = 0 Then
            For Each mapping As String In Directory.GetFiles(home).OrderBy(Function(name) name)
                Console.WriteLine(Path.GetFileName(mapping) & ":\: => " & File.ReadAllText(mapping))
            Next
            Return 0
        End If

        Dim letter As String = UCase(Left(arguments(0), 1))
        Dim letterFile As String = Path.Combine(home, letter)
        If UCase(arguments.Last()) = "/D" Then
            If Not File.Exists(letterFile) Then
                Console.WriteLine(letter & ": is not mapped")
                Return 1
            End If
            File.Delete(letterFile)
        ElseIf File.Exists(letterFile) Then
            Console.WriteLine(letter & ": is mapped already")
            Return 1
        ElseIf Not Directory.Exists(arguments(1)) Then
            Console.WriteLine("No such folder: " & arguments(1))
            Return 1
        Else
            File.WriteAllText(letterFile, arguments(1))
        End If
        Return 0
    End Function
End Module
