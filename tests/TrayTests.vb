Public Class TrayTests
    <Fact>
    Public Sub DoubleClick_ShowsTheWindow()
        Using f = OpenForm1(automaticBackup:=1)
            Raise(f.notifyIcon1, "OnDoubleClick", EventArgs.Empty)
            Assert.True(f.Visible)
            Assert.Equal(FormWindowState.Normal, f.WindowState)
            Assert.True(f.ShowInTaskbar)
        End Using
    End Sub

    <Fact>
    Public Sub Exit_ClosesForm1AndWritesTheSettings()
        Dim f = OpenForm1("\tmp\source")
        f.txtSnydFolder.Text = "\tmp\backup"
        f.menuItem1.PerformClick()
        ' Application.Exit also posts a quit to this thread's message queue: take it, as the program's loop does.
        Application.DoEvents()
        Assert.True(f.IsDisposed)
        Assert.Equal("\tmp\backup", My.Settings.BackupFolder)
    End Sub
End Class
