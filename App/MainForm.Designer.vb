<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.OptionsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LanguageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackupMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OtherMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MigrationMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpdateMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WebsiteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IntroLabel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ModList = New System.Windows.Forms.ComboBox()
        Me.ProfilesBackupFile = New ColorRadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ModuleInfoBackupfile = New ColorRadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.StartButton = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ModuleinfoOpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.MainMenu.SuspendLayout()
        CType(Me.ProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionsMenuItem, Me.LanguageMenuItem, Me.BackupMenuItem, Me.OtherMenuItem, Me.MigrationMenuItem, Me.ReportMenuItem, Me.UpdateMenuItem, Me.InfoMenuItem, Me.WebsiteMenuItem, Me.ExitMenuItem})
        Me.MainMenu.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu.Name = "MainMenu"
        Me.MainMenu.Size = New System.Drawing.Size(860, 24)
        Me.OptionsMenuItem.Name = "OptionsMenuItem"
        Me.LanguageMenuItem.Name = "LanguageMenuItem"
        Me.BackupMenuItem.Name = "BackupMenuItem"
        Me.OtherMenuItem.Name = "OtherMenuItem"
        Me.MigrationMenuItem.Name = "MigrationMenuItem"
        Me.ReportMenuItem.Name = "ReportMenuItem"
        Me.UpdateMenuItem.Name = "UpdateMenuItem"
        Me.InfoMenuItem.Name = "InfoMenuItem"
        Me.WebsiteMenuItem.Name = "WebsiteMenuItem"
        Me.ExitMenuItem.Name = "ExitMenuItem"
        '
        'IntroLabel
        '
        Me.IntroLabel.Location = New System.Drawing.Point(12, 34)
        Me.IntroLabel.Name = "IntroLabel"
        Me.IntroLabel.Size = New System.Drawing.Size(616, 36)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 80)
        Me.Label1.Name = "Label1"
        '
        'ModList
        '
        Me.ModList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ModList.Location = New System.Drawing.Point(12, 100)
        Me.ModList.Name = "ModList"
        Me.ModList.Size = New System.Drawing.Size(300, 21)
        '
        'ProfilesBackupFile
        '
        Me.ProfilesBackupFile.Checked = True
        Me.ProfilesBackupFile.Location = New System.Drawing.Point(12, 135)
        Me.ProfilesBackupFile.Name = "ProfilesBackupFile"
        Me.ProfilesBackupFile.Size = New System.Drawing.Size(20, 20)
        Me.ProfilesBackupFile.TabStop = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(36, 138)
        Me.Label2.Name = "Label2"
        '
        'ModuleInfoBackupfile
        '
        Me.ModuleInfoBackupfile.Location = New System.Drawing.Point(12, 160)
        Me.ModuleInfoBackupfile.Name = "ModuleInfoBackupfile"
        Me.ModuleInfoBackupfile.Size = New System.Drawing.Size(20, 20)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(36, 163)
        Me.Label3.Name = "Label3"
        '
        'StartButton
        '
        Me.StartButton.Location = New System.Drawing.Point(12, 195)
        Me.StartButton.Name = "StartButton"
        Me.StartButton.Size = New System.Drawing.Size(150, 32)
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(180, 195)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(448, 32)
        Me.ProgressBar1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 240)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(616, 36)
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "hbr"
        Me.SaveFileDialog1.Filter = "*.hbr|*.hbr"
        '
        'ModuleinfoOpenFileDialog1
        '
        Me.ModuleinfoOpenFileDialog1.Filter = "*.hbr|*.hbr"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(860, 285)
        Me.Controls.Add(Me.IntroLabel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ModList)
        Me.Controls.Add(Me.ProfilesBackupFile)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ModuleInfoBackupfile)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.StartButton)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.MainMenu)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MainMenu
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        CType(Me.ProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents OptionsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LanguageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackupMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OtherMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MigrationMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InfoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WebsiteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IntroLabel As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ModList As System.Windows.Forms.ComboBox
    Friend WithEvents ProfilesBackupFile As ColorRadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ModuleInfoBackupfile As ColorRadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents StartButton As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ModuleinfoOpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
