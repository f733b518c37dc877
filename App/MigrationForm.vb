''' <summary>
''' Lets the user pick a source chat client and a compatible destination, choose a backup file to
''' read and a file to write, and then converts one into the other through a Migration.migration
''' object. The start button first checks that the backup's stored comment names the selected
''' source. It then disables the inputs and starts the conversion. TimerMigrazione polls
''' StatoConversione on the same object until it reports a final status, then shows a message and
''' re-enables the inputs.
''' </summary>
Public Class MigrationForm

    ''' <summary>
    ''' Single instance shared by the start handler and the timer, so the status read on each tick
    ''' belongs to the conversion started on this object.
    ''' </summary>
    Private oMigration As New Migration.migration

    Private Sub MigrationForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MenuTextLocalizer.ApplyMenuTexts()
        ' Moving from no selection to index 0 raises SelectedIndexChanged, which fills the
        ' destination list before the form appears; the source list must already hold items or
        ' this assignment throws.
        cmbMigrationSource.SelectedIndex = 0
        ' Reparenting onto the picture box makes the Transparent background show the picture box
        ' image, and the location below is measured from the picture box's corner.
        lblMigrazioneOrigine.Parent = pbox_SelezionaSoftware
        lblMigrazioneOrigine.BackColor = Color.Transparent
        lblMigrazioneOrigine.ForeColor = Color.Gainsboro
        lblMigrazioneOrigine.Location = New Point(5, 7)
        txtFileOrigine.Text = ""
        txtFileDestinazione.Text = ""
    End Sub

    Private Sub cmbMigrationSource_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMigrationSource.SelectedIndexChanged
        Dim indice As Integer
        Dim sorgente As String
        indice = cmbMigrationSource.SelectedIndex
        ' Items are matched by their text against the resource strings, so each source item must
        ' equal one of those strings exactly; an unmatched item leaves the destination list empty.
        sorgente = cmbMigrationSource.Items(indice).ToString
        ' Cleared first so entries from the previous source never mix with the new ones.
        cmbMigrationDestination.Items.Clear()
        Select Case sorgente
            Case My.Resources.Resources.MigrazioneEmesene
                cmbMigrationDestination.Items.Add(My.Resources.Resources.MigrazioneAdium)
                cmbMigrationDestination.Items.Add(My.Resources.Resources.MigrazioneGaim)
                ' Every branch preselects the first destination so the destination text is never
                ' empty for a matched source; Kopete and File offer only each other.
                cmbMigrationDestination.SelectedIndex = 0
            Case My.Resources.Resources.MigrazionePidgin
                cmbMigrationDestination.Items.Add(My.Resources.Resources.MigrazioneAmsn)
                cmbMigrationDestination.Items.Add(My.Resources.Resources.MigrazioneLicq)
                cmbMigrationDestination.Items.Add(My.Resources.Resources.MigrazioneEmeseneAndKopete)
                cmbMigrationDestination.SelectedIndex = 0
            Case My.Resources.Resources.MigrazioneLicq
                cmbMigrationDestination.Items.Add(My.Resources.Resources.MigrazioneAmsn)
                cmbMigrationDestination.Items.Add(My.Resources.Resources.MigrazionePidgin)
                cmbMigrationDestination.Items.Add(My.Resources.Resources.MigrazioneEmeseneAndKopete)
                cmbMigrationDestination.SelectedIndex = 0
            Case My.Resources.Resources.MigrazioneAdium
                cmbMigrationDestination.Items.Add(My.Resources.Resources.MigrazioneEmesene)
                cmbMigrationDestination.Items.Add(My.Resources.Resources.MigrazioneGaim)
                cmbMigrationDestination.SelectedIndex = 0
            Case My.Resources.Resources.MigrazioneGaim
                cmbMigrationDestination.Items.Add(My.Resources.Resources.MigrazioneAdium)
                cmbMigrationDestination.Items.Add(My.Resources.Resources.MigrazioneEmesene)
                cmbMigrationDestination.SelectedIndex = 0
            Case My.Resources.Resources.MigrazioneKopete
                cmbMigrationDestination.Items.Add(My.Resources.Resources.MigrazioneFile)
                cmbMigrationDestination.SelectedIndex = 0
            Case My.Resources.Resources.MigrazioneFile
                cmbMigrationDestination.Items.Add(My.Resources.Resources.MigrazioneKopete)
                cmbMigrationDestination.SelectedIndex = 0
            Case My.Resources.Resources.MigrazioneAmsn
                cmbMigrationDestination.Items.Add(My.Resources.Resources.MigrazioneLicq)
                cmbMigrationDestination.Items.Add(My.Resources.Resources.MigrazionePidgin)
                cmbMigrationDestination.Items.Add(My.Resources.Resources.MigrazioneEmeseneAndKopete)
                cmbMigrationDestination.SelectedIndex = 0
            Case My.Resources.Resources.MigrazioneEmeseneAndKopete
                cmbMigrationDestination.Items.Add(My.Resources.Resources.MigrazioneAmsn)
                cmbMigrationDestination.Items.Add(My.Resources.Resources.MigrazioneLicq)
                cmbMigrationDestination.Items.Add(My.Resources.Resources.MigrazionePidgin)
                cmbMigrationDestination.SelectedIndex = 0
        End Select
    End Sub

    Private Sub btnFileOrigine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileOrigine.Click
        If CaricaBackup.ShowDialog() = DialogResult.OK Then
            txtFileOrigine.Text = CaricaBackup.FileName
        End If
    End Sub

    Private Sub btnFileDestinazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileDestinazione.Click
        ' Suggests the destination name as the default file name in the save dialog.
        SalvaBackup.FileName = cmbMigrationDestination.Text
        If SalvaBackup.ShowDialog() = DialogResult.OK Then
            txtFileDestinazione.Text = SalvaBackup.FileName
        End If
    End Sub

    Private Sub txtFileDestinazione_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFileDestinazione.MouseHover
        tipMigrazione.Active = True
        ' The full path may not fit in the box, so hovering shows it after a 200 ms delay.
        tipMigrazione.InitialDelay = 200
        tipMigrazione.ReshowDelay = 200
        tipMigrazione.Show(txtFileDestinazione.Text, sender)
    End Sub

    Private Sub txtFileOrigine_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFileOrigine.MouseHover
        tipMigrazione.Active = True
        tipMigrazione.InitialDelay = 200
        tipMigrazione.ReshowDelay = 200
        tipMigrazione.Show(txtFileOrigine.Text, sender)
    End Sub

    ' Lancia la migrazione da un Engine ad un Altro ( solo tra quelli compatibili)

    Private Sub btnAvvia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvvia.Click
        ' Controllo Correttezza Programma Quale Migrare
        Dim risultato As String
        ' Returns an error code, an empty string, or the program name recorded in the backup,
        ' which is then compared with the selected source text.
        risultato = oMigration.LeggiCommentoBackup(txtFileOrigine.Text)
        Select Case risultato
            Case "HBR_FILENOTEXISTS"
                MessageBox.Show(LocalizedText.Error007Text)
                Exit Sub
            Case "HBR_ERROR"
                MessageBox.Show(LocalizedText.Error011Text)
                Exit Sub
        End Select
        ' For example, source "A" with a backup commented "B" fails this test and shows both
        ' names, filling {0} with "A" and {1} with "B"; a matching name passes straight to the
        ' migration.
        If cmbMigrationSource.Text <> risultato Then
            ' An empty comment means the backup names no program, so the product version is shown
            ' instead of a name comparison.
            If risultato = "" Then
                MessageBox.Show(String.Format(LocalizedText.Error012Text, ProgramInfo.ProductVersion))
                Exit Sub
            End If
            MessageBox.Show(String.Format(LocalizedText.Error013Text & vbCrLf & LocalizedText.SelectedSoftwareText & vbCrLf & LocalizedText.SelectedBackupText, cmbMigrationSource.Text, risultato))
            Exit Sub
        End If

        ' Avvio Migrazione
        TimerMigrazione.Enabled = True
        ' The timer is started and the inputs are locked before the conversion call, so polling is
        ' already running; if the call returns only after finishing, the first tick still reads
        ' the final status.
        TimerMigrazione.Start()
        DisableInputs()
        ' The destination combo's text selects the target format, and the destination path may
        ' still be empty here because nothing above checks it.
        oMigration.MigrazioneBackupStessoEngine(txtFileOrigine.Text, txtFileDestinazione.Text, cmbMigrationDestination.Text)

    End Sub

    ''' <summary>
    ''' Locks every setting while a conversion runs; EnableInputs below must unlock exactly the same
    ''' controls.
    ''' </summary>
    Public Sub DisableInputs()
        cmbMigrationSource.Enabled = False
        cmbMigrationDestination.Enabled = False
        txtFileDestinazione.Enabled = False
        txtFileOrigine.Enabled = False
        btnAvvia.Enabled = False
        btnFileOrigine.Enabled = False
        btnFileDestinazione.Enabled = False
    End Sub

    Public Sub EnableInputs()
        cmbMigrationSource.Enabled = True
        cmbMigrationDestination.Enabled = True
        txtFileDestinazione.Enabled = True
        txtFileOrigine.Enabled = True
        btnAvvia.Enabled = True
        btnFileOrigine.Enabled = True
        btnFileDestinazione.Enabled = True
    End Sub

    Private Sub TimerMigrazione_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerMigrazione.Tick
        Dim stato As Integer
        ' Codes 3 to 6 keep polling, 99 reports completion, and 1, 2, 7, 8 and 9 are failures. Any
        ' other value, including 0, leaves the timer running with the inputs still disabled.
        stato = oMigration.StatoConversione
        Select Case stato
            Case 1
                ' Each final case stops the timer before the modal message box, so further ticks
                ' cannot stack more messages while it is open.
                TimerMigrazione.Stop()
                TimerMigrazione.Enabled = False
                ' Shows the same text that btnAvvia_Click uses for a missing backup file.
                MessageBox.Show(LocalizedText.Error007Text)
                EnableInputs()
            Case 2
                TimerMigrazione.Stop()
                TimerMigrazione.Enabled = False
                MessageBox.Show(LocalizedText.Error008Text)
                EnableInputs()
                Exit Sub
            Case 3, 4, 5, 6
                Exit Sub
            Case 7
                TimerMigrazione.Stop()
                TimerMigrazione.Enabled = False
                MessageBox.Show(LocalizedText.Error009Text)
                EnableInputs()
                Exit Sub
            Case 8
                TimerMigrazione.Stop()
                TimerMigrazione.Enabled = False
                ' Codes 7 and 8 end the same way and show the same message.
                MessageBox.Show(LocalizedText.Error009Text)
                EnableInputs()
                Exit Sub
            Case 9
                TimerMigrazione.Stop()
                TimerMigrazione.Enabled = False
                MessageBox.Show(LocalizedText.Error010Text)
                EnableInputs()
                Exit Sub
            Case 99
                TimerMigrazione.Stop()
                TimerMigrazione.Enabled = False
                ' Code 99 is the only status that shows a notice rather than an error.
                MessageBox.Show(LocalizedText.Notice004Text)
                EnableInputs()
        End Select
    End Sub
End Class
