<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.btnRUN = New System.Windows.Forms.Button()
        Me.btnSTOP = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSnydFolder = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtRootFolder = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.UpdateReadOnlyFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetOpacityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RunAutomaticallyOFFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ViewLiscenceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblFeedBack = New System.Windows.Forms.Label()
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnRUN
        '
        Me.btnRUN.Location = New System.Drawing.Point(12, 217)
        Me.btnRUN.Name = "btnRUN"
        Me.btnRUN.Size = New System.Drawing.Size(75, 23)
        Me.btnRUN.TabIndex = 0
        Me.btnRUN.Text = "RUN"
        Me.btnRUN.UseVisualStyleBackColor = True
        '
        'btnSTOP
        '
        Me.btnSTOP.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSTOP.Location = New System.Drawing.Point(235, 217)
        Me.btnSTOP.Name = "btnSTOP"
        Me.btnSTOP.Size = New System.Drawing.Size(75, 23)
        Me.btnSTOP.TabIndex = 1
        Me.btnSTOP.Text = "STOP"
        Me.btnSTOP.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(48, 79)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(154, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Folder to Synchronize (Copy to)"
        Me.ToolTip1.SetToolTip(Me.Label1, "Enter the folder you want to be synchronized")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(48, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Source Folder"
        Me.ToolTip1.SetToolTip(Me.Label2, "Enter the folder with the current data")
        '
        'txtSnydFolder
        '
        Me.txtSnydFolder.AllowDrop = True
        Me.txtSnydFolder.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSnydFolder.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.txtSnydFolder.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtSnydFolder.Location = New System.Drawing.Point(12, 98)
        Me.txtSnydFolder.Name = "txtSnydFolder"
        Me.txtSnydFolder.Size = New System.Drawing.Size(298, 20)
        Me.txtSnydFolder.TabIndex = 2
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddFolderToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(136, 26)
        '
        'AddFolderToolStripMenuItem
        '
        Me.AddFolderToolStripMenuItem.Name = "AddFolderToolStripMenuItem"
        Me.AddFolderToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.AddFolderToolStripMenuItem.Text = "Add folder"
        '
        'txtRootFolder
        '
        Me.txtRootFolder.AllowDrop = True
        Me.txtRootFolder.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtRootFolder.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.txtRootFolder.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtRootFolder.Location = New System.Drawing.Point(12, 36)
        Me.txtRootFolder.Name = "txtRootFolder"
        Me.txtRootFolder.Size = New System.Drawing.Size(298, 20)
        Me.txtRootFolder.TabIndex = 3
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 74)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 18)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(30, 18)
        Me.PictureBox2.TabIndex = 5
        Me.PictureBox2.TabStop = False
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UpdateReadOnlyFilesToolStripMenuItem, Me.SetOpacityToolStripMenuItem, Me.RunAutomaticallyOFFToolStripMenuItem, Me.ToolStripSeparator1, Me.ViewLiscenceToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(234, 98)
        '
        'UpdateReadOnlyFilesToolStripMenuItem
        '
        Me.UpdateReadOnlyFilesToolStripMenuItem.Name = "UpdateReadOnlyFilesToolStripMenuItem"
        Me.UpdateReadOnlyFilesToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.UpdateReadOnlyFilesToolStripMenuItem.Text = "Update ReadOnly files      ON"
        Me.UpdateReadOnlyFilesToolStripMenuItem.ToolTipText = "Click to Toggle"
        '
        'SetOpacityToolStripMenuItem
        '
        Me.SetOpacityToolStripMenuItem.Name = "SetOpacityToolStripMenuItem"
        Me.SetOpacityToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.SetOpacityToolStripMenuItem.Text = "Set Opacity"
        '
        'RunAutomaticallyOFFToolStripMenuItem
        '
        Me.RunAutomaticallyOFFToolStripMenuItem.Name = "RunAutomaticallyOFFToolStripMenuItem"
        Me.RunAutomaticallyOFFToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.RunAutomaticallyOFFToolStripMenuItem.Text = "Run Automatically              OFF"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(230, 6)
        '
        'ViewLiscenceToolStripMenuItem
        '
        Me.ViewLiscenceToolStripMenuItem.Name = "ViewLiscenceToolStripMenuItem"
        Me.ViewLiscenceToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.ViewLiscenceToolStripMenuItem.Text = "View License"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 166)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(298, 23)
        Me.ProgressBar1.TabIndex = 8
        '
        'Timer1
        '
        Me.Timer1.Interval = 3600000
        '
        'lblFeedBack
        '
        Me.lblFeedBack.AutoSize = True
        Me.lblFeedBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeedBack.Location = New System.Drawing.Point(44, 131)
        Me.lblFeedBack.Name = "lblFeedBack"
        Me.lblFeedBack.Size = New System.Drawing.Size(0, 24)
        Me.lblFeedBack.TabIndex = 9
        '
        'lblFileName
        '
        Me.lblFileName.AutoSize = True
        Me.lblFileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileName.Location = New System.Drawing.Point(8, 196)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(0, 12)
        Me.lblFileName.TabIndex = 10
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(322, 266)
        Me.ContextMenuStrip = Me.ContextMenuStrip2
        Me.Controls.Add(Me.lblFileName)
        Me.Controls.Add(Me.lblFeedBack)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txtRootFolder)
        Me.Controls.Add(Me.txtSnydFolder)
        Me.Controls.Add(Me.btnSTOP)
        Me.Controls.Add(Me.btnRUN)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("Location", My.MySettings.Default, "location", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = My.MySettings.Default.location
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(330, 300)
        Me.MinimumSize = New System.Drawing.Size(330, 300)
        Me.Name = "Form1"
        Me.Opacity = 0.9R
        Me.Text = "Synchronization Backup Folder"
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnRUN As System.Windows.Forms.Button
    Friend WithEvents btnSTOP As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtSnydFolder As System.Windows.Forms.TextBox
    Friend WithEvents txtRootFolder As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SetOpacityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ViewLiscenceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateReadOnlyFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblFeedBack As System.Windows.Forms.Label
    Friend WithEvents RunAutomaticallyOFFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblFileName As System.Windows.Forms.Label

End Class
