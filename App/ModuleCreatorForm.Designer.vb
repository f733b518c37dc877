<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ModuleCreatorForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ModuleCreatorForm))
        Me.btn_sfoglia_folder = New System.Windows.Forms.Button()
        Me.btn_sfoglia_nome = New System.Windows.Forms.Button()
        Me.txt_cartella = New System.Windows.Forms.TextBox()
        Me.lbl_folder = New System.Windows.Forms.Label()
        Me.txt_nome_file = New System.Windows.Forms.TextBox()
        Me.lbl_nome_file = New System.Windows.Forms.Label()
        Me.txt_nome_software = New System.Windows.Forms.TextBox()
        Me.lbl_software_name = New System.Windows.Forms.Label()
        Me.btn_crea_modulo = New System.Windows.Forms.Button()
        Me.txt_version = New System.Windows.Forms.TextBox()
        Me.lbl_Versione = New System.Windows.Forms.Label()
        Me.txt_sitoweb = New System.Windows.Forms.TextBox()
        Me.lbl_sitoweb = New System.Windows.Forms.Label()
        Me.txt_autore = New System.Windows.Forms.TextBox()
        Me.lbl_autore = New System.Windows.Forms.Label()
        Me.Search_Name = New System.Windows.Forms.OpenFileDialog()
        Me.Save_NewModule = New System.Windows.Forms.SaveFileDialog()
        Me.Search_Folder = New System.Windows.Forms.FolderBrowserDialog()
        Me.btnAiuto = New System.Windows.Forms.Button()
        Me.pbox_SelezionaSoftware = New System.Windows.Forms.PictureBox()
        Me.lblInserisciDati = New System.Windows.Forms.Label()
        Me.lblInformazioniAutore = New System.Windows.Forms.Label()
        Me.btn_Annulla = New System.Windows.Forms.Button()
        CType(Me.pbox_SelezionaSoftware, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_sfoglia_folder
        '
        Me.btn_sfoglia_folder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_sfoglia_folder.Location = New System.Drawing.Point(339, 91)
        Me.btn_sfoglia_folder.Name = "btn_sfoglia_folder"
        Me.btn_sfoglia_folder.Size = New System.Drawing.Size(75, 23)
        Me.btn_sfoglia_folder.TabIndex = 8
        Me.btn_sfoglia_folder.Text = Global.My.Resources.svuota_sfoglia
        Me.btn_sfoglia_folder.UseVisualStyleBackColor = False
        '
        'btn_sfoglia_nome
        '
        Me.btn_sfoglia_nome.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_sfoglia_nome.Location = New System.Drawing.Point(339, 65)
        Me.btn_sfoglia_nome.Name = "btn_sfoglia_nome"
        Me.btn_sfoglia_nome.Size = New System.Drawing.Size(75, 23)
        Me.btn_sfoglia_nome.TabIndex = 5
        Me.btn_sfoglia_nome.Text = Global.My.Resources.svuota_sfoglia
        Me.btn_sfoglia_nome.UseVisualStyleBackColor = False
        '
        'txt_cartella
        '
        Me.txt_cartella.Location = New System.Drawing.Point(110, 93)
        Me.txt_cartella.Name = "txt_cartella"
        Me.txt_cartella.Size = New System.Drawing.Size(226, 20)
        Me.txt_cartella.TabIndex = 7
        '
        'lbl_folder
        '
        Me.lbl_folder.AutoSize = True
        Me.lbl_folder.Location = New System.Drawing.Point(21, 97)
        Me.lbl_folder.Name = "lbl_folder"
        Me.lbl_folder.Size = New System.Drawing.Size(45, 13)
        Me.lbl_folder.TabIndex = 6
        Me.lbl_folder.Text = "Folder Path"
        '
        'txt_nome_file
        '
        Me.txt_nome_file.Location = New System.Drawing.Point(110, 67)
        Me.txt_nome_file.Name = "txt_nome_file"
        Me.txt_nome_file.Size = New System.Drawing.Size(226, 20)
        Me.txt_nome_file.TabIndex = 4
        '
        'lbl_nome_file
        '
        Me.lbl_nome_file.AutoSize = True
        Me.lbl_nome_file.Location = New System.Drawing.Point(21, 71)
        Me.lbl_nome_file.Name = "lbl_nome_file"
        Me.lbl_nome_file.Size = New System.Drawing.Size(57, 13)
        Me.lbl_nome_file.TabIndex = 3
        Me.lbl_nome_file.Text = "Filename"
        '
        'txt_nome_software
        '
        Me.txt_nome_software.Location = New System.Drawing.Point(110, 41)
        Me.txt_nome_software.Name = "txt_nome_software"
        Me.txt_nome_software.Size = New System.Drawing.Size(226, 20)
        Me.txt_nome_software.TabIndex = 2
        '
        'lbl_software_name
        '
        Me.lbl_software_name.AutoSize = True
        Me.lbl_software_name.Location = New System.Drawing.Point(21, 45)
        Me.lbl_software_name.Name = "lbl_software_name"
        Me.lbl_software_name.Size = New System.Drawing.Size(83, 13)
        Me.lbl_software_name.TabIndex = 1
        Me.lbl_software_name.Text = "Software Name"
        '
        'btn_crea_modulo
        '
        Me.btn_crea_modulo.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.btn_crea_modulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_crea_modulo.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_crea_modulo.ForeColor = System.Drawing.Color.Gainsboro
        Me.btn_crea_modulo.Location = New System.Drawing.Point(0, 274)
        Me.btn_crea_modulo.Name = "btn_crea_modulo"
        Me.btn_crea_modulo.Size = New System.Drawing.Size(250, 30)
        Me.btn_crea_modulo.TabIndex = 17
        Me.btn_crea_modulo.Text = "Create Module"
        Me.btn_crea_modulo.UseVisualStyleBackColor = False
        '
        'txt_version
        '
        Me.txt_version.Location = New System.Drawing.Point(110, 209)
        Me.txt_version.Name = "txt_version"
        Me.txt_version.Size = New System.Drawing.Size(226, 20)
        Me.txt_version.TabIndex = 15
        '
        'lbl_Versione
        '
        Me.lbl_Versione.AutoSize = True
        Me.lbl_Versione.Location = New System.Drawing.Point(21, 213)
        Me.lbl_Versione.Name = "lbl_Versione"
        Me.lbl_Versione.Size = New System.Drawing.Size(51, 13)
        Me.lbl_Versione.TabIndex = 14
        Me.lbl_Versione.Text = "Version "
        '
        'txt_sitoweb
        '
        Me.txt_sitoweb.Location = New System.Drawing.Point(110, 183)
        Me.txt_sitoweb.Name = "txt_sitoweb"
        Me.txt_sitoweb.Size = New System.Drawing.Size(226, 20)
        Me.txt_sitoweb.TabIndex = 13
        Me.txt_sitoweb.Text = "http://"
        '
        'lbl_sitoweb
        '
        Me.lbl_sitoweb.AutoSize = True
        Me.lbl_sitoweb.Location = New System.Drawing.Point(21, 187)
        Me.lbl_sitoweb.Name = "lbl_sitoweb"
        Me.lbl_sitoweb.Size = New System.Drawing.Size(54, 13)
        Me.lbl_sitoweb.TabIndex = 12
        Me.lbl_sitoweb.Text = "Website"
        '
        'txt_autore
        '
        Me.txt_autore.Location = New System.Drawing.Point(110, 157)
        Me.txt_autore.Name = "txt_autore"
        Me.txt_autore.Size = New System.Drawing.Size(226, 20)
        Me.txt_autore.TabIndex = 11
        '
        'lbl_autore
        '
        Me.lbl_autore.AutoSize = True
        Me.lbl_autore.Location = New System.Drawing.Point(21, 161)
        Me.lbl_autore.Name = "lbl_autore"
        Me.lbl_autore.Size = New System.Drawing.Size(41, 13)
        Me.lbl_autore.TabIndex = 10
        Me.lbl_autore.Text = "Developer"
        '
        'Search_Name
        '
        Me.Search_Name.Filter = "Zalvara Publisher (*.hbr)|*.hbr"
        '
        'Save_NewModule
        '
        Me.Save_NewModule.Filter = "Zalvara Publisher (*.mdl)|*.mdl"
        '
        'Search_Folder
        '
        Me.Search_Folder.ShowNewFolderButton = False
        '
        'btnAiuto
        '
        Me.btnAiuto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAiuto.Location = New System.Drawing.Point(339, 238)
        Me.btnAiuto.Name = "btnAiuto"
        Me.btnAiuto.Size = New System.Drawing.Size(75, 23)
        Me.btnAiuto.TabIndex = 16
        Me.btnAiuto.Text = Global.My.Resources.btn_guida
        Me.btnAiuto.UseVisualStyleBackColor = False
        '
        'pbox_SelezionaSoftware
        '
        Me.pbox_SelezionaSoftware.BackColor = System.Drawing.Color.Transparent
        Me.pbox_SelezionaSoftware.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbox_SelezionaSoftware.Image = CType(LocalizedResources.Badge, System.Drawing.Image)
        Me.pbox_SelezionaSoftware.Location = New System.Drawing.Point(0, 0)
        Me.pbox_SelezionaSoftware.Name = "pbox_SelezionaSoftware"
        Me.pbox_SelezionaSoftware.Size = New System.Drawing.Size(434, 30)
        Me.pbox_SelezionaSoftware.TabIndex = 20
        Me.pbox_SelezionaSoftware.TabStop = False
        '
        'lblInserisciDati
        '
        Me.lblInserisciDati.AutoSize = True
        Me.lblInserisciDati.Location = New System.Drawing.Point(5, 8)
        Me.lblInserisciDati.Name = "lblInserisciDati"
        Me.lblInserisciDati.Size = New System.Drawing.Size(39, 13)
        Me.lblInserisciDati.TabIndex = 0
        Me.lblInserisciDati.Text = Global.My.Resources.lblInserisci
        '
        'lblInformazioniAutore
        '
        Me.lblInformazioniAutore.AutoSize = True
        Me.lblInformazioniAutore.Location = New System.Drawing.Point(5, 140)
        Me.lblInformazioniAutore.Name = "lblInformazioniAutore"
        Me.lblInformazioniAutore.Size = New System.Drawing.Size(39, 13)
        Me.lblInformazioniAutore.TabIndex = 9
        Me.lblInformazioniAutore.Text = Global.My.Resources.lblInserisci
        '
        'btn_Annulla
        '
        Me.btn_Annulla.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.btn_Annulla.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Annulla.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Annulla.ForeColor = System.Drawing.Color.Gainsboro
        Me.btn_Annulla.Location = New System.Drawing.Point(249, 274)
        Me.btn_Annulla.Name = "btn_Annulla"
        Me.btn_Annulla.Size = New System.Drawing.Size(170, 30)
        Me.btn_Annulla.TabIndex = 18
        Me.btn_Annulla.Text = "Cancel"
        Me.btn_Annulla.UseVisualStyleBackColor = False
        '
        'ModuleCreatorForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(418, 304)
        Me.Controls.Add(Me.btn_Annulla)
        Me.Controls.Add(Me.txt_version)
        Me.Controls.Add(Me.lblInformazioniAutore)
        Me.Controls.Add(Me.lbl_Versione)
        Me.Controls.Add(Me.btn_sfoglia_folder)
        Me.Controls.Add(Me.txt_sitoweb)
        Me.Controls.Add(Me.lblInserisciDati)
        Me.Controls.Add(Me.lbl_sitoweb)
        Me.Controls.Add(Me.btn_sfoglia_nome)
        Me.Controls.Add(Me.txt_autore)
        Me.Controls.Add(Me.lbl_autore)
        Me.Controls.Add(Me.btnAiuto)
        Me.Controls.Add(Me.txt_cartella)
        Me.Controls.Add(Me.lbl_folder)
        Me.Controls.Add(Me.btn_crea_modulo)
        Me.Controls.Add(Me.txt_nome_file)
        Me.Controls.Add(Me.lbl_nome_file)
        Me.Controls.Add(Me.pbox_SelezionaSoftware)
        Me.Controls.Add(Me.txt_nome_software)
        Me.Controls.Add(Me.lbl_software_name)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Creazione_Modulo"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Simple Module Creation"
        CType(Me.pbox_SelezionaSoftware, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt_nome_software As System.Windows.Forms.TextBox
    Friend WithEvents lbl_software_name As System.Windows.Forms.Label
    Friend WithEvents txt_nome_file As System.Windows.Forms.TextBox
    Friend WithEvents lbl_nome_file As System.Windows.Forms.Label
    Friend WithEvents txt_cartella As System.Windows.Forms.TextBox
    Friend WithEvents lbl_folder As System.Windows.Forms.Label
    Friend WithEvents btn_sfoglia_folder As System.Windows.Forms.Button
    Friend WithEvents btn_sfoglia_nome As System.Windows.Forms.Button
    Friend WithEvents btn_crea_modulo As System.Windows.Forms.Button
    Friend WithEvents txt_sitoweb As System.Windows.Forms.TextBox
    Friend WithEvents lbl_sitoweb As System.Windows.Forms.Label
    Friend WithEvents txt_autore As System.Windows.Forms.TextBox
    Friend WithEvents lbl_autore As System.Windows.Forms.Label
    Friend WithEvents txt_version As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Versione As System.Windows.Forms.Label
    Friend WithEvents Search_Name As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Save_NewModule As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Search_Folder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnAiuto As System.Windows.Forms.Button
    Friend WithEvents pbox_SelezionaSoftware As System.Windows.Forms.PictureBox
    Friend WithEvents lblInserisciDati As System.Windows.Forms.Label
    Friend WithEvents lblInformazioniAutore As System.Windows.Forms.Label
    Friend WithEvents btn_Annulla As System.Windows.Forms.Button
End Class
