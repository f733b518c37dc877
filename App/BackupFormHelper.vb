Module BackupFormHelper

    Public Sub DisableBackupFolder()
        ' Targets the My.Forms default instance; disabling the group greys its textbox and button.
        My.Forms.BackupSettingsForm.grpCartellaBackup.Enabled = False
    End Sub

End Module
