Public Class Form1
    Public Event progressLevel(ByVal percent As Integer)
    Dim alarmtime As DateTime
    Dim lastupdatetime As DateTime
    Dim UpdateIntervalDays_ As Integer
    Dim UpdateIntervalTimeOfDay_ As String
    Dim AutomaticBackupONOFF As String
    Dim totalFilesInRoot As Integer 'Stores # of Files in Root Folder
    Dim checkedFiles As Integer 'Stores # of Files Checked
    Dim Abort As Boolean = False 'Abort process if True
    Dim FolderError As Boolean = True 'There is a problem if True
    Dim OverwriteReadOnlyFiles As Boolean 'Setting to overwrites read-only destination files
    Dim ErrorString As String
    Dim RootProtectedSource As Boolean = False 'True if Root Folder File is Read-Only
    Dim FileAttributesSOURCE As IO.FileAttributes 'Original File Attributes for Root Folder
    Dim FileAttributesDEST As IO.FileAttributes 'Original File Attributes for Destination Folder

    Sub New()
        MyBase.New()
        InitializeComponent()
        ' Under Mono a TextBox brings its own edit menu, which would hide ContextMenuStrip1's "Add folder".
        txtRootFolder.ContextMenu = Nothing
        txtSnydFolder.ContextMenu = Nothing
        totalFilesInRoot = 0
        checkedFiles = 0
        btnSTOP.Enabled = False
        OverwriteReadOnlyFiles = True
        ErrorString = ""

        Me.components = New System.ComponentModel.Container

        Me.contextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip()
        Me.menuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(230, 6)
        '
        ' menuItem2
        '
        menuItem2.Text = "Set A&utomatic Backup Time"
        ' alarmtime is read here rather than in Form1_Load because the tray tooltip below needs
        ' it.
        alarmtime = My.Settings.alarmtime
        menuItem2.ToolTipText = "Next Update at " & alarmtime.ToString
        '
        ' menuItem1
        '
        menuItem1.Text = "E&xit"
        '
        ' contextMenuStrip3
        '
        ' Add the items to the menu.
        Me.contextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {menuItem2, ToolStripSeparator2, menuItem1})

        ' Create the NotifyIcon.
        Me.notifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        ' Mono's NotifyIcon ignores the container it is given: add it, so that it is disposed with the form
        ' and not left to its finalizer, which hangs the program's exit.
        Me.components.Add(Me.notifyIcon1)

        Me.notifyIcon1.Icon = New System.Drawing.Icon(My.Resources.arrow_for_icon, My.Resources.arrow_for_icon.Size)

        ' The ContextMenu property sets the menu that will
        ' appear when the systray icon is right clicked.
        Me.notifyIcon1.ContextMenuStrip = Me.contextMenuStrip3

        ' The text that will be displayed as a tooltip.
        Me.notifyIcon1.Text = "Synchronization Backup Folder"

        ' Make the NotifyIcon visible to the user.
        Me.notifyIcon1.Visible = True

        ' Only the value 1 starts Timer1 and hides the form to the tray.
        If My.Settings.AutomaticBackup = 1 Then
            RunAutomaticallyOFFToolStripMenuItem.Text = "Run Automatically              ON"
            Timer1.Enabled = True
            RunInBackground()
        Else
            Me.WindowState = FormWindowState.Normal
            Me.Visible = True
        End If
    End Sub
    Public Sub RunInBackground()
        Me.Visible = False
        Me.ShowInTaskbar = False
        Me.WindowState = FormWindowState.Minimized

    End Sub

#Region "System Tray Variables"
    Friend WithEvents notifyIcon1 As System.Windows.Forms.NotifyIcon
    Private contextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents menuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
#End Region
#Region "Subs and Functions"

#Region "Open Window from SystemTray"
    Private Sub notifyIcon1_DoubleClick(ByVal Sender As Object, ByVal e As EventArgs) Handles notifyIcon1.DoubleClick
        Me.Visible = True
        Me.WindowState = FormWindowState.Normal
        Me.ShowInTaskbar = True
        Me.Activate()
    End Sub
#End Region

#Region "View Liscence Info System Tray"
    Private Sub ViewLiscenceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewLiscenceToolStripMenuItem.Click
        MsgBox("SynchronizeBackupFolder  Copyright (C) 2007 Sample Dev (Pat Example)" & Chr(13) & _
                     "This program comes with ABSOLUTELY NO WARRANTY! " & Chr(13) & _
                     "This software is 'AS IS' and comes with not guarantee or warranty for use or mis-use of this product." & Chr(13) & _
                     "This software is covered by the GNU GENERAL PUBLIC LICENSE" & Chr(13) & _
                     "To view it please goto: see <http://www.gnu.org/licenses/>." & Chr(13) & _
                     "This is free software, and you are welcome to redistribute it under certain conditions. " & Chr(13), MsgBoxStyle.Information, "SnychronizeBackupFolder License")
    End Sub
#End Region
    Private Sub menuItem1_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles menuItem1.Click
        ' Exit only when this is the only open form.
        If Application.OpenForms.Count = 1 Then
            Application.Exit()
        End If
    End Sub
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        ' When minimized, hide the form
        MyBase.OnResize(e)
        ' The form hides on minimize only in automatic mode; otherwise it stays on the taskbar.
        If Me.WindowState = FormWindowState.Minimized And My.Settings.AutomaticBackup = 1 Then
            Me.Visible = False
        End If
    End Sub
    Private Sub SetOpacityToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetOpacityToolStripMenuItem.Click
        Dim opacityValue As String
        opacityValue = InputBox("Set the Opacity 10 to 100%", "Opacity", 100)
        If IsNumeric(opacityValue) Then
            ' Option Strict is off, so the string is compared as a number. Example: "55" gives
            ' 0.55. Cancel returns "", which is not numeric, so the value is ignored.
            If opacityValue >= 10 And opacityValue <= 100 Then
                Me.Opacity = opacityValue / 100
            End If
        End If
    End Sub
    Private Sub UpdateReadOnlyFilesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateReadOnlyFilesToolStripMenuItem.Click
        If OverwriteReadOnlyFiles = True Then
            OverwriteReadOnlyFiles = False
            UpdateReadOnlyFilesToolStripMenuItem.Text = "Update ReadOnly files      OFF"
        ElseIf OverwriteReadOnlyFiles = False Then
            OverwriteReadOnlyFiles = True
            UpdateReadOnlyFilesToolStripMenuItem.Text = "Update ReadOnly files      ON"
        End If
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Beep()
        Beep()
        ' Timer1 ticks every 3600000 ms (one hour), so the backup starts at the first tick at or
        ' after alarmtime, up to an hour late. btnRUN is disabled while a run goes on, and a tick
        ' that its DoEvents lets in starts no second run inside it.
        If DateTime.Now.CompareTo(alarmtime) >= 0 And btnRUN.Enabled Then
            Me.Visible = True
            Me.WindowState = FormWindowState.Normal
            RUN_CLICK_MANAGER()
            ' FolderError is set False only once RUN_CLICK_MANAGER passes its folder checks. The
            ' early exits for empty, identical or nested paths leave it at its previous value, which
            ' starts as True.
            If FolderError = False Then
                Threading.Thread.Sleep(1000)
                ' The next time is counted from the previous alarmtime, not from now. Example:
                ' alarmtime Mon 12:00 with 7 days gives the next Mon 12:00 that is still to come. If
                ' UpdateIntervalDays_ is 0, alarmtime does not move and the backup repeats on every tick.
                Do
                    alarmtime = alarmtime.AddDays(UpdateIntervalDays_)
                Loop While alarmtime <= DateTime.Now And UpdateIntervalDays_ > 0
                Me.WindowState = FormWindowState.Minimized
                Me.Visible = False
            Else
                ' The timer only runs while AutomaticBackup is 1, so this toggle turns automatic
                ' backup off.
                ToggleAutoBackup()
                MsgBox("TIMER DEACTIVATED!! Check Settings, Check Folders!!!!", MsgBoxStyle.Critical)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Any value other than 0 or 1 leaves the setting, the menu text and Timer1 unchanged.
    ''' </summary>
    Private Sub ToggleAutoBackup()
        If My.Settings.AutomaticBackup = 1 Then
            My.Settings.AutomaticBackup = 0
            RunAutomaticallyOFFToolStripMenuItem.Text = "Run Automatically              OFF"
            Timer1.Enabled = False
        ElseIf My.Settings.AutomaticBackup = 0 Then
            My.Settings.AutomaticBackup = 1
            RunAutomaticallyOFFToolStripMenuItem.Text = "Run Automatically              ON"
            Timer1.Enabled = True
        End If
    End Sub
    Private Sub RunAutomaticallyOFFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunAutomaticallyOFFToolStripMenuItem.Click
        ToggleAutoBackup()
    End Sub
    Private Sub menuItem2_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles menuItem2.Click
        Dim InputtedDayInterval As String
        Dim DayInterval As Integer = -1
        Dim lclYesORNO As Integer
Start:
        ' This checks the saved My.Settings.alarmtime. The alarmtime field is written back to
        ' settings only in Form1_FormClosing.
        If DateTime.Now.CompareTo(My.Settings.alarmtime) >= 0 Then
            InputtedDayInterval = InputBox("The next backup time is not set." & Chr(13) & Chr(13) & "Please enter backup Interval in Days.", "Backup Interval in Days", 7)
        Else
            InputtedDayInterval = InputBox("The next backup is " & alarmtime.ToString & Chr(13) & Chr(13) & "Please enter backup Interval in Days.", "Backup Interval in Days", 7)
        End If
        If InputtedDayInterval = "" Then Exit Sub 'Cancel

        If IsError(InputtedDayInterval) Then
            Beep()
            MsgBox("Please enter only a number from 1 to 99", MsgBoxStyle.Exclamation)
        Else
            If IsNumeric(InputtedDayInterval) Then
                ' Numeric text is converted to Integer with rounding, e.g. "7.5" becomes 8. Text
                ' that is not numeric leaves DayInterval at -1, which sends control back to
                ' Start.
                DayInterval = InputtedDayInterval
            Else
                Beep()
                MsgBox("Please enter only a number from 1 to 99", MsgBoxStyle.Exclamation)
            End If
        End If
        Dim Tempdatetime As DateTime

        If DayInterval >= 1 And DayInterval <= 99 Then
            UpdateIntervalDays_ = DayInterval
            ' The date comes from now plus the interval, and the time of day from the entered
            ' text. Example: Mon 09:30 with 7 days and "14:00" gives the next Mon at 14:00.
            alarmtime = Now.AddDays(DayInterval)
            Do
                UpdateIntervalTimeOfDay_ = InputBox("Enter a time of Day for the Automatic Backup", "Time of Day", "12:00")
                If UpdateIntervalTimeOfDay_ = "" Then Exit Sub 'Cancel
                ' InStr gives 0 when ":" is absent, so this requires both a valid date and a
                ' colon.
                If IsDate(UpdateIntervalTimeOfDay_) And InStr(UpdateIntervalTimeOfDay_, ":") Then
                    Tempdatetime = CDate(UpdateIntervalTimeOfDay_)
                    alarmtime = New DateTime(alarmtime.Year, alarmtime.Month, alarmtime.Day, Tempdatetime.Hour, Tempdatetime.Minute, Tempdatetime.Second)
                Else
                    Beep()
                    MsgBox("You need to enter an appropiate time.", MsgBoxStyle.Exclamation)
                End If
            Loop Until IsDate(UpdateIntervalTimeOfDay_) And InStr(UpdateIntervalTimeOfDay_, ":")
            lclYesORNO = MsgBox("The next backup is every " & UpdateIntervalDays_ & " days." & Chr(13) & "Next update at " & alarmtime.ToString & Chr(13) & Chr(13) & "Is everything correct?", MsgBoxStyle.YesNo, "Exit Quetion")
        Else
            ' A number out of range is refused with the same message; other text had it above.
            If IsNumeric(InputtedDayInterval) Then MsgBox("Please enter only a number from 1 to 99", MsgBoxStyle.Exclamation)
            GoTo Start
        End If
        ' "No" repeats both questions. The values already entered have been stored in the fields.
        If lclYesORNO = MsgBoxResult.Yes Then
            Exit Sub
        Else : GoTo Start
        End If

    End Sub
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.BackupFolder = txtSnydFolder.Text
        My.Settings.RootFolder = txtRootFolder.Text
        My.Settings.alarmtime = alarmtime
        My.Settings.NextUdpate = lastupdatetime
        My.Settings.UpdateIntervalDays = UpdateIntervalDays_
        My.Settings.UpdateIntervalTimeOfDay = UpdateIntervalTimeOfDay_
        ' A minimized window reports a far negative location, and the form's Location is bound to
        ' this setting. Resetting it to 0,0 keeps the next start on screen.
        If My.Settings.location.X < 0 Or My.Settings.location.Y < 0 Then
            My.Settings.location = New Point(0, 0)
        End If
    End Sub
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If My.Settings.RootFolder <> "" Then
            txtRootFolder.Text = My.Settings.RootFolder
        End If
        If My.Settings.BackupFolder <> "" Then
            txtSnydFolder.Text = My.Settings.BackupFolder
        End If

        lastupdatetime = My.Settings.NextUdpate
        UpdateIntervalDays_ = My.Settings.UpdateIntervalDays
        UpdateIntervalTimeOfDay_ = My.Settings.UpdateIntervalTimeOfDay
    End Sub

    ''' <summary>
    ''' ProgressBar1 keeps its default Maximum of 100.
    ''' </summary>
    Public Sub updateProgressBar(ByVal val As Integer) Handles Me.progressLevel
        If val > ProgressBar1.Maximum Then val = ProgressBar1.Maximum 'Make sure the value never exceeds the progress bar maximum.
        ProgressBar1.Value = val
    End Sub

    Public Sub SynchronizeDirectory(ByVal sourceDir As System.IO.DirectoryInfo, _
                        ByVal destDirName As String)
        ' Get the subdirectores for the specified directory.
        Dim dir As System.IO.DirectoryInfo
        Dim destDir As System.IO.DirectoryInfo
        Dim file As System.IO.FileInfo
        Dim destFileName As String, destFile As System.IO.FileInfo
        Try
            ' Does the current directory exist as copy?
            destDir = New System.IO.DirectoryInfo(destDirName)
            If Not destDir.Exists Then
                'There is no copy, create it.
                destDir.Create()
            End If
        Catch ex As System.Security.SecurityException
            Beep()
            MsgBox(ex.Message)
            FolderError = True
            Exit Sub
        Catch ex As System.IO.IOException
            Beep()
            MsgBox(ex.Message)
            FolderError = True
            Exit Sub
        End Try
        'We are good this far.
        'Let's look at the files
        checkedFiles = checkedFiles + 1 'One file to check
        For Each file In sourceDir.GetFiles()
            'Show what file we are checking
            lblFileName.Text = file.Name
            ' The UI thread is busy copying, so the file-name label is repainted by hand.
            Me.Refresh()
            destFileName = System.IO.Path.Combine(destDir.FullName, file.Name)

            If Not System.IO.File.Exists(destFileName) Then
                'There is no copy of this file, so copy it now
                Try
                    ' A flags enum's ToString lists each set flag, e.g. "ReadOnly, Archive".
                    ' FileAttributesSOURCE and RootProtectedSource are fields shared by every
                    ' file, so they are set fresh for each one before the copy and read after it.
                    If InStr(file.Attributes.ToString, "ReadOnly") > 0 Then ' Check to see if ReadOnly Attribute, Default is False
                        FileAttributesSOURCE = file.Attributes
                        file.Attributes = IO.FileAttributes.Normal
                        RootProtectedSource = True
                    Else
                        RootProtectedSource = False
                    End If
                    file.CopyTo(destFileName, True)
                    ' Copy the source time onto the copy, so the newer-than check in the Else
                    ' branch stays false until the source changes again.
                    System.IO.File.SetLastWriteTime(destFileName, file.LastWriteTime)
                Catch ex As InsufficientMemoryException '1) Error on Empty Drives
                    MsgBox("WARNING: No memory on Drive Left!!!!!", MsgBoxStyle.Critical)
                    FolderError = True
                    Exit Sub
                Catch ex As System.Security.SecurityException
                    ErrorString += "You do not have permissions for " + file.FullName + Chr(13)
                Catch ex As System.IO.PathTooLongException
                    ErrorString += "Final Path (over 248 chr) too long for: " + destFileName + Chr(13)
                Catch ex As Exception
                    ErrorString += "Could not copy " + file.FullName + " because " + ex.Message + Chr(13)
                Finally
                    If RootProtectedSource Then 'Reset File Attributes to the way they were, also when the copy failed
                        file.Attributes = FileAttributesSOURCE
                    End If
                End Try
            Else
                'An exisiting copy of this file exists check the dates
                If System.DateTime.Compare(file.LastWriteTime, _
                              System.IO.File.GetLastWriteTime(destFileName)) > 0 Then
                    destFile = New System.IO.FileInfo(destFileName)
                    Try
                        ' Kept for every file, read-only or not: the copy below receives its own source's attributes.
                        FileAttributesSOURCE = file.Attributes
                        If InStr(file.Attributes.ToString, "ReadOnly") > 0 Then ' Check to see if ReadOnly Attribute, Default is False
                            file.Attributes = IO.FileAttributes.Normal
                            RootProtectedSource = True
                        Else
                            RootProtectedSource = False
                        End If
                        ' A read-only destination is replaced only when OverwriteReadOnlyFiles is
                        ' True, and its own attributes are put back afterwards. When the option is
                        ' off, neither branch runs and that file is left as it is.
                        If InStr(destFile.Attributes.ToString, "ReadOnly") > 0 And OverwriteReadOnlyFiles = True Then ' Check to see  if ReadOnly Attribute, Default is False
                            'If Readonly and you want to overwrite it...
                            FileAttributesDEST = destFile.Attributes
                            destFile.Attributes = IO.FileAttributes.Normal
                            file.CopyTo(destFileName, True)
                            System.IO.File.SetLastWriteTime(destFileName, file.LastWriteTime)
                            destFile.Attributes = FileAttributesDEST
                        ElseIf InStr(destFile.Attributes.ToString, "ReadOnly") <= 0 Then
                            'If ReadOnly set to false
                            file.CopyTo(destFileName, True)
                            System.IO.File.SetLastWriteTime(destFileName, file.LastWriteTime)
                            destFile.Attributes = FileAttributesSOURCE
                        End If
                    Catch ex As System.Security.SecurityException
                        ErrorString += "You do not have permissions for " + file.FullName + Chr(13)
                    Catch ex As System.IO.PathTooLongException
                        ErrorString += "Final Path (over 248 chr) too long for: " + destFileName + Chr(13)
                    Catch ex As Exception
                        ErrorString += "Could not copy " + file.FullName + " because " + ex.Message + Chr(13)
                    Finally
                        'Always Set Root File Back to original Attribute, also when the copy failed
                        If RootProtectedSource Then 'Reset File Attributes to the way they were
                            file.Attributes = FileAttributesSOURCE
                        End If
                    End Try
                End If
            End If
            checkedFiles = checkedFiles + 1
            lblFeedBack.Text = "Checked " & checkedFiles & " files of " & totalFilesInRoot
            ' checkedFiles also counts one per directory visited, and totalFilesInRoot counts
            ' files plus subfolders, so the two can drift apart. Example: a root with 3 files and
            ' 1 subfolder holding 2 files gives a total of 4 + 2 = 6 but ends at 7, so 7 / 6 * 100
            ' = 116, which updateProgressBar caps at 100. The "/" is floating division and is
            ' rounded to Integer for the event. A zero total never reaches here because
            ' RUN_CLICK_MANAGER exits first.
            RaiseEvent progressLevel(checkedFiles / totalFilesInRoot * 100)
            System.Windows.Forms.Application.DoEvents()
            ' DoEvents above is what lets a STOP click set Abort during the run. Exiting returns
            ' only from this level; callers check Abort before each of their remaining subfolders
            ' and return too. Abort is cleared only after the whole run, in RUN_CLICK_MANAGER.
            If Abort Then
                FolderError = True
                Exit Sub
            End If
        Next

        'Go through all the folders
        For Each dir In sourceDir.GetDirectories()
            If Abort Then Exit Sub
            ' A subfolder that may not be read is reported with the copy errors, and the run goes on.
            Try
                SynchronizeDirectory(dir, System.IO.Path.Combine(destDirName, dir.Name))
            Catch ex As UnauthorizedAccessException
                ErrorString += "You do not have permissions for " + dir.FullName + Chr(13)
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Counts files and subfolders at every level, recursively.
    ''' </summary>
    Private Sub CountAllFilesInRoot(ByVal dir As System.IO.DirectoryInfo)
        'Used for Progress on Form
        '********************************************************************
        totalFilesInRoot += dir.GetFileSystemInfos.Length
        Dim folder As System.IO.DirectoryInfo
        For Each folder In dir.GetDirectories
            Try
                CountAllFilesInRoot(folder)
            Catch ex As UnauthorizedAccessException 'Not counted: SynchronizeDirectory reports it
            End Try
        Next
        '********************************************************************
    End Sub
    Private Sub RUN_CLICK_MANAGER()
        If txtRootFolder.Text = "" Or txtSnydFolder.Text = "" Then Exit Sub
        If txtRootFolder.Text = txtSnydFolder.Text Then
            MsgBox("Error: the source and destination directory are the same!", MsgBoxStyle.Exclamation, "Same Directories")
            Exit Sub
        End If
        ' A backup inside the source would be copied into itself, level after level.
        If txtSnydFolder.Text.StartsWith(txtRootFolder.Text.TrimEnd("\"c) & "\", StringComparison.OrdinalIgnoreCase) Then
            MsgBox("Error: the destination directory is inside the source directory!", MsgBoxStyle.Exclamation, "Same Directories")
            Exit Sub
        End If
        If Not My.Computer.FileSystem.DirectoryExists(txtRootFolder.Text) Then
            MsgBox("Text in Root Folder box is not a folder or folder does not exist!", MsgBoxStyle.Critical)
            FolderError = True
            Exit Sub
        End If
        ' Only the parent of the backup path has to exist, because SynchronizeDirectory creates
        ' the backup folder itself. Example: "D:\Backup\Docs" checks "D:\Backup". A path with no "\"
        ' gives "", which is no folder.
        Dim ParentFolderOfSnyc As String = Mid(txtSnydFolder.Text, 1, Math.Max(0, InStrRev(txtSnydFolder.Text, "\") - 1)) 'Find parent folder
        If Not My.Computer.FileSystem.DirectoryExists(ParentFolderOfSnyc) Then
            MsgBox("Text in Snyc Folder box is not a folder or folder does not exist!" & Chr(13) & _
                   "If you are trying to make a new folder, it must be made in an exisiting folder first!", MsgBoxStyle.Critical)
            FolderError = True
            Exit Sub
        End If
        FolderError = False
        lblFeedBack.Text = "Please wait, scanning files."
        Me.Refresh()
        Dim rootDir As New System.IO.DirectoryInfo(txtRootFolder.Text)
        ' This adds to totalFilesInRoot, which is why the counters are reset to 0 after every run
        ' below.
        CountAllFilesInRoot(rootDir) 'NEEDED to enable progress bar
        If totalFilesInRoot = 0 Then Exit Sub
        lblFeedBack.Text = ""
        Me.Refresh()
        btnRUN.Enabled = False
        btnSTOP.Enabled = True
        ' OverwriteReadOnlyFiles is read per file, so toggling it is blocked while a run is in
        ' progress.
        UpdateReadOnlyFilesToolStripMenuItem.Enabled = False
        ErrorString = Chr(13)
        SynchronizeDirectory(rootDir, txtSnydFolder.Text) 'A lot happens here
        btnRUN.Enabled = True
        btnSTOP.Enabled = False
        Abort = False
        totalFilesInRoot = 0
        checkedFiles = 0
        RaiseEvent progressLevel(0)
        'We are done!!
        If Len(ErrorString) > 1 Then MsgBox(ErrorString)
        ErrorString = ""
        lblFeedBack.Text = ""
        lblFileName.Text = ""
        UpdateReadOnlyFilesToolStripMenuItem.Enabled = True
    End Sub
#End Region
#Region "User Initiated Calls"
    Private Sub btnRUN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRUN.Click
        ' Calls another function to determine if to Run or not
        RUN_CLICK_MANAGER()


    End Sub

    Private Sub btnSTOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSTOP.Click
        'Stop the process
        Abort = True
    End Sub
    Private Sub txtRootFolder_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtRootFolder.DragDrop
        Dim list() As String
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            list = CType(e.Data.GetData(DataFormats.FileDrop), String())
            ' Only the first dropped item is used, and only if it is a folder.
            If IO.Directory.Exists(list(0)) Then
                txtRootFolder.Text = list(0)
            End If
        End If
    End Sub

    Private Sub txtRootFolder_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtRootFolder.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Link
        End If
    End Sub


    Private Sub ContextMenuStrip1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenuStrip1.Click
        If FolderBrowserDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub 'Cancel leaves the box as it is
        ' ContextMenuStrip1 is shared by both text boxes, and SourceControl tells which one opened
        ' it.
        If ContextMenuStrip1.SourceControl.Name = txtRootFolder.Name Then
            txtRootFolder.Text = FolderBrowserDialog1.SelectedPath
        ElseIf ContextMenuStrip1.SourceControl.Name = txtSnydFolder.Name Then
            txtSnydFolder.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub txtSnydFolder_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtSnydFolder.DragDrop
        Dim list() As String
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            list = CType(e.Data.GetData(DataFormats.FileDrop), String())
            If IO.Directory.Exists(list(0)) Then
                txtSnydFolder.Text = list(0)
            End If
        End If
    End Sub

    Private Sub txtSnydFolder_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtSnydFolder.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Link
        End If
    End Sub
#End Region


End Class
