''' <summary>
''' Collects a module's author, website, version, software name, executable file name and folder,
''' then writes them as keys under three sections of an INI file that the user chooses in a save
''' dialog. The create handler checks minimum lengths, converts the folder with
''' ModArchiveTools.ToPortablePath, then writes each key. The browse buttons only fill the file-name
''' and folder boxes. Cancelling resets every field to its default before closing.
''' </summary>
Public Class ModuleCreatorForm

    Private Sub btn_crea_modulo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_crea_modulo.Click
        ' Any name or folder shorter than three characters, such as "ab", stops here before a
        ' dialog opens.
        If txt_nome_software.Text.Length < 3 Then
            MessageBox.Show(LocalizedText.SoftwareNameTooShortText, LocalizedText.ErrorCaption)
            Return
        End If
        If txt_cartella.Text.Length < 3 Then
            MessageBox.Show(LocalizedText.FolderTooShortText, LocalizedText.ErrorCaption)
            Return
        End If
        ' The converted path replaces the box text, so the later Folder key stores the converted
        ' form.
        txt_cartella.Text = ModArchiveTools.ToPortablePath(txt_cartella.Text)
        ' The dialog suggests the software name as the file name and opens in the "mod" folder
        ' beside the executable.
        Save_NewModule.FileName = txt_nome_software.Text
        Save_NewModule.InitialDirectory = My.Application.Info.DirectoryPath & "\mod"
        If Save_NewModule.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim t As New IniTools.IniFile
            t.WriteIniString(Save_NewModule.FileName, "Author Info", "Author", txt_autore.Text, False)
            t.WriteIniString(Save_NewModule.FileName, "Author Info", "Website", txt_sitoweb.Text, False)
            t.WriteIniString(Save_NewModule.FileName, "Program Info", "Version", txt_version.Text, False)
            t.WriteIniString(Save_NewModule.FileName, "Module Info", "Software", txt_nome_software.Text, False)
            t.WriteIniString(Save_NewModule.FileName, "Module Info", "FileName", txt_nome_file.Text, False)
            t.WriteIniString(Save_NewModule.FileName, "Module Info", "Folder", txt_cartella.Text, False)
            MessageBox.Show(LocalizedText.ModuleCreatedText, "", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

            Return
        End If
    End Sub
    Private Sub btn_sfoglia_nome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_sfoglia_nome.Click
        If Search_Name.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Keeps only the text after the last backslash, so "C:\Apps\tool.exe" gives
            ' "tool.exe". With no backslash, LastIndexOf is -1 and nothing is removed.
            txt_nome_file.Text = Search_Name.FileName.Remove(0, Search_Name.FileName.LastIndexOf("\") + 1)
        End If
    End Sub

    Private Sub btn_sfoglia_folder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_sfoglia_folder.Click
        If Search_Folder.ShowDialog = Windows.Forms.DialogResult.OK Then
            txt_cartella.Text = Search_Folder.SelectedPath
        End If
    End Sub

    Private Sub ModuleCreatorForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txt_version.Text = ProgramInfo.ProductName
        MenuTextLocalizer.ApplyMenuTexts()
        ' With the picture box as its parent, the transparent label shows the picture behind it,
        ' and (5, 8) is measured from the picture box.
        lblInserisciDati.Parent = pbox_SelezionaSoftware
        lblInserisciDati.BackColor = Color.Transparent
        lblInserisciDati.ForeColor = Color.Gainsboro
        lblInserisciDati.Location = New Point(5, 8)
    End Sub

    Private Sub btnAiuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAiuto.Click
        MainWindow.Show()
    End Sub

    Private Sub btn_Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Annulla.Click
        svuota_campi()
        Close()
    End Sub

    Private Sub svuota_campi()
        txt_autore.Text = ""
        txt_cartella.Text = ""
        txt_nome_file.Text = ""
        txt_nome_software.Text = ""
        txt_sitoweb.Text = "http://"
        txt_version.Text = ProgramInfo.ProductName
    End Sub

End Class
