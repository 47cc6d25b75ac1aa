Namespace My

    ''' <summary>
    ''' The start: Form1 is the main window, and the settings are saved when the program ends.
    ''' </summary>
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.SnychronizeBackupFolder.Form1
        End Sub

        Private Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shutdown
            My.Settings.Save()
        End Sub
    End Class
End Namespace
