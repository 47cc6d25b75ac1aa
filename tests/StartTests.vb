''' <summary>
''' Opens Form1 through OpenForm1 with given settings and checks how it starts. With AutomaticBackup
''' at 0 it is visible, with its tray icon, tray menu and saved folders; with AutomaticBackup at 1
''' it is hidden and Timer1 is running.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub Start_OpensForm1WithTrayIconAndSavedFolders()
        Using f = OpenForm1("\tmp\source", "\tmp\backup")
            Assert.Equal("Synchronization Backup Folder", f.Text)
            Assert.True(f.Visible)
            Assert.True(f.notifyIcon1.Visible)
            Assert.Equal("Synchronization Backup Folder", f.notifyIcon1.Text)
            Assert.Equal({"Set A&utomatic Backup Time", "", "E&xit"}, f.notifyIcon1.ContextMenuStrip.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text))
            Assert.Equal("\tmp\source", f.txtRootFolder.Text)
            Assert.Equal("\tmp\backup", f.txtSnydFolder.Text)
            ' AutomaticBackup was left at OpenForm1's default of 0, so Timer1 must be off.
            Assert.False(f.Timer1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Start_WithRunAutomaticallyOn_StartsHiddenWithTimer1Running()
        Using f = OpenForm1(automaticBackup:=1)
            Assert.False(f.Visible)
            Assert.True(f.Timer1.Enabled)
            Assert.Equal("Run Automatically              ON", f.RunAutomaticallyOFFToolStripMenuItem.Text)
        End Using
    End Sub
End Class
