''' <summary>
''' The startup form: loads the language before any text is shown, opens the main window and hides
''' itself. Closing the main window closes this form, which ends the program.
''' </summary>
Public Class SplashForm
    Inherits Form

    Private Sub SplashForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        LocalizedText.LoadLanguage()
        AddHandler My.Forms.MainForm.FormClosed, Sub() Close()
        My.Forms.MainForm.Show()
    End Sub

    Private Sub SplashForm_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        Hide()
    End Sub

End Class
