<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SoftwareOptimizerForm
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
        Me.listSoftwareOptimization = New System.Windows.Forms.CheckedListBox()
        Me.btn_Ottimizza = New System.Windows.Forms.Button()
        Me.listSoftwareInfo = New System.Windows.Forms.ListBox()
        Me.btnScansiona = New System.Windows.Forms.Button()
        Me.lblSelezionaSoftware = New System.Windows.Forms.Label()
        Me.cmb_SoftwareOttimizzazione = New System.Windows.Forms.ComboBox()
        Me.pbox_SelezionaSoftware = New System.Windows.Forms.PictureBox()
        Me.lblInformazioniSoftware = New System.Windows.Forms.Label()
        Me.lblOttimizzazioni = New System.Windows.Forms.Label()
        CType(Me.pbox_SelezionaSoftware, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'listSoftwareOptimization
        '
        Me.listSoftwareOptimization.FormattingEnabled = True
        Me.listSoftwareOptimization.HorizontalScrollbar = True
        Me.listSoftwareOptimization.Location = New System.Drawing.Point(8, 203)
        Me.listSoftwareOptimization.Name = UiText.ahp()
        Me.listSoftwareOptimization.Size = New System.Drawing.Size(523, 123)
        Me.listSoftwareOptimization.TabIndex = 6
        '
        'btn_Ottimizza
        '
        Me.btn_Ottimizza.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.btn_Ottimizza.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btn_Ottimizza.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Ottimizza.Font = New System.Drawing.Font(UiText.tm(), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Ottimizza.ForeColor = System.Drawing.Color.Gainsboro
        Me.btn_Ottimizza.Location = New System.Drawing.Point(0, 344)
        Me.btn_Ottimizza.Name = UiText.ahq()
        Me.btn_Ottimizza.Size = New System.Drawing.Size(544, 32)
        Me.btn_Ottimizza.TabIndex = 7
        Me.btn_Ottimizza.Text = UiText.aho()
        Me.btn_Ottimizza.UseVisualStyleBackColor = False
        '
        'listSoftwareInfo
        '
        Me.listSoftwareInfo.FormattingEnabled = True
        Me.listSoftwareInfo.HorizontalScrollbar = True
        Me.listSoftwareInfo.ItemHeight = 14
        Me.listSoftwareInfo.Location = New System.Drawing.Point(8, 58)
        Me.listSoftwareInfo.Name = UiText.ahe()
        Me.listSoftwareInfo.Size = New System.Drawing.Size(523, 116)
        Me.listSoftwareInfo.TabIndex = 4
        '
        'btnScansiona
        '
        Me.btnScansiona.BackColor = System.Drawing.Color.Gainsboro
        Me.btnScansiona.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnScansiona.Location = New System.Drawing.Point(462, 3)
        Me.btnScansiona.Name = UiText.ahf()
        Me.btnScansiona.Size = New System.Drawing.Size(75, 25)
        Me.btnScansiona.TabIndex = 2
        Me.btnScansiona.Text = UiText.ahg()
        Me.btnScansiona.UseVisualStyleBackColor = False
        '
        'lblSelezionaSoftware
        '
        Me.lblSelezionaSoftware.AutoSize = True
        Me.lblSelezionaSoftware.Location = New System.Drawing.Point(12, 9)
        Me.lblSelezionaSoftware.Name = UiText.ahh()
        Me.lblSelezionaSoftware.Size = New System.Drawing.Size(125, 14)
        Me.lblSelezionaSoftware.TabIndex = 0
        Me.lblSelezionaSoftware.Text = UiText.ahi()
        '
        'cmb_SoftwareOttimizzazione
        '
        Me.cmb_SoftwareOttimizzazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SoftwareOttimizzazione.FormattingEnabled = True
        Me.cmb_SoftwareOttimizzazione.Items.AddRange(New Object() {UiText.yz(), UiText.yy(), UiText.za(), UiText.zb(), UiText.ye(), UiText.zc(), UiText.xe(), UiText.zd()})
        Me.cmb_SoftwareOttimizzazione.Location = New System.Drawing.Point(263, 5)
        Me.cmb_SoftwareOttimizzazione.Name = UiText.ahj()
        Me.cmb_SoftwareOttimizzazione.Size = New System.Drawing.Size(193, 22)
        Me.cmb_SoftwareOttimizzazione.TabIndex = 1
        '
        'pbox_SelezionaSoftware
        '
        Me.pbox_SelezionaSoftware.BackColor = System.Drawing.Color.Transparent
        Me.pbox_SelezionaSoftware.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbox_SelezionaSoftware.Image = CType(LocalizedResources.Badge, System.Drawing.Image)
        Me.pbox_SelezionaSoftware.Location = New System.Drawing.Point(1, 0)
        Me.pbox_SelezionaSoftware.Name = UiText.uu()
        Me.pbox_SelezionaSoftware.Size = New System.Drawing.Size(600, 32)
        Me.pbox_SelezionaSoftware.TabIndex = 21
        Me.pbox_SelezionaSoftware.TabStop = False
        '
        'lblInformazioniSoftware
        '
        Me.lblInformazioniSoftware.AutoSize = True
        Me.lblInformazioniSoftware.Location = New System.Drawing.Point(5, 40)
        Me.lblInformazioniSoftware.Name = UiText.ahk()
        Me.lblInformazioniSoftware.Size = New System.Drawing.Size(130, 14)
        Me.lblInformazioniSoftware.TabIndex = 3
        Me.lblInformazioniSoftware.Text = UiText.ahl()
        '
        'lblOttimizzazioni
        '
        Me.lblOttimizzazioni.AutoSize = True
        Me.lblOttimizzazioni.Location = New System.Drawing.Point(5, 186)
        Me.lblOttimizzazioni.Name = UiText.ahm()
        Me.lblOttimizzazioni.Size = New System.Drawing.Size(86, 14)
        Me.lblOttimizzazioni.TabIndex = 5
        Me.lblOttimizzazioni.Text = UiText.ahn()
        '
        'SoftwareOptimizerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(544, 376)
        Me.Controls.Add(Me.lblOttimizzazioni)
        Me.Controls.Add(Me.lblInformazioniSoftware)
        Me.Controls.Add(Me.listSoftwareInfo)
        Me.Controls.Add(Me.btnScansiona)
        Me.Controls.Add(Me.listSoftwareOptimization)
        Me.Controls.Add(Me.cmb_SoftwareOttimizzazione)
        Me.Controls.Add(Me.lblSelezionaSoftware)
        Me.Controls.Add(Me.btn_Ottimizza)
        Me.Controls.Add(Me.pbox_SelezionaSoftware)
        Me.Font = New System.Drawing.Font(UiText.tm(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = UiText.aho()
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = UiText.aho()
        CType(Me.pbox_SelezionaSoftware, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents listSoftwareOptimization As System.Windows.Forms.CheckedListBox
    Friend WithEvents btn_Ottimizza As System.Windows.Forms.Button
    Friend WithEvents listSoftwareInfo As System.Windows.Forms.ListBox
    Friend WithEvents btnScansiona As System.Windows.Forms.Button
    Friend WithEvents lblSelezionaSoftware As System.Windows.Forms.Label
    Friend WithEvents cmb_SoftwareOttimizzazione As System.Windows.Forms.ComboBox
    Friend WithEvents pbox_SelezionaSoftware As System.Windows.Forms.PictureBox
    Friend WithEvents lblInformazioniSoftware As System.Windows.Forms.Label
    Friend WithEvents lblOttimizzazioni As System.Windows.Forms.Label
End Class
