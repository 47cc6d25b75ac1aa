<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the dialogs that MsgBox, InputBox and the folder browser open while a test's call runs, as a
''' user would: a Windows Forms timer finds the open dialog, keeps its text, types the next answer into
''' its box and presses OK (Cancel when that is the answer), or presses the button that the answer names (a lone button needs no answer).
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    Public ReadOnly Shown As New List(Of String)
    Private ReadOnly answers As Queue(Of String)
    Private WithEvents ticker As New Timer With {.Interval = 20}

    Public Sub New(ParamArray answers As String())
        Me.answers = New Queue(Of String)(answers)
        ticker.Start()
    End Sub

    Private Sub ticker_Tick(sender As Object, e As EventArgs) Handles ticker.Tick
        For Each dialog In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal And f.DialogResult = DialogResult.None).ToList()
            Dim message = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Shown.Add(If(message Is Nothing, dialog.Controls.OfType(Of Label).First().Text, CStr(message.GetValue(dialog))))
            Dim buttons = dialog.Controls.OfType(Of Button).ToList()
            Dim box = dialog.Controls.OfType(Of TextBox).FirstOrDefault()
            Dim answer = If(buttons.Count = 1, buttons(0).Text, If(answers.Count > 0, answers.Dequeue(), Nothing))
            If answer Is Nothing Then
                dialog.Close()
                Throw New InvalidOperationException("No answer left for: " & Shown.Last())
            End If
            If box IsNot Nothing And answer <> "Cancel" Then
                box.Text = answer
                answer = "OK"
            End If
            buttons.First(Function(b) b.Text = answer).PerformClick()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ticker.Dispose()
    End Sub
End Class

Friend Module FormDriver
    ''' <summary>
    ''' Opens Form1 as the program does, through My.Forms, after putting the given values into My.Settings.
    ''' </summary>
    Public Function OpenForm1(Optional root As String = "", Optional backup As String = "", Optional automaticBackup As Integer = 0) As Form1
        My.Settings.RootFolder = root
        My.Settings.BackupFolder = backup
        My.Settings.AutomaticBackup = automaticBackup
        Dim f = My.Forms.Form1
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Raises an event as Windows Forms does, through the sender's own On... or WndProc method.
    ''' </summary>
    Public Sub Raise(sender As Object, method As String, ParamArray e As Object())
        sender.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(sender, e)
    End Sub

    ''' <summary>
    ''' A new empty folder, named Windows-style as a user types it, e.g. \tmp\sbf1234.
    ''' </summary>
    Public Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "sbf" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder.Replace("/", "\")
    End Function

    ''' <summary>
    ''' Makes name, typed Windows-style, a symbolic link to target, e.g. /dev/full for a full drive.
    ''' </summary>
    Public Sub Link(name As String, target As String)
        Process.Start("ln", "-s " & target & " " & name.Replace("\", "/")).WaitForExit()
    End Sub

    Public Sub WriteFile(name As String, text As String, lastWrite As Date)
        File.WriteAllText(name, text)
        File.SetLastWriteTime(name, lastWrite)
    End Sub
End Module
