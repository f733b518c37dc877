<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutForm
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox()
        Me.VersionLabel = New System.Windows.Forms.Label()
        Me.FooterLabel = New System.Windows.Forms.Label()
        Me.SelectSoftwarePictureBox = New System.Windows.Forms.PictureBox()
        Me.FacebookPictureBox = New System.Windows.Forms.PictureBox()
        Me.TwitterPictureBox = New System.Windows.Forms.PictureBox()
        Me.YoutubePictureBox = New System.Windows.Forms.PictureBox()
        Me.FollowUsLabel = New System.Windows.Forms.Label()
        Me.ChangelogTextBox = New System.Windows.Forms.TextBox()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SelectSoftwarePictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FacebookPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TwitterPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YoutubePictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.Image = LocalizedResources.Banner
        Me.LogoPictureBox.Location = New System.Drawing.Point(3, 35)
        Me.LogoPictureBox.Name = UiText.LogoPictureBoxName()
        Me.LogoPictureBox.Size = New System.Drawing.Size(150, 150)
        Me.LogoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.LogoPictureBox.TabIndex = 0
        Me.LogoPictureBox.TabStop = False
        '
        'VersionLabel
        '
        Me.VersionLabel.AutoSize = True
        Me.VersionLabel.Font = New System.Drawing.Font(UiText.PrimaryFontName(), 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VersionLabel.Location = New System.Drawing.Point(134, 6)
        Me.VersionLabel.Name = UiText.VersionLabelName()
        Me.VersionLabel.Size = New System.Drawing.Size(225, 19)
        Me.VersionLabel.TabIndex = 0
        Me.VersionLabel.Text = UiText.VersionLabelText()
        '
        'FooterLabel
        '
        Me.FooterLabel.AutoSize = True
        Me.FooterLabel.Font = New System.Drawing.Font(UiText.PrimaryFontName(), 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FooterLabel.Location = New System.Drawing.Point(299, 169)
        Me.FooterLabel.Name = UiText.FooterLabelName()
        Me.FooterLabel.Size = New System.Drawing.Size(193, 15)
        Me.FooterLabel.TabIndex = 2
        Me.FooterLabel.Text = UiText.FooterLabelText()
        '
        'SelectSoftwarePictureBox
        '
        Me.SelectSoftwarePictureBox.BackColor = System.Drawing.Color.Transparent
        Me.SelectSoftwarePictureBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.SelectSoftwarePictureBox.Image = LocalizedResources.Badge
        Me.SelectSoftwarePictureBox.Location = New System.Drawing.Point(0, 0)
        Me.SelectSoftwarePictureBox.Name = UiText.SelectSoftwarePictureBoxName()
        Me.SelectSoftwarePictureBox.Size = New System.Drawing.Size(493, 30)
        Me.SelectSoftwarePictureBox.TabIndex = 19
        Me.SelectSoftwarePictureBox.TabStop = False
        '
        'FacebookPictureBox
        '
        Me.FacebookPictureBox.Location = New System.Drawing.Point(235, 86)
        Me.FacebookPictureBox.Name = UiText.FacebookPictureBoxName()
        Me.FacebookPictureBox.Size = New System.Drawing.Size(54, 54)
        Me.FacebookPictureBox.TabIndex = 20
        Me.FacebookPictureBox.TabStop = False
        '
        'TwitterPictureBox
        '
        Me.TwitterPictureBox.Location = New System.Drawing.Point(295, 86)
        Me.TwitterPictureBox.Name = UiText.TwitterPictureBoxName()
        Me.TwitterPictureBox.Size = New System.Drawing.Size(54, 54)
        Me.TwitterPictureBox.TabIndex = 21
        Me.TwitterPictureBox.TabStop = False
        '
        'YoutubePictureBox
        '
        Me.YoutubePictureBox.Location = New System.Drawing.Point(355, 86)
        Me.YoutubePictureBox.Name = UiText.YoutubePictureBoxName()
        Me.YoutubePictureBox.Size = New System.Drawing.Size(54, 54)
        Me.YoutubePictureBox.TabIndex = 22
        Me.YoutubePictureBox.TabStop = False
        '
        'FollowUsLabel
        '
        Me.FollowUsLabel.AutoSize = True
        Me.FollowUsLabel.Font = New System.Drawing.Font(UiText.TitleFontName(), 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FollowUsLabel.Location = New System.Drawing.Point(248, 52)
        Me.FollowUsLabel.Name = UiText.FollowUsLabelName()
        Me.FollowUsLabel.Size = New System.Drawing.Size(147, 31)
        Me.FollowUsLabel.TabIndex = 1
        Me.FollowUsLabel.Text = UiText.FollowUsLabelText()
        '
        'ChangelogTextBox
        '
        Me.ChangelogTextBox.BackColor = System.Drawing.Color.Gainsboro
        Me.ChangelogTextBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ChangelogTextBox.Location = New System.Drawing.Point(0, 192)
        Me.ChangelogTextBox.Multiline = True
        Me.ChangelogTextBox.Name = UiText.ChangelogTextBoxName()
        Me.ChangelogTextBox.ReadOnly = True
        Me.ChangelogTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ChangelogTextBox.Size = New System.Drawing.Size(493, 170)
        Me.ChangelogTextBox.TabIndex = 3
        '
        'AboutForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(493, 362)
        Me.Controls.Add(Me.ChangelogTextBox)
        Me.Controls.Add(Me.FollowUsLabel)
        Me.Controls.Add(Me.YoutubePictureBox)
        Me.Controls.Add(Me.TwitterPictureBox)
        Me.Controls.Add(Me.FacebookPictureBox)
        Me.Controls.Add(Me.FooterLabel)
        Me.Controls.Add(Me.VersionLabel)
        Me.Controls.Add(Me.LogoPictureBox)
        Me.Controls.Add(Me.SelectSoftwarePictureBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = UiText.AboutFormName()
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = UiText.AboutFormTitle()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SelectSoftwarePictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FacebookPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TwitterPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YoutubePictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents VersionLabel As System.Windows.Forms.Label
    Friend WithEvents FooterLabel As System.Windows.Forms.Label
    Friend WithEvents SelectSoftwarePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents FacebookPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents TwitterPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents YoutubePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents FollowUsLabel As System.Windows.Forms.Label
    Friend WithEvents ChangelogTextBox As System.Windows.Forms.TextBox
End Class
