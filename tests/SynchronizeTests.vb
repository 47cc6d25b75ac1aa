''' <summary>
''' Runs synchronization by clicking btnRUN on a Form1 opened over temporary source and backup
''' folders. Each test then checks the backup tree, the progress shown through the progressLevel
''' event, or the messages that Dialogs records. The cases are copying new and newer files with
''' their write times, refusing bad folder pairs, gathering failed copies into one message, and
''' stopping through btnSTOP from a progress handler.
''' </summary>
Public Class SynchronizeTests
    <Fact>
    Public Sub Run_CopiesNewAndNewerFilesIntoTheBackupTree()
        Dim source = NewFolder(), backup = NewFolder() & "\backup"
        WriteFile(source & "\a.txt", "a", #1/1/2020#)
        Directory.CreateDirectory(source & "\sub")
        WriteFile(source & "\sub\b.txt", "b", #1/2/2020#)
        Using f = OpenForm1(source, backup)
            Dim progress As New List(Of String)
            ' Each progressLevel raise records the feedback label, the file name and the bar value
            ' as they stand at that moment.
            AddHandler f.progressLevel, Sub(v) progress.Add(f.lblFeedBack.Text & "|" & f.lblFileName.Text & "|" & f.ProgressBar1.Value)
            f.btnRUN.PerformClick()
            ' The first record comes after a.txt. A bar value of 67 is 2 of 3 as a percentage,
            ' since 66.67 rounds to 67.
            Assert.Equal("Checked 2 files of 3|a.txt|67", progress(0))
            Assert.Equal("b", File.ReadAllText(backup & "\sub\b.txt"))
            Assert.Equal(#1/1/2020#, File.GetLastWriteTime(backup & "\a.txt"))
            Assert.Equal(#1/2/2020#, File.GetLastWriteTime(backup & "\sub\b.txt"))

            WriteFile(source & "\a.txt", "a2", #1/1/2021#)
            ' The backup b.txt keeps the same write time as its source but gets other text, so an
            ' unchanged copy must be left alone while the newer a.txt is replaced.
            WriteFile(backup & "\sub\b.txt", "current copy", #1/2/2020#)
            f.btnRUN.PerformClick()
            Assert.Equal("a2", File.ReadAllText(backup & "\a.txt"))
            Assert.Equal("current copy", File.ReadAllText(backup & "\sub\b.txt"))
            ' When a run ends, the label and the bar must be back at empty and 0.
            Assert.Equal("", f.lblFeedBack.Text)
            Assert.Equal(0, f.ProgressBar1.Value)
        End Using
    End Sub

    <Fact>
    Public Sub Run_RefusesEmptySameAndMissingFolders()
        Dim source = NewFolder(), parent = NewFolder()
        WriteFile(source & "\a.txt", "a", #1/1/2020#)
        ' An empty root box must stop the run without showing any message.
        Using f = OpenForm1("", parent & "\backup"), answers As New Dialogs()
            f.btnRUN.PerformClick()
            Assert.Empty(answers.Shown)

            f.txtRootFolder.Text = source
            f.txtSnydFolder.Text = source
            f.btnRUN.PerformClick()
            f.txtRootFolder.Text = source & "\none"
            f.txtSnydFolder.Text = parent & "\backup"
            f.btnRUN.PerformClick()
            f.txtRootFolder.Text = source
            f.txtSnydFolder.Text = parent & "\none\backup"
            f.btnRUN.PerformClick()
            ' A relative name is refused like a missing folder, which gives the second Snyc
            ' message.
            f.txtSnydFolder.Text = "backup"
            f.btnRUN.PerformClick()
            f.txtSnydFolder.Text = source & "\backup"
            f.btnRUN.PerformClick()

            Assert.Equal(5, answers.Shown.Count)
            Assert.Equal("Error: the source and destination directory are the same!", answers.Shown(0))
            Assert.StartsWith("Text in Root Folder box is not a folder", answers.Shown(1))
            Assert.StartsWith("Text in Snyc Folder box is not a folder", answers.Shown(2))
            Assert.StartsWith("Text in Snyc Folder box is not a folder", answers.Shown(3))
            Assert.Equal("Error: the destination directory is inside the source directory!", answers.Shown(4))
            ' No refused run may create anything: the parent stays empty and the source holds only
            ' a.txt, so neither backup folder was made.
            Assert.Empty(Directory.GetFileSystemEntries(parent))
            Assert.Single(Directory.GetFileSystemEntries(source))
        End Using
    End Sub

    <Fact>
    Public Sub Run_GathersCopyErrorsIntoOneMessage()
        Dim source = NewFolder(), backup = NewFolder()
        ' Write times in 2099 make each source newer than its backup entry, so a copy is tried for
        ' all three; z.txt has no link, so its copy succeeds.
        WriteFile(source & "\x.txt", "x", #1/1/2099#)
        WriteFile(source & "\y.txt", "y", #1/1/2099#)
        WriteFile(source & "\z.txt", "z", #1/1/2099#)
        ' Backup copies that stand for a full drive make those two copies fail.
        For Each name In {"x.txt", "y.txt"}
            Link(backup & "\" & name, "/dev/full")
        Next
        Using f = OpenForm1(source, backup), answers As New Dialogs()
            f.btnRUN.PerformClick()
            Assert.Single(answers.Shown)
            ' Slashes are made the same on both sides, because NewFolder returns backslashes while
            ' the message may use the runtime's separator.
            Assert.Contains("Could not copy " & source.Replace("\", "/") & "/x.txt", answers.Shown(0).Replace("\", "/"))
            Assert.Contains("Could not copy " & source.Replace("\", "/") & "/y.txt", answers.Shown(0).Replace("\", "/"))
            Assert.Equal("z", File.ReadAllText(backup & "\z.txt"))
        End Using
    End Sub

    <Fact>
    Public Sub Stop_EndsTheRunningSynchronization()
        Dim source = NewFolder(), backup = NewFolder() & "\backup"
        For Each name In {"a.txt", "b.txt", "c.txt"}
            WriteFile(source & "\" & name, name, #1/1/2020#)
        Next
        Using f = OpenForm1(source, backup)
            ' Clicking btnSTOP from the first progress event must end the run after one file. The
            ' handler is removed before the second run, which then finishes and leaves all three
            ' files.
            Dim clickStop As Form1.progressLevelEventHandler = Sub(v) f.btnSTOP.PerformClick()
            AddHandler f.progressLevel, clickStop
            f.btnRUN.PerformClick()
            RemoveHandler f.progressLevel, clickStop
            Assert.Single(Directory.GetFiles(backup))
            Assert.True(f.btnRUN.Enabled)
            Assert.False(f.btnSTOP.Enabled)

            f.btnRUN.PerformClick()
            Assert.Equal(3, Directory.GetFiles(backup).Length)
        End Using
    End Sub
End Class
