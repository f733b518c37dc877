' Lets the user pick a browser, show its cache sizes through CacheCleaner.ShowBrowserSizes and,
' after a Yes/No confirmation, run the matching CacheCleaner routine. The name captured at scan
' time in browserName is what the optimise button later dispatches on.
Partial Public NotInheritable Class SoftwareOptimizerForm
    Inherits Form
    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' This stays empty until a scan runs; with an empty name no Case matches, so optimising does
    ''' nothing.
    ''' </summary>
    Private browserName As String = ""

    Private Sub btnScansiona_Click(sender As Object, e As EventArgs) Handles btnScansiona.Click
        listSoftwareInfo.Items.Clear()
        listSoftwareOptimization.Items.Clear()
        ' The name is captured here, so changing the combo box without scanning again does not
        ' change which browser is cleaned.
        browserName = cmb_SoftwareOttimizzazione.Text
        CacheCleaner.ShowBrowserSizes(browserName)
    End Sub

    Private Sub SoftwareOptimizerForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MenuTextLocalizer.ApplyMenuTexts()
        cmb_SoftwareOttimizzazione.SelectedIndex = 0
        listSoftwareInfo.Items.Clear()
        listSoftwareOptimization.Items.Clear()
        ' With the picture box as parent, the transparent label shows the picture behind it, and
        ' Location becomes relative to the picture box.
        lblSelezionaSoftware.Parent = pbox_SelezionaSoftware
        lblSelezionaSoftware.BackColor = Color.Transparent
        lblSelezionaSoftware.ForeColor = Color.Gainsboro
        lblSelezionaSoftware.Location = New Point(5, 8)
    End Sub

    Private Sub btn_Ottimizza_Click(sender As Object, e As EventArgs) Handles btn_Ottimizza.Click
        ' Only an explicit No cancels.
        If Not MessageBox.Show(LocalizedText.Notice005Text, LocalizedText.ContinueText & "?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Select Case browserName
                Case "Comodo Dragon"
                    CacheCleaner.CleanDragon()
                Case "Comodo IceDragon"
                    CacheCleaner.CleanIceDragon()
                Case "Google Chrome"
                    CacheCleaner.CleanGoogleChrome()
                ' Case values are evaluated in order, so these UiText calls run one at a time
                ' until one equals browserName.
                Case UiText.zb()
                    CacheCleaner.CleanGoogleChromeCanary()
                Case UiText.ye()
                    CacheCleaner.CleanMaxthon()
                Case UiText.zc()
                    CacheCleaner.CleanFirefox()
                Case UiText.xe()
                    CacheCleaner.CleanOpera()
                Case UiText.zd()
                    CacheCleaner.CleanPaleMoon()
            End Select
        End If
    End Sub

End Class
