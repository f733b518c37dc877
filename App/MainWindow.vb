Partial Public NotInheritable Class MainWindow

#Region " FORM EVENTS "
    Private Sub MainWindow_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The saved theme choice is read as text, falling back to the given default when the
        ' registry value is absent.
        Dim theme As String = CStr(My.Computer.Registry.GetValue(REGISTRY_ROOT, REGISTRY_VALUE_SELECTED_THEME, REGISTRY_DEFAULT_VALUE_SELECTED_THEME))

        ' Only the exact string "1" loads the themes page from the parent of the application
        ' folder.
        If theme = "1" Then
            Dim uri As New Uri(My.Application.Info.DirectoryPath & "\..\Themes\Community_Themes.htm")

            WebBrowser1.Navigate(uri)

        Else
            ' Any other value, including the default, shows the bundled community page.
            WebBrowser1.Navigate(New Uri(My.Application.Info.DirectoryPath & "\html\community.htm"))
        End If

    End Sub
#End Region

End Class
