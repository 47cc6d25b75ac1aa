''' <summary>
''' Checks how Form1's two folder boxes take a path: by a file drop, where Drop raises drag-enter
''' and then drag-drop on one shared event argument, and by the context menu, whose click must fill
''' whichever box opened it with the folder browser's chosen path. Each test makes a real temporary
''' folder with NewFolder and opens Form1 through OpenForm1.
''' </summary>
Public Class FolderTests
    Private Shared Function Drop(box As TextBox, name As String) As DragEventArgs
        Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {name}), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        ' Drag-enter runs first on the same args that the drop then sees, so the Effect it sets is
        ' the one the first test reads back.
        Raise(box, "OnDragEnter", e)
        Raise(box, "OnDragDrop", e)
        Return e
    End Function

    <Fact>
    Public Sub Drop_AFolderFillsTheBoxAndAFileDoesNot()
        Dim folder = NewFolder()
        WriteFile(folder & "\a.txt", "a", #1/1/2020#)
        Using f = OpenForm1("\tmp\old", "\tmp\old")
            Assert.Equal(DragDropEffects.Link, Drop(f.txtRootFolder, folder).Effect)
            ' A dropped file, not a folder, must leave the backup box with its old text.
            Drop(f.txtSnydFolder, folder & "\a.txt")
            Assert.Equal(folder, f.txtRootFolder.Text)
            Assert.Equal("\tmp\old", f.txtSnydFolder.Text)
            Drop(f.txtSnydFolder, folder)
            Assert.Equal(folder, f.txtSnydFolder.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AddFolder_FillsTheBoxThatOpenedTheMenu()
        Dim chosen = NewFolder()
        Using f = OpenForm1("\tmp\root", "\tmp\backup"), answers As New Dialogs("OK")
            ' A right-click on the backup box asks it for its context menu.
            Dim rightClick = Message.Create(f.txtSnydFolder.Handle, &H7B, f.txtSnydFolder.Handle, IntPtr.Zero)
            Raise(f.txtSnydFolder, "WndProc", rightClick)
            Assert.Same(f.txtSnydFolder, f.ContextMenuStrip1.SourceControl)
            f.FolderBrowserDialog1.SelectedPath = chosen
            Raise(f.ContextMenuStrip1, "OnClick", EventArgs.Empty)
            Assert.Equal(chosen, f.txtSnydFolder.Text)
            Assert.Equal("\tmp\root", f.txtRootFolder.Text)
        End Using
    End Sub
End Class
