<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class MigrationForm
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnAvvia = New System.Windows.Forms.Button()
        Me.lblMigrazioneDestinazione = New System.Windows.Forms.Label()
        Me.lblMigrazioneOrigine = New System.Windows.Forms.Label()
        Me.cmbMigrationDestination = New System.Windows.Forms.ComboBox()
        Me.cmbMigrationSource = New System.Windows.Forms.ComboBox()
        Me.pbox_SelezionaSoftware = New System.Windows.Forms.PictureBox()
        Me.lblMigrazioneOrigineFile = New System.Windows.Forms.Label()
        Me.btnFileOrigine = New System.Windows.Forms.Button()
        Me.txtFileOrigine = New System.Windows.Forms.TextBox()
        Me.txtFileDestinazione = New System.Windows.Forms.TextBox()
        Me.btnFileDestinazione = New System.Windows.Forms.Button()
        Me.lblMigrazioneDestinazioneFile = New System.Windows.Forms.Label()
        Me.SalvaBackup = New System.Windows.Forms.SaveFileDialog()
        Me.CaricaBackup = New System.Windows.Forms.OpenFileDialog()
        Me.tipMigrazione = New System.Windows.Forms.ToolTip(Me.components)
        Me.TimerMigrazione = New System.Windows.Forms.Timer(Me.components)
        CType(Me.pbox_SelezionaSoftware, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnAvvia
        '
        Me.btnAvvia.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.btnAvvia.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnAvvia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAvvia.Font = New System.Drawing.Font(Global.My.Resources.Resources.Font, 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAvvia.ForeColor = System.Drawing.Color.Gainsboro
        Me.btnAvvia.Location = New System.Drawing.Point(0, 148)
        Me.btnAvvia.Name = "btnAvvia"
        Me.btnAvvia.Size = New System.Drawing.Size(466, 30)
        Me.btnAvvia.TabIndex = 10
        Me.btnAvvia.Text = "Inizia Migrazione"
        Me.btnAvvia.UseVisualStyleBackColor = False
        '
        'lblMigrazioneDestinazione
        '
        Me.lblMigrazioneDestinazione.AutoSize = True
        Me.lblMigrazioneDestinazione.Location = New System.Drawing.Point(5, 87)
        Me.lblMigrazioneDestinazione.Name = "lblMigrazioneDestinazione"
        Me.lblMigrazioneDestinazione.Size = New System.Drawing.Size(114, 13)
        Me.lblMigrazioneDestinazione.TabIndex = 5
        Me.lblMigrazioneDestinazione.Text = "Destinazione migrazione:"
        '
        'lblMigrazioneOrigine
        '
        Me.lblMigrazioneOrigine.AutoSize = True
        Me.lblMigrazioneOrigine.Location = New System.Drawing.Point(5, 7)
        Me.lblMigrazioneOrigine.Name = "lblMigrazioneOrigine"
        Me.lblMigrazioneOrigine.Size = New System.Drawing.Size(97, 13)
        Me.lblMigrazioneOrigine.TabIndex = 0
        Me.lblMigrazioneOrigine.Text = "Origine migrazione:"
        '
        'cmbMigrationDestination
        '
        Me.cmbMigrationDestination.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmbMigrationDestination.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMigrationDestination.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbMigrationDestination.Font = New System.Drawing.Font(Global.My.Resources.Resources.Font, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMigrationDestination.ForeColor = System.Drawing.Color.Gainsboro
        Me.cmbMigrationDestination.FormattingEnabled = True
        Me.cmbMigrationDestination.Location = New System.Drawing.Point(247, 83)
        Me.cmbMigrationDestination.Name = "cmbMigrationDestination"
        Me.cmbMigrationDestination.Size = New System.Drawing.Size(212, 24)
        Me.cmbMigrationDestination.TabIndex = 6
        '
        'cmbMigrationSource
        '
        Me.cmbMigrationSource.BackColor = System.Drawing.Color.Gainsboro
        Me.cmbMigrationSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMigrationSource.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbMigrationSource.Font = New System.Drawing.Font(Global.My.Resources.Resources.Font, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMigrationSource.FormattingEnabled = True
        Me.cmbMigrationSource.Items.AddRange(New Object() {Global.My.Resources.Resources.MigrazioneAmsn, Global.My.Resources.Resources.MigrazioneLicq, Global.My.Resources.Resources.MigrazioneAdium, Global.My.Resources.Resources.MigrazionePidgin, Global.My.Resources.Resources.MigrazioneEmeseneAndKopete, Global.My.Resources.Resources.MigrazioneFile, Global.My.Resources.Resources.MigrazioneEmesene, Global.My.Resources.Resources.MigrazioneKopete, Global.My.Resources.Resources.MigrazioneGaim})
        Me.cmbMigrationSource.Location = New System.Drawing.Point(247, 3)
        Me.cmbMigrationSource.Name = "cmbMigrationSource"
        Me.cmbMigrationSource.Size = New System.Drawing.Size(212, 24)
        Me.cmbMigrationSource.TabIndex = 1
        '
        'pbox_SelezionaSoftware
        '
        Me.pbox_SelezionaSoftware.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.pbox_SelezionaSoftware.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbox_SelezionaSoftware.Dock = System.Windows.Forms.DockStyle.Top
        Me.pbox_SelezionaSoftware.Image = LocalizedResources.Badge
        Me.pbox_SelezionaSoftware.Location = New System.Drawing.Point(0, 0)
        Me.pbox_SelezionaSoftware.Name = "pbox_SelezionaSoftware"
        Me.pbox_SelezionaSoftware.Size = New System.Drawing.Size(466, 30)
        Me.pbox_SelezionaSoftware.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbox_SelezionaSoftware.TabIndex = 22
        Me.pbox_SelezionaSoftware.TabStop = False
        '
        'lblMigrazioneOrigineFile
        '
        Me.lblMigrazioneOrigineFile.AutoSize = True
        Me.lblMigrazioneOrigineFile.Location = New System.Drawing.Point(5, 47)
        Me.lblMigrazioneOrigineFile.Name = "lblMigrazioneOrigineFile"
        Me.lblMigrazioneOrigineFile.Size = New System.Drawing.Size(26, 13)
        Me.lblMigrazioneOrigineFile.TabIndex = 2
        Me.lblMigrazioneOrigineFile.Text = "File:"
        '
        'btnFileOrigine
        '
        Me.btnFileOrigine.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFileOrigine.ForeColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.btnFileOrigine.Location = New System.Drawing.Point(419, 43)
        Me.btnFileOrigine.Name = "btnFileOrigine"
        Me.btnFileOrigine.Size = New System.Drawing.Size(40, 23)
        Me.btnFileOrigine.TabIndex = 4
        Me.btnFileOrigine.Text = "..."
        Me.btnFileOrigine.UseVisualStyleBackColor = True
        '
        'txtFileOrigine
        '
        Me.txtFileOrigine.BackColor = System.Drawing.Color.Gainsboro
        Me.txtFileOrigine.Font = New System.Drawing.Font(Global.My.Resources.Resources.Font, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFileOrigine.ForeColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.txtFileOrigine.Location = New System.Drawing.Point(247, 43)
        Me.txtFileOrigine.Name = "txtFileOrigine"
        Me.txtFileOrigine.Size = New System.Drawing.Size(167, 22)
        Me.txtFileOrigine.TabIndex = 3
        '
        'txtFileDestinazione
        '
        Me.txtFileDestinazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.txtFileDestinazione.Font = New System.Drawing.Font(Global.My.Resources.Resources.Font, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFileDestinazione.ForeColor = System.Drawing.Color.Gainsboro
        Me.txtFileDestinazione.Location = New System.Drawing.Point(247, 119)
        Me.txtFileDestinazione.Name = "txtFileDestinazione"
        Me.txtFileDestinazione.Size = New System.Drawing.Size(167, 22)
        Me.txtFileDestinazione.TabIndex = 8
        '
        'btnFileDestinazione
        '
        Me.btnFileDestinazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.btnFileDestinazione.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFileDestinazione.ForeColor = System.Drawing.Color.Gainsboro
        Me.btnFileDestinazione.Location = New System.Drawing.Point(419, 119)
        Me.btnFileDestinazione.Name = "btnFileDestinazione"
        Me.btnFileDestinazione.Size = New System.Drawing.Size(40, 23)
        Me.btnFileDestinazione.TabIndex = 9
        Me.btnFileDestinazione.Text = "..."
        Me.btnFileDestinazione.UseVisualStyleBackColor = False
        '
        'lblMigrazioneDestinazioneFile
        '
        Me.lblMigrazioneDestinazioneFile.AutoSize = True
        Me.lblMigrazioneDestinazioneFile.Location = New System.Drawing.Point(5, 123)
        Me.lblMigrazioneDestinazioneFile.Name = "lblMigrazioneDestinazioneFile"
        Me.lblMigrazioneDestinazioneFile.Size = New System.Drawing.Size(26, 13)
        Me.lblMigrazioneDestinazioneFile.TabIndex = 7
        Me.lblMigrazioneDestinazioneFile.Text = "File:"
        '
        'SalvaBackup
        '
        Me.SalvaBackup.DefaultExt = "hbr"
        Me.SalvaBackup.Filter = "Backup Restore Zalvara (*.hbr)|*.hbr|Tutti i file (*.*)|*.*"
        '
        'CaricaBackup
        '
        Me.CaricaBackup.Filter = "Backup Restore Zalvara (*.hbr)|*.hbr|Tutti i file (*.*)|*.*"
        '
        'MigrationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(466, 178)
        Me.Controls.Add(Me.txtFileDestinazione)
        Me.Controls.Add(Me.btnFileDestinazione)
        Me.Controls.Add(Me.lblMigrazioneDestinazioneFile)
        Me.Controls.Add(Me.txtFileOrigine)
        Me.Controls.Add(Me.btnFileOrigine)
        Me.Controls.Add(Me.lblMigrazioneOrigineFile)
        Me.Controls.Add(Me.cmbMigrationDestination)
        Me.Controls.Add(Me.lblMigrazioneDestinazione)
        Me.Controls.Add(Me.btnAvvia)
        Me.Controls.Add(Me.lblMigrazioneOrigine)
        Me.Controls.Add(Me.cmbMigrationSource)
        Me.Controls.Add(Me.pbox_SelezionaSoftware)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMigrazione"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmMigrazione"
        CType(Me.pbox_SelezionaSoftware, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAvvia As System.Windows.Forms.Button
    Friend WithEvents lblMigrazioneDestinazione As System.Windows.Forms.Label
    Friend WithEvents lblMigrazioneOrigine As System.Windows.Forms.Label
    Friend WithEvents cmbMigrationDestination As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMigrationSource As System.Windows.Forms.ComboBox
    Friend WithEvents pbox_SelezionaSoftware As System.Windows.Forms.PictureBox
    Friend WithEvents lblMigrazioneOrigineFile As System.Windows.Forms.Label
    Friend WithEvents btnFileOrigine As System.Windows.Forms.Button
    Friend WithEvents txtFileOrigine As System.Windows.Forms.TextBox
    Friend WithEvents txtFileDestinazione As System.Windows.Forms.TextBox
    Friend WithEvents btnFileDestinazione As System.Windows.Forms.Button
    Friend WithEvents lblMigrazioneDestinazioneFile As System.Windows.Forms.Label
    Friend WithEvents SalvaBackup As System.Windows.Forms.SaveFileDialog
    Friend WithEvents CaricaBackup As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tipMigrazione As System.Windows.Forms.ToolTip
    Friend WithEvents TimerMigrazione As System.Windows.Forms.Timer
End Class
