<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.CheckAll1 = New System.Windows.Forms.Button()
        Me.UncheckAll1 = New System.Windows.Forms.Button()
        Me.RemoveSelected1 = New System.Windows.Forms.Button()
        Me.AddFiles1 = New System.Windows.Forms.Button()
        Me.AddFolders1 = New System.Windows.Forms.Button()
        Me.StartTime1 = New System.Windows.Forms.ComboBox()
        Me.ThumbSize1 = New System.Windows.Forms.ListBox()
        Me.Start1 = New System.Windows.Forms.Button()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BifVideoFileCreatorHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutBifVideoFileCreatorToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Stop1 = New System.Windows.Forms.Button()
        Me.OutputTextBox1 = New System.Windows.Forms.TextBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.DonateLabel1 = New System.Windows.Forms.LinkLabel()
        Me.MainMenu1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.HorizontalScrollbar = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(12, 94)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.ScrollAlwaysVisible = True
        Me.CheckedListBox1.Size = New System.Drawing.Size(668, 274)
        Me.CheckedListBox1.Sorted = True
        Me.CheckedListBox1.TabIndex = 0
        '
        'CheckAll1
        '
        Me.CheckAll1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckAll1.Location = New System.Drawing.Point(526, 35)
        Me.CheckAll1.Name = "CheckAll1"
        Me.CheckAll1.Size = New System.Drawing.Size(75, 23)
        Me.CheckAll1.TabIndex = 1
        Me.CheckAll1.Text = "Check All"
        Me.CheckAll1.UseVisualStyleBackColor = True
        '
        'UncheckAll1
        '
        Me.UncheckAll1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UncheckAll1.Location = New System.Drawing.Point(526, 64)
        Me.UncheckAll1.Name = "UncheckAll1"
        Me.UncheckAll1.Size = New System.Drawing.Size(75, 23)
        Me.UncheckAll1.TabIndex = 2
        Me.UncheckAll1.Text = "Uncheck All"
        Me.UncheckAll1.UseVisualStyleBackColor = True
        '
        'RemoveSelected1
        '
        Me.RemoveSelected1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RemoveSelected1.Location = New System.Drawing.Point(607, 35)
        Me.RemoveSelected1.Name = "RemoveSelected1"
        Me.RemoveSelected1.Size = New System.Drawing.Size(73, 52)
        Me.RemoveSelected1.TabIndex = 3
        Me.RemoveSelected1.Text = "Remove Selected"
        Me.RemoveSelected1.UseVisualStyleBackColor = True
        '
        'AddFiles1
        '
        Me.AddFiles1.Location = New System.Drawing.Point(12, 64)
        Me.AddFiles1.Name = "AddFiles1"
        Me.AddFiles1.Size = New System.Drawing.Size(75, 23)
        Me.AddFiles1.TabIndex = 4
        Me.AddFiles1.Text = "Add File(s)"
        Me.AddFiles1.UseVisualStyleBackColor = True
        '
        'AddFolders1
        '
        Me.AddFolders1.Location = New System.Drawing.Point(12, 35)
        Me.AddFolders1.Name = "AddFolders1"
        Me.AddFolders1.Size = New System.Drawing.Size(83, 23)
        Me.AddFolders1.TabIndex = 5
        Me.AddFolders1.Text = "Add Folder(s)"
        Me.AddFolders1.UseVisualStyleBackColor = True
        '
        'StartTime1
        '
        Me.StartTime1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.StartTime1.FormattingEnabled = True
        Me.StartTime1.Location = New System.Drawing.Point(67, 418)
        Me.StartTime1.Name = "StartTime1"
        Me.StartTime1.Size = New System.Drawing.Size(121, 21)
        Me.StartTime1.TabIndex = 9
        '
        'ThumbSize1
        '
        Me.ThumbSize1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ThumbSize1.FormattingEnabled = True
        Me.ThumbSize1.Location = New System.Drawing.Point(67, 498)
        Me.ThumbSize1.Name = "ThumbSize1"
        Me.ThumbSize1.Size = New System.Drawing.Size(120, 56)
        Me.ThumbSize1.TabIndex = 10
        '
        'Start1
        '
        Me.Start1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Start1.BackgroundImage = CType(resources.GetObject("Start1.BackgroundImage"), System.Drawing.Image)
        Me.Start1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Start1.Location = New System.Drawing.Point(225, 390)
        Me.Start1.Name = "Start1"
        Me.Start1.Size = New System.Drawing.Size(75, 75)
        Me.Start1.TabIndex = 11
        Me.Start1.UseVisualStyleBackColor = True
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem1, Me.HelpToolStripMenuItem1})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.MainMenu1.Size = New System.Drawing.Size(692, 24)
        Me.MainMenu1.TabIndex = 12
        Me.MainMenu1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem1
        '
        Me.FileToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem1})
        Me.FileToolStripMenuItem1.Name = "FileToolStripMenuItem1"
        Me.FileToolStripMenuItem1.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem1.Text = "File"
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(92, 22)
        Me.ExitToolStripMenuItem1.Text = "Exit"
        '
        'HelpToolStripMenuItem1
        '
        Me.HelpToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BifVideoFileCreatorHelpToolStripMenuItem, Me.ToolStripSeparator2, Me.AboutBifVideoFileCreatorToolStripMenuItem1})
        Me.HelpToolStripMenuItem1.Name = "HelpToolStripMenuItem1"
        Me.HelpToolStripMenuItem1.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem1.Text = "Help"
        '
        'BifVideoFileCreatorHelpToolStripMenuItem
        '
        Me.BifVideoFileCreatorHelpToolStripMenuItem.Name = "BifVideoFileCreatorHelpToolStripMenuItem"
        Me.BifVideoFileCreatorHelpToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.BifVideoFileCreatorHelpToolStripMenuItem.Text = "Bif Video File Creator 2 Help"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(226, 6)
        '
        'AboutBifVideoFileCreatorToolStripMenuItem1
        '
        Me.AboutBifVideoFileCreatorToolStripMenuItem1.Name = "AboutBifVideoFileCreatorToolStripMenuItem1"
        Me.AboutBifVideoFileCreatorToolStripMenuItem1.Size = New System.Drawing.Size(229, 22)
        Me.AboutBifVideoFileCreatorToolStripMenuItem1.Text = "About Bif Video File Creator 2"
        '
        'Stop1
        '
        Me.Stop1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Stop1.BackgroundImage = CType(resources.GetObject("Stop1.BackgroundImage"), System.Drawing.Image)
        Me.Stop1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Stop1.Location = New System.Drawing.Point(225, 479)
        Me.Stop1.Name = "Stop1"
        Me.Stop1.Size = New System.Drawing.Size(75, 75)
        Me.Stop1.TabIndex = 13
        Me.Stop1.UseVisualStyleBackColor = True
        '
        'OutputTextBox1
        '
        Me.OutputTextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutputTextBox1.Location = New System.Drawing.Point(337, 387)
        Me.OutputTextBox1.Multiline = True
        Me.OutputTextBox1.Name = "OutputTextBox1"
        Me.OutputTextBox1.ReadOnly = True
        Me.OutputTextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.OutputTextBox1.Size = New System.Drawing.Size(343, 180)
        Me.OutputTextBox1.TabIndex = 15
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(334, 371)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Process Display"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(164, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 26)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Select Video INPUT File(s) " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "For the creati" &
    "on of BIF"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(12, 411)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(49, 49)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 22
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(12, 498)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(49, 49)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 23
        Me.PictureBox3.TabStop = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(67, 402)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 13)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Start Time"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(64, 482)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 13)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Bif Thumbnail Size"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(109, 35)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(49, 49)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 26
        Me.PictureBox1.TabStop = False
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "BIF Video File Creator 2"
        Me.NotifyIcon1.Visible = True
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'DonateLabel1
        '
        Me.DonateLabel1.AutoSize = True
        Me.DonateLabel1.Location = New System.Drawing.Point(9, 561)
        Me.DonateLabel1.Name = "DonateLabel1"
        Me.DonateLabel1.Size = New System.Drawing.Size(288, 13)
        Me.DonateLabel1.TabIndex = 27
        Me.DonateLabel1.TabStop = True
        Me.DonateLabel1.Text = "Enjoying this software? Please Donate. Click Here. Thanks."
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(692, 583)
        Me.Controls.Add(Me.DonateLabel1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OutputTextBox1)
        Me.Controls.Add(Me.Stop1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.Start1)
        Me.Controls.Add(Me.ThumbSize1)
        Me.Controls.Add(Me.StartTime1)
        Me.Controls.Add(Me.AddFolders1)
        Me.Controls.Add(Me.AddFiles1)
        Me.Controls.Add(Me.RemoveSelected1)
        Me.Controls.Add(Me.UncheckAll1)
        Me.Controls.Add(Me.CheckAll1)
        Me.Controls.Add(Me.CheckedListBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(650, 420)
        Me.Name = "Form1"
        Me.Text = "BIF Video File Creator 2"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckAll1 As System.Windows.Forms.Button
    Friend WithEvents UncheckAll1 As System.Windows.Forms.Button
    Friend WithEvents RemoveSelected1 As System.Windows.Forms.Button
    Friend WithEvents AddFiles1 As System.Windows.Forms.Button
    Friend WithEvents AddFolders1 As System.Windows.Forms.Button
    Friend WithEvents StartTime1 As System.Windows.Forms.ComboBox
    Friend WithEvents ThumbSize1 As System.Windows.Forms.ListBox
    Friend WithEvents Start1 As System.Windows.Forms.Button
    Friend WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BifVideoFileCreatorHelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutBifVideoFileCreatorToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Stop1 As System.Windows.Forms.Button
    Friend WithEvents OutputTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents DonateLabel1 As System.Windows.Forms.LinkLabel

End Class
