' Lets the user pick the interface language from the XML language files in the application's
' language folder, store the choice in the registry and show the matching flag. On load, every
' file matching the search pattern is read, and its display name is added to the combo box. The
' entry whose file-name code equals the stored registry value is selected. On confirmation, the
' chosen name is mapped to a code, either through the fixed branches or by rescanning the files.
' The code is written to the registry, and the localized texts and menus are then reloaded.
Imports System.IO
Imports System.Resources
Imports System.Xml


Partial Public NotInheritable Class LanguageForm


    ''' <summary>
    ''' Flag loader shared by both handlers; CaricaBandiera takes a language code and returns the
    ''' image shown in pbox_bandiera.
    ''' </summary>
    Dim bandiere As resources.resources = New resources.resources()


    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "LanguageForm"

    ''' <summary>
    ''' Fills the combo from the language files and preselects the stored language; any failure
    ''' while reading files ends with the exception message and leaves the list partly filled.
    ''' </summary>
    Private Sub LanguageForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        MenuTextLocalizer.ApplyMenuTexts()

        Dim search As String() = {Globals.data_directory_cat + "elenco_1_*.xml"}
        Dim result = My.Computer.FileSystem.GetFiles(My.Application.Info.DirectoryPath & Globals.v_cartella_lingue, FileIO.SearchOption.SearchTopLevelOnly, search)

        Try

            If result.Count > 0 Then

                ' Cleared before refilling so the combo never holds entries from an earlier fill.
                combo_scelta_lingua.Items.Clear()

                ' One XmlDocument is reused; each Load replaces the previous file's content.
                Dim leggiLingue As New XmlDocument()

                Dim lingua_attuale As String

                ' Falls back to English, as LocalizedText.LoadLanguage does, when the language value is absent
                ' from the registry.
                lingua_attuale = My.Computer.Registry.GetValue(Globals.v_start_register & Globals.v_config_register, Globals.v_config_lingua_H, Globals.v_lingua_inglese)

                For i = 0 To result.Count - 1

                    leggiLingue.Load(result(i))

                    ' The combo shows the first messaggi_nome_lingua element of each file. If a
                    ' file lacks it, the exception ends the loop with its message and later files
                    ' are not listed.
                    combo_scelta_lingua.Items.Add(leggiLingue.GetElementsByTagName("messaggi_nome_lingua").Item(0).InnerText)

                    ' Keeps the last seven characters of the path, so a file ending
                    ' "elenco_1_ABC.xml" gives "ABC.xml". A path shorter than seven characters
                    ' throws and is caught below.
                    Dim risultato1 As String = result(i).Remove(0, result(i).Length - 7)

                    ' Removing four characters from index 3 strips ".xml", leaving the
                    ' three-character code "ABC" that is compared with the registry value.
                    risultato1 = risultato1.Remove(3, 4)

                    If risultato1 = lingua_attuale Then

                        ' selezionare la lingua attuale
                        combo_scelta_lingua.SelectedItem = leggiLingue.GetElementsByTagName("messaggi_nome_lingua").Item(0).InnerText

                        ' The flag is set only for the matching file; if no file matches, the
                        ' combo has no selection and the image keeps its designer value.
                        pbox_bandiera.Image = bandiere.CaricaBandiera(risultato1)


                    End If

                Next

            Else

                ' No language file found: the combo keeps its designer items and an error box is
                ' shown.
                MessageBox.Show(Globals.cartella_elenco_lingue_non_trovata, Globals.menu_messagebox_attenzione, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


        ' Making the picture box the label's parent lets the transparent back colour show the
        ' picture behind it; Location is then relative to the picture box.
        lblLingua.Parent = pbox_SelezionaSoftware
        lblLingua.BackColor = Color.Transparent
        lblLingua.ForeColor = Color.Gainsboro
        lblLingua.Location = New Point(5, 8)

    End Sub


    ''' <summary>
    ''' Maps the combo text to a language code, stores it and shows its flag, then reloads texts and
    ''' menus. Each branch compares the text exactly, so it must equal the display name read from
    ''' the file.
    ''' </summary>
    Private Sub button_imposta_lingua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_imposta_lingua.Click

        Dim lingua As String = combo_scelta_lingua.Text

        Try
            If lingua = "Engish" Then

                My.Computer.Registry.SetValue(Globals.v_start_register & Globals.v_config_register, Globals.v_config_lingua_H, Globals.v_lingua_inglese)

                pbox_bandiera.Image = bandiere.CaricaBandiera(Globals.v_lingua_inglese)

            ElseIf lingua = "Italiano" Then

                My.Computer.Registry.SetValue(Globals.v_start_register & Globals.v_config_register, Globals.v_config_lingua_H, Globals.v_lingua_italiano)

                pbox_bandiera.Image = bandiere.CaricaBandiera(Globals.v_lingua_italiano)

            ElseIf lingua = "Français" Then

                My.Computer.Registry.SetValue(Globals.v_start_register & Globals.v_config_register, Globals.v_config_lingua_H, Globals.v_lingua_francese)

                pbox_bandiera.Image = bandiere.CaricaBandiera(Globals.v_lingua_francese)

            ElseIf lingua = "Español" Then

                My.Computer.Registry.SetValue(Globals.v_start_register & Globals.v_config_register, Globals.v_config_lingua_H, Globals.v_lingua_spagnolo)

                pbox_bandiera.Image = bandiere.CaricaBandiera(Globals.v_lingua_spagnolo)

            ElseIf lingua = "Deutsch" Then

                My.Computer.Registry.SetValue(Globals.v_start_register & Globals.v_config_register, Globals.v_config_lingua_H, Globals.v_lingua_tedesco)

                pbox_bandiera.Image = bandiere.CaricaBandiera(Globals.v_lingua_tedesco)

            ElseIf lingua = "Polski" Then

                My.Computer.Registry.SetValue(Globals.v_start_register & Globals.v_config_register, Globals.v_config_lingua_H, Globals.v_lingua_polacco)

                pbox_bandiera.Image = bandiere.CaricaBandiera(Globals.v_lingua_polacco)

            ElseIf lingua = "Português" Then

                My.Computer.Registry.SetValue(Globals.v_start_register & Globals.v_config_register, Globals.v_config_lingua_H, Globals.v_lingua_portoghese)

                pbox_bandiera.Image = bandiere.CaricaBandiera(Globals.v_lingua_portoghese)

            ElseIf lingua = "русский" Then

                My.Computer.Registry.SetValue(Globals.v_start_register & Globals.v_config_register, Globals.v_config_lingua_H, Globals.v_lingua_russo)

                pbox_bandiera.Image = bandiere.CaricaBandiera(Globals.v_lingua_russo)

            ElseIf lingua = "한국어" Then

                My.Computer.Registry.SetValue(Globals.v_start_register & Globals.v_config_register, Globals.v_config_lingua_H, Globals.v_lingua_coreano)

                pbox_bandiera.Image = bandiere.CaricaBandiera(Globals.v_lingua_coreano)

            ElseIf lingua = "中文（傳統）" Then

                My.Computer.Registry.SetValue(Globals.v_start_register & Globals.v_config_register, Globals.v_config_lingua_H, Globals.v_lingua_cinese_t)

                pbox_bandiera.Image = bandiere.CaricaBandiera(Globals.v_lingua_cinese_t)

            ElseIf lingua = "中文（简体）" Then

                My.Computer.Registry.SetValue(Globals.v_start_register & Globals.v_config_register, Globals.v_config_lingua_H, Globals.v_lingua_cinese_s)

                pbox_bandiera.Image = bandiere.CaricaBandiera(Globals.v_lingua_cinese_s)

            ElseIf lingua = "Danship" Then

                My.Computer.Registry.SetValue(Globals.v_start_register & Globals.v_config_register, Globals.v_config_lingua_H, Globals.v_lingua_danship)

                pbox_bandiera.Image = bandiere.CaricaBandiera(Globals.v_lingua_danship)

            ElseIf lingua = "Romanian" Then

                My.Computer.Registry.SetValue(Globals.v_start_register & Globals.v_config_register, Globals.v_config_lingua_H, Globals.v_lingua_romanian)

                pbox_bandiera.Image = bandiere.CaricaBandiera(Globals.v_lingua_romanian)

            ElseIf lingua = "Dutch" Then

                My.Computer.Registry.SetValue(Globals.v_start_register & Globals.v_config_register, Globals.v_config_lingua_H, Globals.v_lingua_dutch)

                pbox_bandiera.Image = bandiere.CaricaBandiera(Globals.v_lingua_dutch)

            ElseIf lingua = "Vietnamino" Then

                My.Computer.Registry.SetValue(Globals.v_start_register & Globals.v_config_register, Globals.v_config_lingua_H, Globals.v_lingua_vietnamino)

                pbox_bandiera.Image = bandiere.CaricaBandiera(Globals.v_lingua_vietnamino)

            ElseIf lingua = "Lingua_16" Then

                ' These two entries store fixed codes directly instead of Globals constants.
                My.Computer.Registry.SetValue(Globals.v_start_register & Globals.v_config_register, Globals.v_config_lingua_H, "L16")

                pbox_bandiera.Image = bandiere.CaricaBandiera("L16")

            ElseIf lingua = "Lingua_17" Then

                My.Computer.Registry.SetValue(Globals.v_start_register & Globals.v_config_register, Globals.v_config_lingua_H, "L17")

                pbox_bandiera.Image = bandiere.CaricaBandiera("L17")

            Else

                ' controllo se vi sono delle lingue aggiunte dagli utenti
                Dim search As String() = {Globals.data_directory_cat + "elenco_1_*.xml"}
                ' Same scan as in the Load handler; names not covered by the fixed branches are
                ' matched against each file's display name here.
                Dim result = My.Computer.FileSystem.GetFiles(My.Application.Info.DirectoryPath & Globals.v_cartella_lingue, FileIO.SearchOption.SearchTopLevelOnly, search)

                If result.Count > 0 Then

                    ' vi sono delle lingue installate manualmente
                    ' quindi in primis la copia nella cartella registry
                    Dim leggiLingue As New XmlDocument()

                    For i = 0 To result.Count - 1

                        leggiLingue.Load(result(i))

                        If lingua = leggiLingue.GetElementsByTagName("messaggi_nome_lingua").Item(0).InnerText Then

                            ' Same derivation as in the Load handler, path tail minus ".xml", so
                            ' the two must stay in step.
                            Dim risultato1 As String = result(i).Remove(0, result(i).Length - 7)

                            risultato1 = risultato1.Remove(3, 4)

                            My.Computer.Registry.SetValue(Globals.v_start_register & Globals.v_config_register, Globals.v_config_lingua_H, risultato1)

                            pbox_bandiera.Image = bandiere.CaricaBandiera(risultato1)

                            ' The first file with a matching name wins; if none matches, nothing
                            ' is written and the stored language stays as it was.
                            Exit For
                        End If

                    Next

                End If

            End If

        Catch ex As Exception

            ' Any failure in the registry write, file scan or flag load shows the localized error
            ' text instead of the exception message.
            MessageBox.Show(LocalizedText.LanguageErrorText)

        End Try

        ' Runs even after an error, so the language currently stored in the registry, old or new,
        ' is reloaded before the menu texts are applied again.
        LocalizedText.LoadLanguage()
        MenuTextLocalizer.ApplyMenuTexts()
    End Sub

    ' il link nella finestra di dialogo del nostro sito
    Private Sub label_sitoweb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles label_sitoweb.Click

        ' Process.Start with an address opens it in the system's default handler for that address
        ' type.
        System.Diagnostics.Process.Start(LocalizedText.WebsiteAddress)

    End Sub

    Private Sub label_sitoweb_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles label_sitoweb.MouseHover

        ' Hover styling makes the label look like a link.
        label_sitoweb.ForeColor = System.Drawing.Color.Blue
        label_sitoweb.Cursor = System.Windows.Forms.Cursors.Hand


    End Sub

    Private Sub label_sitoweb_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles label_sitoweb.MouseLeave

        ' Leaving restores fixed black and the default cursor, not whatever colour the label had
        ' before hovering.
        label_sitoweb.ForeColor = System.Drawing.Color.Black
        label_sitoweb.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

#End Region


End Class
