''' <summary>
''' Closes Form1 so that its boxes and location are written into My.Settings, saves them by raising
''' the application's shutdown, and then reloads and opens a fresh Form1.
''' </summary>
Public Class SettingsTests
    <Fact>
    Public Sub Settings_AreWrittenOnCloseSavedOnShutdownAndShownAtTheNextStart()
        Dim f = OpenForm1()
        f.txtRootFolder.Text = "\tmp\kept source"
        f.txtSnydFolder.Text = "\tmp\kept backup"
        ' A minimized window reports a far negative location, which is not kept.
        f.Location = New Point(-32000, -32000)
        f.Close()
        Assert.Equal(Point.Empty, My.Settings.location)

        Raise(My.Application, "OnShutdown")
        ' Clearing RootFolder in memory before Reload shows that the value in the box comes from
        ' the saved settings.
        My.Settings.RootFolder = ""
        My.Settings.Reload()
        Using f2 = My.Forms.Form1
            f2.Show()
            Assert.Equal("\tmp\kept source", f2.txtRootFolder.Text)
            Assert.Equal("\tmp\kept backup", f2.txtSnydFolder.Text)
        End Using
    End Sub
End Class
