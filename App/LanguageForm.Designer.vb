<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LanguageForm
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
        Me.button_imposta_lingua = New System.Windows.Forms.Button()
        Me.combo_scelta_lingua = New System.Windows.Forms.ComboBox()
        Me.pbox_SelezionaSoftware = New System.Windows.Forms.PictureBox()
        Me.pbox_bandiera = New System.Windows.Forms.PictureBox()
        Me.lblLingua = New System.Windows.Forms.Label()
        Me.label_sitoweb = New System.Windows.Forms.Label()
        Me.label_versione = New System.Windows.Forms.Label()
        Me.label_tradotto = New System.Windows.Forms.Label()
        Me.label_lingua = New System.Windows.Forms.Label()
        CType(Me.pbox_SelezionaSoftware, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbox_bandiera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'button_imposta_lingua
        '
        Me.button_imposta_lingua.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.button_imposta_lingua.Location = New System.Drawing.Point(298, 4)
        Me.button_imposta_lingua.Name = "button_imposta_lingua"
        Me.button_imposta_lingua.Size = New System.Drawing.Size(75, 23)
        Me.button_imposta_lingua.TabIndex = 2
        Me.button_imposta_lingua.Text = "OK"
        Me.button_imposta_lingua.UseVisualStyleBackColor = True
        '
        'combo_scelta_lingua
        '
        Me.combo_scelta_lingua.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_scelta_lingua.FormattingEnabled = True
        Me.combo_scelta_lingua.Location = New System.Drawing.Point(112, 5)
        Me.combo_scelta_lingua.Name = "combo_scelta_lingua"
        Me.combo_scelta_lingua.Size = New System.Drawing.Size(181, 21)
        Me.combo_scelta_lingua.TabIndex = 1
        '
        'pbox_SelezionaSoftware
        '
        Me.pbox_SelezionaSoftware.BackColor = System.Drawing.Color.Transparent
        Me.pbox_SelezionaSoftware.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbox_SelezionaSoftware.Image = LocalizedResources.Badge()
        Me.pbox_SelezionaSoftware.Location = New System.Drawing.Point(0, 0)
        Me.pbox_SelezionaSoftware.Name = "pbox_SelezionaSoftware"
        Me.pbox_SelezionaSoftware.Size = New System.Drawing.Size(600, 30)
        Me.pbox_SelezionaSoftware.TabIndex = 19
        Me.pbox_SelezionaSoftware.TabStop = False
        '
        'pbox_bandiera
        '
        Me.pbox_bandiera.BackColor = System.Drawing.Color.Transparent
        Me.pbox_bandiera.Location = New System.Drawing.Point(15, 36)
        Me.pbox_bandiera.Name = "pbox_bandiera"
        Me.pbox_bandiera.Size = New System.Drawing.Size(23, 20)
        Me.pbox_bandiera.TabIndex = 20
        Me.pbox_bandiera.TabStop = False
        '
        'lblLingua
        '
        Me.lblLingua.AutoSize = True
        Me.lblLingua.Location = New System.Drawing.Point(12, 9)
        Me.lblLingua.Name = "lblLingua"
        Me.lblLingua.Size = New System.Drawing.Size(42, 13)
        Me.lblLingua.TabIndex = 0
        Me.lblLingua.Text = "Lingua"
        '
        'label_sitoweb
        '
        Me.label_sitoweb.AutoSize = True
        Me.label_sitoweb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label_sitoweb.Location = New System.Drawing.Point(44, 81)
        Me.label_sitoweb.Name = "label_sitoweb"
        Me.label_sitoweb.Size = New System.Drawing.Size(122, 15)
        Me.label_sitoweb.TabIndex = 6
        Me.label_sitoweb.Text = "www.vendor.example"
        '
        'label_versione
        '
        Me.label_versione.AutoSize = True
        Me.label_versione.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label_versione.Location = New System.Drawing.Point(44, 66)
        Me.label_versione.Name = "label_versione"
        Me.label_versione.Size = New System.Drawing.Size(121, 15)
        Me.label_versione.TabIndex = 5
        Me.label_versione.Text = "Versione Software:"
        '
        'label_tradotto
        '
        Me.label_tradotto.AutoSize = True
        Me.label_tradotto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label_tradotto.Location = New System.Drawing.Point(44, 51)
        Me.label_tradotto.Name = "label_tradotto"
        Me.label_tradotto.Size = New System.Drawing.Size(73, 15)
        Me.label_tradotto.TabIndex = 4
        Me.label_tradotto.Text = "Tradotto da:"
        '
        'label_lingua
        '
        Me.label_lingua.AutoSize = True
        Me.label_lingua.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label_lingua.Location = New System.Drawing.Point(44, 36)
        Me.label_lingua.Name = "label_lingua"
        Me.label_lingua.Size = New System.Drawing.Size(46, 15)
        Me.label_lingua.TabIndex = 3
        Me.label_lingua.Text = "Lingua"
        '
        'LanguageForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(380, 117)
        Me.Controls.Add(Me.label_sitoweb)
        Me.Controls.Add(Me.label_versione)
        Me.Controls.Add(Me.label_tradotto)
        Me.Controls.Add(Me.label_lingua)
        Me.Controls.Add(Me.lblLingua)
        Me.Controls.Add(Me.pbox_bandiera)
        Me.Controls.Add(Me.combo_scelta_lingua)
        Me.Controls.Add(Me.button_imposta_lingua)
        Me.Controls.Add(Me.pbox_SelezionaSoftware)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutBox"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AboutBox"
        Me.TopMost = True
        CType(Me.pbox_SelezionaSoftware, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbox_bandiera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents button_imposta_lingua As System.Windows.Forms.Button
    Friend WithEvents combo_scelta_lingua As System.Windows.Forms.ComboBox
    Friend WithEvents pbox_SelezionaSoftware As System.Windows.Forms.PictureBox
    Friend WithEvents pbox_bandiera As System.Windows.Forms.PictureBox
    Friend WithEvents lblLingua As System.Windows.Forms.Label
    Friend WithEvents label_sitoweb As System.Windows.Forms.Label
    Friend WithEvents label_versione As System.Windows.Forms.Label
    Friend WithEvents label_tradotto As System.Windows.Forms.Label
    Friend WithEvents label_lingua As System.Windows.Forms.Label
End Class
