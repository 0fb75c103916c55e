''' <summary>
''' Tests drive a folder dialog without a user: Answer starts a Tick-driven timer, then blocks in
''' FolderPath, and the timer hands the first open form to each test's reply.
''' </summary>
Public Class FolderTests
    ' Calls FolderPath from the temporary folder, and answers the shell's dialog from a timer once it shows.
    Private Shared Function Answer(ByVal reply As Action(Of Form)) As String
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' Ticks that come before the dialog appears do nothing, so
                                   ' polling simply retries 100 ms later.
                                   If Application.OpenForms.Count = 0 Then Return
                                   ' Stopping first keeps the reply from running twice.
                                   timer.Stop()
                                   reply(Application.OpenForms(0))
                               End Sub
        ' Started before the blocking FolderPath call, so ticks arrive while the dialog is
        ' showing.
        timer.Start()
        Return New Browser.Folder().FolderPath(IntPtr.Zero, "Pick", IO.Path.GetTempPath())
    End Function

    <Fact>
    Sub PickedFolderComesBack()
        Dim picked = Answer(Sub(dialog)
                                Dim tree = dialog.Controls.OfType(Of TreeView)().Single()
                                tree.SelectedNode = tree.Nodes(0).Nodes(0)
                                dialog.AcceptButton.PerformClick()
                            End Sub)
        Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Personal), picked)
    End Sub

    <Fact>
    Sub CancelGivesBackStartingPath()
        ' Closing without accepting should leave the starting temp path as the result.
        Assert.Equal(IO.Path.GetTempPath(), Answer(Sub(dialog) dialog.Close()))
    End Sub
End Class
