' Stand-in for the Windows shell's COM object Shell.Application: BrowseForFolder on Windows Forms' FolderBrowserDialog.
<ProgId("Shell.Application")>
Public Class Shell
    Public Function BrowseForFolder(ByVal hwnd As IntPtr, ByVal title As String, ByVal options As Integer, ByVal rootFolder As String) As Object
        Using dialog As New FolderBrowserDialog With {.Description = title, .SelectedPath = rootFolder}
            If dialog.ShowDialog(Control.FromHandle(hwnd)) <> DialogResult.OK Then Return Nothing
            Return New With {.Self = New With {.Path = dialog.SelectedPath}}
        End Using
    End Function
End Class
