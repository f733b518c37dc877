''' <summary>
''' Sets up the About screen when it loads: menu texts are localized, the version label is overlaid
''' on a picture, three social icons are loaded, and the changelog text is chosen from a language
''' value stored in the registry. Each icon opens its link on click, shows a hand cursor while
''' hovered and the default cursor after the mouse leaves.
''' </summary>
Public NotInheritable Class AboutForm
    Sub New()

        ' Questa chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub

    Private Sub AboutForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MenuTextLocalizer.ApplyMenuTexts()

        ' Making the label a child of the picture box lets its transparent back color show the
        ' picture behind it, and makes the location (134, 6) relative to that picture box.
        VersionLabel.Parent = SelectSoftwarePictureBox
        VersionLabel.BackColor = Color.Transparent
        VersionLabel.ForeColor = Color.Gainsboro
        VersionLabel.Location = New Point(134, 6)

        FacebookPictureBox.Image = My.Resources.facebook
        TwitterPictureBox.Image = My.Resources.twitter
        YoutubePictureBox.Image = My.Resources.youtube
        ' Centers the label under a point 27 pixels right of the Twitter icon's left edge, e.g.
        ' icon Left 100 and label width 40 give 127 - 20 = 107.
        FollowUsLabel.Left = Math.Round((TwitterPictureBox.Left + 27) - (FollowUsLabel.Width / 2))

        Dim valorepath As String = CStr(My.Computer.Registry.GetValue(UiText.LanguageRegistryKey(), UiText.LanguageRegistryValue(), UiText.LanguageRegistryDefault()))
        ' Only an exact match with the changelog language value picks the translated text; any
        ' other value picks the plain changelog.
        If valorepath = UiText.ChangelogLanguageValue() Then
            ChangelogTextBox.Text = LocalizedResources.ChangelogTranslated
        Else
            ChangelogTextBox.Text = LocalizedResources.Changelog
        End If

        ' Leaves the caret at the start with nothing selected.
        ChangelogTextBox.Select(0, 0)
    End Sub

    Private Sub FacebookPictureBox_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles FacebookPictureBox.MouseHover
        Me.FacebookPictureBox.Cursor = Cursors.Hand
    End Sub
    Private Sub FacebookPictureBox_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FacebookPictureBox.Click
        ' The link string is handed to the shell, which opens it with its default handler.
        Process.Start(UiText.FacebookLink())

    End Sub
    Private Sub TwitterPictureBox_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TwitterPictureBox.Click
        Process.Start(UiText.TwitterLink())

    End Sub
    Private Sub YoutubePictureBox_Click(ByVal sender As Object, ByVal e As EventArgs) Handles YoutubePictureBox.Click
        Process.Start(UiText.YoutubeLink())

    End Sub

    Private Sub TwitterPictureBox_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles TwitterPictureBox.MouseHover
        Me.TwitterPictureBox.Cursor = Cursors.Hand
    End Sub

    Private Sub YoutubePictureBox_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles YoutubePictureBox.MouseHover
        Me.YoutubePictureBox.Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' Undoes the hand cursor set on hover.
    ''' </summary>
    Private Sub FacebookPictureBox_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles FacebookPictureBox.MouseLeave
        Me.FacebookPictureBox.Cursor = Cursors.Default
    End Sub
    Private Sub TwitterPictureBox_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles TwitterPictureBox.MouseLeave
        Me.TwitterPictureBox.Cursor = Cursors.Default
    End Sub
    Private Sub YoutubePictureBox_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles YoutubePictureBox.MouseLeave
        Me.YoutubePictureBox.Cursor = Cursors.Default
    End Sub
End Class
