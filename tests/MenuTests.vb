''' <summary>
''' Drives Form1's menu items with PerformClick and lets a Dialogs instance answer each input box
''' and message box in queue order. The tests then check the form, its controls and My.Settings.
''' Dialogs records the text of each dialog it answers in Shown, so prompts and refusals can be
''' checked by index or counted.
''' </summary>
Public Class MenuTests
    <Fact>
    Public Sub SetOpacity_TakesTenToHundredAndIgnoresTheRest()
        Using f = OpenForm1(), answers As New Dialogs("55", "5", "abc")
            f.SetOpacityToolStripMenuItem.PerformClick()
            Assert.Equal(0.55, f.Opacity, 2)
            ' The answer "5" is below 10 and "abc" is not a number, so the opacity must stay at
            ' 0.55. The third dialog shown must be the opacity prompt again, with no message in
            ' between.
            f.SetOpacityToolStripMenuItem.PerformClick()
            f.SetOpacityToolStripMenuItem.PerformClick()
            Assert.Equal(0.55, f.Opacity, 2)
            Assert.Equal("Set the Opacity 10 to 100%", answers.Shown(2))
        End Using
    End Sub

    <Fact>
    Public Sub RunAutomatically_SwitchesSettingMenuTextAndTimer1()
        Using f = OpenForm1()
            f.RunAutomaticallyOFFToolStripMenuItem.PerformClick()
            Assert.Equal("Run Automatically              ON", f.RunAutomaticallyOFFToolStripMenuItem.Text)
            Assert.Equal(1, My.Settings.AutomaticBackup)
            Assert.True(f.Timer1.Enabled)
            f.RunAutomaticallyOFFToolStripMenuItem.PerformClick()
            Assert.Equal("Run Automatically              OFF", f.RunAutomaticallyOFFToolStripMenuItem.Text)
            Assert.Equal(0, My.Settings.AutomaticBackup)
            Assert.False(f.Timer1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ViewLicense_ShowsTheLicenceMessage()
        Using f = OpenForm1(), answers As New Dialogs()
            f.ViewLiscenceToolStripMenuItem.PerformClick()
            Assert.Contains("This software is covered by the GNU GENERAL PUBLIC LICENSE", Assert.Single(answers.Shown))
        End Using
    End Sub

    <Fact>
    Public Sub SetAutomaticBackupTime_SetsIntervalAndTimeOfDay()
        Dim f = OpenForm1()
        Using answers As New Dialogs("7", "14:00", "Yes")
            f.menuItem2.PerformClick()
            ' The first two dialogs are the day and time questions; the third is answered Yes and
            ' must begin with the confirmation text.
            Assert.StartsWith("The next backup is every 7 days.", answers.Shown(2))
        End Using
        f.Close()
        ' The settings are read after Close. The alarm is today at midnight plus 7 days plus 14
        ' hours, so it falls at 14:00 seven days on.
        Assert.Equal(Today.AddDays(7).AddHours(14), My.Settings.alarmtime)
        Assert.Equal(7, My.Settings.UpdateIntervalDays)
        Assert.Equal("14:00", My.Settings.UpdateIntervalTimeOfDay)
    End Sub

    <Fact>
    Public Sub SetAutomaticBackupTime_RefusesWrongInputAndAsksAgain()
        Dim f = OpenForm1()
        ' Trace of the queue. The first click is cancelled at the day question. The second gets 7,
        ' then is cancelled at the time question. On the third, 0 and abc are each refused with
        ' the number message, 7 is taken, and noon and 1/2 are each refused with the time message.
        ' Then 14:00 is followed by No, which asks again from the day: 3, 9:30, Yes.
        Using answers As New Dialogs("Cancel", "7", "Cancel", "0", "abc", "7", "noon", "1/2", "14:00", "No", "3", "9:30", "Yes")
            ' Cancel at either question leaves Set Automatic Backup Time.
            f.menuItem2.PerformClick()
            f.menuItem2.PerformClick()
            f.menuItem2.PerformClick()
            Assert.Equal(2, answers.Shown.Where(Function(s) s = "Please enter only a number from 1 to 99").Count())
            Assert.Equal(2, answers.Shown.Where(Function(s) s = "You need to enter an appropiate time.").Count())
        End Using
        f.Close()
        ' The No discards 7 and 14:00, so the saved alarm is today plus 3 days plus 9.5 hours,
        ' which is 09:30.
        Assert.Equal(Today.AddDays(3).AddHours(9.5), My.Settings.alarmtime)
        Assert.Equal(3, My.Settings.UpdateIntervalDays)
    End Sub
End Class
