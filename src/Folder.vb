Public Class Folder
    ''' <summary>
    ''' Returns the folder picked in the Shell browse dialog, falling back to sPath.
    ''' </summary>
    Function FolderPath(ByVal parentHandle As IntPtr, ByVal sTitle As String, ByVal sPath As String) As String
        Dim ShellApp As Object = CreateObject("Shell.Application")
        Dim Folder As Object = ShellApp.BrowseForFolder(parentHandle, sTitle, &H2, sPath)
        Try
            Return Folder.Self.Path
        Catch
            ' Cancelling leaves Folder as Nothing, so reading Self throws and lands here.
            Return sPath
        End Try
    End Function
End Class
