''' <summary>
''' Raises Timer1's tick directly on a Form1 opened with AutomaticBackup at 1 and an alarm time an
''' hour in the past, so the backup is due when the tick is handled.
''' </summary>
Public Class TimerTests
    <Fact>
    Public Sub Tick_AfterTheBackupTime_SynchronizesAndMovesTheTimeOn()
        Dim source = NewFolder(), backup = NewFolder() & "\backup"
        WriteFile(source & "\a.txt", "a", #1/1/2020#)
        Dim due = Now.AddHours(-1)
        My.Settings.alarmtime = due
        My.Settings.UpdateIntervalDays = 7
        Dim f = OpenForm1(source, backup, 1)
        Raise(f.Timer1, "OnTick", EventArgs.Empty)
        Assert.Equal("a", File.ReadAllText(backup & "\a.txt"))
        Assert.False(f.Visible)
        f.Close()
        ' Read after Close: the next alarm is the old due time plus UpdateIntervalDays, which is
        ' 7, not the current time plus 7.
        Assert.Equal(due.AddDays(7), My.Settings.alarmtime)
    End Sub

    <Fact>
    Public Sub Tick_WithWrongFolders_TurnsAutomaticBackupOff()
        Dim source = NewFolder()
        My.Settings.alarmtime = Now.AddHours(-1)
        Using f = OpenForm1(source & "\none", NewFolder() & "\backup", 1), answers As New Dialogs()
            Raise(f.Timer1, "OnTick", EventArgs.Empty)
            ' The root folder is missing, so the due run cannot start. The last dialog must be the
            ' deactivation notice, and the setting, the timer and the menu text must all show
            ' automatic backup as off.
            Assert.Equal("TIMER DEACTIVATED!! Check Settings, Check Folders!!!!", answers.Shown.Last())
            Assert.Equal(0, My.Settings.AutomaticBackup)
            Assert.False(f.Timer1.Enabled)
            Assert.Equal("Run Automatically              OFF", f.RunAutomaticallyOFFToolStripMenuItem.Text)
        End Using
    End Sub
End Class
