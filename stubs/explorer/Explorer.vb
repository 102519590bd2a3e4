' Stand-in for the file explorer, which this machine lacks: a console program built as
' explorer.exe that shows the folder it is asked to open, its path and the names in it.
Module Explorer
    Sub Main(ByVal args() As String)
        Dim folder As String = args(0)
        Console.WriteLine(folder)
        For Each entry As String In IO.Directory.GetFileSystemEntries(folder)
            Console.WriteLine("  " & IO.Path.GetFileName(entry))
        Next
    End Sub
End Module
