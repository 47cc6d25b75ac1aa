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
        Dim trayIconDisposed = False
        AddHandler f.notifyIcon1.Disposed, Sub() trayIconDisposed = True
        f.menuItem1.PerformClick()
        ' Application.Exit also posts a quit to this thread's message queue: take it, as the program's loop does.
        Application.DoEvents()
        Assert.True(f.IsDisposed)
        ' Left to its finalizer, the tray icon hangs the program's exit under Mono.
        Assert.True(trayIconDisposed)
        Assert.Equal("\tmp\backup", My.Settings.BackupFolder)
    End Sub
End Class
