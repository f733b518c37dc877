Public Class BackupSettingsForm

    Private Sub BackupSettingsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Designer starts with Disattiva checked, so the folder group opens greyed out.
        If radDisattivaBackup.Checked Then
            BackupFormHelper.DisableBackupFolder()
        End If
    End Sub

End Class
