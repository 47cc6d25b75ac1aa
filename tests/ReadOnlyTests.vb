''' <summary>
''' Checks how a run treats read-only files on either side. A read-only source is copied and keeps
''' its attribute, and a read-only backup copy is replaced only while Update ReadOnly files is ON. A
''' normal file backed up after a read-only one must get a normal copy. Failing copies are made with
''' symbolic links from Link, so the write itself fails.
''' </summary>
Public Class ReadOnlyTests
    Private Shared Function IsReadOnly(name As String) As Boolean
        ' Masks the attribute flags so that other set flags, such as Archive, do not affect the
        ' answer.
        Return (File.GetAttributes(name) And FileAttributes.ReadOnly) <> 0
    End Function

    <Fact>
    Public Sub ReadOnlySource_IsCopiedAndStaysReadOnly()
        Dim source = NewFolder(), backup = NewFolder() & "\backup"
        WriteFile(source & "\r.txt", "r", #1/1/2020#)
        File.SetAttributes(source & "\r.txt", FileAttributes.ReadOnly)
        Using f = OpenForm1(source, backup), answers As New Dialogs()
            f.btnRUN.PerformClick()
            Assert.Equal("r", File.ReadAllText(backup & "\r.txt"))
            Assert.True(IsReadOnly(source & "\r.txt"))

            ' Two read-only sources whose copies fail: a new copy into a missing folder, a newer one onto a full drive.
            WriteFile(source & "\n.txt", "n", #1/1/2099#)
            WriteFile(source & "\u.txt", "u", #1/1/2099#)
            Link(backup & "\n.txt", "/nonexistent/n.txt")
            Link(backup & "\u.txt", "/dev/full")
            File.SetAttributes(source & "\n.txt", FileAttributes.ReadOnly)
            File.SetAttributes(source & "\u.txt", FileAttributes.ReadOnly)
            f.btnRUN.PerformClick()
            Assert.Contains("Could not copy", Assert.Single(answers.Shown))
            Assert.True(IsReadOnly(source & "\n.txt"))
            Assert.True(IsReadOnly(source & "\u.txt"))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateReadOnlyFiles_DecidesWhetherAReadOnlyCopyIsReplaced()
        Dim source = NewFolder(), backup = NewFolder()
        WriteFile(source & "\r.txt", "new", #1/1/2021#)
        WriteFile(backup & "\r.txt", "old", #1/1/2020#)
        File.SetAttributes(backup & "\r.txt", FileAttributes.ReadOnly)
        Using f = OpenForm1(source, backup)
            ' The first click must switch the item to OFF, so the older read-only copy holding
            ' "old" is kept even though its source is newer. The second click turns the item ON,
            ' and the copy is then replaced and stays read-only.
            f.UpdateReadOnlyFilesToolStripMenuItem.PerformClick()
            Assert.Equal("Update ReadOnly files      OFF", f.UpdateReadOnlyFilesToolStripMenuItem.Text)
            f.btnRUN.PerformClick()
            Assert.Equal("old", File.ReadAllText(backup & "\r.txt"))

            f.UpdateReadOnlyFilesToolStripMenuItem.PerformClick()
            Assert.Equal("Update ReadOnly files      ON", f.UpdateReadOnlyFilesToolStripMenuItem.Text)
            f.btnRUN.PerformClick()
            Assert.Equal("new", File.ReadAllText(backup & "\r.txt"))
            Assert.True(IsReadOnly(backup & "\r.txt"))
        End Using
    End Sub

    <Fact>
    Public Sub NewerNormalFile_AfterAReadOnlyOne_KeepsANormalCopy()
        Dim source1 = NewFolder(), source2 = NewFolder(), backup = NewFolder()
        WriteFile(source1 & "\r.txt", "r", #1/1/2021#)
        File.SetAttributes(source1 & "\r.txt", FileAttributes.ReadOnly)
        WriteFile(backup & "\r.txt", "old", #1/1/2020#)
        WriteFile(source2 & "\b.txt", "b", #1/1/2021#)
        WriteFile(backup & "\b.txt", "old", #1/1/2020#)
        Using f = OpenForm1(source1, backup)
            f.btnRUN.PerformClick()
            ' The second run uses a different source with a normal newer file. The read-only
            ' handling from the first run must not leave b.txt's copy read-only.
            f.txtRootFolder.Text = source2
            f.btnRUN.PerformClick()
            Assert.Equal("b", File.ReadAllText(backup & "\b.txt"))
            Assert.False(IsReadOnly(backup & "\b.txt"))
        End Using
    End Sub
End Class
