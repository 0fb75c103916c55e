''' <summary>
''' Prints what FolderPath returns for a prompt starting at the first command-line argument.
''' </summary>
Module Example
    Sub Main(ByVal args As String())
        Console.WriteLine(New Browser.Folder().FolderPath(IntPtr.Zero, "Pick a folder", args(0)))
    End Sub
End Module
