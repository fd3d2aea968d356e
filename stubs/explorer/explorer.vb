' Stand-in for explorer.exe, the Windows file manager that the main window's フォルダを開く
' (MenuItem28_Click) starts with the working folder. It lists that folder on standard output.
Module Explorer
    Sub Main(args As String())
        Dim folder = System.IO.Path.GetFullPath(args(0).Trim(""""c))
        Console.WriteLine(folder)
        For Each entry In System.IO.Directory.GetFileSystemEntries(folder)
            Console.WriteLine("  " & System.IO.Path.GetFileName(entry))
        Next
    End Sub
End Module
